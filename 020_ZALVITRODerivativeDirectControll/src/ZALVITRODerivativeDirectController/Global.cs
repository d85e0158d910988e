/*
 * Holds process-wide static settings and helpers: a log event whose handlers can be added and
 * removed from any thread, a log call that forwards prefixed messages to those handlers, and
 * conversion of a nanosecond count into a DateTime with six-digit fractional formatting.
 */
using System;
using System.Collections.Generic;
using DirectMessageController;
using System.Threading;

namespace ZALVITRODerivativeDirectController
{
    // General class for whole application.
    public static class Global
    {
        #region fields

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

        private static int _priceDivisior;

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
        
        private static int _market;

        private static LogWriting mLogWriter;

        private const int NanosecondsPerTick = 100;

        public delegate void LogWriting(string pstrMessage);

        /// <summary>
        /// A public, mutable value added to every input of ConvertNanoSecondsToDateTime, so
        /// changing it shifts every converted time.
        /// </summary>
        public static long DateTimeAdjustementValue = 19800000000000;

        public static decimal PriceMultiplyingFactor = 10000;

        // Log writing Event
        public static event LogWriting LogWriter
        {
            // Lock-free subscribe: combine the handler with the current list, then publish it only
            // if the field still holds that list; if another thread changed it, CompareExchange
            // returns the new list and the loop retries with it.
            add
            {
                LogWriting logger = mLogWriter;
                LogWriting cmp;
                do
                {
                    cmp = logger;
                    LogWriting newValue = (LogWriting)Delegate.Combine(cmp, value);
                    logger = Interlocked.CompareExchange(ref mLogWriter, newValue, cmp);
                } while (logger != cmp);
            }
            // Same retry loop as add; removing a handler that was never added leaves the list as
            // it was.
            remove
            {
                LogWriting logger = mLogWriter;
                LogWriting cmp;
                do
                {
                    cmp = logger;
                    LogWriting newValue = (LogWriting)Delegate.Remove(cmp, value);
                    logger = Interlocked.CompareExchange(ref mLogWriter, newValue, cmp);
                } while (logger != cmp);
            }
        }

        #endregion

        public static void WriteToLogFile(string pstrMessage)
        {
                // The field is read once into a local, and both the null check and the call use
                // that local.
                LogWriting logger = mLogWriter;
                // With no handlers attached, the message is dropped silently.
                if (logger != null)
                logger("ZALVITRODerivativeDirectController : " + pstrMessage);
        }
        public static DateTime ConvertNanoSecondsToDateTime(Int64 plngNanoSeconds)
        {
            plngNanoSeconds = plngNanoSeconds + DateTimeAdjustementValue;

            DateTime objDateTime = new DateTime(1970, 1, 1);
            // Nanoseconds are divided by 100 to get ticks, and decimal Math.Round rounds halves to
            // even: 250 ns gives 2.5, which becomes 2 ticks, while 350 ns gives 3.5, which becomes
            // 4. The result has DateTimeKind.Unspecified.
            return objDateTime.AddTicks((long)Math.Round((plngNanoSeconds / (decimal)NanosecondsPerTick)));
        }

        public static string FormattedMicroSecondsDateTime(DateTime pobjDateTime)
        {
            // Six fractional digits show microseconds, so the seventh tick digit does not appear
            // in the text.
            return pobjDateTime.ToString("yyyy-MM-dd HH:mm:ss.ffffff");
        }
    }
}
