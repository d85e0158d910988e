/*
 * Gathers the fixed strings for the market pages in one class of public static fields: a base
 * path, script and style paths, and, for each kind of market record, a request key for its id,
 * attribute keys for a single bean and for a list, request keys for its columns, and relative
 * action paths. The groups follow a naming pattern, but each value is a plain literal, so a key
 * that breaks the pattern is still matched only by its exact text. No field depends on another, so
 * the order of the static initializers has no effect. None of the fields is const or readonly, so
 * a run-time assignment changes the value for every reader.
 */
namespace Constants
{
    public class MarketConstants
    {
        /// <summary>
        /// This base path is relative, unlike the absolute alerts one. Resolved as a URL against a
        /// page at "/a/b/page", it becomes "/a/ppfp", so the result depends on where the referring
        /// page sits.
        /// </summary>
        public static string WEBAPPPATH = "../ppfp";

        public static string JSPATH = "/market/scripts";

        public static string CSSPATH = "/market/scripts";

        /// <summary>
        /// "rowcount" is also the value of AlertsConstants.PARAMROWCOUNT. The two are separate
        /// fields, so changing one does not change the other.
        /// </summary>
        public static string PARAMROWCOUNT = "rowcount";

        /// <summary>
        /// Each record group starts the same way: a PARAM key for the record id, an ATTRIBUTE key
        /// for one bean ending in "bean", and an ATTRIBUTE key for the list, whose text adds "s" to
        /// the stem, as in "marketbyprices".
        /// </summary>
        public static string PARAMMARKETBYPRICEID = "marketbypriceid";
        public static string ATTRIBUTEMARKETBYPRICEBEAN = "marketbypricebean";
        public static string ATTRIBUTEMARKETBYPRICES = "marketbyprices";

        /// <summary>
        /// The suffixes messageid, tablename, direction and source recur in the broadcast message
        /// group. The index group has tablename, direction and source but no messageid key.
        /// </summary>
        public static string PARAMMARKETBYPRICEMESSAGEID = "marketbypricemessageid";

        public static string PARAMMARKETBYPRICETABLENAME = "marketbypricetablename";

        public static string PARAMMARKETBYPRICEDIRECTION = "marketbypricedirection";

        public static string PARAMMARKETBYPRICESOURCE = "marketbypricesource";

        public static string PARAMMARKETBYPRICEINSTRUMENTTYPE = "marketbypriceinstrumenttype";

        public static string PARAMMARKETBYPRICESYMBOL = "marketbypricesymbol";

        public static string PARAMMARKETBYPRICESERIES = "marketbypriceseries";

        public static string PARAMMARKETBYPRICEEXPIRYDATE = "marketbypriceexpirydate";

        public static string PARAMMARKETBYPRICESTRIKEPRICE = "marketbypricestrikeprice";

        public static string PARAMMARKETBYPRICEOPTIONTYPE = "marketbypriceoptiontype";


        /// <summary>
        /// Separate NSE and ZALVITRO token keys sit next to the plain token key, so one record can carry
        /// a token for each exchange.
        /// </summary>
        public static string PARAMMOSTACTIVEBYVALUEID = "mostactivebyvalueid";
        /// <summary>
        /// The bean key ends in "bean" and the list key in "s", giving "mostactivebyvaluebean" and
        /// "mostactivebyvalues". The value group has keys for exid, token, nsetoken, bsetoken and
        /// symbol only.
        /// </summary>
        public static string ATTRIBUTEMOSTACTIVEBYVALUEBEAN = "mostactivebyvaluebean";
        public static string ATTRIBUTEMOSTACTIVEBYVALUES = "mostactivebyvalues";

        public static string PARAMMOSTACTIVEBYVALUEEXID = "mostactivebyvalueexid";

        public static string PARAMMOSTACTIVEBYVALUETOKEN = "mostactivebyvaluetoken";

        public static string PARAMMOSTACTIVEBYVALUENSETOKEN = "mostactivebyvaluensetoken";

        public static string PARAMMOSTACTIVEBYVALUEBSETOKEN = "mostactivebyvaluebsetoken";

        public static string PARAMMOSTACTIVEBYVALUESYMBOL = "mostactivebyvaluesymbol";


        /// <summary>
        /// This group has the same layout as the value group plus segmentid and series keys, so
        /// code that walks both groups with one key list must allow for those two extra keys.
        /// </summary>
        public static string PARAMMOSTACTIVEBYVOLUMEID = "mostactivebyvolumeid";
        public static string ATTRIBUTEMOSTACTIVEBYVOLUMEBEAN = "mostactivebyvolumebean";
        public static string ATTRIBUTEMOSTACTIVEBYVOLUMES = "mostactivebyvolumes";

        public static string PARAMMOSTACTIVEBYVOLUMEEXID = "mostactivebyvolumeexid";

        public static string PARAMMOSTACTIVEBYVOLUMESEGMENTID = "mostactivebyvolumesegmentid";

        public static string PARAMMOSTACTIVEBYVOLUMETOKEN = "mostactivebyvolumetoken";

        public static string PARAMMOSTACTIVEBYVOLUMENSETOKEN = "mostactivebyvolumensetoken";

        public static string PARAMMOSTACTIVEBYVOLUMEBSETOKEN = "mostactivebyvolumebsetoken";

        public static string PARAMMOSTACTIVEBYVOLUMESYMBOL = "mostactivebyvolumesymbol";

        public static string PARAMMOSTACTIVEBYVOLUMESERIES = "mostactivebyvolumeseries";




        /// <summary>
        /// The quarter and minute groups define only the id, bean and list keys.
        /// </summary>
        public static string PARAMSECURITYBYQUARTERID = "securitybyquarterid";
        public static string ATTRIBUTESECURITYBYQUARTERBEAN = "securitybyquarterbean";
        public static string ATTRIBUTESECURITYBYQUARTERS = "securitybyquarters";

        public static string PARAMSECURITYBYMINUTEID = "securitybyminuteid";
        public static string ATTRIBUTESECURITYBYMINUTEBEAN = "securitybyminutebean";
        public static string ATTRIBUTESECURITYBYMINUTES = "securitybyminutes";


        /// <summary>
        /// Here the attribute keys are declared before the id key; because each is a separate
        /// literal, the order changes nothing. The list key "bhavcopys" is the stem plus "s".
        /// </summary>
        public static string ATTRIBUTEBHAVCOPYBEAN = "bhavcopybean";
        public static string ATTRIBUTEBHAVCOPYS = "bhavcopys";

        public static string PARAMBHAVCOPYID = "bhavcopyid";

        public static string PARAMBHAVCOPYEXID = "bhavcopyexid";

        public static string PARAMBHAVCOPYSEGMENTID = "bhavcopysegmentid";

        public static string PARAMBHAVCOPYDATE = "bhavcopydate";



        public static string ATTRIBUTEBROADCASTMESSAGEBEAN = "broadcastmessagebean";

        public static string ATTRIBUTEBROADCASTMESSAGES = "broadcastmessages";

        public static string PARAMBROADCASTMESSAGEID = "broadcastmessageid";

        public static string PARAMBROADCASTMESSAGEMESSAGEID = "broadcastmessagemessageid";

        public static string PARAMBROADCASTMESSAGETABLENAME = "broadcastmessagetablename";

        public static string PARAMBROADCASTMESSAGEDIRECTION = "broadcastmessagedirection";

        public static string PARAMBROADCASTMESSAGESOURCE = "broadcastmessagesource";



        public static string PARAMINDEXID = "indexid";
        public static string ATTRIBUTEINDEXBEAN = "indexbean";
        /// <summary>
        /// Built by the same add-an-s rule, the list key reads "indexs". The indices-by-quarter
        /// keys further down use the different stem "indexbyquarter".
        /// </summary>
        public static string ATTRIBUTEINDEXS = "indexs";

        public static string PARAMINDEXTABLENAME = "indextablename";

        public static string PARAMINDEXDIRECTION = "indexdirection";

        public static string PARAMINDEXSOURCE = "indexsource";




        /// <summary>
        /// Only an NSE token key is defined for this group. No ZALVITRO token key exists here.
        /// </summary>
        public static string PARAMUSERMARKETBYPRICEID = "usermarketbypriceid";
        public static string ATTRIBUTEUSERMARKETBYPRICEBEAN = "usermarketbypricebean";
        public static string ATTRIBUTEUSERMARKETBYPRICES = "usermarketbyprices";

        /// <summary>
        /// Among the market groups, only this one has a usid key. The alerts keys use the same usid
        /// suffix.
        /// </summary>
        public static string PARAMUSERMARKETBYPRICEUSID = "usermarketbypriceusid";

        public static string PARAMUSERMARKETBYPRICEEXID = "usermarketbypriceexid";

        public static string PARAMUSERMARKETBYPRICESEGMENTID = "usermarketbypricesegmentid";

        public static string PARAMUSERMARKETBYPRICETOKEN = "usermarketbypricetoken";

        public static string PARAMUSERMARKETBYPRICENSETOKEN = "usermarketbypricensetoken";




        public static string PARAMSTATUSID = "statusid";
        public static string ATTRIBUTESTATUSBEAN = "statusbean";
        /// <summary>
        /// The list key "statuss" comes from adding "s" to "status", so it ends in a double s, and
        /// a caller writing "statuses" will not match it.
        /// </summary>
        public static string ATTRIBUTESTATUSS = "statuss";

        public static string PARAMSTATUSEXID = "statusexid";

        /// <summary>
        /// The segment key here is "statusexsegmentid", with "ex" before "segmentid". The gainer,
        /// loser, volume, bhav copy and user market-by-price groups put "segmentid" straight after
        /// their stem.
        /// </summary>
        public static string PARAMSTATUSEXSEGMENTID = "statusexsegmentid";

        public static string PARAMSTATUSSTATUS = "statusstatus";



        public static string PARAMTOPGAINERID = "topgainerid";
        public static string ATTRIBUTETOPGAINERBEAN = "topgainerbean";
        public static string ATTRIBUTETOPGAINERS = "topgainers";

        public static string PARAMTOPGAINEREXID = "topgainerexid";

        public static string PARAMTOPGAINERSEGMENTID = "topgainersegmentid";

        public static string PARAMTOPGAINERTOKEN = "topgainertoken";

        public static string PARAMTOPGAINERNSETOKEN = "topgainernsetoken";

        public static string PARAMTOPGAINERBSETOKEN = "topgainerbsetoken";

        /// <summary>
        /// Only the gainer and loser groups have an instrumentname key; the market-by-price group
        /// uses the suffix instrumenttype instead.
        /// </summary>
        public static string PARAMTOPGAINERINSTRUMENTNAME = "topgainerinstrumentname";

        public static string PARAMTOPGAINERSYMBOL = "topgainersymbol";

        public static string PARAMTOPGAINERSERIES = "topgainerseries";



        /// <summary>
        /// The field names differ from the gainer group. The ZALVITRO key is spelled
        /// PARAMTOPLOSERBSETTOKEN with the text "toploserbsettoken", and the exchange id key comes
        /// last. Code that builds these keys from the gainer names will not match them.
        /// </summary>
        public static string PARAMTOPLOSERID = "toploserid";
        public static string ATTRIBUTETOPLOSERBEAN = "toploserbean";
        public static string ATTRIBUTETOPLOSERS = "toplosers";

        /// <summary>
        /// Apart from the token spelling and the key order, the loser keys use the gainer suffixes:
        /// segmentid, token, nsetoken, instrumentname, symbol, series and exid.
        /// </summary>
        public static string PARAMTOPLOSERSEGMENTID = "toplosersegmentid";

        public static string PARAMTOPLOSERTOKEN = "toplosertoken";

        public static string PARAMTOPLOSERNSETOKEN = "toplosernsetoken";

        public static string PARAMTOPLOSERBSETTOKEN = "toploserbsettoken";

        public static string PARAMTOPLOSERINSTRUMENTNAME = "toploserinstrumentname";

        public static string PARAMTOPLOSERSYMBOL = "toplosersymbol";

        public static string PARAMTOPLOSERSERIES = "toploserseries";

        public static string PARAMTOPLOSEREXID = "toploserexid";

        /// <summary>
        /// The field name says EXCHANGE, but the text is "indexbyquartersource". Both of these keys
        /// use the stem "indexbyquarter", so callers must use the exact text rather than build it
        /// from the field name.
        /// </summary>
        public static string PARAMINDICESBYQUARTEREXCHANGE = "indexbyquartersource";
        public static string PARAMINDICESBYQUARTERNAME = "indexbyquartername";
        /// <summary>
        /// "indexsegment" shares the index group's stem but is declared after the quarter keys. Its
        /// position has no effect on its value.
        /// </summary>
        public static string PARAMINDEXSEGMENT = "indexsegment";



/// <summary>
/// Relative action paths, each a slash followed by a verb and a record name in Pascal case, so they
/// join a base path without an extra separator. They cover twelve record kinds: Add, Delete, List,
/// PreAdd and View have one path per kind, and Edit and PreEdit have two, a singular and a plural.
/// </summary>
public static string URL_ADD_BHAV_COPY 				= "/AddBhavCopy";
public static string URL_ADD_BROADCAST_MESSAGE 		= "/AddBroadcastMessage";
public static string URL_ADD_INDEX 					= "/AddIndex";
public static string URL_ADD_MARKET_BY_PRICE 		= "/AddMarketByPrice";
public static string URL_ADD_MOST_ACTIVE_BY_VALUE 	= "/AddMostActiveByValue";
public static string URL_ADD_MOST_ACTIVE_BY_VOLUME 	= "/AddMostActiveByVolume";
public static string URL_ADD_SECURITY_BY_MINUTE 	= "/AddSecurityByMinute";
public static string URL_ADD_SECURITY_BY_QUARTER 	= "/AddSecurityByQuarter";
public static string URL_ADD_STATUS 				= "/AddStatus";
public static string URL_ADD_TOP_GAINER 			= "/AddTopGainer";
public static string URL_ADD_TOP_LOSER 				= "/AddTopLoser";
public static string URL_ADD_USER_MARKET_BY_PRICE 	= "/AddUserMarketByPrice";
public static string URL_DELETE_BHAV_COPY 			= "/DeleteBhavCopy";
public static string URL_DELETE_BROADCAST_MESSAGE 	= "/DeleteBroadcastMessage";
public static string URL_DELETE_INDEX 				= "/DeleteIndex";
public static string URL_DELETE_MARKET_BY_PRICE 	= "/DeleteMarketByPrice";
public static string URL_DELETE_MOST_ACTIVE_BY_VALUE = "/DeleteMostActiveByValue";
public static string URL_DELETE_MOST_ACTIVE_BY_VOLUME = "/DeleteMostActiveByVolume";
public static string URL_DELETE_SECURITY_BY_MINUTE 	= "/DeleteSecurityByMinute";
public static string URL_DELETE_SECURITY_BY_QUARTER = "/DeleteSecurityByQuarter";
public static string URL_DELETE_STATUS 				= "/DeleteStatus";
public static string URL_DELETE_TOP_GAINER 			= "/DeleteTopGainer";
public static string URL_DELETE_TOP_LOSER 			= "/DeleteTopLoser";
public static string URL_DELETE_USER_MARKET_BY_PRICE = "/DeleteUserMarketByPrice";
public static string URL_EDIT_BHAV_COPY 			= "/EditBhavCopy";
/// <summary>
/// The plural forms add "s" the same way as the list attribute keys, giving "/EditBhavCopys",
/// "/EditIndexs" and "/EditStatuss". A string compared with == must match exactly, so
/// "/EditIndexes" would not match.
/// </summary>
public static string URL_EDIT_BHAV_COPYS 			= "/EditBhavCopys";
public static string URL_EDIT_BROADCAST_MESSAGE 	= "/EditBroadcastMessage";
public static string URL_EDIT_BROADCAST_MESSAGES 	= "/EditBroadcastMessages";
public static string URL_EDIT_INDEX 				= "/EditIndex";
public static string URL_EDIT_INDEXS 				= "/EditIndexs";
public static string URL_EDIT_MARKET_BY_PRICE 		= "/EditMarketByPrice";
public static string URL_EDIT_MARKET_BY_PRICES 		= "/EditMarketByPrices";
public static string URL_EDIT_MOST_ACTIVE_BY_VALUE 	= "/EditMostActiveByValue";
public static string URL_EDIT_MOST_ACTIVE_BY_VALUES = "/EditMostActiveByValues";
public static string URL_EDIT_MOST_ACTIVE_BY_VOLUME = "/EditMostActiveByVolume";
public static string URL_EDIT_MOST_ACTIVE_BY_VOLUMES = "/EditMostActiveByVolumes";
public static string URL_EDIT_SECURITY_BY_MINUTE 	= "/EditSecurityByMinute";
public static string URL_EDIT_SECURITY_BY_MINUTES 	= "/EditSecurityByMinutes";
public static string URL_EDIT_SECURITY_BY_QUARTER 	= "/EditSecurityByQuarter";
public static string URL_EDIT_SECURITY_BY_QUARTERS 	= "/EditSecurityByQuarters";
public static string URL_EDIT_STATUS 				= "/EditStatus";
public static string URL_EDIT_STATUSS 				= "/EditStatuss";
public static string URL_EDIT_TOP_GAINER 			= "/EditTopGainer";
public static string URL_EDIT_TOP_GAINERS 			= "/EditTopGainers";
public static string URL_EDIT_TOP_LOSER 			= "/EditTopLoser";
public static string URL_EDIT_TOP_LOSERS 			= "/EditTopLosers";
public static string URL_EDIT_USER_MARKET_BY_PRICE 	= "/EditUserMarketByPrice";
public static string URL_EDIT_USER_MARKET_BY_PRICES = "/EditUserMarketByPrices";
public static string URL_LIST_BHAV_COPY 			= "/ListBhavCopy";
public static string URL_LIST_BROADCAST_MESSAGE 	= "/ListBroadcastMessage";
public static string URL_LIST_INDEX 				= "/ListIndex";
public static string URL_LIST_MARKET_BY_PRICE 		= "/ListMarketByPrice";
public static string URL_LIST_MOST_ACTIVE_BY_VALUE 	= "/ListMostActiveByValue";
public static string URL_LIST_MOST_ACTIVE_BY_VOLUME = "/ListMostActiveByVolume";
public static string URL_LIST_SECURITY_BY_MINUTE 	= "/ListSecurityByMinute";
public static string URL_LIST_SECURITY_BY_QUARTER 	= "/ListSecurityByQuarter";
public static string URL_LIST_STATUS 				= "/ListStatus";
public static string URL_LIST_TOP_GAINER 			= "/ListTopGainer";
public static string URL_LIST_TOP_LOSER 			= "/ListTopLoser";
public static string URL_LIST_USER_MARKET_BY_PRICE 	= "/ListUserMarketByPrice";
/// <summary>
/// The PreAdd paths pair with the Add paths, one per kind and in the same order.
/// </summary>
public static string URL_PRE_ADD_BHAV_COPY 			= "/PreAddBhavCopy";
public static string URL_PRE_ADD_BROADCAST_MESSAGE 	= "/PreAddBroadcastMessage";
public static string URL_PRE_ADD_INDEX 				= "/PreAddIndex";
public static string URL_PRE_ADD_MARKET_BY_PRICE 	= "/PreAddMarketByPrice";
public static string URL_PRE_ADD_MOST_ACTIVE_BY_VALUE = "/PreAddMostActiveByValue";
public static string URL_PRE_ADD_MOST_ACTIVE_BY_VOLUME = "/PreAddMostActiveByVolume";
public static string URL_PRE_ADD_SECURITY_BY_MINUTE = "/PreAddSecurityByMinute";
public static string URL_PRE_ADD_SECURITY_BY_QUARTER = "/PreAddSecurityByQuarter";
public static string URL_PRE_ADD_STATUS 			= "/PreAddStatus";
public static string URL_PRE_ADD_TOP_GAINER 		= "/PreAddTopGainer";
public static string URL_PRE_ADD_TOP_LOSER 			= "/PreAddTopLoser";
public static string URL_PRE_ADD_USER_MARKET_BY_PRICE = "/PreAddUserMarketByPrice";
/// <summary>
/// The PreEdit entries pair one for one with the Edit entries, singular and plural, for the same
/// twelve kinds in the same order.
/// </summary>
public static string URL_PRE_EDIT_BHAV_COPY 		= "/PreEditBhavCopy";
public static string URL_PRE_EDIT_BHAV_COPYS 		= "/PreEditBhavCopys";
public static string URL_PRE_EDIT_BROADCAST_MESSAGE = "/PreEditBroadcastMessage";
public static string URL_PRE_EDIT_BROADCAST_MESSAGES = "/PreEditBroadcastMessages";
public static string URL_PRE_EDIT_INDEX 			= "/PreEditIndex";
public static string URL_PRE_EDIT_INDEXS 			= "/PreEditIndexs";
public static string URL_PRE_EDIT_MARKET_BY_PRICE 	= "/PreEditMarketByPrice";
public static string URL_PRE_EDIT_MARKET_BY_PRICES 	= "/PreEditMarketByPrices";
public static string URL_PRE_EDIT_MOST_ACTIVE_BY_VALUE = "/PreEditMostActiveByValue";
public static string URL_PRE_EDIT_MOST_ACTIVE_BY_VALUES = "/PreEditMostActiveByValues";
public static string URL_PRE_EDIT_MOST_ACTIVE_BY_VOLUME = "/PreEditMostActiveByVolume";
public static string URL_PRE_EDIT_MOST_ACTIVE_BY_VOLUMES = "/PreEditMostActiveByVolumes";
public static string URL_PRE_EDIT_SECURITY_BY_MINUTE = "/PreEditSecurityByMinute";
public static string URL_PRE_EDIT_SECURITY_BY_MINUTES = "/PreEditSecurityByMinutes";
public static string URL_PRE_EDIT_SECURITY_BY_QUARTER = "/PreEditSecurityByQuarter";
public static string URL_PRE_EDIT_SECURITY_BY_QUARTERS = "/PreEditSecurityByQuarters";
public static string URL_PRE_EDIT_STATUS 			= "/PreEditStatus";
public static string URL_PRE_EDIT_STATUSS 			= "/PreEditStatuss";
public static string URL_PRE_EDIT_TOP_GAINER 		= "/PreEditTopGainer";
public static string URL_PRE_EDIT_TOP_GAINERS 		= "/PreEditTopGainers";
public static string URL_PRE_EDIT_TOP_LOSER 		= "/PreEditTopLoser";
public static string URL_PRE_EDIT_TOP_LOSERS 		= "/PreEditTopLosers";
public static string URL_PRE_EDIT_USER_MARKET_BY_PRICE = "/PreEditUserMarketByPrice";
public static string URL_PRE_EDIT_USER_MARKET_BY_PRICES = "/PreEditUserMarketByPrices";
public static string URL_VIEW_BHAV_COPY 			= "/ViewBhavCopy";
public static string URL_VIEW_BROADCAST_MESSAGE 	= "/ViewBroadcastMessage";
public static string URL_VIEW_INDEX 				= "/ViewIndex";
public static string URL_VIEW_MARKET_BY_PRICE 		= "/ViewMarketByPrice";
public static string URL_VIEW_MOST_ACTIVE_BY_VALUE 	= "/ViewMostActiveByValue";
public static string URL_VIEW_MOST_ACTIVE_BY_VOLUME = "/ViewMostActiveByVolume";
public static string URL_VIEW_SECURITY_BY_MINUTE 	= "/ViewSecurityByMinute";
public static string URL_VIEW_SECURITY_BY_QUARTER 	= "/ViewSecurityByQuarter";
public static string URL_VIEW_STATUS 				= "/ViewStatus";
public static string URL_VIEW_TOP_GAINER 			= "/ViewTopGainer";
public static string URL_VIEW_TOP_LOSER 			= "/ViewTopLoser";
public static string URL_VIEW_USER_MARKET_BY_PRICE 	= "/ViewUserMarketByPrice";
/// <summary>
/// These two come after the alphabetic block. "/ListIndices" and "/ListIndex" are different
/// strings, so each must be matched separately.
/// </summary>
public static string URL_LIST_INDICES_BY_QUARTER = "/ListIndicesByQuarter";
public static string URL_LIST_INDICES = "/ListIndices";
    }
}
