/*
 * Lists the keys for a warehouse record, mostly with the WH prefix, together with a parameter
 * count and the name of the servlet that lists warehouse details.
 */
namespace Constants
{
    public class WarehouseBean
    {
        public static string f_WarehouseID = "WHID";
        public static string f_Series = "WHSeries";
        public static string f_Symbol = "WHSymbol";
        public static string f_LocationName = "WHLocationName";
        public static string f_LastUpdateTime = "WHLastUpdateTime";
        public static string f_DeleteFlag = "WHDeleteFlag";
        public static string f_CreatedAt = "WHCreatedAt";
        public static string f_LastUpdatedBy = "WHLastUpdatedBy";
        public static string f_LastUpdatedAt = "WHLastUpdatedAt";
        public static string f_Field1 = "WHFIELD1";
        public static string f_Field2 = "WHFIELD2";
        public static string f_Field3 = "WHFIELD3";
        public static string f_Field4 = "WHFIELD4";
        public static string f_RowState = "WHROWSTATE";
        /// <summary>
        /// In this class the creator key is named f_CreatorColumnName rather than f_CreatedBy, so
        /// code that uses the common name will not find it here.
        /// </summary>
        public static string f_CreatorColumnName = "WHCreatedBy";
        public static string f_CheckFlag = "NCDWCHECKFLAG";
        public static string SERVLET_LIST_WAREHOUSE_DETAILS = "ListNCDEXWarehouse";
        /// <summary>
        /// 16 equals all the f_ keys in the class, from f_WarehouseID through f_CheckFlag.
        /// </summary>
        public static int NUMBER_OF_STOCKGROUP_PARAMETERS = 16;
    }
}
