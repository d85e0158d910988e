/*
 * Lists the column keys for profile records, all prefixed "PF", with their count and the action
 * names for searching, fetching details, adding, editing and deleting profiles.
 */
namespace Constants 
{
	public class ProfileBean
	{
		public static string f_Id="PFID";
		public static string f_Name="PFName";
		public static string f_Description="PFDescription";
		public static string f_CreatedAt="PFCREATEDAT";
        public static string f_CreatedBy = "PFCREATEDBY";
		public static string f_LastUpdatedAt="PFLASTUPDATEDAT";
        public static string f_LastUpdatedBy = "PFLASTUPDATEDBY";
		public static string f_Field1="PFFIELD1";
        public static string f_Field2="PFFIELD2";
        public static string f_Field3="PFFIELD3";
        public static string f_Field4="PFFIELD4";
        public static string f_RowState="PFROWSTATE";

        /// <summary>
        /// Equals the twelve f_ keys above, Id through RowState. It is a literal, so adding or
        /// removing a key needs a matching edit here.
        /// </summary>
        public static int NUMBER_OF_PROFILE_PARAMETERS = 12;
        public static string SERVLET_SEARCH_PROFILE = "ProfileSearch";        
        public static string SERVLET_GET_PROFILEDETAILS = "GetProfileDetails"; 
        public static string SERVLET_ADD_PROFILE = "AddProfile";
        public static string SERVLET_EDIT_PROFILE = "EditProfile";
        public static string SERVLET_DELETE_PROFILE = "DeleteProfile";
	}
}
