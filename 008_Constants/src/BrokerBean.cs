/*
 * Column names, with the BR prefix, for a broker record, plus a count of them, all as public
 * static members.
 */
using System;

namespace Constants
{
    public class BrokerBean
    {
        public static String f_Id = "BRID";
        public static String f_Name = "BRNAME";
        public static String f_BrokerId = "BRBrokerId";
        public static String f_TraderId = "BRTraderId";
        public static String f_BranchId = "BRBranchId";
        public static String f_Allow = "BRAllow";         
        public static String f_CreatedBy = "BRCreatedBy";
        public static String f_CreatedAt = "BRCreatedAt";
        public static String f_LastUpdatedBy = "BRLastUpdatedBy";
        public static String f_LastUpdatedAt = "BRLastUpdatedAt";
        public static String f_Field1 = "BRFIELD1";
        public static String f_Field2 = "BRFIELD2";
        public static String f_Field3 = "BRFIELD3";
        public static String f_Field4 = "BRFIELD4";
        public static String f_RowState = "BRROWSTATE";
        public static String f_Market = "BRMarket";

        /// <summary>
        /// Matches the sixteen column fields above: seven data columns, four audit columns, four
        /// spare fields and the row state. It is set by hand, so it must be edited whenever a
        /// column is added or removed.
        /// </summary>
        public static Int32 NUMBER_OF_BROKER_PARAMETERS = 16;
    }
}
