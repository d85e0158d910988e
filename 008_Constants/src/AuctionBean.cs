/*
 * Names the column keys for auction records, each value carrying the "AU" prefix, so code reading
 * or writing an auction row can use member names instead of repeating literal keys.
 */
namespace Constants
{
    public class AuctionBean
    {
        public static string f_Id = "AUID";
        public static string f_Exchange = "AUExchange";
        public static string f_Market = "AUMarket";
        public static string f_Segment = "AUSegment";
        public static string f_Token = "AUToken";
        public static string f_NseToken = "AUNSEToken";
        /// <summary>
        /// The member name and stored key differ: the value is AUBSEToken, and that string is what
        /// any lookup compares.
        /// </summary>
        public static string f_ZalvitroToken = "AUBSEToken";
        public static string f_InstrumentName = "AUInstrumentName";
        public static string f_Symbol = "AUSymbol";
        public static string f_Series = "AUSeries";
        public static string f_ExpiryDate = "AUExpiryDate";
        public static string f_StrikePrice = "AUStrikePrice";
        public static string f_OptionType = "AUOptionType";
        public static string f_Number = "AUNumber";
        public static string f_SettlementNumber = "AUSettlementNumber";
        public static string f_NoticeNumber = "AUNoticeNumber";
        /// <summary>
        /// The value is spelled AUCutoffRate with a lower-case "o", unlike the member name; a
        /// case-sensitive comparison must use the value exactly.
        /// </summary>
        public static string f_CutOffRate = "AUCutoffRate";
        public static string f_HawalaRate = "AUHawalaRate";
        public static string f_ClosingRate = "AUClosingRate";
        public static string f_CloseOutRate = "AUCloseOutRate";
        public static string f_FloorPrice = "AUFloorPrice";
        public static string f_Quantity = "AUQuantity";
        public static string f_BoardLot = "AUBoardLot";
        public static string f_Tick = "AUTick";
        public static string f_Broker = "AUBroker";
        public static string f_Client = "AUClient";
        public static string f_BuySellIndicator = "AUBuySellIndicator";
        public static string f_Date = "AUDate";
        public static string f_Price = "AUPrice";
        public static string f_TotalBuyQuantity = "AUTotalBuyQuantity";
        public static string f_BestBuyPrice = "AUBestBuyPrice";
        public static string f_TotalSellQuantity = "AUTotalSellQuantity";
        public static string f_BestSellPrice = "AUBestSellPrice";
        public static string f_SettlementPeriod = "AUSettlementPeriod";
        public static string f_AuctionStatus = "AUAuctionStatus";
        public static string f_ActionCode = "AUActionCode";
                
        public static string f_CreatedBy = "AUCreatedBy";
        public static string f_CreatedAt = "AUCreatedAt";
        public static string f_LastUpdatedBy = "AULastUpdatedBy";
        public static string f_LastUpdatedAt = "AULastUpdatedAt";
        /// <summary>
        /// AUFIELD1 to AUFIELD4, AUROWSTATE and AUCHECKFLAG are upper case, while most keys above
        /// mix cases; any case-sensitive match must use the casing shown.
        /// </summary>
        public static string f_Field1 = "AUFIELD1";
        public static string f_Field2 = "AUFIELD2";
        public static string f_Field3 = "AUFIELD3";
        public static string f_Field4 = "AUFIELD4";
        public static string f_RowState = "AUROWSTATE";
        /// <summary>
        /// Holds the same string as f_CreatedBy, so both members name one key; change them together
        /// or they will point at different keys.
        /// </summary>
        public static string f_CreatorColumnName = "AUCreatedBy";
        public static string f_CheckFlag = "AUCHECKFLAG";

    }
}
