namespace Constants
{
    /// <summary>
    /// Column names of the conditions of a user alert (one set per condition, numbered by the caller),
    /// and the codes of their price types, comparisons and value types.
    /// </summary>
    public class UserAlertDetailBean
    {
        public static string f_PriceType = "UADPriceType";
        public static string f_Type = "UADType";
        public static string f_ValueType = "UADValueType";
        public static string f_Value = "UADValue";
        public static string f_Count = "UADCount";

        // Price types: the name a check box carries and the id the server keeps; a change can also
        // be given in percent, with an id of its own.
        public const string PRICETYPE_LTP = "LTP";
        public const string PRICETYPE_LTPCHANGE = "LTP Change";
        public const string PRICETYPE_MBPBUY = "MBP Buy";
        public const string PRICETYPE_MBPSELL = "MBP Sell";
        public const string PRICETYPE_ARBITRAG = "Arbitrage";
        public const string PRICETYPE_TRADEVOLUME = "Trade Volume";
        public const string PRICETYPE_TRADEVOLUMEVALUE = "Trade Value";
        public const string PRICETYPE_LOWERCIRCUIT = "Lower Circuit";
        public const string PRICETYPE_UPPERCIRCUIT = "Upper Circuit";
        public const string PRICETYPE_INDEX = "Index";
        public const string PRICETYPE_INDEXCHANGE = "Index Change";
        public const int PRICETYPE_LTP_VALUE = 1;
        public const int PRICETYPE_LTPCHANGE_VALUE = 2;
        public const int PRICETYPE_MBPBUY_VALUE = 3;
        public const int PRICETYPE_MBPSELL_VALUE = 4;
        public const int PRICETYPE_ARBITRAG_VALUE = 5;
        public const int PRICETYPE_TRADEVOLUME_VALUE = 6;
        public const int PRICETYPE_TRADEVOLUMEVALUE_VALUE = 7;
        public const int PRICETYPE_LOWERCIRCUIT_VALUE = 8;
        public const int PRICETYPE_UPPERCIRCUIT_VALUE = 9;
        public const int PRICETYPE_INDEX_VALUE = 10;
        public const int PRICETYPE_INDEXCHANGE_VALUE = 11;
        public const int PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE = 12;
        public const int PRICETYPE_ARBITRAG_PERCENTAGE_VALUE = 13;
        public const int PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE = 14;

        public const string TYPE_GREATER_EQUAL = ">=";
        public const string TYPE_LESS_EQUAL = "<=";
        public const string TYPE_EQUAL = "=";
        public const int TYPE_GREATER_EQUAL_VALUE = 1;
        public const int TYPE_LESS_EQUAL_VALUE = 2;
        public const int TYPE_EQUAL_VALUE = 3;

        public const int VALUE_TYPE_AMOUNT = 1;
        public const int VALUE_TYPE_PERCENTAGE = 2;
    }
}
