/*
 * Defines the keys for screen field records, all prefixed "SF" except "SCFIELD3". It also holds
 * integer codes for field data types, a parameter count and a set of dollar-delimited tokens such
 * as "$User$".
 */
namespace Constants
{
    public class ScreenFieldBean
    {
        public static string f_Id = "SFID";
        public static string f_Name = "SFName";
        public static string f_DisplayName = "SFDisplayName";
        public static string f_DataType = "SFDataType";
        public static string f_Type = "SFType";
        public static string f_Width = "SFWidth";
        public static string f_Precision = "SFPrecision";
        public static string f_Position = "SFPosition";
        public static string f_CreatedBy = "SFCreatedBy";
        public static string f_CreatedAt = "SFCreatedAt";
        public static string f_LastUpdatedBy = "SFLastUpdatedBy";
        public static string f_LastUpdatedAt = "SFLastUpdatedAt";
        public static string f_Field1 = "SFFIELD1";
        public static string f_Field2 = "SFFIELD2";
        public static string f_Scfield3 = "SCFIELD3";
        public static string f_Field4 = "SFFIELD4";
        public static string f_RowState="SFROWSTATE";
        public static string f_ScrId = "SFSCRID";

        /// <summary>
        /// The type codes run 1 to 6 in the order listed and none is 0, so an int field left at its
        /// default of 0 matches no type.
        /// </summary>
        public static int DATA_TYPE_string = 1;
        public static int DATA_TYPE_INTEGER = 2;
        public static int DATA_TYPE_DOUBLE = 3;
        public static int DATA_TYPE_DATE = 4;
        public static int DATA_TYPE_DATE_TIME = 5;
        public static int DATA_TYPE_TIME = 6;

        /// <summary>
        /// A literal, not computed from the keys in this class, so it stays the same when keys are
        /// added or removed.
        /// </summary>
        public static int NUMBER_OF_SCREENFIELD_PARAMETERS = 24;
        // user fields
        public static string USER_NAME = "$User$";
        /// <summary>
        /// Each token wraps its name in '$' on both sides, e.g. "$Broker$"; a text match must
        /// include both dollar signs, since "Broker" alone is a different string.
        /// </summary>
        public static string BROKER_NAME = "$Broker$";

        public static string SYMBOL_NAME = "$Symbol$";
        public static string SERIES_NAME = "$Series$";
        public static string INSTRUMENT_NAME = "$Instrument$";

        public static string DERIVATIVE_SYMBOL_NAME = "$DerivativeSymbol$";
        public static string EXPIRY_DATE = "$ExpiryDate$";
        public static string STRIKE_PRICE = "$StrikePrice$";
        public static string OPTION_TYPE = "$OptionType$";

        public static string LOGIN_ID = "$LoginId$";
        public static string BACKOFFICE_ID = "$BackOfficeId$";

        public static string EXCHANGE = "$Exchange$";
        public static string MARKET = "$Market$";
        public static string SEGMENT = "$Segment$";
        public static string IDENTIFIER = "$Identifier$";
        
        public static string YEARLYHIGH = "$YearlyHigh$";
        public static string YEARLYLOW = "$YearlyLow$";
    }
}
