/*
 * Static string fields name the TR-prefixed columns of a trade record, plus the servlet names for
 * editing a trade, so callers look columns up by field instead of by literal text.
 */
namespace Constants
{
    /// <summary>
    /// Column names of the trades, the columns of the local Trades table. The exchange of a trade is
    /// its source column, so f_Exchange and f_Source name one column, as f_BackOfficeId and
    /// f_USBackOfficeId do.
    /// </summary>
    public class TradeBean
    {
        /// <summary>
        /// These are static fields rather than constants, so any code can reassign one at run time
        /// and every later reader then sees the changed name.
        /// </summary>
        public static string f_Id = "TRID";
        /// <summary>Parameter of /ChangeTradeForDelivery: "Y" marks the listed trades for delivery, "N" unmarks them.</summary>
        public static string TRADETODELIVERY = "TRDelivery";
        public static string f_Source = "TRSource";
        public static string f_Exchange = "TRSource";
        public static string f_Market = "TRMarket";
        public static string f_Segment = "TRSegment";
        /// <summary>
        /// Two exchange-specific token columns sit beside the general TRToken column;
        /// f_ZalvitroToken's value is "TRBSEToken", so a row is read by that string, not by the
        /// field's name.
        /// </summary>
        public static string f_NseToken = "TRNSEToken";
        public static string f_ZalvitroToken = "TRBSEToken";
        public static string f_Token = "TRToken";
        public static string f_Isin = "TRISIN";
        /// <summary>
        /// Unlike its neighbours, "Identifier" has no TR prefix, so code that picks trade columns
        /// by that prefix will not match it.
        /// </summary>
        public static string f_Identifier = "Identifier";
        public static string f_InstrumentType = "TRInstrumentType";
        public static string f_Symbol = "TRSymbol";
        public static string f_Series = "TRSeries";
        public static string f_ExpiryDate = "TRExpiryDate";
        public static string f_StrikePrice = "TRStrikePrice";
        public static string f_OptionType = "TROptionType";
        public static string f_Type = "TRType";
        public static string f_LogTime = "TRLogTime";
        public static string f_AlphaChar = "TRAlphaChar";
        public static string f_TransactionCode = "TRTransactionCode";
        public static string f_ErrorCode = "TRErrorCode";
        public static string f_UsId = "TRUSID";
        public static string f_USBackOfficeId = "TRUSBackOfficeId";
        public static string f_BackOfficeId = "TRUSBackOfficeId";
        public static string f_Number = "TRNumber";
        public static string f_BuySellindicator = "TRBuySellIndicator";
        public static string f_Volume = "TRVolume";
        public static string f_Price = "TRPrice";
        public static string f_OrderNumber = "TROrderNumber";
        public static string f_BookType = "TRBookType";
        public static string f_BrokerId = "TRBrokerId";
        public static string f_TraderId = "TRTraderId";
        public static string f_OrginalVolume = "TROrginalVolume";
        public static string f_OriginalDisclosedVolume = "TROriginalDisclosedVolume";
        public static string f_RemainingVolume = "TRRemainingVolume";
        public static string f_DisclosedVolumeRemaining = "TRDisclosedVolumeRemaining";
        public static string f_VolumeFilledToday = "TRVolumeFilledToday";
        public static string f_TradeTime = "TRTradeTime";
        public static string f_CounterOrderNumber = "TRCounterOrderNumber";
        public static string f_CounterBroker = "TRCounterBroker";
        /// <summary>
        /// The admin columns hold a second user id and back office id, apart from TRUSID and
        /// TRUSBackOfficeId.
        /// </summary>
        public static string f_AdminUsId = "TRAdminUsId";
        public static string f_AdminUSBackOfficeId = "TRAdminUSBackOfficeId";
        /// <summary>
        /// Audit columns record who created and who last changed the row, each by id and by login
        /// id, with a time for each.
        /// </summary>
        public static string f_CreatedBy = "TRCreatedBy";
        public static string f_CreatedByLoginId = "TRCreatedByLoginId";
        public static string f_CreatedAt = "TRCreatedAt";
        public static string f_LastUpdatedBy = "TRLastUpdatedBy";
        public static string f_LastUpdatedByLoginId = "TRLastUpdatedByLoginId";
        public static string f_LastUpdatedAt = "TRLastUpdatedAt";
        /// <summary>
        /// Four spare columns, TRFIELD1 to TRFIELD4, with no meaning fixed by this class.
        /// </summary>
        public static string f_Field1 = "TRFIELD1";
        public static string f_Field2 = "TRFIELD2";
        public static string f_Field3 = "TRFIELD3";
        public static string f_Field4 = "TRFIELD4";
        public static string f_RowState = "TRROWSTATE";
        public static string f_ErrorMessage = "TRErrorMessage";
        /// <summary>
        /// The old back office id and old participant code are separate columns from f_BackOfficeId
        /// and f_ParticipantCode.
        /// </summary>
        public static string f_OldBackOfficeId = "TROldUsBackOfficeId";
        public static string f_OldParticipantCode = "TROldParticipantCode";
        public static string f_ParticipantCode = "TRParticipantCode";

        /// <summary>
        /// Plain servlet names with no leading slash, in the style of UserConstants' SERVLET_
        /// fields rather than its rooted URL_ paths.
        /// </summary>
        public static string SERVLET_NAME_PRE_EDIT_TRADE = "PreEditTrade";
        public static string SERVLET_NAME_EDIT_TRADE = "EditTrade";
    }
}
