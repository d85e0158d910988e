/*
 * Holds the RA-prefixed keys for a record made of an id, f_RoId, f_AcId and f_Grant plus audit and
 * generic fields, along with the matching parameter count and the servlet names for role requests.
 */
namespace Constants
{
    public class RoleActionBean
    {
        public static string f_Id = "RAID";
        public static string f_RoId = "RAROID";
        public static string f_AcId = "RAACID";
        public static string f_Grant = "RAGrant";
        public static string f_CreatedAt = "RACREATEDAT";
        public static string f_CreatedBy = "RACREATEDBY";
        public static string f_LastUpdatedAt = "RALASTUPDATEDAT";
        public static string f_LastUpdatedBy = "RALASTUPDATEDBY";
        public static string f_Field1 = "RAFIELD1";
        public static string f_Field2 = "RAFIELD2";
        public static string f_Field3 = "RAFIELD3";
        public static string f_Field4 = "RAFIELD4";
        public static string f_RowState = "RAROWSTATE";
        /// <summary>
        /// 13 equals the f_ keys declared above, from f_Id through f_RowState.
        /// </summary>
        public static int NUMBER_OF_ROLEACTION_PARAMETERS = 13;
        /// <summary>
        /// Five servlet names follow: one lists role actions, and the others view, add, edit and
        /// delete a role.
        /// </summary>
        public static string SERVLET_GETROLESACTIONS = "GetRolesActions";
        public static string SERVLET_GET_ROLE_DETAILS = "ViewRole";
        public static string SERVLET_ADD_ROLE = "AddRole";
        public static string SERVLET_EDIT_ROLE = "EditRole";
        public static string SERVLET_DELETE_ROLE = "DeleteRole";
    }
}
