/*
 * Holds the request names for adding, editing, pre-editing and deleting a rights limit record, its
 * two key strings and a parameter count, all as writable static fields.
 */
namespace Constants
{
	/// <summary> 
	/// DESCRIPTION		:	RightsLimits Bean class.	 
	/// </summary>
	public class RightsLimits
	{
		public static int NUMBER_OF_RIGHTSLIMITS_PARAMETERS = 37;

		public static string SERVLET_NAME_ADD_RIGHTSLIMITS             ="AddRightLimit";
		public static string SERVLET_NAME_EDIT_RIGHTSLIMITS            ="EditRightLimit";
		public static string SERVLET_NAME_PREEDIT_RIGHTSLIMITS          ="PreEditRightLimit";
		public static string SERVLET_NAME_DELETE_RIGHTSLIMITS          ="DeleteRightLimit";

		public static string RLID                     ="RLID";
		public static string RL_PERMISSIONS                     ="RLPermissions";

	}
}
