/*
 * Supplies the string keys that name the columns of a DGCX contract record, plus the names of two
 * endpoints that search and list those contracts. Each f_ field is a public static string, not a
 * const, so callers read its current value at run time. The string, not the field name, is the
 * key.
 */
using System;
namespace Constants
{
	public class DGCXContractBean
	{
		public static  String f_Id  = "DGCXID";
		public static  String f_SequenceId  = "DGCXSequenceId";
		public static  String f_InstrumentName  = "DGCXInstrument";
		public static  String f_InstrumentId  = "DGCXInstrumentId";
		/// <summary>
		/// The field name and its string differ here: f_Token holds "DGCXOrderbookId", so searching
		/// the strings for "Token" finds nothing. Likewise f_BasePrice and f_ContractDescription
		/// below hold column names unrelated to their field names.
		/// </summary>
		public static  String f_Token  = "DGCXOrderbookId";
		/// <summary>
		/// Strings are used exactly as spelled, including "Identifire", and changing a single
		/// letter changes the key.
		/// </summary>
		public static  String f_UnderlyingAsset  = "DGCXUnderlyingUniqueIdentifire";
		public static  String f_ContractCode  = "DGCXContractIdentifire";
		public static  String f_StrikePrice  = "DGCXIntStrikePrice";
		public static  String f_OptionType   = "DGCXOptionType";
		/// <summary>
		/// Most keys here start with "DGCX", but this one starts with "GB", as do the quotation,
		/// board lot, remarks, four spare field, PQ factor and trading unit keys, so filtering keys
		/// by the "DGCX" prefix skips them.
		/// </summary>
		public static  String f_CommodityAsset  = "GBCommodityAsset";
		public static  String f_CommodityGroup  = "GBCommodityGroup";
		/// <summary>
		/// There are two expiry keys: f_ExpiryDate holds "DGCXIntExpiryDate", while
		/// f_DisplayExpiryDate holds the plain "DGCXExpiryDate".
		/// </summary>
		public static  String f_ExpiryDate   = "DGCXIntExpiryDate";
		public static  String f_DisplayExpiryDate  = "DGCXExpiryDate";
		public static  String f_BasePrice   = "DGCXAdjustedClosingPrice";
		public static  String f_ContractDescription   = "DGCXAditionalInfo";
		public static  String f_QuotationUnit  = "GBQuotationUnit";
		public static  String f_QuotationMetric  = "GBQuotationMetric";
		public static  String f_BoardLot   = "GBBoardLot";
		public static  String f_PriceTick   = "DGCXPriceTick";
		public static  String f_NearMonthContract   = "DGCXNearMonthContract";
		public static  String f_FarMonthContract   = "DGCXFarMonthContract";
		public static  String f_StartDate   = "DGCXContractStartDate";
		public static  String f_EndDate   = "DGCXContractEndDate";
		public static  String f_TenderStartDate   = "DGCXTenderStartDate";
		public static  String f_TenderEndDate   = "DGCXTenderEndDate";
		public static  String f_DeliveryStartDate   = "DGCXDeliveryStartDate";
		public static  String f_DeliveryEndDate   = "DGCXDeliveryEndDate";
		public static  String f_MarginIndicator   = "DGCXMarginIndicator";
		public static  String f_RegularBuyMargin   = "DGCXRegularBuyMargin";
		public static  String f_RegularSellMargin   = "DGCXRegularSellMargin";
		public static  String f_SpecialBuyMargin   = "DGCXSpecialBuyMargin";
		public static  String f_SpecialSellMargin   = "DGCXSpecialSellMargin";
		public static  String f_TenderBuyMargin   = "DGCXTenderBuyMargin";
		public static  String f_TenderSellMargin   = "DGCXTenderSellMargin";
		public static  String f_DeliveryBuyMargin   = "DGCXDeliveryBuyMargin";
		public static  String f_DeliverySellMargin   = "DGCXDeliverySellMargin";
		public static  String f_LimitForAllClient   = "DGCXLimitForAllClient";
		public static  String f_LimitOnlyAllClient   = "DGCXLimitForOnlyAllClient";
		public static  String f_LimitOnlyAllOwn   = "DGCXLimitForOnlyAllOwn";
		public static  String f_LimitPerClient   = "DGCXLimitPerClientAccount";
		public static  String f_LimitPerOwn   = "DGCXLimitPerOwnAccount";
		public static  String f_Deleted   = "DGCXRecordDeleted";
		public static  String f_Remarks   = "GBRemarks";
		public static  String f_CreatedBy   = "DGCXCreatedBy";
		public static  String f_CreatedAt   = "DGCXCreatedAt";
		public static  String f_LastUpdatedBy   = "DGCXLastUpdatedBy";
		public static  String f_LastUpdatedAt   = "DGCXLastUpdatedAt";
		public static  String f_Field1   = "GBField1";
		public static  String f_Field2   = "GBField2";
		public static  String f_Field3   = "GBField3";
		public static  String f_Field4  = "GBField4";
		public static  String f_RowState = "DGCXRowState";
		/// <summary>
		/// This is a fixed literal of 51, not computed from the fields, so adding or removing a key
		/// leaves it unchanged unless it is edited by hand. The two keys declared after it have no
		/// effect on it.
		/// </summary>
		public static int NUMBER_OF_PARAMETERS = 51;
		public static String f_PQFactor  = "GBPQFactor";
		public static String f_TradingUnit  = "GBTradingUnit";

		/// <summary>
		/// Endpoint names carry no leading slash, unlike the URL_ paths in SecuritiesConstants.
		/// </summary>
		public static String SERVLET_NAME_DGCX_CONTRACTS_SEARCH = "DGCXContractsSearch";
	    public static String SERVLET_NAME_GET_DGCX_CONTRACT_DETAILS = "ListDGCXContracts";
	}
}
