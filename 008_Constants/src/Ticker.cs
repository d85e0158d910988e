/*
 * Holds ticker settings as public static fields: a servlet name, three key texts, delay values,
 * three character codes and a step size.
 */
using System;

namespace Constants
{
    public class Ticker
    {
        public static string SERVLET_NAME_NSE_TICKER = "Ticker";

        public static string TICKER_SEGMENT = "MBPSegment";
        public static string TICKER_EXCHANGE = "MBPSource";
        public static string GROUP_ID = "SGDSGID";

        public static int TICKER_REQUEST_DELAY = 300000;

        public static int TICKER_EXCEPTION_DELAY = 100;

        #region Ticker Type
        /// <summary>
        /// These codes are 0x25B2, 0x25BC and 0x25A0. Each is below 65536, so casting it to char
        /// gives one UTF-16 unit, with no surrogate pair.
        /// </summary>
        public static int UP_CHAR_INTERGER = 9650;
        public static int DOWN_CHAR_INTEGER = 9660;
        public static int NOCHANGE_CHAR_INTEGER = 9632;
        #endregion
        public static int DELTA_X = 5;

        public static int TICKER_MOVE_DELAY = 100;

    }
}
