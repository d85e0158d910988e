// Stand-in for the broker's server (not part of the product): the order and trade books as the
// terminal's books read them. The orders and trades go out under the column names of the books'
// lists (exchange, market and segment by name, Buy/Sell), filtered by the posted status code
// (-1 all, 1 pending, 2 traded, 3 cancelled), exchange, market and token (0 or empty for all), and
// followed by one totals record, which the books cut off before they list the rest. A modification
// may name several orders (OEID comma separated); each is modified as EditOrder does it alone. The
// net position's square-off names its rows by number.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] ORDER_BOOK_FIELDS = { "OEID", "Exch", "Market", "Segment", "OEToken", "Symbol", "Ser", "Buy/Sell", "Qty", "Pending Qty", "OEVolumeFilledToday", "Price", "Value", "Status", "Client Id", "User/Admin", "Ex. Order No", "Internal Ref. No.", "Book", "Pro Cli", "Entry Date Time", "Last Modified" };
        static readonly string[] TRADE_BOOK_FIELDS = { "TRID", "Trd No.", "Ord. No", "Exch", "Market", "Segment", "Token", "Symbol", "Series", "Buy/Sell", "Qty", "Price", "Value", "ClientId", "User/Admin", "Time" };
        static readonly string[] EXCHANGE_NAMES = { "All", "ZALVITRO", "NSE", "NCDEX", "NMCE", "MCX", "DGCX", "USE" };
        static readonly string[] MARKET_NAMES = { "All", "Equity", "Derivative", "Commodities", "Currency" };
        static readonly string[] STATUS_CODES = { "", PENDING, TRADED, CANCELLED };

        string OrderBook(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            string lstrStatus = pobjParameters["OEStatus"] ?? "";
            int lintStatus;
            IEnumerable<Dictionary<string, string>> lobjOrders = BookRows(Own(mobjStore.Table("Order"), "OEUSID", pobjUser, pblnAdmin), "OE", pobjParameters);
            if (int.TryParse(lstrStatus, out lintStatus) && lintStatus > 0 && lintStatus < STATUS_CODES.Length) lobjOrders = lobjOrders.Where(o => o["OEStatus"] == STATUS_CODES[lintStatus]);
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (Dictionary<string, string> lobjOrder in lobjOrders)
            {
                Dictionary<string, string> lobjRow = BookRow(lobjOrder, "OE");
                lobjRow["OEID"] = lobjOrder["OEID"];
                lobjRow["OEToken"] = lobjOrder["OEToken"];
                lobjRow["Ser"] = lobjOrder["OESeries"];
                lobjRow["Qty"] = lobjOrder["OEVolume"];
                lobjRow["Pending Qty"] = lobjOrder["OEVolumeRemaining"];
                lobjRow["OEVolumeFilledToday"] = lobjOrder["OEVolumeFilledToday"];
                lobjRow["Price"] = lobjOrder["OEPrice"];
                lobjRow["Value"] = Text(Number(lobjOrder["OEVolume"]) * Number(lobjOrder["OEPrice"]));
                lobjRow["Status"] = lobjOrder["OEStatus"];
                lobjRow["Client Id"] = lobjOrder["OEUSBackOfficeId"];
                lobjRow["User/Admin"] = lobjOrder["OEUSLOGINID"];
                lobjRow["Ex. Order No"] = lobjRow["Internal Ref. No."] = lobjOrder["OEOrderNumber"];
                lobjRow["Book"] = "1";
                lobjRow["Pro Cli"] = lobjOrder["OEProClientIndicator"];
                lobjRow["Entry Date Time"] = lobjOrder["OEEntryDateTime"];
                lobjRow["Last Modified"] = lobjOrder["OELastModifiedDateTime"];
                lobjRows.Add(lobjRow);
            }
            return BrokerServer.Answer.Table("", ORDER_BOOK_FIELDS, WithTotals(lobjRows, "Qty", "Pending Qty", "Value"));
        }

        string TradeBook(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (Dictionary<string, string> lobjTrade in BookRows(Own(mobjStore.Table("Trade"), "TRUSID", pobjUser, pblnAdmin), "TR", pobjParameters))
            {
                Dictionary<string, string> lobjRow = BookRow(lobjTrade, "TR");
                lobjRow["TRID"] = lobjTrade["TRID"];
                lobjRow["Trd No."] = lobjTrade["TRNumber"];
                lobjRow["Ord. No"] = lobjTrade["TROrderNumber"];
                lobjRow["Token"] = lobjTrade["TRToken"];
                lobjRow["Series"] = lobjTrade["TRSeries"];
                lobjRow["Qty"] = lobjTrade["TRVolume"];
                lobjRow["Price"] = lobjTrade["TRPrice"];
                lobjRow["Value"] = Text(Number(lobjTrade["TRVolume"]) * Number(lobjTrade["TRPrice"]));
                lobjRow["ClientId"] = lobjTrade["TRUSBackOfficeId"];
                lobjRow["User/Admin"] = Field(mobjStore.Table("User").FirstOrDefault(u => u["USID"] == lobjTrade["TRUSID"]) ?? Store.NewRow(), "USLoginId");
                lobjRow["Time"] = lobjTrade["TRTradeTime"];
                lobjRows.Add(lobjRow);
            }
            return BrokerServer.Answer.Table("", TRADE_BOOK_FIELDS, WithTotals(lobjRows, "Qty", "Value"));
        }

        string EditOrders(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            string[] larrIds = (pobjParameters["OEID"] ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
            if (larrIds.Length < 2) return EditOrder(pobjUser, pblnAdmin, pobjParameters);
            List<string> lobjDone = new List<string>();
            foreach (string lstrId in larrIds)
            {
                NameValueCollection lobjOne = new NameValueCollection(pobjParameters);
                lobjOne["OEID"] = lstrId.Trim();
                string lstrAnswer = EditOrder(pobjUser, pblnAdmin, lobjOne);
                lobjDone.Add(lstrAnswer.Split('|')[1]);
            }
            return BrokerServer.Answer.Success(string.Join("; ", lobjDone));
        }

        /// <summary>
        /// The square-off of the net position's chosen rows (SquareOff, PartialSquareOff):
        /// NUMBEROFRECORDS rows, row i by OEToken{i}, OEDestination{i} (exchange) and OEUSID{i},
        /// a partial one with OEQTY{i}. Each open position among them is closed, by OEQTY at most,
        /// with a market order of the opposite side. Without NUMBEROFRECORDS, as SquareOff.
        /// </summary>
        string SquareOffRows(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            int lintRows;
            if (!int.TryParse(pobjParameters["NUMBEROFRECORDS"], out lintRows)) return SquareOff(pobjUser, pblnAdmin, pobjParameters);
            List<string> lobjDone = new List<string>();
            for (int lintRow = 0; lintRow < lintRows; lintRow++)
            {
                string lstrRow = lintRow.ToString(), lstrUser = pblnAdmin ? pobjParameters["OEUSID" + lstrRow] : pobjUser["USID"];
                Dictionary<string, string> lobjPosition = PositionRows(lstrUser).FirstOrDefault(r => r["Token"] == pobjParameters["OEToken" + lstrRow]
                    && (string.IsNullOrEmpty(pobjParameters["OEDestination" + lstrRow]) || r["EXCH"] == pobjParameters["OEDestination" + lstrRow]));
                decimal ldecNet = lobjPosition == null ? 0 : Number(lobjPosition["C/F Qty"]);
                if (ldecNet == 0) continue;
                decimal ldecQty = pobjParameters["OEQTY" + lstrRow] != null ? Math.Min(Number(pobjParameters["OEQTY" + lstrRow]), Math.Abs(ldecNet)) : Math.Abs(ldecNet);
                NameValueCollection lobjOrder = new NameValueCollection(StringComparer.OrdinalIgnoreCase);
                lobjOrder["OEToken"] = lobjPosition["Token"];
                lobjOrder["OEDestination"] = lobjPosition["EXCH"];
                lobjOrder["OEBuySellIndicator"] = ldecNet > 0 ? "2" : "1";
                lobjOrder["OEVolume"] = Text(ldecQty);
                lobjOrder["OEPrice"] = "0";
                lobjOrder["USBackOfficeId"] = lobjPosition["Client"];
                string lstrAnswer = AddOrder(mobjStore.Table("User").First(u => u["USID"] == lobjPosition["USERID"]), lobjOrder);
                lobjDone.Add(lobjPosition["Symbol"] + (lstrAnswer.StartsWith("0|") ? " squared off " + Text(ldecQty) : ": " + lstrAnswer.Split('|')[1]));
            }
            return lobjDone.Count == 0 ? BrokerServer.Answer.Failure("No open position") : BrokerServer.Answer.Success(string.Join("; ", lobjDone));
        }

        /// <summary>
        /// The orders (prefix OE) or trades (TR) of the posted exchange, market and token.
        /// </summary>
        static IEnumerable<Dictionary<string, string>> BookRows(IEnumerable<Dictionary<string, string>> pobjRows, string pstrPrefix, NameValueCollection pobjParameters)
        {
            foreach (KeyValuePair<string, string> lobjFilter in new Dictionary<string, string> { { "exchange", "Source" }, { "market", "Market" }, { "token", "Token" } })
            {
                string lstrValue = (pobjParameters[lobjFilter.Key] ?? "").Trim(), lstrField = pstrPrefix + lobjFilter.Value;
                if (lstrValue.Length > 0 && lstrValue != "0") pobjRows = pobjRows.Where(r => r[lstrField] == lstrValue);
            }
            return pobjRows;
        }

        /// <summary>
        /// The fields an order and a trade show alike: exchange, market and segment by name,
        /// symbol and side.
        /// </summary>
        Dictionary<string, string> BookRow(Dictionary<string, string> pobjRow, string pstrPrefix)
        {
            Dictionary<string, string> lobjRow = Store.NewRow();
            int lintExchange, lintMarket;
            int.TryParse(pobjRow[pstrPrefix + "Source"], out lintExchange);
            int.TryParse(pobjRow[pstrPrefix + "Market"], out lintMarket);
            Dictionary<string, string> lobjContract = Contract(pobjRow[pstrPrefix + "Token"], pobjRow[pstrPrefix + "Source"]) ?? Store.NewRow();
            lobjRow["Exch"] = lintExchange > 0 && lintExchange < EXCHANGE_NAMES.Length ? EXCHANGE_NAMES[lintExchange] : pobjRow[pstrPrefix + "Source"];
            lobjRow["Market"] = lintMarket > 0 && lintMarket < MARKET_NAMES.Length ? MARKET_NAMES[lintMarket] : pobjRow[pstrPrefix + "Market"];
            lobjRow["Segment"] = lintMarket == 1 ? "Equity" : Field(lobjContract, "OptionType") == "CE" || Field(lobjContract, "OptionType") == "PE" ? "Options" : "Futures";
            lobjRow["Symbol"] = pobjRow[pstrPrefix + "Symbol"];
            lobjRow["Buy/Sell"] = pobjRow[pstrPrefix + "BuySellIndicator"] == "1" ? "BUY" : "SELL";
            return lobjRow;
        }

        /// <summary>
        /// The rows and one more with the sums of the named fields.
        /// </summary>
        static List<Dictionary<string, string>> WithTotals(List<Dictionary<string, string>> pobjRows, params string[] parrSummed)
        {
            Dictionary<string, string> lobjTotals = Store.NewRow();
            foreach (string lstrField in parrSummed) lobjTotals[lstrField] = Text(pobjRows.Sum(r => Number(r[lstrField])));
            return pobjRows.Concat(new[] { lobjTotals }).ToList();
        }
    }
}
