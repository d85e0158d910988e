/*
 * Collects fixed text used by the web part of the program: path fragments for the web app,
 * servlets, pages, scripts and images, the names of two attributes, access type codes, the display
 * titles of screens and reports, and the request names for security records. All values are public
 * static fields, not readonly, so any code can reassign them at run time. The empty constructor
 * adds nothing, since no member belongs to an instance. String and string name the same type, so
 * mixing the two makes no difference.
 */
using System;

namespace Constants
{
	/// <summary> 
	/// DESCRIPTION		 :	All the static Security data defined in this class.
	/// </summary>
	public class SecurityConstants
	{
	  public SecurityConstants()
	  {
	  }
		/// <summary>
		/// Each path starts with a slash. JSPTOSERVLETPATH, SERVLETTOJSPPATH, SCRIPTPATH and
		/// IMAGEPATH also end with one, so appending a bare name needs no extra separator; for
		/// example, /servlet/ plus AddSecurity gives /servlet/AddSecurity.
		/// </summary>
		public static String WEBAPPPATH = "/webapp/intranet";
		public static String ATTRIBUTEUSERPREFERENCEBEAN = "UserPreferenceBean";
		public static String ATTRIBUTEUSERDETAILBEAN = "UserDetailBean";
		public static String JSPTOSERVLETPATH = "/servlet/";
		public static String SERVLETTOJSPPATH = "/jsp/security/";
		public static String SESSIONTIMEOUTJSPPATH = "/jsp/security/loginpg.jsp";
		public static String SCRIPTPATH = "/scripts/";
		public static String IMAGEPATH = "/images/";
		/// <summary>
		/// Access holds a single space, distinct from the codes below, V for view and CE for change
		/// and edit.
		/// </summary>
		public static string Access = " ";
		public static string Access_ViewType = "V";
		public static string Access_ChangeEditType = "CE";			
		/// <summary>
		/// These are display titles of screens, reports and actions; code that compares against
		/// them must match spacing and case exactly.
		/// </summary>
		public static string Short_List_Applications = "Short List Applications";
		public static string Final_Application_Receipt = "Final Application Receipt";
		public static string Document_Status = "Document Status";
		public static string Application_Fee_Receipt = "Application Fee Receipt";
		public static string Presentation_Attendance_Status = "Presentation Attendance Status";
		public static string Preliminary_Interview_Results = "Preliminary Interview Results";
		public static string Field_Investigation_Results = "Field Investigation Results";
		public static string Final_Interview_Results = "Final Interview Results";
		public static string HO_Evaluation = "HO Evaluation";
		public static string Assign_Suitable_Location = "Assign Suitable Location";
		public static string Land_Allotment = "Land Allotment";
		public static string Maintain_Land_Type_Details = "Maintain Land Type Details";
		public static string Letter_of_Intent_Issuance = "Letter of Intent Issuance";
		public static string Franchisee_Agreement = "Franchisee Agreement";
		public static string Assign_RO_Codes_to_Applications = "Assign RO Codes to Applications";
		public static string Prima_Facie_Suitability_Desktop = "Prima Facie Suitability - Desktop";
		public static string Prima_Facie_Field_Visit = "Prima Facie Field Visit";
		public static string LTS_Submission_Status = "LTS Submission Status";
		public static string LTS_Approval_Status = "LTS Approval Status";
		public static string Land_Evaluation_Results = "Land Evaluation Results";
		public static string Maintain_Reference_Cases = "Maintain Reference Codes";
		public static string Maintain_Users = "Maintain Users";
		public static string Maintain_User_State_Mapping = "Maintain User State Mapping";
		public static string Maintain_Master_Plan_Sheet = "Maintain Master Plan Sheet";
		public static string Maintain_Reference_Codes = "Maintain Reference Codes";
		public static string State_wise_Applications_Received = "State wise Applications Received";
		public static string State_wise_District_wise_Applications_Received = "State wise District wise Applications Received";
		public static string Date_wise_Applications_Received = "Date wise Applications Received";
		public static string Date_wise_Applications_Received_for_States = "Date wise Applications Received for States";
		public static string Date_wise_Applications_Received_for_States_Districts = "Date wise Applications Received for States / Districts";
		public static string Applications_with_Land_Offered = "Applications with Land Offered";
		public static string Short_listing_Criteria_Definition_Tool = "Short listing Criteria Definition Tool";
		public static string Call_Center_Report = "Call_Center Report";
		public static string Master_Plan_Sheet_Export = "Master Plan Sheet Export";
		public static string Process_Tracking_Data_Export = "Process Tracking Data Export";
		public static string Change_Password = "Change Password";
		public static string Logout = "Logout";	
		/// <summary>
		/// Servlet request names for security records, with no leading slash.
		/// </summary>
		public static string SERVLET_NAME_ADD_SECURITY = "AddSecurity"; 
		public static string SERVLET_NAME_EDIT_SECURITY = "EditSecurity"; 
		public static string SERVLET_NAME_PRE_EDIT_SECURITY = "PreEditSecurity"; 
		public static string SERVLET_NAME_LIST_SECURITY         = "ListSecurity";	
		public static string SERVLET_NAME_SEARCH_SECURITY       = "SecuritiesSearch";	
		public static string SERVLET_NAME_GET_SECURITY_DETAIL   = "GetSecurityDetail";	

	  /// <summary>
	  /// A literal count, not derived from anything in this class.
	  /// </summary>
	  public static int NUMBER_OF_SECURITY_PARAMETERS = 18;
	}
}
