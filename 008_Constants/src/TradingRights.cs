using System;

namespace Constants
{
	/// <summary>
	/// Column keys and server actions for trading right rows, which are scoped by branch, user,
	/// profile and instrument.
	/// </summary>
	public class TradingRights
	{
		public static  String f_Id  = "TRGID";
		public static  String f_Type   = "TRGType";
		public static  String f_BrId   = "TRGBRID";
		public static  String f_UsId   = "TRGUSID";
		public static  String f_PfId   = "TRGPFID";
		public static  String f_UserLevel   = "TRGUserLevel";
		public static  String f_Exchange   = "TRGExchange";
		public static  String f_SecurityGroup  = "TRGSecurityGroup"  ;
		public static  String f_Segment  = "TRGSegment";
		public static  String f_Symbol   = "TRGSymbol";
		public static  String f_Series   = "TRGSeries";
		public static  String f_InstrumentName   = "TRGInstrumentName";
		public static  String f_ExpiryDate   = "TRGExpiryDate";
		public static  String f_StrikePrice   = "TRGStrikePrice";
		public static  String f_OptionType   = "TRGOptionType";
		public static  String f_Permissions   = "TRGPermissions";
		public static  String f_CreatedBy   = "TRGCreatedBy";
		public static  String f_CreatedAt   = "TRGCreatedAt";
		public static  String f_LastUpdatedBy   = "TRGLastUpdatedBy";
		public static  String f_LastUpdatedAt  = "TRGLastUpdatedAt";
		public static  String f_Field1  = "TRGFIELD1";
		public static  String f_Field2  = "TRGFIELD2";
		public static  String f_Field3   = "TRGFIELD3";
		public static  String f_Field4  = "TRGFIELD4";
		public static  String f_RowState = "TRGROWSTATE";
		/// <summary>
		/// Declared after the row state key but counted among the 26 parameters below, which equals
		/// the number of f_ keys in this class; keep the two in step.
		/// </summary>
		public static  String f_Market   = "TRGMarket";
		/// <summary>
		/// Equals the 26 column keys above; adding a key means raising this number.
		/// </summary>
		public static  int NUMBER_OF_TRADINGRIGHTS_PARAMETERS = 26;

		public static  String SERVLET_NAME_ADD_TRADING_RIGHT  = "AddTradingRight";
		public static  String SERVLET_NAME_EDIT_TRADING_RIGHT  = "EditTradingRight";
		public static  String SERVLET_NAME_PRE_EDIT_TRADING_RIGHT  = "PreEditTradingRight";
		public static  String SERVLET_NAME_LIST_TRADING_RIGHT  = "ListTradingRight";
		public static  String SERVLET_NAME_DELETE_TRADING_RIGHT  = "DeleteTradingRight";
	} 
}
