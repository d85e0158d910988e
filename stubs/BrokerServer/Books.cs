// Stand-in for the broker's server (not part of the product): the order and trade books as the
// terminal's books read them. The orders and trades go out under the column names of the books'
// lists (exchange, market and segment by name, Buy/Sell), filtered by the posted status code
// (-1 all, 1 pending, 2 traded, 3 cancelled), exchange, market, token and side (0, -1 or empty for all), client,
// the trades also by their time of day (TradeTime to ToTradeTime), and followed by one totals
// record, which the books cut off before they list the rest. A modification
// may name several orders (OEID comma separated); each is modified as EditOrder does it alone. The
// net position's square-off names its rows by number. A position conversion moves quantity of the
// user's trades between intraday and CNC (TRCNCVolume, the CNC part of a trade), up to the open
// position of the product it leaves: a posted side and quantity, or in bulk each row's whole position.
// Trades of earlier days are brought forward: a conversion moves today's, ChangeMarginForSODDelivery those.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] ORDER_BOOK_FIELDS = { "OEID", "Exch", "Market", "Segment", "OEToken", "Inst Type", "Expiry Dt", "Symbol", "Ser", "Buy/Sell", "Qty", "Pending Qty", "OEVolumeFilledToday", "Price", "Value", "Status", "Client Id", "User/Admin", "Ex. Order No", "Internal Ref. No.", "Book", "Use Retn", "Pro Cli", "Entry Date Time", "Last Modified" };
        static readonly string[] TRADE_BOOK_FIELDS = { "TRID", "Trd No.", "Ord. No", "Exch", "Market", "Segment", "Token", "Symbol", "Series", "Buy/Sell", "Qty", "Price", "Value", "ClientId", "User/Admin", "Time", "Inst Type", "MarketLot" };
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
            foreach (Dictionary<string, string> lobjOrder in lobjOrders) lobjRows.Add(OrderRow(lobjOrder));
            return BrokerServer.Answer.Table("", ORDER_BOOK_FIELDS, WithTotals(lobjRows, "Qty", "Pending Qty", "Value"));
        }

        /// <summary>An order as the order book lists it (its live confirmation carries the same values).</summary>
        Dictionary<string, string> OrderRow(Dictionary<string, string> pobjOrder)
        {
            Dictionary<string, string> lobjRow = BookRow(pobjOrder, "OE");
            if (pobjOrder["OEMarket"] == OFS_MARKET) { lobjRow["Market"] = "OFS"; lobjRow["Segment"] = "Equity"; }
            if (pobjOrder["OESeries"] == "*M") lobjRow["Market"] = lobjRow["Segment"] = "MutualFund";
            lobjRow["OEID"] = pobjOrder["OEID"];
            lobjRow["OEToken"] = pobjOrder["OEToken"];
            lobjRow["Ser"] = pobjOrder["OESeries"];
            lobjRow["Qty"] = pobjOrder["OEVolume"];
            lobjRow["Pending Qty"] = pobjOrder["OEVolumeRemaining"];
            lobjRow["OEVolumeFilledToday"] = pobjOrder["OEVolumeFilledToday"];
            lobjRow["Price"] = pobjOrder["OEPrice"];
            lobjRow["Value"] = Text(Number(pobjOrder["OEVolume"]) * Units(Contract(pobjOrder["OEToken"], pobjOrder["OESource"])) * Number(pobjOrder["OEPrice"]));
            lobjRow["Status"] = pobjOrder["OEStatus"];
            lobjRow["Client Id"] = pobjOrder["OEUSBackOfficeId"];
            lobjRow["User/Admin"] = pobjOrder["OEUSLOGINID"];
            lobjRow["Ex. Order No"] = lobjRow["Internal Ref. No."] = pobjOrder["OEOrderNumber"];
            lobjRow["Book"] = "1";
            lobjRow["Use Retn"] = Field(pobjOrder, "OEGTC");
            lobjRow["Pro Cli"] = pobjOrder["OEProClientIndicator"];
            lobjRow["Entry Date Time"] = pobjOrder["OEEntryDateTime"];
            lobjRow["Last Modified"] = pobjOrder["OELastModifiedDateTime"];
            return lobjRow;
        }

        string TradeBook(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            return BrokerServer.Answer.Table("", TRADE_BOOK_FIELDS, WithTotals(TradeRows(pobjUser, pblnAdmin, pobjParameters, t => true), "Qty", "Value"));
        }

        /// <summary>The trades of the book's filters that pobjOnly takes, as the trade book lists them.</summary>
        List<Dictionary<string, string>> TradeRows(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters, Func<Dictionary<string, string>, bool> pobjOnly)
        {
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (Dictionary<string, string> lobjTrade in BookRows(Own(mobjStore.Table("Trade"), "TRUSID", pobjUser, pblnAdmin), "TR", pobjParameters).Where(t => InTimeRange(t, pobjParameters) && pobjOnly(t)))
            {
                Dictionary<string, string> lobjRow = BookRow(lobjTrade, "TR");
                lobjRow["TRID"] = lobjTrade["TRID"];
                lobjRow["Trd No."] = lobjTrade["TRNumber"];
                lobjRow["Ord. No"] = lobjTrade["TROrderNumber"];
                lobjRow["Token"] = lobjTrade["TRToken"];
                lobjRow["Series"] = lobjTrade["TRSeries"];
                lobjRow["Qty"] = lobjTrade["TRVolume"];
                lobjRow["Price"] = lobjTrade["TRPrice"];
                lobjRow["Value"] = Text(Number(lobjTrade["TRVolume"]) * Units(Contract(lobjTrade["TRToken"], lobjTrade["TRSource"])) * Number(lobjTrade["TRPrice"]));
                lobjRow["ClientId"] = lobjTrade["TRUSBackOfficeId"];
                lobjRow["User/Admin"] = Field(mobjStore.Table("User").FirstOrDefault(u => u["USID"] == lobjTrade["TRUSID"]) ?? Store.NewRow(), "USLoginId");
                lobjRow["Time"] = lobjTrade["TRTradeTime"];
                lobjRows.Add(lobjRow);
            }
            return lobjRows;
        }

        /// <summary>
        /// Whether the trade's time of day lies from the posted TradeTime to the posted ToTradeTime
        /// (the book's From and To, as the pickers' long time strings), both inclusive; either alone
        /// bounds one side.
        /// </summary>
        static bool InTimeRange(Dictionary<string, string> pobjTrade, NameValueCollection pobjParameters)
        {
            TimeSpan ltsTime = TradeTime(pobjTrade).TimeOfDay;
            DateTime ldtmBound;
            if (DateTime.TryParse(pobjParameters["TradeTime"], INVARIANT, System.Globalization.DateTimeStyles.None, out ldtmBound) && ltsTime < ldtmBound.TimeOfDay) return false;
            return !DateTime.TryParse(pobjParameters["ToTradeTime"], INVARIANT, System.Globalization.DateTimeStyles.None, out ldtmBound) || ltsTime <= ldtmBound.TimeOfDay;
        }

        static readonly string[] ORDER_TRADE_SUMMARY_FIELDS = { "Exch", "Market", "Segment", "Symbol", "Ser", "Buy/Sell", "Price", "ORDER QTY", "EXECUTED QTY", "PENDING QTY", "Status", "Order No" };

        /// <summary>
        /// The order trade summary: the user's orders, filtered as the books are, each with what is
        /// executed (an order here trades whole) and what is pending; the totals last.
        /// </summary>
        string OrderTradeSummary(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (Dictionary<string, string> lobjOrder in BookRows(Own(mobjStore.Table("Order"), "OEUSID", pobjUser, pblnAdmin), "OE", pobjParameters))
            {
                Dictionary<string, string> lobjRow = BookRow(lobjOrder, "OE");
                lobjRow["Ser"] = lobjOrder["OESeries"];
                lobjRow["Price"] = lobjOrder["OEPrice"];
                lobjRow["ORDER QTY"] = lobjOrder["OEVolume"];
                lobjRow["EXECUTED QTY"] = lobjOrder["OEStatus"] == TRADED ? lobjOrder["OEVolume"] : "0";
                lobjRow["PENDING QTY"] = lobjOrder["OEVolumeRemaining"];
                lobjRow["Status"] = lobjOrder["OEStatus"];
                lobjRow["Order No"] = lobjOrder["OEOrderNumber"];
                lobjRows.Add(lobjRow);
            }
            return BrokerServer.Answer.Table("", ORDER_TRADE_SUMMARY_FIELDS, WithTotals(lobjRows, "ORDER QTY", "EXECUTED QTY", "PENDING QTY"));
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
                    && (string.IsNullOrEmpty(pobjParameters["OEDestination" + lstrRow]) || r["EXCH"] == pobjParameters["OEDestination" + lstrRow])
                    && (string.IsNullOrEmpty(pobjParameters["INTRADELV" + lstrRow]) || r["Intra/CNC Flag"] == pobjParameters["INTRADELV" + lstrRow]));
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
                SquaredOffAs(lobjPosition, lstrAnswer);
                lobjDone.Add(lobjPosition["Symbol"] + (lstrAnswer.StartsWith("0|") ? " squared off " + Text(ldecQty) : ": " + lstrAnswer.Split('|')[1]));
            }
            return lobjDone.Count == 0 ? BrokerServer.Answer.Failure("No open position") : BrokerServer.Answer.Success(string.Join("; ", lobjDone));
        }

        /// <summary>
        /// The quantities a position conversion may move, as one record after the header: today's
        /// intraday long, intraday short, CNC long, CNC short of the posted user's token; where the
        /// product of the posted row (MarginToDelivery Y: CNC) has a position brought forward, one more:
        /// the id of the oldest trade brought forward, that product's long and short brought forward,
        /// segment, token, exchange and market.
        /// </summary>
        string PreEditConversion(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            string lstrUser = ConversionUser(pobjUser, pblnAdmin, pobjParameters), lstrAnswer = "0|~" + string.Join("|", Convertible(lstrUser, pobjParameters, false).Select(Text));
            int lintCnc = pobjParameters["MarginToDelivery"] == "Y" ? 2 : 0;
            decimal[] larrBroughtForward = Convertible(lstrUser, pobjParameters, true);
            Dictionary<string, string> lobjRow = PositionRows(lstrUser).FirstOrDefault(r => r["CMP Identifier"] == pobjParameters["OEToken"] + "^" + pobjParameters["OEDestination"] + "^" + pobjParameters["OEMarket"] && r["Intra/CNC Flag"] == (lintCnc == 2 ? "Y" : "N"));
            if (lobjRow == null || larrBroughtForward[lintCnc] + larrBroughtForward[lintCnc + 1] == 0) return lstrAnswer;
            return lstrAnswer + "~" + string.Join("|", ProductTrades(lstrUser, pobjParameters, null, true).First()["TRID"], Text(larrBroughtForward[lintCnc]), Text(larrBroughtForward[lintCnc + 1]),
                lobjRow["Unique Identifier"].Split('^')[3], pobjParameters["OEToken"], pobjParameters["OEDestination"], pobjParameters["OEMarket"]);
        }

        /// <summary>
        /// Moves Qty of the posted side (BuySellIndicator) from intraday to CNC (MarginToDelivery 2,
        /// the value the screen sends when the target is CNC) or back (1), oldest trades first: of
        /// today's trades, or of earlier days' (brought forward, ChangeMarginForSODDelivery).
        /// </summary>
        string ConvertPosition(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters, bool pblnBroughtForward)
        {
            string lstrUser = ConversionUser(pobjUser, pblnAdmin, pobjParameters), lstrSide = Side(pobjParameters["BuySellIndicator"]);
            bool lblnToCnc = pobjParameters["MarginToDelivery"] == "2";
            decimal ldecQty = Number(pobjParameters["Qty"]), ldecAvailable = Convertible(lstrUser, pobjParameters, pblnBroughtForward)[(lblnToCnc ? 0 : 2) + (lstrSide == "1" ? 0 : 1)];
            if (ldecQty <= 0 || ldecQty > ldecAvailable) return BrokerServer.Answer.Failure("Quantity must be between 1 and " + Text(ldecAvailable));
            MoveProduct(lstrUser, pobjParameters, lstrSide, lblnToCnc, ldecQty, pblnBroughtForward);
            return BrokerServer.Answer.Success(Text(ldecQty) + " converted to " + (lblnToCnc ? "CNC" : "intraday"));
        }

        /// <summary>
        /// The net position's bulk conversion: NUMBEROFRECORDS rows (OEToken{i}, OEDestination{i},
        /// OEMarket{i}, USID{i}), each open position wholly from intraday to CNC (MarginToDelivery 1)
        /// or back (2).
        /// </summary>
        string ConvertPositions(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            bool lblnToCnc = pobjParameters["MarginToDelivery"] == "1";
            List<string> lobjDone = new List<string>();
            for (int lintRow = 0; lintRow < (int)Number(pobjParameters["NUMBEROFRECORDS"]); lintRow++)
            {
                NameValueCollection lobjRow = new NameValueCollection();
                foreach (string lstrName in new[] { "OEToken", "OEDestination", "OEMarket", "USID" }) lobjRow[lstrName] = pobjParameters[lstrName + lintRow];
                string lstrUser = ConversionUser(pobjUser, pblnAdmin, lobjRow);
                decimal[] larrOpen = Convertible(lstrUser, lobjRow);
                for (int lintSide = 0; lintSide < 2; lintSide++)
                    if (larrOpen[(lblnToCnc ? 0 : 2) + lintSide] > 0) MoveProduct(lstrUser, lobjRow, lintSide == 0 ? "1" : "2", lblnToCnc, larrOpen[(lblnToCnc ? 0 : 2) + lintSide]);
                lobjDone.Add(lobjRow["OEToken"]);
            }
            return BrokerServer.Answer.Success(lobjDone.Count + " positions converted to " + (lblnToCnc ? "CNC" : "intraday"));
        }

        void MoveProduct(string pstrUserId, NameValueCollection pobjParameters, string pstrSide, bool pblnToCnc, decimal pdecQty, bool? pblnBroughtForward = null)
        {
            foreach (Dictionary<string, string> lobjTrade in ProductTrades(pstrUserId, pobjParameters, pstrSide, pblnBroughtForward))
            {
                decimal ldecCnc = Number(Field(lobjTrade, "TRCNCVolume")), ldecMove = Math.Min(pdecQty, pblnToCnc ? Number(lobjTrade["TRVolume"]) - ldecCnc : ldecCnc);
                lobjTrade["TRCNCVolume"] = Text(ldecCnc + (pblnToCnc ? ldecMove : -ldecMove));
                pdecQty -= ldecMove;
            }
            mobjStore.Save();
        }

        /// <summary>
        /// The trades of the order just placed (answered pstrAnswer) to close a CNC position count as CNC.
        /// </summary>
        void SquaredOffAs(Dictionary<string, string> pobjPosition, string pstrAnswer)
        {
            if (pobjPosition["Intra/CNC Flag"] != "Y" || !pstrAnswer.StartsWith("0|")) return;
            string lstrNumber = mobjStore.Table("Order").Last()["OEOrderNumber"];
            foreach (Dictionary<string, string> lobjTrade in mobjStore.Table("Trade").Where(t => t["TROrderNumber"] == lstrNumber)) lobjTrade["TRCNCVolume"] = lobjTrade["TRVolume"];
            mobjStore.Save();
        }

        string ConversionUser(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            return pblnAdmin && !string.IsNullOrEmpty(pobjParameters["USID"]) ? pobjParameters["USID"] : pobjUser["USID"];
        }

        /// <summary>
        /// The user's trades of the posted token, exchange and market, of the side (any when null),
        /// of earlier days or today's (either when null).
        /// </summary>
        IEnumerable<Dictionary<string, string>> ProductTrades(string pstrUserId, NameValueCollection pobjParameters, string pstrSide, bool? pblnBroughtForward)
        {
            return mobjStore.Table("Trade").Where(t => t["TRUSID"] == pstrUserId && t["TRToken"] == pobjParameters["OEToken"] && t["TRSource"] == pobjParameters["OEDestination"]
                && t["TRMarket"] == pobjParameters["OEMarket"] && (pstrSide == null || t["TRBuySellIndicator"] == pstrSide) && (pblnBroughtForward == null || BroughtForward(t) == pblnBroughtForward));
        }

        /// <summary>Whether the trade is of an earlier day than today.</summary>
        static bool BroughtForward(Dictionary<string, string> pobjTrade)
        {
            return TradeTime(pobjTrade).Date < DateTime.Today;
        }

        /// <summary>
        /// The open long and short of each product (intraday long, short, CNC long, short): of the
        /// whole position, of the part brought forward (B/F Qty) or of today's (the rest).
        /// </summary>
        decimal[] Convertible(string pstrUserId, NameValueCollection pobjParameters, bool? pblnBroughtForward = null)
        {
            decimal[] larrQty = new decimal[4];
            foreach (Dictionary<string, string> lobjRow in PositionRows(pstrUserId).Where(r => r["Token"] == pobjParameters["OEToken"] && r["EXCH"] == pobjParameters["OEDestination"] && r["MKT"] == pobjParameters["OEMarket"]))
            {
                decimal ldecNet = pblnBroughtForward == null ? Number(lobjRow["C/F Qty"]) : pblnBroughtForward.Value ? Number(lobjRow["B/F Qty"]) : Number(lobjRow["C/F Qty"]) - Number(lobjRow["B/F Qty"]);
                larrQty[(lobjRow["Intra/CNC Flag"] == "Y" ? 2 : 0) + (ldecNet > 0 ? 0 : 1)] += Math.Abs(ldecNet);
            }
            return larrQty;
        }

        /// <summary>
        /// The orders (prefix OE) or trades (TR) of the posted exchange, market, token and side (1 buy, 2 sell),
        /// and of the posted client (account, or USBackOfficeId: a back office id, any case; empty for all).
        /// </summary>
        static IEnumerable<Dictionary<string, string>> BookRows(IEnumerable<Dictionary<string, string>> pobjRows, string pstrPrefix, NameValueCollection pobjParameters)
        {
            foreach (KeyValuePair<string, string> lobjFilter in new Dictionary<string, string> { { "exchange", "Source" }, { "market", "Market" }, { "token", "Token" }, { "buysellindicator", "BuySellIndicator" } })
            {
                string lstrValue = (pobjParameters[lobjFilter.Key] ?? "").Trim(), lstrField = pstrPrefix + lobjFilter.Value;
                if (lstrValue.Length > 0 && lstrValue != "0" && lstrValue != "-1") pobjRows = pobjRows.Where(r => r[lstrField] == lstrValue);
            }
            string lstrClient = (pobjParameters["account"] ?? pobjParameters["USBackOfficeId"] ?? "").Trim();
            if (lstrClient.Length > 0) pobjRows = pobjRows.Where(r => string.Equals(Field(r, pstrPrefix + "USBackOfficeId"), lstrClient, StringComparison.OrdinalIgnoreCase));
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
            lobjRow["Segment"] = SegmentName(pobjRow[pstrPrefix + "Market"], lobjContract);
            lobjRow["Symbol"] = pobjRow[pstrPrefix + "Symbol"];
            lobjRow["Buy/Sell"] = pobjRow[pstrPrefix + "BuySellIndicator"] == "1" ? "BUY" : "SELL";
            lobjRow["Inst Type"] = Field(lobjContract, "InstrumentName");
            lobjRow["Expiry Dt"] = Expiry(lobjContract) == DateTime.MaxValue ? "" : Expiry(lobjContract).ToString("dd MMM yyyy", INVARIANT);
            lobjRow["MarketLot"] = Field(lobjContract, "LotSize");
            return lobjRow;
        }

        /// <summary>
        /// The segment of a contract of the market by name: Equity, else Options or Futures.
        /// </summary>
        static string SegmentName(string pstrMarket, Dictionary<string, string> pobjContract)
        {
            return pstrMarket == "1" ? "Equity" : Field(pobjContract, "OptionType") == "CE" || Field(pobjContract, "OptionType") == "PE" ? "Options" : "Futures";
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
