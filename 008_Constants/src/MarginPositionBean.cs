/*
 * Maps field names to the MP-prefixed column names of a margin position row, so code can name a
 * column through a field instead of literal text. The columns cover the position's exchange, user
 * and contract details; its buy, sell, outstanding and net amounts and quantities; deposit and
 * trading-limit use; margins; audit stamps; and four spare fields.
 */
namespace Constants
{
    /// <summary>
    /// Column names of the margin positions, the columns of the local MarginPositions table, spelled as
    /// that table spells them.
    /// </summary>
    public class MarginPositionBean
    {
        /// <summary>
        /// These are static fields, not const. An assignment anywhere changes the column name for
        /// every later reader, and the fields cannot be case labels in a switch.
        /// </summary>
        public static string f_Id = "MPID";
        public static string f_SequenceId = "MPSEQUENCEID";
        public static string f_ExId = "MPEXID";
        public static string f_UsId = "MPUSID";
        public static string f_USBackOfficeId = "MPUSBackOfficeId";
        public static string f_ScId = "MPSCID";
        public static string f_MarketId = "MPMarketID";
        public static string f_CnId = "MPCNID";
        /// <summary>
        /// f_InstrumentType reads the column MPInstrumentName. The field name and the column text
        /// differ, and only the text reaches the table.
        /// </summary>
        public static string f_InstrumentType = "MPInstrumentName";
        public static string f_Symbol = "MPSymbol";
        public static string f_Series = "MPSeries";
        public static string f_ExpiryDate = "MPExpiryDate";
        public static string f_StrikePrice = "MPStrikePrice";
        public static string f_OptionType = "MPOptionType";
        public static string f_TradeTurnOverAmount = "MPTradeTurnoverAmount";
        public static string f_TurnOverAmount = "MPTurnoverAmount";
        public static string f_TradeGrossAmount = "MPTradeGrossAmount";
        public static string f_TradeNetAmount = "MPTradeNetAmount";
        public static string f_GrossAmount = "MPGrossAmount";
        public static string f_NetAmount = "MPNetAmount";
        public static string f_BuyAmount = "MPBuyAmount";
        public static string f_SellAmount = "MPSellAmount";
        public static string f_BuyOutstandingAmount = "MPBuyOutstandingAmount";
        public static string f_SellOutstandingAmount = "MPSellOutstandingAmount";
        public static string f_TotalBuyAmount = "MPTotalBuyAmount";
        public static string f_TotalSellAmount = "MPTotalSellAmount";
        /// <summary>
        /// Outstanding buy and sell amounts each split into deposit and trading-limit parts, as
        /// quantity and as amount: eight columns from here to f_SellOutstandingTradingLimitAmount.
        /// </summary>
        public static string f_BuyOutstandingDepositQuantity = "MPBuyOutstandingDepositQuantity";
        /// <summary>
        /// This text reads MPBuyOutstandingTradlingLimitQuantity, while its sell counterpart reads
        /// Trading. Each must equal its column's text as written.
        /// </summary>
        public static string f_BuyOutstandingTradingLimitQuantity = "MPBuyOutstandingTradlingLimitQuantity";
        public static string f_BuyOutstandingDepositAmount = "MPBuyOutstandingDepositAmount";
        public static string f_BuyOutstandingTradingLimitAmount = "MPBuyOutstandingTradingLimitAmount";
        public static string f_SellOutstandingDepositQuantity = "MPSellOutstandingDepositQuantity";
        public static string f_SellOutstandingTradingLimitQuantity = "MPSellOutstandingTradingLimitQuantity";
        public static string f_SellOutstandingDepositAmount = "MPSellOutstandingDepositAmount";
        public static string f_SellOutstandingTradingLimitAmount = "MPSellOutstandingTradingLimitAmount";
        public static string f_BuyDepositQuantity = "MPBuyDepositQuantity";
        public static string f_BuyTradingLimitQuantity = "MPBuyTradingLimitQuantity";
        public static string f_BuyDepositAmount = "MPBuyDepositAmount";
        public static string f_BuyTradingLimitAmount = "MPBuyTradingLimitAmount";
        public static string f_SellDepositQuantity = "MPSellDepositQuantity";
        public static string f_SellTradingLimitQuantity = "MPSellTradingLimitQuantity";
        public static string f_SellDepositAmount = "MPSellDepositAmount";
        public static string f_SellTradingLimitAmount = "MPSellTradingLimitAmount";
        public static string f_NetQuantity = "MPNetQuantity";
        public static string f_ProfitLoss = "MPProfitLoss";
        public static string f_NotionalLoss = "MPNotionalLoss";
        /// <summary>
        /// Usage and margin columns come in threes, a plain column plus its Order and Trade
        /// variants: for deposit, trading limit, special margin and lien margin.
        /// </summary>
        public static string f_UsedDeposit = "MPUsedDeposit";
        public static string f_OrderUsedDeposit = "MPOrderUsedDeposit";
        public static string f_TradeUsedDeposit = "MPTradeUsedDeposit";
        public static string f_TradingLimitUsed = "MPTradingLimitUsed";
        public static string f_OrderTradingLimitUsed = "MPOrderTradingLimitUsed";
        public static string f_TradeTradingLimitUsed = "MPTradeTradingLimitUsed";
        public static string f_SpecialMarginAmount = "MPSpecialMarginAmount";
        public static string f_OrderSpecialMarginAmount = "MPOrderSpecialMarginAmount";
        public static string f_TradeSpecialMarginAmount = "MPTradeSpecialMarginAmount";
        public static string f_LienMarginAmount = "MPLienMarginAmount";
        public static string f_OrderLienMarginAmount = "MPOrderLienMarginAmount";
        public static string f_TradeLienMarginAmount = "MPTradeLienMarginAmount";
        public static string f_EquitySales = "MPEquitySales";
        public static string f_DerivativesSales = "MPDerivativesSales";
        /// <summary>
        /// The audit columns name who created the row and who last updated it, by user and by
        /// login, and when each happened.
        /// </summary>
        public static string f_CreatedBy = "MPCreatedBy";
        public static string f_CreatedByLogin = "MPCreatedByLogin";
        public static string f_CreatedAt = "MPCreatedAt";
        public static string f_LastUpdatedBy = "MPLastUpdatedBy";
        public static string f_LastUpdatedByLogin = "MPLastUpdatedByLogin";
        public static string f_LastUpdatedAt = "MPLastUpdatedAt";
        /// <summary>
        /// Four spare columns, MPFIELD1 to MPFIELD4, written in upper case like MPROWSTATE.
        /// </summary>
        public static string f_Field1 = "MPFIELD1";
        public static string f_Field2 = "MPFIELD2";
        public static string f_Field3 = "MPFIELD3";
        public static string f_Field4 = "MPFIELD4";
        public static string f_RowState = "MPROWSTATE";
        /// <summary>
        /// Identifier has no MP prefix, unlike every other column here.
        /// </summary>
        public static string f_Identifier = "Identifier";
        /// <summary>
        /// The admin columns begin "Mp" in mixed case, and f_AdmintBackOfficeID's column is
        /// MpAdminLoginId, so the field names do not spell the column text.
        /// </summary>
        public static string f_AdmintUsiD = "MpAdminUsid";
        public static string f_AdmintBackOfficeID = "MpAdminLoginId";
    }
}
