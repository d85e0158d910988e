using System;

namespace Constants
{
    /// <summary>
    /// Holds the keys used to read the fields of a most-active-by-value record, each prefixed with
    /// "MVA" so they stay distinct from other record types. There are 31 keys here, matching
    /// NUMBER_OF_MOSTACTIVEBYVALUE_PARAMETERS, so adding or removing a key means updating that
    /// count too. The fields are public static but not readonly, so any caller can reassign a key
    /// at runtime and change how every later record is read. f_InstrumentType maps to
    /// "MVAInstrumentName" rather than a type key, so look up the instrument name through this
    /// field. f_ExpiryDate, f_StrikePrice and f_OptionType apply only to derivative or option
    /// instruments, so records for other instruments may leave them empty. The audit fields
    /// f_CreatedBy and f_LastUpdatedBy hold 0 when no user is recorded, so treat 0 as "none" rather
    /// than a real user id.
    /// </summary>
    public class MostActiveByValueBean
    {
        /// <summary>
        /// Unique id for MostActiveByValue
        /// </summary>
        public static String f_Id = "MVAID";

        /// <summary>
        /// Convenient Id to reference MostActiveByValue instances
        /// </summary>
        public static String f_ExId = "MVAEXID";

        /// <summary>
        /// Segment number for the instrument as assigned by API
        /// </summary>
        public static String f_SegmentId = "MVASegmentId";

        /// <summary>
        /// Market name
        /// </summary>
        public static String f_Market = "MVAMarket";

        /// <summary>
        /// Token number for the instrument as assigned by API
        /// </summary>
        public static String f_Token = "MVAToken";

        /// <summary>
        /// NSE token number for the instrument required for subscribing to feeds
        /// </summary>
        public static String f_NseToken = "MVANSEToken";

        /// <summary>
        /// ZALVITRO token number for the instrument required for subscribing to feeds
        /// </summary>
        public static String f_ZalvitroToken = "MVABSEToken";

        /// <summary>
        /// Instrument name as maintained by API
        /// </summary>
        public static String f_InstrumentType = "MVAInstrumentName";

        /// <summary>
        /// Instrument name as shown in client terminals
        /// </summary>
        public static String f_Symbol = "MVASymbol";

        /// <summary>
        /// Series number for the instrument as assigned by API
        /// </summary>
        public static String f_Series = "MVASeries";

        /// <summary>
        /// Expirt date applicable for a derivative instrument
        /// </summary>
        public static String f_ExpiryDate = "MVAExpiryDate";

        /// <summary>
        /// Strike price for an option instrument
        /// </summary>
        public static String f_StrikePrice = "MVAStrikePrice";

        /// <summary>
        /// Option type for an option instrument - CE or PE
        /// </summary>
        public static String f_OptionType = "MVAOptionType";

        /// <summary>
        /// Volume traded on the day
        /// </summary>
        public static String f_VolumeTradedToday = "MVAVolumeTradedToday";

        /// <summary>
        /// Value traded on the day
        /// </summary>
        public static String f_ValueTradedToday = "MVAValueTradedToday";

        /// <summary>
        /// Average trade price for the day
        /// </summary>
        public static String f_AverageTradePrice = "MVAAverageTradePrice";

        /// <summary>
        /// Last Trade Price
        /// </summary>
        public static String f_LastTradePrice = "MVALastTradePrice";

        /// <summary>
        /// Opening price
        /// </summary>
        public static String f_OpenPrice = "MVAOpenPrice";

        /// <summary>
        /// Closing price
        /// </summary>
        public static String f_ClosePrice = "MVAClosePrice";

        /// <summary>
        /// Day's high price
        /// </summary>
        public static String f_HighPrice = "MVAHighPrice";

        /// <summary>
        /// Day's low price
        /// </summary>
        public static String f_LowPrice = "MVALowPrice";

        /// <summary>
        /// Number of days for which this data is being fetched
        /// </summary>
        public static String f_Day = "MVADay";

        /// <summary>
        /// Percentage change in price since the first trade of the day
        /// </summary>
        public static String f_PercentageChangeInPrice = "MVAPercentageChangeInPrice";

        /// <summary>
        /// User who created this MostActiveByValue in the system, else 0
        /// </summary>
        public static String f_CreatedBy = "MVACreatedBy";

        /// <summary>
        /// Time when this MostActiveByValue was created in the system
        /// </summary>
        public static String f_CreatedAt = "MVACreatedAt";

        /// <summary>
        /// User who last updated this MostActiveByValue in the system, else 0
        /// </summary>
        public static String f_LastUpdatedBy = "MVALastUpdatedBy";

        /// <summary>
        /// Time when this MostActiveByValue was last updated in the system
        /// </summary>
        public static String f_LastUpdatedAt = "MVALastUpdatedAt";

        /// <summary>
        /// Field that could be used to store custom values
        /// </summary>
        public static String f_Field1 = "MVAFIELD1";

        /// <summary>
        /// Field that could be used to store custom values
        /// </summary>
        public static String f_Field2 = "MVAFIELD2";

        /// <summary>
        /// Field that could be used to store custom values
        /// </summary>
        public static String f_Field3 = "MVAFIELD3";

        /// <summary>
        /// Field that could be used to store custom values
        /// </summary>
        public static String f_Field4 = "MVAFIELD4";

        /// <summary>
        /// State of the row in the MostActiveByValues table
        /// </summary>
        public static String f_RowState = "MVAROWSTATE";

        /// <summary>
        /// Expected number of parameters for a MostActiveByValue
        /// </summary>
        public static int NUMBER_OF_MOSTACTIVEBYVALUE_PARAMETERS = 31;

        /// <summary>
        /// Servlet name
        /// </summary>
        public static String SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE = "ListMostActiveByValue";
    }

}
