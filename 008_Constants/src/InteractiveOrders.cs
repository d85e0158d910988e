namespace InteractiveOrders
{
    /// <summary>
    /// The layout of an order stream message (MessageIdentifiers.MESSAGE_ORDER_STREAM), as the
    /// order book and the strategy screens read it: field 0 is the identifier, then the order's
    /// values at these positions; and the types of the order messages kept in the local log.
    /// </summary>
    public class Constants
    {
        public enum OrderValues
        {
            EXCHANGE_ID = 3,
            SEGMENT_ID = 4,
            USER_ID = 52,
            CLIENT_ID = 53,
            SIDE = 60,
            MARKET_ID = 71,
            CREATED_BY = 86,
            CREATED_BY_LOGIN_ID,
            LAST_UPDATED_BY,
            LAST_UPDATED_BY_LOGIN_ID,
            USER_QUOTATION_ID,
            QUOTATION_DATETIME,
            QUOTATION_ID,
            CROSS_QUOTATION_ID,
            ROW_STATE,
            CREATED_AT,
            LAST_UPDATED_AT
        }

        public enum OrderMessageTypes
        {
            ORDER_CONFIRMATION_MESSAGE = 1
        }
    }
}
