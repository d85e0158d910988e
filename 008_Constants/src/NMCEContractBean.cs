/*
 * Maps the fields of a contract record to key strings that start with "NM", together with two
 * servlet names and a parameter count, all as public static fields of one class. A field name and
 * its text can differ: f_DecimAllocator holds "NMDecimalLocator" and f_DispalyExpiryDate holds
 * "NMDisplayExpiryDate", so code must use either the field or the exact text.
 */
namespace Constants
{
    public class NMCEContractBean
    {

        #region NMCEContract

        public static string f_Id = "NMID";

        public static string f_SequenceId = "NMSequenceId";

        public static string f_InstrumentType = "NMInstrumentType";

        public static string f_ProductId = "NMProductId";

        public static string f_ProductType = "NMProductType";

        public static string f_ProductCode = "NMProductCode";

        public static string f_AssetId = "NMAssetId";

        public static string f_AssetCode = "NMAssetCode";

        public static string f_AssetType = "NMAssetType";

        public static string f_ScriptId = "NMScriptId";

        public static string f_Token = "NMToken";

        public static string f_SeriesType = "NMSeriesType";

        public static string f_SeriesName = "NMSeriesName";

        public static string f_Multiplier = "NMMultiplier";

        public static string f_MarketLot = "NMMarketLot";

        public static string f_CeilingDepth = "NMCeilingDepth";

        public static string f_CallPut = "NMCallPut";

        public static string f_OptionStyle = "NMOptionStyle";

        public static string f_StrikePrice = "NMStrikePrice";

        public static string f_NearMonthSeriesId = "NMNearMonthSeriesId";

        public static string f_FarMonthSeriesId = "NMFarMonthSeriesId";

        public static string f_StartDate = "NMStartDate";

        public static string f_ExpiryDate = "NMExpiryDate";

        public static string f_DispalyExpiryDate = "NMDisplayExpiryDate";

        public static string f_ContractMonth = "NMContractMonth";

        public static string f_DecimAllocator = "NMDecimalLocator";

        public static string f_SeriesCode = "NMSeriesCode";

        public static string f_SettlementType = "NMSettlementType";

        public static string f_PqFactor = "NMPQFactor";

        public static string f_TickSize = "NMTickSize";

        public static string f_CreatedBy = "NMCreatedBy";

        public static string f_CreatedAt = "NMCreatedAt";

        public static string f_LastUpdatedBy = "NMLastUpdatedBy";

        public static string f_LastUpdatedAt = "NMLastUpdatedAt";

        /// <summary>
        /// Unlike the NCDEX class, these keys use mixed case ("NMField1", "NMRowState"), and string
        /// comparison is case-sensitive.
        /// </summary>
        public static string f_Field1 = "NMField1";

        public static string f_Field2 = "NMField2";

        public static string f_Field3 = "NMField3";

        public static string f_Field4 = "NMField4";

        public static string f_RowState = "NMRowState";

        /// <summary>
        /// This is a plain literal, not derived from the fields. There are 39 f_ names above, and
        /// 38 is the count up to and including f_Field4, which leaves f_RowState out. Adding or
        /// removing an f_ field does not change this value.
        /// </summary>
        public static int NUMBER_OF_PARAMETERS = 38;

        public static string SERVLET_NAME_NMCE_CONTRACTS_SEARCH = "NMCEContractsSearch";

        /// <summary>
        /// The text "ListNMCEContracts" is held in a field named for contract details; a comparison
        /// sees the text, not the field name.
        /// </summary>
        public static string SERVLET_NAME_GET_NMCE_CONTRACT_DETAILS = "ListNMCEContracts";

        #endregion


    }
}
