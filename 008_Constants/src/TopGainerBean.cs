/*
 * Lists the column keys of a top gainer row, each prefixed "TG", together with a parameter count
 * and the name of the servlet that lists them. The class keeps no state, and every key is a public
 * static string that any code can reassign.
 */
namespace Constants
{
    /// <summary>
    /// Summary description for TopGainerBean.
    /// </summary>
    public class TopGainerBean
    {
        public TopGainerBean()
        {
        }


        /// <summary>
        /// Casing is mixed as written, with TGID and TGFIELD1 beside TGSymbol, so a case-sensitive
        /// match must use each text exactly.
        /// </summary>
        public static string f_Id                       = "TGID";
        public static string f_ExId                     = "TGEXID";
        public static string f_SegmentId                = "TGSegmentId";
        public static string f_Market                   = "TGMarket";
        public static string f_Token                    = "TGToken";
        public static string f_NseToken                 = "TGNSEToken";
        /// <summary>
        /// The key text is "TGBSEToken" whatever the field is called, so a lookup through this
        /// field reads that key, the counterpart of f_NseToken above.
        /// </summary>
        public static string f_ZalvitroToken                 = "TGBSEToken";
        public static string f_InstrumentName           = "TGInstrumentName";
        public static string f_Symbol                   = "TGSymbol";
        public static string f_Series                   = "TGSeries";
        public static string f_ExpiryDate               = "TGExpiryDate";
        public static string f_StrikePrice              = "TGStrikePrice";
        public static string f_OptionType               = "TGOptionType";
        public static string f_VolumeTradedToday        = "TGVolumeTradedToday";
        public static string f_ValueTradedToday         = "TGValueTradedToday";
        public static string f_AverageTradePrice        = "TGAverageTradePrice";
        public static string f_LastTradePrice           = "TGLastTradePrice";
        public static string f_OpenPrice                = "TGOpenPrice";
        public static string f_ClosePrice               = "TGClosePrice";
        public static string f_HighPrice                = "TGHighPrice";
        public static string f_LowPrice                 = "TGLowPrice";
        public static string f_Day                      = "TGDay";
        public static string f_PercentageChangeInPrice  = "TGPercentageChangeInPrice";
        public static string f_CreatedBy                = "TGCreatedBy";
        public static string f_CreatedAt                = "TGCreatedAt";
        public static string f_LastUpdatedBy            = "TGLastUpdatedBy";
        public static string f_LastUpdatedAt            = "TGLastUpdatedAt";
        public static string f_Field1                   = "TGFIELD1";
        public static string f_Field2                   = "TGFIELD2";
        public static string f_Field3                   = "TGFIELD3";
        public static string f_Field4                   = "TGFIELD4";
        public static string f_RowState                 = "TGROWSTATE";
        /// <summary>
        /// A literal 31, not computed from the f_ fields above, so adding or removing a key does
        /// not change it.
        /// </summary>
        public static int NUMBER_OF_TOPGAINER_PARAMETERS        = 31;
        /// <summary>
        /// No leading slash, unlike the URL_ paths in the other classes.
        /// </summary>
        public static string SERVLET_NAME_LIST_TOP_GAINERS = "ListTopGainer";
    }
}
