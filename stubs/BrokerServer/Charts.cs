// Stand-in for the broker's server (not part of the product): the bars of the charts program
// (DataForFinChart). Token is "token^exchange^market" (for history followed by "|" and the missing
// dates, dd/MM/yyyy, and "~"); ChartType "I" asks for today's ticks after MaxID, "H" for one bar a
// missing date. Ticks are today's trades of the contract, volumes summed as they go, or the
// contract's last price (an index's value, for an index's name in market 0) when it has none
// today; a day's bar is that day's trades. The answer: record 0 the status, record 1 the number
// of rows, then one row a record (ID|INTRATOKEN|INTRADATE|INTRAVOLUME|INTRALTP or
// ID|HISTTOKEN|HISTDATE|HISTOPEN|HISTHIGH|HISTLOW|HISTCLOSE|HISTVOLUME), and a closing "~".
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Globalization;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        string FinChart(NameValueCollection pobjParameters)
        {
            string[] larrList = (pobjParameters["Token"] ?? "").TrimEnd('~').Split('|');
            string lstrKey = larrList[0];
            string[] larrKey = lstrKey.Split('^');
            if (larrKey.Length < 3) return BrokerServer.Answer.Failure("Token " + lstrKey + " is not token^exchange^market");
            List<Dictionary<string, string>> lobjTrades = mobjStore.Table("Trade")
                .Where(t => t["TRToken"] == larrKey[0] && t["TRSource"] == larrKey[1] && Field(t, "TRMarket") == larrKey[2])
                .OrderBy(t => TradeTime(t)).ToList();
            List<string> lobjRows = new List<string>();
            if (pobjParameters["ChartType"] == "H")
            {
                foreach (string lstrDate in larrList.Skip(1))
                {
                    DateTime ldtmDate = DateTime.ParseExact(lstrDate, "dd/MM/yyyy", INVARIANT);
                    List<Dictionary<string, string>> lobjDay = lobjTrades.Where(t => TradeTime(t).Date == ldtmDate).ToList();
                    if (lobjDay.Count == 0) continue;
                    List<decimal> lobjPrices = lobjDay.Select(t => Number(t["TRPrice"])).ToList();
                    lobjRows.Add(string.Join("|", ldtmDate.ToString("yyyyMMdd", INVARIANT), lstrKey, ldtmDate.ToString("yyyy-MM-dd", INVARIANT),
                        Text(lobjPrices.First()), Text(lobjPrices.Max()), Text(lobjPrices.Min()), Text(lobjPrices.Last()), Text(lobjDay.Sum(t => Number(t["TRVolume"])))));
                }
            }
            else
            {
                List<Dictionary<string, string>> lobjToday = lobjTrades.Where(t => TradeTime(t).Date == DateTime.Today).ToList();
                long llngMaxId;
                long.TryParse(pobjParameters["MaxID"], out llngMaxId);
                if (lobjToday.Count == 0)
                {
                    Dictionary<string, string> lobjContract = Contract(larrKey[0], larrKey[1]);
                    string lstrLast = lobjContract != null ? lobjContract["LastPrice"] : IndexValue(larrKey[0]);
                    if (lstrLast != null && llngMaxId < 1)
                        lobjRows.Add(string.Join("|", "1", lstrKey, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", INVARIANT), "0", Text(Number(lstrLast))));
                }
                decimal ldecVolume = 0;
                for (int lintTrade = 0; lintTrade < lobjToday.Count; lintTrade++)
                {
                    ldecVolume += Number(lobjToday[lintTrade]["TRVolume"]);
                    if (lintTrade + 1 > llngMaxId)
                        lobjRows.Add(string.Join("|", (lintTrade + 1).ToString(), lstrKey, TradeTime(lobjToday[lintTrade]).ToString("yyyy-MM-dd HH:mm:ss", INVARIANT), Text(ldecVolume), lobjToday[lintTrade]["TRPrice"]));
                }
            }
            return "0|~" + lobjRows.Count + "~" + string.Concat(lobjRows.Select(r => r + "~"));
        }

        static DateTime TradeTime(Dictionary<string, string> pobjTrade)
        {
            return DateTime.ParseExact(Field(pobjTrade, "TRTradeTime"), "dd-MMM-yyyy HH:mm:ss", INVARIANT);
        }
    }
}
