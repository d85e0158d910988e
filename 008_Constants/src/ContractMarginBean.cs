/*
 * Names the exchange, market, segment, PfId, expiry and strike columns of a contract's margin row,
 * and the five requests that list, load for editing, add, edit and delete one.
 */
namespace Constants
{
    /// <summary>
    /// Column names of the margins set per contract and the requests that keep them.
    /// </summary>
    public class ContractMarginBean
    {
        /// <summary>
        /// These are static fields, not const. Any code may reassign them, and every later reader
        /// sees the new text. They also cannot serve as switch case labels.
        /// </summary>
        public static string f_Id = "CMID";
        public static string f_ExId = "CMEXID";
        public static string f_Market = "CMMarketId";
        public static string f_SegmentId = "CMSegmentId";
        public static string f_PfId = "CMPFID";
        public static string f_ExpiryDate = "CMExpiryDate";
        public static string f_StrikePrice = "CMStrikePrice";

        public static string SERVLET_NAME_LIST_CONTRACT_MARGIN = "ListContractMargin";
        public static string SERVLET_NAME_PREEDIT_CONTRACT_MARGIN = "PreEditContractMargin";
        public static string SERVLET_NAME_ADD_CONTRACT_MARGIN = "AddContractMargin";
        public static string SERVLET_NAME_EDIT_CONTRACT_MARGIN = "EditContractMargin";
        public static string SERVLET_NAME_DELETE_CONTRACT_MARGIN = "DeleteContractMargin";
    }
}
