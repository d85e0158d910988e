/*
 * Supplies the key strings for an MCX contract record, each value MC plus a column part, together
 * with a parameter count and the names of the search and list servlets. The keys cover contract
 * identity, the underlying and commodity grouping, expiry and price data, the trading, tender and
 * delivery date windows, buy and sell margins of four kinds, client and own limits, and the audit
 * and spare columns. Every member is a public static field that is not readonly, so code elsewhere
 * can change a value, and all later readers see the change.
 */
namespace Constants
{
	/// <summary> 
	/// DESCRIPTION		:	MCXCONTRACT Bean class.	 
	/// </summary>
	public class MCXContractBean 
	{
		public static string f_Id               	   		 = "MCID";
		public static string f_SequenceId                = "MCSequenceId";
		public static string f_InstrumentName		       = "MCInstrumentName";
		public static string f_InstrumentId             = "MCInstrumentId";
		public static string f_Token	      			     = "MCToken";
		public static string f_UnderlyingAsset		       = "MCUnderlyingAsset";
		public static string f_ContractCode				       = "MCContractCode";
		public static string f_StrikePrice				       = "MCStrikePrice";
		public static string f_OptionType				       = "MCOptionType";
		public static string f_CommodityAsset			       = "MCCommodityAsset";
		public static string f_CommodityGroup			       = "MCCommodityGroup";
		public static string f_ExpiryDate					       = "MCExpiryDate";
		public static string f_DisplayExpiryDate	      = "MCDisplayExpiryDate";
		public static string f_BasePrice					       =	"MCBasePrice";	
		public static string f_ContractDescription		   = "MCContractDescription";
		public static string f_QuotationUnit	           = "MCQuotationUnit";
		public static string f_QuotationMetric	         = "MCQuotationMetric";
		public static string f_BoardLot					         = "MCBoardLot";
		public static string f_PriceTick						     =	"MCPriceTick";
		public static string f_NearMonthContract	       = "MCNearMonthContract";
		public static string f_FarMonthContract	         =	"MCFarMonthContract";
		public static string f_StartDate					       = "MCStartDate";
		public static string f_EndDate						       = "MCEndDate";
		public static string f_TenderStartDate	         = "MCTenderStartDate";
		public static string f_TenderEndDate	           = "MCTenderEndDate";
		public static string f_DeliveryStartDate	       = "MCDeliveryStartDate";
		public static string f_DeliveryEndDate	         = "MCDeliveryEndDate";
		public static string f_MarginIndicator	         = "MCMarginIndicator";
		/// <summary>
		/// Margins come in four pairs, regular, special, tender and delivery, and each pair has a
		/// buy key and a sell key.
		/// </summary>
		public static string f_RegularBuyMargin	         = "MCRegularBuyMargin";
		public static string f_RegularSellMargin	       = "MCRegularSellMargin";
		public static string f_SpecialBuyMargin	         = "MCSpecialBuyMargin";
		public static string f_SpecialSellMargin	       = "MCSpecialSellMargin";
		public static string f_TenderBuyMargin	         = "MCTenderBuyMargin";
		public static string f_TenderSellMargin	         = "MCTenderSellMargin";
		public static string f_DeliveryBuyMargin	       =	"MCDeliveryBuyMargin";
		public static string f_DeliverySellMargin		     = "MCDeliverySellMargin";
		public static string f_LimitForAllClient			     = "MCLimitForAllClient";
		public static string f_LimitOnlyAllClient		     = "MCLimitOnlyAllClient";
		public static string f_LimitOnlyAllOwn			     = "MCLimitOnlyAllOwn";
		public static string f_LimitPerClient			       = "MCLimitPerClient";
		public static string f_LimitPerOwn					     =	"MCLimitPerOwn";
		public static string f_Deleted						       =	"MCDeleted";
		public static string f_Remarks						       = "MCRemarks";
		public static string f_CreatedBy					       = "MCCreatedBy";
		public static string f_CreatedAt					       = "MCCreatedAt";
		public static string f_LastUpdatedBy			       = "MCLastUpdatedBy";
		public static string f_LastUpdatedAt			       = "MCLastUpdatedAt";
		public static string f_Field1				   			       = "MCField1";
		public static string f_Field2				               = "MCField2";
		public static string f_Field3				               = "MCField3";
		public static string f_Field4				               = "MCField4";
		public static string f_RowState			               = "MCRowState";		
		/// <summary>
		/// Equals the 52 keys declared above it, f_Id through f_RowState. The three keys declared
		/// after it, f_PQFactor, f_TradingUnit and f_MCNegativeFlag, are not in that count. It is a
		/// literal, so it must be edited by hand if the key list changes.
		/// </summary>
		public static int NUMBER_OF_PARAMETERS = 52;
		
		public static string f_PQFactor             		     =	"MCPQFactor";
		public static string f_TradingUnit   			           = "MCTradingUnit";
		
		/// <summary>
		/// There are two request names: MCXContractsSearch for searching, and ListMCXContracts,
		/// held in the field named GET_MCX_CONTRACT_DETAILS, for listing.
		/// </summary>
		public static string SERVLET_NAME_MCX_CONTRACTS_SEARCH           = "MCXContractsSearch";
		public static string SERVLET_NAME_GET_MCX_CONTRACT_DETAILS       = "ListMCXContracts";
		public static string f_MCNegativeFlag   			           = "MCNegativeFlag";
		
	}
}
