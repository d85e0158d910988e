/*
 * Holds the keys and servlet paths for margin positions, start-of-day positions, and turnover and
 * margin summaries. These cover web paths, request keys for each position record, map keys for
 * summary and detail data, and paths for list, add, edit, view, delete, download and summary
 * servlets. As in MarketwatchConstants, each entity has an id parameter, a singular bean
 * attribute, a plural list attribute and parameters for its values. The fields are static but not
 * readonly, so a reassignment is seen by every reader.
 */
using System;

namespace Constants
{
    public class RmsConstants
    {


        /// <summary>
        /// A relative path, unlike JSPATH, CSSPATH and MarketwatchConstants.WEBAPPPATH, so the
        /// place it points to depends on where it is resolved from.
        /// </summary>
        public static String WEBAPPPATH = "../ppfp";
        /// <summary>
        /// Script and stylesheet folders share one value here too.
        /// </summary>
        public static String JSPATH = "/rms/scripts";
        public static String CSSPATH = "/rms/scripts";

        /// <summary>
        /// Same key text as MarketwatchConstants.PARAMROWCOUNT.
        /// </summary>
        public static String PARAMROWCOUNT = "rowcount";

        public static String PARAMMARGINPOSITIONID = "marginpositionid";
        public static String ATTRIBUTEMARGINPOSITIONBEAN = "marginpositionbean";
        public static String ATTRIBUTEMARGINPOSITIONS = "marginpositions";
        public static String PARAMMARGINPOSITIONUSID = "marginpositionusid";
        /// <summary>
        /// Unlike its neighbours, this value has a capital I. Default string comparison in C# is
        /// case sensitive, so the key must match exactly.
        /// </summary>
        public static String PARAMMARGINPOSITIONEXCHANGEID = "marginpositionexchangeId";
        public static String PARAMMARGINPOSITIONSCID = "marginpositionscid";
        public static String PARAMMARGINPOSITIONCNID = "marginpositioncnid";
        public static String PARAMMARGINPOSITIONINSTRUMENTTYPE = "marginpositioninstrumenttype";
        public static String PARAMMARGINPOSITIONSYMBOL = "marginpositionsymbol";
        public static String PARAMMARGINPOSITIONSERIES = "marginpositionseries";
        public static String PARAMMARGINPOSITIONEXPIRYDATE = "marginpositionexpirydate";
        public static String PARAMMARGINPOSITIONSTRIKEPRICE = "marginpositionstrikeprice";
        public static String PARAMMARGINPOSITIONMARKETID = "marginpositionmarketid";

        public static String PARAMSTARTOFDAYPOSITIONID = "startofdaypositionid";
        public static String ATTRIBUTESTARTOFDAYPOSITIONBEAN = "startofdaypositionbean";
        public static String ATTRIBUTESTARTOFDAYPOSITIONS = "startofdaypositions";
        public static String PARAMSTARTOFDAYPOSITIONUSID = "startofdaypositionusid";
        public static String PARAMSTARTOFDAYPOSITIONCNID = "startofdaypositioncnid";
        public static String PARAMSTARTOFDAYPOSITIONNETAMOUNT = "startofdaypositionnetamount";
        public static String PARAMSTARTOFDAYPOSITIONNETPOSITION = "startofdaypositionnetposition";

        //Params for Key hashmap passed
        public static String PARAMTURNOVERSUMMARYKEY = "turnoversummarykey";
        public static String PARAMTURNOVERDETAILKEY = "turnoverdetailkey";
        public static String PARAMMARGINSUMMARYKEY = "marginsummarykey";
        public static String PARAMMARGINDETAILKEY = "margindetailkey";


        public static String URL_ADD_MARGIN_POSITION = "/AddMarginPosition";
        public static String URL_ADD_START_OF_DAY_POSITION = "/AddStartOfDayPosition";
        public static String URL_DELETE_MARGIN_POSITION = "/DeleteMarginPosition";
        public static String URL_DELETE_START_OF_DAY_POSITION = "/DeleteStartOfDayPosition";
        public static String URL_EDIT_MARGIN_POSITION = "/EditMarginPosition";
        public static String URL_EDIT_MARGIN_POSITIONS = "/EditMarginPositions";
        public static String URL_EDIT_START_OF_DAY_POSITION = "/EditStartOfDayPosition";
        public static String URL_EDIT_START_OF_DAY_POSITIONS = "/EditStartOfDayPositions";
        public static String URL_LIST_MARGIN_POSITION = "/ListMarginPosition";
        public static String URL_LIST_START_OF_DAY_POSITION = "/ListStartOfDayPosition";
        public static String URL_PRE_ADD_MARGIN_POSITION = "/PreAddMarginPosition";
        public static String URL_PRE_ADD_START_OF_DAY_POSITION = "/PreAddStartOfDayPosition";
        public static String URL_PRE_EDIT_MARGIN_POSITION = "/PreEditMarginPosition";
        public static String URL_PRE_EDIT_MARGIN_POSITIONS = "/PreEditMarginPositions";
        public static String URL_PRE_EDIT_START_OF_DAY_POSITION = "/PreEditStartOfDayPosition";
        public static String URL_PRE_EDIT_START_OF_DAY_POSITIONS = "/PreEditStartOfDayPositions";
        public static String URL_VIEW_MARGIN_POSITION = "/ViewMarginPosition";
        public static String URL_VIEW_START_OF_DAY_POSITION = "/ViewStartOfDayPosition";


        /// <summary>
        /// These summary and detail paths mirror the four map keys above by name.
        /// </summary>
        public static String URL_TURNOVER_SUMMARY = "/TurnoverSummary";
        public static String URL_MARGIN_SUMMARY = "/MarginSummary";
        /// <summary>
        /// The path text is /MarginSummaryInterOpt, which does not match the field name letter for
        /// letter, so refer to it through the field.
        /// </summary>
        public static String URL_MARGIN_SUMMARY_INTEROP = "/MarginSummaryInterOpt";
        public static String URL_TURNOVER_DETAILS = "/TurnoverDetails";
        public static String URL_MARGIN_DETAILS = "/MarginDetails";
        /// <summary>
        /// Its value shares no stem with the field name, so search by the path text when tracing
        /// it.
        /// </summary>
        public static String URL_VIEW_LIMITSSUMMARY = "/DRARINEXLimitsSummary";

        /// <summary>
        /// Margin positions get a delta download path, while start-of-day positions get a plain
        /// download path.
        /// </summary>
        public static String URL_DELTA_DOWNLOAD_MARGIN_POSITIONS = "/DeltaDownloadMarginPositions";
        public static String URL_DOWNLOAD_START_OF_DAY_POSITIONS = "/DownloadStartOfDayPositions";

    }
}
