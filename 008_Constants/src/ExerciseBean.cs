/*
 * Defines the string keys for exercise records: one public static string per attribute, each
 * prefixed "EX", plus a count of them. There is no instance state or behaviour; other code reads
 * these keys by name. The fields are static rather than const, so a reassignment anywhere is seen
 * by all later readers.
 */
namespace Constants
{
    public class ExerciseBean
    {
        #region FieldConstraintsAndValues
        public static string f_Id = "EXID";
        public static string f_MessageId = "EXMessageId";
        public static string f_TableName = "EXTableName";
        public static string f_Direction = "EXDirection";
        public static string f_Source = "EXSource";
        public static string f_Destination = "EXDestination";
        public static string f_Market = "EXMarket";
        public static string f_Segment = "EXSegment";
        public static string f_NseToken = "EXNSEToken";
        /// <summary>
        /// The field name and its key text differ here, so code that matches on the key must use
        /// the value shown, not the name.
        /// </summary>
        public static string f_ZalvitroToken = "EXBSEToken";
        public static string f_Token = "EXToken";
        public static string f_IsInNumber = "EXISINNumber";
        public static string f_InstrumentName = "EXInstrumentName";
        public static string f_Symbol = "EXSymbol";
        public static string f_Series = "EXSeries";
        public static string f_ExpiryDate = "EXExpiryDate";
        public static string f_StrikePrice = "EXStrikePrice";
        public static string f_OptionType = "EXOptionType";
        public static string f_MessageType = "EXMessageType";
        public static string f_Type = "EXType";
        /// <summary>
        /// The field name uses "TimeStamp", while its key and the two numbered fields below use
        /// "Timestamp". C# names are case-sensitive, so f_Timestamp would not resolve to this
        /// field.
        /// </summary>
        public static string f_TimeStamp = "EXTimestamp";
        public static string f_LogTime = "EXLogTime";
        public static string f_AlphaChar = "EXAlphaChar";
        public static string f_TransactionCode = "EXTransactionCode";
        public static string f_ErrorCode = "EXErrorCode";
        public static string f_Timestamp1 = "EXTimestamp1";
        public static string f_Timestamp2 = "EXTimestamp2";
        public static string f_UsId = "EXUSID";
        public static string f_BackOfficeId = "EXBackOfficeId";
        public static string f_ExLevel = "EXEXLevel";
        public static string f_Flag = "EXFlag";
        /// <summary>
        /// The key text reads "ExplNumber" while the field name reads "ExpInumber"; match on the
        /// value.
        /// </summary>
        public static string f_ExpInumber = "EXExplNumber";
        public static string f_MarketType = "EXMarketType";
        public static string f_Quantity = "EXQuantity";
        public static string f_ProClient = "EXProClient";
        public static string f_ExerciseType = "EXExerciseType";
        public static string f_EntryDatetime = "EXEntryDateTime";
        public static string f_BranchId = "EXBranchId";
        public static string f_TraderId = "EXTraderId";
        public static string f_BrokerId = "EXBrokerId";
        public static string f_Remarks = "EXRemarks";
        public static string f_Participant = "EXParticipant";
        public static string f_AdminUsId = "EXAdminUSID";
        public static string f_Reason = "EXReason";
        public static string f_Status = "EXStatus";
        public static string f_ExpectedApproverId = "EXExpectedApproverID";
        public static string f_ActualApproverId = "EXActualApproverId";
        public static string f_ApproverRemarks = "EXApproverRemarks";
        public static string f_Delivery = "EXDelivery";
        public static string f_BuySell = "EXBuySellIndicator";
        /// <summary>
        /// Neither this key nor the counter-party trader key two lines below repeats its field
        /// name. This one drops "Location", and the counter-party trader field maps to a
        /// trading-member key.
        /// </summary>
        public static string f_WarehouseLocation = "EXWarehouse";
        public static string f_Dematerialized = "EXDematerialized";
        public static string f_CounterPartyTraderId = "EXCounterPartyTradingMemberId";
        public static string f_CounterPartyClientCode = "EXCounterPartyClientCode";
        public static string f_CounterPartyParticipant = "EXCounterPartyParticipant";
        public static string f_CreatedBy = "EXCreatedBy";
        public static string f_CreatedAt = "EXCreatedAt";
        public static string f_LastUpdatedBy = "EXLastUpdatedBy";
        public static string f_LastUpdatedAt = "EXLastUpdatedAt";
        public static string f_Field1 = "EXFIELD1";
        public static string f_Field2 = "EXFIELD2";
        public static string f_Field3 = "EXFIELD3";
        public static string f_Field4 = "EXFIELD4";
        public static string f_RowState = "EXROWSTATE";
        /// <summary>
        /// This holds the same text as f_CreatedBy, so the class has 66 fields but only 65 distinct
        /// key values. Code that gathers the values into a set or dictionary sees this key once.
        /// </summary>
        public static string t_CreatorColumnName = "EXCreatedBy";
        public static string f_CheckFlag = "EXCHECKFLAG";
        /// <summary>
        /// This equals the 66 string fields declared above, counting t_CreatorColumnName. Adding or
        /// removing a key without changing it leaves the two out of step.
        /// </summary>
        public static int NUMBER_OF_EXERCISE_PARAMETERS = 66;
        #endregion
    }
}
