/*
 * Names the columns of a role record as static key strings, with a parameter count and three
 * servlet names. Since every member is static, the empty constructor yields an object that holds
 * nothing of its own.
 */
namespace Constants
{
	/// <summary>
	/// DESCRIPTION		:	Role Bean class.	is receipts the table roles fields
	/// </summary>
	public class RoleBean 
	{
		public RoleBean()
		{
		}
		public static string f_Id               	   		 = "ROID";
		public static string f_Name                  		 = "ROName";
		public static string f_CreatedAt	    			   = "ROCREATEDAT";
		public static string f_CreatedBy		             = "ROCREATEDBY";
		public static string f_LastUpdatedAt				     = "ROLASTUPDATEDAT";
		public static string f_LastUpdatedBy					     = "ROLASTUPDATEDBY";
		public static string f_Field1				   			       = "ROFIELD1";
		public static string f_Field2				               = "ROFIELD2";
		public static string f_Field3				               = "ROFIELD3";
		public static string f_Field4				               = "ROFIELD4";
		public static string f_RowState			               = "ROROWSTATE";

		/// <summary>
		/// Equals the 11 keys above, f_Id through f_RowState, but as a literal that does not follow
		/// edits to them.
		/// </summary>
		public static int NUMBER_OF_ROLE_PARAMETERS = 11;

		public static string SERVLET_ADD_ROLE = "AddRole";
		public static string SERVLET_GET_ROLE_DETAILS     = "GetRoleDetails";
		public static string SERVLET_LIST_ROLES  = "ListRole";

	}
}
