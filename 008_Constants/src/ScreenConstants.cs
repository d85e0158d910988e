/*
 * Gathers the names the screen pages use: three client mode numbers, script folders, keys for
 * screens, screen fields and user screen fields, the servlet paths for those three kinds, and a
 * list of screen ids. Every value is a public static field, read at run time and open to
 * reassignment from anywhere, and the class keeps no instance state.
 */
namespace Constants
{
	/// <summary>
	/// Summary description for ScreenConstants.
	/// </summary>
	public class ScreenConstants
	{
		public ScreenConstants()
		{
		}

        #region Constants

        /// <summary>
        /// Three distinct ints from 1 to 3; a stored mode with any other number matches none of
        /// them.
        /// </summary>
        public static int MODE_THICK_CLIENT = 1;
		public static int MODE_THIN_CLIENT = 2;
		public static int MODE_MOBILE = 3;

        /// <summary>
        /// Same relative path text as OrderConstants.WEBAPPPATH, held in a separate field; only the
        /// script folder below differs between the two classes.
        /// </summary>
        public static string WEBAPPPATH = "../ppfp";
        public static string JSPATH = "/screen/scripts";
        /// <summary>
        /// Same folder as JSPATH, so scripts and style sheets share one place.
        /// </summary>
        public static string CSSPATH = "/screen/scripts";

        public static string PARAMROWCOUNT = "rowcount";

        public static string PARAMSCREENID = "screenid";
        public static string ATTRIBUTESCREENBEAN = "screenbean";
        public static string ATTRIBUTESCREENS = "screens";

        public static string PARAMSCREENFIELDID = "screenfieldid";
        public static string ATTRIBUTESCREENFIELDBEAN = "screenfieldbean";
        public static string ATTRIBUTESCREENFIELDS = "screenfields";

        /// <summary>
        /// User screen fields get four extra keys ending in usid, modeid, scrid and sfid, which
        /// screens and screen fields lack.
        /// </summary>
        public static string PARAMUSERSCREENFIELDID = "userscreenfieldid";
        public static string ATTRIBUTEUSERSCREENFIELDBEAN = "userscreenfieldbean";
        public static string ATTRIBUTEUSERSCREENFIELDS = "userscreenfields";
        public static string PARAMUSERSCREENFIELDUSID   = "userscreenfieldusid";
        public static string PARAMUSERSCREENFIELDMODEID = "userscreenfieldmodeid";
        public static string PARAMUSERSCREENFIELDSCRID  = "userscreenfieldscrid";
        public static string PARAMUSERSCREENFIELDSFID   = "userscreenfieldsfid";
        
        #endregion 

        #region Servlet Urls

        /// <summary>
        /// As with the order paths, screen, screen field and user screen field each have Add,
        /// Delete, Edit, plural Edit, List, PreAdd, PreEdit, plural PreEdit and View paths, all
        /// with a leading slash.
        /// </summary>
        public static string URL_ADD_SCREEN = "/AddScreen";
        public static string URL_ADD_SCREEN_FIELD = "/AddScreenField";
        public static string URL_ADD_USER_SCREEN_FIELD = "/AddUserScreenField";
        public static string URL_DELETE_SCREEN = "/DeleteScreen";
        public static string URL_DELETE_SCREEN_FIELD = "/DeleteScreenField";
        public static string URL_DELETE_USER_SCREEN_FIELD = "/DeleteUserScreenField";
        public static string URL_EDIT_SCREEN = "/EditScreen";
        public static string URL_EDIT_SCREEN_FIELD = "/EditScreenField";
        public static string URL_EDIT_SCREEN_FIELDS = "/EditScreenFields";
        public static string URL_EDIT_SCREENS = "/EditScreens";
        public static string URL_EDIT_USER_SCREEN_FIELD = "/EditUserScreenField";
        public static string URL_EDIT_USER_SCREEN_FIELDS = "/EditUserScreenFields";
        public static string URL_LIST_SCREEN = "/ListScreen";
        public static string URL_LIST_SCREEN_FIELD = "/ListScreenField";
        public static string URL_LIST_USER_SCREEN_FIELD = "/ListUserScreenField";
        public static string URL_PRE_ADD_SCREEN = "/PreAddScreen";
        public static string URL_PRE_ADD_SCREEN_FIELD = "/PreAddScreenField";
        public static string URL_PRE_ADD_USER_SCREEN_FIELD = "/PreAddUserScreenField";
        public static string URL_PRE_EDIT_SCREEN = "/PreEditScreen";
        public static string URL_PRE_EDIT_SCREEN_FIELD = "/PreEditScreenField";
        public static string URL_PRE_EDIT_SCREEN_FIELDS = "/PreEditScreenFields";
        public static string URL_PRE_EDIT_SCREENS = "/PreEditScreens";
        public static string URL_PRE_EDIT_USER_SCREEN_FIELD = "/PreEditUserScreenField";
        public static string URL_PRE_EDIT_USER_SCREEN_FIELDS = "/PreEditUserScreenFields";
        public static string URL_VIEW_SCREEN = "/ViewScreen";
        public static string URL_VIEW_SCREEN_FIELD = "/ViewScreenField";
        public static string URL_VIEW_USER_SCREEN_FIELD = "/ViewUserScreenField";

        #endregion

		/// <summary>
		/// Screen ids are stored as strings of digits, not numbers, so they match only by exact
		/// text: "011" would not equal SCREEN_LIST_ORDER's "11". The values in this class are all
		/// distinct, but nothing enforces that, and they are not in numeric order.
		/// </summary>
		public static string SCREEN_LIST_TRADES								= "5";
		public static string SCREEN_IPADDRESS								= "6";

		public static string SCREEN_LIST_USERMARGINDETAILS					= "7";
		public static string SCREEN_LIST_ACTIVITYLOG						= "8";

		/// <summary>
		/// Some ids extend a shorter one with extra digits, such as "11005" and "11006" beside
		/// "11", "861" beside "86" and "14600" beside "146". A prefix test such as StartsWith("11")
		/// would match all three of the first set, so whole strings have to be compared.
		/// </summary>
		public static string SCREEN_LIST_ExecutedOrderSummary				= "11005";
		
		//Market TO

		public static string SCREEN_LIST_BhavCopy							= "155";

		public static string SCREEN_LIST_ORDER								= "11";

		//brokerlevelbulkorderupload
		public static string SCREEN_LIST_OFSORDER_BULKMODIFY					= "11006";

		public static string SCREEN_MARKETWATCH								= "61";

		public static string SCREEN_LIST_CONTRACTMARGIN						= "70";

		public static string SCREEN_LIST_RIGHTLIMITS						= "71";
		public static string SCREEN_LIST_USERDEPOSIT						= "72";
		
	
		public static string SCREEN_LIST_TRADINGRIGHTS						= "85";

		public static string SCREEN_LIST_TRADENETPOSITION					= "861";
		public static string SCREEN_LIST_NETPOSITION						= "86";

		/// <summary>
		/// The two auction list screens differ only by exchange in their names and have
		/// neighbouring ids.
		/// </summary>
		public static string SCREEN_LIST_AUCTIONS_ZALVITRO						= "107";
		public static string SCREEN_LIST_AUCTIONS_NSE						= "108";

        public static string SCREEN_LIST_USER_ALERT_MESSAGE                 = "145";
		
        public static string SCREEN_LIST_USER_EXCHANGENEWS_MESSAGE          = "146";

		/// <summary>
		/// These two match "146" and "145" above with "00" appended, but the short and long forms
		/// are separate ids.
		/// </summary>
		public static string SCREEN_LIST_USER_ALL_MESSAGE					= "14600";
		public static string SCREEN_LIST_USER_EXCHANGE_MESSAGE				= "14500";

		public static string SCREEN_ARBITRAGE_MARKET_WATCH					= "141";

		public static string SCREEN_ORDER_TRADE_SUMMARY						= "1004";
		public static string SCREEN_LIST_DEALERCERTIFICATE					= "168";

		public static string SCREEN_LIST_TOPGAINERS							= "87";
		public static string SCREEN_LIST_TOPLOSERS							= "88";
		public static string SCREEN_LIST_MOSTACTIVEBYVALUE					= "89";
		public static string SCREEN_LIST_MOSTACTIVEBYVOLUME					= "90";
		public static string SCREEN_LIST_MARKETMOVEMENT						= "91";
		public static string SCREEN_LIST_INDEXMOVEMENT						= "94";

		public static string SCREEN_LIST_FORMULA							= "140";

		public static string SCREEN_USER_STOCKS								= "12";

		public static string SCREEN_TURNOVER_SUMMARY						= "13";
		public static string SCREEN_MARGIN_SUMMARY							= "14";
		public static string SCREEN_TURNOVER_DETAILS						= "15";
		public static string SCREEN_MARGIN_DETAILS							= "16";
		public static string SCREEN_LIMIT_SUMMARY							= "17";
		public static string SCREEN_LIST_USEREXCHANGEIDENTIFIER				= "96";
		public static string SCREEN_LIST_QUOTESTRATEGIES					= "1006";
        public static string SCREEN_LIST_RiskPreferences = "164";
        public static string SCREEN_LIST_NETPOSITION_CONSOLIDATED = "9000";
	
    }
}
