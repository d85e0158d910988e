// Stand-in for the broker's server (not part of the product): the securities screen's servlets.
// A security is its masters Securities row (made from the equities of the Contract table) under what
// was saved for its SCID in the Security table; an added security is a Security row alone. Its
// search lists the securities whose symbol begins with the one posted, in the order of the names
// the screens insert (its NSE and ZALVITRO ids its own id where it has a token on that exchange);
// its details are the security's names and values in records 2 and 3, the NSE ones in 4 and 5, the
// ZALVITRO ones in 6 and 7.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] SECURITY_SEARCH_FIELDS = { "SCID", "SCSymbol", "SCCompanyName", "SCSeries", "NSCID", "BSCID" };
        static readonly string[] SECURITY_FIELDS = { "SCID", "SCSymbol", "SCSeries", "SCCompanyName", "SCPermissions" };
        static readonly string[] NSE_SECURITY_FIELDS = { "NSCSCID", "NSCToken", "NSCSymbol", "NSCSeries", "NSCName", "NSCBoardLotQuantity", "NSCTickSize" };
        static readonly string[] ZALVITRO_SECURITY_FIELDS = { "BSCID", "BSCScripCode", "BSCScriptId", "BSCScriptName", "BSCGroupName", "BSCBoardLot", "BSCTickSize" };
        /// <summary>Buy, sell, square-off, modification and cancellation allowed: a security's permissions until saved.</summary>
        const string ALL_PERMISSIONS = "31";

        string Securities(string pstrServlet, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjSecurities = AllSecurities();
            switch (pstrServlet)
            {
                case "securitiessearch":
                    string lstrSeries = pobjParameters["series"] ?? "", lstrCompany = pobjParameters["companyname"] ?? "";
                    return BrokerServer.Answer.Rows(SECURITY_SEARCH_FIELDS, BySymbol(lobjSecurities, "SCSymbol", pobjParameters["symbol"])
                        .Where(s => (lstrSeries.Length == 0 || string.Equals(s["SCSeries"], lstrSeries, StringComparison.OrdinalIgnoreCase)) && s["SCCompanyName"].IndexOf(lstrCompany, StringComparison.OrdinalIgnoreCase) >= 0));
                case "getsecuritydetail":
                    Dictionary<string, string> lobjSecurity = lobjSecurities.FirstOrDefault(s => s["SCID"] == (pobjParameters["SCID"] ?? ""));
                    if (lobjSecurity == null) return BrokerServer.Answer.Failure("Security " + pobjParameters["SCID"] + " not found");
                    List<string> lobjNames = SECURITY_FIELDS.Concat(lobjSecurity.Keys.Where(k => k.StartsWith("SC", StringComparison.Ordinal))).Distinct().ToList();
                    return string.Join("~", new[] { "0|", "1|", string.Join("|", lobjNames), string.Join("|", lobjNames.Select(n => Field(lobjSecurity, n))),
                        string.Join("|", NSE_SECURITY_FIELDS), string.Join("|", NSE_SECURITY_FIELDS.Select(n => Field(lobjSecurity, n))),
                        string.Join("|", ZALVITRO_SECURITY_FIELDS), string.Join("|", ZALVITRO_SECURITY_FIELDS.Select(n => Field(lobjSecurity, n))) }.Select(r => r.Replace("~", " ")));
            }
            // An add or edit keeps the posted SC fields; an edit names a security that is listed.
            Dictionary<string, string> lobjSaved = Store.NewRow();
            foreach (string lstrName in pobjParameters.AllKeys.Where(n => n != null && n.StartsWith("SC", StringComparison.OrdinalIgnoreCase))) lobjSaved[lstrName] = pobjParameters[lstrName] ?? "";
            bool lblnAdd = pstrServlet == "addsecurity";
            if (!lblnAdd && !lobjSecurities.Any(s => s["SCID"] == Field(lobjSaved, "SCID"))) return BrokerServer.Answer.Failure("Security " + Field(lobjSaved, "SCID") + " not found");
            if (lblnAdd) lobjSaved["SCID"] = Math.Max(mobjStore.NextId("Security", "SCID"), lobjSecurities.Select(s => long.Parse("0" + s["SCID"])).DefaultIfEmpty().Max() + 1).ToString();
            List<Dictionary<string, string>> lobjRows = mobjStore.Table("Security");
            Dictionary<string, string> lobjRow = lobjRows.FirstOrDefault(r => r["SCID"] == lobjSaved["SCID"]);
            if (lobjRow == null) lobjRows.Add(lobjRow = Store.NewRow());
            foreach (KeyValuePair<string, string> lobjField in lobjSaved) lobjRow[lobjField.Key] = lobjField.Value;
            lobjRow["SCROWSTATE"] = (long.Parse("0" + Field(lobjRow, "SCROWSTATE")) + 1).ToString();
            mobjStore.Save();
            return BrokerServer.Answer.Saved(lblnAdd ? "Security added" : "Security saved", lobjRow["SCID"], lobjRow["SCROWSTATE"]);
        }

        /// <summary>
        /// The masters securities, each with its NSE and ZALVITRO fields, its id as NSCID and BSCID
        /// where it has a token on that exchange, under its saved Security row; then the added ones.
        /// </summary>
        List<Dictionary<string, string>> AllSecurities()
        {
            List<string> lobjColumns = Masters.TABLES[0].Skip(2).ToList();
            List<Dictionary<string, string>> lobjSecurities = new List<Dictionary<string, string>>();
            foreach (string[] larrRow in Masters.Rows(mobjStore)["Securities"])
            {
                Dictionary<string, string> lobjSecurity = Store.NewRow();
                for (int i = 0; i < larrRow.Length; i++) lobjSecurity[lobjColumns[i]] = larrRow[i];
                lobjSecurity["SCPermissions"] = ALL_PERMISSIONS;
                lobjSecurity["NSCID"] = lobjSecurity["NSCSCID"] = Field(lobjSecurity, "NSCToken") != "0" ? larrRow[0] : "";
                lobjSecurity["BSCID"] = Field(lobjSecurity, "BSCScripCode") != "0" ? larrRow[0] : "";
                lobjSecurity["NSCSymbol"] = lobjSecurity["NSCName"] = lobjSecurity["SCSymbol"];
                lobjSecurity["NSCSeries"] = lobjSecurity["SCSeries"];
                lobjSecurities.Add(lobjSecurity);
            }
            foreach (Dictionary<string, string> lobjSaved in mobjStore.Table("Security"))
            {
                Dictionary<string, string> lobjSecurity = lobjSecurities.FirstOrDefault(s => s["SCID"] == Field(lobjSaved, "SCID"));
                if (lobjSecurity == null)
                {
                    lobjSecurities.Add(lobjSecurity = Store.NewRow());
                    lobjSecurity["SCPermissions"] = ALL_PERMISSIONS;
                }
                foreach (KeyValuePair<string, string> lobjField in lobjSaved) lobjSecurity[lobjField.Key] = lobjField.Value;
            }
            return lobjSecurities;
        }

        /// <summary>
        /// The rows whose symbol column begins with the posted symbol (the screens post a symbol
        /// chosen, or its first letters), all of them when none is posted.
        /// </summary>
        static IEnumerable<Dictionary<string, string>> BySymbol(IEnumerable<Dictionary<string, string>> pobjRows, string pstrColumn, string pstrSymbol)
        {
            return pobjRows.Where(r => Field(r, pstrColumn).StartsWith((pstrSymbol ?? "").Trim(), StringComparison.OrdinalIgnoreCase));
        }
    }
}
