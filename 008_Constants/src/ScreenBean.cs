/*
 * Supplies the SCR-prefixed keys for a screen record, including fields that hold table names and a
 * where clause as text, together with a count of its keys.
 */
namespace Constants
{
    public class ScreenBean
    {
        public static string f_Id = "SCRID";
        public static string f_Name = "SCRNAME";
        public static string f_Type = "SCRTYPE";
        public static string f_Tables = "SCRTables";
        public static string f_WhereClause = "SCRWhereClause";
        public static string f_CreatedBy = "SCRCreatedBy";
        public static string f_CreatedAt = "SCRCreatedAt";
        public static string f_LastUpdatedBy = "SCRLastUpdatedBy";
        public static string f_LastUpdatedAt = "SCRLastUpdatedAt";
        public static string f_Field1 = "SCRFIELD1";
        public static string f_Field2 = "SCRFIELD2";
        public static string f_Field3 = "SCRFIELD3";
        public static string f_Field4 = "SCRFIELD4";
        public static string f_RowState = "SCRROWSTATE";
        public static string f_DisplayType = "SCRDISPLAYTYPE";
        /// <summary>
        /// 15 matches the f_ keys above and includes f_DisplayType, even though it is declared
        /// after f_RowState.
        /// </summary>
        public static int NUMBER_OF_SCREEN_PARAMETERS = 15;

    }
}
