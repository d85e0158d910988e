// Stand-in for the broker's server (not part of the product): the market statistics, computed from
// the contracts and the trades. A contract's ClosePrice, HighPrice and LowPrice are the previous day's,
// its OpenPrice today's opening price unless a trade came first today; today's high and low span the
// open, today's trades and the last price; volume and value are the sums of today's trade rows (each
// fill, bought or sold, is a trade of its own, with its own number); the 52 weeks before today are the earlier days' trades and the previous day's high and low. Top gainers (losers): last price
// above (below) the previous close, by the change in per cent; most active by volume (value): today's
// trades; gapping up (down) today: the open above the previous high (below the previous low); stocks
// gaining (losing) momentum: the last price above (below) today's open, by the change from it; bullish
// (bearish) bar reversal: today's low below the previous low and the last price above the previous close
// (today's high above the previous high and the last price below the previous close); new 52 week high
// (low): today's high above (low below) every price of the 52 weeks before today. Each lists the
// contracts of the posted exchange and market (any, for "All") whose last price lies within the posted
// High and Low (either left empty bounds nothing), the greatest first, at most Top of them.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] PRICE_FIELDS = { "Exchange", "Market", "Token", "Symbol", "Series", "InstrumentName", "LastTradePrice", "OpenPrice", "HighPrice", "LowPrice", "ClosePrice", "PercentageChangeInPrice", "VolumeTradedToday", "ValueTradedToday" };

        class Day
        {
            public Dictionary<string, string> Contract;
            public decimal Open, High, Low, Last, Close, PreviousHigh, PreviousLow, Change, Volume, Value, YearHigh, YearLow;
        }

        string Statistics(string pstrServlet, NameValueCollection pobjParameters)
        {
            bool lblnUp = pstrServlet != "listtoploser" && !new[] { "DOWN", "LOOSING", "BEARISH", "LOW" }.Contains((pobjParameters["Action"] ?? "").ToUpperInvariant());
            int lintSign = lblnUp ? 1 : -1;
            switch (pstrServlet)
            {
                case "listtopgainer": case "listtoploser":
                    string lstrPrefix = lblnUp ? "TG" : "TL";
                    return Ranked(lstrPrefix, pobjParameters, lstrPrefix + "EXID", lstrPrefix + "Market", d => d.Close, d => d.Change * lintSign > 0, d => d.Change * lintSign);
                case "listmostactivebyvolume":
                    return Ranked("MVO", pobjParameters, "MVOEXID", "MVOMarket", d => d.Close, d => d.Volume > 0, d => d.Volume);
                case "listmostactivebyvalue":
                    return Ranked("MVA", pobjParameters, "MVAEXID", "MVAMarket", d => d.Close, d => d.Value > 0, d => d.Value);
                case "listgappingupdowntoday":
                    return lblnUp ? Ranked("", pobjParameters, "ExchangeID", "MarketID", d => d.Close, d => d.PreviousHigh > 0 && d.Open > d.PreviousHigh, d => (d.Open - d.PreviousHigh) / d.PreviousHigh)
                        : Ranked("", pobjParameters, "ExchangeID", "MarketID", d => d.Close, d => d.Open > 0 && d.Open < d.PreviousLow, d => (d.PreviousLow - d.Open) / d.PreviousLow);
                case "liststocksgainingloosingmomentum":
                    return Ranked("", pobjParameters, "ExchangeID", "MarketID", d => d.Open, d => d.Change * lintSign > 0, d => d.Change * lintSign);
                case "listbarreversal":
                    return lblnUp ? Ranked("", pobjParameters, "ExchangeID", "MarketID", d => d.Close, d => d.Low > 0 && d.Low < d.PreviousLow && d.Last > d.Close, d => d.Change)
                        : Ranked("", pobjParameters, "ExchangeID", "MarketID", d => d.Close, d => d.High > d.PreviousHigh && d.PreviousHigh > 0 && d.Last < d.Close, d => -d.Change);
                default:
                    return lblnUp ? Ranked("HL", pobjParameters, "HLEXID", "HLMARKETID", d => d.Close, d => d.YearHigh > 0 && d.High > d.YearHigh, d => d.Change)
                        : Ranked("HL", pobjParameters, "HLEXID", "HLMARKETID", d => d.Close, d => d.Low > 0 && d.Low < d.YearLow, d => -d.Change);
            }
        }

        /// <summary>
        /// The rows (their fields named pstrPrefix and PRICE_FIELDS, but for the exchange's and market's
        /// names, which the screens read under "Exchange" and "Market", and the segment's name under
        /// "Segment", which with the instrument's name gives the terminal the market) of the days that
        /// pobjWhere picks, their change in per cent from the price of pobjBase, by pobjOrder the greatest first.
        /// </summary>
        string Ranked(string pstrPrefix, NameValueCollection pobjParameters, string pstrExchange, string pstrMarket, Func<Day, decimal> pobjBase, Func<Day, bool> pobjWhere, Func<Day, decimal> pobjOrder)
        {
            int lintTop = (int)Number(pobjParameters["Top"]);
            decimal ldecHigh = Number(pobjParameters["High"]), ldecLow = Number(pobjParameters["Low"]);
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            string[] larrFields = PRICE_FIELDS.Select((f, i) => (i < 2 ? "" : pstrPrefix) + f).Concat(new[] { "Segment" }).ToArray();
            foreach (Day lobjDay in Days(pobjParameters[pstrExchange], pobjParameters[pstrMarket], pobjBase).Where(pobjWhere)
                .Where(d => (ldecHigh <= 0 || d.Last <= ldecHigh) && (ldecLow <= 0 || d.Last >= ldecLow)).OrderByDescending(pobjOrder).Take(lintTop > 0 ? lintTop : int.MaxValue))
            {
                Dictionary<string, string> lobjContract = lobjDay.Contract, lobjRow = Store.NewRow();
                string lstrSegment = SegmentName(lobjContract["Market"], lobjContract);
                string[] larrValues = { EXCHANGE_NAMES[(int)Number(lobjContract["Exchange"]) % EXCHANGE_NAMES.Length], MARKET_NAMES[(int)Number(lobjContract["Market"]) % MARKET_NAMES.Length], lobjContract["Token"], lobjContract["Symbol"], lobjContract["Series"], lobjContract["InstrumentName"], PriceText(lobjDay.Last, lobjContract["Market"]),
                    PriceText(lobjDay.Open, lobjContract["Market"]), PriceText(lobjDay.High, lobjContract["Market"]), PriceText(lobjDay.Low, lobjContract["Market"]), PriceText(lobjDay.Close, lobjContract["Market"]), Text(decimal.Round(lobjDay.Change, 2)), Text(lobjDay.Volume), Text(lobjDay.Value),
                    lobjContract["Market"] == "3" ? "Commodity " + lstrSegment : lstrSegment };
                for (int lintField = 0; lintField < larrFields.Length; lintField++) lobjRow[larrFields[lintField]] = larrValues[lintField];
                lobjRows.Add(lobjRow);
            }
            return BrokerServer.Answer.Table("", larrFields, lobjRows);
        }

        IEnumerable<Day> Days(string pstrExchange, string pstrMarket, Func<Day, decimal> pobjBase)
        {
            foreach (Dictionary<string, string> lobjContract in mobjStore.Table("Contract").Where(c => Chosen(c["Exchange"], pstrExchange) && Chosen(c["Market"], pstrMarket)))
            {
                List<Dictionary<string, string>> lobjTrades = mobjStore.Table("Trade")
                    .Where(t => t["TRToken"] == lobjContract["Token"] && t["TRSource"] == lobjContract["Exchange"] && Field(t, "TRMarket") == lobjContract["Market"]).OrderBy(t => TradeTime(t)).ToList();
                List<Dictionary<string, string>> lobjToday = lobjTrades.Where(t => TradeTime(t).Date == DateTime.Today).ToList();
                Day lobjDay = new Day { Contract = lobjContract, Last = Number(lobjContract["LastPrice"]), Close = Number(Field(lobjContract, "ClosePrice")),
                    PreviousHigh = Number(Field(lobjContract, "HighPrice")), PreviousLow = Number(Field(lobjContract, "LowPrice")),
                    Volume = lobjToday.Sum(t => Number(t["TRVolume"])), Value = lobjToday.Sum(t => Number(t["TRVolume"]) * Units(lobjContract) * Number(t["TRPrice"])) };
                lobjDay.Open = lobjToday.Count > 0 ? Number(lobjToday[0]["TRPrice"]) : Number(Field(lobjContract, "OpenPrice"));
                List<decimal> lobjPrices = lobjToday.Select(t => Number(t["TRPrice"])).Concat(new[] { lobjDay.Open, lobjDay.Last }).Where(p => p > 0).ToList();
                lobjDay.High = lobjPrices.DefaultIfEmpty().Max();
                lobjDay.Low = lobjPrices.DefaultIfEmpty().Min();
                List<decimal> lobjYear = lobjTrades.Where(t => TradeTime(t).Date < DateTime.Today && TradeTime(t).Date > DateTime.Today.AddDays(-365)).Select(t => Number(t["TRPrice"]))
                    .Concat(new[] { lobjDay.PreviousHigh, lobjDay.PreviousLow }).Where(p => p > 0).ToList();
                lobjDay.YearHigh = lobjYear.DefaultIfEmpty().Max();
                lobjDay.YearLow = lobjYear.DefaultIfEmpty().Min();
                decimal ldecBase = pobjBase(lobjDay);
                if (ldecBase > 0) lobjDay.Change = (lobjDay.Last - ldecBase) * 100 / ldecBase;
                yield return lobjDay;
            }
        }

        /// <summary>
        /// "All" in the screen's lists posts no id, or one below 1.
        /// </summary>
        static bool Chosen(string pstrValue, string pstrPosted)
        {
            return Number(pstrPosted) < 1 || pstrValue == pstrPosted.Trim();
        }
    }
}
