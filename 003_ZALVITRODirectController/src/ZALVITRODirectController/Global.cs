/*
 * Holds process-wide settings and helpers that the message parsers share: a log hook that passes
 * prefixed messages to whatever handler subscribes, and conversion of nanosecond timestamps to
 * DateTime.
 */
using System;

namespace ZALVITRODirectController
{
    public static class Global
    {
        /// <summary>
        /// A DateTime tick is 100 ns, so nanoseconds are divided by this to become ticks.
        /// </summary>
        private const int NanosecondsPerTick = 100;
        public static long DateTimeAdjustementValue = 19800000000000; //nano seconds of 5.5 hours or 19800 seconds

        public static decimal PriceMultiplyingFactor = 10000;
        
        private static int _priceDivisior;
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

        private static int _market;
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
     
        public delegate void LogWriting(string pstrMessage);
        public static event LogWriting LogWriter;
      
        /// <summary>
        /// Does nothing while no handler is attached to LogWriter.
        /// </summary>
        public static void WriteToLogFile(string pstrMessage)
        {
            if (LogWriter != null)
                LogWriter("ZALVITRODirectController : " + pstrMessage);
        }

        //Date time conversion
        public static DateTime ConvertNanoSecondsToDateTime(long plngNanoSeconds)
        {
            // Worked example: an input of 0 becomes 19800000000000 ns, which is 198000000000
            // ticks, giving 1970-01-01 05:30:00. Rounding to the nearest tick drops the sub-100 ns
            // part.
            plngNanoSeconds += DateTimeAdjustementValue;
            DateTime lobjDateTime = new DateTime(1970, 1, 1);
            return lobjDateTime.AddTicks((long)Math.Round((decimal)plngNanoSeconds / NanosecondsPerTick));
        }

        public static string FormattedMicroSecondsDateTime(DateTime pobjDateTime)
        {
            // Six fraction digits keep microseconds; the seventh, tick-level digit is not shown.
            return pobjDateTime.ToString("yyyy-MM-dd HH:mm:ss.ffffff");
        }
    }
}
