/*
 * Holds one order as 70 private fields and converts it to and from a single pipe-delimited string,
 * alongside a large set of public static string keys. getMessageForClient writes the fields in a
 * fixed order and setMessageForClient reads them back by position, so both methods must list the
 * fields in the same order, and a message must carry exactly that layout. The fields have no other
 * accessors, so an instance takes values only through setMessageForClient; before that call,
 * numbers are 0, strings null and dates DateTime.MinValue. Neither method uses the static keys.
 */
using System;
using System.Linq;
using System.Data;
namespace Constants
{
    // Assignment and declaration   ---- Setter-getter for Orderbean attributes setMessageForClient() and getMessageForClient()

    public class OrderBean
    {
        /// <summary>
        /// Positions 0 through 69 of the pipe message map one-to-one onto the fields declared from
        /// here down to rowState, in declaration order. Moving, adding or removing a field means
        /// changing both getMessageForClient and setMessageForClient at the same position.
        /// </summary>
        private long id;
        private long exchange;
        private long market;
        private long segment;
        private long nseToken;
        private long zalvitroToken;
        private long token;
        /// <summary>
        /// String fields travel in the message as raw text with no escaping, so they must not
        /// contain '|'. Such a value splits into extra pieces on parsing and shifts every later
        /// field by one position.
        /// </summary>
        private string isIn;
        private string instrumentType;
        private string symbol;
        private string series;
        private long expiryDate;
        private long strikePrice;
        private string optionType;
        private long logTime;
        private long transactionCode;
        private long errorCode;
        private long usId;
        private string usLoginId;
        private long submitStatus;
        private long orderNumber;
        private long bookType;
        private long buySellIndicator;
        private long volume;
        private long volumeRemaining;
        private long disclosedVolume;
        private long disclosedVolumeRemaining;
        private long minimumVolume;
        private long volumeFilledToday;
        private long price;
        private long triggerPrice;
        private long flags;
        private string broker;
        private long traderId;
        private long branchId;
        private string remarks;
        private long entryDateTime;
        private long lastModifiedDateTime;
        private string participantType;
        private long competitorPeriod;
        private long solicitorPeriod;
        private string modifiedCancelledBy;
        private long reasonCode;
        private long auctionNumber;
        private string counterPartyBroker;
        private string suspendedSecurity;
        private long goodTillDate;
        private string settlor;
        private long proClientIndicator;
        private long settlementPeriod;
        private long caLevel;
        private string openClose;
        private string coverUnCover;
        private string giveUpFlag;
        private long purpose;
        private long adminUsId;
        private string reason;
        private long status;
        private long expectedApproverId;
        private long actualApproverId;
        private string approverRemarks;

        private long createdBy;
        /// <summary>
        /// The three DateTime fields are written with DateTime's default culture-dependent ToString
        /// and read back with Convert.ToDateTime, which parses in the current culture. Both ends
        /// must share a culture, and because the default format keeps only whole seconds,
        /// milliseconds are lost in a round trip.
        /// </summary>
        private DateTime createdAt;
        private long lastUpdatedBy;
        private DateTime lastUpdatedAt;
        /// <summary>
        /// These are generic spare columns: field1 is numeric, field2 a date, and field3 and field4
        /// text. Their types fix how setMessageForClient converts positions 65 to 68.
        /// </summary>
        private long field1;
        private DateTime field2;
        private string field3;
        private string field4;
        private long rowState;


        // Implementation


        /// <summary>
        /// Method to get values of various parameters from OrderBean for sending order
        /// </summary>
        /// <returns>String containg all the parameters of Order</returns>

        public string getMessageForClient()
        {
            // Concatenates the 70 fields with 69 '|' separators in declaration order. Numbers use
            // their default ToString, a null string becomes an empty piece, and dates use the
            // current culture. Example: with id 5, exchange 1 and market 2, the result starts
            // "5|1|2|..." and ends with the rowState value, with no trailing separator.
            return (
               id + "|" + exchange + "|" + market + "|" + segment + "|" + nseToken + "|" + zalvitroToken + "|" + token + "|" + isIn + "|" + instrumentType + "|" + symbol + "|" + series + "|" + expiryDate + "|"
          + strikePrice + "|" + optionType + "|" + logTime + "|" + transactionCode + "|" + errorCode + "|" + usId + "|" + usLoginId + "|" + submitStatus + "|" + orderNumber + "|" + bookType + "|" + buySellIndicator + "|" + volume + "|" + volumeRemaining + "|" +
          disclosedVolume + "|" + disclosedVolumeRemaining + "|" + minimumVolume + "|" + volumeFilledToday + "|" + price + "|" + triggerPrice + "|" + flags + "|" + broker + "|" + traderId + "|" + branchId + "|" + remarks + "|" +
          entryDateTime + "|" + lastModifiedDateTime + "|" + participantType + "|" + competitorPeriod + "|" + solicitorPeriod + "|" + modifiedCancelledBy + "|" + reasonCode + "|" + auctionNumber + "|" +
          counterPartyBroker + "|" + suspendedSecurity + "|" + goodTillDate + "|" + settlor + "|" + proClientIndicator + "|" + settlementPeriod + "|" + caLevel + "|" + openClose + "|" +
          coverUnCover + "|" + giveUpFlag + "|" + purpose + "|" + adminUsId + "|" + reason + "|" + status + "|" + expectedApproverId + "|" + actualApproverId + "|" + approverRemarks + "|" +
          createdBy + "|" + createdAt + "|" + lastUpdatedBy + "|" + lastUpdatedAt + "|" + field1 + "|" + field2 + "|" + field3 + "|" + field4 + "|" + rowState
          );
             
        }

        /// <summary>
        /// Method to initialize all the parameter of Order Bean
        /// </summary>
        /// <param name="pMessage"></param>
        public void setMessageForClient(String pMessage)
        {
            // Split keeps empty pieces, so two adjacent separators give an empty string at that
            // position. For a text field this becomes "" rather than null; for a numeric field,
            // Convert.ToInt64 throws FormatException. A null pMessage throws before any field
            // changes.
            String[] manu = pMessage.Split('|');      // | is use as delimiter

            // Fields are assigned one by one in position order, so if a later position fails
            // (missing piece, non-numeric text, unparsable date), the earlier fields are already
            // overwritten and the rest keep their old values. Fewer than 70 pieces makes GetValue
            // throw IndexOutOfRangeException at the first missing index, and pieces past index 69
            // are ignored. Example: "5|1|2|..." sets id to 5, exchange to 1 and market to 2.
            id = Convert.ToInt64(manu.GetValue(0));
            exchange = Convert.ToInt64(manu.GetValue(1));
            market = Convert.ToInt64(manu.GetValue(2));
            segment = Convert.ToInt64(manu.GetValue(3));
            nseToken = Convert.ToInt64(manu.GetValue(4));
            zalvitroToken = Convert.ToInt64(manu.GetValue(5));
            token = Convert.ToInt64(manu.GetValue(6));
            // Text positions are cast, not converted. Every element of the Split result is already
            // a string, so the cast never fails and the value is never null.
            isIn = (string)manu.GetValue(7);
            instrumentType = (string)manu.GetValue(8);
            symbol = (string)manu.GetValue(9);
            series = (string)manu.GetValue(10);
            expiryDate = Convert.ToInt64(manu.GetValue(11));
            strikePrice = Convert.ToInt64(manu.GetValue(12));
            optionType = (string)manu.GetValue(13);
            logTime = Convert.ToInt64(manu.GetValue(14));
            transactionCode = Convert.ToInt64(manu.GetValue(15));
            errorCode = Convert.ToInt64(manu.GetValue(16));
            usId = Convert.ToInt64(manu.GetValue(17));
            usLoginId = (string)manu.GetValue(18);
            submitStatus = Convert.ToInt64(manu.GetValue(19));
            orderNumber = Convert.ToInt64(manu.GetValue(20));
            bookType = Convert.ToInt64(manu.GetValue(21));
            buySellIndicator = Convert.ToInt64(manu.GetValue(22));
            volume = Convert.ToInt64(manu.GetValue(23));
            volumeRemaining = Convert.ToInt64(manu.GetValue(24));
            disclosedVolume = Convert.ToInt64(manu.GetValue(25));
            disclosedVolumeRemaining = Convert.ToInt64(manu.GetValue(26));
            minimumVolume = Convert.ToInt64(manu.GetValue(27));
            volumeFilledToday = Convert.ToInt64(manu.GetValue(28));
            price = Convert.ToInt64(manu.GetValue(29));
            triggerPrice = Convert.ToInt64(manu.GetValue(30));
            flags = Convert.ToInt64(manu.GetValue(31));
            broker = (string)manu.GetValue(32);
            traderId = Convert.ToInt64(manu.GetValue(33));
            branchId = Convert.ToInt64(manu.GetValue(34));
            remarks = (string)manu.GetValue(35);
            entryDateTime = Convert.ToInt64(manu.GetValue(36));
            lastModifiedDateTime = Convert.ToInt64(manu.GetValue(37));
            participantType = (string)manu.GetValue(38);
            competitorPeriod = Convert.ToInt64(manu.GetValue(39));
            solicitorPeriod = Convert.ToInt64(manu.GetValue(40));
            modifiedCancelledBy = (string)manu.GetValue(41);
            reasonCode = Convert.ToInt64(manu.GetValue(42));
            auctionNumber = Convert.ToInt64(manu.GetValue(43));
            counterPartyBroker = (string)manu.GetValue(44);
            suspendedSecurity = (string)manu.GetValue(45);
            goodTillDate = Convert.ToInt64(manu.GetValue(46));
            settlor = (string)manu.GetValue(47);
            proClientIndicator = Convert.ToInt64(manu.GetValue(48));
            settlementPeriod = Convert.ToInt64(manu.GetValue(49));
            caLevel = Convert.ToInt64(manu.GetValue(50));
            openClose = (string)manu.GetValue(51);
            coverUnCover = (string)manu.GetValue(52);
            giveUpFlag = (string)manu.GetValue(53);
            purpose = Convert.ToInt64(manu.GetValue(54));
            adminUsId = Convert.ToInt64(manu.GetValue(55));
            reason = (string)manu.GetValue(56);
            status = Convert.ToInt64(manu.GetValue(57));
            expectedApproverId = Convert.ToInt64(manu.GetValue(58));
            actualApproverId = Convert.ToInt64(manu.GetValue(59));
            approverRemarks = (string)manu.GetValue(60);

            createdBy = Convert.ToInt64(manu.GetValue(61));
            // This is parsed with the current culture. Text written by getMessageForClient under
            // another culture may fail here with FormatException or be read with day and month
            // swapped.
            createdAt = Convert.ToDateTime(manu.GetValue(62));
            lastUpdatedBy = Convert.ToInt64(manu.GetValue(63));
            lastUpdatedAt = Convert.ToDateTime(manu.GetValue(64));
            field1 = Convert.ToInt64(manu.GetValue(65));
            // Position 66 must hold parsable date text even when field2 was never set. An unset
            // DateTime is written as its MinValue text, which parses back under the same culture.
            field2 = Convert.ToDateTime(manu.GetValue(66));
            field3 = (string)manu.GetValue(67);
            field4 = (string)manu.GetValue(68);
            // Position 69 is the last one read, and the message written by getMessageForClient
            // ends at rowState, so its piece count is exactly 70.
            rowState = Convert.ToInt64(manu.GetValue(69));
        }


        #region FieldConstraintsAndValues

        /// <summary>
        /// The keys below are separate from the instance fields above. Some have no matching field
        /// (table name, direction, source, message type), and the instance methods never read any
        /// of them.
        /// </summary>
        public static string f_Id = "OEID";
        public static string f_TableName = "OETableName";
        public static string f_Direction = "OEDirection";
        public static string f_Source = "OESource";
        public static string f_Destination = "OEDestination";
        public static string f_Market = "OEMarket";
        public static string f_Segment = "OESegment";
        public static string f_NseToken = "OENSEToken";
        public static string f_ZalvitroToken = "OEBSEToken";
        public static string f_Token = "OEToken";
        public static string f_IsIn = "OEISIN";
        public static string f_InstrumentType = "OEInstrumentType";
        public static string f_Symbol = "OESymbol";
        public static string f_Name = "OENAME";
        public static string f_Series = "OESeries";
        public static string f_Group = "OEGroup";
        public static string f_ExpiryDate = "OEExpiryDate";
        public static string f_StrikePrice = "OEStrikePrice";
        public static string f_OptionType = "OEOptionType";
        public static string f_MessageType = "OEMessageType";
        public static string f_Type = "OEType";
        public static string f_TimeStamp = "OETimestamp";
        public static string f_LogTime = "OELogTime";
        public static string f_AlphaChar = "OEAlphaChar";
        public static string f_TransactionCode = "OETransactionCode";
        public static string f_ErrorCode = "OEErrorCode";
        /// <summary>
        /// The field names here use "TimeStamp1"/"TimeStamp2", while ExerciseBean spells its
        /// equivalent fields "Timestamp1"/"Timestamp2". C# names are case-sensitive, so each class
        /// must be referenced with its own spelling.
        /// </summary>
        public static string f_TimeStamp1 = "OETimestamp1";
        public static string f_TimeStamp2 = "OETimestamp2";
        public static string f_UsId = "OEUSID";
        public static string f_UsLoginId = "OEUSLOGINID";
        public static string f_SubmitStatus = "OESubmitStatus";
        public static string f_OrderNumber = "OEOrderNumber";
        public static string f_BookType = "OEBookType";
        public static string f_BuySellIndicator = "OEBuySellIndicator";
        public static string f_Volume = "OEVolume";
        public static string f_VolumeRemaining = "OEVolumeRemaining";
        public static string f_DisclosedVolume = "OEDisclosedVolume";
        public static string f_DisclosedVolumeRemaining = "OEDisclosedVolumeRemaining";
        public static string f_MinimumVolume = "OEMinimumVolume";
        public static string f_VolumeFilledToday = "OEVolumeFilledToday";
        public static string f_Price = "OEPrice";
        public static string f_TriggerPrice = "OETriggerPrice";
        /// <summary>
        /// The profit and stop-loss trigger price keys have no counterpart among the 70 fields
        /// carried by the pipe message.
        /// </summary>
        public static string f_ProfitTriggerPrice = "OEProfitTriggerPrice";
        public static string f_StopLossTriggerPrice = "OEStopLossTriggerPrice";
        public static string f_Flags = "OEFlags";
        public static string f_Broker = "OEBroker";
        public static string f_TraderId = "OETraderId";
        public static string f_BranchId = "OEBranchId";
        public static string f_Remarks = "OERemarks";
        public static string f_EntryDateTime = "OEEntryDateTime";
        public static string f_LastModifiedDateTime = "OELastModifiedDateTime";
        public static string f_ParticipantType = "OEParticipantType";
        public static string f_CompetitorPeriod = "OECompetitorPeriod";
        public static string f_SolicitorPeriod = "OESolicitorPeriod";
        public static string f_ModifiedCancelledBy = "OEModifiedCancelledBy";
        public static string f_ReasonCode = "OEReasonCode";
        public static string f_AuctionNumber = "OEAuctionNumber";
        public static string f_CounterPartyBroker = "OECounterPartyBroker";
        public static string f_SuspendedSecurity = "OESuspendedSecurity";
        public static string f_GoodTillDate = "OEGoodTillDate";
        /// <summary>
        /// GoodTillTime has a key but no instance field; only goodTillDate travels in the message.
        /// </summary>
        public static string f_GoodTillTime = "OEGoodTillTime";
        public static string f_Settlor = "OESettlor";
        public static string f_ProClientIndicator = "OEProClientIndicator";
        public static string f_SettlementPeriod = "OESettlementPeriod";
        public static string f_CaLevel = "OECALevel";
        public static string f_OpenClose = "OEOpenClose";
        public static string f_CoverUnCover = "OECoverUnCover";
        public static string f_GiveUpFlag = "OEGiveUpFlag";
        public static string f_Purpose = "OEPurpose";
        public static string f_AdminUsId = "OEAdminUSID";
        public static string f_Reason = "OEReason";
        public static string f_Status = "OEStatus";
        public static string f_ExpectedApproverId = "OEExpectedApproverID";
        public static string f_ActualApproverId = "OEActualApproverId";
        public static string f_ApproverRemarks = "OEApproverRemarks";
        public static string f_IntuitionalClient = "OEIntuitionalClient";
        public static string f_SellDestination = "OESellDestination";
        public static string f_BuyDestination = "OEBuyDestination";
        public static string f_BuyPrice = "OEBuyPrice";
        public static string f_SellPrice = "OESellPrice";
        /// <summary>
        /// Unlike most keys in this class, this one and several below (auctionid, BlockDeal,
        /// DeptSegment, NegotiatingClients, Identifier) carry no "OE" prefix. Code that filters or
        /// strips keys by that prefix will not see them.
        /// </summary>
        public static string f_TradeType = "TradeType";
        public static string f_CreatedBy = "OECreatedBy";
        public static string f_CreatedAt = "OECreatedAt";
        public static string f_LastUpdatedBy = "OELastUpdatedBy";
        public static string f_LastUpdatedAt = "OELastUpdatedAt";
        public static string f_Field1 = "OEFIELD1";
        public static string f_Field2 = "OEFIELD2";
        public static string f_Field3 = "OEFIELD3";
        public static string f_Field4 = "OEFIELD4";
        public static string f_RowState = "OEROWSTATE";
        /// <summary>
        /// Its key text is all lowercase, so a case-sensitive comparison against "AuctionId" will
        /// not match.
        /// </summary>
        public static string f_AuctionId = "auctionid";
        //Special order form parameters
        public static string f_BlockDeal = "BlockDeal";
        /// <summary>
        /// None of the keys from here to f_NegotiatingClients has an instance field or a position
        /// in the pipe message.
        /// </summary>
        public static string f_AON = "OEAON";
        public static string f_SettlementType = "OESettlementType";
        public static string f_EstAccruedInterest = "OEEstAccruedInterest";
        public static string f_EstConsideration = "OEEstConsideration";
        public static string f_EstYieldToMaturity = "OEEstYieldToMaturity";
        public static string f_Value = "OEValue";
        public static string f_DisclosedValue = "OEDisclosedValue";
        public static string f_DeptSegment = "DeptSegment";
        public static string f_NegotiatingClients = "NegotiatingClients";

        public static string f_Category = "OECategory";
        /// <summary>
        /// This count is a separate number from the 70 positions of the pipe message, and neither
        /// getMessageForClient nor setMessageForClient uses it. Changing the message layout does
        /// not update it.
        /// </summary>
        public static int NUMBER_OF_ORDER_PARAMETERS = 78;


        /// <summary>
        /// The message's exchange field has its key here, apart from the other keys that match
        /// message fields.
        /// </summary>
        public static string f_Exchange = "OEExchange";

        public static string f_Identifier = "Identifier";

        /// <summary>
        /// None of the back-office and login-id keys from here to f_ActualApproverLoginId has a
        /// field in the pipe message. The message carries only usLoginId plus the numeric usId,
        /// adminUsId and approver ids.
        /// </summary>
        public static string f_USBackOfficeId = "OEUSBackOfficeId";
        public static string f_AdminUSBackOfficeId = "OEAdminUSBackOfficeId";
        public static string f_ExpectedApproverLoginID = "OEExpectedApproverLoginID";
        public static string f_ActualApproverLoginId = "OEActualApproverLoginId";

        /// <summary>
        /// The old volume and old price keys sit beside the current volume and price keys; the
        /// message holds only the current values.
        /// </summary>
        public static string f_OldVolume = "OEOldVolume";
        public static string f_OldPrice = "OEOldPrice";

        /// <summary>
        /// These keys, like f_SpreadToken below, have no instance field, so they cannot travel
        /// through getMessageForClient.
        /// </summary>
        public static string f_ErrorMessage = "OEErrorMessage";
        public static string f_CreatedByLoginId = "OECreatedByLoginId";
        public static string f_LastUpdatedByLoginId = "OELastUpdatedByLoginId";

        public static string f_SpreadToken = "OESpreadToken";



        #endregion
    }
}
