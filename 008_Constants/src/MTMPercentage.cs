/*
 * Names the columns of a mark-to-market percentage row: level, user, PfId, exchange, market and
 * segment columns beside its cut-off and warning percentages. It also names the five requests that
 * view, load for editing, add, edit and delete one.
 */
namespace Constants
{
    /// <summary>
    /// Column names of the mark-to-market warning and cut-off percentages and the requests that keep them;
    /// MTMADMIN is the login detail that makes a user a mark-to-market administrator.
    /// </summary>
    public class MTMPercentage
    {
        public static string f_MTMPID = "MTMPID";
        public static string f_MTMPLevel = "MTMPLevel";
        public static string f_MTMPUSId = "MTMPUSId";
        public static string f_MTMPPFID = "MTMPPFID";
        public static string f_MTMPExchangeId = "MTMPExchangeId";
        public static string f_MTMPMarketId = "MTMPMarketId";
        public static string f_MTMPSegmentId = "MTMPSegmentId";
        public static string f_MTMPCutOffPercent = "MTMPCutOffPercent";
        public static string f_MTMPWarningPercents = "MTMPWarningPercents";
        public static string f_MTMPOrderType = "MTMPOrderType";
        public static string f_MTMPCategory = "MTMPCategory";
        public static string f_MTMPWarningCategory = "MTMPWarningCategory";
        public static string f_MTMPBITVALUE = "MTMPBITVALUE";
        /// <summary>
        /// The field is f_RowState, but its column text MPTMPROWSTATE is all upper case, unlike the
        /// mixed-case MTMP columns above. .NET string comparison is case-sensitive by default.
        /// </summary>
        public static string f_RowState = "MTMPROWSTATE";
        public static string f_MTMADMIN = "MTMADMIN";

        public static string SERVLET_VIEW_MTMPERCENTAGE = "ViewMTMPercentage";
        public static string SERVLET_PRE_EDIT_MTMPERCENTAGE = "PreEditMTMPercentage";
        public static string SERVLET_ADD_MTMPERCENTAGE = "AddMTMPercentage";
        public static string SERVLET_EDIT_MTMPERCENTAGE = "EditMTMPercentage";
        public static string SERVLET_DELETE_MTMPERCENTAGE = "DeleteMTMPercentage";
    }
}
