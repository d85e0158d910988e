// Stand-in for the broker's server (not part of the product): the servlets that read the contracts
// and users without changing them. Contract lists answer the masters rows, the expiry as its date ("dd MMM yyyy"), as a record answer (the column
// names of Masters.sql, as the terminal's contract beans name them, in record 2, the rows from record 3,
// where the contract screens read them), searches the same rows bare, in the
// order of the names the screens insert; the arbitrage screens get a
// portfolio's lines, as kept and priced from the contracts; the pin mailer gets the users' address records.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Globalization;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        static readonly string[] ARBITRAGE_FIELDS = { "Symbol", "Series", "Cash Price", "Weightage", "Future Price", "Calculated Amount", "Lot Size", "Calculated Lots", "Actual Lots", "Calculated Quantity", "Actual Amount", "Flag", "SecurityKey" };
        static readonly string[] ARBITRAGE_DETAIL_FIELDS = { "APDID", "APDAPID", "APDIndexStockFlag", "APDIDExchange", "APDIDMarket", "APDIDSegment", "APDToken", "APDSymbolIndex", "APDSeries", "APDWeightage", "APDRowState", "APDFutureLeg" };
        static readonly string[] USER_STATUS = { "", "Active", "Inactive", "Suspended" };
        /// <summary>
        /// The fields of a search answer's rows, in the order of the names that the search screens
        /// insert after the header (a security's NSE and ZALVITRO ids are both its own id here).
        /// </summary>
        static readonly Dictionary<string, string[]> SEARCH_FIELDS = new Dictionary<string, string[]>
        {
            { "Securities", new[] { "SCID", "SCSymbol", "SCCompanyName", "SCSeries", "BSCID", "BSCID" } },
            { "Contracts", new[] { "NCNID", "NCNToken", "NCNInstrumentName", "NCNSymbol", "NCNExpiryDate", "NCNStrikePrice", "NCNOptionType" } },
            { "ZALVITROContracts", new[] { "BCNID", "BCNToken", "BCNInstrumentType", "BCNSeriesCode", "BCNExpiryDate", "BCNStrikePrice", "BCNCallPut" } },
            { "ZALVITROCurrencyContracts", new[] { "BCCID", "BCCToken", "BCCInstrumentType", "BCCSeriesCode", "BCCExpiryDate", "BCCStrikePrice", "BCCOptionStyle" } },
            { "NSECurrencyContracts", new[] { "NCCID", "NCCContractToken", "NCCInstrument", "NCCSymbol", "NCCExpiryDate", "NCCStrikePrice", "NCCOptionType" } },
            { "GBOTContracts", new[] { "GBID", "GBToken", "GBInstrumentName", "GBContractCode", "GBExpiryDate", "GBStrikePrice", "GBOptionType" } },
            { "NCDEXContracts", new[] { "NCDID", "NCDToken", "NCDInstrumentName", "NCDSymbol", "NCDExpiryDate", "NCDStrikePrice", "NCDOptionType" } },
            { "NMCEContracts", new[] { "NMID", "NMToken", "NMInstrumentType", "NMSeriesCode", "NMExpiryDate", "NMStrikePrice", "NMOptionStyle" } },
            { "MCXContracts", new[] { "MCID", "MCToken", "MCInstrumentName", "MCContractCode", "MCExpiryDate", "MCStrikePrice", "MCOptionType" } },
        };

        /// <summary>
        /// The masters table that the servlet's name points at (NSE contracts when it names none),
        /// its rows filtered by the posted fields of the same names.
        /// </summary>
        string ContractSearch(string pstrServlet, NameValueCollection pobjParameters, string pstrKey)
        {
            string lstrName = pstrServlet.ToUpperInvariant();
            string lstrTable = lstrName.Contains("SECURIT") ? "Securities" : lstrName.Contains("ZALVITROCURR") ? "ZALVITROCurrencyContracts" : lstrName.Contains("ZALVITRO") ? "ZALVITROContracts"
                : lstrName.Contains("MCXCURR") ? "MCXCurrencyContracts" : lstrName.Contains("CURR") ? "NSECurrencyContracts" : lstrName.Contains("MCX") ? "MCXContracts"
                : lstrName.Contains("NCDEX") ? "NCDEXContracts" : lstrName.Contains("NMCE") ? "NMCEContracts" : lstrName.Contains("GBOT") || lstrName.Contains("DGCX") ? "GBOTContracts" : "Contracts";
            List<string> lobjColumns = Masters.TABLES.First(t => t[0] == lstrTable).Skip(2).ToList();
            if (pobjParameters["DGCXID"] != null) pobjParameters["GBID"] = pobjParameters["DGCXID"]; // the DGCX screen posts a GBOT contract's GBID as DGCXID
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            int lintDisplayExpiry = lobjColumns.FindIndex(c => c.EndsWith("DisplayExpiryDate"));
            foreach (string[] larrRow in Masters.Rows(mobjStore)[lstrTable])
            {
                Dictionary<string, string> lobjRow = Store.NewRow();
                for (int i = 0; i < larrRow.Length; i++) lobjRow[lobjColumns[i]] = larrRow[i];
                if (lintDisplayExpiry > 0) lobjRow[lobjColumns[lintDisplayExpiry - 1]] = larrRow[lintDisplayExpiry];
                if (lstrTable == "Securities") lobjRow["BSCID"] = larrRow[0];
                lobjRows.Add(lobjRow);
            }
            if (lstrTable == "Securities") lobjColumns.Add("BSCID");
            if (pstrServlet.EndsWith("Search", StringComparison.OrdinalIgnoreCase))
                return BrokerServer.Answer.Rows(SEARCH_FIELDS.ContainsKey(lstrTable) ? SEARCH_FIELDS[lstrTable] : lobjColumns.ToArray(), Filter(BySymbol(lobjRows, lobjColumns.FirstOrDefault(c => c.EndsWith("Symbol") || c.EndsWith("AssetCode") || c.EndsWith("ContractCode")) ?? "", pobjParameters["symbol"]), pobjParameters, pstrKey));
            if (lstrTable != "Securities") return BrokerServer.Answer.Record("", lobjColumns, Filter(lobjRows, pobjParameters, pstrKey)); // a contract screen reads its details as a record
            return BrokerServer.Answer.Table("", lobjColumns, Filter(lobjRows, pobjParameters, pstrKey));
        }

        /// <summary>
        /// "exchange^market^token" of a contract.
        /// </summary>
        static string SecurityKey(Dictionary<string, string> pobjContract)
        {
            return pobjContract == null ? "" : pobjContract["Exchange"] + "^" + pobjContract["Market"] + "^" + pobjContract["Token"];
        }

        /// <summary>
        /// The lines kept of an arbitrage portfolio, under the lines' columns even while none is kept:
        /// the screen adds each line it saves under the columns of its first listing.
        /// </summary>
        string ArbitragePortfolioDetails(NameValueCollection pobjParameters, string pstrKey)
        {
            return BrokerServer.Answer.Table("", ARBITRAGE_DETAIL_FIELDS, Filter(mobjStore.Table("ArbitragePortfolioDetail"), pobjParameters, pstrKey));
        }

        /// <summary>
        /// The lines of a portfolio (ArbitragePortfolioDetail rows of its APID): each line's cash
        /// contract (its token on its exchange, else its symbol, in equity) and the nearest future
        /// of that symbol (of the same exchange when there is one), their last prices, the future's
        /// lot and the line's weightage and flag; the amounts and lots the screen calculates start at 0.
        /// </summary>
        string ArbitrageTransactions(string pstrAPID)
        {
            List<Dictionary<string, string>> lobjContracts = mobjStore.Table("Contract"), lobjRows = new List<Dictionary<string, string>>();
            foreach (Dictionary<string, string> lobjLine in mobjStore.Table("ArbitragePortfolioDetail").Where(d => Field(d, "APDAPID") == (pstrAPID ?? "")))
            {
                List<Dictionary<string, string>> lobjEquities = lobjContracts.Where(c => c["Market"] == "1").ToList();
                Dictionary<string, string> lobjCash = lobjEquities.FirstOrDefault(c => c["Token"] == Field(lobjLine, "APDToken") && c["Exchange"] == Field(lobjLine, "APDIDExchange"))
                    ?? lobjEquities.FirstOrDefault(c => string.Equals(c["Symbol"], Field(lobjLine, "APDSymbolIndex"), StringComparison.OrdinalIgnoreCase));
                string lstrSymbol = lobjCash == null ? Field(lobjLine, "APDSymbolIndex") : lobjCash["Symbol"];
                Dictionary<string, string> lobjFuture = lobjContracts.Where(c => c["Market"] == "2" && Field(c, "InstrumentName").StartsWith("FUT", StringComparison.OrdinalIgnoreCase) && string.Equals(c["Symbol"], lstrSymbol, StringComparison.OrdinalIgnoreCase))
                    .OrderBy(c => lobjCash != null && c["Exchange"] == lobjCash["Exchange"] ? 0 : 1).ThenBy(c => Expiry(c)).FirstOrDefault();
                Dictionary<string, string> lobjRow = Store.NewRow();
                foreach (string lstrField in ARBITRAGE_FIELDS) lobjRow[lstrField] = "0";
                lobjRow["Symbol"] = lstrSymbol;
                lobjRow["Series"] = Field(lobjLine, "APDSeries").Length > 0 ? Field(lobjLine, "APDSeries") : Field(lobjCash ?? Store.NewRow(), "Series");
                lobjRow["Cash Price"] = lobjCash == null ? "0" : lobjCash["LastPrice"];
                lobjRow["Weightage"] = Field(lobjLine, "APDWeightage");
                lobjRow["Future Price"] = lobjFuture == null ? "0" : lobjFuture["LastPrice"];
                lobjRow["Lot Size"] = lobjFuture == null ? "0" : lobjFuture["LotSize"];
                lobjRow["Flag"] = Field(lobjLine, "APDIndexStockFlag");
                lobjRow["SecurityKey"] = SecurityKey(lobjCash) + "," + SecurityKey(lobjFuture);
                lobjRows.Add(lobjRow);
            }
            return BrokerServer.Answer.Table("", ARBITRAGE_FIELDS, lobjRows);
        }

        static DateTime Expiry(Dictionary<string, string> pobjContract)
        {
            DateTime ldtExpiry;
            return DateTime.TryParse(Field(pobjContract, "ExpiryDate"), INVARIANT, DateTimeStyles.None, out ldtExpiry) ? ldtExpiry : DateTime.MaxValue;
        }

        /// <summary>
        /// After a header record, one record a known key of the comma-separated list: the key, then
        /// "last,lowest,highest" of the contract's last price and its trades' prices.
        /// </summary>
        string CashAndFuturePrices(string pstrKeys)
        {
            List<string> lobjRecords = new List<string>();
            foreach (string lstrKey in (pstrKeys ?? "").Split(',').Select(k => k.Trim()).Where(k => k.Length > 0).Distinct())
            {
                Dictionary<string, string> lobjContract = mobjStore.Table("Contract").FirstOrDefault(c => SecurityKey(c) == lstrKey);
                if (lobjContract == null) continue;
                List<decimal> lobjPrices = mobjStore.Table("Trade").Where(t => t["TRToken"] == lobjContract["Token"] && t["TRSource"] == lobjContract["Exchange"] && Field(t, "TRMarket") == lobjContract["Market"])
                    .Select(t => Number(t["TRPrice"])).Concat(new[] { Number(lobjContract["LastPrice"]) }).ToList();
                lobjRecords.Add(lstrKey + "|" + Text(Number(lobjContract["LastPrice"])) + "," + Text(lobjPrices.Min()) + "," + Text(lobjPrices.Max()));
            }
            return "0||" + lobjRecords.Count + string.Concat(lobjRecords.Select(r => "~" + r));
        }

        /// <summary>
        /// The pin mailer's users (all for an administrator, else the user alone) of the posted login
        /// id, status (1 active, 2 inactive, 3 suspended), owner and creation dates, after a header
        /// record: name, login id, password, transaction password, mail, four address lines, city,
        /// pin code and state. A user with no creation date passes the dates.
        /// </summary>
        string UserPinDetails(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            string lstrLoginId = pobjParameters["userloginid"] ?? "", lstrOwner = pobjParameters["userownerid"] ?? "";
            string lstrStatus = pobjParameters["UserStatus"] ?? "";
            DateTime ldtFrom, ldtTo, ldtCreated;
            bool lblnFrom = DateTime.TryParseExact(pobjParameters["FROMCREATEDAT"] ?? "", "MMM dd yyyy", INVARIANT, DateTimeStyles.None, out ldtFrom);
            bool lblnTo = DateTime.TryParseExact(pobjParameters["TOCREATEDAT"] ?? "", "MMM dd yyyy", INVARIANT, DateTimeStyles.None, out ldtTo);
            List<string> lobjRecords = new List<string>();
            foreach (Dictionary<string, string> lobjUser in mobjStore.Table("User").Where(u => pblnAdmin || u["USID"] == pobjUser["USID"]))
            {
                if (lstrLoginId.Length > 0 && !string.Equals(Field(lobjUser, "USLoginId"), lstrLoginId, StringComparison.OrdinalIgnoreCase)) continue;
                if (lstrStatus.Length > 0 && Field(lobjUser, "USStatus") != lstrStatus) continue;
                if (lstrOwner.Length > 0 && !string.Equals(Field(lobjUser, "USOwnerLoginId"), lstrOwner, StringComparison.OrdinalIgnoreCase)) continue;
                if (DateTime.TryParse(Field(lobjUser, "USCreatedAt"), INVARIANT, DateTimeStyles.None, out ldtCreated) && ((lblnFrom && ldtCreated.Date < ldtFrom) || (lblnTo && ldtCreated.Date > ldtTo))) continue;
                lobjRecords.Add(string.Join("|", new[] { (Field(lobjUser, "USFirstName") + " " + Field(lobjUser, "USLastName")).Trim(), Field(lobjUser, "USLoginId"), Field(lobjUser, "USPassword"), Field(lobjUser, "USTransactionPassword"), Field(lobjUser, "USEmail"),
                    Field(lobjUser, "USAddress1"), Field(lobjUser, "USAddress2"), Field(lobjUser, "USAddress3"), Field(lobjUser, "USAddress4"), Field(lobjUser, "USCity"), Field(lobjUser, "USPinCode"), Field(lobjUser, "USState") }
                    .Select(v => v.Replace("|", " ").Replace("~", " "))));
            }
            return "0||" + lobjRecords.Count + string.Concat(lobjRecords.Select(r => "~" + r));
        }
    }
}
