// Stand-in for the broker's server (not part of the product): the net position's totals, the
// unsent orders, the limits summary and the margin screens, computed from the stand-in's orders,
// trades, limits and deposits. Orders that the stand-in has not yet filled (pending) are the
// unsent ones. A trade modification moves trades to another client (back office id) and
// participant code; it is for users whose USFlags hold bit 0x20000000, as the terminal checks.
// Deposits (UserDeposit rows) are per exchange and market; what a deposit has in use is the
// value of the user's pending buy orders and open long positions on its exchange and market, the
// rest is free to transfer or pay out. The stand-in's SPAN margin is 10% of an open derivative
// position's value at the last price and its exposure margin 5%.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        /// <summary>
        /// The net position with M2M+PL (booked P/L and M2M) and the exchange's name (which the
        /// screen's depth subscription reads) last, and its closing totals record, labelled "Total"
        /// in field 1 (USERID), where the screen looks for it.
        /// </summary>
        string NetPositionBook(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjRows = Positions(pobjUser, pblnAdmin, pobjParameters).ToList();
            foreach (Dictionary<string, string> lobjRow in lobjRows)
            {
                lobjRow["M2M+PL"] = Text(Number(lobjRow["P/L"]) + Number(lobjRow["M2M"]));
                lobjRow["Exchange"] = EXCHANGE_NAMES[(int)Number(lobjRow["EXCH"]) % EXCHANGE_NAMES.Length];
            }
            lobjRows = WithTotals(lobjRows, "B. Qty", "B. Val", "S. Qty.", "S. Val", "P/L", "M2M", "M2M+PL");
            lobjRows[lobjRows.Count - 1]["USERID"] = "Total";
            return BrokerServer.Answer.Table("", POSITION_FIELDS.Concat(new[] { "M2M+PL", "Exchange" }).ToList(), lobjRows);
        }

        /// <summary>
        /// ManageUnSentOrders: whattodo "listunsent" lists the pending orders as the order book
        /// does, "cancelunsent" cancels those of the posted oeid (comma separated).
        /// </summary>
        string UnsentOrders(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            if ((pobjParameters["whattodo"] ?? "") == "cancelunsent")
            {
                NameValueCollection lobjIds = new NameValueCollection();
                lobjIds["OEID"] = pobjParameters["oeid"];
                return DeleteOrders(pobjUser, pblnAdmin, lobjIds);
            }
            NameValueCollection lobjPending = new NameValueCollection();
            lobjPending["OEStatus"] = "1";
            return OrderBook(pobjUser, pblnAdmin, lobjPending);
        }

        /// <summary>
        /// DRARINEXLimitsSummary: with a back office id and MPDETAILS "N", one record of 26 fields:
        /// status, message, count, then buy intraday (today's) and delivery trades, sell intraday and
        /// delivery trades, outstanding intraday and delivery buy, intraday and delivery sell,
        /// margin used, gross exposure total, of trades, of orders, intraday and delivery turnover
        /// total, of trades, of orders, realised and unrealised MTM, margin available and unused,
        /// MTM, of the trades, pending orders and positions of the posted exchange and market (MPEXID,
        /// MPMarketID; blank or "0" is all). Otherwise the limits list.
        /// </summary>
        string LimitsSummary(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            string lstrClient = (Parameter(pobjParameters, n => n.EndsWith("BackOfficeId", StringComparison.OrdinalIgnoreCase)) ?? "").Trim();
            if (lstrClient.Length == 0 || pobjParameters["MPDETAILS"] != "N") return Limits(pobjUser, pblnAdmin);
            Dictionary<string, string> lobjOwner = mobjStore.Table("User").FirstOrDefault(u => string.Equals(Field(u, "USBackOfficeId"), lstrClient, StringComparison.OrdinalIgnoreCase));
            if (lobjOwner == null || (!pblnAdmin && lobjOwner != pobjUser)) return BrokerServer.Answer.Failure("Client " + lstrClient + " not found");
            string lstrUser = lobjOwner["USID"], lstrExchange = pobjParameters["MPEXID"] ?? "", lstrMarket = pobjParameters["MPMarketID"] ?? "";
            Func<string, string, bool> lobjIn = (e, m) => Chosen(e, lstrExchange) && Chosen(m, lstrMarket);
            decimal[] larrTraded = new decimal[4], larrPending = new decimal[4];
            foreach (Dictionary<string, string> lobjTrade in mobjStore.Table("Trade").Where(t => t["TRUSID"] == lstrUser && lobjIn(t["TRSource"], t["TRMarket"])))
            {
                decimal ldecCnc = Number(Field(lobjTrade, "TRCNCVolume")), ldecPrice = Number(lobjTrade["TRPrice"]) * Units(Contract(lobjTrade["TRToken"], lobjTrade["TRSource"]));
                int lintSide = lobjTrade["TRBuySellIndicator"] == "1" ? 0 : 2;
                if (!BroughtForward(lobjTrade)) larrTraded[lintSide] += (Number(lobjTrade["TRVolume"]) - ldecCnc) * ldecPrice;
                larrTraded[lintSide + 1] += ldecCnc * ldecPrice;
            }
            foreach (Dictionary<string, string> lobjOrder in mobjStore.Table("Order").Where(o => o["OEUSID"] == lstrUser && o["OEStatus"] == PENDING && lobjIn(o["OESource"], Field(o, "OEMarket"))))
            {
                decimal ldecPrice = Number(lobjOrder["OEPrice"]);
                if (ldecPrice == 0) ldecPrice = Number(Contract(lobjOrder["OEToken"], lobjOrder["OESource"])["LastPrice"]);
                larrPending[lobjOrder["OEBuySellIndicator"] == "1" ? 0 : 2] += Number(lobjOrder["OEVolumeRemaining"]) * Units(Contract(lobjOrder["OEToken"], lobjOrder["OESource"])) * ldecPrice;
            }
            List<Dictionary<string, string>> lobjPositions = PositionRows(lstrUser).Where(p => lobjIn(p["EXCH"], p["MKT"])).ToList();
            decimal ldecExposureTrades = lobjPositions.Sum(p => Math.Abs(Number(p["C/F Qty"])) * Units(Contract(p["Token"], p["EXCH"])) * Number(p["CMP"])), ldecExposureOrders = larrPending.Sum();
            decimal ldecRealised = lobjPositions.Sum(p => Number(p["P/L"])), ldecUnrealised = lobjPositions.Sum(p => Number(p["M2M"]));
            decimal ldecUsed = Used(lstrUser, null, lstrExchange, lstrMarket), ldecLimit = LimitOf(mobjStore.Table("RightLimit").FirstOrDefault(r => Field(r, "RLUSID") == lstrUser) ?? Store.NewRow());
            decimal[] larrFigures = {
                larrTraded[0], larrTraded[1], larrTraded[2], larrTraded[3], larrPending[0], larrPending[1], larrPending[2], larrPending[3], ldecUsed,
                ldecExposureTrades + ldecExposureOrders, ldecExposureTrades, ldecExposureOrders,
                larrTraded[0] + larrTraded[2] + larrPending[0] + larrPending[2], larrTraded[1] + larrTraded[3] + larrPending[1] + larrPending[3],
                larrTraded[0] + larrTraded[2], larrTraded[1] + larrTraded[3], larrPending[0] + larrPending[2], larrPending[1] + larrPending[3],
                ldecRealised, ldecUnrealised, ldecLimit, ldecLimit - ldecUsed, ldecRealised + ldecUnrealised };
            return "0||1|" + string.Join("|", larrFigures.Select(f => Text(Math.Round(f, 2))));
        }
        const long TRADE_MODIFICATION = 0x20000000;
        static readonly string[] TRADE_EDIT_FIELDS = { "TRID", "TRSource", "TRSymbol", "TRInstrumentType", "TRExpiryDate", "TRStrikePrice", "TROptionType", "TRTradeTime", "TRPrice", "TRVolume", "TRNumber", "TRUSBackOfficeId", "TRParticipantCode" };

        /// <summary>
        /// The user's own trades of the posted tradeid (comma separated), all of them for an
        /// administrator.
        /// </summary>
        List<Dictionary<string, string>> TradesOf(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            HashSet<string> lobjIds = new HashSet<string>((pobjParameters["tradeid"] ?? "").Split(',').Select(s => s.Trim()));
            return Own(mobjStore.Table("Trade"), "TRUSID", pobjUser, pblnAdmin).Where(t => lobjIds.Contains(t["TRID"])).ToList();
        }

        /// <summary>
        /// PreEditTrade: the trade in the record layout, with its contract's instrument, expiry,
        /// strike and option type.
        /// </summary>
        string PreEditTrade(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjTrades = TradesOf(pobjUser, pblnAdmin, pobjParameters);
            if (lobjTrades.Count != 1) return BrokerServer.Answer.Failure("Trade " + pobjParameters["tradeid"] + " not found");
            Dictionary<string, string> lobjRow = new Dictionary<string, string>(lobjTrades[0]), lobjContract = Contract(lobjRow["TRToken"], lobjRow["TRSource"]) ?? Store.NewRow();
            lobjRow["TRInstrumentType"] = Field(lobjContract, "InstrumentName");
            lobjRow["TRExpiryDate"] = Field(lobjContract, "ExpiryDate");
            lobjRow["TRStrikePrice"] = Field(lobjContract, "StrikePrice");
            lobjRow["TROptionType"] = Field(lobjContract, "OptionType");
            return BrokerServer.Answer.Record("", TRADE_EDIT_FIELDS, new[] { lobjRow });
        }

        /// <summary>
        /// EditTrade: the posted trades go to the posted back office id (and its user) and participant code.
        /// </summary>
        string EditTrade(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            long llngFlags;
            if (!long.TryParse(Field(pobjUser, "USFlags"), out llngFlags) || (llngFlags & TRADE_MODIFICATION) == 0) return BrokerServer.Answer.Failure("You are not authorized to Modify Trades");
            List<Dictionary<string, string>> lobjTrades = TradesOf(pobjUser, pblnAdmin, pobjParameters);
            string lstrClient = (pobjParameters["TRUSBackOfficeId"] ?? "").Trim();
            if (lobjTrades.Count == 0) return BrokerServer.Answer.Failure("Trade " + pobjParameters["tradeid"] + " not found");
            if (lstrClient.Length == 0) return BrokerServer.Answer.Failure("Please enter the new Backoffice Id");
            Dictionary<string, string> lobjClient = mobjStore.Table("User").FirstOrDefault(u => string.Equals(Field(u, "USBackOfficeId"), lstrClient, StringComparison.OrdinalIgnoreCase));
            foreach (Dictionary<string, string> lobjTrade in lobjTrades)
            {
                // The trade goes to the books and positions of the user of that back office id.
                if (lobjClient != null) lobjTrade["TRUSID"] = lobjClient["USID"];
                lobjTrade["TRUSBackOfficeId"] = lstrClient;
                lobjTrade["TRParticipantCode"] = pobjParameters["TRParticipantCode"] ?? "";
            }
            mobjStore.Save();
            return BrokerServer.Answer.Success(lobjTrades.Count + " trade(s) moved to " + lstrClient);
        }
        const decimal SPAN_RATE = 0.10m, EXPOSURE_RATE = 0.05m;

        decimal FreeBalance(Dictionary<string, string> pobjDeposit)
        {
            return Math.Max(0, Number(Field(pobjDeposit, "UDDeposit")) - Used(Field(pobjDeposit, "UDUSID"), null, Field(pobjDeposit, "UDExchange"), Field(pobjDeposit, "UDMarket")));
        }

        /// <summary>
        /// The user of the posted back office id (the caller's own for a trader), or null.
        /// </summary>
        Dictionary<string, string> ClientUser(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            string lstrClient = (Parameter(pobjParameters, n => n.EndsWith("BackOfficeId", StringComparison.OrdinalIgnoreCase)) ?? "").Trim();
            if (!pblnAdmin || lstrClient.Length == 0) return lstrClient.Length == 0 || string.Equals(lstrClient, Field(pobjUser, "USBackOfficeId"), StringComparison.OrdinalIgnoreCase) ? pobjUser : null;
            return mobjStore.Table("User").FirstOrDefault(u => string.Equals(Field(u, "USBackOfficeId"), lstrClient, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>
        /// ListTradeNetPosition: each of the user's trades as a position of its own, valued at the
        /// last price (the price feed's, as for the net position), and a closing totals record
        /// labelled Total in field 3.
        /// </summary>
        string TradeNetPosition(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            string[] larrFields = { "Token", "Exchange", "Mkt", "Client", "Symbol", "Intra/CNC", "Trd No.", "B. Qty", "Av B. Pr", "Buy Value", "S. Qty.", "Av S. Pr", "Sell Value", "Day Net Qty", "Day Net Av Pr", "Day Net Value", "C/F Qty", "C/F Av Pr", "C/F Val", "CMP", "Day M2M", "M2M", "UserId", "Dealer Id", "CMP Identifier", "Unique Identifier" };
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (Dictionary<string, string> lobjTrade in BookRows(Own(mobjStore.Table("Trade"), "TRUSID", pobjUser, pblnAdmin), "TR", pobjParameters))
            {
                Dictionary<string, string> lobjContract = Contract(lobjTrade["TRToken"], lobjTrade["TRSource"]);
                decimal ldecQty = Number(lobjTrade["TRVolume"]), ldecPrice = Number(lobjTrade["TRPrice"]), ldecUnits = Units(lobjContract), ldecLast = LastPrice(lobjTrade, lobjContract);
                bool lblnBuy = lobjTrade["TRBuySellIndicator"] == "1", lblnCnc = Number(Field(lobjTrade, "TRCNCVolume")) > 0;
                decimal ldecNet = lblnBuy ? ldecQty : -ldecQty, ldecM2M = Math.Round(ldecNet * ldecUnits * (ldecLast - ldecPrice), 2);
                Dictionary<string, string> lobjRow = Store.NewRow();
                lobjRow["Token"] = lobjTrade["TRToken"];
                lobjRow["Exchange"] = lobjTrade["TRSource"];
                lobjRow["Mkt"] = lobjTrade["TRMarket"];
                lobjRow["Client"] = lobjTrade["TRUSBackOfficeId"];
                lobjRow["Symbol"] = lobjTrade["TRSymbol"];
                lobjRow["Intra/CNC"] = lblnCnc ? "CNC" : "INTRA";
                lobjRow["Trd No."] = lobjTrade["TRNumber"];
                lobjRow[lblnBuy ? "B. Qty" : "S. Qty."] = Text(ldecQty);
                lobjRow[lblnBuy ? "Av B. Pr" : "Av S. Pr"] = PriceText(ldecPrice, lobjTrade["TRMarket"]);
                lobjRow[lblnBuy ? "Buy Value" : "Sell Value"] = Text(ldecQty * ldecUnits * ldecPrice);
                lobjRow[lblnBuy ? "S. Qty." : "B. Qty"] = lobjRow[lblnBuy ? "Sell Value" : "Buy Value"] = "0";
                lobjRow["Day Net Qty"] = lobjRow["C/F Qty"] = Text(ldecNet);
                lobjRow["Day Net Av Pr"] = lobjRow["C/F Av Pr"] = PriceText(ldecPrice, lobjTrade["TRMarket"]);
                lobjRow["Day Net Value"] = lobjRow["C/F Val"] = Text(ldecNet * ldecUnits * ldecPrice);
                lobjRow["CMP"] = PriceText(ldecLast, lobjTrade["TRMarket"]);
                lobjRow["Day M2M"] = lobjRow["M2M"] = Text(ldecM2M);
                lobjRow["UserId"] = lobjTrade["TRUSID"];
                lobjRow["Dealer Id"] = Field(mobjStore.Table("User").FirstOrDefault(u => u["USID"] == lobjTrade["TRUSID"]) ?? Store.NewRow(), "USLoginId");
                lobjRow["CMP Identifier"] = lobjTrade["TRToken"] + "^" + lobjTrade["TRSource"] + "^" + lobjTrade["TRMarket"];
                lobjRow["Unique Identifier"] = lobjTrade["TRID"];
                lobjRows.Add(lobjRow);
            }
            lobjRows = WithTotals(lobjRows, "B. Qty", "Buy Value", "S. Qty.", "Sell Value", "Day Net Value", "Day M2M", "M2M");
            lobjRows[lobjRows.Count - 1]["Client"] = "Total";
            return BrokerServer.Answer.Table("", larrFields, lobjRows);
        }

        /// <summary>
        /// DeltaDownloadMarginPositions: for the ZALRORO users' own store (MarginPosition's delta
        /// download), the user's positions of a client, exchange, market and token whose sequence
        /// id is past MPSEQUENCEID (up to ToMPSEQUENCEID when given): the header "0||count", then a
        /// record each, its values in the order of that store's columns (MPID ... MPAdminLoginId),
        /// amounts in paise. Its id is its first trade's TRID and its sequence id its newest one's,
        /// so each trade sends it again. Intraday cash and futures are kept as trading limit, CNC
        /// cash and options as deposit, as the store's VVNetPosition view reads them; its
        /// outstanding (pending order) and margin columns are 0.
        /// </summary>
        string DeltaMarginPositions(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            long llngFrom = (long)Number(pobjParameters["MPSEQUENCEID"]), llngTo = (long)Number(pobjParameters["ToMPSEQUENCEID"]);
            string lstrLogin = Field(pobjUser, "USLoginId"), lstrAt = DateTime.Now.ToString("dd-MM-yyyy HH:mm:ss", INVARIANT);
            List<string> lobjRecords = new List<string>();
            foreach (var lobjGroup in PositionRows(pobjUser["USID"]).GroupBy(p => p["Client"] + "^" + p["EXCH"] + "^" + p["MKT"] + "^" + p["Token"]))
            {
                Dictionary<string, string> lobjFirst = lobjGroup.First(), lobjContract = Contract(lobjFirst["Token"], lobjFirst["EXCH"]) ?? Store.NewRow();
                List<long> lobjIds = mobjStore.Table("Trade").Where(t => t["TRUSID"] == pobjUser["USID"] && Field(t, "TRUSBackOfficeId") == lobjFirst["Client"] && t["TRSource"] == lobjFirst["EXCH"]
                    && t["TRMarket"] == lobjFirst["MKT"] && t["TRToken"] == lobjFirst["Token"]).Select(t => (long)Number(t["TRID"])).ToList();
                if (lobjIds.Max() <= llngFrom || (llngTo > 0 && lobjIds.Max() > llngTo)) continue;
                int lintSegment = lobjFirst["MKT"] == "1" ? 1 : Field(lobjContract, "OptionType") == "CE" || Field(lobjContract, "OptionType") == "PE" ? 3 : 2;
                // Buy quantity, buy amount, sell quantity, sell amount: as deposit, as trading limit.
                decimal[] larrDeposit = new decimal[4], larrLimit = new decimal[4];
                foreach (Dictionary<string, string> lobjRow in lobjGroup)
                {
                    decimal[] larrTo = lintSegment == 3 || (lintSegment == 1 && lobjRow["Intra/CNC Flag"] == "Y") ? larrDeposit : larrLimit;
                    larrTo[0] += Number(lobjRow["B. Qty"]); larrTo[1] += Number(lobjRow["B. Val"]) * 100; larrTo[2] += Number(lobjRow["S. Qty."]); larrTo[3] += Number(lobjRow["S. Val"]) * 100;
                }
                decimal ldecBuy = larrDeposit[1] + larrLimit[1], ldecSell = larrDeposit[3] + larrLimit[3];
                string[] larrFields = Enumerable.Repeat("0", 73).ToArray();
                new[] { lobjIds.Min().ToString(), lobjIds.Max().ToString(), lobjFirst["EXCH"], pobjUser["USID"], lobjFirst["Client"], lobjFirst["Token"], lobjFirst["MKT"], lintSegment.ToString(),
                    Field(lobjContract, "InstrumentName"), lobjFirst["Symbol"], lobjFirst["Series"], "0", "0", Field(lobjContract, "OptionType") }.CopyTo(larrFields, 0);
                new[] { ldecBuy + ldecSell, ldecBuy + ldecSell, Math.Abs(ldecBuy - ldecSell), ldecBuy - ldecSell, Math.Abs(ldecBuy - ldecSell), ldecBuy - ldecSell, ldecBuy, ldecSell, 0, 0, ldecBuy, ldecSell }
                    .Select(d => Text(Math.Round(d))).ToArray().CopyTo(larrFields, 14);
                new[] { larrDeposit[0], larrLimit[0], larrDeposit[1], larrLimit[1], larrDeposit[2], larrLimit[2], larrDeposit[3], larrLimit[3],
                    larrDeposit[0] + larrLimit[0] - larrDeposit[2] - larrLimit[2], lobjGroup.Sum(r => Number(r["P/L"])) * 100 }.Select(d => Text(Math.Round(d))).ToArray().CopyTo(larrFields, 34);
                new[] { pobjUser["USID"], lstrLogin, lstrAt, pobjUser["USID"], lstrLogin, lstrAt, "0", "", "", "", "1", "", "", "" }.CopyTo(larrFields, 59);
                lobjRecords.Add(string.Join("|", larrFields));
            }
            return "0||" + lobjRecords.Count + (lobjRecords.Count > 0 ? "~" + string.Join("~", lobjRecords) : "");
        }

        /// <summary>
        /// ListMarginPositionNew: the client's deposits (header with their count, names, types,
        /// lengths, positions, a row each: key flags "YY" and key "back office id^login id" in
        /// fields 1 and 2), then the margin list in the same layout, one row per open position
        /// keyed "back office id^login id^" (the screen takes the key up to the first bar and
        /// compares its parts), its margin the position's value (B. Val less S. Val), as Used counts it.
        /// </summary>
        string MarginPositions(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjClient = ClientUser(pobjUser, pblnAdmin, pobjParameters);
            if (lobjClient == null) return BrokerServer.Answer.Failure("Client not found");
            string lstrKey = Field(lobjClient, "USBackOfficeId") + "^" + Field(lobjClient, "USLoginId");
            List<Dictionary<string, string>> lobjDeposits = new List<Dictionary<string, string>>(), lobjMargins = new List<Dictionary<string, string>>();
            foreach (Dictionary<string, string> lobjDeposit in mobjStore.Table("UserDeposit").Where(d => Field(d, "UDUSID") == lobjClient["USID"]))
            {
                decimal ldecUsed = Used(lobjClient["USID"], null, Field(lobjDeposit, "UDExchange"), Field(lobjDeposit, "UDMarket"));
                Dictionary<string, string> lobjRow = Store.NewRow();
                lobjRow["Account"] = Field(lobjClient, "USBackOfficeId");
                lobjRow["Identifier"] = "YY";
                lobjRow["Key"] = lstrKey;
                lobjRow["Exchange"] = Field(lobjDeposit, "UDExchange");
                lobjRow["Market"] = Field(lobjDeposit, "UDMarket");
                lobjRow["Deposit"] = Field(lobjDeposit, "UDDeposit");
                lobjRow["Margin Used"] = Text(ldecUsed);
                lobjRow["Free Balance"] = Text(FreeBalance(lobjDeposit));
                lobjDeposits.Add(lobjRow);
            }
            foreach (Dictionary<string, string> lobjPosition in PositionRows(lobjClient["USID"]).Where(p => Number(p["C/F Qty"]) != 0))
            {
                Dictionary<string, string> lobjRow = Store.NewRow();
                lobjRow["Key"] = lstrKey + "^";
                foreach (string lstrField in new[] { "EXCH", "MKT", "Symbol", "Series", "C/F Qty", "C/F Av Pr", "CMP", "M2M" }) lobjRow[lstrField] = lobjPosition[lstrField];
                lobjRow["Margin"] = Text(Math.Abs(Number(lobjPosition["B. Val"]) - Number(lobjPosition["S. Val"])));
                lobjMargins.Add(lobjRow);
            }
            return BrokerServer.Answer.Table("", new[] { "Account", "Identifier", "Key", "Exchange", "Market", "Deposit", "Margin Used", "Free Balance" }, lobjDeposits)
                + "~" + BrokerServer.Answer.Table("", new[] { "Key", "EXCH", "MKT", "Symbol", "Series", "C/F Qty", "C/F Av Pr", "CMP", "M2M", "Margin" }, lobjMargins);
        }

        /// <summary>
        /// SpanMargin: the user's open positions of the posted market (1 futures and options, 2
        /// currency), each with a lot's value at the last price, the SPAN and exposure margin of a
        /// lot (the screen shows them per lot) and the total margin of the position.
        /// </summary>
        string SpanMargin(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            string lstrMarket = pobjParameters["market"] == "2" ? "4" : "2";
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (Dictionary<string, string> lobjPosition in Positions(pobjUser, pblnAdmin, pobjParameters).Where(p => p["MKT"] == lstrMarket && Number(p["C/F Qty"]) != 0))
            {
                Dictionary<string, string> lobjContract = Contract(lobjPosition["Token"], lobjPosition["EXCH"]);
                decimal ldecLot = Math.Max(1, Number(Field(lobjContract, "LotSize"))), ldecLotValue = ldecLot * Number(lobjPosition["CMP"]);
                decimal ldecLots = Math.Abs(Number(lobjPosition["C/F Qty"])) * Units(lobjContract) / ldecLot;
                Dictionary<string, string> lobjRow = Store.NewRow();
                foreach (string lstrField in new[] { "Client", "Symbol", "C/F Qty", "CMP" }) lobjRow[lstrField] = lobjPosition[lstrField];
                lobjRow["Instrument"] = Field(lobjContract, "InstrumentName");
                lobjRow["Expiry"] = Field(lobjContract, "ExpiryDate");
                lobjRow["Lots"] = Text(ldecLots);
                lobjRow["Lot Value"] = Text(ldecLotValue);
                lobjRow["Span Margin"] = Text(Math.Round(ldecLotValue * SPAN_RATE, 2));
                lobjRow["Exposure Margin"] = Text(Math.Round(ldecLotValue * EXPOSURE_RATE, 2));
                lobjRow["Total Margin"] = Text(Math.Round(ldecLots * ldecLotValue * (SPAN_RATE + EXPOSURE_RATE), 2));
                lobjRows.Add(lobjRow);
            }
            return BrokerServer.Answer.Table("", new[] { "Client", "Instrument", "Symbol", "Expiry", "C/F Qty", "Lots", "CMP", "Lot Value", "Span Margin", "Exposure Margin", "Total Margin" }, lobjRows);
        }

        /// <summary>
        /// RptColateral: a row per user with a limit, as a trading member (its back office id in
        /// field 2, its limit in field 5), with what it uses and has free.
        /// </summary>
        string ExchangeLimits(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (Dictionary<string, string> lobjLimit in mobjStore.Table("RightLimit").Where(r => pblnAdmin || Field(r, "RLUSID") == pobjUser["USID"]))
            {
                Dictionary<string, string> lobjMember = mobjStore.Table("User").FirstOrDefault(u => u["USID"] == Field(lobjLimit, "RLUSID")) ?? Store.NewRow();
                decimal ldecUsed = Used(Field(lobjLimit, "RLUSID"), null);
                Dictionary<string, string> lobjRow = Store.NewRow();
                lobjRow["Member Type"] = pobjParameters["membertype"] ?? "T";
                lobjRow["Group"] = pobjParameters["groupcode"] ?? "";
                lobjRow["Trading Member"] = Field(lobjMember, "USBackOfficeId");
                lobjRow["Name"] = (Field(lobjMember, "USFirstName") + " " + Field(lobjMember, "USLastName")).Trim();
                lobjRow["Collateral"] = Text(mobjStore.Table("UserDeposit").Where(d => Field(d, "UDUSID") == Field(lobjLimit, "RLUSID")).Sum(d => Number(Field(d, "UDDeposit"))));
                lobjRow["Limit"] = Text(LimitOf(lobjLimit));
                lobjRow["Used"] = Text(ldecUsed);
                lobjRow["Available"] = Text(LimitOf(lobjLimit) - ldecUsed);
                lobjRows.Add(lobjRow);
            }
            return BrokerServer.Answer.Table("", new[] { "Member Type", "Group", "Trading Member", "Name", "Collateral", "Limit", "Used", "Available" }, lobjRows);
        }

        /// <summary>
        /// The user's deposit of the posted UDID, else the first.
        /// </summary>
        Dictionary<string, string> Deposit(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            IEnumerable<Dictionary<string, string>> lobjDeposits = mobjStore.Table("UserDeposit").Where(d => pblnAdmin || Field(d, "UDUSID") == pobjUser["USID"]);
            string lstrId = pobjParameters["UDID"] ?? "";
            return lstrId.Length > 0 ? lobjDeposits.FirstOrDefault(d => Field(d, "UDID") == lstrId) : lobjDeposits.FirstOrDefault(d => Field(d, "UDUSID") == pobjUser["USID"]);
        }

        /// <summary>
        /// PreTransferUserDeposit: the deposit's free balance in record 1, then the user's other
        /// deposits it may go to: category, exchange, market, segment and a name.
        /// </summary>
        string PreTransferDeposit(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjDeposit = Deposit(pobjUser, pblnAdmin, pobjParameters);
            if (lobjDeposit == null) return BrokerServer.Answer.Failure("No deposit found");
            IEnumerable<string> lobjTargets = mobjStore.Table("UserDeposit").Where(d => Field(d, "UDUSID") == Field(lobjDeposit, "UDUSID") && d != lobjDeposit)
                .Select(d => string.Join("|", Field(d, "UDCategory"), Field(d, "UDExchange"), Field(d, "UDMarket"), Field(d, "UDSEGMENT"), DepositName(d)));
            return "0|~" + Text(FreeBalance(lobjDeposit)) + string.Concat(lobjTargets.Select(t => "~" + t));
        }

        string DepositName(Dictionary<string, string> pobjDeposit)
        {
            int lintExchange, lintMarket;
            int.TryParse(Field(pobjDeposit, "UDExchange"), out lintExchange);
            int.TryParse(Field(pobjDeposit, "UDMarket"), out lintMarket);
            return (lintExchange > 0 && lintExchange < EXCHANGE_NAMES.Length ? EXCHANGE_NAMES[lintExchange] : "All") + " " + (lintMarket > 0 && lintMarket < MARKET_NAMES.Length ? MARKET_NAMES[lintMarket] : "All");
        }

        /// <summary>
        /// TransferUserDeposit: moves the amount from the deposit to the user's deposit of the
        /// posted category, exchange, market and segment, or pays it out; never more than is free.
        /// </summary>
        string TransferDeposit(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjDeposit = Deposit(pobjUser, pblnAdmin, pobjParameters);
            decimal ldecAmount = Number(pobjParameters["userdeposittransferamount"]);
            if (lobjDeposit == null) return BrokerServer.Answer.Failure("No deposit found");
            if (ldecAmount <= 0 || ldecAmount > FreeBalance(lobjDeposit)) return BrokerServer.Answer.Failure("Amount must be between 0 and the free balance " + Text(FreeBalance(lobjDeposit)));
            Dictionary<string, string> lobjTarget = null;
            if (pobjParameters["transactiontype"] != "Payout")
            {
                lobjTarget = mobjStore.Table("UserDeposit").FirstOrDefault(d => Field(d, "UDUSID") == Field(lobjDeposit, "UDUSID") && d != lobjDeposit && Field(d, "UDExchange") == pobjParameters["userdeposittoexchange"]
                    && Field(d, "UDMarket") == pobjParameters["userdeposittomarket"] && Field(d, "UDSEGMENT") == (pobjParameters["userdeposittosegment"] ?? "") && Field(d, "UDCategory") == (pobjParameters["userdeposittocategory"] ?? ""));
                if (lobjTarget == null) return BrokerServer.Answer.Failure("Transfer to missing");
                lobjTarget["UDDeposit"] = Text(Number(Field(lobjTarget, "UDDeposit")) + ldecAmount);
            }
            lobjDeposit["UDDeposit"] = Text(Number(Field(lobjDeposit, "UDDeposit")) - ldecAmount);
            mobjStore.Save();
            return BrokerServer.Answer.Success(Text(ldecAmount) + (lobjTarget == null ? " paid out" : " transferred to " + DepositName(lobjTarget)));
        }
        /// <summary>
        /// ViewMTMPercentage: the saved mark to market settings (MTMPercentage rows, of the posted
        /// back office id when one is posted) as its list reads them by position: id, client,
        /// exchange, market, segment, cut-off percent, warning percents (as saved, scaled by
        /// 10000), trailing stop loss percent, then the rest.
        /// </summary>
        string MarkToMarketSettings(NameValueCollection pobjParameters)
        {
            string lstrClient = (pobjParameters["account"] ?? "").Trim();
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (Dictionary<string, string> lobjSetting in mobjStore.Table("MTMPercentage").Where(m => lstrClient.Length == 0 || string.Equals(Field(m, "USBackOfficeId"), lstrClient, StringComparison.OrdinalIgnoreCase)))
            {
                Dictionary<string, string> lobjRow = new Dictionary<string, string>(lobjSetting, StringComparer.OrdinalIgnoreCase);
                int lintExchange, lintMarket;
                int.TryParse(Field(lobjSetting, "MTMPExchangeId"), out lintExchange);
                int.TryParse(Field(lobjSetting, "MTMPMarketId"), out lintMarket);
                lobjRow["MTMPExchangeId"] = lintExchange > 0 && lintExchange < EXCHANGE_NAMES.Length ? EXCHANGE_NAMES[lintExchange] : "";
                lobjRow["MTMPMarketId"] = lintMarket > 0 && lintMarket < MARKET_NAMES.Length ? MARKET_NAMES[lintMarket] : "";
                lobjRow["MTMPCutOffPercent"] = Text(Number(Field(lobjSetting, "MTMPCutOffPercent")) / 10000);
                lobjRow["MTMPStopLossTrailPercent"] = Text(Number(Field(lobjSetting, "MTMPStopLossTrailPercent")));
                lobjRows.Add(lobjRow);
            }
            string[] larrFirst = { "MTMPID", "USBackOfficeId", "MTMPExchangeId", "MTMPMarketId", "MTMPSegmentId", "MTMPCutOffPercent", "MTMPWarningPercents", "MTMPStopLossTrailPercent" };
            return BrokerServer.Answer.Table("", larrFirst.Concat(Columns(lobjRows, Store.NewRow()).Where(c => !larrFirst.Contains(c, StringComparer.OrdinalIgnoreCase))).ToList(), lobjRows);
        }
        /// <summary>
        /// AddMTMPercentage and EditMTMPercentage: the posted fields of a mark to market setting,
        /// kept under its own id (MTMPID), which an add gives it.
        /// </summary>
        string SaveMarkToMarket(NameValueCollection pobjParameters, string pstrKey, bool pblnAdd)
        {
            List<Dictionary<string, string>> lobjRows = mobjStore.Table("MTMPercentage");
            Dictionary<string, string> lobjRow = pblnAdd ? Store.NewRow() : lobjRows.FirstOrDefault(r => Field(r, "MTMPID") == (pobjParameters["MTMPID"] ?? ""));
            if (lobjRow == null) return BrokerServer.Answer.Failure("Mark to market setting " + pobjParameters["MTMPID"] + " not found");
            // The last pair the terminal posts is its thick-client flag.
            foreach (string lstrName in pobjParameters.AllKeys.Take(pobjParameters.Count - 1))
                if (!string.IsNullOrEmpty(lstrName) && pobjParameters[lstrName] != pstrKey) lobjRow[lstrName] = pobjParameters[lstrName];
            if (pblnAdd)
            {
                lobjRow["MTMPID"] = mobjStore.NextId("MTMPercentage", "MTMPID").ToString();
                lobjRows.Add(lobjRow);
            }
            mobjStore.Save();
            return BrokerServer.Answer.Success("Mark to market setting " + lobjRow["MTMPID"] + (pblnAdd ? " added" : " saved"));
        }
    }
}
