/*
 * Holds the column names, with the UBD prefix, for a user bank record and the name of the servlet
 * that adds one. Other classes read them as public static strings. The fields are static but not
 * const or readonly, so any code can reassign one, and every reader in the process then sees the
 * new value.
 */
using System;

namespace Constants
{
    public class AddUserBankTransaction
    {
        public static String f_Id = "UBDID";
        public static String f_Usid = "UBDUSID";
        public static String f_BankName = "UBDBankName";
        public static String f_TransType = "UBDTransType";
        public static String f_Field1 = "UBDField1";
        public static String f_Field2 = "UBDField2";
        public static String f_Field3 = "UBDField3";
        public static String f_Field4 = "UBDField4";
        public static String f_Field5 = "UBDField5";
        public static String f_Field6 = "UBDField6";
        public static String f_Field7 = "UBDField7";
        public static String f_Field8 = "UBDField8";
        public static String f_Field9 = "UBDField9";
        public static String f_Field10 = "UBDField10";
        public static String f_Field11 = "UBDField11";
        public static String f_Field12 = "UBDField12";
        public static String f_CreatedBy = "UBDCreatedBy";
        public static String f_CreatedAt = "UBDCreatedAt";
        public static String f_LastUpdatedBy = "UBDLastUpdatedBy";
        public static String f_LastUpdatedAt = "UBDLastUpdatedAt";
        public static String f_RowState = "UBDROWSTATE";
        /// <summary>
        /// Same string as f_CreatedBy, so both names point at the one creator column.
        /// </summary>
        public static String t_CreatorColumnName = "UBDCreatedBy";


        public static String f_CheckFlag = "UBDCHECKFLAG";

        public static String SERVLET_NAME_ADDUSERBANKDETAIL = "AddUserBankDetail";

    }
}
