namespace Constants
{
    /// <summary>
    /// Positions of the fields of a trade broadcast record: those of the trade confirmation
    /// (ZALRORO.Trade.TradesConfirmation, exchange at 3, market at 4, token at 5, order id at 30),
    /// followed by the fields that only the broadcast carries.
    /// </summary>
    public class TradeBroadcastCols
    {
        public const int EXCHANGE = 3;
        public const int TOKEN = 5;
        public const int EXPIRY_DATE = 35;
        public const int USER_OR_ADMIN = 36;
        public const int CLIENT_ID = 37;
        public const int NOTIFICATION_TYPE = 38;
    }
}

namespace Constants
{
    /// <summary>
    /// Position of the order id in a trade broadcast record.
    /// </summary>
    public class OenTradeBroadcastCols
    {
        public const int OENO = 30;
    }
}
