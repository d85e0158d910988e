namespace Constants
{
	/// <summary> 
	/// DESCRIPTION		:	Userbank Bean class.is receipts the table userbank fields 
	/// </summary>
	public class UserBankBean
	{
		
		/// <summary>
		/// Only the bank id key and the account number key are defined here.
		/// </summary>
		public static string f_BnkId	   		= "UBBnkId";		
		/// <summary>
		/// The account number is read from the generic FIELD4 column.
		/// </summary>
		public static string BankAccountNumber	= "UBFIELD4";
		public static string URL_LIST_BANK      = "/ListBanks";
		public static string URL_PRE_EDIT_BANK  = "/PreEditBank";
		public static string URL_EDIT_BANK      = "/EditBank";
	}
}
