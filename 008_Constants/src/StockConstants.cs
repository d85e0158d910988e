/*
 * Collects values shared across the trading code: separators and file keys, login and sub-user
 * limits, side, segment and exchange numbers, date and time formats, numeric message codes, two
 * request keys and two service names. Every member is a public static field rather than a const,
 * so none can be used as a switch case label, and any code can reassign one for all readers.
 */
namespace Constants
{
    /// <summary>
    /// Summary description for StockConstants.
    /// </summary>
    public class StockConstants
    {
		public StockConstants()
		{
		}

		public static string HEADERDETAILSFILE							= "HeaderDetails";
        public static string HEADERLENGTH								= "HeaderLength";
        public static string COLUMNSEPARATOR                            = "|";
		public static string RECORDSEPARATOR							= "~";
		/// <summary>
		/// A string flag, "N", not a bool, so any test against it compares text.
		/// </summary>
		public static string MULTIBROKERINSTALLATION					= "N";
		public static int MAXIMUMNUMBEROFINVALIDLOGINS						= 3;
		public static int MAXIMUMNUMBEROFSUBUSERS						= 20;

        /// <summary>
        /// BUY/SELL, EQUITY/DERIVATIVE and ZALVITRO/NSE each reuse the values 1 and 2, so a bare number
        /// says nothing until its kind is known.
        /// </summary>
        public static int BUY                                           = 1;
        public static int SELL                                          = 2;
        public static int EQUITY                                        = 1;
        public static int DERIVATIVE                                    = 2;
        public static int ZALVITRO                                           = 1;
        public static int NSE                                           = 2;
        /// <summary>
        /// In .NET format strings, MMM is the current culture's abbreviated month name and "/" in
        /// DEFAULT_DATE_FORMAT is the culture's date separator, so output and parsing follow the
        /// culture unless an invariant culture is passed; HH is the 24-hour clock.
        /// </summary>
        public static string EXPIRY_DATE_FORMAT                         = "dd MMM yyyy";
        public static string DEFAULT_DATE_FORMAT                        = "dd/MM/yyyy";
        public static string DEFAULT_TIME_FORMAT                        = "HH:mm:ss";
        public static long EXPIRY_DATE_OFFSET                           = 315532800;

		#region MessageCode

		/// <summary>
		/// Message codes are not all unique: the spread entry request, rejection and confirmation
		/// all share 2101, the spread modification trio shares 2118, the two-legged trio shares
		/// 2102, and TRADE_CONFIRMATION shares 2222 with MBP_BROADCAST, so a code alone cannot tell
		/// these apart.
		/// </summary>
		public static int ORDER_MIRAGE											= 1999;
		public static int ORDER_ENTRY_REQUEST									= 2000;
		public static int ORDER_ENTRY_REJECTION									= 2231;
		public static int ORDER_ENTRY_CONFIRMATION								= 2073;
		public static int ORDER_PRICE_CONFIRMATION								= 2012;
		public static int ORDER_MODIFICATION_REQUEST							= 2040;
		public static int ORDER_MODIFICATION_REJECTION							= 2042;
		public static int ORDER_MODIFICATION_CONFIRMATION						= 2074;
		public static int ORDER_CANCELLATION_REQUEST							= 2070;
		public static int ORDER_CANCELLATION_REJECTION							= 2072;
		public static int ORDER_CANCELLATION_CONFIRMATION						= 2075;

		public static int SPREAD_ORDER_ENTRY_REQUEST							= 2101;
		public static int SPREAD_ORDER_ENTRY_REJECTION							= 2101;
		public static int SPREAD_ORDER_ENTRY_CONFIRMATION						= 2101;
		public static int SPREAD_ORDER_MODIFICATION_REQUEST						= 2118;
		public static int SPREAD_ORDER_MODIFICATION_REJECTION					= 2118;
		public static int SPREAD_ORDER_MODIFICATION_CONFIRMATION				= 2118;
	
		public static int TWO_LEGGED_ORDER_ENTRY_REQUEST						= 2102;
		public static int TWO_LEGGED_ORDER_ENTRY_REJECTION						= 2102;
		public static int TWO_LEGGED_ORDER_ENTRY_CONFIRMATION					= 2102;

		public static int SENT_TO_FREEZE										= 2170;

		public static int TRADE_CONFIRMATION									= 2222;
		
		public static int TRADE_MODIFICATION_REQUEST						= 5445;
		public static int TRADE_MODIFICATION_CONFIRMATION					= 2287;

		public static int TRADE_INTRADAY_TO_DELIVERY						= 104;

		public static int ON_STOP_NOTIFICATION								= 2212;
		public static int MBP_BROADCAST										= 2222;
		public static int USER_ALERT_MESSAGE								= 63;
		public static int SYSTEM_ERROR										= 9999;


		public static int EXERCISE_ORDER_ENTRY								= 4000;
		public static int EXERCISE_ORDER_ACKNOWLEDGE						= 4001;
		public static int EXERCISE_ORDER_CONFIRMATION						= 4002;
		public static int EXERCISE_MODIFICATION_REQUEST						= 4005;
		public static int EXERCISE_MODIFICATION_CONFIRMATION				= 4007;
		public static int EXERCISE_CANCELLATION_REQUEST						= 4008;
		public static int EXERCISE_CANCELLATION_CONFIRMATION				= 4010;

		/// <summary>
		/// 65535 and SYSTEM_ERROR's 9999 are separate codes, so a test for one does not catch the
		/// other.
		/// </summary>
		public static int SYSTEM_ERROR_MESSAGE_NO 							= 65535;

		#endregion 

		#region ParameterName 

		public static string PARAMDELTABATCHSIZE							= "deltabatchsize";
		public static string PARAMLDBTABLEID								= "ldbtableid";
       
        #endregion 

		#region URLConstants 

		/// <summary>
		/// These service names have no leading slash.
		/// </summary>
		public static string URL_GET_ZALRORO_SUMMARY							= "GetZALROROSummary";
		public static string URL_GET_DELTA_ZALRORO_SUMMARY						= "GetZALRORODeltaSummary";

        #endregion 

    }
}
