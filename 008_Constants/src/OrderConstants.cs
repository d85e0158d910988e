/*
 * Gathers the names the order pages share: keys for orders, current positions, spread orders,
 * exercises and trades, plus two script folders and the servlet paths for those pages. Apart from
 * the two mode numbers, every value is a public static string field, so it is read at run time,
 * can be reassigned by any code, and cannot serve as a switch case label. The two modes are const,
 * so their values are copied into calling code when it compiles. The class keeps no instance
 * state, and its empty constructor only allows instances to be made.
 */
namespace Constants
{
	/// <summary>
	/// Summary description for OrderConstants.
	/// </summary>
	public class OrderConstants
	{
		public OrderConstants()
		{
		}

        /// <summary>The Mode of an order entry: a new order, or the modification of one (General.ModifyOrderEntry).</summary>
        public const int ADD_ORDER_MODE = 1;
        /// <summary>
        /// Because this is const, its value is taken from General.ModifyOrderEntry at compile time
        /// and built into every caller, so changing that source means recompiling all code that
        /// reads EDIT_ORDER_MODE. General.ModifyOrderEntry must also remain a compile-time integer
        /// constant for this line to build.
        /// </summary>
        public const int EDIT_ORDER_MODE = General.ModifyOrderEntry;

        /// <summary>
        /// A relative path, so what it resolves to depends on the page that uses it;
        /// ScreenConstants keeps the same text in its own field, and the two change independently.
        /// </summary>
        public static string WEBAPPPATH = "../ppfp";
        public static string JSPATH = "/order/scripts";
        /// <summary>
        /// Holds the same folder as JSPATH, so scripts and style sheets are looked up in one place.
        /// </summary>
        public static string CSSPATH = "/order/scripts";

        /// <summary>
        /// Same key text as ScreenConstants.PARAMROWCOUNT, but kept in a separate field.
        /// </summary>
        public static string PARAMROWCOUNT = "rowcount";

        /// <summary>
        /// Keys come in sets of an id key, a singular bean key and a plural key, for example
        /// orderid, orderbean and orders; the current position, spread order, exercise and trade
        /// groups below repeat this with their own prefixes.
        /// </summary>
        public static string PARAMORDERID = "orderid";
        public static string ATTRIBUTEORDERBEAN = "orderbean";
        public static string ATTRIBUTEORDERS = "orders";
        public static string PARAMORDERTABLENAME = "ordertablename";
		public static string PARAMORDERDIRECTION = "orderdirection";
        public static string PARAMORDERSOURCE = "ordersource";
        public static string PARAMORDERDESTINATION = "orderdestination";
        public static string PARAMORDERSEGMENT = "ordersegment";
        /// <summary>
        /// The NSE and BSE token keys sit beside a plain token key, and the current position,
        /// spread order and trade groups carry the same three-way split.
        /// </summary>
        public static string PARAMORDERNSETOKEN = "ordernsetoken";
        public static string PARAMORDERBSETOKEN = "orderbsetoken";
        public static string PARAMORDERTOKEN = "ordertoken";
        public static string PARAMORDERSYMBOL = "ordersymbol";
        public static string PARAMORDERSERIES = "orderseries";
        /// <summary>
        /// These two values are upper case and have no prefix, unlike the other order keys.
        /// </summary>
        public static string PARAMORDERGTC = "GTC";
        public static string PARAMORDERIOC = "IOC";

        public static string PARAMORDERCURRENTPOSITIONID = "ordercurrentpositionid";
        public static string ATTRIBUTEORDERCURRENTPOSITIONBEAN = "ordercurrentpositionbean";
        public static string ATTRIBUTEORDERCURRENTPOSITIONS = "ordercurrentpositions";
        public static string PARAMORDERCURRENTPOSITIONUSID = "ordercurrentpositionusid";
        public static string PARAMORDERCURRENTPOSITIONEXID = "ordercurrentpositionexid";
        public static string PARAMORDERCURRENTPOSITIONSEGMENTID = "ordercurrentpositionsegmentid";
        public static string PARAMORDERCURRENTPOSITIONTOKEN = "ordercurrentpositiontoken";
        public static string PARAMORDERCURRENTPOSITIONNSETOKEN = "ordercurrentpositionnsetoken";
        public static string PARAMORDERCURRENTPOSITIONBSETOKEN = "ordercurrentpositionbsetoken";
        public static string PARAMORDERCURRENTPOSITIONSYMBOL = "ordercurrentpositionsymbol";
        public static string PARAMORDERCURRENTPOSITIONSERIES = "ordercurrentpositionseries";

        public static string PARAMSPREADORDERID = "spreadorderid";
        public static string ATTRIBUTESPREADORDERBEAN = "spreadorderbean";
        public static string ATTRIBUTESPREADORDERS = "spreadorders";

        public static string PARAMEXERCISEID = "exerciseid";
        public static string ATTRIBUTEEXERCISEBEAN = "exercisebean";
        public static string ATTRIBUTEEXERCISES = "exercises";
		public static string PARAMEXERCISEMESSAGEID="exercisemessageid";
        public static string PARAMEXERCISETABLENAME = "exercisetablename";

		public static string PARAMTRADEID="tradeid";
		public static string ATTRIBUTETRADEBEAN="tradebean";
		public static string ATTRIBUTETRADES="trades";
		public static string PARAMTRADETABLENAME="tradetablename";
		public static string PARAMTRADEDIRECTION="tradedirection";
		public static string PARAMTRADESOURCE="tradesource";
		public static string PARAMTRADEDESTINATION="tradedestination";
		public static string PARAMTRADESEGMENT="tradesegment";
		public static string PARAMTRADEMARKET="trademarket";
		/// <summary>
		/// By its text this key belongs to the order group, although it sits among the trade keys.
		/// </summary>
		public static string PARAMORDERMARKET="ordermarket";
		public static string PARAMTRADENSETOKEN="tradensetoken";
		public static string PARAMTRADEBSETOKEN="tradebsetoken";
		public static string PARAMTRADETOKEN="tradetoken";

        /// <summary>
        /// Here the spread order group uses a messageid key, while PARAMSPREADORDERID earlier holds
        /// the plain id key.
        /// </summary>
        public static string PARAMSPREADORDERMESSAGEID = "spreadordermessageid";
		public static string PARAMSPREADORDERTABLENAME = "spreadordertablename";
		public static string PARAMSPREADORDERDIRECTION = "spreadorderdirection";
		public static string PARAMSPREADORDERSOURCE = "spreadordersource";
		public static string PARAMSPREADORDERDESTINATION = "spreadorderdestination";
		public static string PARAMSPREADORDERSEGMENT = "spreadordersegment";
		public static string PARAMSPREADORDERNSETOKEN = "spreadordernsetoken";
		public static string PARAMSPREADORDERBSETOKEN = "spreadorderbsetoken";
		
		/// <summary>
		/// The key text is just "mode", with no order prefix, unlike the other keys in this class.
		/// </summary>
		public static string PARAMBULKORDERMODE = "mode";
		public static string PARAMBULKORDERMODEUPLOAD = "upload";
		public static string PARAMBULKORDERMODERELEASE = "release";
		public static string PARAMBULKORDERFILEDATA = "filedata";

		/// <summary>
		/// The text "iSSLBNewTradeFileFormat" differs in form from the field name and must be
		/// matched exactly as written.
		/// </summary>
		public static string PARAMDWDNEWTRADEFILEFORMAT = "iSSLBNewTradeFileFormat";

        /// <summary>
        /// Servlet paths begin with a slash. Exercise, order, order current position, spread order
        /// and trade each have Add, Delete, Edit, plural Edit, List, PreAdd, PreEdit, plural
        /// PreEdit and View paths.
        /// </summary>
        public static string URL_ADD_EXERCISE = "/AddExercise";
        /// <summary>
        /// Same text as AuctionConstants.URL_ADD_ORDER, but the two fields are separate, so
        /// reassigning one leaves the other unchanged.
        /// </summary>
        public static string URL_ADD_ORDER = "/AddOrder";
        public static string URL_ADD_SOR_ORDER = "/AddSOROrder";
        public static string URL_ADD_ORDER_CURRENT_POSITION = "/AddOrderCurrentPosition";
        public static string URL_ADD_SPREAD_ORDER = "/AddSpreadOrder";
        public static string URL_ADD_TRADE = "/AddTrade";
        public static string URL_DELETE_EXERCISE = "/DeleteExercise";
        public static string URL_DELETE_ORDER = "/DeleteOrder";
        public static string URL_DELETE_ORDER_CURRENT_POSITION = "/DeleteOrderCurrentPosition";
        public static string URL_DELETE_SPREAD_ORDER = "/DeleteSpreadOrder";
        public static string URL_DELETE_TRADE = "/DeleteTrade";
        public static string URL_EDIT_EXERCISE = "/EditExercise";
        public static string URL_EDIT_EXERCISES = "/EditExercises";
        public static string URL_EDIT_ORDER = "/EditOrder";
        public static string URL_EDIT_ORDER_CURRENT_POSITION = "/EditOrderCurrentPosition";
        public static string URL_EDIT_ORDER_CURRENT_POSITIONS = "/EditOrderCurrentPositions";
        public static string URL_EDIT_ORDERS = "/EditOrders";
        public static string URL_EDIT_SPREAD_ORDER = "/EditSpreadOrder";
        public static string URL_EDIT_SPREAD_ORDERS = "/EditSpreadOrders";
        public static string URL_EDIT_TRADE = "/EditTrade";
        public static string URL_EDIT_TRADES = "/EditTrades";
        public static string URL_LIST_EXERCISE = "/ListExercise";
        public static string URL_LIST_ORDER = "/ListOrder";
        /// <summary>
        /// This path and the SOR, institutional trade, auction and activity log paths fall outside
        /// those parallel sets and have only one action each.
        /// </summary>
        public static string URL_LIST_OFSORDER = "/ListBulkOrders_OFS";
        public static string URL_LIST_ORDER_CURRENT_POSITION = "/ListOrderCurrentPosition";
        public static string URL_LIST_SPREAD_ORDER = "/ListSpreadOrder";
        public static string URL_LIST_TRADE = "/ListTrade";
        public static string URL_LIST_INSTITUTIONAL_TRADE = "/ListInstitutionalTrades";
        public static string URL_LIST_AUCTION = "/ListAuctions";
        public static string URL_PRE_ADD_EXERCISE = "/PreAddExercise";
        public static string URL_PRE_ADD_ORDER = "/PreAddOrder";
        public static string URL_PRE_ADD_ORDER_CURRENT_POSITION = "/PreAddOrderCurrentPosition";
        public static string URL_PRE_ADD_SPREAD_ORDER = "/PreAddSpreadOrder";
        public static string URL_PRE_ADD_TRADE = "/PreAddTrade";
        public static string URL_PRE_EDIT_EXERCISE = "/PreEditExercise";
        public static string URL_PRE_EDIT_EXERCISES = "/PreEditExercises";
        public static string URL_PRE_EDIT_ORDER = "/PreEditOrder";
        public static string URL_PRE_EDIT_ORDER_CURRENT_POSITION = "/PreEditOrderCurrentPosition";
        public static string URL_PRE_EDIT_ORDER_CURRENT_POSITIONS = "/PreEditOrderCurrentPositions";
        public static string URL_PRE_EDIT_ORDERS = "/PreEditOrders";
        public static string URL_PRE_EDIT_SPREAD_ORDER = "/PreEditSpreadOrder";
        public static string URL_PRE_EDIT_SPREAD_ORDERS = "/PreEditSpreadOrders";
        public static string URL_PRE_EDIT_TRADE = "/PreEditTrade";
        public static string URL_PRE_EDIT_TRADES = "/PreEditTrades";
        public static string URL_VIEW_EXERCISE = "/ViewExercise";
        public static string URL_VIEW_ORDER = "/ViewOrder";
        public static string URL_VIEW_ORDER_CURRENT_POSITION = "/ViewOrderCurrentPosition";
        public static string URL_VIEW_SPREAD_ORDER = "/ViewSpreadOrder";
        public static string URL_VIEW_TRADE = "/ViewTrade";
        public static string URL_LIST_ACTIVITYLOG = "/ListActivityLog";

		public static string URL_DELTA_DOWNLOAD_ORDERS = "/DeltaDownloadOrders";
        public static string URL_DELTA_DOWNLOAD_TRADES = "/DeltaDownloadTrades";

		public static string URL_GET_ORDER_IMAGE="/GetLatestOrderImage";

        public static string URL_LIST_UNSENT_ORDERS = "/ListUnsentOrders";
		
		//Market TO

		public static string URL_LIST_BHAVCOPY = "/ListBhavCopy";

		public static string URL_UPLOAD_BULK_ORDERS = "/UploadBulkOrders";

        public static string URL_ORDER_TRADE_SUMMARY = "/ListOrderTradeSummary";

        /// <summary>
        /// The servlet names here have no leading slash, unlike the URL_ fields, so the two kinds
        /// cannot be joined to a base path in the same way.
        /// </summary>
        public static string SERVLET_NAME_CHECK_NEW_RELEASE = "CheckNewRelease";
        public static string SERVLET_NAME_NEW_RELEASE_CHANGES = "ListNewRelease";

    }
}
