/*
 * Holds the string keys for an MCX currency contract record, most with the MCC prefix, plus a
 * parameter count and two servlet names. Nothing here is computed. Callers read these static
 * strings so that each field name is spelled in one place.
 */
namespace Constants
{
    public class MCXCurrencyContractBean
    {
        /// <summary>
        /// Each f_ constant is the key text for one field. A caller reads or writes a value by
        /// passing this string, so changing a string here changes what every caller asks for.
        /// </summary>
        public static string f_Id = "MCCID";
        public static string f_Token = "MCCToken";
        public static string f_InstrumentType = "MCCInstrumentName";
        /// <summary>
        /// f_Symbol holds the same text as f_ContractCode, so both reach the same field. Editing
        /// one of these strings leaves the other unchanged.
        /// </summary>
        public static string f_Symbol = "MCCContractCode";
        public static string f_ExpiryDate = "MCCExpiryDate";
        public static string f_DisplayExpiryDate = "DisplayExpiryDate";
        public static string f_StrikePrice = "MCCStrikePrice";
        public static string f_OptionType = "MCCOptionType";
        public static string f_UnderlyingAsset = "MCCUnderlyingAsset";
        public static string f_ContractCode = "MCCContractCode";
        public static string f_BasePrice = "MCCBasePrice";
        public static string f_ContractDescription = "MCCContractDescription";
        public static string f_QuotationUnit = "MCCQuotationUnit";
        public static string f_QuotationMetric = "MCCQuotationMetric";
        public static string f_BoardLot = "MCCBoardLot";
        public static string f_PriceTick = "MCCPriceTick";
        public static string f_NearMonthContract = "MCCNearMonthContract";
        public static string f_FarMonthContract = "MCCFarMonthContract";
        public static string f_StartDate = "MCCStartDate";
        public static string f_EndDate = "MCCEndDate";
        public static string f_TenderStartDate = "MCCTenderStartDate";
        public static string f_TenderEndDate = "MCCTenderEndDate";
        public static string f_DeliveryStartDate = "MCCDeliveryStartDate";
        public static string f_DeliveryEndDate = "MCCDeliveryEndDate";
        public static string f_MarginIndicator = "MCCMarginIndicator";
        public static string f_RegularBuyMargin = "MCCRegularBuyMargin";
        public static string f_RegularSellMargin = "MCCRegularSellMargin";
        public static string f_SpecialBuyMargin = "MCSpecialBuyMargin";
        public static string f_SpecialSellMargin = "MCSpecialSellMargin";
        public static string f_TenderBuyMargin = "MCCTenderBuyMargin";
        public static string f_TenderSellMargin = "MCCTenderSellMargin";
        public static string f_DeliveryBuyMargin = "MCCDeliveryBuyMargin";
        public static string f_DeliverySellMargin = "MCCDeliverySellMargin";
        public static string f_LimitForAllClient = "MCCLimitForAllClient";
        public static string f_LimitOnlyAllClient = "MCCLimitOnlyAllClient";
        public static string f_LimitOnlyAllOwn = "MCCLimitOnlyAllOwn";
        public static string f_LimitPerClient = "MCCLimitPerClient";
        public static string f_LimitPerOwn = "MCCLimitPerOwn";
        public static string f_Deleted = "MCCDeleted";
        public static string f_Remarks = "MCCRemarks";
        public static string f_CreatedBy = "MCCCreatedBy";
        public static string f_CreatedAt = "MCCCreatedAt";
        public static string f_LastUpdatedBy = "MCCLastUpdatedBy";
        public static string f_LastUpdatedAt = "MCCLastUpdatedAt";
        /// <summary>
        /// The four numbered generic fields and f_RowState also appear in every other bean class
        /// alongside this one, each under that class's own prefix.
        /// </summary>
        public static string f_Field1 = "MCCField1";
        public static string f_Field2 = "MCCField2";
        public static string f_Field3 = "MCCField3";
        public static string f_Field4 = "MCCField4";
        public static string f_RowState = "MCCRowState";
        /// <summary>
        /// 51 equals the count of f_ keys in this class: the 49 declared above plus f_PQFactor and
        /// f_TradingUnit below. Adding or removing a key means changing this number to keep it in
        /// step.
        /// </summary>
        public static int NUMBER_OF_PARAMETERS = 51;
        public static string f_PQFactor = "MCCPQFactor";
        public static string f_TradingUnit = "MCCTradingUnit";
        /// <summary>
        /// These two SERVLET_ strings are request names, not field keys: one is for searching
        /// contracts and one is for fetching contract details.
        /// </summary>
        public static string SERVLET_NAME_MCX_CURRENCY_CONTRACTS_SEARCH = "MCXCurrencyContractsSearch";
        public static string SERVLET_NAME_GET_MCX_CURRENCY_CONTRACT_DETAILS = "ListMCXCurrencyContracts";
    }
}
