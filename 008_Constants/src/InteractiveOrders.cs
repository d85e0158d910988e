namespace InteractiveOrders
{
    /// <summary>
    /// The layout of an order record as the local order store keeps it (ZALRORO.Order's
    /// OrderConstants: field 0 the identifier, MessageIdentifiers.MESSAGE_ORDER_STREAM, then the
    /// Orders columns), from which the order's message in the local log is made; and the types of
    /// the order messages kept in that log.
    /// </summary>
    public class Constants
    {
        public enum OrderValues
        {
            EXCHANGE_ID = 2,
            MARKET_ID = 3,
            SEGMENT_ID = 4,
            USER_ID = 20,
            CLIENT_ID = 22,
            SIDE = 26,
            CREATED_BY = 68,
            CREATED_BY_LOGIN_ID = 69,
            CREATED_AT = 70,
            LAST_UPDATED_BY = 71,
            LAST_UPDATED_BY_LOGIN_ID = 72,
            LAST_UPDATED_AT = 73,
            USER_QUOTATION_ID = 74,
            QUOTATION_DATETIME = 75,
            QUOTATION_ID = 76,
            CROSS_QUOTATION_ID = 77,
            ROW_STATE = 78
        }

        public enum OrderMessageTypes
        {
            ORDER_CONFIRMATION_MESSAGE = 1
        }
    }
}
