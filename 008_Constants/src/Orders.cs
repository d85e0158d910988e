/*
 * Holds the request names for adding, editing, deleting and administering orders, two order key
 * strings, a parameter count, and two transaction codes as ints, all as writable static fields.
 */
namespace Constants
{

	/// <summary> 
	/// DESCRIPTION		:	Orders Bean class.	 
	/// </summary>

	public class Orders
	{
		public	static string SERVLET_NAME_PRE_EDIT_ORDER            ="PreEditOrder";
		public static string OE_ID = "OEID";
		public static string OE_TRANSCODE = "OETransactionCode";
		public static int NUMBER_OF_ORDER_PARAMETERS =82;
		public	static string SERVLET_NAME_ADD_ORDER            ="AddOrder";	
		public	static string SERVLET_NAME_EDIT_ORDER            ="EditOrder";
		public	static string SERVLET_NAME_DELETE_ORDER          ="DeleteOrder";
		public	static string SERVLET_NAME_DELETE_UNSENTORDER          ="CancelUnsentOrders";
		/// <summary>
		/// These codes are ints, while OE_TRANSCODE names a key, so code that holds a transaction
		/// code as text must parse it before comparing it with these.
		/// </summary>
		public	static int ORDER_MODIFICATION_TRANSCODE           =2040;
		public	static int ORDER_CANCELLATION_TRANSCODE          =2070;
		public	static string SERVLET_NAME_ADMINDELETE_ORDER          ="AdminDeleteOrder";
		public	static string SERVLET_NAME_ADMINSQUAREOFF_ORDER          ="AdminSquareOff";
		public	static string SERVLET_NAME_ARBITRAGE_ORDER_ENTRY          ="ArbitrageOrderEntry";
	}
}
