// Stand-in for Excel (a host program that is not here): the members of its object model that the
// list export reaches late bound. Cells keep their values; a workbook becomes a CSV file named after
// its window caption in the temporary folder when the application is made visible.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;

namespace Excel
{
    [ProgId("Excel.Application")]
    public class Application
    {
        private bool mblnVisible;

        public Workbooks Workbooks { get; } = new Workbooks();
        public bool UserControl { get; set; }

        /// <summary>
        /// Showing the application writes each workbook to a CSV file in the temporary folder
        /// instead of showing a window as Excel does; setting it to false writes nothing.
        /// </summary>
        public bool Visible
        {
            get { return mblnVisible; }
            set
            {
                mblnVisible = value;
                if (value)
                    foreach (Workbook lobjBook in Workbooks.Items)
                        lobjBook.Write();
            }
        }
    }

    public class Workbooks
    {
        internal readonly List<Workbook> Items = new List<Workbook>();

        public Workbook Add()
        {
            Workbook lobjBook = new Workbook("Book" + (Items.Count + 1));
            Items.Add(lobjBook);
            return lobjBook;
        }
    }

    public class Workbook
    {
        private readonly Window mobjWindow = new Window();
        private readonly Worksheet mobjSheet = new Worksheet();

        internal Workbook(string pstrName)
        {
            mobjWindow.Caption = pstrName;
        }

        public bool Saved { get; set; }

        /// <summary>
        /// The index is ignored: each workbook has one window and one sheet here, so any index
        /// returns them, where Excel looks the index up and fails on one out of range.
        /// </summary>
        public Window Windows(int pintIndex) { return mobjWindow; }
        public Worksheet Worksheets(int pintIndex) { return mobjSheet; }

        internal void Write()
        {
            File.WriteAllText(Path.Combine(Path.GetTempPath(), mobjWindow.Caption + ".csv"), mobjSheet.ToCsv());
        }
    }

    public class Window
    {
        public string Caption { get; set; }
    }

    public class Worksheet
    {
        internal readonly SortedDictionary<int, SortedDictionary<int, object>> Cells_ = new SortedDictionary<int, SortedDictionary<int, object>>();
        internal readonly Dictionary<string, Font> Fonts = new Dictionary<string, Font>();

        public Range Cells(int pintRow, int pintColumn) { return new Range(this, pintRow, pintColumn); }
        public Range Rows(int pintRow) { return new Range(this, pintRow, 0); }
        public Range Columns(int pintColumn) { return new Range(this, 0, pintColumn); }
        public Range UsedRange { get { return new Range(this, 0, 0); } }
        public Range Range(Range pobjFirst, Range pobjLast) { return pobjFirst.Through(pobjLast); }

        internal void DeleteColumn(int pintColumn, int pintFirstRow = int.MinValue, int pintLastRow = int.MaxValue)
        {
            foreach (SortedDictionary<int, object> lobjRow in Cells_.Where(r => r.Key >= pintFirstRow && r.Key <= pintLastRow).Select(r => r.Value))
            {
                SortedDictionary<int, object> lobjShifted = new SortedDictionary<int, object>();
                foreach (KeyValuePair<int, object> lobjCell in lobjRow)
                    if (lobjCell.Key != pintColumn)
                        lobjShifted.Add(lobjCell.Key > pintColumn ? lobjCell.Key - 1 : lobjCell.Key, lobjCell.Value);
                lobjRow.Clear();
                foreach (KeyValuePair<int, object> lobjCell in lobjShifted) lobjRow.Add(lobjCell.Key, lobjCell.Value);
            }
        }

        internal string ToCsv()
        {
            StringBuilder lobjText = new StringBuilder();
            int lintLastRow = Cells_.Count == 0 ? 0 : Cells_.Keys.Max();
            int lintLastColumn = Cells_.Values.Where(r => r.Count > 0).Select(r => r.Keys.Max()).DefaultIfEmpty(0).Max();
            for (int lintRow = 1; lintRow <= lintLastRow; lintRow++)
            {
                SortedDictionary<int, object> lobjRow;
                Cells_.TryGetValue(lintRow, out lobjRow);
                string[] larrValues = new string[lintLastColumn];
                for (int lintColumn = 1; lintColumn <= lintLastColumn; lintColumn++)
                {
                    object lobjValue = null;
                    if (lobjRow != null) lobjRow.TryGetValue(lintColumn, out lobjValue);
                    larrValues[lintColumn - 1] = Quote(Convert.ToString(lobjValue));
                }
                lobjText.AppendLine(string.Join(",", larrValues));
            }
            return lobjText.ToString();
        }

        private static string Quote(string pstrValue)
        {
            if (pstrValue.IndexOfAny(new[] { ',', '"', '\r', '\n' }) < 0) return pstrValue;
            return "\"" + pstrValue.Replace("\"", "\"\"") + "\"";
        }
    }

    /// <summary>A cell (row and column), a whole row (column 0), a whole column (row 0), the used range (both 0)
    /// or the cells of one column from a row to a last row.</summary>
    public class Range
    {
        private readonly Worksheet mobjSheet;
        private readonly int mintRow;
        private readonly int mintColumn;
        private readonly int mintLastRow;

        internal Range(Worksheet pobjSheet, int pintRow, int pintColumn, int pintLastRow = -1)
        {
            mobjSheet = pobjSheet;
            mintRow = pintRow;
            mintColumn = pintColumn;
            mintLastRow = pintLastRow < 0 ? pintRow : pintLastRow;
        }

        internal Range Through(Range pobjLast) { return new Range(mobjSheet, mintRow, mintColumn, pobjLast.mintRow); }

        public object Value
        {
            get
            {
                SortedDictionary<int, object> lobjRow;
                object lobjValue = null;
                if (mobjSheet.Cells_.TryGetValue(mintRow, out lobjRow)) lobjRow.TryGetValue(mintColumn, out lobjValue);
                return lobjValue;
            }
            set
            {
                SortedDictionary<int, object> lobjRow;
                if (!mobjSheet.Cells_.TryGetValue(mintRow, out lobjRow))
                    mobjSheet.Cells_.Add(mintRow, lobjRow = new SortedDictionary<int, object>());
                lobjRow[mintColumn] = value;
            }
        }

        public object NumberFormat { get; set; }
        public Interior Interior { get; } = new Interior();
        /// <summary>
        /// Returns the range itself, not its whole column as in Excel, so Delete on a single cell's
        /// EntireColumn removes nothing here.
        /// </summary>
        public Range EntireColumn { get { return this; } }

        public Font Font
        {
            get
            {
                string lstrKey = mintRow + "," + mintColumn;
                Font lobjFont;
                if (!mobjSheet.Fonts.TryGetValue(lstrKey, out lobjFont)) mobjSheet.Fonts.Add(lstrKey, lobjFont = new Font());
                return lobjFont;
            }
        }

        /// <summary>
        /// Both do nothing here, where Excel selects the range and fits the column widths.
        /// </summary>
        public void Select() { }
        public void Autofit() { }

        /// <summary>
        /// Only a whole-column range is deleted; Excel also deletes whole rows and single cells,
        /// which are ignored here.
        /// </summary>
        public void Delete()
        {
            if (mintRow == 0 && mintColumn > 0) mobjSheet.DeleteColumn(mintColumn);
        }

        // The export shifts only to the left (xlShiftToLeft): the range's cells go, the rest of their rows moves left.
        public void Delete(object pobjShift) { mobjSheet.DeleteColumn(mintColumn, mintRow, mintLastRow); }
    }

    public class Font
    {
        public object Bold { get; set; }
        public object Underline { get; set; }
        public object Size { get; set; }
        public object Color { get; set; }
        public object Name { get; set; }
    }

    public class Interior
    {
        public object Color { get; set; }
    }
}
