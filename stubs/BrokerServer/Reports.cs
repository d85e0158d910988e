// Stand-in for the broker's server (not part of the product): the administrator's client report
// (frmExchangeAdminReportUSE) and the users' feedback. The report lists the orders, trades and net
// positions of the users of a member (the users' BrokerId) and trader (a login id or user id),
// "ALL" for any, and every user's mark to market; its cancel and square off act on the rows that
// the screen sends back by their OEID and PositionId.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly HashSet<string> CLIENT_REPORT = new HashSet<string>(StringComparer.OrdinalIgnoreCase) { "ListAdminOrder", "ListAdminTrade", "ListAdminPosition", "ListMarkToMarket", "DeleteAdminOrder", "USEAdminSquareOff" };
        static readonly string[] MARK_TO_MARKET_FIELDS = { "USERID", "Dealer Id", "B. Val", "S. Val", "M2M" };

        string ClientReport(string pstrServlet, Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            if (!pblnAdmin) return BrokerServer.Answer.Failure("Only an administrator may see the client report");
            switch (pstrServlet.ToLowerInvariant())
            {
                case "listadminorder": return BrokerServer.Answer.Table("", ORDER_FIELDS, OfMemberAndTrader(mobjStore.Table("Order"), "OEUSID", pobjParameters["OEMEMBERID1"], pobjParameters["OETRADERID1"]));
                case "listadmintrade": return BrokerServer.Answer.Table("", TRADE_FIELDS, OfMemberAndTrader(mobjStore.Table("Trade"), "TRUSID", pobjParameters["TRMemberId1"], pobjParameters["TRTraderId1"]));
                case "listadminposition": return AdminPositions(pobjParameters);
                case "listmarktomarket": return MarkToMarket();
                case "deleteadminorder":
                    pobjParameters["OEID"] = pobjParameters["UOEID"];
                    return DeleteOrders(pobjUser, true, pobjParameters);
            }
            return AdminSquareOff(pobjUser, pobjParameters);
        }

        /// <summary>
        /// The rows of the table whose user (pstrUserField holds its USID) is of the posted member
        /// and trader.
        /// </summary>
        IEnumerable<Dictionary<string, string>> OfMemberAndTrader(IEnumerable<Dictionary<string, string>> pobjRows, string pstrUserField, string pstrMember, string pstrTrader)
        {
            Func<string, string, bool> lobjAny = (v, p) => string.IsNullOrEmpty(p) || p.Trim().Equals("ALL", StringComparison.OrdinalIgnoreCase) || v.Equals(p.Trim(), StringComparison.OrdinalIgnoreCase);
            HashSet<string> lobjUsers = new HashSet<string>(mobjStore.Table("User")
                .Where(u => lobjAny(Field(u, "BrokerId"), pstrMember) && (lobjAny(Field(u, "USLoginId"), pstrTrader) || lobjAny(u["USID"], pstrTrader)))
                .Select(u => u["USID"]));
            return pobjRows.Where(r => lobjUsers.Contains(Field(r, pstrUserField)));
        }

        string AdminPositions(NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjRows = OfMemberAndTrader(PositionRows(null), "USERID", pobjParameters["APMemberId"], pobjParameters["APTraderId"]).ToList();
            foreach (Dictionary<string, string> lobjRow in lobjRows) lobjRow["PositionId"] = lobjRow["Unique Identifier"];
            return BrokerServer.Answer.Table("", POSITION_FIELDS.Concat(new[] { "PositionId" }).ToList(), lobjRows);
        }

        /// <summary>
        /// Each user's buy and sell values and mark to market over all the user's positions.
        /// </summary>
        string MarkToMarket()
        {
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (IGrouping<string, Dictionary<string, string>> lobjUser in PositionRows(null).GroupBy(p => p["USERID"]))
            {
                Dictionary<string, string> lobjRow = Store.NewRow();
                lobjRow["USERID"] = lobjUser.Key;
                lobjRow["Dealer Id"] = lobjUser.First()["Dealer Id"];
                lobjRow["B. Val"] = Text(lobjUser.Sum(p => Number(p["B. Val"])));
                lobjRow["S. Val"] = Text(lobjUser.Sum(p => Number(p["S. Val"])));
                lobjRow["M2M"] = Text(lobjUser.Sum(p => Number(p["M2M"])));
                lobjRows.Add(lobjRow);
            }
            return BrokerServer.Answer.Table("", MARK_TO_MARKET_FIELDS, lobjRows);
        }

        /// <summary>
        /// Squares off each posted position (PositionId, comma separated) of its user.
        /// </summary>
        string AdminSquareOff(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            HashSet<string> lobjIds = new HashSet<string>((pobjParameters["PositionId"] ?? "").Split(',').Select(s => s.Trim()));
            List<string> lobjAnswers = new List<string>();
            foreach (Dictionary<string, string> lobjPosition in PositionRows(null).Where(p => lobjIds.Contains(p["Unique Identifier"])))
            {
                NameValueCollection lobjPosted = new NameValueCollection(StringComparer.OrdinalIgnoreCase);
                lobjPosted["USID"] = lobjPosition["USERID"];
                lobjPosted["CMP Identifier"] = lobjPosition["CMP Identifier"];
                lobjAnswers.Add(SquareOff(pobjUser, true, lobjPosted).Split('|')[1]);
            }
            return lobjAnswers.Count == 0 ? BrokerServer.Answer.Failure("No open position") : BrokerServer.Answer.Success(string.Join("; ", lobjAnswers));
        }

        string Feedback(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            if (string.IsNullOrEmpty(pobjParameters["Feedback"])) return BrokerServer.Answer.Failure("Please provide your feedback.");
            Dictionary<string, string> lobjFeedback = Store.NewRow();
            lobjFeedback["FBID"] = mobjStore.NextId("Feedback", "FBID").ToString();
            lobjFeedback["FBUSID"] = pobjUser["USID"];
            lobjFeedback["FBFeedback"] = pobjParameters["Feedback"];
            lobjFeedback["FBCreatedAt"] = Now();
            mobjStore.Table("Feedback").Add(lobjFeedback);
            mobjStore.Save();
            return BrokerServer.Answer.Success("Thank you for your feedback");
        }
    }
}
