/*
 * Holds the dealer certificate attribute names as public static string keys, each prefixed "UCE",
 * with no methods or instance state.
 */
namespace Constants
{
    public class DealerCertificate
    {
        #region FieldConstraintsAndValues
        public static string f_Id = "UCEID";
        public static string f_Usid = "UCEUSID";
        public static string f_Exchange = "UCEExchange";
        public static string f_Market = "UCEMarket";
        public static string f_CerttificateNo = "UCECerttificateNo";
        public static string f_CertificateExpiryDate = "UCECertificateExpiryDate";
        public static string f_NoOFDaysForExpiryWarning = "UCENoOFDaysForExpiryWarning";
        public static string f_TradingRightBlock = "UCETradingRightBlock";
        public static string f_CreatedBy = "UCECreatedBy";
        public static string f_CreatedAt = "UCECreatedAt";
        public static string f_LastUpdatedBy = "UCELastUpdatedBy";
        public static string f_LastUpdatedAt = "UCELastUpdatedAt";
        public static string f_ROWSTATE = "UCEROWSTATE";
        /// <summary>
        /// This matches the 13 string keys declared above, so it has to change whenever a key is
        /// added or removed.
        /// </summary>
        public static int NUMBER_OF_TRADINGRIGHTS_PARAMETERS = 13;
        #endregion
    }
}
