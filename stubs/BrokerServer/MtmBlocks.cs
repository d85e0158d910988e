// Stand-in for the broker's server (not part of the product): the MTM blocked users. A user whose
// USFlags hold bit 25 (the Users screen's "Block Trading on MTM Cut-Off") is blocked when the loss
// (P/L + M2M) of its positions on a mark to market setting's exchange, market and product passes
// the setting's cut-off percent of what its warning category names: the value of those positions
// (bought plus sold, ValueBase) or the user's deposits there (MTMDeposit%Base). A block is a
// TradingRight row of the user (TRGType MTM, TRGPermissions N, the setting's id in TRGFIELD1); a
// blocked user's new orders on its exchange and market are refused, but for those that only close
// an open position. UnBlock lets it trade again (TRGPermissions Y), and that setting blocks it no
// more that day.
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Linq;

namespace BrokerServer
{
    public partial class Servlets
    {
        const long MTM_CUT_OFF = 0x2000000;
        static readonly string[] MTM_BLOCK_FIELDS = { "Login Id", "Id", "Back Office Id", "Name", "MTM", "Product", "Exchange", "Market", "USID", "Cut-Off %", "Blocked At" };

        /// <summary>
        /// The user's MTM blocks, after blocking it on each of its settings whose cut-off its loss passes.
        /// </summary>
        List<Dictionary<string, string>> MtmBlocks(Dictionary<string, string> pobjUser)
        {
            long llngFlags;
            List<Dictionary<string, string>> lobjRights = mobjStore.Table("TradingRight");
            if (!long.TryParse(Field(pobjUser, "USFlags"), out llngFlags) || (llngFlags & MTM_CUT_OFF) == 0) return new List<Dictionary<string, string>>();
            Func<Dictionary<string, string>, bool> lobjOwn = r => Field(r, "TRGType") == "MTM" && Field(r, "TRGUSID") == pobjUser["USID"];
            string lstrToday = DateTime.Now.ToString("dd-MMM-yyyy", INVARIANT);
            foreach (Dictionary<string, string> lobjSetting in mobjStore.Table("MTMPercentage").Where(m => string.Equals(Field(m, "USBackOfficeId"), Field(pobjUser, "USBackOfficeId"), StringComparison.OrdinalIgnoreCase)))
            {
                string lstrExchange = Field(lobjSetting, "MTMPExchangeId"), lstrMarket = Field(lobjSetting, "MTMPMarketId"), lstrProduct = Field(lobjSetting, "MTMPSegmentId");
                if (lobjRights.Any(r => lobjOwn(r) && Field(r, "TRGFIELD1") == lobjSetting["MTMPID"] && (Field(r, "TRGPermissions") == "N" || Field(r, "TRGCreatedAt").StartsWith(lstrToday)))) continue;
                List<Dictionary<string, string>> lobjPositions = PositionRows(pobjUser["USID"]).Where(p => (lstrExchange == "" || p["EXCH"] == lstrExchange) && (lstrMarket == "" || p["MKT"] == lstrMarket) && (lstrProduct == "" || p["Intra/CNC Flag"] == (lstrProduct == "2" ? "Y" : "N"))).ToList();
                decimal ldecLoss = -lobjPositions.Sum(p => Number(p["P/L"]) + Number(p["M2M"]));
                // The cut-off is kept as the screen sends it, in hundredths of a hundredth of a percent.
                decimal ldecCutOff = Number(Field(lobjSetting, "MTMPCutOffPercent")) / 10000, ldecBase = Field(lobjSetting, "MTMPWarningCategory") == "1"
                    ? mobjStore.Table("UserDeposit").Where(d => Field(d, "UDUSID") == pobjUser["USID"] && (lstrExchange == "" || Field(d, "UDExchange") == lstrExchange) && (lstrMarket == "" || Field(d, "UDMarket") == lstrMarket)).Sum(d => Number(Field(d, "UDDeposit")))
                    : lobjPositions.Sum(p => Number(p["B. Val"]) + Number(p["S. Val"]));
                if (ldecCutOff <= 0 || ldecLoss * 100 <= ldecCutOff * ldecBase) continue;
                Dictionary<string, string> lobjBlock = Store.NewRow();
                lobjBlock["TRGID"] = mobjStore.NextId("TradingRight", "TRGID").ToString();
                lobjBlock["TRGType"] = "MTM";
                lobjBlock["TRGUSID"] = pobjUser["USID"];
                lobjBlock["TRGExchange"] = lstrExchange;
                lobjBlock["TRGMarket"] = lstrMarket;
                lobjBlock["TRGSegment"] = lstrProduct;
                lobjBlock["TRGPermissions"] = "N";
                lobjBlock["TRGFIELD1"] = lobjSetting["MTMPID"];
                lobjBlock["TRGFIELD2"] = Text(Math.Round(-ldecLoss, 2));
                lobjBlock["TRGCreatedAt"] = Now();
                lobjRights.Add(lobjBlock);
                mobjStore.Save();
            }
            return lobjRights.Where(r => lobjOwn(r) && Field(r, "TRGPermissions") == "N").ToList();
        }

        /// <summary>
        /// Why a blocked user's new order may not stand, or null: it is blocked on the contract's
        /// exchange and market, and the order does not only close its open position.
        /// </summary>
        string MtmRefusal(Dictionary<string, string> pobjUser, Dictionary<string, string> pobjContract, string pstrSide, decimal pdecVolume)
        {
            if (!MtmBlocks(pobjUser).Any(b => (Field(b, "TRGExchange") == "" || Field(b, "TRGExchange") == pobjContract["Exchange"]) && (Field(b, "TRGMarket") == "" || Field(b, "TRGMarket") == pobjContract["Market"]))) return null;
            decimal ldecOpen = PositionRows(pobjUser["USID"]).Where(p => p["Token"] == pobjContract["Token"] && p["EXCH"] == pobjContract["Exchange"]).Sum(p => Number(p["C/F Qty"]));
            return (pstrSide == "1" ? -ldecOpen : ldecOpen) >= pdecVolume ? null : "Trading is blocked: the MTM loss passed the cut-off";
        }

        /// <summary>
        /// ListMtmBlockUsers: the blocked users (the caller alone for a trader) in the columns the
        /// screen reads: the block's id in 1, back office id in 2, exchange and market names in 6
        /// and 7, USID in 8.
        /// </summary>
        string ListMtmBlockUsers(Dictionary<string, string> pobjUser, bool pblnAdmin)
        {
            List<Dictionary<string, string>> lobjRows = new List<Dictionary<string, string>>();
            foreach (Dictionary<string, string> lobjUser in mobjStore.Table("User").Where(u => pblnAdmin || u == pobjUser).ToList())
                foreach (Dictionary<string, string> lobjBlock in MtmBlocks(lobjUser))
                {
                    int lintExchange, lintMarket;
                    int.TryParse(Field(lobjBlock, "TRGExchange"), out lintExchange);
                    int.TryParse(Field(lobjBlock, "TRGMarket"), out lintMarket);
                    Dictionary<string, string> lobjRow = Store.NewRow();
                    lobjRow["Login Id"] = Field(lobjUser, "USLoginId");
                    lobjRow["Id"] = lobjBlock["TRGID"];
                    lobjRow["Back Office Id"] = Field(lobjUser, "USBackOfficeId");
                    lobjRow["Name"] = (Field(lobjUser, "USFirstName") + " " + Field(lobjUser, "USLastName")).Trim();
                    lobjRow["MTM"] = Field(lobjBlock, "TRGFIELD2");
                    lobjRow["Product"] = Field(lobjBlock, "TRGSegment") == "1" ? "IntraDay" : Field(lobjBlock, "TRGSegment") == "2" ? "Delivery" : "";
                    lobjRow["Exchange"] = lintExchange > 0 && lintExchange < EXCHANGE_NAMES.Length ? EXCHANGE_NAMES[lintExchange] : "";
                    lobjRow["Market"] = lintMarket > 0 && lintMarket < MARKET_NAMES.Length ? MARKET_NAMES[lintMarket] : "";
                    lobjRow["USID"] = lobjUser["USID"];
                    lobjRow["Cut-Off %"] = Text(Number(Field(mobjStore.Table("MTMPercentage").FirstOrDefault(m => Field(m, "MTMPID") == Field(lobjBlock, "TRGFIELD1")) ?? Store.NewRow(), "MTMPCutOffPercent")) / 10000);
                    lobjRow["Blocked At"] = Field(lobjBlock, "TRGCreatedAt");
                    lobjRows.Add(lobjRow);
                }
            return BrokerServer.Answer.Table("", MTM_BLOCK_FIELDS, lobjRows);
        }

        /// <summary>
        /// DeleteMtmTradingRight: the posted blocks (TRGID, comma separated) let their users trade again.
        /// </summary>
        string UnblockMtm(bool pblnAdmin, NameValueCollection pobjParameters)
        {
            if (!pblnAdmin) return BrokerServer.Answer.Failure("Only an administrator may unblock users");
            HashSet<string> lobjIds = new HashSet<string>((pobjParameters["TRGID"] ?? "").Split(',').Select(s => s.Trim()));
            List<Dictionary<string, string>> lobjBlocks = mobjStore.Table("TradingRight").Where(r => Field(r, "TRGType") == "MTM" && Field(r, "TRGPermissions") == "N" && lobjIds.Contains(Field(r, "TRGID"))).ToList();
            if (lobjBlocks.Count == 0) return BrokerServer.Answer.Failure("Blocked user " + pobjParameters["TRGID"] + " not found");
            foreach (Dictionary<string, string> lobjBlock in lobjBlocks)
            {
                lobjBlock["TRGPermissions"] = "Y";
                lobjBlock["TRGLastUpdatedAt"] = Now();
            }
            mobjStore.Save();
            return BrokerServer.Answer.Success(lobjBlocks.Count + " user(s) unblocked");
        }

        /// <summary>
        /// MTMSquareOffNew: for each posted record (OEUSID{i}, OEDestination{i}, OEMarket{i}; an
        /// exchange or market of none or 0 is all), the user's open positions there are squared off.
        /// </summary>
        string MtmSquareOff(Dictionary<string, string> pobjUser, bool pblnAdmin, NameValueCollection pobjParameters)
        {
            int lintRecords;
            int.TryParse(pobjParameters["NUMBEROFRECORDS"], out lintRecords);
            List<string> lobjDone = new List<string>();
            for (int lintRecord = 0; lintRecord < lintRecords; lintRecord++)
            {
                string lstrExchange = (pobjParameters["OEDestination" + lintRecord] ?? "").Trim(), lstrMarket = (pobjParameters["OEMarket" + lintRecord] ?? "").Trim();
                NameValueCollection lobjPosted = new NameValueCollection(StringComparer.OrdinalIgnoreCase);
                lobjPosted["USID"] = pobjParameters["OEUSID" + lintRecord];
                if (string.IsNullOrEmpty(lobjPosted["USID"])) continue;
                foreach (string lstrPosition in Positions(pobjUser, pblnAdmin, lobjPosted).Where(p => Number(p["C/F Qty"]) != 0 && (Number(lstrExchange) <= 0 || p["EXCH"] == lstrExchange) && (Number(lstrMarket) <= 0 || p["MKT"] == lstrMarket)).Select(p => p["CMP Identifier"]).Distinct().ToList())
                {
                    lobjPosted["CMP Identifier"] = lstrPosition;
                    lobjDone.Add(SquareOff(pobjUser, pblnAdmin, lobjPosted).Split('|')[1]);
                }
            }
            return lobjDone.Count == 0 ? BrokerServer.Answer.Failure("No Open Net Positions for SquareOff") : BrokerServer.Answer.Success(string.Join("; ", lobjDone));
        }
    }
}
