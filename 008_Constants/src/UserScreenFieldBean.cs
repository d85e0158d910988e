/*
 * Static string fields name the USF-prefixed columns of a user's screen field record, together
 * with a count of those columns.
 */
namespace Constants
{
    /// <summary>
    /// Column names of a user's screen fields, the columns of the UserScreenFields table.
    /// </summary>
    public class UserScreenFieldBean
    {
        public static string f_Id = "USFID";
        public static string f_UsId = "USFUSID";
        public static string f_ModeId = "USFModeId";
        public static string f_ScrId = "USFSCRID";
        public static string f_SfId = "USFSFID";
        public static string f_Position = "USFPosition";
        public static string f_CreatedBy = "USFCreatedBy";
        public static string f_CreatedAt = "USFCreatedAt";
        public static string f_LastUpdatedBy = "USFLastUpdatedBy";
        public static string f_LastUpdatedAt = "USFLastUpdatedAt";
        public static string f_Field1 = "USFFIELD1";
        public static string f_Field2 = "USFFIELD2";
        public static string f_Field3 = "USFFIELD3";
        public static string f_Field4 = "USFFIELD4";
        public static string f_RowState = "USFROWSTATE";

        /// <summary>
        /// 15 equals the number of f_ columns above, from USFID to USFROWSTATE; being a plain
        /// static, it is not updated when a column is added or removed.
        /// </summary>
        public static int NUMBER_OF_USERSCREENFIELD_PARAMETERS = 15;
    }
}
