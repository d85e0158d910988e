/*
 * Provides request names for the user risk preferences screens, the key strings of a preferences
 * record with the URP prefix, and the names of request parameters, all as static fields that can
 * be reassigned.
 */
namespace Constants
{
	/// <summary> 
	/// DESCRIPTION		:	RiskPreferences Bean class.	 
	/// </summary>

	public class RiskPreferences
	{
		public	static string SERVLET_NAME_ADD_RISKPREFERENCES            ="AddUserRiskPreferences";
		public	static string SERVLET_NAME_EDIT_RISKPREFERENCES            ="EditUserRiskPreferences";
		public	static string SERVLET_NAME_PREEDIT_RISKPREFERENCES         ="PreEditUserRiskPreferences";
		public	static string SERVLET_NAME_DELETE_RISKPREFERENCES          ="DeleteUserRiskPreferences";
		public	static string SERVLET_NAME_LIST_RISKPREFERENCES           ="ListUserRiskPreferences";

		public static string f_Id            						="URPID";
		public static string f_USId            					="URPUSID";
		public static string f_Exchange            		="URPExchange";
		public static string f_Market            	        ="URPMarket";
		public static string f_Product            	      ="URPPRODUCT";
		public static string f_Bitvalue           	      ="URPBITVALUE";
		
		/// <summary>
		/// These parameter names are lowercase except USLOGINID, which is uppercase, so exact,
		/// case-sensitive lookups must use the text as written.
		/// </summary>
		public static string PARAMBACKOFFICEID             ="backofficeid";
		public static string PARAMEXCHANGE                 ="exchange";
		public static string PARAMMARKET                   ="market";
		public static string PARAMPRODUCT                  ="product";
		public static string PARAMUSLOGINID                 ="USLOGINID";
	}
}
