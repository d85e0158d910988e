/*
 * Names the MarketWatchTokens table and the keys of its fields, most with the MWT prefix, together
 * with a parameter count.
 */
namespace Constants
{
    public class MarketWatchTokenBean
    {
        public static string f_Id = "MWTID";
        public static string f_MwId = "MWTMWID";
        public static string f_ExId = "MWTEXID";
        public static string f_SegmentId = "MWTSegmentId";
        public static string f_Token = "MWTToken";
        public static string f_MwNseToken = "MWNSEToken";
        public static string f_MwZalvitroToken = "MWBSEToken";
        public static string f_CreatedBy = "MWTCreatedBy";
        public static string f_CreatedAt = "MWTCreatedAt";
        public static string f_LastUpdatedBy = "MWTLastUpdatedBy";
        public static string f_LastUpdatedAt = "MWTLastUpdatedAt";
        public static string f_Field1 = "MWTFIELD1";
        public static string f_Field2 = "MWTFIELD2";
        public static string f_Field3 = "MWTFIELD3";
        public static string f_Field4 = "MWTFIELD4";
        public static string f_RowState = "MWTROWSTATE";
        public static string f_RowNo = "MWTRowNo";
        public static string f_LegId = "MWTLegId";
        /// <summary>
        /// Unlike the other constants, this string names the table itself rather than one of its
        /// fields.
        /// </summary>
        public static string T_MarketWatchTokensTable = "MarketWatchTokens";
        /// <summary>
        /// 16 covers the keys from f_Id through f_RowState. f_RowNo and f_LegId are declared after
        /// them and fall outside that count.
        /// </summary>
        public static int NUMBER_OF_MARKETWATCHTOKEN_PARAMETERS = 16;
    }
}
