namespace Constants
{
	/// <summary>
	/// Column keys of the users, all prefixed "US", their type and status codes, and the keys of a
	/// user's order fields.
	/// </summary>
	public class UserBean
	{
		public static string f_Id = "USID";
		public static string f_LoginId = "USLOGINID";
		public static string f_Password = "USPassword";
		public static string f_TransactionPassword = "USTransactionPassword";
		public static string f_FirstName = "USFirstName";
		public static string f_LastName = "USLastName";
		public static string f_Type = "USType";
		public static string f_Status = "USStatus";
		public static string f_BackOfficeId = "USBackOfficeId";
		public static string f_OwnerId = "USOwnerId";
		public static string f_ProfileName = "USProfileName";
		public static string f_Flags = "USFlags";
		public static string f_CreatedAt = "USCREATEDAT";
		public static string f_MarginProductPref = "USMarginProductPref";
		public static string f_DeliveryProductPref = "USDeliveryProductPref";

		// Type codes index an array of 13 names (ClientMastersController).
		public const int USER_TYPE_NORMAL = 1;
		public const int USER_TYPE_EMPLOYEE = 2;
		public const int USER_TYPE_ADMINISTRATOR = 3;
		public const int USER_TYPE_NRI = 4;
		public const int USER_TYPE_PROFILE = 5;

		public const int USER_Status_Active = 1;
		public const int USER_Status_InActive = 2;
		public const int USER_Status_Suspended = 3;
		public const int NO_OF_USER_STATUS = 3;

		public enum Keys
		{
			f_Symbol,
			f_Exchange,
			f_BackOfficeId,
			f_Price,
			f_Volume
		}
	}
}
