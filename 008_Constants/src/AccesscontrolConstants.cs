/*
 * Holds the string names shared by the access-control pages: a relative web-app path, script and
 * style folders, request parameter names, page attribute names, and route paths for actions,
 * roles, right limits and their logs, user actions and user roles. Every member is a public static
 * field rather than a const. Callers therefore read each value from this class at run time instead
 * of having it copied into their own build. Any assignment to a field is seen by every later
 * reader.
 */
using System;

namespace Constants
{
	public class AccesscontrolConstants
	{
		/// <summary>
		/// The constructor does nothing; every member is static, so code reads the names through
		/// the class and an instance carries no state of its own.
		/// </summary>
		public AccesscontrolConstants()
		{
			
		}
		
		/// <summary>
		/// The path starts with "..", so it resolves relative to whatever location it is combined
		/// with rather than to a fixed root.
		/// </summary>
		public static string WEBAPPPATH = "../ppfp";
		/// <summary>
		/// JSPATH and CSSPATH hold the same folder but are separate fields, so changing one leaves
		/// the other at the old value.
		/// </summary>
		public static string JSPATH="/accesscontrol/scripts";
		public static string CSSPATH="/accesscontrol/scripts";

		//Query String Parameters 
		public static string PARAMROWCOUNT = "rowcount";

		//jsp variables
		public static string PARAMUSERACTIONID="useractionid";
		
		/* Jsp attributes*/
		public static string ATTRIBUTEUSERACTIONBEAN="useractionbean";
		public static string ATTRIBUTEUSERACTIONS="useractions";

		/// <summary>
		/// Each value is the literal parameter name, so renaming a value changes the name used
		/// everywhere this field is read.
		/// </summary>
		public static string PARAMUSERACTIONCUSID="useractioncusid";
		public static string PARAMUSERACTIONCACID="useractioncacid";

		/// <summary>
		/// Names for one entity come as a set: a parameter for the record id, an attribute for one
		/// bean and a plural attribute for a collection. The user-action group above follows it
		/// (useractionid, useractionbean, useractions), and so do the role, role-action,
		/// right-limit-log, right-limit, action and user-role groups.
		/// </summary>
		public static string PARAMROLEID="roleid";
		public static string ATTRIBUTEROLEBEAN ="rolebean";
		public static string ATTRIBUTEROLES ="roles";

		public static string PARAMROLENAME = "rolename";

		public static string PARAMROLEACTIONID="roleactionid";
		public static string ATTRIBUTEROLEACTIONBEAN="roleactionbean";
		public static string ATTRIBUTEROLEACTIONS="roleactions";

		public static string PARAMRIGHTLIMITLOGID="rightlimitlogid";
		public static string ATTRIBUTERIGHTLIMITLOGBEAN="rightlimitlogbean";
		public static string ATTRIBUTERIGHTLIMITLOGS="rightlimitlogs";
		
		public static string PARAMRIGHTLIMITID="rightlimitid";
		public static string ATTRIBUTERIGHTLIMITBEAN="rightlimitbean";
		public static string ATTRIBUTERIGHTLIMITS="rightlimits";

		public static string ATTRIBUTEACTIONBEAN="actionbean";
		public static string ATTRIBUTEACTIONS="actions";
		public static string PARAMACTIONID="actionid";
		public static string PARAMACTIONNAME="actionname";
		public static string PARAMACTIONTYPE="actiontype";
		public static string PARAMACTIONCREATEDAT="actioncreatedat";
	
		public static string PARAMPROFILENAME="profilename";

		public static string PARAMUSERADDROLES="useraddroles";
		public static string PARAMUSERDELETEROLES="userdeleteroles";

		public static string PARAMUSERROLEID="userroleid";
		public static string ATTRIBUTEUSERROLEBEAN="userrolebean";
		public static string ATTRIBUTEUSERROLES="userroles";
		
		public static string PARAMUSERROLEUSID="userroleusid";
		public static string PARAMUSERROLEROID="userroleroid";
		
		/// <summary>
		/// These four parameters share the prefix useractionuac and differ only in their suffix.
		/// </summary>
		public static string PARAMUSERACTIONUACID="useractionuacid";
		public static string PARAMUSERACTIONUACUSID="useractionuacusid";
		public static string PARAMUSERACTIONUACACID="useractionuacacid";
		public static string PARAMUSERACTIONUACGRANT="useractionuacgrant";

		public static string PARAMTRADINGRIGHTPERMISSIONS="tradingrightpermissions";		
		
		//URL mappings
		public static string URL_ADD_ACTION = "/AddAction";
		/// <summary>
		/// Add, Delete, List, PreAdd and View each have one route per entity, seven in all. Edit
		/// and PreEdit also add a plural route for each entity, fourteen each. Every route begins
		/// with a slash and has no trailing slash.
		/// </summary>
		public static string URL_ADD_RIGHT_LIMIT = "/AddRightLimit";
		public static string URL_ADD_RIGHT_LIMIT_LOG = "/AddRightLimitLog";
		public static string URL_ADD_ROLE = "/AddRole";
		public static string URL_ADD_ROLE_ACTION = "/AddRoleAction";
		public static string URL_ADD_USER_ACTION = "/AddUserAction";
		public static string URL_ADD_USER_ROLE = "/AddUserRole";
		
		public static string URL_DELETE_ACTION = "/DeleteAction";
		public static string URL_DELETE_RIGHT_LIMIT = "/DeleteRightLimit";
		public static string URL_DELETE_RIGHT_LIMIT_LOG = "/DeleteRightLimitLog";
		public static string URL_DELETE_ROLE = "/DeleteRole";
		public static string URL_DELETE_ROLE_ACTION = "/DeleteRoleAction";
		public static string URL_DELETE_USER_ACTION = "/DeleteUserAction";
		public static string URL_DELETE_USER_ROLE = "/DeleteUserRole";
		
		public static string URL_EDIT_ACTION = "/EditAction";
		/// <summary>
		/// Singular and plural edit routes such as /EditAction and /EditActions are distinct
		/// strings, so each must be referenced by its own field.
		/// </summary>
		public static string URL_EDIT_ACTIONS = "/EditActions";
		public static string URL_EDIT_RIGHT_LIMIT = "/EditRightLimit";
		public static string URL_EDIT_RIGHT_LIMIT_LOG = "/EditRightLimitLog";
		public static string URL_EDIT_RIGHT_LIMIT_LOGS = "/EditRightLimitLogs";
		public static string URL_EDIT_RIGHT_LIMITS = "/EditRightLimits";
		public static string URL_EDIT_ROLE = "/EditRole";
		public static string URL_EDIT_ROLE_ACTION = "/EditRoleAction";
		public static string URL_EDIT_ROLE_ACTIONS = "/EditRoleActions";
		public static string URL_EDIT_ROLES = "/EditRoles";
		public static string URL_EDIT_USER_ACTION = "/EditUserAction";
		public static string URL_EDIT_USER_ACTIONS = "/EditUserActions";
		public static string URL_EDIT_USER_ROLE = "/EditUserRole";
		public static string URL_EDIT_USER_ROLES = "/EditUserRoles";
		
		public static string URL_LIST_ACTION = "/ListAction";
		public static string URL_LIST_RIGHT_LIMIT = "/ListRightLimit";
		public static string URL_LIST_RIGHT_LIMIT_LOG = "/ListRightLimitLog";
		public static string URL_LIST_ROLE = "/ListRole";
		public static string URL_LIST_ROLE_ACTION = "/ListRoleAction";
		public static string URL_LIST_USER_ACTION = "/ListUserAction";
		public static string URL_LIST_USER_ROLE = "/ListUserRole";

		/// <summary>
		/// Each PreAdd route is its Add route with "Pre" in front, e.g. /PreAddRole for /AddRole;
		/// rename both together to keep the pairs in step.
		/// </summary>
		public static string URL_PRE_ADD_ACTION = "/PreAddAction";
		public static string URL_PRE_ADD_RIGHT_LIMIT = "/PreAddRightLimit";
		public static string URL_PRE_ADD_RIGHT_LIMIT_LOG = "/PreAddRightLimitLog";
		public static string URL_PRE_ADD_ROLE = "/PreAddRole";
		public static string URL_PRE_ADD_ROLE_ACTION = "/PreAddRoleAction";
		public static string URL_PRE_ADD_USER_ACTION = "/PreAddUserAction";
		public static string URL_PRE_ADD_USER_ROLE = "/PreAddUserRole";
		
		/// <summary>
		/// The PreEdit set mirrors the Edit set name for name, singular and plural, fourteen
		/// routes.
		/// </summary>
		public static string URL_PRE_EDIT_ACTION = "/PreEditAction";
		public static string URL_PRE_EDIT_ACTIONS = "/PreEditActions";
		public static string URL_PRE_EDIT_RIGHT_LIMIT = "/PreEditRightLimit";
		public static string URL_PRE_EDIT_RIGHT_LIMIT_LOG = "/PreEditRightLimitLog";
		public static string URL_PRE_EDIT_RIGHT_LIMIT_LOGS = "/PreEditRightLimitLogs";
		public static string URL_PRE_EDIT_RIGHT_LIMITS = "/PreEditRightLimits";
		public static string URL_PRE_EDIT_ROLE = "/PreEditRole";
		public static string URL_PRE_EDIT_ROLE_ACTION = "/PreEditRoleAction";
		public static string URL_PRE_EDIT_ROLE_ACTIONS = "/PreEditRoleActions";
		public static string URL_PRE_EDIT_ROLES = "/PreEditRoles";
		public static string URL_PRE_EDIT_USER_ACTION = "/PreEditUserAction";
		public static string URL_PRE_EDIT_USER_ACTIONS = "/PreEditUserActions";
		public static string URL_PRE_EDIT_USER_ROLE = "/PreEditUserRole";
		public static string URL_PRE_EDIT_USER_ROLES = "/PreEditUserRoles";

		/// <summary>
		/// The seven View routes match the List routes entity for entity.
		/// </summary>
		public static string URL_VIEW_ACTION = "/ViewAction";
		public static string URL_VIEW_RIGHT_LIMIT = "/ViewRightLimit";
		public static string URL_VIEW_RIGHT_LIMIT_LOG = "/ViewRightLimitLog";
		public static string URL_VIEW_ROLE = "/ViewRole";
		public static string URL_VIEW_ROLE_ACTION = "/ViewRoleAction";
		public static string URL_VIEW_USER_ACTION = "/ViewUserAction";
		public static string URL_VIEW_USER_ROLE = "/ViewUserRole";
	}
}
