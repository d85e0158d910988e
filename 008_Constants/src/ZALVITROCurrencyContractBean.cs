namespace Constants
{
    /// <summary>
    /// Column names for ZALVITRO currency contracts, prefixed "BCC" as in the masters' table
    /// ZALVITROCurrencyContracts, and the two server request names used to search and list them.
    /// </summary>
    public class ZALVITROCurrencyContractBean
    {
        public static string f_Id = "BCCID";
        public static string f_Token = "BCCToken";
        public static string f_InstrumentType = "BCCInstrumentType";
        public static string f_SeriesCode = "BCCSeriesCode";
        public static string f_ExpiryDate = "BCCExpiryDate";
        public static string f_StrikePrice = "BCCStrikePrice";
        public static string f_OptionStyle = "BCCOptionStyle";

        public static string SERVLET_NAME_ZALVITRO_CURRENCY_CONTRACTS_SEARCH = "ZALVITROCurrencyContractsSearch";
        public static string SERVLET_NAME_GET_ZALVITRO_Currency_CONTRACT_DETAILS = "ListZALVITROCurrencyContracts";
    }
}
