/*
 * Process-wide static state and helpers shared by the message parsers: price and market settings,
 * a decimal locator that market picture records overwrite, a log event, and conversion of
 * nanosecond timestamps to DateTime.
 */
using System;
namespace ZALVITROCommodityDirectController
{
    public static class Global
    {
        private const int NanosecondsPerTick = 100;
        /// <summary>
        /// Added to every nanosecond value before conversion.
        /// </summary>
        public static long DateTimeAdjustementValue = 19800000000000;
        private static int _priceDivisior;
        public static decimal PriceMultiplyingFactor = 10000;
        private static int _market;
        private static int _DecimalLocator;        
 
 
        internal static int PriceDivisior
        {
            get
            {
                return _priceDivisior;
            }
            set
            {
                _priceDivisior = value;
            }
        }
 
        internal static int Market
        {
            get
            {
                return _market;
            }
            set
            {
                _market = value;
            }
        }
 
        internal static int DecimalLocator
        {
            get
            {
                return _DecimalLocator;
            }
            set
            {
                _DecimalLocator = value;
            }
        }
 
        public delegate void LogWriting(string pstrMessage);
        public static event LogWriting LogWriter;
 
        public static void WriteToLogFile(string pstrMessage)
        {
            // Prefixes the controller name and does nothing when no handler is attached.
            if (LogWriter != null) LogWriter("ZALVITROCommodityDirectController : " + pstrMessage);
        }
 
        public static System.DateTime ConvertNanoSecondsToDateTime(long plngNanoSeconds)
        {
            // Adds the adjustment, then divides by 100 in decimal to get ticks and rounds half to
            // even: an adjusted 250 ns gives 2.5, stored as 2 ticks after 1970-01-01.
            plngNanoSeconds = plngNanoSeconds + DateTimeAdjustementValue;
            DateTime dtStartTime = new DateTime(1970, 1, 1);
            return dtStartTime.AddTicks((long)Math.Round((plngNanoSeconds / (decimal)NanosecondsPerTick)));
        }
 
        public static String FormattedMicroSecondsDateTime(System.DateTime pobjDateTime)
        {
            return pobjDateTime.ToString("yyyy-MM-dd HH:mm:ss.ffffff");
        }
    }
}
