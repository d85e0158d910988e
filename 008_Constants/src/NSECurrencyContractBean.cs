/*
 * Lists the key strings for an NSE currency contract record, most of them NCC plus a column part.
 * It closes with a parameter count and the request names for listing and searching both ordinary
 * and spread currency contracts. The keys cover contract identity, instrument and expiry data,
 * issue details, a run of start and end date pairs, and the linked asset. All members are static
 * and writable, so a reassignment anywhere is seen by every later reader.
 */
namespace Constants
{
	/// <summary> 
	/// DESCRIPTION		:	NSECURRENCYCONTRACT Bean class.	 
	/// </summary>
	public class NSECurrencyContractBean 
	{
		public static string f_Id               	   		 = "NCCID";
		public static string f_Token                     	 = "NCCCONTRACTTOKEN";
		public static string f_InstrumentType		         = "NCCINSTRUMENT";
		public static string f_Symbol             		     =	"NCCSYMBOL";
		public static string f_Series	      			       = "NCCSERIES";
		public static string f_ExpiryDate		             = "NCCEXPIRYDATE";
		public static string f_DisplayExpiryDate         = "DisplayExpiryDate";
		public static string f_StrikePrice      		     = "NCCSTRIKEPRICE";
		public static string f_OptionType 		           = "NCCOPTIONTYPE";
		public static string f_CaLevel						       = "NCCCALEVEL";
		public static string f_IssuedCapital			       = "NCCISSUEDCAPITAL";
		public static string f_WarningQuantity			     = "NCCWARNINGQTY";
		public static string f_CreditRating					     = "NCCCREDITRATING";	
		public static string f_IssueRate			           = "NCCISSUERATE";
		public static string f_IssueStartDate						 = "NCCISSUESTARTDATE";	
		public static string f_TickSize						       = "NCCTICKSIZE";
		public static string f_Name				   					     = "NCCSTOCKNAME";
		public static string f_ExpulsionDate			         = "NCCEXPULSIONDATE ";
		public static string f_ReAdmissionDate				     = "NCCREADMISSIONDATE";
		public static string f_RecordDate					       = "NCCRECORDDATE";
		public static string f_NoDeliveryStartDate      	 = "NCCNODELIVERYSTARTDATE";
		public static string f_NoDeliveryEndDate		       =	"NCCNODELIVERYENDDATE";
		/// <summary>
		/// Start and end keys come in pairs, one pair for each window: no delivery, book closure
		/// and exercise.
		/// </summary>
		public static string f_BookClosureStartDate	       = "NCCBOOKCLOSURESTARTDATE";
		public static string f_BookClosureEndDate	         = "NCCBOOKCLOSUREENDDATE";
		public static string f_ExerciseStartDate	         = "NCCEXERCISESTARTDATE";
		public static string f_ExerciseEndDate	           = "NCCEXERCISEENDDATE";
		public static string f_AssetInstrument		         = "NCCASSETINSTRUMENT";	
		public static string f_AssetToken					       = "NCCASSETTOKEN";		
		public static string f_CreatedBy					         = "NCCCreatedBy";
		public static string f_CreatedAt					         = "NCCCreatedAt";
		public static string f_LastUpdatedBy		           = "NCCLastUpdatedBy";
		public static string f_LastUpdatedAt			         = "NCCLastUpdatedAt";
		public static string f_Field1				   			       = "NCCFIELD1";
		public static string f_Field2				               = "NCCFIELD2";
		public static string f_Field3				               = "NCCFIELD3";
		public static string f_Field4				               = "NCCFIELD4";
		public static string f_RowState			               = "NCCROWSTATE";
		
		/// <summary>
		/// Equals the 37 keys above, f_Id through f_RowState; f_SPId below is outside that count.
		/// As a literal, it does not track edits to the key list.
		/// </summary>
		public static int NUMBER_OF_NSE_CURRENCY_CONTRACT_PARAMETERS = 37;
		
		public static string SERVLET_NAME_LIST_NSE_CURRENCY_CONTRACT     = "ListNSECurrencyContract";	
		public static string SERVLET_NAME_NSE_CURRENCY_CONTRACTS_SEARCH  = "NseCurrencyContractSearch";	
		/// <summary>
		/// The spread id key uses the NCURSP prefix, and the two request names after it are the
		/// spread counterparts of the list and search names above.
		/// </summary>
		public static string f_SPId             	                     = "NCURSPID";
		public static string SERVLET_NAME_LIST_NSE_CURR_SPD_CONTRACT     = "ListNseSpreadCurrencys";	
		public static string SERVLET_NAME_NSE_CURR_SPD_CONTRACTS_SEARCH  = "NseSpreadCurrencysSearch";	
	}
}
