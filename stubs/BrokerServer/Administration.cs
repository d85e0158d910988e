// Stand-in for the broker's server (not part of the product): the user search of the
// administration screen (frmUser), whose rows the terminal reads by the names it inserts after
// the header: USID, USFirstName, USLastName, USLOGINID, USBackOfficeId, USStatus, four unused
// fields and the MTM administrator flag, which SetMTMAdmin gives one user; a user's details with
// the addresses; and the answers that the administration screens read by position: a row count in
// the header, then bare rows.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;
using System.Text;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] USER_SEARCH_FIELDS = { "USID", "USFirstName", "USLastName", "USLOGINID", "USBackOfficeId", "USStatus", "", "", "", "", "MTMADMIN" };

        /// <summary>
        /// The users whose first name, login id and back office id begin with the posted ones (any
        /// case), of the posted id, status (1 active, 2 inactive, 3 suspended, as frmUser stores it)
        /// and owner when given; the header gives their count, which the user search screen reads (none: the failure and a count of 0).
        /// </summary>
        string UserSearch(NameValueCollection pobjParameters)
        {
            Func<string, string, bool> lobjStarts = (v, p) => string.IsNullOrEmpty(p) || v.StartsWith(p, StringComparison.OrdinalIgnoreCase);
            List<Dictionary<string, string>> lobjUsers = mobjStore.Table("User").Where(u =>
                lobjStarts(Field(u, "USFirstName"), pobjParameters["userfirstname"]) && lobjStarts(Field(u, "USLoginId"), pobjParameters["userloginid"])
                && lobjStarts(Field(u, "USBackOfficeId"), pobjParameters["userbackofficeid"]) && (string.IsNullOrEmpty(pobjParameters["userid"]) || u["USID"] == pobjParameters["userid"])
                && (string.IsNullOrEmpty(pobjParameters["userstatus"]) || Field(u, "USStatus") == pobjParameters["userstatus"])
                && (string.IsNullOrEmpty(pobjParameters["userownerid"]) || string.Equals(Field(u, "USOWNERLOGINID"), pobjParameters["userownerid"], StringComparison.OrdinalIgnoreCase))).ToList();
            string lstrAnswer = BrokerServer.Answer.Rows(USER_SEARCH_FIELDS, lobjUsers);
            return lobjUsers.Count == 0 ? lstrAnswer + "|0" : "0||" + lobjUsers.Count + lstrAnswer.Substring(3);
        }

        static readonly string[] ADDRESS_FIELDS = { "ADID", "ADType", "ADEntityId", "ADEntityType", "ADLine1", "ADLine2", "ADLine3", "ADCity", "ADState", "ADCountry", "ADPinCode", "ADPhoneNumber", "ADFaxNumber", "ADEmail", "ADCreatedBy", "ADCreatedAt", "ADLastUpdatedBy", "ADLastUpdatedAt", "ADFIELD1", "ADFIELD2", "ADFIELD3", "ADFIELD4", "ADROWSTATE" };
        static readonly string[] IP_ADDRESS_FIELDS = { "IAID", "IABRID", "IAUSID", "IAAddressFrom", "IAAddressTo", "IAAllow", "IACreatedBy", "IACreatedAt", "IALastUpdatedBy", "IALastUpdatedAt", "IAFIELD1", "IAFIELD2", "IAFIELD3", "IAFIELD4", "IAROWSTATE" };
        /// <summary>
        /// The columns of the right limits list: the id first (the screen opens the row of its
        /// text), the criteria at 5 to 9 (blank ones shown as ALL), then the limits.
        /// </summary>
        static readonly string[] RIGHT_LIMIT_COLUMNS = { "RLID", "USLOGINID", "USBackOfficeId", "RLType", "RLUserLevel", "RLExchange", "RLMarket", "RLSegment", "RLSymbol", "RLSeries", "RLInstrumentName", "RLOptionType", "RLStrikePrice", "RLExpiryDate", "RLLimit", "RLPermissions" };
        /// <summary>The list's filters (the names the screen posts) and the columns they match; "0" is all.</summary>
        static readonly Dictionary<string, string> RIGHT_LIMIT_FILTERS = new Dictionary<string, string> { { "exchange", "RLExchange" }, { "market", "RLMarket" }, { "segment", "RLSegment" }, { "symbol", "RLSymbol" }, { "series", "RLSeries" }, { "instrumenttype", "RLInstrumentName" }, { "optiontype", "RLOptionType" }, { "RLPFID", "RLPFID" }, { "RLID", "RLID" } };
        /// <summary>The contract margin list's filters (the names the screen posts) and the columns they match; "0" or blank is all.</summary>
        static readonly Dictionary<string, string> CONTRACT_MARGIN_FILTERS = new Dictionary<string, string> { { "exchange", "CMEXID" }, { "market", "CMMarketId" }, { "segment", "CMSegmentId" }, { "symbol", "CMSymbol" }, { "series", "CMSeries" }, { "instrumenttype", "CMInstrumentName" }, { "optiontype", "CMOptionType" }, { "CMPFID", "CMPFID" }, { "CMID", "CMID" } };
        /// <summary>The markets of a security group's members (1 equity, 2 derivatives, 3 commodities) and the lists that add and delete them.</summary>
        static readonly string[][] SECURITY_GROUP_MARKETS = { new[] { "1", "addsecurities", "deletesecurities", "Securities", "SCID" }, new[] { "2", "addcontracts", "deletecontracts", "Contracts", "NCNID" }, new[] { "3", "addncdexcontracts", "deletencdexcontracts", "NCDEXContracts", "" } };
        static readonly string[] USER_PROFILE_FIELDS = { "UPID", "UPUsId", "UPProfileTypeId", "UPProfileId", "UPCreatedBy", "UPCreatedAt", "UPLastUpdatedBy", "UPLastUpdatedAt", "UPFIELD1", "UPFIELD2", "UPFIELD3", "UPFIELD4", "UPROWSTATE", "UPProfileTypeDescription", "UPProfileName" };

        /// <summary>
        /// The administration servlets that answer by position, or null for the others.
        /// </summary>
        string Administration(string pstrServlet, bool pblnAdmin, NameValueCollection pobjParameters, string pstrKey)
        {
            switch (pstrServlet.ToLowerInvariant())
            {
                case "getuserdetails": return UserDetails(pobjParameters, pstrKey);
                case "viewrole": return RoleActions(pobjParameters["ROID"]);
                case "viewuserrole": return string.IsNullOrEmpty(pobjParameters["ROID"]) ? UserRoles(pobjParameters) : RoleUsers(pobjParameters);
                case "preeditipaddress": return IPAddress(pobjParameters["ipaddressid"]);
                case "listipaddress": return IPAddresses(pobjParameters["userloginid"]);
                case "preedituserprofiles": return UserProfiles(pobjParameters);
                case "listbanks": return Positional(mobjStore.Table("Bank").Select(b => new[] { Field(b, "BKID"), Field(b, "BKName") }));
                case "listdps": return Positional(mobjStore.Table("DP").Select(d => new[] { Field(d, "DPID"), Field(d, "DPName") }));
                case "preeditbank": return Account("UserBank", "UBBnkId", new[] { "UBFIELD4" }, pobjParameters);
                case "preeditdp": return Account("UserDP", "UDPDPId", new[] { "UDPField4", "UDPField6" }, pobjParameters);
                case "editbank": return pblnAdmin ? SaveAccount("UserBank", "UBBnkId", pobjParameters) : BrokerServer.Answer.Failure("Only an administrator may change UserBank");
                case "editdp": return pblnAdmin ? SaveAccount("UserDP", "UDPDPId", pobjParameters) : BrokerServer.Answer.Failure("Only an administrator may change UserDP");
                case "listrightlimit": return RightLimits(pobjParameters);
                case "listcontractmargin": return ContractMargins(pobjParameters);
                case "listrole": return ByColumn(mobjStore.Table("Role").Where(r => Field(r, "ROName").StartsWith(pobjParameters["rolename"] ?? "", StringComparison.OrdinalIgnoreCase)).Select(r => new[] { r["ROID"], Field(r, "ROName") }));
                case "addrole": case "editrole":
                    return pblnAdmin ? SaveRole(pobjParameters) : BrokerServer.Answer.Failure("Only an administrator may change Role");
                case "listaction": return ByColumn(mobjStore.Table("Action").Select(a => new[] { Field(a, "ACID"), Field(a, "ACName") }));
                case "getusers": return ByColumn(FoundUsers(pobjParameters).Select(u => new[] { u["USID"], (Field(u, "USFirstName") + " " + Field(u, "USLastName")).Trim() }));
                case "listsecuritygroup": return ByColumn(mobjStore.Table("SecurityGroup").Where(g => Field(g, "SGName").StartsWith(pobjParameters["securitygroupname"] ?? "", StringComparison.OrdinalIgnoreCase)).Select(g => new[] { g["SGID"], Field(g, "SGName"), Field(g, "SGPurpose"), Field(g, "SGROWSTATE") }));
                case "getsecuritygroupdetails": return SecurityGroupDetails(pobjParameters["SGID"], pobjParameters["symbol"] ?? "");
                case "addsecuritygroupdetail": case "editsecuritygroupdetails":
                    return pblnAdmin ? SaveSecurityGroup(pobjParameters) : BrokerServer.Answer.Failure("Only an administrator may change SecurityGroup");
                case "edituserrole":
                    Dictionary<string, string> lobjUser = User(pobjParameters["USBackOfficeId"] ?? pobjParameters["USLOGINID"]);
                    if (!pblnAdmin || lobjUser == null) return BrokerServer.Answer.Failure(pblnAdmin ? "User not found" : "Only an administrator may change UserRole");
                    return SaveUserRoles(Ids(pobjParameters["useraddroles"]).Select(r => new[] { lobjUser["USID"], r }), Ids(pobjParameters["userdeleteroles"]).Select(r => new[] { lobjUser["USID"], r }));
                case "setmtmadmin": return pblnAdmin ? SetMTMAdmin(pobjParameters["mtmadminuserid"]) : BrokerServer.Answer.Failure("Only an administrator may change User");
                case "getmtmadmin": return BrokerServer.Answer.Success(Field(mobjStore.Table("User").FirstOrDefault(u => Field(u, "MTMADMIN") == "1") ?? Store.NewRow(), "USLOGINID"));
                case "editroleusers":
                    if (!pblnAdmin) return BrokerServer.Answer.Failure("Only an administrator may change UserRole");
                    return SaveUserRoles(Ids(pobjParameters["roleaddusers"]).Select(u => new[] { u, pobjParameters["ROID"] }), Ids(pobjParameters["roledeleteusers"]).Select(u => new[] { u, pobjParameters["ROID"] }));
            }
            return null;
        }

        /// <summary>
        /// Makes the user of the login id the one MTM administrator (MTMADMIN "1", the others "0").
        /// </summary>
        string SetMTMAdmin(string pstrLoginId)
        {
            Dictionary<string, string> lobjUser = mobjStore.Table("User").FirstOrDefault(u => string.Equals(Field(u, "USLOGINID"), (pstrLoginId ?? "").Trim(), StringComparison.OrdinalIgnoreCase));
            if (lobjUser == null) return BrokerServer.Answer.Failure("User " + pstrLoginId + " not found");
            foreach (Dictionary<string, string> lobjOther in mobjStore.Table("User")) lobjOther["MTMADMIN"] = lobjOther == lobjUser ? "1" : "0";
            mobjStore.Save();
            return BrokerServer.Answer.Success(lobjUser["USLOGINID"] + " is the MTM admin");
        }

        /// <summary>
        /// "0||count", then one record a row, fields by position.
        /// </summary>
        static string Positional(IEnumerable<IEnumerable<string>> pobjRows)
        {
            List<string> lobjRecords = pobjRows.Select(r => string.Join("|", r.Select(v => (v ?? "").Replace("|", " ").Replace("~", " ")))).ToList();
            return "0||" + lobjRecords.Count + string.Concat(lobjRecords.Select(r => "~" + r));
        }

        /// <summary>
        /// The user in the record layout (names in 2, the user in 3, its passwords blank), then the address names in
        /// record 4 and the user's first two addresses (ADEntityId the user's id) in 5 and 6, blank
        /// where there is none, so that the screen can fill and save either.
        /// </summary>
        string UserDetails(NameValueCollection pobjParameters, string pstrKey)
        {
            List<Dictionary<string, string>> lobjUsers = Filter(mobjStore.Table("User"), pobjParameters, pstrKey).ToList();
            if (lobjUsers.Count != 1) return BrokerServer.Answer.Failure("User not found");
            List<Dictionary<string, string>> lobjAddresses = mobjStore.Table("Address").Where(a => Field(a, "ADEntityId") == lobjUsers[0]["USID"]).Take(2).ToList();
            while (lobjAddresses.Count < 2) lobjAddresses.Add(Store.NewRow());
            Dictionary<string, string> lobjShown = new Dictionary<string, string>(lobjUsers[0], StringComparer.OrdinalIgnoreCase);
            foreach (string lstrPassword in USER_PASSWORDS) lobjShown[lstrPassword] = "";
            return BrokerServer.Answer.Record("", UserColumns(), new[] { lobjShown }) + "~" + string.Join("|", ADDRESS_FIELDS)
                + string.Concat(lobjAddresses.Select(a => "~" + string.Join("|", ADDRESS_FIELDS.Select(f => Field(a, f).Replace("|", " ").Replace("~", " ")))));
        }

        /// <summary>
        /// The actions of the role (RoleAction rows of its ROID): id, action id, grant (0 allowed,
        /// 1 disallowed) and row state; then the role's own row state and creator.
        /// </summary>
        string RoleActions(string pstrRoleId)
        {
            Dictionary<string, string> lobjRole = mobjStore.Table("Role").FirstOrDefault(r => Field(r, "ROID") == (pstrRoleId ?? ""));
            if (lobjRole == null) return BrokerServer.Answer.Failure("Role " + pstrRoleId + " not found");
            List<string[]> lobjRows = mobjStore.Table("RoleAction").Where(a => Field(a, "RAROID") == lobjRole["ROID"])
                .Select(a => new[] { Field(a, "RAID"), Field(a, "RAACID"), Field(a, "RAGrant"), Field(a, "RAROWSTATE") }).ToList();
            return Positional(lobjRows) + "~" + Field(lobjRole, "ROROWSTATE") + "|" + Field(lobjRole, "ROCREATEDBY");
        }

        /// <summary>
        /// Adds the role (no ROID posted) or renames the one posted, and keeps as its actions the
        /// rowcount pairs RAACID0, RAGrant0 ... posted (0 allowed, 1 disallowed), an edit's RAID of
        /// each kept ("Null" for a new one); the others are dropped. The answer: the count, each
        /// action's id, action id and row state, then the role's row state, creator and id.
        /// </summary>
        string SaveRole(NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjRole = mobjStore.Table("Role").FirstOrDefault(r => Field(r, "ROID") == pobjParameters["ROID"]);
            if (lobjRole == null && pobjParameters["ROID"] != null) return BrokerServer.Answer.Failure("Role " + pobjParameters["ROID"] + " not found");
            if (lobjRole == null) mobjStore.Table("Role").Add(lobjRole = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase) { { "ROID", mobjStore.NextId("Role", "ROID").ToString() } });
            lobjRole["ROName"] = pobjParameters["ROName"];
            List<Dictionary<string, string>> lobjActions = mobjStore.Table("RoleAction");
            long llngNextId = mobjStore.NextId("RoleAction", "RAID");
            lobjActions.RemoveAll(a => Field(a, "RAROID") == lobjRole["ROID"]);
            List<Dictionary<string, string>> lobjSaved = Enumerable.Range(0, int.Parse(pobjParameters["rowcount"] ?? "0")).Select(i => new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase) {
                { "RAID", (pobjParameters["RAID" + i] ?? "Null") == "Null" ? (llngNextId++).ToString() : pobjParameters["RAID" + i] },
                { "RAROID", lobjRole["ROID"] }, { "RAACID", pobjParameters["RAACID" + i] }, { "RAGrant", pobjParameters["RAGrant" + i] } }).ToList();
            lobjActions.AddRange(lobjSaved);
            mobjStore.Save();
            return "0|Role saved" + Positional(lobjSaved.Select(a => new[] { a["RAID"], a["RAACID"], Field(a, "RAROWSTATE") })).Substring(2)
                + "~" + Field(lobjRole, "ROROWSTATE") + "|" + Field(lobjRole, "ROCREATEDBY") + "|" + lobjRole["ROID"];
        }

        /// <summary>
        /// The roles (id and name) of the user whose back office id or login id is the one typed,
        /// those whose name begins with the posted role name when one is given.
        /// </summary>
        string UserRoles(NameValueCollection pobjParameters)
        {
            string lstrUser = pobjParameters["USBackOfficeId"] ?? pobjParameters["USLOGINID"], lstrRole = pobjParameters["rolename"] ?? "";
            Dictionary<string, string> lobjUser = User(lstrUser);
            if (lobjUser == null) return BrokerServer.Answer.Failure("User " + lstrUser + " not found");
            return Positional(mobjStore.Table("UserRole").Where(r => Field(r, "URUSID") == lobjUser["USID"])
                .Select(r => mobjStore.Table("Role").FirstOrDefault(o => Field(o, "ROID") == Field(r, "URROID")))
                .Where(o => o != null && Field(o, "ROName").StartsWith(lstrRole, StringComparison.OrdinalIgnoreCase))
                .Select(o => new[] { o["ROID"], Field(o, "ROName") }));
        }

        /// <summary>
        /// The users of the role (UserRole rows of its ROID) among FoundUsers: the row's id, the
        /// user's id, name and the row's row state.
        /// </summary>
        string RoleUsers(NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjUsers = FoundUsers(pobjParameters);
            return Positional(mobjStore.Table("UserRole").Where(r => Field(r, "URROID") == pobjParameters["ROID"])
                .Select(r => new { Role = r, User = lobjUsers.FirstOrDefault(u => u["USID"] == Field(r, "URUSID")) }).Where(p => p.User != null)
                .Select(p => new[] { Field(p.Role, "URID"), p.User["USID"], (Field(p.User, "USFirstName") + " " + Field(p.User, "USLastName")).Trim(), Field(p.Role, "URROWSTATE") }));
        }

        /// <summary>
        /// The users whose back office id, login id or first name (the one posted, as the role
        /// screens name it) begins with the posted text; all users when none is posted.
        /// </summary>
        List<Dictionary<string, string>> FoundUsers(NameValueCollection pobjParameters)
        {
            string[] larrSearch = { "userbackofficeId", "userloginid", "userfirstname" };
            string[] larrFields = { "USBackOfficeId", "USLOGINID", "USFirstName" };
            int lintSearch = Array.FindIndex(larrSearch, n => pobjParameters[n] != null);
            return mobjStore.Table("User").Where(u => lintSearch < 0 || Field(u, larrFields[lintSearch]).StartsWith(pobjParameters[larrSearch[lintSearch]], StringComparison.OrdinalIgnoreCase)).ToList();
        }

        /// <summary>
        /// The user whose back office id, else login id, is the text (any case), or null.
        /// </summary>
        Dictionary<string, string> User(string pstrText)
        {
            return mobjStore.Table("User").FirstOrDefault(u => string.Equals(Field(u, "USBackOfficeId"), pstrText ?? "", StringComparison.OrdinalIgnoreCase))
                ?? mobjStore.Table("User").FirstOrDefault(u => string.Equals(Field(u, "USLOGINID"), pstrText ?? "", StringComparison.OrdinalIgnoreCase));
        }

        static IEnumerable<string> Ids(string pstrList)
        {
            return (pstrList ?? "").Split(',').Select(s => s.Trim()).Where(s => s.Length > 0);
        }

        /// <summary>
        /// Removes the user-role rows of the pairs (user id, role id) to delete and adds those of
        /// the pairs to add that are not there yet.
        /// </summary>
        string SaveUserRoles(IEnumerable<string[]> pobjAdd, IEnumerable<string[]> pobjDelete)
        {
            List<Dictionary<string, string>> lobjRows = mobjStore.Table("UserRole");
            foreach (string[] larrPair in pobjDelete) lobjRows.RemoveAll(r => Field(r, "URUSID") == larrPair[0] && Field(r, "URROID") == larrPair[1]);
            foreach (string[] larrPair in pobjAdd.ToList())
            {
                if (lobjRows.Any(r => Field(r, "URUSID") == larrPair[0] && Field(r, "URROID") == larrPair[1])) continue;
                Dictionary<string, string> lobjRow = Store.NewRow();
                lobjRow["URID"] = mobjStore.NextId("UserRole", "URID").ToString();
                lobjRow["URUSID"] = larrPair[0];
                lobjRow["URROID"] = larrPair[1];
                lobjRows.Add(lobjRow);
            }
            mobjStore.Save();
            return BrokerServer.Answer.Success("Roles saved");
        }

        /// <summary>
        /// "0||count", then record 1 the rows' first values, record 2 their second values and so on.
        /// </summary>
        static string ByColumn(IEnumerable<string[]> pobjRows)
        {
            List<string[]> lobjRows = pobjRows.ToList();
            if (lobjRows.Count == 0) return "0||0";
            return "0||" + lobjRows.Count + string.Concat(Enumerable.Range(0, lobjRows[0].Length).Select(i => "~" + string.Join("|", lobjRows.Select(r => (r[i] ?? "").Replace("|", " ").Replace("~", " ")))));
        }

        /// <summary>
        /// One IP address range: its fields in IP_ADDRESS_FIELDS order, two blanks and the name of
        /// its user.
        /// </summary>
        string IPAddress(string pstrId)
        {
            Dictionary<string, string> lobjRange = mobjStore.Table("IPAddress").FirstOrDefault(a => Field(a, "IAID") == (pstrId ?? ""));
            if (lobjRange == null) return BrokerServer.Answer.Failure("IP address " + pstrId + " not found");
            Dictionary<string, string> lobjUser = mobjStore.Table("User").FirstOrDefault(u => u["USID"] == Field(lobjRange, "IAUSID")) ?? Store.NewRow();
            return Positional(new[] { IP_ADDRESS_FIELDS.Select(f => Field(lobjRange, f)).Concat(new[] { "", "", (Field(lobjUser, "USFirstName") + " " + Field(lobjUser, "USLastName")).Trim() }) });
        }

        /// <summary>
        /// The IP address ranges (IAUSID the user's id) of the user whose back office id or login
        /// id is the one typed, none when no user has it; all of them when none is typed.
        /// </summary>
        string IPAddresses(string pstrUser)
        {
            List<Dictionary<string, string>> lobjRanges = mobjStore.Table("IPAddress");
            Dictionary<string, string> lobjUser = User((pstrUser ?? "").Trim());
            return BrokerServer.Answer.Table("", Columns(lobjRanges, Store.NewRow()), lobjRanges.Where(a => string.IsNullOrWhiteSpace(pstrUser) || (lobjUser != null && Field(a, "IAUSID") == lobjUser["USID"])));
        }

        /// <summary>
        /// The profiles (UserProfile rows) of the user of the posted login id: their fields in
        /// USER_PROFILE_FIELDS order, then the user's login and back office ids.
        /// </summary>
        string UserProfiles(NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjUser = mobjStore.Table("User").FirstOrDefault(u => string.Equals(Field(u, "USLOGINID"), pobjParameters["USLOGINID"] ?? "", StringComparison.OrdinalIgnoreCase));
            if (lobjUser == null) return BrokerServer.Answer.Failure("User " + pobjParameters["USLOGINID"] + " not found");
            return Positional(mobjStore.Table("UserProfile").Where(p => Field(p, "UPUsId") == lobjUser["USID"])
                .Select(p => USER_PROFILE_FIELDS.Select(f => Field(p, f)).Concat(new[] { Field(lobjUser, "USLOGINID"), Field(lobjUser, "USBackOfficeId") })));
        }

        /// <summary>
        /// The account of the posted user (back office id) at the posted bank or depository: the
        /// header "0|" then the fields asked for (blank when there is none yet).
        /// </summary>
        string Account(string pstrTable, string pstrOwnerField, string[] parrFields, NameValueCollection pobjParameters)
        {
            string lstrUser = pobjParameters["USBackOfficeId"] ?? "";
            if (!mobjStore.Table("User").Any(u => string.Equals(Field(u, "USBackOfficeId"), lstrUser, StringComparison.OrdinalIgnoreCase))) return BrokerServer.Answer.Failure("Back office id " + lstrUser + " not found");
            Dictionary<string, string> lobjAccount = mobjStore.Table(pstrTable).FirstOrDefault(a => Field(a, pstrOwnerField) == (pobjParameters[pstrOwnerField] ?? "") && string.Equals(Field(a, "USBackOfficeId"), lstrUser, StringComparison.OrdinalIgnoreCase)) ?? Store.NewRow();
            return "0|" + string.Concat(parrFields.Select(f => "|" + Field(lobjAccount, f).Replace("|", " ").Replace("~", " ")));
        }

        /// <summary>
        /// Adds or replaces the posted user's account at the posted bank or depository.
        /// </summary>
        string SaveAccount(string pstrTable, string pstrOwnerField, NameValueCollection pobjParameters)
        {
            string lstrUser = pobjParameters["USBackOfficeId"] ?? "";
            if (!mobjStore.Table("User").Any(u => string.Equals(Field(u, "USBackOfficeId"), lstrUser, StringComparison.OrdinalIgnoreCase))) return BrokerServer.Answer.Failure("Back office id " + lstrUser + " not found");
            Dictionary<string, string> lobjAccount = mobjStore.Table(pstrTable).FirstOrDefault(a => Field(a, pstrOwnerField) == (pobjParameters[pstrOwnerField] ?? "") && string.Equals(Field(a, "USBackOfficeId"), lstrUser, StringComparison.OrdinalIgnoreCase));
            if (lobjAccount == null) mobjStore.Table(pstrTable).Add(lobjAccount = Store.NewRow());
            foreach (string lstrName in pobjParameters.AllKeys.Where(n => n != null && (n.StartsWith(pstrOwnerField.Substring(0, 2), StringComparison.OrdinalIgnoreCase) || n.Equals("USBackOfficeId", StringComparison.OrdinalIgnoreCase))))
                lobjAccount[lstrName] = pobjParameters[lstrName];
            mobjStore.Save();
            return BrokerServer.Answer.Success("Account saved");
        }

        /// <summary>
        /// The right limits of the posted account (the back office id of the row's user, RLUSID, or
        /// the login id that the search box also takes)
        /// that match the posted criteria, as the list draws them: its columns
        /// shown left (numbers right) at 80 pixels, the rows after the header records, RLLimit the
        /// limit's amount that the margin answers use.
        /// </summary>
        string RightLimits(NameValueCollection pobjParameters)
        {
            string lstrAccount = pobjParameters["account"] ?? "";
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (Dictionary<string, string> lobjLimit in mobjStore.Table("RightLimit"))
            {
                Dictionary<string, string> lobjUser = mobjStore.Table("User").FirstOrDefault(u => u["USID"] == Field(lobjLimit, "RLUSID")) ?? Store.NewRow();
                Dictionary<string, string> lobjRow = new Dictionary<string, string>(lobjLimit, StringComparer.OrdinalIgnoreCase);
                lobjRow["USLOGINID"] = Field(lobjUser, "USLOGINID");
                lobjRow["USBackOfficeId"] = Field(lobjUser, "USBackOfficeId");
                lobjRow["RLLimit"] = Text(LimitOf(lobjLimit));
                if (lstrAccount.Length > 0 && !string.Equals(lobjRow["USBackOfficeId"], lstrAccount, StringComparison.OrdinalIgnoreCase) && !string.Equals(lobjRow["USLOGINID"], lstrAccount, StringComparison.OrdinalIgnoreCase)) continue;
                if (RIGHT_LIMIT_FILTERS.Any(f => (pobjParameters[f.Key] ?? "0") != "0" && pobjParameters[f.Key] != "" && !string.Equals(Field(lobjRow, f.Value), pobjParameters[f.Key], StringComparison.OrdinalIgnoreCase))) continue;
                lobjRows.Add(lobjRow);
            }
            string[] larrTypes = RIGHT_LIMIT_COLUMNS.Select(c => c == "RLID" || c == "RLLimit" ? "SRNO" : "SLAO").ToArray();
            return "0||" + lobjRows.Count + "|" + RIGHT_LIMIT_COLUMNS.Length + "~" + string.Join("|", RIGHT_LIMIT_COLUMNS) + "~" + string.Join("|", larrTypes)
                + "~" + string.Join("|", RIGHT_LIMIT_COLUMNS.Select(c => "80")) + "~" + string.Join("|", RIGHT_LIMIT_COLUMNS.Select((c, i) => (i + 1).ToString()))
                + string.Concat(lobjRows.Select(r => "~" + string.Join("|", RIGHT_LIMIT_COLUMNS.Select(c => Field(r, c).Replace("|", " ").Replace("~", " ")))));
        }

        /// <summary>
        /// The contract margins of the posted account (its back office id, or the login id the
        /// search box also takes) that match the posted criteria.
        /// </summary>
        string ContractMargins(NameValueCollection pobjParameters)
        {
            string lstrAccount = pobjParameters["account"] ?? "";
            List<Dictionary<string, string>> lobjRows = mobjStore.Table("ContractMargin").Where(m => (lstrAccount.Length == 0 || string.Equals(Field(m, "USBackOfficeId"), lstrAccount, StringComparison.OrdinalIgnoreCase)
                || string.Equals(Field(OwnerOf(m) ?? Store.NewRow(), "USBackOfficeId"), lstrAccount, StringComparison.OrdinalIgnoreCase))
                && CONTRACT_MARGIN_FILTERS.All(f => (pobjParameters[f.Key] ?? "0") == "0" || pobjParameters[f.Key] == "" || string.Equals(Field(m, f.Value), pobjParameters[f.Key], StringComparison.OrdinalIgnoreCase))).ToList();
            return BrokerServer.Answer.Table("", Columns(lobjRows, Store.NewRow()), lobjRows);
        }

        /// <summary>
        /// The members of the security group (SecurityGroupDetail rows of its SGID) whose symbol
        /// begins with the posted one, in three blocks after two blank records: the equity count,
        /// then id, symbol and series a security; a blank record, the derivative count, then id,
        /// instrument, symbol, expiry, strike and option type a contract; a blank record, the
        /// commodity count and its contracts alike.
        /// </summary>
        string SecurityGroupDetails(string pstrGroupId, string pstrSymbol)
        {
            if (!mobjStore.Table("SecurityGroup").Any(g => g["SGID"] == (pstrGroupId ?? ""))) return BrokerServer.Answer.Failure("Security group " + pstrGroupId + " not found");
            Dictionary<string, List<string[]>> lobjMasters = Masters.Rows(mobjStore);
            StringBuilder lobjText = new StringBuilder("0|~~");
            foreach (string[] larrMarket in SECURITY_GROUP_MARKETS)
            {
                string[] larrColumns = Masters.TABLES.First(t => t[0] == larrMarket[3]).Skip(2).ToArray();
                Func<string[], string, string> lobjField = (r, c) => Array.IndexOf(larrColumns, c) < 0 ? "" : r[Array.IndexOf(larrColumns, c)];
                List<string[]> lobjMembers = mobjStore.Table("SecurityGroupDetail").Where(d => Field(d, "SGDSGID") == pstrGroupId && Field(d, "SGDFIELD1") == larrMarket[0])
                    .Select(d => lobjMasters[larrMarket[3]].FirstOrDefault(r => lobjField(r, larrMarket[4]) == Field(d, "SGDSCID")))
                    .Where(r => r != null && (lobjField(r, "SCSymbol") + lobjField(r, "NCNSymbol")).StartsWith(pstrSymbol, StringComparison.OrdinalIgnoreCase))
                    .Select(r => larrMarket[0] == "1" ? new[] { lobjField(r, "SCID"), lobjField(r, "SCSymbol"), lobjField(r, "SCSeries") }
                        : new[] { lobjField(r, "NCNID"), lobjField(r, "NCNInstrumentName"), lobjField(r, "NCNSymbol"), lobjField(r, "NCNExpiryDate"), lobjField(r, "NCNStrikePrice"), lobjField(r, "NCNOptionType") }).ToList();
                if (larrMarket[0] != "1") lobjText.Append('~');
                lobjText.Append('~').Append(lobjMembers.Count);
                foreach (string[] larrMember in lobjMembers) lobjText.Append('~').Append(string.Join("|", larrMember.Select(v => v.Replace("|", " ").Replace("~", " "))));
            }
            return lobjText.ToString();
        }

        /// <summary>
        /// Adds a security group (no SGID posted) or changes the posted one, then adds and deletes
        /// its members of each market by the posted comma lists of ids. An add answers the new id,
        /// purpose and row state in record 1, an edit the row state.
        /// </summary>
        string SaveSecurityGroup(NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjGroup = mobjStore.Table("SecurityGroup").FirstOrDefault(g => g["SGID"] == (pobjParameters["SGID"] ?? ""));
            bool lblnAdd = string.IsNullOrEmpty(pobjParameters["SGID"]);
            if (!lblnAdd && lobjGroup == null) return BrokerServer.Answer.Failure("Security group " + pobjParameters["SGID"] + " not found");
            if (lblnAdd)
            {
                mobjStore.Table("SecurityGroup").Add(lobjGroup = Store.NewRow());
                lobjGroup["SGID"] = mobjStore.NextId("SecurityGroup", "SGID").ToString();
            }
            foreach (string lstrName in new[] { "SGName", "SGPurpose", "SGForLimits" }) lobjGroup[lstrName] = pobjParameters[lstrName] ?? Field(lobjGroup, lstrName);
            lobjGroup["SGROWSTATE"] = ((int)Number(Field(lobjGroup, "SGROWSTATE")) + 1).ToString();
            List<Dictionary<string, string>> lobjDetails = mobjStore.Table("SecurityGroupDetail");
            foreach (string[] larrMarket in SECURITY_GROUP_MARKETS)
            {
                HashSet<string> lobjDelete = new HashSet<string>(Ids(pobjParameters[larrMarket[2]]));
                lobjDetails.RemoveAll(d => Field(d, "SGDSGID") == lobjGroup["SGID"] && Field(d, "SGDFIELD1") == larrMarket[0] && lobjDelete.Contains(Field(d, "SGDSCID")));
                foreach (string lstrId in Ids(pobjParameters[larrMarket[1]]).Where(i => !lobjDetails.Any(d => Field(d, "SGDSGID") == lobjGroup["SGID"] && Field(d, "SGDFIELD1") == larrMarket[0] && Field(d, "SGDSCID") == i)).ToList())
                {
                    Dictionary<string, string> lobjDetail = Store.NewRow();
                    lobjDetail["SGDID"] = mobjStore.NextId("SecurityGroupDetail", "SGDID").ToString();
                    lobjDetail["SGDSGID"] = lobjGroup["SGID"];
                    lobjDetail["SGDSCID"] = lstrId;
                    lobjDetail["SGDFIELD1"] = larrMarket[0];
                    lobjDetails.Add(lobjDetail);
                }
            }
            mobjStore.Save();
            return lblnAdd ? "0|Security group added~" + lobjGroup["SGID"] + "|" + Field(lobjGroup, "SGPurpose").Replace("|", " ").Replace("~", " ") + "|" + lobjGroup["SGROWSTATE"]
                : "0|Security group saved~" + lobjGroup["SGROWSTATE"];
        }
    }
}
