namespace Constants
{
    /// <summary>
    /// Column names of the NSE commodity contracts and the requests that search and list them.
    /// </summary>
    public class NSECommContractBean
    {
        public static string f_Id = "NCOID";
        public static string f_Token = "NCOToken";
        public static string f_InstrumentName = "NCOInstrumentName";
        public static string f_Symbol = "NCOSymbol";
        public static string f_ExpiryDate = "NCOExpiryDate";
        public static string f_StrikePrice = "NCOStrikePrice";
        public static string f_OptionType = "NCOOptionType";

        public static string SERVLET_NAME_NSECOMM_CONTRACTS_SEARCH = "NSECommodityContractSearch";
        public static string SERVLET_NAME_GET_NSECOMM_CONTRACT_DETAILS = "ListNSECommodityContracts";
    }
}
