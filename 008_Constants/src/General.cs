/*
 * Holds only fixed values and no methods. Each concept appears as display text and, for most, an
 * id beside it. Most members are const, so the compiler copies their values into every caller. The
 * exchange names and the order-setting column list are static fields read at run time. The one
 * computed member, OrdSettingParams, is built from the OrdSettingParamsCode enum by the static
 * initializer, before its first use.
 */
namespace Constants
{
    /// <summary>
    /// Values shared by the whole terminal: ids and names of the exchanges, markets and segments
    /// (an id is the position of its name in UtilityEMS.EXCHANGES, MARKETS and SEGMENTS), order
    /// and client types, local database and table names, control type names and setting defaults.
    /// The exchange names are fields because the terminal replaces them with the server's names
    /// at login (modMDI.ReplaceExchangeNames).
    /// </summary>
    public partial class General
    {
        // Exchanges
        public static string EX_ZALVITRO = "ZALVITRO";
        /// <summary>
        /// Because these names are static fields rather than const, they are read at run time. Code
        /// sees the server's names only if it reads them after the replacement; a copy stored
        /// earlier keeps the old text.
        /// </summary>
        public static string EX_NSE = "NSE";
        public static string EX_NCDEX = "NCDEX";
        public static string EX_NMCE = "NMCE";
        public static string EX_MCX = "MCX";
        public static string EX_DGCX = "DGCX";
        public static string EX_USE = "USE";
        /// <summary>
        /// EX_ALL and EX_BSEINX are const, so their text is compiled into each caller. They stay
        /// fixed when the other names are replaced, and changing them needs every caller rebuilt.
        /// </summary>
        public const string EX_ALL = "All";
        public const string EX_BSEINX = "BSEINX";

        /// <summary>
        /// Exchange ids: All is 0, and the named exchanges follow from 1 to 8, ZALVITRO first and
        /// BSEINX last.
        /// </summary>
        public const int EX_ALL_VALUE = 0;
        public const int EX_ZALVITRO_VALUE = 1;
        public const int EX_NSE_VALUE = 2;
        public const int EX_NCDEX_VALUE = 3;
        public const int EX_NMCE_VALUE = 4;
        // Text, since callers also compare them with .ToUpper.
        public const string EX_MCX_VALUE = "5";
        /// <summary>
        /// An int id compared with this text must be converted first: int.Parse(EX_DGCX_VALUE) is
        /// 6, and int.Parse(EX_MCX_VALUE) is 5.
        /// </summary>
        public const string EX_DGCX_VALUE = "6";
        public const int EX_USE_VALUE = 7;
        public const int EX_BSEINX_VALUE = 8;
        /// <summary>The "All" entry of the exchange, market and segment combos.</summary>
        public const string ALL = "All";

        // Vendor codes (3 characters) and program codes of the exchange identifiers (NNF/location ids)
        public const string ZALVITRO_VENDOR_CODE = "001";
        /// <summary>
        /// Each vendor code is a zero-padded three-digit string. A string comparison matches "003"
        /// but not "3".
        /// </summary>
        public const string BOLTPlus_VENDOR_CODE = "002";
        public const string NSE_VENDOR_CODE = "003";
        public const string NSE_FOW_VENDOR_CODE = "004";
        public const string USE_VENDOR_CODE = "005";
        public const string MCX_VENDOR_CODE_BOLTPlus = "006";
        public const string NCDEX_VENDOR_CODE = "007";
        /// <summary>
        /// Program codes are the texts "0" and "1", not numbers, so they compare as strings.
        /// </summary>
        public const string PROGRAM_CODE_ZERO = "0";
        public const string PROGRAM_CODE_ONE = "1";

        // Markets
        public const string MKT_EQUITY = "Equity";
        public const string MKT_DERIVATIVE = "Derivative";
        public const string MKT_COMMODITIES = "Commodities";
        public const string MKT_CURRENCY = "Currency";
        public const string MKT_MF = "MutualFund";
        public const string MKT_SLB = "SLB";
        public const string MKT_OFS = "OFS";
        public const string MKT_DEBT = "Debt";
        public const string MKT_REPO = "Repo";
        public const string MKT_EGR = "EGR";
        public const string MKT_ITP = "ITP";
        public const string MKT_RFQ = "RFQ";

        /// <summary>
        /// Market ids run from 1 to 11 in the order of the market names above.
        /// </summary>
        public const int MKT_EQUITY_VALUE = 1;
        public const int MKT_DERIVATIVE_VALUE = 2;
        public const int MKT_COMMODITIES_VALUE = 3;
        public const int MKT_CURRENCY_VALUE = 4;
        public const int MKT_MF_VALUE = 5;
        public const int MKT_SLB_VALUE = 6;
        public const int MKT_OFS_VALUE = 7;
        public const int MKT_DEBT_VALUE = 8;
        public const int MKT_REPO_VALUE = 9;
        public const int MKT_EGR_VALUE = 10;
        public const int MKT_ITP_VALUE = 11;

        // Segments
        public const string SGT_EQUITY = "Equity";
        /// <summary>
        /// SGT_EQUITY shares the text "Equity" with MKT_EQUITY, so the text alone does not say
        /// whether it names a market or a segment.
        /// </summary>
        public const string SGT_FUTURES = "Futures";
        public const string SGT_OPTIONS = "Options";
        public const string SGT_COMM_CASH = "Commodity Cash";
        public const string SGT_COMM_FUTURES = "Commodity Futures";
        public const string SGT_COMM_OPTIONS = "Commodity Options";

        /// <summary>
        /// Segment ids 1 to 6 follow the names above. Each delivery id from 7 to 11 is its plain
        /// segment's id plus five: Futures 2 gives Futures Delivery 7, and Commodity Options 6
        /// gives 11.
        /// </summary>
        public const int SGT_EQUITY_VALUE = 1;
        public const int SGT_FUTURES_VALUE = 2;
        public const int SGT_OPTIONS_VALUE = 3;
        public const int SGT_COMM_CASH_VALUE = 4;
        public const int SGT_COMM_FUTURES_VALUE = 5;
        public const int SGT_COMM_OPTIONS_VALUE = 6;
        public const int SGT_FUTURES_DELIVERY_VALUE = 7;
        public const int SGT_OPTIONS_DELIVERY_VALUE = 8;
        public const int SGT_COMM_CASH_DELIVERY_VALUE = 9;
        public const int SGT_COMM_FUTURES_DELIVERY_VALUE = 10;
        public const int SGT_COMM_OPTIONS_DELIVERY_VALUE = 11;
        /// <summary>
        /// Ids 12 to 17 split commodity futures and options by the same suffixes as the instrument
        /// types FUTBLN to OPTMET, futures first, then options.
        /// </summary>
        public const int SGT_COMM_FUT_BLN_VALUE = 12;
        public const int SGT_COMM_FUT_ENR_VALUE = 13;
        public const int SGT_COMM_FUT_MET_VALUE = 14;
        public const int SGT_COMM_OPT_BLN_VALUE = 15;
        public const int SGT_COMM_OPT_ENR_VALUE = 16;
        public const int SGT_COMM_OPT_MET_VALUE = 17;
        public const int SGT_EGR_VALUE = 18;

        // Deposit categories
        public const string CTGRY_All = "All";
        public const string CTGRY_SECURITIES = "Securities";
        public const string CTGRY_COMMODITIES = "Commodities";
        /// <summary>
        /// As with exchanges, the All category takes id 0 and the real categories start at 1.
        /// </summary>
        public const int CTGRY_All_VALUE = 0;
        public const int CTGRY_SECURITIES_VALUE = 1;
        public const int CTGRY_COMMODITIES_VALUE = 2;

        // Instrument types
        public const string INSTRUMENT_TYPE_FUTURE_INDEX = "FUTIDX";
        /// <summary>
        /// Most codes begin with FUT or OPT, which tells a future from an option. COMDTY, SLBFUT,
        /// OFS, ITP and WDM do not follow that pattern.
        /// </summary>
        public const string INSTRUMENT_TYPE_FUTURE_STOCK = "FUTSTK";
        public const string INSTRUMENT_TYPE_FUTURE_INT = "FUTINT";
        public const string INSTRUMENT_TYPE_OPTION_INDEX = "OPTIDX";
        public const string INSTRUMENT_TYPE_OPTION_STOCK = "OPTSTK";
        public const string INSTRUMENT_TYPE_FUTURE_CURRENCY = "FUTCUR";
        public const string INSTRUMENT_TYPE_OPTION_CURRENCY = "OPTCUR";
        public const string INSTRUMENT_TYPE_FUTURE_IRC = "FUTIRC";
        public const string INSTRUMENT_TYPE_FUTURE_IRD = "FUTIRD";
        public const string INSTRUMENT_TYPE_FUTURE_IRT = "FUTIRT";
        public const string INSTRUMENT_TYPE_OPTION_IRC = "OPTIRC";
        public const string INSTRUMENT_TYPE_OPTION_IRD = "OPTIRD";
        public const string INSTRUMENT_TYPE_OPTION_IRT = "OPTIRT";
        public const string INSTRUMENT_TYPE_COMMODITY_CASH = "COMDTY";
        public const string INSTRUMENT_TYPE_COMMODITY_FUTURE = "FUTCOM";
        public const string INSTRUMENT_TYPE_COMMODITY_OPTION = "OPTCOM";
        /// <summary>
        /// The MCX commodity option code is OPTFUT, not the OPTCOM of the generic commodity option,
        /// so a test against OPTCOM alone does not match it.
        /// </summary>
        public const string INSTRUMENT_TYPE_MCX_COMMODITY_OPTION = "OPTFUT";
        public const string INSTRUMENT_TYPE_COMM_FUT_BLN = "FUTBLN";
        public const string INSTRUMENT_TYPE_COMM_FUT_ENR = "FUTENR";
        public const string INSTRUMENT_TYPE_COMM_FUT_MET = "FUTMET";
        public const string INSTRUMENT_TYPE_COMM_OPT_BLN = "OPTBLN";
        public const string INSTRUMENT_TYPE_COMM_OPT_ENR = "OPTENR";
        public const string INSTRUMENT_TYPE_COMM_OPT_MET = "OPTMET";
        public const string INSTRUMENT_TYPE_SLB_FUTURE = "SLBFUT";
        public const string INSTRUMENT_TYPE_OFS = "OFS";
        public const string INSTRUMENT_TYPE_ITP = "ITP";
        public const string INSTRUMENT_TYPE_WDM = "WDM";

        // Buy and sell
        public const string BUY = "BUY";
        public const string SELL = "SELL";
        /// <summary>
        /// The sides are numbered 1 and 2, leaving 0 unused by either.
        /// </summary>
        public const int BUY_VALUE = 1;
        public const int SELL_VALUE = 2;

        // Client types
        public const string CLIENT = "CLIENT";
        /// <summary>
        /// Client types are upper-case text. .NET string equality is case-sensitive by default, so
        /// "Client" would not match CLIENT.
        /// </summary>
        public const string PRO = "PRO";
        public const string OWN = "OWN";
        public const string INSTITUTION = "INSTITUTION";
        public const string NRI = "NRI";
        public const string SPLCLI = "SPLCLI";
        public const string OTHERS = "OTHERS";

        // Order types
        public const string ORDER_TYPE_LIMIT = "Limit";
        public const string ORDER_TYPE_MKT = "Market";
        public const string ORDER_TYPE_SL = "SL";
        public const string ORDER_TYPE_SLM = "SL-M";
        public const string ORDER_TYPE_OCO = "OCO";
        public const string ORDER_TYPE_RL = "RL";
        public const string ORDER_TYPE_RollOver = "RollOver";
        public const string ORDER_TYPE_BLOCKDEAL = "BlockDeal";
        public const string ORDER_TYPE_EXERCISE = "Exercise";
        public const string ORDER_TYPE_STOPLOSS_CONV = "StopLoss Conv";
        public const string ORDER_TYPE_STOPLOSS_NONCONV = "StopLoss NonConv";
        public const string ORDER_TYPE_DELIVERY = "Delivery";
        public const string ORDER_TYPE_INTRADAY = "Intraday";
        public const string ORDER_TYPE_CNC = "CNC";

        /// <summary>
        /// Order type ids 1 to 10 follow their own order, not the order of the names above; OCO is
        /// 4, for example.
        /// </summary>
        public const int ORDER_TYPE_LIMIT_VALUE = 1;
        public const int ORDER_TYPE_MKT_VALUE = 2;
        public const int ORDER_TYPE_SL_VALUE = 3;
        public const int ORDER_TYPE_OCO_VALUE = 4;
        public const int ORDER_TYPE_RL_VALUE = 5;
        public const int ORDER_TYPE_RollOver_VALUE = 6;
        public const int ORDER_TYPE_STOPLOSS_CON_VALUE = 7;
        public const int ORDER_TYPE_STOPLOSS_NONCONV_VALUE = 8;
        public const int ORDER_TYPE_ODDLOT_VALUE = 9;
        public const int ORDER_TYPE_ODDLOTGrab_VALUE = 10;
        /// <summary>
        /// DELIVERY_VALUE and INTRADAY_VALUE reuse 1 and 2, the ids of Limit and Market. A bare
        /// number therefore does not say which list it belongs to; the field it came from decides.
        /// </summary>
        public const int ORDER_TYPE_DELIVERY_VALUE = 1;
        public const int ORDER_TYPE_INTRADAY_VALUE = 2;

        /// <summary>
        /// PRODUCT_TYPE_INTRADAY holds the same text as ORDER_TYPE_INTRADAY, and PRODUCT_TYPE_CNC
        /// the same as ORDER_TYPE_CNC, so each pair matches by value.
        /// </summary>
        public const string PRODUCT_TYPE_CNC = "CNC";
        public const string PRODUCT_TYPE_INTRADAY = "Intraday";
        /// <summary>Index of "IntraDay" in the product lists {"ALL", "IntraDay", "Delivery"}.</summary>
        public const int PR_INTRADY_VALUE = 1;

        // Levels a configuration applies at, as the level combos show them
        public const string LEVEL_USER = "USER";
        public const string LEVEL_PROFILE = "PROFILE";

        // Retention
        public const string RETEN_IOC = "IOC";
        /// <summary>
        /// Retention ids start at 11: IOC is 11, EOSESS 12 and EOTODY 13.
        /// </summary>
        public const int RETEN_IOC_VALUE = 11;
        /// <summary>
        /// RETEN_EOSSES and EOSESS hold the same text "EOSESS". GOOD_FOR_DAY, GOOD_TILL_CANCEL and
        /// GOOD_TILL_DATE likewise equal RETENTION_GFD, RETENTION_GTC and RETENTION_GTD, so each
        /// pair is interchangeable when compared by value.
        /// </summary>
        public const string RETEN_EOSSES = "EOSESS";
        public const string EOSESS = "EOSESS";
        public const string EOTODY = "EOTODY";
        public const int EOSESS_VALUE = 12;
        public const int EOTODY_VALUE = 13;
        public const string GOOD_FOR_DAY = "GFD";
        public const string GOOD_FOR_A_DAY = "GFAD";
        public const string GOOD_TILL_CANCEL = "GTC";
        public const string GOOD_TILL_DATE = "GTD";
        public const string GOOD_TILL_DAYS = "GTDays";
        public const string GOOD_TILL_TIME = "GTT";
        public const string RETENTION_GFD = "GFD";
        public const string RETENTION_GTC = "GTC";
        public const string RETENTION_GTD = "GTD";
        public const string CANCEL_ON_LOGOUT = "COL";

        // Exercise
        public const string EXERCISE_TYPE_DO = "Exercise";
        public const string EXERCISE_TYPE_DONT = "Do Not Exercise";
        /// <summary>
        /// Exercise choices are 1 for exercising and 2 for not exercising, in the order of their
        /// texts above.
        /// </summary>
        public const int EXERCISE_TYPE_DO_VALUE = 1;
        public const int EXERCISE_TYPE_DONT_VALUE = 2;

        // Margin types
        public const string MARGIN_TYPE_PERCENTAGE = "PERCENTAGE";
        public const string MARGIN_TYPE_BOARDLOTAMT = "Board Lot Amount";
        public const string MARGIN_TYPE_SINGLESECURITY = "Single Security";
        /// <summary>
        /// Margin type ids are the texts "1" to "3", in the same order as the display names above
        /// them.
        /// </summary>
        public const string MARGIN_TYPE_PERCENTAGE_VALUE = "1";
        public const string MARGIN_TYPE_BOARDLOTAMT_VALUE = "2";
        public const string MARGIN_TYPE_SINGLESECURITY_VALUE = "3";

        // Market status
        public const string STATUS_PREOPEN = "Pre-Open";
        public const string STATUS_OPENING = "Opening";
        public const string STATUS_OPEN = "Open";
        public const string STATUS_CLOSE = "Close";
        public const string STATUS_POSTCLOSE = "Post-Close";
        public const string STATUS_DAYEND = "Day End";
        /// <summary>
        /// Status ids 1 to 6 follow the names in order, Pre-Open first and Day End last.
        /// </summary>
        public const int STATUS_PREOPEN_VALUE = 1;
        public const int STATUS_OPENING_VALUE = 2;
        public const int STATUS_OPEN_VALUE = 3;
        public const int STATUS_CLOSE_VALUE = 4;
        public const int STATUS_POSTCLOSE_VALUE = 5;
        public const int STATUS_DAYEND_VALUE = 6;

        public const string USER_BANKDETAILS_STATUS_Active = "Active";
        public const string USER_BANKDETAILS_STATUS_InActive = "InActive";
        public const string USER_BANKDETAILS_STATUS_Suspended = "Suspended";

        public const string ARBITRAGE_ORDERPRICE_TYPE_LTP = "LTP";
        public const string ARBITRAGE_ORDERPRICE_TYPE_BESTBUYBESTSELL = "Best Buy/Sell";
        public const string ARBITRAGE_ORDERVOLUME_TYPE_FIXED = "Fixed";
        public const string ARBITRAGE_ORDERVOLUME_TYPE_MINOFBUYSELL = "Min of Buy/Sell";

        // Comparison conditions of alerts
        public const string Equal = "=";
        /// <summary>
        /// Since "&gt;=" begins with "&gt;" and "&lt;=" begins with "&lt;", text matched by prefix
        /// has to be tested against the two-character symbols first.
        /// </summary>
        public const string GreatorThen = ">";
        public const string GreatorThenEqualTo = ">=";
        public const string SmallerThen = "<";
        public const string SmallerThenEqualTo = "<=";

        // Server answers: the first field of the header record is "0" on success. A record answer
        // (PreEdit, GetUserDetails, a search with its names inserted, an add template) holds
        // its field names in record ROW_COLUMN_NAME and its data from ROW_DATA_START; a list
        // answer holds its names in record 1 and its data from record 5 (RecordSplitter.RecordHelper).
        public const string SUCCESS_FLAG = "0";
        /// <summary>Separators of a server answer: records by "~", fields by "|", and the status from its message by "|".</summary>
        public const string RECORD_SEPERATOR = "~";
        /// <summary>
        /// COL_SEPERATOR and MESSAGE_SEPERATOR are both "|". Splitting a header record on "|" once
        /// yields the status as element 0 and the message after it.
        /// </summary>
        public const string COL_SEPERATOR = "|";
        public const string MESSAGE_SEPERATOR = "|";
        /// <summary>
        /// Used as indexes into the array that splitting an answer on "~" returns, 2 and 3 pick the
        /// third and fourth records.
        /// </summary>
        public const int ROW_COLUMN_NAME = 2;
        public const int ROW_DATA_START = 3;
        public const string COMMA = ",";
        public const string YESNO_Y = "Y";
        public const string YESNO_N = "N";
        /// <summary>
        /// -1 lies below every zero-based index, so it cannot be mistaken for the position of an
        /// existing row.
        /// </summary>
        public const int ADD_MODE = -1;
        /// <summary>
        /// This is the percent-encoded form of a carriage return and line feed, the URL escape of a
        /// line break.
        /// </summary>
        public const string NewLineReplacementCharacter = "%0D%0A";

        // Amounts and percentages travel to the server multiplied by these factors.
        public const int AMOUNT_FACTOR = 100;
        /// <summary>
        /// Example: an amount of 12.34 is sent as 1234 and a percentage of 12.5 as 1250; dividing
        /// by the same factor restores them.
        /// </summary>
        public const int PERCENTAGE_FACTOR = 100;
        public const int Currency_Divisor = 10000000;

        public const string AMOUNT_TAG = "AMOUNT";
        public const string AMOUNT_OPTIONAL_TAG = "AMOUNT_OPTIONAL";
        public const string NUMERIC_TAG = "NUMERIC";
        public const string PERCENTAGE_TAG = "PERCENTAGE";

        // NSE security stage (NSCIssueRate) of the first GSM stage
        public const string NSE_GSM_STAGE0 = "0";

        // Server parameters and servlets
        public const string VERSION = "Version";
        public const string f_BackOfficeID = "BackOfficeId";
        public const string f_CPCode = "CPCode";
        public const string f_ExchangeId = "ExchangeId";
        public const string f_MarketId = "MarketId";
        public const string SERVLET_SAVE_CPCODE = "SaveCPCode";
        public const string SERVLET_VIEW_CPCODE = "ViewCPCode";
        public const int HTTP_TIMEOUT_MIN = 60000;

        // Local databases (file names without extension) and their tables and views
        public const string DATABASE_MASTERS = "Masters";
        public const string DATABASE_SCREENS = "Screens";
        public const string DATABASE_TRANSACTION = "Transaction";
        public const string DATABASE_USER_SCREEN_FIELDS = "UserScreenFields";
        public const string DATABASE_USER_ALERTS = "UserAlerts";
        public const string DATABASE_KEYMAP = "KeyMap";

        public const string TABLE_SCREENS = "Screens";
        public const string TABLE_SCREEN_FIELDS = "ScreenFields";
        public const string TABLE_USER_SCREEN_FIELDS = "UserScreenFields";
        public const string TABLE_ORDERS = "Orders";
        public const string TABLE_TRADES = "Trades";
        public const string TABLE_MyAvgTrades = "MyAvgTrades";
        public const string TABLE_ORDER_TRADE_MESSAGES = "OrderTradeMessages";
        public const string TABLE_BROADCAST_MESSAGES = "BroadcastMessages";
        public const string TABLE_USER_DEPOSITS = "UserDeposits";
        public const string TABLE_SECURITY_BY_MINUTE = "SecurityByMinute";
        public const string TABLE_MARGIN_POSITIONS = "MarginPositions";
        public const string TABLE_START_OF_DAY_POSITIONS = "StartOfDayPositions";
        public const string TABLE_QUOTE_MASTER = "QuoteMaster";
        public const string TABLE_QUOTE_TRANSACTION = "QuoteTransaction";
        public const string TABLE_CONTRACTS = "Contracts";
        /// <summary>
        /// TABLE_BSECONTRACTS and TABLE_BSECURRENCY_CONTRACTS hold the ZALVITRO table names. The
        /// table is chosen by the text, so read the value rather than the field name.
        /// </summary>
        public const string TABLE_BSECONTRACTS = "ZALVITROContracts";
        public const string TABLE_BSECURRENCY_CONTRACTS = "ZALVITROCurrencyContracts";
        public const string TABLE_NSECURRENCY_CONTRACTS = "NSECurrencyContracts";
        public const string TABLE_MCXCONTRACTS = "MCXContracts";
        public const string TABLE_MCXCURRENCY_CONTRACTS = "MCXCurrencyContracts";
        public const string TABLE_NCDEXCONTRACTS = "NCDEXContracts";
        public const string TABLE_NMCECONTRACTS = "NMCEContracts";
        public const string TABLE_GBOTCONTRACTS = "GBOTContracts";

        public const string VIEW_VVNETPOSITON = "VVNetPosition";
        public const string VIEW_VVSCRIPTWISENETPOSITION = "VVScriptWiseNetPosition";
        public const string VIEW_VVCLIENTWISENETPOSITION = "VVClientWiseNetPosition";
        public const string VIEW_VVSTRATEGYDETAILS = "VVStrategyDetails";
        public const int VIEW_VVNETPOSITON_ID = 101;
        public const int VIEW_VVSCRIPTWISENETPOSITION_ID = 102;
        public const int VIEW_VVCLIENTWISENETPOSITION_ID = 103;
        public const string PROCEDURE_CREATE_TRADE_FILE_ALL = "CreateTradeFileAll";
        public const string PROCEDURE_CREATE_TRADE_FILE_PRO = "CreateTradeFilePro";
        public const string FUNCTION_IS_USE_SPREAD_SYMBOL = "fn_IsUSESpreadSymbol";

        // Type names of the controls and forms (GetType().ToString())
        public const string TYPE_FORM = "GUI.cmpForm";
        /// <summary>
        /// These are compared with GetType().ToString(), which returns the namespace-qualified type
        /// name. Renaming a control class or moving it to another namespace stops the match.
        /// </summary>
        public const string TYPE_TEXT_BOX = "GUI.cmpTextbox";
        public const string TYPE_AUTOCOMPLETE_TEXT_BOX = "GUI.AutoCompleteTextBox";
        public const string TYPE_COMBO_BOX = "GUI.cmpCombobox";
        public const string TYPE_CHECK_BOX = "GUI.cmpCheckbox";
        public const string TYPE_RADIO_BUTTON = "GUI.cmpRadioButton";
        public const string TYPE_GROUP_BOX = "GUI.cmpGroupBox";
        public const string TYPE_PANEL = "GUI.cmpPanel";
        public const string TYPE_TAB_CONTROL = "GUI.cmpTabControl";
        public const string TYPE_TAB_PAGE = "GUI.cmpTabPage";
        /// <summary>
        /// ListBox and DateTimePicker are the plain Windows Forms types, named with their
        /// System.Windows.Forms namespace.
        /// </summary>
        public const string TYPE_LIST_BOX = "System.Windows.Forms.ListBox";
        public const string TYPE_DATE_TIME_PICKER = "System.Windows.Forms.DateTimePicker";
        /// <summary>
        /// MM means month, while mm would mean minutes. In a .NET custom format, "/" is replaced by
        /// the current culture's date separator unless the invariant culture is passed.
        /// </summary>
        public const string CUSTOM_DATE_FORMAT = "dd/MM/yyyy";
        /// <summary>The docking manager's state of a panel docked on the right (Floating, DockTop, DockBottom, DockLeft, DockRight).</summary>
        public const int DOCK_POSITION_RIGHT = 4;

        // Defaults of the user's settings; colours as the ARGB numbers the settings window keeps
        // (blue, red, white).
        public const string INDICES_FONT = "Microsoft Sans Serif, 8.25pt";
        public const string INTERACTIVE_FONT = "Microsoft Sans Serif, 8.25pt";
        public const string BUYConfirmMsgColor = "-16776961";
        public const string SELLConfirmMsgColor = "-65536";
        public const string BUYTradeMsgColor = "-16776961";
        public const string SELLTradeMsgColor = "-65536";
        public const string MBPBUYColor = "-16776961";
        public const string MBPSELLColor = "-65536";
        public const string MBPBUYBackGroundColor = "-1";
        public const string MBPSELLBackGroundColor = "-1";

        // Order settings: where the quantity is taken from, and the OrderSettings columns in
        // table order (OrdSettingParamsCode gives each column's position).
        public const string PickfromMktWatch = "1";
        /// <summary>
        /// The quantity source choices are the text ids "1" to "3": the market watch, the
        /// derivative market watch, and the default settings.
        /// </summary>
        public const string PickfromDervMktWatch = "2";
        public const string PickfromDefSet = "3";
        public const int ModifyOrderEntry = 2;

        /// <summary>
        /// Members take the values 0 to 30 in declaration order, 31 in all. Each value is a column
        /// position, so inserting a member shifts every later position; a new member belongs where
        /// its column sits.
        /// </summary>
        public enum OrdSettingParamsCode
        {
            ExchFlag, ExchSegTransKey, MaxOrderQuantity, MinOrderQuantity, MaxOrderValue, PriceAlert,
            TrigPriceAlert, ShowOrderDetails, ControlOnOrderEntry, PromptUserForTGroup, CustomOrdKeys,
            OrdKey1, OrdKey2, Fresh, Modify, Cancel, Market, QtyPickUpFrom, DefaultQty, DQPercentage,
            FocusOnFrac, DefaultProtectionPrice, OrdAccPrefix, RetainClient, SubUserDetail, DefClientId,
            ProCli, ProductType, OrderType, OrdRetentionStatus, OrderEntryControls
        }

        /// <summary>
        /// Enum.GetValues returns the members in value order, which here is declaration order, and
        /// "OS" is put before each name. OrdSettingParams[2] is "OSMaxOrderQuantity", and index 30
        /// is "OSOrderEntryControls". readonly fixes the array reference, not its elements.
        /// </summary>
        public static readonly string[] OrdSettingParams = System.Array.ConvertAll(
            (OrdSettingParamsCode[])System.Enum.GetValues(typeof(OrdSettingParamsCode)), c => "OS" + c);

        /// <summary>Preset key maps; a member's value numbers its KeyMap table.</summary>
        public enum KeyMaaping
        {
            KeyMap1 = 1,
            KeyMap2 = 2
        }

        /// <summary>The terminal's editions.</summary>
        public enum ProductInfo
        {
            /// <summary>
            /// No values are given, so BOW is 0 and BOLT is 3; reordering the members changes their
            /// numbers.
            /// </summary>
            BOW,
            BOB,
            BOL,
            BOLT
        }
    }
}
