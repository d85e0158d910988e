/*
 * Maps the fields of a user alert message record to key strings that start with "UAM", together
 * with a field count, as public static fields.
 */
namespace Constants
{
    public class UserAlertMessageBean
    {

        #region UserAlertMessage

        /// <summary>
        /// The id keys are upper case ("UAMUSID", "UAMSGID"), while later keys are mixed case
        /// ("UAMBuySell"); comparisons are case-sensitive.
        /// </summary>
        public static string f_Id = "UAMID";

        public static string f_UsId = "UAMUSID";

        public static string f_UserName = "UAMUSERNAME";

        public static string f_ExchangeId = "UAMEXID";

        public static string f_SegmentId = "UAMSGID";

        public static string f_MarketId = "UAMMKTID";

        public static string f_BuySell = "UAMBuySell";

        public static string f_MessageType = "UAMMessageType";

        public static string f_Message = "UAMMessage";

        public static string f_CreatedBy = "UAMCreatedBy";

        public static string f_CreatedAt = "UAMCreatedAt";

        public static string f_LastUpdatedBy = "UAMLastUpdatedBy";

        public static string f_LastUpdatedAt = "UAMLastUpdatedAt";

        public static string f_Field1 = "UAMFIELD1";

        public static string f_Field2 = "UAMFIELD2";

        public static string f_Field3 = "UAMFIELD3";

        public static string f_Field4 = "UAMFIELD4";

        public static string f_RowState = "UAMROWSTATE";

        /// <summary>
        /// This is a plain literal: 18 f_ names are declared above, and the value is not computed
        /// from them, so adding or removing a field leaves it at 16.
        /// </summary>
        public static int NUMBER_OF_USERALERTMESSAGE_PARAMETERS = 16;

        #endregion			

    }
}
