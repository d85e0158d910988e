namespace Constants
{
    /// <summary>
    /// Column names of a user's exchange identifier (NNF/location id) table, prefixed "UE", and the
    /// servlet that deletes one.
    /// </summary>
    public class UserExchangeIdentifier
    {
        public static string f_Id = "UEID";
        public static string f_UserId = "UEUSID";
        public static string f_Exchange = "UEExchange";
        public static string f_Market = "UEMarket";
        public static string f_Segment = "UESegment";
        public static string f_NnfExchangeId = "UENnfExchangeId";
        public static string f_TraderId = "UETraderId";
        public static string f_BrokerId = "UEBrokerId";

        public static string SERVLET_NAME_DELETE_EXCHANGEiDENTIFIER = "/DeleteExchangeIdentifier";
    }
}
