/*
 * Holds the column keys of a record of per-security trading figures (volume, value, average, last,
 * open, close, high and low prices, and percentage change), identified by exchange, segment,
 * market and token. It also holds a parameter count and the name of a list endpoint.
 */
using System;

namespace Constants
{
	public class SecurityByQuarterBean
	{
		public static  String f_Id  = "SBQID";
		public static  String f_ExId  = "SBQEXID";
		public static  String f_SegmentId  = "SBQSegmentId";
		public static  String f_Market  = "SBQMarket";
		public static  String f_Token  = "SBQToken";
		public static  String f_NseToken  = "SBQNSEToken";
		/// <summary>
		/// The field is f_ZalvitroToken, but the key is "SBQBSEToken"; the string, not the field
		/// name, names the column.
		/// </summary>
		public static  String f_ZalvitroToken  = "SBQBSEToken";
		public static  String f_InstrumentName  = "SBQInstrumentName";
		public static  String f_Symbol  = "SBQSymbol";
		public static  String f_Series  = "SBQSeries";
		public static  String f_ExpiryDate  = "SBQExpiryDate";
		/// <summary>
		/// Strike price, option type and expiry appear alongside symbol and series, so one record
		/// layout serves both plain and option instruments.
		/// </summary>
		public static  String f_StrikePrice  = "SBQStrikePrice";
		public static  String f_OptionType  = "SBQOptionType";
		public static  String f_VolumeTradedToday  = "SBQVolumeTradedToday";
		public static  String f_ValueTradedToday   = "SBQValueTradedToday";
		public static  String f_AverageTradePrice   = "SBQAverageTradePrice";
		public static  String f_LastTradePrice   = "SBQLastTradePrice";
		public static  String f_OpenPrice   = "SBQOpenPrice";
		public static  String f_ClosePrice   = "SBQClosePrice";
		public static  String f_HighPrice   = "SBQHighPrice";
		public static  String f_LowPrice   = "SBQLowPrice";
		public static  String f_Day   = "SBQDay";
		public static  String f_PercentageChangeInPrice   = "SBQPercentageChangeInPrice";
		public static  String f_CreatedBy   = "SBQCreatedBy";
		public static  String f_CreatedAt   = "SBQCreatedAt";
		public static  String f_LastUpdatedBy   = "SBQLastUpdatedBy";
		public static  String f_LastUpdatedAt   = "SBQLastUpdatedAt";
		public static  String f_Field1   = "SBQFIELD1";
		public static  String f_Field2   = "SBQFIELD2";
		public static  String f_Field3   = "SBQFIELD3";
		public static  String f_Field4  = "SBQFIELD4";
		public static  String f_RowState = "SBQROWSTATE";

		/// <summary>
		/// A hand-set 31, not derived from the f_ fields above, so adding a key does not change it.
		/// </summary>
		public static  int NUMBER_OF_SECURITYBYQUARTER_PARAMETERS  = 31;
		/// <summary>
		/// This constant is spelled SERVELET_, unlike the SERVLET_ prefix in the other classes, so
		/// a search for SERVLET_NAME misses it.
		/// </summary>
		public static  String SERVELET_NAME_LIST_SECURITY_BY_QUARTER  = "ListSecurityByQuarter";
	} 
}
