/*
 * Holds the request parameter names and path strings used for auction order entry, as public
 * static string fields that every reader shares and any code can reassign.
 */
namespace Constants
{
	/// <summary>
	/// Summary description for AuctionConstants.
	/// </summary>
	public class AuctionConstants
	{
		public AuctionConstants()
		{
		}

		public static string PARAMUSBACKOFFICEID = "USBackOfficeId";
		public static string PARAMOEPRICE = "OEPrice";
		public static string PARAMOEVolume = "OEVolume";    
		public static string PARAMAUCTIONID = "auctionid";
		public static string PARAMOESymbol = "OESymbol";
		public static string PARAMOESERIES = "OESeries";
		public static string PARAMOEDESTINATION = "OEDestination";
    
		public static string URL_ADD_ORDER = "/AddOrder";
		/// <summary>
		/// Has no leading slash, unlike URL_ADD_ORDER above.
		/// </summary>
		public static string URL_PREADD_AUCTION_ORDER="PreAddAuctionOrder";
	}
}
