/*
 * Gathers the keys, paths and fixed numbers used by the market watch screens: layout codes, a
 * screen id, web paths, request keys, and servlet paths for market watches, their fields and their
 * tokens. Each entity follows one pattern: an id parameter, a singular bean attribute, a plural
 * list attribute, and parameters for the ids it links to. Every member is a mutable public static
 * field, so a reassignment anywhere changes it for all readers.
 */
using System;
namespace Constants
{
    public class MarketwatchConstants
    {
        /// <summary>
        /// Two distinct layout codes; compare against these fields rather than the literals 1 and
        /// 2.
        /// </summary>
        public static Int32 SIDE_BY_SIDE = 1;
        public static Int32 ONE_BELOW_THE_OTHER = 2;

        public static Int32 MARKET_WATCH_SCREEN_ID = 61;

        public static String WEBAPPPATH = "/marketwatch/servlet";
        /// <summary>
        /// JSPATH and CSSPATH hold the same folder, but they are separate fields, so changing one
        /// does not change the other.
        /// </summary>
        public static String JSPATH = "/marketwatch/scripts";
        public static String CSSPATH = "/marketwatch/scripts";


        /// <summary>
        /// Same text as RmsConstants.PARAMROWCOUNT, so both classes use the one key string.
        /// </summary>
        public static String PARAMROWCOUNT = "rowcount";
        public static String PARAMMARKETWATCHID = "marketwatchid";
        public static String ATTRIBUTEMARKETWATCHBEAN = "marketwatchbean";
        public static String ATTRIBUTEMARKETWATCHS = "marketwatchs";
        public static String PARAMMARKETWATCHUSID = "marketwatchusid";
        public static String PARAMMARKETWATCHNAME = "marketwatchname";
 
        public static String PARAMMARKETWATCHFIELDID = "marketwatchfieldid";
        public static String ATTRIBUTEMARKETWATCHFIELDBEAN = "marketwatchfieldbean";
        public static String ATTRIBUTEMARKETWATCHFIELDS = "marketwatchfields";
        public static String PARAMMARKETWATCHFIELDMWID = "marketwatchfieldmwid";
        public static String PARAMMARKETWATCHTOKENID = "marketwatchtokenid";
        public static String ATTRIBUTEMARKETWATCHTOKENBEAN = "marketwatchtokenbean";
        public static String ATTRIBUTEMARKETWATCHTOKENS = "marketwatchtokens";
        public static String PARAMMARKETWATCHTOKENMWID = "marketwatchtokenmwid";
        public static String PARAMMARKETWATCHTOKENTOKEN = "marketwatchtokentoken";
        /// <summary>
        /// A market watch token has three distinct token keys; the two suffixed ones are separate
        /// parameters, not spellings of the plain one.
        /// </summary>
        public static String PARAMMARKETWATCHTOKENMWNSETOKEN = "marketwatchtokenmwnsetoken";
        public static String PARAMMARKETWATCHTOKENMWBSETOKEN = "marketwatchtokenmwbsetoken";
        public static String ATTRIBUTEADDMARKETWATCHTOKENS = "addmarketwatchtokens";

        public static String PARAMNUMBEROFMARKETWATCHFIELDS = "numberofmarketwatchfields";

        /// <summary>
        /// Each path here begins with a slash. Most actions come in pairs, a PRE_ path and its
        /// plain one, such as /PreEditMarketWatch and /EditMarketWatch. Singular and plural forms
        /// such as /EditMarketWatch and /EditMarketWatchs are distinct strings.
        /// </summary>
        public static String URL_ADD_MARKET_WATCH = "/AddMarketWatch";
        public static String URL_ADD_ARBITRAGE_MARKET_WATCH = "/AddArbitrageMarketWatch";
        public static String URL_ADD_MARKET_WATCH_FIELD = "/AddMarketWatchField";
        public static String URL_ADD_MARKET_WATCH_TOKEN = "/AddMarketWatchToken";
        public static String URL_DELETE_MARKET_WATCH = "/DeleteMarketWatch";
        public static String URL_DELETE_MARKET_WATCH_FIELD = "/DeleteMarketWatchField";
        public static String URL_DELETE_MARKET_WATCH_TOKEN = "/DeleteMarketWatchToken";
        public static String URL_EDIT_MARKET_WATCH = "/EditMarketWatch";
        public static String URL_EDIT_ARBITRAGE_MARKET_WATCH = "/EditArbitrageMarketWatch";
        public static String URL_EDIT_MARKET_WATCH_FIELD = "/EditMarketWatchField";
        public static String URL_EDIT_MARKET_WATCH_FIELDS = "/EditMarketWatchFields";
        public static String URL_EDIT_MARKET_WATCHS = "/EditMarketWatchs";
        public static String URL_EDIT_MARKET_WATCH_TOKEN = "/EditMarketWatchToken";
        public static String URL_EDIT_MARKET_WATCH_TOKENS = "/EditMarketWatchTokens";
        public static String URL_LIST_MARKET_WATCH = "/ListMarketWatch";
        public static String URL_LIST_MARKET_WATCH_FIELD = "/ListMarketWatchField";
        public static String URL_LIST_MARKET_WATCH_TOKEN = "/ListMarketWatchToken";
        public static String URL_PRE_ADD_MARKET_WATCH = "/PreAddMarketWatch";
        public static String URL_PRE_ADD_ARBITRAGE_MARKET_WATCH = "/PreAddArbitrageMarketWatch";
        public static String URL_PRE_ADD_MARKET_WATCH_FIELD = "/PreAddMarketWatchField";
        public static String URL_PRE_ADD_MARKET_WATCH_TOKEN = "/PreAddMarketWatchToken";
        public static String URL_PRE_EDIT_MARKET_WATCH = "/PreEditMarketWatch";
        public static String URL_PRE_EDIT_MARKET_WATCH_FIELD = "/PreEditMarketWatchField";
        public static String URL_PRE_EDIT_MARKET_WATCH_FIELDS = "/PreEditMarketWatchFields";
        public static String URL_PRE_EDIT_MARKET_WATCHS = "/PreEditMarketWatchs";
        public static String URL_PRE_EDIT_MARKET_WATCH_TOKEN = "/PreEditMarketWatchToken";
        public static String URL_PRE_EDIT_MARKET_WATCH_TOKENS = "/PreEditMarketWatchTokens";
        public static String URL_VIEW_MARKET_WATCH = "/ViewMarketWatch";
        public static String URL_VIEW_MARKET_WATCH_FIELD = "/ViewMarketWatchField";
        public static String URL_VIEW_MARKET_WATCH_TOKEN = "/ViewMarketWatchToken";

        /// <summary>
        /// Same value as PARAMMARKETWATCHID, so the two names give the same key.
        /// </summary>
        public static String MARKETWATCHID = "marketwatchid";

        /// <summary>
        /// Unlike the other URL fields, these two values have no leading slash, so code that joins
        /// them to a base path must supply the separator itself.
        /// </summary>
        public static String URL_SAVE_DEFAULT_MARKET_WATCH = "SetDefaultMarketWatchForUser";
        public static String URL_ADD_DEFAULT_MARKET_WATCH = "AddDefaultMarketWatchsForUser";
        public static String URL_PRE_EDIT_ARBITRAGE_MARKET_WATCH = "/PreEditArbitrageMarketWatch";

        /// <summary>
        /// These name the parameters, login, order list and trade list servlets rather than market
        /// watch records.
        /// </summary>
        public static String URL_SERVER_PARAMETERS = "/ParametersServlet";
        public static String URL_LOGIN = "/LoginServlet";
        public static String URL_LIST_ORDER = "/ListOrder";
        public static String URL_LIST_TRADE = "/TradeListServlet";


        /// <summary>
        /// Arbitrage tokens have only plural add, edit and delete paths here, with no singular
        /// form.
        /// </summary>
        public static String URL_LIST_ARBITRAGE_MARKET_WATCH = "/ListArbitrageMarketWatch";
        public static String URL_ADD_ARBITRAGE_MARKET_WATCH_TOKENS = "/AddArbitrageMarketWatchTokens";
        public static String URL_DELETE_ARBITRAGE_MARKET_WATCH_TOKENS = "/DeleteArbitrageMarketWatchTokens";
        public static String URL_EDIT_ARBITRAGE_MARKET_WATCH_TOKENS = "/EditArbitrageMarketWatchTokens";
    }
}
