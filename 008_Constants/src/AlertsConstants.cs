/*
 * Holds the fixed strings for the alerts pages as public static fields of one class: a base path,
 * script and style paths, request and attribute key names for user alerts and user alert messages,
 * and relative action paths. No logic runs here; each value is read by name wherever it is needed.
 * The fields are static strings that are neither const nor readonly, so any assignment to one at
 * run time changes what every later reader sees in the process.
 */
namespace Constants
{
    public class AlertsConstants
    {
        /// <summary>
        /// The path is absolute, and each URL_ value starts with a slash, so plain concatenation
        /// such as "/alerts/servlet" + "/AddUserAlert" gives "/alerts/servlet/AddUserAlert", with a
        /// single slash at the join.
        /// </summary>
        public static string WEBAPPPATH = "/alerts/servlet";

        public static string JSPATH = "/alerts/scripts";

        /// <summary>
        /// Holds the same text as JSPATH, but the two are separate fields, so changing one leaves
        /// the other as it is.
        /// </summary>
        public static string CSSPATH = "/alerts/scripts";

        public static string PARAMROWCOUNT = "rowcount";

        /// <summary>
        /// Each alert key is the stem "useralert" followed by a column suffix (id, usid, exid,
        /// segmentid, token, nsetoken, bsetoken, pricetype, type), so the text reads as stem plus
        /// suffix with no separator.
        /// </summary>
        public static string PARAMUSERALERTID = "useralertid";

        public static string ATTRIBUTEUSERALERTBEAN = "useralertbean";

        public static string ATTRIBUTEUSERALERTS = "useralerts";

        public static string PARAMUSERALERTUSID = "useralertusid";

        public static string PARAMUSERALERTEXID = "useralertexid";

        public static string PARAMUSERALERTSEGMENTID = "useralertsegmentid";

        public static string PARAMUSERALERTTOKEN = "useralerttoken";

        public static string PARAMUSERALERTNSETOKEN = "useralertnsetoken";

        public static string PARAMUSERALERTBSETOKEN = "useralertbsetoken";

        public static string PARAMUSERALERTPRICETYPE = "useralertpricetype";

        public static string PARAMUSERALERTTYPE = "useralerttype";

        /// <summary>
        /// The message keys use the longer stem "useralertmessage", so "useralertmessagemessageid"
        /// repeats "message" once for the stem and once for the suffix.
        /// </summary>
        public static string PARAMUSERALERTMESSAGEID = "useralertmessageid";

        public static string ATTRIBUTEUSERALERTMESSAGEBEAN = "useralertmessagebean";

        public static string ATTRIBUTEUSERALERTMESSAGES = "useralertmessages";

        public static string PARAMUSERALERTMESSAGEUSID = "useralertmessageusid";

        public static string PARAMUSERALERTMESSAGEMESSAGEID = "useralertmessagemessageid";

        public static string PARAMUSERALERTMESSAGEMESSAGE = "useralertmessagemessage";



        #region URLConstants
        public static string URL_ADD_USER_ALERT 			= "/AddUserAlert";
        public static string URL_ADD_USER_ALERT_MESSAGE 	= "/AddUserAlertMessage";
        public static string URL_LIST_USER_LOGIN_MESSAGE = "/ListUserLogInMessages";
        public static string URL_DELETE_USER_ALERT 			= "/DeleteUserAlert";
        public static string URL_DELETE_USER_ALERT_MESSAGE  = "/DeleteUserAlertMessage";
        public static string URL_EDIT_USER_ALERT 			= "/EditUserAlert";
        public static string URL_EDIT_USER_ALERT_MESSAGE 	= "/EditUserAlertMessage";
        public static string URL_EDIT_USER_ALERT_MESSAGES 	= "/EditUserAlertMessages";
        public static string URL_EDIT_USER_ALERTS 			= "/EditUserAlerts";
        public static string URL_LIST_USER_ALERT 			= "/ListUserAlert";
        public static string URL_LIST_USER_ALERT_MESSAGE 	= "/ListUserAlertMessage";
        public static string URL_PRE_ADD_USER_ALERT 		= "/PreAddUserAlert";
        public static string URL_PRE_ADD_USER_ALERT_MESSAGE = "/PreAddUserAlertMessage";
        public static string URL_PRE_EDIT_USER_ALERT 		= "/PreEditUserAlert";
        public static string URL_PRE_EDIT_USER_ALERT_MESSAGE= "/PreEditUserAlertMessage";
        public static string URL_PRE_EDIT_USER_ALERT_MESSAGES = "/PreEditUserAlertMessages";
        public static string URL_PRE_EDIT_USER_ALERTS 		= "/PreEditUserAlerts";
        public static string URL_VIEW_USER_ALERT 			= "/ViewUserAlert";
        public static string URL_VIEW_USER_ALERT_MESSAGE 	= "/ViewUserAlertMessage";
        #endregion
    }
}
