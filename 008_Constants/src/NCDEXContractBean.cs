/*
 * Maps the fields of a contract record to fixed key strings, nearly all starting with "NCD",
 * together with three servlet names, all as public static string fields. Each f_ field holds key
 * text, and that text, not the field name, is what a string comparison sees: f_InstrumentType
 * holds "NCDInstrumentName" and f_MinimumLotQty holds "NCDMinimumLotQuantity". No field refers to
 * another, and none is const or readonly, so a run-time assignment changes the value for every
 * reader.
 */
namespace Constants
{
    public class NCDEXContractBean
    {
        #region NCDEXContract

        public static string f_Id = "NCDID";

        public static string f_TimeStamp1 = "NCDTimestamp1";

        public static string f_LogTime = "NCDLogTime";

        public static string f_Token = "NCDToken";

        public static string f_InstrumentType = "NCDInstrumentName";

        public static string f_Symbol = "NCDSymbol";

        public static string f_Series = "NCDSeries";

        public static string f_ExpiryDate = "NCDExpiryDate";

        public static string f_DisplayExpiryDate = "NCDDisplayExpiryDate";

        public static string f_StrikePrice = "NCDStrikePrice";

        public static string f_OptionType = "NCDOptionType";

        public static string f_CaLevel = "NCDCALevel";

        public static string f_PermittedToTrade = "NCDPermittedToTrade";

        public static string f_IssuedCapital = "NCDIssuedCapital";

        public static string f_WarningPercent = "NCDWarningPercent";

        public static string f_FreezePercent = "NCDFreezePercent";

        public static string f_CreditRating = "NCDCreditRating";

        public static string f_NormalEligibility = "NCDNormalEligibility";

        public static string f_NormalStatus = "NCDNormalStatus";

        /// <summary>
        /// The text writes "Oddlot" with a lower-case l, so the key is "NCDOddlotEligibility"
        /// rather than "NCDOddLotEligibility"; f_OddLotStatus follows the same spelling.
        /// </summary>
        public static string f_OddLotEligibility = "NCDOddlotEligibility";

        public static string f_OddLotStatus = "NCDOddlotStatus";

        public static string f_SpotEligibility = "NCDSpotEligibility";

        public static string f_SpotStatus = "NCDSpotStatus";

        public static string f_AuctionEligibility = "NCDAuctionEligibility";

        public static string f_AuctionStatus = "NCDAuctionStatus";

        public static string f_IssueRate = "NCDIssueRate";

        public static string f_IssueStartDate = "NCDIssueStartDate";

        public static string f_NseInterestPayment = "NSDInterestPayment";

        public static string f_IssueMaturityDate = "NCDIssueMaturityDate";

        public static string f_BoardLotQuantity = "NCDBoardLotQuantity";

        public static string f_TickSize = "NCDTickSize";

        public static string f_Name = "NCDName";

        public static string f_ListingDate = "NCDListingDate";

        public static string f_ExpulsionDate = "NCDExpulsionDate";

        public static string f_ReAdmissionDate = "NCDReAdmissionDate";

        public static string f_RecordDate = "NCDRecordDate";

        public static string f_LowPriceRange = "NCDLowPriceRange";

        public static string f_HighPriceRange = "NCDHighPriceRange";

        /// <summary>
        /// f_ExpiryDate and f_ExpiryDate1 are distinct keys, "NCDExpiryDate" and "NCDExpiryDate1";
        /// the trailing digit is part of the text, as it is in "NCDTimestamp1".
        /// </summary>
        public static string f_ExpiryDate1 = "NCDExpiryDate1";

        public static string f_NoDeliveryStartDate = "NCDNoDeliveryStartDate";

        public static string f_NoDeliveryEndDate = "NCDNoDeliveryEndDate";

        public static string f_EligibilityIndicator = "NCDEligibilityIndicator";

        public static string f_BookClosureStartDate = "NCDBookClosureStartDate";

        public static string f_BookClosureEndDate = "NCDBookClosureEndDate";

        public static string f_ExerciseStartDate = "NCDExerciseStartDate";

        public static string f_ExerciseEndDate = "NCDExerciseEndDate";

        public static string f_OldToken = "NCDOldToken";

        public static string f_AssetInstrument = "NCDAssetInstrument";

        public static string f_AssetName = "NCDAssetName";

        public static string f_AssetToken = "NCDAssetToken";

        public static string f_IntrinsicValue = "NCDIntrinsicValue";

        public static string f_ExtrinsicValue = "NCDExtrinsicValue";

        public static string f_Purpose = "NCDPurpose";

        public static string f_LocalUpdateTime = "NCDLocalUpdateTime";

        /// <summary>
        /// The created and updated keys follow the same pattern in the NMCE and user alert message
        /// classes, each with its own prefix.
        /// </summary>
        public static string f_CreatedBy = "NCDCreatedBy";

        public static string f_CreatedAt = "NCDCreatedAt";

        public static string f_LastUpdatedBy = "NCDLastUpdatedBy";

        public static string f_LastUpdatedAt = "NCDLastUpdatedAt";

        /// <summary>
        /// Letter case varies: most keys are mixed case, but f_Field1 to f_Field4 and f_RowState
        /// are upper case ("NCDFIELD1", "NCDROWSTATE"). C# string equality is case-sensitive, so a
        /// lookup must use the exact case.
        /// </summary>
        public static string f_Field1 = "NCDFIELD1";

        public static string f_Field2 = "NCDFIELD2";

        public static string f_Field3 = "NCDFIELD3";

        public static string f_Field4 = "NCDFIELD4";

        public static string f_RowState = "NCDROWSTATE";

        /// <summary>
        /// The three servlet names sit among the f_ keys and carry no "NCD" prefix. They differ
        /// from the NMCE servlet names "NMCEContractsSearch" and "ListNMCEContracts".
        /// </summary>
        public static string SERVLET_NAME_MAP_NCDEX_CONTRACT = "MapNCDEXContracts";

        public static string SERVLET_NAME_CONTRACTS_SEARCH = "NCDEXContractsSearch";

        public static string SERVLET_NAME_LIST_NCDEX_CONTRACT = "ListNCDEXContracts";

        /// <summary>
        /// The f_ keys from here on are declared after the servlet names but keep the "NCD" prefix
        /// pattern; their position does not change their values.
        /// </summary>
        public static string f_MarginPercentage = "NCDMarginPercentage";
        public static string f_MinimumLotQty = "NCDMinimumLotQuantity";

        public static string f_TickerSelection = "NCDTickerSelection";

        public static string f_EGMAGM = "NCDEGMAGM";

        public static string f_InterestDivident = "NCDInterestDivident";

        public static string f_RightsBonus = "NCDRightsBonus";

        public static string f_MFAON = "NCDMFAON";

        public static string f_Remarks = "NCDRemarks";

        public static string f_Exstyle = "NCDExStyle";

        public static string f_ExAllowed = "NCDExAllowed";

        public static string f_ExRejectionAllowed = "NCDExRejectionAllowed";

        public static string f_p1Allowed = "NCDP1Allowed";

        public static string f_CheckSum = "NCDCheckSum";

        public static string f_IsCorporateAdjusted = "NCDIsCorporateAdjusted";

        public static string f_BasePrice = "NCDBasePrice";

        public static string f_DeleteFlag = "NCDDeleteFlag";

        /// <summary>
        /// The field name repeats the prefix, but its text "NCDNegativeFlag" has the prefix only
        /// once, like the other keys.
        /// </summary>
        public static string f_NCDNegativeFlag = "NCDNegativeFlag";


        #endregion


    }
}
