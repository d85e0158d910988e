// Stand-in for the broker's server (not part of the product): the user search of the
// administration screen (frmUser), whose rows the terminal reads by the names it inserts after
// the header: USID, USFirstName, USLastName, USLOGINID, USBackOfficeId, USStatus, four unused
// fields and the MTM administrator flag.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] USER_SEARCH_FIELDS = { "USID", "USFirstName", "USLastName", "USLOGINID", "USBackOfficeId", "USStatus", "", "", "", "", "MTMADMIN" };

        /// <summary>
        /// The users whose first name and login id begin with the posted ones (any case), of the
        /// posted status (its id, or the name that USER_STATUS gives it) and owner when given.
        /// </summary>
        string UserSearch(NameValueCollection pobjParameters)
        {
            Func<string, string, bool> lobjStarts = (v, p) => string.IsNullOrEmpty(p) || v.StartsWith(p, StringComparison.OrdinalIgnoreCase);
            IEnumerable<Dictionary<string, string>> lobjUsers = mobjStore.Table("User").Where(u =>
                lobjStarts(Field(u, "USFirstName"), pobjParameters["userfirstname"]) && lobjStarts(Field(u, "USLoginId"), pobjParameters["userloginid"])
                && (string.IsNullOrEmpty(pobjParameters["userstatus"]) || Field(u, "USStatus") == pobjParameters["userstatus"] || Array.IndexOf(USER_STATUS, Field(u, "USStatus")).ToString() == pobjParameters["userstatus"])
                && (string.IsNullOrEmpty(pobjParameters["userownerid"]) || string.Equals(Field(u, "USOWNERLOGINID"), pobjParameters["userownerid"], StringComparison.OrdinalIgnoreCase)));
            return BrokerServer.Answer.Rows(USER_SEARCH_FIELDS, lobjUsers);
        }
    }
}
