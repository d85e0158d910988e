/*
 * Names the two password-change servlets and the form keys for the old, new and confirmed
 * password, plus a user flag.
 */
using System;

namespace Constants
{
    public class ChangePassword
    {
        public static String SERVLET_NAME_PASSWORD = "ChangePassword";
        public static String SERVLET_NAME_TRANS_PASSWORD = "ChangeTransactionPassword";


        public static String OLD_PASSWORD = "OldPassword";
        public static String NEW_PASSWORD = "PHPassword";
        public static String CONFIRM_PASSWORD = "ConfirmPassword";
        public static String USERFLAG = "userflag";
    }
}
