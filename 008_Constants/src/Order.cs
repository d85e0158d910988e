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
        /// Positions of an order's values in an order record as the local order store keeps it
        /// (ZALRORO.Order's OrderConstants: field 0 the identifier, then the Orders columns), from
        /// which the order's message in the local log is made (OrderMessageProcessor).
        /// </summary>
        public enum ORDER_VALUES
        {
            EXCHANGE_ID = 2,
            MARKET_ID = 3,
            SEGMENT = 4,
            INSTRUMENT_TYPE = 10,
            SYMBOL = 11,
            SERIES = 12,
            EXPIRY_DATE = 13,
            STRIKE_PRICE = 14,
            OPTION_TYPE = 15,
            TRANSACTION_CODE = 18,
            USER_ID = 21,
            ORDER_NUMBER = 24,
            SIDE = 26,
            DISCLOSED_QUANTITY = 29,
            VOLUME_FILLED_TODAY = 32,
            PRICE = 33,
            TRIGGER_PRICE = 34,
            TRADE_DATE = 40,
            GOOD_TILL_DATE = 50,
            CLIENT_BACK_OFFICE_ID = 61,
            ENTERED_BY_ADMIN = 62,
            ERROR_NUMBER = 79
        }
    }
}
