// Stand-in for the broker's server (not part of the product): the market watches that the
// terminal keeps at the server, per user. MarketWatch rows (MW* of MarketWatchBean), their columns
// and formulas (MarketWatchField, MWF*) and their scrips (MarketWatchToken, MWT*). The columns a
// watch may show are the fields of the market watch broadcast, each by its place in the message;
// the formulas are the user's rows of the Formula table.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;
using System.Text.RegularExpressions;
using System.Web;

namespace BrokerServer
{
    public partial class Servlets
    {
        const string MARKET_WATCH = "MarketWatch", MARKET_WATCH_FIELD = "MarketWatchField", MARKET_WATCH_TOKEN = "MarketWatchToken";
        const int MESSAGE_SIZE = 78;
        /// <summary>The field of a user's row that keeps the user's default watch.</summary>
        const string DEFAULT_WATCH = "USDefaultMWID";
        static readonly string[] WATCH_FIELDS = { "MWID", "MWUSID", "MWName", "MWSegmentId", "MWFormat", "MWCreatedBy", "MWCreatedAt", "MWLastUpdatedBy", "MWLastUpdatedAt", "MWFIELD1", "MWFIELD2", "MWFIELD3", "MWFIELD4", "MWROWSTATE", "MWType", "MWAdmin", "MWNoOfLegs", "MWSortType", "MWSortFrequency" };
        static readonly string[] COLUMN_FIELDS = { "MWFFieldId", "MWFLegId", "MWFFMId", "MWFPosition", "MWFSortOrder", "MWFSortSequence", "MWFFIELD1", "MWFFIELD2", "MWFFIELD3", "MWFFIELD4", "MWFROWSTATE" };
        /// <summary>
        /// The broadcast's market watch fields by their place in the message, from 7 on (0 to 6
        /// are the message id, time, exchange, market and tokens).
        /// </summary>
        static readonly string[] BROADCAST_FIELDS = { "VolumeTradedToday", "LastTradePrice", "NetChangeIndicator", "NetChange", "NetChangePercentage", "LastTradeQuantity", "LastTradeTime", "AverageTradePrice",
            "BuyQuantity", "BuyPrice", "TotalBuyQuantity", "SellQuantity", "SellPrice", "TotalSellQuantity", "ClosePrice", "OpenPrice", "HighPrice", "LowPrice", "YearlyLow", "YearlyHigh",
            "ValueTradedToday", "NumberOfTradesToday", "UpperCircuit", "LowerCircuit", "BuyExchange", "SellExchange", "AbsoluteLTPDiff", "OpenInterest", "UnderlyingLTP", "LastUpdatedTime",
            "Symbol", "Series", "InstrumentType", "ExpiryDate", "StrikePrice", "OptionType", "ISINNumber", "ZALVITROGroup", "ZALVITROSymbol", "BoardLot", "DaysToExpiry", "ExchangeName",
            "MarketName", "Multiplier", "PQFactor", "TradingUnit", "ExpiryDateDisplay", "OpenInterest2", "OpenInterestHigh", "OpenInterestLow", "SecurityKey_MW_EMT_Token", "SLBYeild",
            "Coupon", "NoOfDays", "FutureLTP", "VolLTP", "VolBid", "VolAsk" };
        const int FIRST_BROADCAST_FIELD = 7, SYMBOL = 37;
        static readonly HashSet<int> TEXT_FIELDS = new HashSet<int> { 9, 13, 31, 32, 36, 37, 38, 39, 40, 42, 43, 44, 45, 48, 49, 53, 57 };
        static readonly HashSet<int> DEFAULT_FIELDS = new HashSet<int> { 7, 8, 10, 15, 16, 18, 19, SYMBOL, 38 };

        /// <summary>
        /// Add mode of the maintain screen: the available columns after a header whose third field
        /// counts them, then the formula block.
        /// </summary>
        string PreAddMarketWatch(Dictionary<string, string> pobjUser)
        {
            return Records(new[] { "0||" + BROADCAST_FIELDS.Length }.Concat(ColumnChoices()).Concat(FormulaChoices(pobjUser)));
        }

        /// <summary>
        /// Edit mode: the watch, a header and its saved columns and formulas (ID, ROWSTATE, LegId,
        /// Position, FieldId, DisplayName, IsRemovable, FMId, Name, formula text, legs of the
        /// formula), then the available columns and the formula block.
        /// </summary>
        string PreEditMarketWatch(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjWatch = Watch(pobjUser, pobjParameters["MWID"]);
            if (lobjWatch == null) return BrokerServer.Answer.Failure("MarketWatch " + pobjParameters["MWID"] + " not found");
            List<string> lobjRecords = new List<string> { "0|", WatchRecord(lobjWatch) };
            List<Dictionary<string, string>> lobjColumns = WatchColumns(lobjWatch);
            lobjRecords.Add("0||" + lobjColumns.Count);
            foreach (Dictionary<string, string> lobjColumn in lobjColumns)
            {
                Dictionary<string, string> lobjFormula = ColumnFormula(lobjColumn);
                int lintField = (int)Number(Field(lobjColumn, "MWFFieldId"));
                lobjRecords.Add(Join(Field(lobjColumn, "MWFID"), Field(lobjColumn, "MWFROWSTATE"), Field(lobjColumn, "MWFLegId"), Field(lobjColumn, "MWFPosition"), Field(lobjColumn, "MWFFieldId"),
                    ColumnName(lobjColumn), lintField == SYMBOL ? "0" : "1", Field(lobjColumn, "MWFFMId"), ColumnName(lobjColumn),
                    lobjFormula == null ? "" : FormulaText(lobjFormula), lobjFormula == null ? "" : Field(lobjFormula, "FMNoOfLegs")));
            }
            lobjRecords.Add("0||" + BROADCAST_FIELDS.Length);
            return Records(lobjRecords.Concat(ColumnChoices()).Concat(FormulaChoices(pobjUser)));
        }

        /// <summary>
        /// Adds (pblnAdd) or edits a watch of the user with its columns (MWFFieldId0, MWFLegId0 ...
        /// as many as are posted, or those of the ExistingFormattedMwId watch); answers the watch.
        /// </summary>
        string SaveMarketWatch(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters, bool pblnAdd)
        {
            List<Dictionary<string, string>> lobjWatches = mobjStore.Table(MARKET_WATCH);
            Dictionary<string, string> lobjWatch = pblnAdd ? Store.NewRow() : Watch(pobjUser, pobjParameters["MWID"]);
            if (lobjWatch == null) return BrokerServer.Answer.Failure("MarketWatch " + pobjParameters["MWID"] + " not found");
            string lstrName = (pobjParameters["MWName"] ?? "").Trim();
            if (lstrName.Length == 0) return BrokerServer.Answer.Failure("MarketWatch name is missing");
            if (Number(pobjParameters["MWNoOfLegs"]) < 1) return BrokerServer.Answer.Failure("A MarketWatch needs at least one leg");
            if (lobjWatches.Any(w => w != lobjWatch && w["MWUSID"] == pobjUser["USID"] && string.Equals(w["MWName"], lstrName, StringComparison.OrdinalIgnoreCase)))
                return BrokerServer.Answer.Failure("MarketWatch already exists: " + lstrName);
            List<Dictionary<string, string>> lobjColumns = new List<Dictionary<string, string>>();
            Dictionary<string, string> lobjTemplate = Watch(pobjUser, pobjParameters["ExistingFormattedMwId"]);
            if (lobjTemplate != null) lobjColumns.AddRange(WatchColumns(lobjTemplate).Select(c => c.Where(f => COLUMN_FIELDS.Contains(f.Key)).ToDictionary(f => f.Key, f => f.Value, StringComparer.OrdinalIgnoreCase)));
            else
                for (int lintColumn = 0; pobjParameters["MWFFieldId" + lintColumn] != null || pobjParameters["MWFFMId" + lintColumn] != null; lintColumn++)
                {
                    Dictionary<string, string> lobjColumn = Store.NewRow();
                    foreach (string lstrField in COLUMN_FIELDS) lobjColumn[lstrField] = pobjParameters[lstrField + lintColumn] ?? "";
                    lobjColumns.Add(lobjColumn);
                }
            if (lobjColumns.Count == 0) return BrokerServer.Answer.Failure("Please select the columns of the MarketWatch");
            if (pblnAdd)
            {
                lobjWatch["MWID"] = mobjStore.NextId(MARKET_WATCH, "MWID").ToString();
                lobjWatch["MWUSID"] = pobjUser["USID"];
                lobjWatch["MWCreatedBy"] = pobjUser["USID"];
                lobjWatch["MWCreatedAt"] = Now();
                lobjWatches.Add(lobjWatch);
            }
            foreach (string lstrField in WATCH_FIELDS.Skip(2).Where(f => pobjParameters[f] != null)) lobjWatch[lstrField] = pobjParameters[lstrField];
            lobjWatch["MWName"] = lstrName;
            lobjWatch["MWLastUpdatedBy"] = pobjUser["USID"];
            lobjWatch["MWLastUpdatedAt"] = Now();
            List<Dictionary<string, string>> lobjFields = mobjStore.Table(MARKET_WATCH_FIELD);
            lobjFields.RemoveAll(c => c["MWFMWID"] == lobjWatch["MWID"]);
            foreach (Dictionary<string, string> lobjColumn in lobjColumns)
            {
                Dictionary<string, string> lobjRow = Store.NewRow();
                lobjRow["MWFID"] = mobjStore.NextId(MARKET_WATCH_FIELD, "MWFID").ToString();
                lobjRow["MWFMWID"] = lobjWatch["MWID"];
                foreach (KeyValuePair<string, string> lobjField in lobjColumn) lobjRow[lobjField.Key] = lobjField.Value;
                lobjFields.Add(lobjRow);
            }
            mobjStore.Save();
            return Records(new[] { "0|MarketWatch " + lstrName + " saved|1", WatchRecord(lobjWatch) });
        }

        /// <summary>
        /// Deletes a watch of the user with its columns and scrips.
        /// </summary>
        string DeleteMarketWatch(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjWatch = Watch(pobjUser, pobjParameters["MWID"]);
            if (lobjWatch == null) return BrokerServer.Answer.Failure("MarketWatch " + pobjParameters["MWID"] + " not found");
            mobjStore.Table(MARKET_WATCH).Remove(lobjWatch);
            mobjStore.Table(MARKET_WATCH_FIELD).RemoveAll(c => c["MWFMWID"] == lobjWatch["MWID"]);
            mobjStore.Table(MARKET_WATCH_TOKEN).RemoveAll(t => t["MWTMWID"] == lobjWatch["MWID"]);
            mobjStore.Save();
            return BrokerServer.Answer.Success("MarketWatch " + lobjWatch["MWName"] + " deleted");
        }

        /// <summary>
        /// Keeps the posted watch of the user (marketwatchid; 0 clears it) as the user's default,
        /// in the user's row.
        /// </summary>
        string SetDefaultMarketWatch(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            string lstrId = (pobjParameters["marketwatchid"] ?? "").Trim();
            Dictionary<string, string> lobjWatch = Watch(pobjUser, lstrId);
            if (lobjWatch == null && lstrId != "0") return BrokerServer.Answer.Failure("MarketWatch " + lstrId + " not found");
            pobjUser[DEFAULT_WATCH] = lobjWatch == null ? "0" : lobjWatch["MWID"];
            mobjStore.Save();
            return BrokerServer.Answer.Success(lobjWatch == null ? "Default MarketWatch cleared" : "MarketWatch " + lobjWatch["MWName"] + " set as your default MarketWatch");
        }

        /// <summary>
        /// Gives the posted user (USID) a copy of each other user's default watch, with its columns
        /// and scrips, but for one of a name that the user has already; the message in field 2.
        /// </summary>
        string AddDefaultMarketWatches(NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjUser = mobjStore.Table("User").FirstOrDefault(u => u["USID"] == (pobjParameters["USID"] ?? "").Trim());
            if (lobjUser == null) return BrokerServer.Answer.Failure("User " + pobjParameters["USID"] + " not found");
            List<Dictionary<string, string>> lobjWatches = mobjStore.Table(MARKET_WATCH);
            HashSet<string> lobjDefaults = new HashSet<string>(mobjStore.Table("User").Where(u => u != lobjUser).Select(u => Field(u, DEFAULT_WATCH)));
            List<string> lobjGiven = new List<string>(), lobjHeld = new List<string>();
            foreach (Dictionary<string, string> lobjWatch in lobjWatches.Where(w => lobjDefaults.Contains(w["MWID"])).ToList())
            {
                if (lobjWatches.Any(w => w["MWUSID"] == lobjUser["USID"] && string.Equals(w["MWName"], lobjWatch["MWName"], StringComparison.OrdinalIgnoreCase)))
                {
                    lobjHeld.Add(lobjWatch["MWName"]);
                    continue;
                }
                Dictionary<string, string> lobjCopy = new Dictionary<string, string>(lobjWatch, StringComparer.OrdinalIgnoreCase);
                lobjCopy["MWID"] = mobjStore.NextId(MARKET_WATCH, "MWID").ToString();
                lobjCopy["MWUSID"] = lobjUser["USID"];
                lobjWatches.Add(lobjCopy);
                foreach (string[] larrTable in new[] { new[] { MARKET_WATCH_FIELD, "MWFMWID", "MWFID" }, new[] { MARKET_WATCH_TOKEN, "MWTMWID", "MWTID" } })
                    foreach (Dictionary<string, string> lobjRow in mobjStore.Table(larrTable[0]).Where(r => r[larrTable[1]] == lobjWatch["MWID"]).ToList())
                    {
                        Dictionary<string, string> lobjNew = new Dictionary<string, string>(lobjRow, StringComparer.OrdinalIgnoreCase);
                        lobjNew[larrTable[2]] = mobjStore.NextId(larrTable[0], larrTable[2]).ToString();
                        lobjNew[larrTable[1]] = lobjCopy["MWID"];
                        mobjStore.Table(larrTable[0]).Add(lobjNew);
                    }
                lobjGiven.Add(lobjWatch["MWName"]);
            }
            if (lobjGiven.Count == 0) return BrokerServer.Answer.Failure(lobjHeld.Count > 0 ? lobjUser["USLoginId"] + " has the default MarketWatch already: " + string.Join(", ", lobjHeld) : "No default MarketWatch is set");
            mobjStore.Save();
            return "0||" + Join("Default MarketWatch given to " + lobjUser["USLoginId"] + ": " + string.Join(", ", lobjGiven));
        }

        /// <summary>
        /// The watch to show: "0||19", the watch, "0||n|14" and its n columns (ID, FieldId, LegId,
        /// place, name, formula, FIELD3, alignment, width, type, place in the message, sort order,
        /// sort sequence, row state), then its scrips as AddTokens answers them.
        /// </summary>
        string ListMarketWatch(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            Dictionary<string, string> lobjWatch = Watch(pobjUser, pobjParameters["MWID"]);
            if (lobjWatch == null) return BrokerServer.Answer.Failure("MarketWatch " + pobjParameters["MWID"] + " not found");
            List<Dictionary<string, string>> lobjColumns = WatchColumns(lobjWatch);
            List<string> lobjRecords = new List<string> { "0||" + WATCH_FIELDS.Length, WatchRecord(lobjWatch), "0||" + lobjColumns.Count + "|14" };
            for (int lintColumn = 0; lintColumn < lobjColumns.Count; lintColumn++)
            {
                Dictionary<string, string> lobjColumn = lobjColumns[lintColumn], lobjFormula = ColumnFormula(lobjColumn);
                int lintField = lobjFormula == null ? (int)Number(Field(lobjColumn, "MWFFieldId")) : 0;
                bool lblnText = TEXT_FIELDS.Contains(lintField);
                lobjRecords.Add(Join(Field(lobjColumn, "MWFID"), Field(lobjColumn, "MWFFieldId"), Field(lobjColumn, "MWFLegId"), lintColumn.ToString(), ColumnName(lobjColumn),
                    lobjFormula == null ? "" : FormulaText(lobjFormula), Field(lobjColumn, "MWFFIELD3"), lblnText ? "0" : "2", "0", lblnText ? "0" : "2", lintField.ToString(),
                    Field(lobjColumn, "MWFSortOrder"), Field(lobjColumn, "MWFSortSequence"), Field(lobjColumn, "MWFROWSTATE")));
            }
            return Records(lobjRecords.Concat(TokenRecords(mobjStore.Table(MARKET_WATCH_TOKEN).Where(t => t["MWTMWID"] == lobjWatch["MWID"]).ToList())));
        }

        /// <summary>
        /// Adds the posted scrips (MWTMWID0, MWTEXID0, MWTSegmentId0, MWTToken0, MWTRowNo0, MWTLegId0,
        /// then 1 ...) to the user's watches; the scrips of one posted row number make one new row
        /// after the watch's last. Answers the 61 messages of the scrips and the rows.
        /// </summary>
        string AddMarketWatchTokens(Dictionary<string, string> pobjUser, NameValueCollection pobjParameters)
        {
            List<Dictionary<string, string>> lobjTokens = mobjStore.Table(MARKET_WATCH_TOKEN), lobjAdded = new List<Dictionary<string, string>>();
            Dictionary<string, string> lobjRows = new Dictionary<string, string>();
            for (int lintToken = 0; pobjParameters["MWTMWID" + lintToken] != null; lintToken++)
            {
                Dictionary<string, string> lobjWatch = Watch(pobjUser, pobjParameters["MWTMWID" + lintToken]);
                if (lobjWatch == null) return BrokerServer.Answer.Failure("MarketWatch " + pobjParameters["MWTMWID" + lintToken] + " not found");
                string lstrRowKey = lobjWatch["MWID"] + "^" + (pobjParameters["MWTRowNo" + lintToken] ?? "");
                if (!lobjRows.ContainsKey(lstrRowKey))
                    lobjRows[lstrRowKey] = (lobjTokens.Concat(lobjAdded).Where(t => t["MWTMWID"] == lobjWatch["MWID"]).Select(t => (long)Number(t["MWTRowNo"])).DefaultIfEmpty(-1).Max() + 1).ToString();
                Dictionary<string, string> lobjToken = Store.NewRow();
                lobjToken["MWTID"] = (mobjStore.NextId(MARKET_WATCH_TOKEN, "MWTID") + lobjAdded.Count).ToString();
                lobjToken["MWTMWID"] = lobjWatch["MWID"];
                lobjToken["MWTRowNo"] = lobjRows[lstrRowKey];
                lobjToken["MWTLegId"] = ((long)Number(pobjParameters["MWTLegId" + lintToken])).ToString();
                lobjToken["MWTEXID"] = pobjParameters["MWTEXID" + lintToken] ?? "";
                lobjToken["MWTSegmentId"] = pobjParameters["MWTSegmentId" + lintToken] ?? "";
                lobjToken["MWTToken"] = pobjParameters["MWTToken" + lintToken] ?? "";
                lobjToken["MWTROWSTATE"] = "1";
                lobjAdded.Add(lobjToken);
            }
            if (lobjAdded.Count == 0) return BrokerServer.Answer.Failure("No scrip to add");
            lobjTokens.AddRange(lobjAdded);
            mobjStore.Save();
            return Records(TokenRecords(lobjAdded));
        }

        /// <summary>
        /// "0||m|77" and one 61 message a scrip, then "0||rows|6*legs" and each row's legs (id,
        /// exchange, market, token, row state, precision).
        /// </summary>
        IEnumerable<string> TokenRecords(List<Dictionary<string, string>> pobjTokens)
        {
            List<string> lobjRecords = new List<string> { "0||" + pobjTokens.Count + "|" + (MESSAGE_SIZE - 1) };
            HashSet<string> lobjKeys = new HashSet<string>();
            foreach (Dictionary<string, string> lobjToken in pobjTokens)
                if (lobjKeys.Add(lobjToken["MWTToken"] + "^" + lobjToken["MWTEXID"] + "^" + lobjToken["MWTSegmentId"])) lobjRecords.Add(MarketWatchMessage(lobjToken));
            var lobjRows = pobjTokens.GroupBy(t => t["MWTMWID"] + "^" + t["MWTRowNo"]).OrderBy(g => Number(g.First()["MWTRowNo"])).ToList();
            lobjRecords.Add("0||" + lobjRows.Count + "|" + (6 * lobjRows.Select(g => g.Count()).DefaultIfEmpty(1).Max()));
            foreach (var lobjRow in lobjRows)
                lobjRecords.Add(string.Join("|", lobjRow.OrderBy(t => Number(t["MWTLegId"])).ThenBy(t => Number(t["MWTID"]))
                    .Select(t => Join(t["MWTID"], t["MWTEXID"], t["MWTSegmentId"], t["MWTToken"], Field(t, "MWTROWSTATE").Length > 0 ? t["MWTROWSTATE"] : "0", ""))));
            return lobjRecords;
        }

        /// <summary>
        /// A scrip's market watch message: 61, exchange, market and token at 2 to 4, the last price
        /// at 8 and the contract's details at 37 to 46 and its key (token^exchange^market) at 57.
        /// </summary>
        string MarketWatchMessage(Dictionary<string, string> pobjToken)
        {
            string[] larrFields = Enumerable.Repeat("", MESSAGE_SIZE).ToArray();
            larrFields[0] = "61";
            larrFields[2] = pobjToken["MWTEXID"];
            larrFields[3] = pobjToken["MWTSegmentId"];
            larrFields[4] = pobjToken["MWTToken"];
            Dictionary<string, string> lobjContract = Number(pobjToken["MWTToken"]) < 0 ? null : mobjStore.Table("Contract").FirstOrDefault(c => c["Token"] == pobjToken["MWTToken"] && c["Exchange"] == pobjToken["MWTEXID"] && c["Market"] == pobjToken["MWTSegmentId"]);
            if (lobjContract != null)
            {
                larrFields[8] = Field(lobjContract, "LastPrice");
                larrFields[37] = Field(lobjContract, "Symbol");
                larrFields[38] = Field(lobjContract, "Series");
                larrFields[39] = Field(lobjContract, "InstrumentName");
                larrFields[40] = Field(lobjContract, "ExpiryDate");
                larrFields[41] = Field(lobjContract, "StrikePrice");
                larrFields[42] = Field(lobjContract, "OptionType");
                larrFields[46] = Field(lobjContract, "LotSize");
                larrFields[57] = lobjContract["Token"] + "^" + lobjContract["Exchange"] + "^" + lobjContract["Market"];
            }
            return Join(larrFields);
        }

        /// <summary>
        /// One record a broadcast field: its place (the field id), name, display name, "0" when it
        /// may not be removed (the symbol), and "1" when a new watch shows it.
        /// </summary>
        static IEnumerable<string> ColumnChoices()
        {
            return BROADCAST_FIELDS.Select((n, i) => Join((i + FIRST_BROADCAST_FIELD).ToString(), n, DisplayName(n), i + FIRST_BROADCAST_FIELD == SYMBOL ? "0" : "1", DEFAULT_FIELDS.Contains(i + FIRST_BROADCAST_FIELD) ? "1" : "0"));
        }

        /// <summary>
        /// A header whose third field counts the user's formulas, then id, name, formula and legs
        /// of each.
        /// </summary>
        IEnumerable<string> FormulaChoices(Dictionary<string, string> pobjUser)
        {
            List<Dictionary<string, string>> lobjFormulas = mobjStore.Table("Formula").Where(f => string.Equals(Field(f, "userbackofficeid"), pobjUser["USLoginId"], StringComparison.OrdinalIgnoreCase)).ToList();
            return new[] { "0||" + lobjFormulas.Count }.Concat(lobjFormulas.Select(f => Join(Field(f, "FMID"), Field(f, "FMName"), FormulaText(f), ((long)Number(Field(f, "FMNoOfLegs"))).ToString())));
        }

        Dictionary<string, string> Watch(Dictionary<string, string> pobjUser, string pstrId)
        {
            return mobjStore.Table(MARKET_WATCH).FirstOrDefault(w => w["MWID"] == (pstrId ?? "").Trim() && w["MWUSID"] == pobjUser["USID"]);
        }

        List<Dictionary<string, string>> WatchColumns(Dictionary<string, string> pobjWatch)
        {
            return mobjStore.Table(MARKET_WATCH_FIELD).Where(c => c["MWFMWID"] == pobjWatch["MWID"]).OrderBy(c => Number(Field(c, "MWFPosition"))).ToList();
        }

        Dictionary<string, string> ColumnFormula(Dictionary<string, string> pobjColumn)
        {
            return Number(Field(pobjColumn, "MWFFMId")) > 0 ? mobjStore.Table("Formula").FirstOrDefault(f => Field(f, "FMID") == Field(pobjColumn, "MWFFMId")) : null;
        }

        string ColumnName(Dictionary<string, string> pobjColumn)
        {
            Dictionary<string, string> lobjFormula = ColumnFormula(pobjColumn);
            int lintField = (int)Number(Field(pobjColumn, "MWFFieldId")) - FIRST_BROADCAST_FIELD;
            return lobjFormula != null ? Field(lobjFormula, "FMName") : lintField >= 0 && lintField < BROADCAST_FIELDS.Length ? DisplayName(BROADCAST_FIELDS[lintField]) : "";
        }

        /// <summary>
        /// The terminal posts a formula URL-encoded.
        /// </summary>
        static string FormulaText(Dictionary<string, string> pobjFormula)
        {
            return HttpUtility.UrlDecode(Field(pobjFormula, "FMFormula"));
        }

        static string WatchRecord(Dictionary<string, string> pobjWatch)
        {
            return Join(WATCH_FIELDS.Select(f => Field(pobjWatch, f)).ToArray());
        }

        static string DisplayName(string pstrField)
        {
            return Regex.Replace(pstrField, "(?<=[a-z])(?=[A-Z])", " ");
        }

        /// <summary>
        /// The separators cannot stand inside a value.
        /// </summary>
        static string Join(params string[] parrValues)
        {
            return string.Join("|", parrValues.Select(v => (v ?? "").Replace("|", " ").Replace("~", " ")));
        }

        static string Records(IEnumerable<string> pobjRecords)
        {
            return string.Join("~", pobjRecords);
        }
    }
}
