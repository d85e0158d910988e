/*
 * Holds the key strings for one address record as public static fields, each value AD plus a
 * column part, along with a count of those keys. Nothing here runs logic; other code reads the
 * strings to name columns or request values. The fields are static but not readonly, so any caller
 * can reassign one at run time, and every later reader then sees the new text.
 */
namespace Constants
{
	/// <summary> 
	/// DESCRIPTION		:	ADDRESS Bean class.	 
	/// </summary>
	public class AddressBean 
	{
		public static string f_Id               	   		 = "ADID";
		public static string f_Type                       = "ADType";
		public static string f_EntityId		        		   = "ADEntityId";
		public static string f_EntityType             		   =	"ADEntityType";
		public static string f_Line1	      			       = "ADLine1";
		public static string f_Line2		                 = "ADLine2";
		public static string f_Line3	      				     = "ADLine3";
		public static string f_City					               = "ADCity";
		public static string f_State				               = "ADState";
		public static string f_Country				             =	"ADCountry";
		public static string f_PinCode					     	     = "ADPinCode";
		public static string f_PhoneNumber				           = "ADPhoneNumber";
		public static string f_FaxNumber			          	 = "ADFaxNumber";
		public static string f_Email					             = "ADEmail";
		public static string f_CreatedBy				           = "ADCreatedBy";
		public static string f_CreatedAt				           = "ADCreatedAt";
		public static string f_LastUpdatedBy		           = "ADLastUpdatedBy";
		public static string f_LastUpdatedAt		           = "ADLastUpdatedAt";
		public static string f_Field1				   			       = "ADFIELD1";
		public static string f_Field2				               = "ADFIELD2";
		public static string f_Field3				               = "ADFIELD3";
		public static string f_Field4				               = "ADFIELD4";
		public static string f_RowState			               = "ADROWSTATE";
		
		/// <summary>
		/// Equals the 23 keys above, f_Id through f_RowState, but as a plain literal: adding or
		/// removing a key leaves it at 23 unless it is edited too.
		/// </summary>
		public static int NUMBER_OF_ADDRESS_PARAMETERS = 23;	
	}
}
