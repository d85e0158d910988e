/*
 * Column names for order and trade message records. Each value is the field's own name with the f_
 * prefix removed, for example f_OTMMessage holds OTMMessage.
 */
using System;

namespace Constants
{
    public class OrderTradeMessages
    {
        public static String f_OTMID = "OTMID";
        public static String f_OTMUSID = "OTMUSID";
        public static String f_OTMUSBackOfficeId = "OTMUSBackOfficeId";
        public static String f_OTMExchangeId = "OTMExchangeId";
        public static String f_OTMMarketId = "OTMMarketId";
        public static String f_OTMSegmentId = "OTMSegmentId";
        public static String f_OTMBuySell = "OTMBuySell";
        public static String f_OTMMessageType = "OTMMessageType";
        public static String f_OTMMessage = "OTMMessage";
        public static String f_OTMCreatedBy = "OTMCreatedBy";
        /// <summary>
        /// The creator and the last updater each get two columns, a plain one and one ending in
        /// LoginId. The two timestamps are declared last.
        /// </summary>
        public static String f_OTMCreatedByLoginId = "OTMCreatedByLoginId";
        public static String f_OTMLastUpdatedBy = "OTMLastUpdatedBy";
        public static String f_OTMLastUpdatedByLoginId = "OTMLastUpdatedByLoginId";
        public static String f_OTMField1 = "OTMField1";
        public static String f_OTMField2 = "OTMField2";
        public static String f_OTMField3 = "OTMField3";
        public static String f_OTMField4 = "OTMField4";
        public static String f_OTMRowState = "OTMRowState";
        public static String f_OTMCreatedAt = "OTMCreatedAt";
        public static String f_OTMLastUpdatedAt = "OTMLastUpdatedAt";
    }
}
