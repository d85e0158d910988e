namespace Constants
{
    /// <summary>
    /// Column names of the trading status of an exchange segment and the requests that list and set it.
    /// </summary>
    public class StatusBean
    {
        public static string f_ExId = "STEXID";
        public static string f_ExSegmentId = "STExSegmentId";
        public static string f_Status = "STStatus";

        public static string SERVLET_LIST_STATUS = "ListStatus";
        public static string SERVLET_EDIT_STATUS = "EditStatus";
    }
}
