/*
 * Names the column keys of security group detail rows, prefixed "SGD", and the action names for
 * listing, fetching, adding, editing and deleting security groups.
 */
namespace Constants
{
    public class SecurityGroupDetailBean
    {
        public static string f_Id = "SGDID";
        public static string f_SgId = "SGDSGID";
        public static string f_ScId = "SGDSCID";
        public static string f_CreatedBy = "SGDCreatedBy";
        public static string f_CreatedAt = "SGDCreatedAt";
        public static string f_LastUpdatedBy = "SGDLastUpdatedBy";
        public static string f_LastUpdatedAt = "SGDLastUpdatedAt";
        public static string f_Field1 = "SGDFIELD1";
        public static string f_Field2 = "SGDFIELD2";
        public static string f_Field3 = "SGDFIELD3";
        public static string f_Field4 = "SGDFIELD4";
        public static string f_RowState = "SGDROWSTATE";

        /// <summary>
        /// Equals the twelve f_ keys above, Id through RowState; update it by hand along with them.
        /// </summary>
        public static int NUMBER_OF_SECURITYGROUPDETAIL_PARAMETERS = 12;
        public static string SERVLET_LIST_SECURITYGROUP = "ListSecurityGroup";
        public static string SERVLET_GET_SECURITYGROUPDETAILS = "GetSecurityGroupDetails";
        public static string SERVLET_ADD_SECURITYGROUPDETAILS = "AddSecurityGroupDetail";
        public static string SERVLET_EDIT_SECURITYGROUPDETAILS = "EditSecurityGroupDetails";
        /// <summary>
        /// The action values mix singular and plural, e.g. AddSecurityGroupDetail beside
        /// EditSecurityGroupDetails; copy them exactly.
        /// </summary>
        public static string SERVLET_DELETE_SECURITYGROUP = "DeleteSecurityGroup";


    }
}
