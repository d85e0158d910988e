// Stand-in for the broker's server (not part of the product): the downloads of the terminal's
// Downloads menu. The client master (UserSearch with MAXUSID: the users past that id, of the
// posted status, that the asking user may trade for, all for an administrator, else those it
// owns (USOWNERID), in the columns of the client's Users.txt, IS_InstitutionClient "Y" for an
// institutional client) with the counterparty codes
// (DownloadCPMaster, from a CPCode table), and the touch line of a market watch's scrips
// (DownloadTouchLine). The Users screen's CP Code Mapping keeps that CPCode table: ViewCPCode
// lists the participant codes (a Participant table) and a user's mapped ones, SaveCPCode
// replaces them.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] CLIENT_MASTER_FIELDS = { "USID", "USFirstName", "USLastName", "USLOGINID", "USBackOfficeId", "USStatus", "USType", "USCreatedAt", "IS_InstitutionClient", "ParticipantCode", "OFSCategory", "OFSCPCode", "OFSCustodianCode" };
        static readonly string[] CP_CODE_FIELDS = { "CPCode", "CPCodeEX", "CPCodeMKT", "CPCodeMappedUser", "CPCodeSetDefault" };
        static readonly string[] TOUCH_LINE_FIELDS = { "Exchange", "Market", "Token", "Symbol", "Series", "InstrumentName", "ExpiryDate", "StrikePrice", "OptionType", "LastPrice", "OpenPrice", "HighPrice", "LowPrice", "ClosePrice" };

        /// <summary>
        /// The header the download screen reads: status, "0", and the count from its fifth
        /// character up to the "~" that ends it, none too; then one user a record.
        /// </summary>
        string ClientMasters(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjUsers = mobjStore.Table("User").Where(u => (pblnAdmin || Field(u, "USOWNERID") == pobjUser["USID"]) && Number(u["USID"]) > Number(pobjParameters["MAXUSID"])
                && (string.IsNullOrEmpty(pobjParameters["userstatus"]) || Field(u, "USStatus") == pobjParameters["userstatus"])).ToList();
            return "0|0|" + lobjUsers.Count + "~" + string.Join("~", lobjUsers.Select(u => Join(CLIENT_MASTER_FIELDS.Select(f => f == "IS_InstitutionClient" ? InstitutionClient(u) : Field(u, f)).ToArray())));
        }

        /// <summary>"Y" for a user whose USFlags hold bit 30, the Users screen's "Institutional Client" box.</summary>
        static string InstitutionClient(Dictionary<string, string> pobjUser)
        {
            long llngFlags;
            return long.TryParse(Field(pobjUser, "USFlags"), out llngFlags) && (llngFlags & (1L << 30)) != 0 ? "Y" : "N";
        }

        /// <summary>
        /// The counterparty codes after a bare header, one record each.
        /// </summary>
        string CPMaster()
        {
            return "0|" + string.Concat(mobjStore.Table("CPCode").Select(c => "~" + Join(CP_CODE_FIELDS.Select(f => Field(c, f)).ToArray())));
        }

        /// <summary>
        /// Record 1 the participant codes ("code^name|..."), record 2, when there are any, the codes
        /// mapped to the back office id for that exchange and market ("code^name^Y|...", Y the default).
        /// </summary>
        string ViewCPCode(NameValueCollection pobjParameters)
        {
            if (!mobjStore.Table("User").Any(u => string.Equals(Field(u, "USBackOfficeId"), pobjParameters["BackOfficeId"], StringComparison.OrdinalIgnoreCase)))
                return BrokerServer.Answer.Failure("Login ID " + pobjParameters["BackOfficeId"] + " not found");
            Dictionary<string, string> lobjNames = mobjStore.Table("Participant").ToDictionary(p => p["CPCode"], p => Field(p, "CPName"));
            string lstrMapped = string.Join("|", MappedCPCodes(pobjParameters).Select(c => c["CPCode"] + "^" + (lobjNames.ContainsKey(c["CPCode"]) ? lobjNames[c["CPCode"]] : "") + "^" + Field(c, "CPCodeSetDefault")));
            return "0|~" + string.Join("|", lobjNames.Select(p => p.Key + "^" + p.Value)) + (lstrMapped.Length > 0 ? "~" + lstrMapped : "");
        }

        /// <summary>
        /// The posted codes ("code ^ name|...") become the back office id's mappings for that exchange
        /// and market, PUField3 its default.
        /// </summary>
        string SaveCPCode(NameValueCollection pobjParameters)
        {
            string lstrUser = pobjParameters["BackOfficeId"];
            if (!mobjStore.Table("User").Any(u => string.Equals(Field(u, "USBackOfficeId"), lstrUser, StringComparison.OrdinalIgnoreCase)))
                return BrokerServer.Answer.Failure("Login ID " + lstrUser + " not found");
            string[] larrCodes = (pobjParameters["CPCode"] ?? "").Split(new[] { '|' }, StringSplitOptions.RemoveEmptyEntries).Select(c => c.Split('^')[0].Trim()).ToArray();
            string lstrUnknown = larrCodes.FirstOrDefault(c => !mobjStore.Table("Participant").Any(p => p["CPCode"] == c));
            if (lstrUnknown != null) return BrokerServer.Answer.Failure("Participant Code " + lstrUnknown + " not found");
            foreach (Dictionary<string, string> lobjOld in MappedCPCodes(pobjParameters).ToList()) mobjStore.Table("CPCode").Remove(lobjOld);
            foreach (string lstrCode in larrCodes)
            {
                Dictionary<string, string> lobjRow = Store.NewRow();
                lobjRow["CPCode"] = lstrCode;
                lobjRow["CPCodeEX"] = pobjParameters["ExchangeId"];
                lobjRow["CPCodeMKT"] = pobjParameters["MarketId"];
                lobjRow["CPCodeMappedUser"] = lstrUser;
                lobjRow["CPCodeSetDefault"] = lstrCode == (pobjParameters["PUField3"] ?? "").Trim() ? "Y" : "N";
                mobjStore.Table("CPCode").Add(lobjRow);
            }
            mobjStore.Save();
            return "0|" + larrCodes.Length + " Participant Code(s) mapped to " + lstrUser;
        }

        IEnumerable<Dictionary<string, string>> MappedCPCodes(NameValueCollection pobjParameters)
        {
            return mobjStore.Table("CPCode").Where(c => string.Equals(Field(c, "CPCodeMappedUser"), pobjParameters["BackOfficeId"], StringComparison.OrdinalIgnoreCase)
                && Field(c, "CPCodeEX") == pobjParameters["ExchangeId"] && Field(c, "CPCodeMKT") == pobjParameters["MarketId"]);
        }

        /// <summary>
        /// The prices of the scrips of one of the user's market watches, a list of one contract a row.
        /// </summary>
        string TouchLine(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjWatch = Watch(pobjUser, pobjParameters["marketwatchid"]);
            if (lobjWatch == null) return BrokerServer.Answer.Failure("MarketWatch " + pobjParameters["marketwatchid"] + " not found");
            HashSet<string> lobjKeys = new HashSet<string>(mobjStore.Table(MARKET_WATCH_TOKEN).Where(t => t["MWTMWID"] == lobjWatch["MWID"]).Select(t => t["MWTToken"] + "^" + t["MWTEXID"] + "^" + t["MWTSegmentId"]));
            return BrokerServer.Answer.Table("", TOUCH_LINE_FIELDS, mobjStore.Table("Contract").Where(c => lobjKeys.Contains(c["Token"] + "^" + c["Exchange"] + "^" + c["Market"])));
        }
    }
}
