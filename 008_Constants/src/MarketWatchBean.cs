/*
 * Maps field names to the MW-prefixed columns of a market watch: its owner, name, segment, format,
 * leg count, sort settings, audit stamps and spare fields.
 */
namespace Constants
{
    /// <summary>
    /// Column names of the market watches, the columns of the MarketWatch table.
    /// </summary>
    public class MarketWatchBean
    {
        /// <summary>
        /// These are mutable static fields rather than const. MWFIELD1 to MWFIELD4 and MWROWSTATE
        /// are upper case while the rest are mixed case, so copy the text as written.
        /// </summary>
        public static string f_Id = "MWID";
        public static string f_UsId = "MWUSID";
        public static string f_Name = "MWName";
        public static string f_SegmentId = "MWSegmentId";
        public static string f_Format = "MWFormat";
        public static string f_NoOfLegs = "MWNoOfLegs";
        public static string f_SortType = "MWSortType";
        public static string f_SortFrequency = "MWSortFrequency";
        public static string f_SortOrder = "MWSortOrder";
        public static string f_CreatedBy = "MWCreatedBy";
        public static string f_CreatedAt = "MWCreatedAt";
        public static string f_LastUpdatedBy = "MWLastUpdatedBy";
        public static string f_LastUpdatedAt = "MWLastUpdatedAt";
        public static string f_Field1 = "MWFIELD1";
        public static string f_Field2 = "MWFIELD2";
        public static string f_Field3 = "MWFIELD3";
        public static string f_Field4 = "MWFIELD4";
        public static string f_RowState = "MWROWSTATE";
        public static string f_Type = "MWType";
        public static string f_Admin = "MWAdmin";
    }
}
