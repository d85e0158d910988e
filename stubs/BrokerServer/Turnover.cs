// Stand-in for the broker's server (not part of the product): the turnover summary, the buy and
// sell value of the trades of each user on each exchange and market, and its details, the trades
// under one summary row's key; and the ZALRORO summary, a user's own orders and trades by exchange and market.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] TURNOVER_FIELDS = { "Key", "Login Id", "Back Office Id", "Exchange", "Market", "Trades", "Buy Value", "Sell Value", "Turnover" };

        /// <summary>
        /// TurnoverSummary: a row per user, exchange and market of the trades the caller may see,
        /// narrowed to the posted user (USID, USLOGINID, USBackOfficeId), exchange and market; its
        /// first field, "user^exchange^market", is the key the details ask for.
        /// </summary>
        string TurnoverSummary(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (IGrouping<string, Dictionary<string, string>> lobjTrades in TurnoverTrades(pobjUser, pblnAdmin, pobjParameters).GroupBy(t => t["TRUSID"] + "^" + t["TRSource"] + "^" + t["TRMarket"]))
            {
                Dictionary<string, string> lobjFirst = lobjTrades.First();
                Dictionary<string, string> lobjTrader = mobjStore.Table("User").FirstOrDefault(u => u["USID"] == lobjFirst["TRUSID"]) ?? Store.NewRow();
                decimal ldecBuy = SideTotal(lobjTrades, true, true);
                decimal ldecSell = SideTotal(lobjTrades, false, true);
                Dictionary<string, string> lobjRow = Store.NewRow();
                lobjRow["Key"] = lobjTrades.Key;
                lobjRow["Login Id"] = Field(lobjTrader, "USLoginId");
                lobjRow["Back Office Id"] = lobjFirst["TRUSBackOfficeId"];
                lobjRow["Exchange"] = lobjFirst["TRSource"];
                lobjRow["Market"] = lobjFirst["TRMarket"];
                lobjRow["Trades"] = lobjTrades.Count().ToString(INVARIANT);
                lobjRow["Buy Value"] = Text(ldecBuy);
                lobjRow["Sell Value"] = Text(ldecSell);
                lobjRow["Turnover"] = Text(ldecBuy + ldecSell);
                lobjRows.Add(lobjRow);
            }
            return BrokerServer.Answer.Table("", TURNOVER_FIELDS, lobjRows);
        }

        /// <summary>TurnoverDetails: the trades under the posted summary key.</summary>
        string TurnoverDetails(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            string lstrKey = pobjParameters["turnoversummarykey"] ?? "";
            return BrokerServer.Answer.Table("", TRADE_FIELDS, Own(mobjStore.Table("Trade"), "TRUSID", pobjUser, pblnAdmin).Where(t => t["TRUSID"] + "^" + t["TRSource"] + "^" + t["TRMarket"] == lstrKey));
        }

        /// <summary>The volume, or the value (volume x units x price), of the trades of one side.</summary>
        decimal SideTotal(IEnumerable<Dictionary<string, string>> pobjTrades, bool pblnBuy, bool pblnValue)
        {
            return pobjTrades.Where(t => (t["TRBuySellIndicator"] == "1") == pblnBuy).Sum(t => Number(t["TRVolume"]) * (pblnValue ? Units(Contract(t["TRToken"], t["TRSource"])) * Number(t["TRPrice"]) : 1));
        }

        static readonly string[] ZALRORO_SUMMARY_FIELDS = { "Exch", "Market", "Orders", "Trades", "Buy Qty", "Buy Value", "Sell Qty", "Sell Value", "Net Qty" };

        /// <summary>
        /// GetZALROROSummary: the session user's own orders and trades (whatever the login may see
        /// of others), a row per exchange and market: how many, the bought and sold quantity and
        /// value as the turnover summary works them out, and the net quantity.
        /// </summary>
        string ZALROROSummary(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            var lobjItems = Own(mobjStore.Table("Order"), "OEUSID", pobjUser, false).Select(o => new { Row = o, Prefix = "OE" })
                .Concat(TurnoverTrades(pobjUser, false, pobjParameters).Select(t => new { Row = t, Prefix = "TR" }));
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (var lobjGroup in lobjItems.GroupBy(i => i.Row[i.Prefix + "Source"] + "^" + i.Row[i.Prefix + "Market"]))
            {
                List<Dictionary<string, string>> lobjTrades = lobjGroup.Where(i => i.Prefix == "TR").Select(i => i.Row).ToList();
                decimal ldecBought = SideTotal(lobjTrades, true, false), ldecSold = SideTotal(lobjTrades, false, false);
                Dictionary<string, string> lobjRow = BookRow(lobjGroup.First().Row, lobjGroup.First().Prefix);
                lobjRow["Orders"] = lobjGroup.Count(i => i.Prefix == "OE").ToString(INVARIANT);
                lobjRow["Trades"] = lobjTrades.Count.ToString(INVARIANT);
                lobjRow["Buy Qty"] = Text(ldecBought);
                lobjRow["Buy Value"] = Text(SideTotal(lobjTrades, true, true));
                lobjRow["Sell Qty"] = Text(ldecSold);
                lobjRow["Sell Value"] = Text(SideTotal(lobjTrades, false, true));
                lobjRow["Net Qty"] = Text(ldecBought - ldecSold);
                lobjRows.Add(lobjRow);
            }
            return BrokerServer.Answer.Table("", ZALRORO_SUMMARY_FIELDS, lobjRows);
        }

        IEnumerable<Dictionary<string, string>> TurnoverTrades(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            Func<string, string, bool> lobjMatches = (pstrPosted, pstrValue) => string.IsNullOrEmpty(pstrPosted) || pstrPosted == "0" || pstrPosted == "-1" || string.Equals(pstrPosted, pstrValue, StringComparison.OrdinalIgnoreCase);
            return Own(mobjStore.Table("Trade"), "TRUSID", pobjUser, pblnAdmin).Where(t =>
                lobjMatches(pobjParameters["USID"], t["TRUSID"]) && lobjMatches(pobjParameters["USBackOfficeId"], t["TRUSBackOfficeId"]) &&
                lobjMatches(pobjParameters["USLOGINID"], Field(mobjStore.Table("User").FirstOrDefault(u => u["USID"] == t["TRUSID"]) ?? Store.NewRow(), "USLoginId")) &&
                lobjMatches(pobjParameters["exchange"], t["TRSource"]) && lobjMatches(pobjParameters["market"], t["TRMarket"]));
        }
    }
}
