// Stand-in for the broker's server (not part of the product): the institutional trades. An order
// sent with OEIntuitionalClient INSTITUTION keeps that and its participant code (OESettlor), and
// so do its trades, which wait for approval (TRApproval P). The Institutional Trade Book lists
// them by the posted PERMISSION (P pending, A approved, R rejected) in the trade book's columns;
// InstTrades_AppRej approves (ActionType A) or rejects (R, with its RejectionId) the pending ones
// of the posted TRIDs (comma separated); DownloadInstitutionalTradeFile gives them as one file
// after the header, "name|content", a line a trade.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        const string INSTITUTION = "INSTITUTION";

        /// <summary>A new order's client type and participant code as the order entry posts them.</summary>
        static void KeepInstitutional(Dictionary<string, string> pobjOrder, NameValueCollection pobjParameters)
        {
            pobjOrder["OEIntuitionalClient"] = pobjParameters["OEIntuitionalClient"] ?? "";
            pobjOrder["OESettlor"] = pobjParameters["OESettlor"] ?? "";
        }

        /// <summary>A trade of the order takes its client type and participant code; an institutional one waits for approval.</summary>
        static void KeepInstitutional(Dictionary<string, string> pobjOrder, Dictionary<string, string> pobjTrade)
        {
            pobjTrade["TRIntuitionalClient"] = Field(pobjOrder, "OEIntuitionalClient");
            pobjTrade["TRSettlor"] = Field(pobjOrder, "OESettlor");
            if (pobjTrade["TRIntuitionalClient"] == INSTITUTION) pobjTrade["TRApproval"] = "P";
        }

        /// <summary>Whether the trade is institutional and of the posted permission (any when none is posted).</summary>
        static bool InstitutionalOf(Dictionary<string, string> pobjTrade, NameValueCollection pobjParameters)
        {
            string lstrPermission = pobjParameters["PERMISSION"] ?? "";
            return Field(pobjTrade, "TRIntuitionalClient") == INSTITUTION && (lstrPermission.Length == 0 || Field(pobjTrade, "TRApproval") == lstrPermission);
        }

        string InstitutionalTrades(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            return BrokerServer.Answer.Table("", TRADE_BOOK_FIELDS, WithTotals(TradeRows(pobjUser, pblnAdmin, pobjParameters, t => InstitutionalOf(t, pobjParameters)), "Qty", "Value"));
        }

        string ApproveInstitutionalTrades(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            string lstrAction = pobjParameters["ActionType"] ?? "";
            if (lstrAction != "A" && lstrAction != "R") return BrokerServer.Answer.Failure("ActionType must be A or R");
            if (lstrAction == "R" && Number(pobjParameters["RejectionId"]) <= 0) return BrokerServer.Answer.Failure("Mandatory Parameter 'Reason' Missing.");
            HashSet<string> lobjIds = new HashSet<string>((pobjParameters["TRID"] ?? "").Split(',').Select(s => s.Trim()));
            List<Dictionary<string, string>> lobjTrades = Own(mobjStore.Table("Trade"), "TRUSID", pobjUser, pblnAdmin)
                .Where(t => lobjIds.Contains(t["TRID"]) && Field(t, "TRIntuitionalClient") == INSTITUTION && Field(t, "TRApproval") == "P").ToList();
            if (lobjTrades.Count == 0) return BrokerServer.Answer.Failure("No pending institutional trade " + pobjParameters["TRID"]);
            foreach (Dictionary<string, string> lobjTrade in lobjTrades)
            {
                lobjTrade["TRApproval"] = lstrAction;
                if (lstrAction == "R") lobjTrade["TRRejectionId"] = pobjParameters["RejectionId"];
            }
            mobjStore.Save();
            return BrokerServer.Answer.Success((lstrAction == "A" ? "Approved " : "Rejected ") + string.Join(",", lobjTrades.Select(t => t["TRNumber"])));
        }

        /// <summary>
        /// The institutional trades of the posted exchange, market and permission as one file of
        /// comma separated lines, the trade book's column names first.
        /// </summary>
        string InstitutionalTradeFile(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjRows = TradeRows(pobjUser, pblnAdmin, pobjParameters, t => InstitutionalOf(t, pobjParameters));
            if (lobjRows.Count == 0) return BrokerServer.Answer.Failure("No institutional trades for the selected parameters");
            IEnumerable<string> lobjLines = new[] { string.Join(",", TRADE_BOOK_FIELDS) }.Concat(lobjRows.Select(r => string.Join(",", TRADE_BOOK_FIELDS.Select(f => Field(r, f).Replace(",", " ").Replace("~", " ")))));
            return "0|~InstitutionalTrades_" + DateTime.Now.ToString("ddMMyyyy", INVARIANT) + ".csv|" + string.Join("\r\n", lobjLines);
        }
    }
}
