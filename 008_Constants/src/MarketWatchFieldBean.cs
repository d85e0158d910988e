/*
 * Defines the string keys for market watch field records: one public static string per attribute,
 * all prefixed "MWF", plus an integer count. It has no methods or instance state. Since the fields
 * are static rather than const, a reassignment anywhere is seen by every later reader.
 */
namespace Constants
{
    public class MarketWatchFieldBean
    {
        #region FieldConstraintsAndValues



        public static string f_Id = "MWFID";
        public static string f_MwId = "MWFMWID";
        public static string f_FieldId = "MWFFieldId";
        public static string f_LegId = "MWFLegId";
        public static string f_FMId = "MWFFMId";
        public static string f_SortSequence = "MWFSortSequence";
        public static string f_SortOrder = "MWFSortOrder";
        public static string f_Position = "MWFPosition";
        public static string f_CreatedBy = "MWFCreatedBy";
        public static string f_CreatedAt = "MWFCreatedAt";
        public static string f_LastUpdatedBy = "MWFLastUpdatedBy";
        public static string f_LastUpdatedAt = "MWFLastUpdatedAt";
        public static string f_Field1 = "MWFFIELD1";
        public static string f_Field2 = "MWFFIELD2";
        public static string f_Field3 = "MWFFIELD3";
        public static string f_Field4 = "MWFFIELD4";
        public static string f_RowState = "MWFROWSTATE";
        public static int NUMBER_OF_MARKETWATCHFIELD_PARAMETERS = 16;
        #endregion
    }
}
