/*
 * Defines the column keys for per-minute security data, prefixed "SBM", plus a key count and one
 * listing action name. The keys cover exchange, segment and token ids, instrument details, the
 * day's traded volume, value and prices, audit columns, spare fields and row state.
 */
namespace Constants
{
    public class SecurityByMinute
    {
        public static string f_Id = "SBMID";
        public static string f_ExId = "SBMEXID";
        public static string f_SegmentId = "SBMSegmentId";
        public static string f_Token = "SBMToken";
        public static string f_NseToken = "SBMNSEToken";
        /// <summary>
        /// The stored key is SBMBSEToken, which differs from the member name.
        /// </summary>
        public static string f_ZalvitroToken = "SBMBSEToken";
        public static string f_InstrumentName = "SBMInstrumentName";
        public static string f_Symbol = "SBMSymbol";
        public static string f_Series = "SBMSeries";
        public static string f_ExpiryDate = "SBMExpiryDate";
        public static string f_StrikePrice = "SBMStrikePrice";
        public static string f_OptionType = "SBMOptionType";
        public static string f_VolumeTradedToday = "SBMVolumeTradedToday ";
        public static string f_ValueTradedToday = "SBMValueTradedToday";
        public static string f_AverageTradePrice = "SBMAverageTradePrice";
        public static string f_LastTradePrice = "SBMLastTradePrice";
        public static string f_OpenPrice = "SBMOpenPrice";
        public static string f_ClosePrice = "SBMClosePrice";
        public static string f_HighPrice = "SBMHighPrice";
        public static string f_LowPrice = "SBMLowPrice";
        public static string f_Day = "SBMDay";
        public static string f_PercentageChangeInPrice = "SBMPercentageChangeInPrice";
        public static string f_NumberOfTradesToday = "SBMNumberOfTradesToday";
        /// <summary>
        /// The four audit keys follow the same CreatedBy, CreatedAt, LastUpdatedBy and
        /// LastUpdatedAt pattern used by the other record classes in this namespace.
        /// </summary>
        public static string f_CreatedBy = "SBMCreatedBy";
        public static string f_CreatedAt = "SBMCreatedAt";
        public static string f_LastUpdatedBy = "SBMLastUpdatedBy";
        public static string f_LastUpdatedAt = "SBMLastUpdatedAt";
        public static string f_Field1 = "SBMFIELD1";
        public static string f_Field2 = "SBMFIELD2";
        public static string f_Field3 = "SBMFIELD3";
        public static string f_Field4 = "SBMFIELD4";
        public static string f_RowState = "SBMROWSTATE";

        /// <summary>
        /// Equals the 32 f_ keys above, Id through RowState. As a literal, it must be edited by
        /// hand when a key is added or removed.
        /// </summary>
        public static int NUMBER_OF_SECURITYBYMINUTE_PARAMETERS = 32;
        public static string SERVELET_NAME_LIST_SECURITY_BY_MINUTE = "ListSecurityByMinute";
    }
}
