namespace Constants
{
    /// <summary>
    /// Column names of the ZALVITRO derivative contracts and the requests that search and list them.
    /// </summary>
    public class ZALVITROContractBean
    {
        public static string f_Id = "BCNID";
        public static string f_Token = "BCNToken";
        public static string f_InstrumentType = "BCNInstrumentType";
        public static string f_SeriesCode = "BCNSeriesCode";
        public static string f_ExpiryDate = "BCNExpiryDate";
        public static string f_StrikePrice = "BCNStrikePrice";
        public static string f_OptionStyle = "BCNOptionStyle";

        public static string SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH = "ZALVITROContractSearch";
        public static string SERVLET_NAME_GET_ZALVITRO_CONTRACT_DETAILS = "ListZALVITROContracts";
    }
}
