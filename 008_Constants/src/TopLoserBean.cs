/*
 * Column names, with the TL prefix, for a top loser row. They cover instrument identity, the day's
 * traded volume, value and prices, audit columns and spare fields, plus a field count and the list
 * servlet name. The layout follows MostActiveByVolumeBean field for field, differing only in the
 * prefix and a few field names.
 */
using System;

namespace Constants
{
    public class TopLoserBean
    {
        public static String f_Id = "TLID";
        public static String f_ExId = "TLEXID";
        public static String f_SegmentId = "TLSegmentId";
        public static String f_Market = "TLMarket";
        public static String f_Token = "TLToken";
        public static String f_NseToken = "TLNSEToken";
        /// <summary>
        /// The field name is spelled f_ZalvitroTtoken, not f_ZalvitroToken as in
        /// MostActiveByVolumeBean, so code shared by the two classes cannot use one name for both.
        /// </summary>
        public static String f_ZalvitroTtoken = "TLBSEToken";
        public static String f_InstrumentName = "TLInstrumentName";
        public static String f_Symbol = "TLSymbol";
        public static String f_Series = "TLSeries";
        public static String f_ExpiryDate = "TLExpiryDate";
        public static String f_StrikePrice = "TLStrikePrice";
        public static String f_OptionType = "TLOptionType";
        public static String f_VolumeTradedToday = "TLVolumeTradedToday";
        public static String f_ValueTradedToday = "TLValueTradedToday";
        public static String f_AverageTradePrice = "TLAverageTradePrice";
        public static String f_LastTradePrice = "TLLastTradePrice";
        public static String f_OpenPrice = "TLOpenPrice";
        public static String f_ClosePrice = "TLClosePrice";
        public static String f_HighPrice = "TLHighPrice";
        public static String f_LowPrice = "TLLowPrice";
        public static String f_Day = "TLDay";
        public static String f_PercentageChangeInPrice = "TLPercentageChangeInPrice";
        public static String f_CreatedBy = "TLCreatedBy";
        public static String f_CreatedAt = "TLCreatedAt";
        public static String f_LastUpdatedBy = "TLLastUpdatedBy";
        public static String f_LastUpdatedAt = "TLLastUpdatedAt";
        public static String f_Field1 = "TLFIELD1";
        public static String f_Field2 = "TLFIELD2";
        public static String f_Field3 = "TLFIELD3";
        public static String f_Field4 = "TLFIELD4";
        public static String f_RowState = "TLROWSTATE";

        /// <summary>
        /// Set by hand to the same 31 as NUMBER_OF_MOSTACTIVEBYVOLUME_PARAMETERS; it is not
        /// computed from the fields, so it must be edited along with them.
        /// </summary>
        public static Int32 NUMBER_OF_TOPLOSER_PARAMETERS = 31;

        public static String SERVLET_NAME_LIST_TOP_LOSERS = "ListTopLoser";

    }
}
