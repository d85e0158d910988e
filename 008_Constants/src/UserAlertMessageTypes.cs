namespace Constants
{
    /// <summary>
    /// The kinds of alert messages, as the message type list shows them.
    /// </summary>
    public class UserAlertMessageTypes
    {
        public const string ALL = "All";
        public const string ORDER_TRADE = "Order/Trade";
        public const string EXCHANGE_NEWS = "Exch-News";
        public const string ADMIN = "Admin";
        public const string EXCHANGE = "Exchange";
        public const string ALERT = "Alert";
    }
}
