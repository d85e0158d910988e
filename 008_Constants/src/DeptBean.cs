//
// Description   : Bean Class which corresponds to the WDM_Info Table.
//


namespace Constants
{
    /// <summary>
    /// Holds only public static string keys, all prefixed "WDM", with no instance state or methods.
    /// Because they are static fields rather than const, reassigning one changes it for every
    /// reader in the process.
    /// </summary>
    public class DeptBean
    {
        //-------------------DEPT MASTER FIELDS-----------------
        public static string f_Id = "WDMID";
        /// <summary>
        /// The key text does not always repeat the field name: this one maps to the script code
        /// key. When tracing a key, search by its value rather than its name.
        /// </summary>
        public static string f_Token = "WDMScriptCode";
        public static string f_Segment = "WDMSegment";
        public static string f_SettlementType = "WDMSettlementType";
        /// <summary>
        /// Lookups must use this exact text, spelling included, because any other spelling is a
        /// different key.
        /// </summary>
        public static string f_ListingCategory = "WDMListingCatagory";
        public static string f_Standard = "WDMInstrumentStandard";
        public static string f_Bond_Category = "WDMBondCategory";
        public static string f_GSecType = "WDMGSecType";
        public static string f_ISIN = "WDMISIN";
        public static string f_Symbol = "WDMSymbol";
        public static string f_FaceValue = "WDMFaceValue";
        public static string f_IssueDate = "WDMIssueDate";
        public static string f_Coupon = "WDMCoupon";
        public static string f_IPPeriod = "WDMIPPeriod";
        public static string f_IPDuration = "WDMIPDuration";
        /// <summary>
        /// The key text drops the leading "IP" that the field name carries, here and on the next
        /// line.
        /// </summary>
        public static string f_IPPrevIPDate = "WDMPrevIPDate";
        public static string f_IPNextIPDate = "WDMNextIPDate";
        public static string f_AccruedIntrest = "WDMAccruedIntrest";
        public static string f_LastTradeingDate = "WDMLastTradingDate";
        public static string f_ExpiryDate = "WDMExpiryDate";
        public static string f_DisplayExpiryDate = "WDMDisplayExpiryDate";
        public static string f_LongExpiryDate = "WDMLongExpiryDate";
        public static string f_TickSize = "WDMTickSize";
        /// <summary>
        /// The field is named for status, but its key is the active/suspend flag key.
        /// </summary>
        public static string f_Status = "WDMActiveSuspendFlag";
        public static string f_ShutPeriodStartDate = "WDMShutPeriodStartDate";
        public static string f_ShutPeriodEndDate = "WDMShutPeriodEndDate";
        public static string f_RecordDate = "WDMRecordDate";
        public static string f_FirstCallDate = "WDMFirstCallDate";
        public static string f_FirstPutDate = "WDMFirstPutDate";
        public static string f_CrisilRating = "WDMCrisilRating";
        public static string f_CareRating = "WDMCareRating";
        public static string f_IcraRating = "WDMIcraRating";
        public static string f_FitchRating = "WDMFitchRating";
    }
}
