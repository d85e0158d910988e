// Stand-in for the broker's server (not part of the product): the net position's totals, the
// unsent orders, the limits summary and the margin screens, computed from the stand-in's orders,
// trades, limits and deposits. Orders that the stand-in has not yet filled (pending) are the
// unsent ones.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        /// <summary>
        /// The net position with M2M+PL (booked P/L and M2M) last and its closing totals record,
        /// labelled "Total" in field 1 (USERID), where the screen looks for it.
        /// </summary>
        string NetPositionBook(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjRows = Positions(pobjUser, pblnAdmin, pobjParameters).ToList();
            foreach (Dictionary<string, string> lobjRow in lobjRows) lobjRow["M2M+PL"] = Text(Number(lobjRow["P/L"]) + Number(lobjRow["M2M"]));
            lobjRows = WithTotals(lobjRows, "B. Qty", "B. Val", "S. Qty.", "S. Val", "P/L", "M2M", "M2M+PL");
            lobjRows[lobjRows.Count - 1]["USERID"] = "Total";
            return BrokerServer.Answer.Table("", POSITION_FIELDS.Concat(new[] { "M2M+PL" }).ToList(), lobjRows);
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
        /// status, message, count, then buy intraday and delivery trades, sell intraday and
        /// delivery trades, outstanding intraday and delivery buy, intraday and delivery sell,
        /// margin used, gross exposure total, of trades, of orders, intraday and delivery turnover
        /// total, of trades, of orders, realised and unrealised MTM, margin available and unused,
        /// MTM. Otherwise the limits list.
        /// </summary>
        string LimitsSummary(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            string lstrClient = (Parameter(pobjParameters, n => n.EndsWith("BackOfficeId", StringComparison.OrdinalIgnoreCase)) ?? "").Trim();
            if (lstrClient.Length == 0 || pobjParameters["MPDETAILS"] != "N") return Limits(pobjUser, pblnAdmin);
            Dictionary<string, string> lobjOwner = mobjStore.Table("User").FirstOrDefault(u => string.Equals(Field(u, "USBackOfficeId"), lstrClient, StringComparison.OrdinalIgnoreCase));
            if (lobjOwner == null || (!pblnAdmin && lobjOwner != pobjUser)) return BrokerServer.Answer.Failure("Client " + lstrClient + " not found");
            string lstrUser = lobjOwner["USID"];
            decimal[] larrTraded = new decimal[4], larrPending = new decimal[4];
            foreach (Dictionary<string, string> lobjTrade in mobjStore.Table("Trade").Where(t => t["TRUSID"] == lstrUser))
            {
                decimal ldecCnc = Number(Field(lobjTrade, "TRCNCVolume")), ldecPrice = Number(lobjTrade["TRPrice"]);
                int lintSide = lobjTrade["TRBuySellIndicator"] == "1" ? 0 : 2;
                larrTraded[lintSide] += (Number(lobjTrade["TRVolume"]) - ldecCnc) * ldecPrice;
                larrTraded[lintSide + 1] += ldecCnc * ldecPrice;
            }
            foreach (Dictionary<string, string> lobjOrder in mobjStore.Table("Order").Where(o => o["OEUSID"] == lstrUser && o["OEStatus"] == PENDING))
            {
                decimal ldecPrice = Number(lobjOrder["OEPrice"]);
                if (ldecPrice == 0) ldecPrice = Number(Contract(lobjOrder["OEToken"], lobjOrder["OESource"])["LastPrice"]);
                larrPending[lobjOrder["OEBuySellIndicator"] == "1" ? 0 : 2] += Number(lobjOrder["OEVolumeRemaining"]) * ldecPrice;
            }
            List<Dictionary<string, string>> lobjPositions = PositionRows(lstrUser);
            decimal ldecExposureTrades = lobjPositions.Sum(p => Math.Abs(Number(p["C/F Qty"])) * Number(p["CMP"])), ldecExposureOrders = larrPending.Sum();
            decimal ldecRealised = lobjPositions.Sum(p => Number(p["P/L"])), ldecUnrealised = lobjPositions.Sum(p => Number(p["M2M"]));
            decimal ldecUsed = Used(lstrUser, null), ldecLimit = Number(Field(mobjStore.Table("RightLimit").FirstOrDefault(r => Field(r, "RLUSID") == lstrUser) ?? Store.NewRow(), "RLLimit"));
            decimal[] larrFigures = {
                larrTraded[0], larrTraded[1], larrTraded[2], larrTraded[3], larrPending[0], larrPending[1], larrPending[2], larrPending[3], ldecUsed,
                ldecExposureTrades + ldecExposureOrders, ldecExposureTrades, ldecExposureOrders,
                larrTraded[0] + larrTraded[2] + larrPending[0] + larrPending[2], larrTraded[1] + larrTraded[3] + larrPending[1] + larrPending[3],
                larrTraded[0] + larrTraded[2], larrTraded[1] + larrTraded[3], larrPending[0] + larrPending[2], larrPending[1] + larrPending[3],
                ldecRealised, ldecUnrealised, ldecLimit, ldecLimit - ldecUsed, ldecRealised + ldecUnrealised };
            return "0||1|" + string.Join("|", larrFigures.Select(f => Text(Math.Round(f, 2))));
        }
    }
}
