/*
 * Lists the column keys of a security row, each prefixed "BSC", along with a parameter count and
 * one servlet name.
 */
namespace Constants
{
    /// <summary>
    /// Summary description for ZALVITROSecurityBean.
    /// </summary>
    public class ZALVITROSecurityBean
    {
		public ZALVITROSecurityBean()
		{
		}

        public static string f_Id 				= "BSCID";
        public static string f_ScId				= "BSCSCID";
		
        public static string f_ScripCode		= "BSCScripCode";
        public static string f_CreatedBy		= "BSCCreatedBy";
        public static string f_CreatedAt		= "BSCCreatedAt";
        public static string f_LastUpdatedBy	= "BSCLastUpdatedBy";
        public static string f_LastUpdatedAt	= "BSCLastUpdatedAt";
        public static string f_GroupName 		= "BSCGroupName";
        public static string f_Field1           = "BSCFIELD1";
        public static string f_Field2           = "BSCFIELD2";
        public static string f_Field3           = "BSCFIELD3";
        public static string f_Field4           = "BSCFIELD4";
        public static string f_RowState         = "BSCROWSTATE";
        /// <summary>
        /// A literal 11, written by hand rather than counted from the f_ fields above, so it does
        /// not change when a key is added or removed.
        /// </summary>
        public static int NUMBER_OF_BSESECURITY_PARAMETERS = 11;

        /// <summary>
        /// No leading slash, like the SERVLET_ names in the other classes.
        /// </summary>
        public static string SERVLET_NAME_MAP_ZALVITRO_SECURITY = "MapZALVITROSecurity";
    }
}
