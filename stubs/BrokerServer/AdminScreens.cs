// Stand-in for the broker's server (not part of the product): the administration screens that
// read their own layouts. Groups and their users (frmGroupUsers, frmSearchGroups: a count, the
// names, then id and name from record 3), the open sessions (frmListLoginInfo), the preferred
// exchange of each market (frmUserPrefExch), the profile search (frmProfile, 025's
// frmProfileSearch), the downloads of deposits, payouts, bank and DP releases, the DMAT account
// numbers (GetDmatDetails, RType 1 list, 2 add, 3 edit, 4 delete), the users' bank accounts and
// the user configurations (an edit with no id adds), and the address saves' messages.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Globalization;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        /// <summary>The user columns of frmUser's tab, as its add lists them (passwords aside).</summary>
        static readonly string[] USER_FIELDS = { "USID", "USLOGINID", "USFirstName", "USMiddleName", "USLastName", "USSalutation", "USBackOfficeId", "USEmail", "USMobileNumber", "USType", "USStatus", "USFlags", "USOWNERID", "USOWNERLOGINID", "USBrokerId", "USCreatedBy", "USCreatedAt", "USLastUpdatedBy", "USLastUpdatedAt", "USFIELD1", "USFIELD2", "USFIELD3", "USFIELD4", "USROWSTATE" };
        static readonly string[] USER_PASSWORDS = { "USPassword", "USMobilePassword", "USTransactionPassword" };
        static readonly string[] GROUP_USER_FIELDS = { "USID", "USFirstName", "USLastName", "USLOGINID", "USBackOfficeId" };
        /// <summary>The users' bank list by position: 0 id, 1 back office id, 2 bank, 6 status, 15 branch, 16 account, 18 row state.</summary>
        static readonly string[] USER_BANK_COLUMNS = { "UBId", "USBackOfficeId", "BKName", "UBBnkId", "USLOGINID", "USFirstName", "Status", "UBFIELD1", "UBFIELD2", "UBCreatedBy", "UBCreatedAt", "UBLastUpdatedBy", "UBLastUpdatedAt", "UBUSID", "UBStatus", "UBFIELD3", "UBFIELD4", "USLastName", "UBROWSTATE" };
        static readonly HashSet<string> ADMIN_WRITES = new HashSet<string> { "addgroup", "savegroupusers", "edituserbank", "edituserconfiguration", "addprofile", "editprofile" };
        readonly Dictionary<string, string> mobjLoginTimes = new Dictionary<string, string>();

        string AdminScreens(string pstrServlet, Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters, string pstrKey)
        {
            if (!pblnAdmin && (ADMIN_WRITES.Contains(pstrServlet) || (pstrServlet == "getdmatdetails" && pobjParameters["RType"] != "1")))
                return BrokerServer.Answer.Failure("Only an administrator may change " + pstrServlet);
            switch (pstrServlet)
            {
                case "addaddress": case "editaddress":
                    string lstrAnswer = Generic(pstrServlet, pobjUser, pblnAdmin, pobjParameters, pstrKey);
                    // frmUser shows 18 characters of an add's message and 19 of an edit's.
                    return lstrAnswer.StartsWith("0|") ? (pstrServlet == "addaddress" ? "0|Added successfully" : "0|Edited successfully") + lstrAnswer.Substring(lstrAnswer.IndexOf('~')) : lstrAnswer;
                case "listgroups":
                    List<Dictionary<string, string>> lobjGroups = mobjStore.Table("Group").Where(g => Starts(g, "GRNAME", pobjParameters["GRNAME"])).ToList();
                    return lobjGroups.Count == 0 ? BrokerServer.Answer.Failure("No groups found") : BrokerServer.Answer.Record("", new[] { "GRID", "GRNAME" }, lobjGroups);
                case "addgroup":
                    if (string.IsNullOrWhiteSpace(pobjParameters["GRNAME"])) return BrokerServer.Answer.Failure("Group name is missing");
                    if (mobjStore.Table("Group").Any(g => string.Equals(Field(g, "GRNAME"), pobjParameters["GRNAME"].Trim(), StringComparison.OrdinalIgnoreCase))) return BrokerServer.Answer.Failure("Group " + pobjParameters["GRNAME"] + " exists");
                    Dictionary<string, string> lobjGroup = Store.NewRow();
                    lobjGroup["GRID"] = mobjStore.NextId("Group", "GRID").ToString();
                    lobjGroup["GRNAME"] = pobjParameters["GRNAME"].Trim();
                    mobjStore.Table("Group").Add(lobjGroup);
                    mobjStore.Save();
                    return BrokerServer.Answer.Success("Group added");
                case "savegroupusers": return SaveGroupUsers(pobjParameters);
                case "listgroupusers": return GroupUsers(pobjParameters);
                case "currentlyloggedinuser":
                    return BrokerServer.Answer.Table("", new[] { "Login Log Id", "User", "Name", "Login Time" }, mobjSessions.Select((s, i) => Row("Login Log Id", (i + 1).ToString(), "User", s.Value["USLOGINID"], "Name", (Field(s.Value, "USFirstName") + " " + Field(s.Value, "USLastName")).Trim(), "Login Time", mobjLoginTimes.ContainsKey(s.Key) ? mobjLoginTimes[s.Key] : "")));
                case "listinteropprefexchange":
                    List<Dictionary<string, string>> lobjPreferences = Preferences(pobjParameters["IPEUsLoginId"] ?? pobjUser["USLOGINID"]).ToList();
                    return lobjPreferences.Count == 0 ? "0|NO RECORD FOUND" : "0|" + string.Concat(lobjPreferences.Select(p => "~" + Field(p, "IPEMarket") + "|" + Field(p, "IPEExchange") + "|" + Field(p, "IPEComments")));
                case "editinteropprefexchange": return SavePreferences(pobjUser["USLOGINID"], pobjParameters["MKTEXCH"]);
                case "profilesearch":
                    List<Dictionary<string, string>> lobjProfiles = mobjStore.Table("Profile").Where(p => Starts(p, "PFName", pobjParameters["profilename"])).ToList();
                    return "0||" + lobjProfiles.Count + string.Concat(lobjProfiles.Select(p => "~" + Clean(Field(p, "PFID")) + "|" + Clean(Field(p, "PFName")) + "|" + Clean(Field(p, "PFDescription"))));
                case "downloadnetpayfile":
                    return "0|" + string.Concat(Deposits(pobjParameters["tradeuserid"], pobjParameters["STARTTIME"], pobjParameters["ENDTIME"]).Select(d => "~" + string.Join("|", d.Select(Clean))));
                case "downloadpayout":
                    return "BackOfficeId|Bank|Account|Amount|Date" + string.Concat(Deposits(pobjParameters["USLOGINID"], pobjParameters["PAYOUTSTARTDATETIME"], pobjParameters["PAYOUTENDDATETIME"]).Select(d => "~" + string.Join("|", d.Select(Clean))));
                case "downloaduserdeposittransactions":
                    return File("DepositTransactions_" + DateTime.Now.ToString("yyyyMMdd", INVARIANT) + ".csv", Deposits("ALL", pobjParameters["deposittransferstartdate"], pobjParameters["deposittransferenddate"]));
                case "paymentreleasefile":
                    // The screen lists the depositories (ListDps) as its banks: the deposits of the users with an account at the one posted.
                    HashSet<string> lobjHolders = new HashSet<string>(mobjStore.Table("UserDP").Where(d => Field(d, "UDPDPId") == pobjParameters["BANK"]).Select(d => Field(d, "USBackOfficeId")), StringComparer.OrdinalIgnoreCase);
                    return File("PaymentRelease_" + pobjParameters["BANK"] + "_" + pobjParameters["DATE"] + ".txt", Deposits("ALL", pobjParameters["DATE"], pobjParameters["DATE"]).Where(d => lobjHolders.Contains(d[0])));
                case "downloaddprelease":
                    return File("DPRelease_" + pobjParameters["DPId"] + "_" + pobjParameters["DATE"] + ".txt", mobjStore.Table("UserDP").Where(d => Field(d, "UDPDPId") == pobjParameters["DPId"] && (Field(d, "UDPField6") == "" || Field(d, "UDPField6") == pobjParameters["DP"]))
                        .Select(d => new[] { Field(d, "USBackOfficeId"), Field(mobjStore.Table("DP").FirstOrDefault(p => Field(p, "DPID") == Field(d, "UDPDPId")) ?? Store.NewRow(), "DPName"), Field(d, "UDPField4"), pobjParameters["DP"] == "2" ? "NSDL" : "CDSL" }));
                case "getdmatdetails": return Dmat(pobjParameters);
                case "listuserbank":
                    return BrokerServer.Answer.Table("", USER_BANK_COLUMNS, mobjStore.Table("UserBank").Where(b => (pobjParameters["USBackOfficeId"] ?? "") == "" || string.Equals(Field(b, "USBackOfficeId"), pobjParameters["USBackOfficeId"], StringComparison.OrdinalIgnoreCase))
                        .Where(b => new[] { "UBStatus", "UBFIELD4", "UBBnkId" }.All(n => string.IsNullOrEmpty(pobjParameters[n]) || Field(b, n) == pobjParameters[n])).Select(UserBankRow));
                case "edituserbank": return Upsert("UserBank", "UBId", pobjParameters, pstrKey) == null ? BrokerServer.Answer.Failure("Bank details " + pobjParameters["UBId"] + " not found") : BrokerServer.Answer.Success("Bank details saved");
                case "edituserconfiguration": return Upsert("UserConfiguration", "UCId", pobjParameters, pstrKey) == null ? BrokerServer.Answer.Failure("User configuration " + pobjParameters["UCId"] + " not found") : BrokerServer.Answer.Success("User configuration saved");
                case "addprofile": case "editprofile":
                    // frmProfile reads an add's id and row state from record 2, an edit's row state there.
                    Dictionary<string, string> lobjProfile = Upsert("Profile", "PFID", pobjParameters, pstrKey);
                    if (lobjProfile == null) return BrokerServer.Answer.Failure("Profile " + pobjParameters["PFID"] + " not found");
                    return pstrServlet == "addprofile" ? "0|Profile added~~" + lobjProfile["PFID"] + "|" + lobjProfile["PFROWSTATE"] : "0|Profile saved|0~~" + lobjProfile["PFROWSTATE"];
                case "preedituserconfiguration":
                    List<Dictionary<string, string>> lobjFound = Filter(mobjStore.Table("UserConfiguration"), pobjParameters, pstrKey).ToList();
                    if (new[] { "UCId", "UCUsId", "UCPFId" }.All(n => string.IsNullOrEmpty(pobjParameters[n])) || lobjFound.Count != 1) return BrokerServer.Answer.Failure("No user configuration");
                    return BrokerServer.Answer.Record("", Columns(mobjStore.Table("UserConfiguration"), Store.NewRow()), lobjFound);
                case "listuserconfigurations":
                    List<Dictionary<string, string>> lobjConfigurations = mobjStore.Table("UserConfiguration").Where(c => ((pobjParameters["USBackOfficeId"] ?? "") == "" || string.Equals(Field(c, "USBackOfficeId"), pobjParameters["USBackOfficeId"], StringComparison.OrdinalIgnoreCase)) && Starts(c, "profile", pobjParameters["profile"])).ToList();
                    return BrokerServer.Answer.Table("", new[] { "UCId" }.Concat(Columns(lobjConfigurations, Store.NewRow())).Distinct(StringComparer.OrdinalIgnoreCase).ToList(), lobjConfigurations);
            }
            return null;
        }

        /// <summary>
        /// The user record's names: frmUser's columns and the stored ones, with the margin and
        /// delivery preferences at 27 and 28, where the screen writes them on edit, and last the
        /// passwords' names (given blank), which the screen fills with those typed on edit.
        /// </summary>
        List<string> UserColumns()
        {
            string[] larrPreferences = { "USMarginProductPref", "USDeliveryProductPref" };
            List<string> lobjColumns = USER_FIELDS.Concat(Columns(mobjStore.Table("User"), Store.NewRow())).Distinct(StringComparer.OrdinalIgnoreCase)
                .Where(c => !larrPreferences.Contains(c, StringComparer.OrdinalIgnoreCase)).ToList();
            lobjColumns.Insert(Math.Min(27, lobjColumns.Count), larrPreferences[0]);
            lobjColumns.Insert(Math.Min(28, lobjColumns.Count), larrPreferences[1]);
            lobjColumns.AddRange(USER_PASSWORDS);
            return lobjColumns;
        }

        static bool Starts(Dictionary<string, string> pobjRow, string pstrField, string pstrText)
        {
            return Field(pobjRow, pstrField).StartsWith((pstrText ?? "").Trim(), StringComparison.OrdinalIgnoreCase);
        }

        static string Clean(string pstrValue)
        {
            return (pstrValue ?? "").Replace("|", " ").Replace("~", " ");
        }

        static Dictionary<string, string> Row(params string[] parrPairs)
        {
            Dictionary<string, string> lobjRow = Store.NewRow();
            for (int lintPair = 0; lintPair + 1 < parrPairs.Length; lintPair += 2) lobjRow[parrPairs[lintPair]] = parrPairs[lintPair + 1];
            return lobjRow;
        }

        /// <summary>
        /// Adds the posted users (AddGroupUSIds) to the group and removes the others (RemoveGroupUSIds).
        /// </summary>
        string SaveGroupUsers(NameValueCollection pobjParameters)
        {
            string lstrGroup = pobjParameters["GRID"] ?? "";
            if (!mobjStore.Table("Group").Any(g => Field(g, "GRID") == lstrGroup)) return BrokerServer.Answer.Failure("Group " + lstrGroup + " not found");
            List<Dictionary<string, string>> lobjMembers = mobjStore.Table("GroupUser");
            HashSet<string> lobjRemove = new HashSet<string>(Ids(pobjParameters["RemoveGroupUSIds"]));
            lobjMembers.RemoveAll(m => Field(m, "GUGRID") == lstrGroup && lobjRemove.Contains(Field(m, "GUUSID")));
            foreach (string lstrUser in Ids(pobjParameters["AddGroupUSIds"]).Where(u => !lobjMembers.Any(m => Field(m, "GUGRID") == lstrGroup && Field(m, "GUUSID") == u)).ToList())
                lobjMembers.Add(Row("GUID", mobjStore.NextId("GroupUser", "GUID").ToString(), "GUGRID", lstrGroup, "GUUSID", lstrUser));
            mobjStore.Save();
            return BrokerServer.Answer.Success("Group users saved");
        }

        /// <summary>
        /// The users of the group (SearchUnassignedUsers N) or those not in it (Y), whose posted
        /// first name, login id, back office id or owner begins with the posted text.
        /// </summary>
        string GroupUsers(NameValueCollection pobjParameters)
        {
            HashSet<string> lobjMembers = new HashSet<string>(mobjStore.Table("GroupUser").Where(m => Field(m, "GUGRID") == (pobjParameters["GRID"] ?? "")).Select(m => Field(m, "GUUSID")));
            bool lblnMembers = !string.Equals(pobjParameters["SearchUnassignedUsers"], "Y", StringComparison.OrdinalIgnoreCase);
            string lstrField = new[] { "USFirstName", "USLOGINID", "USBackOfficeId", "USOwnerId" }.FirstOrDefault(n => pobjParameters[n] != null);
            List<Dictionary<string, string>> lobjUsers = mobjStore.Table("User").Where(u => lobjMembers.Contains(u["USID"]) == lblnMembers && (lstrField == null || Starts(u, lstrField, pobjParameters[lstrField]))).ToList();
            return lobjUsers.Count == 0 ? BrokerServer.Answer.Failure("No users found") : BrokerServer.Answer.Record("", GROUP_USER_FIELDS, lobjUsers);
        }

        IEnumerable<Dictionary<string, string>> Preferences(string pstrLoginId)
        {
            return mobjStore.Table("InterOpPrefExchange").Where(p => string.Equals(Field(p, "IPEUsLoginId"), pstrLoginId ?? "", StringComparison.OrdinalIgnoreCase)).OrderBy(p => Number(Field(p, "IPEMarket")));
        }

        /// <summary>
        /// Stores the exchange of each market of "market|exchange~market|exchange..." for the user.
        /// </summary>
        string SavePreferences(string pstrLoginId, string pstrMarkets)
        {
            List<string[]> lobjPairs = (pstrMarkets ?? "").Split('~').Select(p => p.Split('|')).Where(p => p.Length == 2 && p[0].Trim().Length > 0).ToList();
            if (lobjPairs.Count == 0) return BrokerServer.Answer.Failure("No exchange chosen");
            foreach (string[] larrPair in lobjPairs)
            {
                Dictionary<string, string> lobjPreference = Preferences(pstrLoginId).FirstOrDefault(p => Field(p, "IPEMarket") == larrPair[0].Trim());
                if (lobjPreference == null) mobjStore.Table("InterOpPrefExchange").Add(lobjPreference = Row("IPEID", mobjStore.NextId("InterOpPrefExchange", "IPEID").ToString(), "IPEUsLoginId", pstrLoginId, "IPEMarket", larrPair[0].Trim()));
                lobjPreference["IPEExchange"] = larrPair[1].Trim();
            }
            mobjStore.Save();
            return BrokerServer.Answer.Success("Preferred exchanges saved");
        }

        /// <summary>
        /// The deposits (UserDeposit rows) of the back office id ("ALL" or none for every user)
        /// dated within the bounds (yyyyMMdd or yyyy-MM-dd HH:mm; an undated row always is): back
        /// office id, the user's bank and account, amount and date.
        /// </summary>
        IEnumerable<string[]> Deposits(string pstrBackOfficeId, string pstrFrom, string pstrTo)
        {
            DateTime ldteFrom = Date(pstrFrom, DateTime.MinValue), ldteTo = Date(pstrTo, DateTime.MaxValue);
            if (ldteTo.TimeOfDay == TimeSpan.Zero && ldteTo < DateTime.MaxValue.Date) ldteTo = ldteTo.AddDays(1).AddTicks(-1);
            foreach (Dictionary<string, string> lobjDeposit in mobjStore.Table("UserDeposit"))
            {
                Dictionary<string, string> lobjUser = mobjStore.Table("User").FirstOrDefault(u => u["USID"] == Field(lobjDeposit, "UDUSID") || (Field(lobjDeposit, "UDUSBackOfficeID").Length > 0 && string.Equals(Field(u, "USBackOfficeId"), Field(lobjDeposit, "UDUSBackOfficeID"), StringComparison.OrdinalIgnoreCase)));
                if (lobjUser == null || !(string.IsNullOrEmpty(pstrBackOfficeId) || pstrBackOfficeId == "ALL" || string.Equals(Field(lobjUser, "USBackOfficeId"), pstrBackOfficeId, StringComparison.OrdinalIgnoreCase))) continue;
                DateTime ldteDate = Date(Field(lobjDeposit, "UDCreatedAt"), DateTime.MinValue);
                if (ldteDate != DateTime.MinValue && (ldteDate < ldteFrom || ldteDate > ldteTo)) continue;
                Dictionary<string, string> lobjBank = mobjStore.Table("UserBank").FirstOrDefault(b => string.Equals(Field(b, "USBackOfficeId"), Field(lobjUser, "USBackOfficeId"), StringComparison.OrdinalIgnoreCase)) ?? Store.NewRow();
                yield return new[] { Field(lobjUser, "USBackOfficeId"), BankName(Field(lobjBank, "UBBnkId")), Field(lobjBank, "UBFIELD4"), Field(lobjDeposit, "UDDeposit"), Field(lobjDeposit, "UDCreatedAt") };
            }
        }

        static DateTime Date(string pstrText, DateTime pdteDefault)
        {
            DateTime ldteDate;
            return DateTime.TryParseExact((pstrText ?? "").Trim(), new[] { "yyyyMMdd", "yyyy-MM-dd HH:mm", "dd-MMM-yyyy HH:mm:ss", "dd-MMM-yyyy" }, INVARIANT, DateTimeStyles.None, out ldteDate) ? ldteDate : pdteDefault;
        }

        string BankName(string pstrBankId)
        {
            return Field(mobjStore.Table("Bank").FirstOrDefault(b => Field(b, "BKID") == pstrBankId) ?? Store.NewRow(), "BKName");
        }

        /// <summary>
        /// A downloaded file: its name and its comma separated lines in record 1; none when there
        /// are no lines.
        /// </summary>
        static string File(string pstrName, IEnumerable<string[]> pobjLines)
        {
            List<string> lobjLines = pobjLines.Select(l => string.Join(",", l.Select(v => Clean(v).Replace(",", " ")))).ToList();
            return lobjLines.Count == 0 ? BrokerServer.Answer.Success("No records") : "0|~" + Clean(pstrName) + "|" + string.Join("\r\n", lobjLines) + "\r\n";
        }

        /// <summary>
        /// The DMAT account numbers of the posted back office id: RType 1 lists them (id, number),
        /// 2 adds newDmatAccNo, 3 changes the one of lIDs to it, 4 deletes those of lDelIDs.
        /// </summary>
        string Dmat(NameValueCollection pobjParameters)
        {
            string lstrUser = pobjParameters["USBackOfficeId"] ?? "";
            if (User(lstrUser) == null) return BrokerServer.Answer.Failure("Back office id " + lstrUser + " not found");
            List<Dictionary<string, string>> lobjAccounts = mobjStore.Table("Dmat");
            Func<Dictionary<string, string>, bool> lobjOwn = a => string.Equals(Field(a, "USBackOfficeId"), lstrUser, StringComparison.OrdinalIgnoreCase);
            string lstrNumber = (pobjParameters["newDmatAccNo"] ?? "").Trim();
            switch (pobjParameters["RType"])
            {
                case "1": return BrokerServer.Answer.Table("", new[] { "DMID", "DMAccountNumber", "USBackOfficeId" }, lobjAccounts.Where(lobjOwn));
                case "2":
                    if (lstrNumber.Length == 0) return BrokerServer.Answer.Failure("Account number is missing");
                    lobjAccounts.Add(Row("DMID", mobjStore.NextId("Dmat", "DMID").ToString(), "USBackOfficeId", User(lstrUser)["USBackOfficeId"], "DMAccountNumber", lstrNumber));
                    break;
                case "3":
                    Dictionary<string, string> lobjAccount = lobjAccounts.FirstOrDefault(a => lobjOwn(a) && Field(a, "DMID") == pobjParameters["lIDs"]);
                    if (lobjAccount == null || lstrNumber.Length == 0) return BrokerServer.Answer.Failure("Account " + pobjParameters["lIDs"] + " not found");
                    lobjAccount["DMAccountNumber"] = lstrNumber;
                    break;
                case "4":
                    HashSet<string> lobjIds = new HashSet<string>(Ids(pobjParameters["lDelIDs"]));
                    if (lobjAccounts.RemoveAll(a => lobjOwn(a) && lobjIds.Contains(Field(a, "DMID"))) == 0) return BrokerServer.Answer.Failure("No account deleted");
                    break;
                default: return BrokerServer.Answer.Failure("Unknown RType " + pobjParameters["RType"]);
            }
            mobjStore.Save();
            return BrokerServer.Answer.Success("Saved");
        }

        Dictionary<string, string> UserBankRow(Dictionary<string, string> pobjAccount)
        {
            Dictionary<string, string> lobjRow = new Dictionary<string, string>(pobjAccount, StringComparer.OrdinalIgnoreCase);
            Dictionary<string, string> lobjUser = User(Field(pobjAccount, "USBackOfficeId")) ?? Store.NewRow();
            foreach (string lstrName in new[] { "USLOGINID", "USFirstName", "USLastName" }) lobjRow[lstrName] = Field(lobjUser, lstrName);
            lobjRow["BKName"] = BankName(Field(pobjAccount, "UBBnkId"));
            int lintStatus;
            lobjRow["Status"] = int.TryParse(Field(pobjAccount, "UBStatus"), out lintStatus) && lintStatus > 0 && lintStatus < USER_STATUS.Length ? USER_STATUS[lintStatus] : "";
            return lobjRow;
        }

        /// <summary>
        /// Adds the posted row when its id is empty, else changes the row of that id (null when
        /// there is none); its row state counts the saves.
        /// </summary>
        Dictionary<string, string> Upsert(string pstrTable, string pstrId, NameValueCollection pobjParameters, string pstrKey)
        {
            List<Dictionary<string, string>> lobjRows = mobjStore.Table(pstrTable);
            string lstrId = pobjParameters[pstrId] ?? "";
            Dictionary<string, string> lobjRow = lobjRows.FirstOrDefault(r => Field(r, pstrId) == lstrId && lstrId.Length > 0);
            if (lstrId.Length > 0 && lobjRow == null) return null;
            if (lobjRow == null) lobjRows.Add(lobjRow = Row(pstrId, mobjStore.NextId(pstrTable, pstrId).ToString()));
            // The last pair the terminal posts is its thick-client flag, no field of the table.
            foreach (string lstrName in pobjParameters.AllKeys.Take(pobjParameters.Count - 1).Where(n => !string.IsNullOrEmpty(n) && n != pstrId && pobjParameters[n] != pstrKey))
                lobjRow[lstrName] = pobjParameters[lstrName];
            string lstrState = pstrId.Substring(0, 2) + "ROWSTATE";
            lobjRow[lstrState] = ((int)Number(Field(lobjRow, lstrState)) + 1).ToString();
            mobjStore.Save();
            return lobjRow;
        }
    }
}
