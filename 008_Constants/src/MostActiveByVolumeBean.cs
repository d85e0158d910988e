using System;

namespace Constants
{
    public class MostActiveByVolumeBean
    {
        public static String f_Id = "MVOID";
        public static String f_ExId = "MVOEXID";
        public static String f_SegmentId = "MVOSegmentId";
        public static String f_Market = "MVOMarket";
        public static String f_Token = "MVOToken";
        public static String f_NseToken = "MVONSEToken";
        /// <summary>
        /// The field name and its column text share no stem; the value names the BSE token column,
        /// so trace this column by its string.
        /// </summary>
        public static String f_ZalvitroToken = "MVOBSEToken";
        /// <summary>
        /// f_InstrumentType holds the instrument name column, not a column called InstrumentType.
        /// </summary>
        public static String f_InstrumentType = "MVOInstrumentName";
        public static String f_Symbol = "MVOSymbol";
        public static String f_Series = "MVOSeries";
        public static String f_ExpiryDate = "MVOExpiryDate";
        public static String f_StrikePrice = "MVOStrikePrice";
        public static String f_OptionType = "MVOOptionType";
        public static String f_VolumeTradedToday = "MVOVolumeTradedToday";
        public static String f_ValueTradedToday = "MVOValueTradedToday";
        public static String f_AverageTradePrice = "MVOAverageTradePrice";
        public static String f_LastTradePrice = "MVOLastTradePrice";
        public static String f_OpenPrice = "MVOOpenPrice";
        public static String f_ClosePrice = "MVOClosePrice";
        public static String f_HighPrice = "MVOHighPrice";
        public static String f_LowPrice = "MVOLowPrice";
        public static String f_Day = "MVODay";
        public static String f_PercentageChangeInPrice = "MVOPercentageChangeInPrice";
        public static String f_CreatedBy = "MVOCreatedBy";
        public static String f_CreatedAt = "MVOCreatedAt";
        public static String f_LastUpdatedBy = "MVOLastUpdatedBy";
        public static String f_LastUpdatedAt = "MVOLastUpdatedAt";
        public static String f_Field1 = "MVOFIELD1";
        public static String f_Field2 = "MVOFIELD2";
        public static String f_Field3 = "MVOFIELD3";
        public static String f_Field4 = "MVOFIELD4";
        public static String f_RowState = "MVOROWSTATE";

        /// <summary>
        /// Set by hand, not derived from the fields above, so adding or removing a column leaves it
        /// unchanged until it is edited too.
        /// </summary>
        public static Int32 NUMBER_OF_MOSTACTIVEBYVOLUME_PARAMETERS = 31;

        public static String SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME = "ListMostActiveByVolume";

    }
}
