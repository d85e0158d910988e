/*
 * Holds shared string values: a transaction id key and two request paths for bank transactions.
 */
using System;

namespace Constants
{
    public class BankTrans
    {

        /// <summary>
        /// These are static but not readonly, so any code can reassign them at runtime.
        /// </summary>
        public static String TRANS_ID = "ID";

        public static String URL_LIST_BANK_TRANSACTIONS = "/ListBankTransactions";
        public static String URL_RESEND_BANK_TRANSACTIONS = "/BankRequestStatus";

    }
}
