/*
 * Lists the column keys of a user role row, all upper case and prefixed "UR", along with a
 * parameter count and the servlet names for the user role pages.
 */
namespace Constants
{
    /// <summary>
    /// Summary description for UserRoleBean.
    /// </summary>
    public class UserRoleBean
    {
        public UserRoleBean()
        {
        }

        public static string f_Id               = "URID";
		public static string f_UsId				= "URUSID";
		public static string f_RoId				= "URROID";
		public static string f_CreatedAt		= "URCREATEDAT";
		public static string f_CreatedBy		= "URCREATEDBY";
		public static string f_LastUpdatedAt	= "URLASTUPDATEDAT";
		public static string f_LastUpdatedBy	= "URLASTUPDATEDBY";
		public static string f_Field1			= "URFIELD1";
		public static string f_Field2			= "URFIELD2";
		public static string f_Field3			= "URFIELD3";
		public static string f_Field4			= "URFIELD4";
        public static string f_RowState        = "URROWSTATE";
        /// <summary>
        /// A literal 12, which matches the twelve f_ fields above; it is not derived from them, so
        /// it does not change when a key is added or removed.
        /// </summary>
        public static int NUMBER_OF_USERROLE_PARAMETERS = 12;

        /// <summary>
        /// SERVLET_GET_USERROLES_DETAILS and SERVLET_GETROLES_AND_USERS share the text
        /// "GetRolesUsers", so both lead to the same servlet name.
        /// </summary>
        public static string SERVLET_GET_USERROLES_DETAILS	= "GetRolesUsers";
        public static string SERVLET_VIEW_USERROLES			= "ViewUserRole";
        public static string SERVLET_EDIT_USERROLES			= "EditUserRole";
        public static string SERVLET_ADD_USERROLES			= "AddUserRole";
        public static string SERVLET_DELETE_USERROLES		= "DeleteUserRole";
        public static string SERVLET_GETROLES_AND_USERS		= "GetRolesUsers";
        public static string SERVLET_GET_SEARCH_USERS		= "GetUsers";
        public static string SERVLET_GET_SEARCH_ROLES		= "ListRole";
        public static string SERVLET_SAVE_ROLE_USERS		= "EditRoleUsers";
    }
}
