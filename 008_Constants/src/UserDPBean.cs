/*
 * Holds the DP id key, two named keys that point to generic UDP field columns, and three DP
 * servlet paths.
 */
namespace Constants
{
	/// <summary>
	/// Summary description for UserDPBean.
    /// </summary>
    public class UserDPBean
    {
        public UserDPBean()
        {
        }

        public static string f_DpId 			= "UDPDPId";
        /// <summary>
        /// Both reuse generic field slots, numbers 4 and 6.
        /// </summary>
        public static string DPAccountNumber 	= "UDPField4";
        public static string DPSystem        	= "UDPField6";

        public static string URL_LIST_DP = "/ListDps";
        public static string URL_PRE_EDIT_DP = "/PreEditDp";
        public static string URL_EDIT_DP = "/EditDp";
    }
}
