/*
 * Maps each commodity contract attribute to a column key string. The keys fall roughly into
 * identifiers, instrument and asset details, trading dates, margins, position limits, price and
 * lot ratios, order caps, audit and spare fields, and extra descriptive keys. A fixed parameter
 * count heads the class, and two action names for search and listing close it. As elsewhere in
 * this namespace, the members are static fields whose values are read from this class at run time.
 */
namespace Constants
{
    /// <summary>
    /// Column keys for ZALVITRO commodity contracts, all prefixed "BCC", plus the search and detail
    /// action names.
    /// </summary>
    public class ZALVITROCommContractBean
    {
        /// <summary>
        /// A literal 100, not computed from the members, so adding or removing a key leaves it
        /// unchanged unless it is edited here too.
        /// </summary>
        public static int NUMBER_OF_PARAMETERS = 100; 
        public static string f_Id = "BCCID";
        public static string f_SequenceId = "BCCSequenceId";
  
         public static string f_InstrumentName = "BCCInstrumentName";
         public static string f_InstrumentId = "BCCInstrumentId";
         public static string f_Token = "BCCToken";
         public static string f_UnderlyingAsset = "BCCUnderlyingAsset";
         public static string f_ContractCode = "BCCContractCode";
         public static string f_CommodityAsset = "BCCCommodityAsset";
         public static string f_CommodityGroup = "BCCCommodityGroup";
         public static string f_OptionType = "BCCOptionType";
         public static string f_StrikePrice = "BCCStrikePrice";
         public static string f_ExpiryDate = "BCCExpiryDate";
         public static string f_BasePrice = "BCCBasePrice";
         public static string f_ContractDescription = "BCCContractDescription";
         public static string f_QuotationUnit = "BCCQuotationUnit";
         public static string f_QuotationMetric = "BCCQuotationMetric";
         /// <summary>
         /// The buy and sell auction mappings are two separate keys, one for each side.
         /// </summary>
         public static string f_MappedTokenForBuyAuction = "BCCMappedTokenForBuyAuction";
         public static string f_MappedTokenForSellAuction = "BCCMappedTokenForSellAuction";
         public static string f_ProductType = "BCCProductType";
         public static string f_ProductId = "BCCProductID";
         public static string f_PartitionId = "BCCPartitionID";
         public static string f_BoardLot = "BCCBoardLot";
         public static string f_PriceTick = "BCCPriceTick";
         public static string f_NearMonthContract = "BCCNearMonthContract";
         public static string f_FarMonthContract = "BCCFarMonthContract";
         /// <summary>
         /// Dates come in start and end pairs for the contract, tender and delivery periods, plus a
         /// single expiry process date; each pair is two separate keys.
         /// </summary>
         public static string f_StartDate = "BCCStartDate";
         public static string f_EndDate = "BCCEndDate";
         public static string f_TenderStartDate = "BCCTenderStartDate";
         public static string f_TenderEndDate = "BCCTenderEndDate";
         public static string f_DeliveryStartDate = "BCCDeliveryStartDate";
         public static string f_DeliveryEndDate = "BCCDeliveryEndDate";
         public static string f_ExpiryProcessDate = "BCCExpiryProcessDate";
         public static string f_MarginIndicator = "BCCMarginIndicator";
         /// <summary>
         /// The margins form four buy and sell pairs (regular, special, tender and delivery), eight
         /// keys in all, with BCCMarginIndicator kept apart above them.
         /// </summary>
         public static string f_RegularBuyMargin = "BCCRegularBuyMargin";
         public static string f_RegularSellMargin = "BCCRegularSellMargin";
         public static string f_SpecialBuyMargin = "BCCSpecialBuyMargin";
         public static string f_SpecialSellMargin = "BCCSpecialSellMargin";
         public static string f_TenderBuyMargin = "BCCTenderBuyMargin";
         public static string f_TenderSellMargin = "BCCTenderSellMargin";
         public static string f_DeliveryBuyMargin = "BCCDeliveryBuyMargin";
         public static string f_DeliverySellMargin = "BCCDeliverySellMargin";
         /// <summary>
         /// Five limit keys follow: one for all clients, two "only" variants, and per-client and
         /// per-own keys.
         /// </summary>
         public static string f_LimitForAllClient = "BCCLimitForAllClient";
         public static string f_LimitOnlyAllClient = "BCCLimitOnlyAllClient";
         public static string f_LimitOnlyAllOwn = "BCCLimitOnlyAllOwn";
         public static string f_LimitPerClient = "BCCLimitPerClient";
         public static string f_LimitPerOwn = "BCCLimitPerOwn";
         public static string f_SpreadBenifitAllowed = "BCCSpreadBenifitAllowed";
         public static string f_Deleted = "BCCDeleted";
         public static string f_Remarks = "BCCRemarks";
         /// <summary>
         /// Price, general and lot each have a numerator key and a denominator key, so each ratio
         /// is held as two separate keys.
         /// </summary>
         public static string f_PriceNumerator = "BCCPriceNumerator";
         public static string f_PriceDenominator = "BCCPriceDenominator";
         public static string f_GeneralNumerator = "BCCGeneralNumerator";
         public static string f_GeneralDenominator = "BCCGeneralDenominator";
         public static string f_LotNumerator = "BCCLotNumerator";
         public static string f_LotDenominator = "BCCLotDenominator";
         /// <summary>
         /// The member name and stored key differ: the value is BCCDecimalLocator.
         /// </summary>
         public static string f_DecimAllocator = "BCCDecimalLocator";
         public static string f_BlockDeal = "BCCBlockDeal";
         public static string f_CurrencyCode = "BCCCurrencyCode";
         public static string f_DeliveryWeight = "BCCDeliveryWeight";
         public static string f_DeliveryUnit = "BCCDeliveryUnit";
         public static string f_ProductMonth = "BCCProductMonth";
         public static string f_TradeGroupId = "BCCTradeGroupID";
         public static string f_MatchingNo = "BCCMatchingNo";
         public static string f_PreOpenSession = "BCCPreOpenSession";
         public static string f_SpreadType = "BCCSpreadType";
         public static string f_MaxOrderQuantity = "BCCMaxOrderQuantity";
         public static string f_MaxOrderValue = "BCCMaxOrderValue";
         public static string f_DailyPriceRange = "BCCDailyPriceRange";
         public static string f_Specification = "BCCSpecification";
        /// <summary>
        /// The audit keys and the sixteen spare keys BCCField1 to BCCField16 use mixed case, unlike
        /// the upper-case FIELD keys in most other classes of this namespace.
        /// </summary>
        public static string f_CreatedBy="BCCCreatedBy";
        public static string f_CreatedAt="BCCCreatedAt";
        public static string f_LastUpdatedBy="BCCLastUpdatedBy";
        public static string f_LastUpdatedAt="BCCLastUpdatedAt";
        public static string f_Field1="BCCField1";
        public static string f_Field2="BCCField2";
        public static string f_Field3="BCCField3";
        public static string f_Field4="BCCField4";
        public static string f_Field5="BCCField5";
        public static string f_Field6="BCCField6";
        public static string f_Field7="BCCField7";
        public static string f_Field8="BCCField8";
        public static string f_Field9="BCCField9";
        public static string f_Field10="BCCField10";
        public static string f_Field11="BCCField11";
        public static string f_Field12="BCCField12";
        public static string f_Field13="BCCField13";
        public static string f_Field14="BCCField14";
        public static string f_Field15="BCCField15";
        public static string f_Field16="BCCField16";

        /// <summary>
        /// These extra descriptive keys come after the spare fields and share the BCC prefix.
        /// </summary>
        public static string f_InstLongName = "BCCInstLongName";
        public static string f_TradingUnit = "BCCTradingUnit";
        public static string f_DeliveryMechanism = "BCCDeliveryMechanism";
        public static string f_DeviationQty = "BCCDeviationQty";
        public static string f_AssetClass = "BCCAssetClass";
        public static string f_UnderlyingId = "BCCUnderlyingId";
        public static string f_UnderlyingTokenNo = "BCCUnderlyingTokenNo";
        public static string f_RowState = "BCCRowState";

        /// <summary>
        /// Holds the same string as f_CreatedBy, so both members refer to one key. It uses a t_
        /// prefix where AuctionBean calls its equivalent f_CreatorColumnName.
        /// </summary>
        public static string t_CreatorColumnName = "BCCCreatedBy";
        /// <summary>
        /// The check-flag key is upper case, BCCCHECKFLAG, while the other keys here mix case.
        /// </summary>
        public static string f_CheckFlag = "BCCCHECKFLAG";

        /// <summary>
        /// The member names use BSECOMM while the values use ZALVITRO, and the details action is
        /// stored as ListZALVITROCommodityContracts.
        /// </summary>
        public static string SERVLET_NAME_BSECOMM_CONTRACTS_SEARCH = "ZALVITROCommodityContractSearch";
        public static string SERVLET_NAME_GET_BSECOMM_CONTRACT_DETAILS = "ListZALVITROCommodityContracts";

        /// <summary>
        /// Unlike the other keys here, this value has no BCC prefix, so it matches the bare name
        /// NegativeFlag.
        /// </summary>
        public static string f_BCCNegativeFlag = "NegativeFlag";

    }
}
