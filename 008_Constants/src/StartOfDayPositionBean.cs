/*
 * Column names, with the SD prefix, for a start-of-day position record. The first group holds
 * owner and contract keys, net amount and position, audit columns, spare fields and the row state.
 * A field count comes next, then instrument identity and buy, sell, settlement and premium
 * figures.
 */
using System;

namespace Constants
{
    public class StartOfDayPositionBean
    {
        public static String f_Id = "SDID";
        public static String f_UsId = "SDUSID";
        public static String f_CnId = "SDCNID";
        public static String f_NetAmount = "SDNetAmount";
        public static String f_NetPosition = "SDNetPosition";
        public static String f_CreatedAt = "SDCREATEDAT";
        public static String f_CreatedBy = "SDCREATEDBY";
        public static String f_LastUpdatedAt = "SDLASTUPDATEDAT";
        public static String f_LastUpdatedBy = "SDLASTUPDATEDBY";
        public static String f_Field1 = "SDFIELD1";
        public static String f_Field2 = "SDFIELD2";
        public static String f_Field3 = "SDFIELD3";
        public static String f_Field4 = "SDFIELD4";
        public static String f_RowState = "SDROWSTATE";

        /// <summary>
        /// Equals the fourteen column fields declared above it: five data columns, four audit
        /// columns, four spare fields and the row state. The twenty instrument and amount columns
        /// below it are not counted.
        /// </summary>
        public static Int32 NUMBER_OF_STARTOFDAYPOSITION_PARAMETERS = 14;

        public static String f_ExchangeId = "SDEXID";
        public static String f_MarketId = "SDMarketId";
        public static String f_SegmentId = "SDSegmentId";
        /// <summary>
        /// f_Token holds the SDSCID column, so a search for a column named Token will not find it.
        /// </summary>
        public static String f_Token = "SDSCID";
        public static String f_InstrumentName = "SDInstrumentName";
        public static String f_Symbol = "SDSymbol";
        public static String f_Series = "SDSeries";
        public static String f_ExpiryDate = "SDExpiryDate";
        public static String f_StrikePrice = "SDStrikePrice";
        public static String f_OptionType = "SDOptionType";
        public static String f_NetQuantity = "SDNetQuantity";
        public static String f_BuyAmount = "SDBuyAmount";
        public static String f_BuyQuantity = "SDBuyQuantity";
        public static String f_SellAmount = "SDSellAmount";
        public static String f_SellQuantity = "SDSellQuantity";
        public static String f_SettlementPrice = "SDSettlementPrice";
        public static String f_NetPremium = "SDNetPremium";
        public static String f_DailyMTM = "SDDailyMTM";
        public static String f_FutureSettlementValue = "SDFutureSettlementValue";
        public static String f_ExerciseAssignedValue = "SDExerciseAssignedValue";
    }
}
