/*
 * Defines the string keys for records that carry a from/to address range and an allow flag: one
 * public static string per attribute, prefixed "IA", with no methods or instance state.
 */
namespace Constants
{
    public class IPAddressBean
    {
        #region FieldConstraintsAndValues
        public static string f_Id = "IAID";
        public static string f_BrId = "IABRID";
        public static string f_UsId = "IAUSID";
        public static string f_AddressFrom = "IAAddressFrom";
        public static string f_AddressTo = "IAAddressTo";
        public static string f_Allow = "IAAllow";
        public static string f_CreatedBy = "IACreatedBy";
        public static string f_CreatedAt = "IACreatedAt";
        public static string f_LastUpdatedBy = "IALastUpdatedBy";
        public static string f_LastUpdatedAt = "IALastUpdatedAt";
        public static string f_Field1 = "IAFIELD1";
        public static string f_Field2 = "IAFIELD2";
        public static string f_Field3 = "IAFIELD3";
        public static string f_Field4 = "IAFIELD4";
        public static string f_RowState = "IAROWSTATE";
        /// <summary>
        /// This equals the 15 string keys above, including the four generic FIELD keys and the
        /// row-state key. It must change whenever a key is added or removed.
        /// </summary>
        public static int NUMBER_OF_IPADDRESS_PARAMETERS = 15;
        #endregion
    }
}
