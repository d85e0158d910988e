namespace Constants
{
    /// <summary>
    /// First field of each broadcast message the terminal receives.
    /// </summary>
    public partial class MessageIdentifiers
    {
        public const string MESSAGE_MARKET_BY_PRICE_TEXT = "60";
        public const string MESSAGE_MARKET_WATCH_TEXT = "61";
        public const string MESSAGE_OPEN_INTEREST_TEXT = "62";
        /// <summary>An index's value in short; index alerts are keyed by it.</summary>
        public const string MESSAGE_Concise_Index = "69";
        /// <summary>An index's full values, as the broadcast receiver sends them.</summary>
        public const string MESSAGE_INDEX_TEXT = "72";
        /// <summary>Order and trade confirmations the broker's server streams to the terminal.</summary>
        public const string MESSAGE_ORDER_STREAM = "50";
        public const string MESSAGE_TRADE_STREAM = "52";
        /// <summary>A position of the user's net position, as a trade changed it.</summary>
        public const string MESSAGE_NET_POSITION = "82";
    }
}
