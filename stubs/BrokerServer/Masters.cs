// Stand-in for the broker's server (not part of the product): the masters it hands out, made from
// its Contract table. Equities (market 1) of ZALVITRO (exchange 1) and NSE (2) become Securities
// rows, one per symbol and series; NSE derivatives (2, 2) Contracts rows; ZALVITRO derivatives
// (1, 2) ZALVITROContracts rows; commodities (market 3) of NCDEX (3), NMCE (4), MCX (5) and GBOT (6) the rows
// of their tables; currency contracts (market 4) ZALVITROCurrencyContracts and
// NSECurrencyContracts rows, strikes times 10000 and ticks times 10^7, in the order of the delta records
// (id and sequence id first). Ids are the tokens (the terminal keys a scrip by its id), sequence
// ids the rows' positions; prices and ticks are in paise, expiries seconds from 1 Jan 1970 (UTC) with
// the display form "dd MMM yyyy"; its StarMFContracts rows go into the table of that name. Masters.zip
// holds these rows in a Masters.db of the schema 022_Utilities/src/Masters.sql; DeltaDownload
// answers the rows past the sequence ids posted, comma separated in the column order below.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Globalization;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text;
using Mono.Data.Sqlite;

namespace BrokerServer
{
    public static class Masters
    {
        static readonly CultureInfo INVARIANT = CultureInfo.InvariantCulture;

        /// <summary>
        /// The tables in the order of the DeltaDownload answer, with the names their sequence ids
        /// are posted under, and the columns the stand-in fills (none for the tables it leaves empty).
        /// </summary>
        public static readonly string[][] TABLES =
        {
            new[] { "Securities", "sqlitesecuritiesid", "SCID", "SCSymbol", "SCSeries", "SCCompanyName", "BSCScripCode", "NSCToken", "BSCBoardLot", "NSCBoardLotQuantity", "BSCTickSize", "NSCTickSize", "BSCScriptId", "BSCScriptName", "BSCGroupName", "SCSequenceId" },
            new[] { "Contracts", "sqlitecontractsid", "NCNID", "NCNToken", "NCNInstrumentName", "NCNSymbol", "NCNExpiryDate", "DisplayExpiryDate", "NCNStrikePrice", "NCNOptionType", "NCNBoardLotQuantity", "NCNTickSize", "NCNName", "NCNExerciseStartDate", "NCNExerciseEndDate", "NCNSCID", "NCNSequenceId" },
            new[] { "NCDEXContracts", "sqliteNCDEXcontractsid", "NCDID", "NCDToken", "NCDInstrumentName", "NCDSymbol", "NCDExpiryDate", "NCDDisplayExpiryDate", "NCDStrikePrice", "NCDOptionType", "NCDBoardLotQuantity", "NCDTickSize", "NCDName", "NCDSequenceId" },
            new[] { "NMCEContracts", "sqliteNMCEcontractsid", "NMID", "NMToken", "NMInstrumentType", "NMAssetCode", "NMExpiryDate", "NMDisplayExpiryDate", "NMStrikePrice", "NMOptionStyle", "NMMarketLot", "NMTickSize", "NMSeriesCode", "NMSequenceId" },
            new[] { "MCXContracts", "sqliteMCXcontractsid", "MCID", "MCToken", "MCInstrumentName", "MCContractCode", "MCExpiryDate", "MCDisplayExpiryDate", "MCStrikePrice", "MCOptionType", "MCBoardLot", "MCPriceTick", "MCContractDescription", "MCSequenceId" },
            new[] { "ZALVITROContracts", "sqliteBsecontractsid", "BCNID", "BCNToken", "BCNInstrumentType", "BCNProductType", "BCNAssetCode", "BCNExpiryDate", "BCNDisplayExpiryDate", "BCNContractMonth", "BCNStrikePrice", "BCNCallPut", "BCNOptionStyle", "BCNStartDate", "BCNMarketLot", "BCNCeilingDepth", "BCNSeriesName", "BCNSeriesCode", "BCNPQFactor", "BCNTradingUnit", "BCNTickSize", "BCNSequenceId" },
            new[] { "ZALVITROCurrencyContracts", "sqliteZalvitroCurrencyContractsid", "BCCID", "BCCSequenceId", "BCCToken", "BCCInstrumentType", "BCCProductType", "BCCAssetCode", "BCCExpiryDate", "BCCDisplayExpiryDate", "BCCContractMonth", "BCCStrikePrice", "BCCCallPut", "BCCOptionStyle", "BCCStartDate", "BCCMarketLot", "BCCCeilingDepth", "BCCSeriesName", "BCCSeriesCode", "BCCPQFactor", "BCCExpirationTime", "BCCTickSize" },
            new[] { "NSECurrencyContracts", "sqliteNseCurrencyContractsid", "NCCID", "NCCSequenceId", "NCCContractToken", "NCCInstrument", "NCCSymbol", "NCCExpiryDate", "NCCDisplayExpiryDate", "NCCStrikePrice", "NCCOptionType", "NCCBoardLotQty", "NCCTickSize", "NCCExerciseStartDate", "NCCExerciseEndDate" },
            new[] { "GBOTContracts", "sqliteGBOTContractsid", "GBID", "GBSequenceId", "GBInstrumentName", "GBToken", "GBUnderlyingAsset", "GBContractCode", "GBStrikePrice", "GBOptionType", "GBExpiryDate", "GBDisplayExpiryDate", "GBContractDescription", "GBQuotationUnit", "GBQuotationMetric", "GBBoardLot", "GBPriceTick" },
            new[] { "MCXCurrencyContracts", "sqliteMCXCurrencyContractsid" },
            new[] { "NTACurrencyContracts", "sqliteNTACurrencyContractsid" },
        };

        /// <summary>
        /// The masters rows of the contracts, by table name, each row's fields in TABLES order.
        /// </summary>
        public static Dictionary<string, List<string[]>> Rows(Store pobjStore)
        {
            Dictionary<string, List<string[]>> lobjTables = TABLES.ToDictionary(t => t[0], t => new List<string[]>(), StringComparer.OrdinalIgnoreCase);
            List<Dictionary<string, string>> lobjContracts = pobjStore.Table("Contract");
            List<string[]> lobjSecurities = lobjTables["Securities"];
            foreach (Dictionary<string, string> lobjEquity in lobjContracts.Where(c => Field(c, "Market") == "1" && (Field(c, "Exchange") == "1" || Field(c, "Exchange") == "2")))
            {
                string[] larrRow = lobjSecurities.FirstOrDefault(r => r[1] == Field(lobjEquity, "Symbol") && r[2] == Field(lobjEquity, "Series"));
                if (larrRow == null)
                {
                    string lstrId = (lobjSecurities.Count + 1).ToString();
                    larrRow = new[] { Field(lobjEquity, "Token"), Field(lobjEquity, "Symbol"), Field(lobjEquity, "Series"), Field(lobjEquity, "Symbol"), "0", "0", "0", "0", "0", "0", "", "", "", lstrId };
                    lobjSecurities.Add(larrRow);
                }
                bool lblnZalvitro = Field(lobjEquity, "Exchange") == "1";
                larrRow[lblnZalvitro ? 4 : 5] = Field(lobjEquity, "Token");
                larrRow[lblnZalvitro ? 6 : 7] = Field(lobjEquity, "LotSize");
                larrRow[lblnZalvitro ? 8 : 9] = Paise(Field(lobjEquity, "TickSize"));
                if (lblnZalvitro) { larrRow[10] = Field(lobjEquity, "Token"); larrRow[11] = Field(lobjEquity, "Symbol"); larrRow[12] = Field(lobjEquity, "Group"); }
            }
            foreach (Dictionary<string, string> lobjContract in lobjContracts.Where(c => Field(c, "Market") == "2"))
            {
                DateTime ldtExpiry;
                DateTime.TryParse(Field(lobjContract, "ExpiryDate"), INVARIANT, DateTimeStyles.AssumeUniversal | DateTimeStyles.AdjustToUniversal, out ldtExpiry);
                string lstrExpiry = ((long)(ldtExpiry - new DateTime(1970, 1, 1)).TotalSeconds).ToString(), lstrDisplay = ldtExpiry.ToString("dd MMM yyyy", INVARIANT);
                string lstrSymbol = Field(lobjContract, "Symbol"), lstrOption = Field(lobjContract, "OptionType");
                if (Field(lobjContract, "Exchange") == "2")
                {
                    List<string[]> lobjRows = lobjTables["Contracts"];
                    string lstrId = (lobjRows.Count + 1).ToString();
                    string[] larrSecurity = lobjSecurities.FirstOrDefault(r => r[1] == lstrSymbol);
                    lobjRows.Add(new[] { Field(lobjContract, "Token"), Field(lobjContract, "Token"), Field(lobjContract, "InstrumentName"), lstrSymbol, lstrExpiry, lstrDisplay, Paise(Field(lobjContract, "StrikePrice")), lstrOption, Field(lobjContract, "LotSize"), Paise(Field(lobjContract, "TickSize")), lstrSymbol, "0", "0", larrSecurity == null ? "0" : larrSecurity[0], lstrId });
                }
                else if (Field(lobjContract, "Exchange") == "1")
                {
                    List<string[]> lobjRows = lobjTables["ZALVITROContracts"];
                    string lstrId = (lobjRows.Count + 1).ToString();
                    string lstrMonth = ldtExpiry.ToString("MMM", INVARIANT).ToUpperInvariant();
                    lobjRows.Add(new[] { Field(lobjContract, "Token"), Field(lobjContract, "Token"), Field(lobjContract, "InstrumentName"), Field(lobjContract, "ProductType"), lstrSymbol, lstrExpiry, lstrDisplay, lstrMonth, Paise(Field(lobjContract, "StrikePrice")), lstrOption, lstrOption, "0", Field(lobjContract, "LotSize"), "0", lstrSymbol + ldtExpiry.ToString("yy", INVARIANT) + lstrMonth + Field(lobjContract, "Series"), Field(lobjContract, "Token"), "1", "1", Paise(Field(lobjContract, "TickSize")), lstrId });
                }
            }
            // Commodities (market 3) of NCDEX (3), NMCE (4) and MCX (5): their tables share one column order.
            foreach (Dictionary<string, string> lobjContract in lobjContracts.Where(c => Field(c, "Market") == "3"))
            {
                string lstrTable = Field(lobjContract, "Exchange") == "3" ? "NCDEXContracts" : Field(lobjContract, "Exchange") == "4" ? "NMCEContracts" : Field(lobjContract, "Exchange") == "5" ? "MCXContracts" : Field(lobjContract, "Exchange") == "6" ? "GBOTContracts" : null;
                if (lstrTable == null) continue;
                DateTime ldtExpiry;
                DateTime.TryParse(Field(lobjContract, "ExpiryDate"), INVARIANT, DateTimeStyles.AssumeUniversal | DateTimeStyles.AdjustToUniversal, out ldtExpiry);
                List<string[]> lobjRows = lobjTables[lstrTable];
                // GBOT (6) in the order of its delta records: id, sequence id, instrument, token, underlying, contract code...
                if (lstrTable == "GBOTContracts")
                {
                    lobjRows.Add(new[] { Field(lobjContract, "Token"), (lobjRows.Count + 1).ToString(), Field(lobjContract, "InstrumentName"), Field(lobjContract, "Token"), "0", Field(lobjContract, "Symbol"), Paise(Field(lobjContract, "StrikePrice")), Field(lobjContract, "OptionType"), ((long)(ldtExpiry - new DateTime(1970, 1, 1)).TotalSeconds).ToString(), ldtExpiry.ToString("dd MMM yyyy", INVARIANT), Field(lobjContract, "Symbol"), "", "", Field(lobjContract, "LotSize"), Paise(Field(lobjContract, "TickSize")) });
                    continue;
                }
                lobjRows.Add(new[] { Field(lobjContract, "Token"), Field(lobjContract, "Token"), Field(lobjContract, "InstrumentName"), Field(lobjContract, "Symbol"), ((long)(ldtExpiry - new DateTime(1970, 1, 1)).TotalSeconds).ToString(), ldtExpiry.ToString("dd MMM yyyy", INVARIANT), Paise(Field(lobjContract, "StrikePrice")), Field(lobjContract, "OptionType"), Field(lobjContract, "LotSize"), Paise(Field(lobjContract, "TickSize")), Field(lobjContract, "Symbol"), (lobjRows.Count + 1).ToString() });
            }
            foreach (Dictionary<string, string> lobjContract in lobjContracts.Where(c => Field(c, "Market") == "4"))
            {
                DateTime ldtExpiry;
                DateTime.TryParse(Field(lobjContract, "ExpiryDate"), INVARIANT, DateTimeStyles.AssumeUniversal | DateTimeStyles.AdjustToUniversal, out ldtExpiry);
                string lstrExpiry = ((long)(ldtExpiry - new DateTime(1970, 1, 1)).TotalSeconds).ToString(), lstrDisplay = ldtExpiry.ToString("dd MMM yyyy", INVARIANT);
                string lstrSymbol = Field(lobjContract, "Symbol"), lstrOption = Field(lobjContract, "OptionType"), lstrToken = Field(lobjContract, "Token");
                string lstrStrike = Scaled(Field(lobjContract, "StrikePrice"), 10000), lstrTick = Scaled(Field(lobjContract, "TickSize"), 10000000), lstrLot = Field(lobjContract, "LotSize");
                bool lblnZalvitro = Field(lobjContract, "Exchange") == "1";
                List<string[]> lobjRows = lobjTables[lblnZalvitro ? "ZALVITROCurrencyContracts" : "NSECurrencyContracts"];
                string lstrId = (lobjRows.Count + 1).ToString(), lstrMonth = ldtExpiry.ToString("MMM", INVARIANT).ToUpperInvariant();
                lobjRows.Add(lblnZalvitro
                    ? new[] { lstrToken, lstrId, lstrToken, Field(lobjContract, "InstrumentName"), Field(lobjContract, "ProductType"), lstrSymbol, lstrExpiry, lstrDisplay, lstrMonth, lstrStrike, lstrOption, lstrOption, "0", lstrLot, "0", lstrSymbol + ldtExpiry.ToString("yy", INVARIANT) + lstrMonth + Field(lobjContract, "Series"), lstrToken, "1", lstrExpiry, lstrTick }
                    : new[] { lstrToken, lstrId, lstrToken, Field(lobjContract, "InstrumentName"), lstrSymbol, lstrExpiry, lstrDisplay, lstrStrike, lstrOption, lstrLot, lstrTick, "0", "0" });
            }
            return lobjTables;
        }

        /// <summary>
        /// Masters.zip: one entry Masters.db, the schema file run on an empty database and the rows
        /// inserted with parameters.
        /// </summary>
        public static byte[] Zip(Store pobjStore, string pstrSchemaFile)
        {
            string lstrDb = Path.Combine(Path.GetTempPath(), "Masters" + Guid.NewGuid().ToString("N") + ".db");
            try
            {
                using (SqliteConnection lobjConnection = new SqliteConnection("Data Source=" + lstrDb))
                {
                    lobjConnection.Open();
                    using (SqliteCommand lobjSchema = new SqliteCommand(File.ReadAllText(pstrSchemaFile), lobjConnection)) lobjSchema.ExecuteNonQuery();
                    using (SqliteTransaction lobjTransaction = lobjConnection.BeginTransaction())
                    {
                        Dictionary<string, List<string[]>> lobjTables = Rows(pobjStore);
                        foreach (string[] larrTable in TABLES.Where(t => t.Length > 2))
                        {
                            string[] larrColumns = larrTable.Skip(2).ToArray();
                            foreach (string[] larrRow in lobjTables[larrTable[0]])
                                using (SqliteCommand lobjInsert = new SqliteCommand("INSERT INTO " + larrTable[0] + " (" + string.Join(",", larrColumns) + ") VALUES (" + string.Join(",", larrColumns.Select((c, i) => "@p" + i)) + ")", lobjConnection, lobjTransaction))
                                {
                                    for (int i = 0; i < larrRow.Length; i++) lobjInsert.Parameters.AddWithValue("@p" + i, larrRow[i]);
                                    lobjInsert.ExecuteNonQuery();
                                }
                        }
                        foreach (Dictionary<string, string> lobjScheme in pobjStore.Table("StarMFContracts"))
                            using (SqliteCommand lobjInsert = new SqliteCommand("INSERT INTO StarMFContracts (" + string.Join(",", lobjScheme.Keys) + ") VALUES (" + string.Join(",", lobjScheme.Keys.Select((c, i) => "@p" + i)) + ")", lobjConnection, lobjTransaction))
                            {
                                foreach (string lstrValue in lobjScheme.Values) lobjInsert.Parameters.AddWithValue("@p" + lobjInsert.Parameters.Count, lstrValue);
                                lobjInsert.ExecuteNonQuery();
                            }
                        lobjTransaction.Commit();
                    }
                }
                using (MemoryStream lobjZip = new MemoryStream())
                {
                    using (ZipArchive lobjArchive = new ZipArchive(lobjZip, ZipArchiveMode.Create, true))
                    using (Stream lobjEntry = lobjArchive.CreateEntry("Masters.db").Open())
                    using (FileStream lobjFile = File.OpenRead(lstrDb))
                        lobjFile.CopyTo(lobjEntry);
                    return lobjZip.ToArray();
                }
            }
            finally
            {
                File.Delete(lstrDb);
            }
        }

        /// <summary>
        /// "0|msg|n per table" and then, table after table, the rows whose sequence id (its column
        /// ending in SequenceId) is past the one posted for the table.
        /// </summary>
        public static string Delta(Store pobjStore, NameValueCollection pobjParameters)
        {
            Dictionary<string, List<string[]>> lobjTables = Rows(pobjStore);
            List<string> lobjCounts = new List<string>(), lobjRecords = new List<string>();
            foreach (string[] larrTable in TABLES)
            {
                int lintSequence = Array.FindIndex(larrTable, c => c.EndsWith("SequenceId")) - 2;
                long llngPresent;
                long.TryParse(pobjParameters[larrTable[1]], out llngPresent);
                List<string[]> lobjNew = lobjTables[larrTable[0]].Where(r => long.Parse(r[lintSequence]) > llngPresent).ToList();
                lobjCounts.Add(lobjNew.Count.ToString());
                lobjRecords.AddRange(lobjNew.Select(r => string.Join(",", r.Select(v => v.Replace(",", " ").Replace("~", " ")))));
            }
            return "0|" + lobjRecords.Count + " records|" + string.Join("|", lobjCounts) + string.Concat(lobjRecords.Select(r => "~" + r));
        }

        static string Paise(string pstrValue)
        {
            return Scaled(pstrValue, 100);
        }

        static string Scaled(string pstrValue, decimal pdecFactor)
        {
            decimal ldecValue;
            return decimal.TryParse(pstrValue, NumberStyles.Float, INVARIANT, out ldecValue) ? Math.Round(ldecValue * pdecFactor).ToString(INVARIANT) : "0";
        }

        static string Field(Dictionary<string, string> pobjRow, string pstrName)
        {
            string lstrValue;
            return pobjRow.TryGetValue(pstrName, out lstrValue) && lstrValue != null ? lstrValue : "";
        }
    }
}
