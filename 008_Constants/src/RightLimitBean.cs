namespace Constants
{
    /// <summary>
    /// Column names of the rights and limits; RightsLimits holds their requests.
    /// </summary>
    public class RightLimitBean
    {
        public static string f_Id = "RLID";
        public static string f_Type = "RLType";
        public static string f_UserLevel = "RLUserLevel";
        public static string f_Exchange = "RLExchange";
        public static string f_Market = "RLMarket";
        public static string f_Segment = "RLSegment";
        public static string f_PfId = "RLPFID";
    }
}
