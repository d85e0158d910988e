namespace InteractiveTrades
{
    /// <summary>
    /// The layout of a trade stream message (MessageIdentifiers.MESSAGE_TRADE_STREAM), as the
    /// trade book and the strategy screens read it: field 0 is the identifier, then the trade's
    /// values at these positions; and the types of the trade messages kept in the local log.
    /// </summary>
    public class Constants
    {
        public enum TradeValues
        {
            EXCHANGE_ID = 3,
            SEGMENT_ID = 4,
            MARKET_ID = 4,
            USER_ID = 31,
            CLIENT_ID = 32,
            SIDE = 41,
            CREATED_BY = 59,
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

        public enum TradeMessageTypes
        {
            TRADE_AFTER_MARKET_HOURS_MESSAGE = 2
        }
    }
}
