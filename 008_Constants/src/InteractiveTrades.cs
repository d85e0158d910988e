namespace InteractiveTrades
{
    /// <summary>
    /// The layout of a trade record as the local trade store keeps it (ZALRORO.Trade.TRADES: a
    /// message 51 record, field 0 the identifier, then the Trades columns), from which the trade's
    /// message in the local log is made; and the types of the trade messages kept in that log.
    /// </summary>
    public class Constants
    {
        public enum TradeValues
        {
            EXCHANGE_ID = 2,
            MARKET_ID = 3,
            SEGMENT_ID = 4,
            USER_ID = 21,
            CLIENT_ID = 22,
            SIDE = 24,
            CREATED_BY = 40,
            CREATED_BY_LOGIN_ID = 41,
            CREATED_AT = 42,
            LAST_UPDATED_BY = 43,
            LAST_UPDATED_BY_LOGIN_ID = 44,
            LAST_UPDATED_AT = 45,
            USER_QUOTATION_ID = 46,
            QUOTATION_DATETIME = 47,
            QUOTATION_ID = 48,
            CROSS_QUOTATION_ID = 49,
            ROW_STATE = 50
        }

        public enum TradeMessageTypes
        {
            TRADE_AFTER_MARKET_HOURS_MESSAGE = 2
        }
    }
}
