namespace Constants
{
    /// <summary>
    /// First field of each broadcast message the terminal receives.
    /// </summary>
    public partial class MessageIdentifiers
    {
        public const string MESSAGE_MARKET_WATCH_TEXT = "61";
        public const string MESSAGE_OPEN_INTEREST_TEXT = "62";
    }
}
