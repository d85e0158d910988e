/*
 * Lists the column keys of a user profile row, prefixed "UP", with three further keys after the
 * row state.
 */
namespace Constants
{
    /// <summary>
    /// Summary description for UserProfileBean.
    /// </summary>
    public class UserProfileBean
    {
        public UserProfileBean()
        {
        }

        public static string f_Id				= "UPID";
		public static string f_UsId				= "UPUsId";
      	public static string f_ProfileTypeId    = "UPProfileTypeId";
        public static string f_ProfileId        = "UPProfileId";
		public static string f_CreatedBy		= "UPCreatedBy";
		public static string f_CreatedAt		= "UPCreatedAt";
		public static string f_LastUpdatedBy	= "UPLastUpdatedBy";
		public static string f_LastUpdatedAt	= "UPLastUpdatedAt";
        public static string f_Field1			= "UPFIELD1";
        public static string f_Field2			= "UPFIELD2";
        public static string f_Field3			= "UPFIELD3";
        public static string f_Field4			= "UPFIELD4";
        public static string f_RowState			= "UPROWSTATE";
        /// <summary>
        /// Holds the same text as f_CreatedBy in a separate field, so reassigning one leaves the
        /// other unchanged.
        /// </summary>
        public static string t_CreatorColumnName = "UPCreatedBy";

        /// <summary>
        /// These three keys come after f_RowState; UPCHECKFLAG is upper case like the FIELD keys,
        /// while the other two use mixed case.
        /// </summary>
        public static string f_CheckFlag = "UPCHECKFLAG";
        public static string f_ProfileTypeDescription = "UPProfileTypeDescription";
        public static string f_ProfileName = "UPProfileName";
    }
}
