// Stand-in for the Excel interop assembly (Excel is a host program that is not here): the
// application type that the COM object is cast to, and the file format that SaveAs is given.
namespace Microsoft.Office.Interop.Excel
{
    /// <summary>The Excel application; the callers reach its members late bound.</summary>
    public interface Application
    {
    }

    public enum XlFileFormat
    {
        xlOpenXMLWorkbook = 51
    }
}
