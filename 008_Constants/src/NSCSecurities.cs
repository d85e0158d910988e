/*
 * Holds the action names for NSE security screens, a fixed count of 52 security parameters and the
 * NSCID key.
 */
namespace Constants
{
    public class NSCSecurities
    {
        public static string SERVLET_NAME_NSE_ADD_SECURITY = "AddNSESecurity";
        public static string SERVLET_NAME_NSE_EDIT_SECURITY = "EditNSESecurity";
        public static string SERVLET_NAME_NSE_PREEDIT_SECURITY = "PreEditNSESecurity";
        public static string SERVLET_NAME_MAP_NSESECURITY = "MapNSESecurity";        
        public static int NUMBER_OF_NSC_SECURITY_PARAMETERS = 52;
        public static string NSC_ID = "NSCID";
    }
}
