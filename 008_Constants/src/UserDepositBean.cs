/*
 * Names the columns of a user deposit record, the endpoints that add, edit, pre-edit and list it,
 * and the codes that give the level at which a deposit is set. Most keys carry the "UD" prefix,
 * and several field names differ from their strings.
 */
using System;

namespace Constants
{
	public class UserDepositBean
	{
		public static  String f_Id  = "UDID";
		public static  String f_SequenceId  = "UDSEQUENCEID";
		public static  String f_UsId  = "UDUSID";
		public static  String f_UsBackOfficeId  = "UDUSBackOfficeID";
		/// <summary>
		/// f_ProfileId holds "UDPFID", and f_AdhocDeposit below holds "UDADHOCMARGIN"; in each case
		/// the string, not the field name, names the column.
		/// </summary>
		public static  String f_ProfileId   = "UDPFID";
		public static  String f_Category  = "UDCategory";
		public static  String f_Exchange  = "UDExchange";
		public static  String f_Market  = "UDMarket";
		public static  String f_Segment  = "UDSEGMENT";
		public static  String f_OrderType  = "UDOrderType";
		public static  String f_Deposit  = "UDDeposit";
		public static  String f_DepositLevel  = "UDDepositLevel";
		public static  String f_BankTransferAmount   = "UDBankTransferAmount";
		public static  String f_LedgerAmount   = "UDLedgerAmount";
		public static  String f_NonCashComponent   = "UDNonCashComponent";
		public static  String f_Amount1   = "UDAmount1";
		public static  String f_Amount2   = "UDAmount2";
		public static  String f_Amount3   = "UDAmount3";
		public static  String f_MarkToMarketFactor   = "UDMarkToMarketFactor";
		public static  String f_ValidTill   = "UDValidTill";
		public static  String f_CreatedBy   = "UDCreatedBy";
		public static  String f_CreatedByLogin   = "UDCreatedByLoginId";
		public static  String f_CreatedAt   = "UDCreatedAt";
		public static  String f_LastUpdatedBy   = "UDLastUpdatedBy";
		public static  String f_LastUpdatedByLogin   = "UDLastUpdatedByLoginId";
		public static  String f_LastUpdatedAt   = "UDLastUpdatedAt";
		public static  String f_Field1  = "UDFIELD1";
		public static  String f_Field2  = "UDFIELD2";
		public static  String f_Field3   = "UDFIELD3";
		public static  String f_Field4  = "UDFIELD4";
		public static  String f_RowState = "UDROWSTATE";

		/// <summary>
		/// These three keys and the seven below are declared after the row state key rather than
		/// grouped with the other amount columns.
		/// </summary>
		public static  String f_AdhocDeposit   = "UDADHOCMARGIN";
		public static  String f_ManualCollateral   = "UDManualCollateral";
		public static  String f_OtherDeposits   = "UDOtherDeposits";

		/// <summary>
		/// The four per-kind deposit keys share the "UDDEPOSIT" prefix, and three more spare
		/// fields, 5 to 7, continue the numbering of the spare fields above.
		/// </summary>
		public static  String f_CASHDeposit  = "UDDEPOSITCASH";
		public static  String f_DERDeposit  = "UDDEPOSITDER";
		public static  String f_COMMDeposit  = "UDDEPOSITCOMM";
		public static  String f_CURRDeposit  = "UDDEPOSITCURR";
		public static  String f_Field5  = "UDFIELD5";
		public static  String f_Field6  = "UDFIELD6";
		public static  String f_Field7  = "UDFIELD7";

		/// <summary>
		/// A literal 19, set by hand and not derived from the keys above, so adding a key leaves it
		/// unchanged.
		/// </summary>
		public static int NUMBER_OF_USERDEPOSIT_PARAMETERS = 19;

		public static String SERVLET_NAME_USERDEPOSIT_ADD = "AddUserDeposit";
		public static String SERVLET_NAME_USERDEPOSIT_EDIT = "EditUserDeposit";
		public static String SERVLET_NAME_USERDEPOSIT_PREEDIT = "PreEditUserDeposit";
		public static String SERVLET_NAME_LIST_USER_DEPOSIT = "ListUserDeposit";

		/// <summary>
		/// Levels are single-digit strings from "0" to "6", so comparing them as text gives the
		/// same order as comparing them as numbers. For example, DEPOSIT_LEVEL_EXCHANGE_SEGMENT is
		/// "4" and sorts after DEPOSIT_LEVEL_EXCHANGE_MARKET, which is "3".
		/// </summary>
		public static String DEPOSIT_LEVEL_USER = "0";
		public static String DEPOSIT_LEVEL_STREAM= "1";
		public static String DEPOSIT_LEVEL_EXCHANGE= "2";
		public static String DEPOSIT_LEVEL_EXCHANGE_MARKET= "3";
		public static String DEPOSIT_LEVEL_EXCHANGE_SEGMENT= "4";
		/// <summary>
		/// Market and segment on their own ("5" and "6") are codes separate from the
		/// exchange-scoped market and segment ("3" and "4").
		/// </summary>
		public static String DEPOSIT_LEVEL_MARKET = "5";
		public static String DEPOSIT_LEVEL_SEGMENT = "6";
	} 
}
