/*
 * Static string fields name the SC-prefixed columns of a security record, so other code reads them
 * instead of repeating the literals.
 */
namespace Constants
{
    /// <summary>
    /// Column names of the securities.
    /// </summary>
    public class SecurityBean
    {
        public static string f_Id = "SCID";
        public static string f_Symbol = "SCSymbol";
        public static string f_Series = "SCSeries";
        public static string f_CompanyName = "SCCompanyName";
        public static string f_Permissions = "SCPermissions";
    }
}
