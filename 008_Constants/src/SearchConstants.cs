/*
 * Names the request parameters used by the search screens, plus a fixed count of search
 * parameters. They cover exchange and segment choices, contract and security details, users, date
 * ranges, scrip fields and activity-log times.
 */
using System;

namespace Constants
{
    public class SearchConstants
    {
        //Query String Parameters 
        public static string PARAMEXCHANGE = "exchange";
        public static string PARAMSEGMENT = "segment";

        public static string PARAMTARGETEXCHANGE = "targetexchange";
        public static string PARAMTARGETSEGMENT = "targetsegment";
        
        public static string PARAMMARKET = "market";
        public static string PARAMOPTIONTYPE = "optiontype";
        public static string PARAMINSTRUMENTTYPE = "instrumenttype";
        public static string PARAMSYMBOL = "symbol";
        public static string PARAMSERIES = "series";
        public static string PARAMCOMPANYNAME = "companyname";
        public static string PARAMEXPIRYDATE = "expirydate";
        public static string PARAMBUYSELLINDICATOR = "buysellindicator";
        public static string PARAMUSER = "user";

        public static string PARAMTOKEN = "token";
        public static string PARAMSECURITYTOKENS = "securitytokens";
        public static string PARAMCONTRACTTOKENS = "contracttokens";
        /// <summary>
        /// Most values here are lower case, but contractId, userId, startDate and endDate use mixed
        /// case, and the BSC and time keys start with capitals; copy them exactly when building or
        /// reading a request.
        /// </summary>
        public static string PARAMCONTRACTID = "contractId";
        public static string PARAMSTRIKEPRICE = "strikeprice";
        public static string PARAMORDERNUMBER = "ordernumber";
        public static string PARAMUSERS = "users";
        public static string PARAMACCOUNT = "account";
        public static string PARAMUSERID = "userId";
        public static string PARAMSTARTDATE = "startDate";
        public static string PARAMENDDATE = "endDate";
        public static string PARAMSCRIPTCODE = "BSCScripCode";
        public static string PARAMSCRIPTID = "BSCSciptId";
        public static string PARAMSCRIPTNAME = "BSCScriptName";
        public static string PARAMGROUP = "group";
        public static string PARAMAGGREGATE = "aggregate";

        public static string PARAMTRADEUSERID = "tradeuserid";
        public static string PARAMINTRADAY = "intraday";
        public static string PARAMDEPOSITAMOUNT = "depositamount";

        public static string PARAMPROFILENAME = "profile";
        public static string PARAMTRADETIME = "TradeTime";
        public static string PARAMACTIVITYLOGTIME = "ActivityLogTime";

        public static string PARAMACTIVITYLOGTOTIME = "ActivityLogToTime";

        //Jsp Variables
        public static string PARAMPRODUCT = "product";

        /// <summary>
        /// The only const in the class, so its value is copied into calling code at compile time
        /// and callers must be rebuilt after a change; the static strings are read at run time. It
        /// is a literal, not computed from the names above.
        /// </summary>
        public const int NUMBER_OF_SEARCH_PARAMETERS = 24;
    }
}
