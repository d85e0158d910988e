// Stand-in for the broker's server (not part of the product): the users' alert messages. The send
// screens store a message for login ids (UAMUSERNAME, comma separated, "-1" for all users) with
// its sender; the messages screen lists those of a recipient (USBackOfficeId) or of a sender
// (UAMCreatedBy), of one type (UAMMessageType, 5 for all types), and recalls the ids it posts.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        const string ALL_MESSAGE_TYPES = "5", ALL_USERS = "-1";
        static readonly string[] MESSAGE_FIELDS = { "UAMCreatedAt", "UAMUSERNAME", "UAMMessageType", "UAMEXID", "UAMMKTID", "UAMSGID", "UAMBuySell", "UAMMessage", "UAMID", "UAMCreatedBy" };

        string AddUserAlertMessage(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            if (string.IsNullOrEmpty(pobjParameters["UAMMessage"])) return BrokerServer.Answer.Failure("Please enter a Message");
            Dictionary<string, string> lobjMessage = Store.NewRow();
            foreach (string lstrName in MESSAGE_FIELDS) lobjMessage[lstrName] = pobjParameters[lstrName] ?? "";
            lobjMessage["UAMID"] = mobjStore.NextId("UserAlertMessage", "UAMID").ToString();
            lobjMessage["UAMCreatedBy"] = Field(pobjUser, "USBackOfficeId");
            lobjMessage["UAMCreatedAt"] = Now();
            mobjStore.Table("UserAlertMessage").Add(lobjMessage);
            mobjStore.Save();
            return BrokerServer.Answer.Success("Message sent");
        }

        string ListUserAlertMessage(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjMessages = mobjStore.Table("UserAlertMessage");
            if (pobjParameters["RECALLIDS"] != null)
            {
                HashSet<string> lobjIds = new HashSet<string>(pobjParameters["RECALLIDS"].Split(',').Select(s => s.Trim()));
                int lintRecalled = lobjMessages.RemoveAll(m => lobjIds.Contains(Field(m, "UAMID")) && (pblnAdmin || Field(m, "UAMCreatedBy") == Field(pobjUser, "USBackOfficeId")));
                if (lintRecalled == 0) return BrokerServer.Answer.Failure("No message of yours to recall");
                mobjStore.Save();
                return BrokerServer.Answer.Success(lintRecalled + " message(s) recalled");
            }
            string lstrType = pobjParameters["UAMMessageType"] ?? "", lstrRecipient = pobjParameters["USBackOfficeId"] ?? "", lstrSender = pobjParameters["UAMCreatedBy"] ?? "";
            Dictionary<string, string> lobjRecipient = mobjStore.Table("User").FirstOrDefault(u => string.Equals(Field(u, "USBackOfficeId"), lstrRecipient, StringComparison.OrdinalIgnoreCase));
            // A user who is neither administrator nor sender sees only the messages sent to him.
            if (!pblnAdmin && lstrSender != Field(pobjUser, "USBackOfficeId")) lobjRecipient = pobjUser;
            IEnumerable<Dictionary<string, string>> lobjRows = lobjMessages.Where(m =>
                (lstrType.Length == 0 || lstrType == ALL_MESSAGE_TYPES || Field(m, "UAMMessageType") == lstrType)
                && (lstrSender.Length == 0 || string.Equals(Field(m, "UAMCreatedBy"), lstrSender, StringComparison.OrdinalIgnoreCase))
                && (lobjRecipient == null && lstrRecipient.Length == 0 || lobjRecipient != null && Field(m, "UAMUSERNAME").Split(',').Select(s => s.Trim()).Any(s => s == ALL_USERS || string.Equals(s, Field(lobjRecipient, "USLoginId"), StringComparison.OrdinalIgnoreCase)))
                // A filter of exchange, market, segment or side holds for the messages that name one.
                && new[] { "UAMEXID", "UAMMKTID", "UAMSGID", "UAMBuySell" }.All(f => string.IsNullOrEmpty(pobjParameters[f]) || Field(m, f).Length == 0 || Field(m, f) == pobjParameters[f]));
            return BrokerServer.Answer.Table("", MESSAGE_FIELDS, lobjRows);
        }
    }
}
