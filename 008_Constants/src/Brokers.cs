/*
 * Collects the broker action names and a set of column keys. Most keys carry the OE prefix, but
 * exchange, market, series, symbol, segment and product use BM.
 */
namespace Constants
{
    public class Brokers
    {
        /// <summary>
        /// The five action names are bare words with no leading slash, unlike the routes in
        /// AccesscontrolConstants.
        /// </summary>
        public static string SERVLET_NAME_DELETE_BROKERS = "DeleteBroker";
        public static string SERVLET_NAME_EDIT_BROKERS = "EditBroker";
        public static string SERVLET_NAME_PREEDIT_BROKERS = "PreEditBroker";
        public static string SERVLET_NAME_ADD_BROKERS = "AddBroker";
        public static string SERVLET_NAME_LIST_BROKERS = "ListBroker";

        //BrokerageMatrix
        public static string f_UsLoginId = "OEUSLOGINID";
        public static string f_AdminUsId = "OEAdminUSID";
        public static string f_NseToken = "OENSEToken";
        /// <summary>
        /// The stored key is OEBSEToken, which differs from the member name; lookups use the value.
        /// </summary>
        public static string f_ZalvitroToken = "OEBSEToken";
        public static string f_Token = "OEToken";
        public static string f_Broker = "OEBroker";
        public static string f_Exchange = "BMEXID";
        public static string f_Market = "BMMarketId";
        public static string f_Series = "BMInstrument_Series_Name";
        public static string f_Symbol = "BMSymbol";
        public static string f_Segment = "BMSegmentId";
        public static string f_InstrumentType = "OEInstrumentType";
        public static string f_Product = "BMProductId";
        public static string f_BuySellIndicator = "OEBuySellIndicator";
        public static string f_Volume = "OEVolume";
        public static string f_Price = "OEPrice";
        public static string f_SpreadToken = "OESpreadToken";
    }
}
