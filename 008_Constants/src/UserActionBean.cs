/*
 * Names the columns of a user action record as static key strings, with a parameter count and the
 * servlet names for viewing and editing user actions.
 */
namespace Constants
{
	/// <summary> 
	/// DESCRIPTION		:	UserAction Bean class.	is receipts the table useraction fields
	/// </summary>
	public class UserActionBean 
	{
		public static string f_CId               	   		 = "UACID";
		public static string f_CUsId                  	 = "UACUSID";
		public static string f_CAcId		        	   	 = "UACACID";
		public static string f_CGrant             		 = "UACGrant";
		public static string f_CreatedAt	    			   = "UACREATEDAT";
		public static string f_CreatedBy		             = "UACREATEDBY";
		public static string f_LastUpdatedAt				     = "UALASTUPDATEDAT";
		public static string f_LastUpdatedBy					     = "UALASTUPDATEDBY";
		/// <summary>
		/// These four spare keys and UAROWSTATE are the same strings that UserAlertBean uses for
		/// its matching fields.
		/// </summary>
		public static string f_Field1				   			       = "UAFIELD1";
		public static string f_Field2				               = "UAFIELD2";
		public static string f_Field3				               = "UAFIELD3";
		public static string f_Field4				               = "UAFIELD4";
		public static string f_RowState			               = "UAROWSTATE";
		
		/// <summary>
		/// Matches the 13 keys above, f_CId through f_RowState, as a literal.
		/// </summary>
		public static int NUMBER_OF_USERACTION_PARAMETERS = 13;
		
		public static string SERVLET_VIEW_USERACTIONS     = "ViewUserActions";
		public static string SERVLET_EDIT_USERACTIONS     = "EditUserActions";
	}
}
