namespace Constants
{
    /// <summary>
    /// How an order entry window is used: the mode it was opened in (the order windows' own modes,
    /// 1 a new order, 2 a modification) and whether it only shows an order.
    /// </summary>
    public class Order
    {
        public enum Mode
        {
            Create = 1,
            Modify
        }

        public enum State
        {
            Entry,
            View
        }

        /// <summary>
        /// Positions of an order's values in an order stream message (MESSAGE_ORDER_STREAM), as
        /// the order book reads them.
        /// </summary>
        public enum ORDER_VALUES
        {
            TRANSACTION_CODE = 1,
            EXCHANGE_ID = 3,
            SEGMENT = 4,
            ERROR_NUMBER = 7,
            ORDER_NUMBER = 8,
            DISCLOSED_QUANTITY = 12,
            VOLUME_FILLED_TODAY = 14,
            PRICE = 15,
            TRIGGER_PRICE = 16,
            ENTERED_BY_ADMIN = 30,
            USER_ID = 45,
            CLIENT_BACK_OFFICE_ID = 53,
            INSTRUMENT_TYPE = 54,
            SYMBOL = 55,
            SERIES = 56,
            EXPIRY_DATE = 57,
            STRIKE_PRICE = 58,
            OPTION_TYPE = 59,
            SIDE = 60,
            GOOD_TILL_DATE = 63,
            TRADE_DATE = 67,
            MARKET_ID = 71
        }
    }
}
