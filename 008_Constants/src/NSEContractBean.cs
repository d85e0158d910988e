/*
 * Holds the string keys for the columns of an NSE contract record, a parameter count, and the
 * names of the endpoints that map, list and search these contracts, spread contracts included.
 * Most keys carry the "NCN" prefix. A key is its string value, not its field name.
 */
using System;

namespace Constants
{
	public class NSEContractBean 
	{
		public static String f_Id = "NCNID";								
		public static String f_TimeStamp1 = "NCNTimestamp1";				
		public static String f_LogTime = "NCNLogTime";					
		public static String f_Token = "NCNToken";						
		/// <summary>
		/// The field is named InstrumentType but its key is "NCNInstrumentName", so searching by
		/// the field's wording will not find the column.
		/// </summary>
		public static String f_InstrumentType = "NCNInstrumentName";					
		public static String f_Symbol = "NCNSymbol";						
		public static String f_Series = "NCNSeries";						
		public static String f_ExpiryDate = "NCNExpiryDate";				
		/// <summary>
		/// This key has no "NCN" prefix, and f_NseInterestPayment below uses "NSE" instead, so the
		/// "NCN" prefix alone does not find every column key in this class.
		/// </summary>
		public static String f_DisplayExpiryDate = "DisplayExpiryDate";				
		public static String f_StrikePrice = "NCNStrikePrice";			
		public static String f_OptionType = "NCNOptionType";				
		public static String f_CaLevel = "NCNCALevel";					
		public static String f_PermittedToTrade = "NCNPermittedToTrade";	
		public static String f_IssuedCapital = "NCNIssuedCapital";		
		public static String f_WarningPercent = "NCNWarningPercent";		
		public static String f_FreezePercent = "NCNFreezePercent";		
		public static String f_CreditRating = "NCNCreditRating";			
		public static String f_NormalEligibility = "NCNNormalEligibility";
		public static String f_NormalStatus = "NCNNormalStatus";			
		public static String f_OddLotEligibility = "NCNOddlotEligibility";
		public static String f_OddLotStatus = "NCNOddlotStatus";			
		public static String f_SpotEligibility = "NCNSpotEligibility";	
		public static String f_SpotStatus = "NCNSpotStatus";				
		public static String f_AuctionEligibility = "NCNAuctionEligibility";
		public static String f_AuctionStatus = "NCNAuctionStatus";		
		public static String f_IssueRate = "NCNIssueRate";				
		public static String f_IssueStartDate = "NCNIssueStartDate";		
		public static String f_NseInterestPayment = "NSEInterestPayment";		
		public static String f_IssueMaturityDate = "NCNIssueMaturityDate";
		public static String f_BoardLotQuantity = "NCNBoardLotQuantity";	
		public static String f_TickSize = "NCNTickSize";					
		public static String f_Name = "NCNName";							
		public static String f_ListingDate = "NCNListingDate";			
		public static String f_ExpulsionDate = "NCNExpulsionDate";		
		public static String f_ReAdmissionDate = "NCNReAdmissionDate";	
		public static String f_RecordDate = "NCNRecordDate";				
		public static String f_LowPriceRange = "NCNLowPriceRange";		
		public static String f_HighPriceRange = "NCNHighPriceRange";		
		/// <summary>
		/// f_ExpiryDate1 is a key separate from f_ExpiryDate; the two strings differ only by the
		/// trailing digit.
		/// </summary>
		public static String f_ExpiryDate1 = "NCNExpiryDate1";			
		public static String f_NoDeliveryStartDate = "NCNNoDeliveryStartDate";
		public static String f_NoDeliveryEndDate = "NCNNoDeliveryEndDate";
		public static String f_EligibilityIndicator = "NCNEligibilityIndicator";
		public static String f_BookClosureStartDate = "NCNBookClosureStartDate";
		public static String f_BookClosureEndDate = "NCNBookClosureEndDate";
		public static String f_ExerciseStartDate = "NCNExerciseStartDate";
		public static String f_ExerciseEndDate = "NCNExerciseEndDate";
		/// <summary>
		/// The old token, the asset token and f_Token are three distinct keys with three distinct
		/// strings.
		/// </summary>
		public static String f_OldToken = "NCNOldToken";
		public static String f_AssetInstrument = "NCNAssetInstrument";
		public static String f_AssetName = "NCNAssetName";
		public static String f_AssetToken = "NCNAssetToken";
		public static String f_IntrinsicValue = "NCNIntrinsicValue";
		public static String f_ExtrinsicValue = "NCNExtrinsicValue";
		public static String f_Purpose = "NCNPurpose";
		public static String f_LocalUpdateTime = "NCNLocalUpdateTime";
		public static String f_ScId = "NCNSCID";							
		public static String f_CreatedBy = "NCNCreatedBy";				
		public static String f_CreatedAt = "NCNCreatedAt";				
		public static String f_LastUpdatedBy = "NCNLastUpdatedBy";		
		public static String f_LastUpdatedAt = "NCNLastUpdatedAt";		
		public static String f_Field1 = "NCNFIELD1";						
		public static String f_Field2 = "NCNFIELD2";						
		public static String f_Field3 = "NCNFIELD3";						
		public static String f_Field4 = "NCNFIELD4";						
		public static String f_RowState = "NCNROWSTATE";	
				
		/// <summary>
		/// A literal 63, set by hand rather than derived from the fields above. f_SPId, declared
		/// further down, has no effect on it.
		/// </summary>
		public static int NUMBER_OF_NSECONTRACT_PARAMETERS = 63;

		/// <summary>
		/// Endpoint names have no leading slash; the spread-contract pair at the end of the class
		/// uses the same form.
		/// </summary>
		public static String SERVLET_NAME_MAP_NSE_CONTRACT = "MapNSEContracts";
		public static String SERVLET_NAME_LIST_NSE_CONTRACT = "ListNSEContract";
		public static String SERVLET_NAME_CONTRACTS_SEARCH = "ContractsSearch";
		/// <summary>
		/// This key sits among the endpoint names, but it is a column key like the f_ fields above
		/// and carries the same "NCN" prefix.
		/// </summary>
		public static String f_SPId = "NCNSPID";
		public static String SERVLET_NAME_LIST_NSE_SPD_CONTRACT = "ListNseSpreadContracts";
	    public static String SERVLET_NAME_NSE_SPD_CONTRACTS_SEARCH = "NseSpreadContractsSearch";
	}
}
