using System.Globalization;
using System.Text;

namespace DirectMessageController.Common
{
    /// <summary>
    /// The terminal's broadcast text: one message a line, fields split by '|', the message code
    /// first. 60 is the market depth, 61 the market watch line, 72 an index.
    /// </summary>
    public static class MessageFormat
    {
        public const string MarketByPrice = "60";
        public const string MarketWatch = "61";
        public const string OpenInterest = "62";
        public const string Time = "63";
        public const string RBIReferenceRate = "64";
        public const string Index = "72";
        public const char FieldSeparator = '|';

        /// <summary>
        /// Exchange prices come in paise: 123450 gives "1234.50".
        /// </summary>
        public static string Price(long plngPaise)
        {
            return (plngPaise / 100m).ToString("0.00", CultureInfo.InvariantCulture);
        }

        public static string Join(params object[] parrFields)
        {
            StringBuilder lobjMessage = new StringBuilder();
            for (int i = 0; i < parrFields.Length; i++)
            {
                if (i > 0)
                    lobjMessage.Append(FieldSeparator);
                lobjMessage.Append(parrFields[i]);
            }
            return lobjMessage.ToString();
        }
    }
}
