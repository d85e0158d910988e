/*
 * Gives the key strings for a user alert record, most of them UA plus a column part, then a
 * parameter count and the servlet names for each step of managing alerts. The keys describe the
 * user and exchange segment, and the instrument the alert concerns. They also cover the price
 * type, type, value type and value of the alert, its count, interval, validity, active flag and
 * last sent time, and the audit and spare columns. All fields are static and writable.
 */
namespace Constants
{
	/// <summary> 
	/// DESCRIPTION		:	UserAlert Bean class.	is receipts the table useralert fields
	/// </summary>
	public class UserAlertBean 
	{
		public static string f_Id               	   		 = "UAID";
		public static string f_UsId                  	   	 = "UAUSID";
		public static string f_ExId		        	   	   = "UAEXID";
		public static string f_SegmentId             		 = "UASegmentId";
		public static string f_Token	    			       = "UAToken";
		/// <summary>
		/// Separate NSE and ZALVITRO token keys let one alert carry the contract code for either
		/// exchange next to the generic Token.
		/// </summary>
		public static string f_NseToken		               = "UANSEToken";
		public static string f_ZalvitroToken				             = "UABSEToken";
		public static string f_Symbol					             = "UASymbol";
		public static string f_Series					             = "UASeries";
		public static string f_InstrumentName             = "UAInstrumentName";
		public static string f_ExpiryDate		          	 = "UAExpiryDate";
		public static string f_StrikePrice			           = "UAStrikePrice";
		public static string f_OptionType			             = "UAOptionType";
		public static string f_IndexName			             = "UAIndexName";
		/// <summary>
		/// PriceType, Type and ValueType are three separate keys next to Value; this class does not
		/// fix which values they may hold.
		/// </summary>
		public static string f_PriceType			             = "UAPriceType";
		public static string f_Type			                   = "UAType";
		public static string f_ValueType		               = "UAValueType";
		public static string f_Value			                 = "UAValue";
		public static string f_Count			                 = "UACount";
		public static string f_ValidUpTo			             = "UAValidUpto";
		public static string f_Active			                 = "UAActive";
		public static string f_Interval			               = "UAInterval";
		public static string f_LastSentTime		             = "UALastSentTime";
		public static string f_CreatedBy			             = "UACreatedBy";
		public static string f_CreatedAt			             = "UACreatedAt";
		public static string f_LastUpdatedBy		           = "UALastUpdatedBy";
		public static string f_LastUpdatedAt		           = "UALastUpdatedAt";
		public static string f_Field1				   			       = "UAFIELD1";
		public static string f_Field2				               = "UAFIELD2";
		public static string f_Field3				               = "UAFIELD3";
		public static string f_Field4				               = "UAFIELD4";
		public static string f_RowState			               = "UAROWSTATE";
		
		/// <summary>
		/// Equals the 32 keys above, f_Id through f_RowState, as a literal that must be edited by
		/// hand along with the key list.
		/// </summary>
		public static int NUMBER_OF_USERALERT_PARAMETERS = 32;
		
		/// <summary>
		/// Add and edit each have a Pre request ahead of the request itself, while list and delete
		/// have a single request each.
		/// </summary>
		public static string SERVLET_LIST_USERALERTS      = "ListUserAlert";	
		public static string SERVLET_PREADD_USERALERT     = "PreAddUserAlert";
		public static string SERVLET_ADD_USERALERT        = "AddUserAlert";
		public static string SERVLET_PREEDIT_USERALERT    = "PreEditUserAlert";
		public static string SERVLET_EDIT_USERALERT       = "EditUserAlert";
		public static string SERVLET_DELETE_USERALERT     = "DeleteUserAlert";
	}
}
