namespace Constants
{
	/// <summary> 
	/// DESCRIPTION		:	BSREPOCONTRACT Bean class.	 
	/// </summary>
	public class ZALVITRORepoContractBean 
	{
		/// <summary>
		/// Each value here is the key name used to read or write one ZALVITRO repo contract column.
		/// Every key shares the BRC prefix, so callers can match on the literal text. The fields
		/// are static but not readonly, so any code can reassign them at run time.
		/// </summary>
		public static string f_Id               	   		 = "BRCId";
		public static string f_Token                     	 = "BRCToken";
		public static string f_Symbol		        		   = "BRCSymbol";
		public static string f_BasketId             		   =	"BRCBasketId";
		public static string f_Transferable	      			 = "BRCTransferable";
		public static string f_RepoTenure      		       = "BRCRepoTenure";
		public static string f_IssuerType 		   		     = "BRCIssuerType";
		public static string f_TickSize						       = "BRCTickSize";
		public static string f_MarketLot				           = "BRCMarketLot";
		public static string f_MultiplierLotSize			     = "BRCMultiplierLotSize";
		public static string f_MaxOrderSize					     = "BRCMaxOrderSize";	
		public static string f_SettlementType			       = "BRCSettlementType";
		public static string f_StartDate					       = "BRCStartDate";
		public static string f_StartTime					       = "BRCStartTime";
		public static string f_DecimalLocator				     =	"BRCDecimalLocator";
		public static string f_EndDate					   			 = "BRCEndDate";
		public static string f_EndTime					   			 = "BRCEndTime";
		public static string f_MaturityDate			       	 = "BRCMaturityDate";
		public static string f_UpperPriceBand	           = "BRCUpperPriceBand";
		public static string f_LowerPriceBand		         = "BRCLowerPriceBand";
		public static string f_GroupId	      					   = "BRCGroupId";
		public static string f_ProductId			             = "BRCProductId";
		public static string f_PartitionId	      				 = "BRCPartitionId";
		public static string f_TradingStatus	     		   = "BRCTradingStatus";
		public static string f_SecurityType				       = "BRCSecurityType";
		public static string f_Field1				   			       = "BRCField1";
		public static string f_Field2				               = "BRCField2";
		public static string f_Field3				               = "BRCField3";
		public static string f_Field4				               = "BRCField4";
		public static string f_Field5				               = "BRCField5";
		public static string f_CreatedAt				           = "BRCCreatedAt";
		public static string f_LastUpdatedBy		           = "BRCLastUpdatedBy";
		public static string f_LastUpdatedAt		           = "BRCLastUpdatedAt";
		public static string f_RowState			               = "BRCRowState";
		
		/// <summary>
		/// Parameter count for a ZALVITRO repo contract record. It is a separate literal, so adding or
		/// removing a key above does not change it.
		/// </summary>
		public static int NUMBER_OF_PARAMETERS = 38;
		/// <summary>
		/// Request name for the ZALVITRO repo contract search screen, separate from the list request
		/// below.
		/// </summary>
		public static string SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH = "ZALVITRORepoContractSearch";
		public static string SERVLET_NAME_GET_ZALVITRO_REPO_CONTRACT = "ListZALVITRORepoContracts";	
	}
}
