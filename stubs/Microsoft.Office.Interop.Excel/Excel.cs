// Stand-in for the Excel interop assembly (Excel is a host program that is not here): the
// application type that the COM object is cast to, the file format that SaveAs is given, and the
// worksheet function that the option aid calls, computed here.
using System;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    /// <summary>The Excel application; the callers reach its members late bound, or create it with New.</summary>
    [ComImport, Guid("000208D5-0000-0000-C000-000000000046"), CoClass(typeof(ApplicationClass))]
    public interface Application
    {
        WorksheetFunction WorksheetFunction { get; }
    }

    public class ApplicationClass : Application
    {
        public WorksheetFunction WorksheetFunction { get; } = new WorksheetFunction();
    }

    public class WorksheetFunction
    {
        /// <summary>The normal distribution of x with the mean and standard deviation given: its
        /// cumulative probability when cumulative is true, otherwise its density.</summary>
        public double NormDist(double x, double mean, double standardDev, bool cumulative)
        {
            double z = (x - mean) / standardDev;
            if (!cumulative) return Math.Exp(-z * z / 2) / (standardDev * Math.Sqrt(2 * Math.PI));
            return 0.5 * (1 + Erf(z / Math.Sqrt(2)));
        }

        // Abramowitz and Stegun 7.1.26, good to 1.5e-7.
        private static double Erf(double x)
        {
            double t = 1 / (1 + 0.3275911 * Math.Abs(x));
            double y = 1 - ((((1.061405429 * t - 1.453152027) * t + 1.421413741) * t - 0.284496736) * t + 0.254829592) * t * Math.Exp(-x * x);
            return x < 0 ? -y : y;
        }
    }

    public enum XlFileFormat
    {
        xlOpenXMLWorkbook = 51
    }
}
