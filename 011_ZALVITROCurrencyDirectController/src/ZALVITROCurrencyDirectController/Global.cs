/*
 * Holds process-wide static state and helpers shared by the message parsers. It has a log hook
 * that adds a prefix and passes messages to whatever handler is subscribed, settable price divisor
 * and market values, and conversions of feed time values (seconds, Julian day numbers,
 * nanoseconds) to DateTime or formatted text. None of it is per message, so every caller sees the
 * same values.
 */
using System;


namespace ZALVITROCurrencyDirectController
{
    public static class Global
    {
        #region Write To Log File

        public delegate void LogWriting(string pstrMessage);

        public static event LogWriting LogWriter;

        public static void WriteToLogFile(string pstrMessage)
        {
            // With no subscriber the message is dropped silently. Each subscriber receives the
            // text with the controller prefix already added.
            if (LogWriter != null) LogWriter("ZALVITROCurrencyDirectController : " + pstrMessage);
        }

        #endregion Write To Log File

        private static int _priceDivisior;

        internal static int PriceDivisior
        {
            get { return Global._priceDivisior; }
            set { Global._priceDivisior = value; }
        }

        private static int _market;

        internal static int Market
        {
            get { return Global._market; }
            set { Global._market = value; }
        }

        public static long DateTimeAdjustementValue = 19800000000000L;
        private const int NanosecondsPerTick = 100;
        public static decimal PriceMultiplyingFactor = 10000;

        public static DateTime SecondsToDateTime(double second)
        {
            DateTime dt = new DateTime(1980, 1, 1, 0, 0, 0, 0);
            dt = dt.AddSeconds(second);
            return dt;
        }

        /// <summary>
        /// Converts a Julian day number to a Gregorian date using only integer arithmetic. Every
        /// division truncates, so the order of operations matters. Example: 2451545 gives day 1,
        /// month 1, year 2000.
        /// </summary>
        public static string FromJulian(long julianDate, string format)
        {
            long l = julianDate + 68569L;
            long l1 = 4L * l / 146097L;
            l = l - (146097L * l1 + 3L) / 4L;
            long l3 = 4000L * (l + 1L) / 1461001L;
            l = l - 1461L * l3 / 4L + 31L;
            long l5 = 80L * l / 2447L;
            int intDay = (int)(l - 2447L * l5 / 80L);
            l = l5 / 11L;
            int intMonth = (int)(l5 + 2L - 12L * l);
            int intYear = (int)(100L * (l1 - 49L) + l3 + l);
            DateTime dateTime = new DateTime(intYear, intMonth, intDay);
            return dateTime.ToString(format);
        }

        public static DateTime ConvertNanoSecondsToDateTime(long plngNanoSeconds)
        {
            plngNanoSeconds += Global.DateTimeAdjustementValue;
            DateTime objReturnDateTime = new DateTime(1970, 1, 1);
            // Dividing by 100 turns nanoseconds into DateTime ticks. Decimal Math.Round rounds
            // halves to even, so 250 ns becomes 2 ticks and 350 ns becomes 4.
            return objReturnDateTime.AddTicks((long)Math.Round(plngNanoSeconds / (decimal)NanosecondsPerTick));
        }

        public static string FormattedMicroSecondsDateTime(DateTime pobjDateTime)
        {
            return pobjDateTime.ToString("yyyy-MM-dd HH:mm:ss.ffffff");
        }
    }
}
