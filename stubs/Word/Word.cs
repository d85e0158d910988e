// Stand-in for Word (a host program that is not here): the members of its object model that the
// list export reaches late bound. A document is a run of paragraphs and tables; it becomes a text
// file named after the application's caption in the temporary folder when the application is made
// visible, tables as tab-separated rows.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text;

namespace Word
{
    /// <summary>
    /// Typing adds to the last block when it is text, or starts a new block after a table. A new
    /// table is a grid of empty strings that Cell ranges fill by 1-based row and column, and
    /// deleting a column drops that cell from every row. Each time Visible is set true, the file is
    /// overwritten.
    /// </summary>
    [ProgId("Word.Application")]
    public class Application
    {
        private bool mblnVisible;

        public string Caption { get; set; } = "Document";
        public Documents Documents { get; } = new Documents();
        /// <summary>
        /// Unlike Word, which gives the active window's selection, this is the end of the last
        /// document added, and Last throws when no document has been added.
        /// </summary>
        public Selection Selection { get { return new Selection(Documents.Items.Last()); } }

        public bool Visible
        {
            get { return mblnVisible; }
            set
            {
                mblnVisible = value;
                if (value)
                    File.WriteAllText(Path.Combine(Path.GetTempPath(), Caption + ".txt"),
                                      string.Concat(Documents.Items.Select(d => d.ToText())));
            }
        }

        public void Activate() { }
    }

    public class Documents
    {
        internal readonly List<Document> Items = new List<Document>();

        public Document Add()
        {
            Document lobjDocument = new Document();
            Items.Add(lobjDocument);
            return lobjDocument;
        }
    }

    public class Document
    {
        /// <summary>Text (string) and tables (Table), in document order.</summary>
        internal readonly List<object> Blocks = new List<object>();

        public Tables Tables { get { return new Tables(this); } }

        public Range Range(object Start = null, object End = null)
        {
            // Start and End are ignored: unlike Word, this always gives the whole document, never
            // a span.
            return new Range(this, null);
        }

        internal void Type(string pstrText)
        {
            if (Blocks.Count > 0 && Blocks[Blocks.Count - 1] is string)
                Blocks[Blocks.Count - 1] = (string)Blocks[Blocks.Count - 1] + pstrText;
            else
                Blocks.Add(pstrText);
        }

        internal string ToText()
        {
            StringBuilder lobjText = new StringBuilder();
            foreach (object lobjBlock in Blocks)
            {
                Table lobjTable = lobjBlock as Table;
                if (lobjTable == null)
                    lobjText.Append(((string)lobjBlock).Replace("\r\n", "\n").Replace('\r', '\n'));
                else
                    foreach (List<string> lobjRow in lobjTable.Cells_)
                        lobjText.Append(string.Join("\t", lobjRow)).Append('\n');
            }
            return lobjText.ToString();
        }
    }

    public class Selection
    {
        private readonly Document mobjDocument;

        internal Selection(Document pobjDocument)
        {
            mobjDocument = pobjDocument;
        }

        public Font Font { get; } = new Font();
        public Range Range { get { return new Range(mobjDocument, null); } }

        /// <summary>The selection always stands at the end of the document, so moving there changes nothing.</summary>
        public void EndKey(object Unit = null) { }
        public void TypeText(string Text) { mobjDocument.Type(Text); }
        public void TypeParagraph() { mobjDocument.Type("\n"); }
    }

    /// <summary>The whole document (no cell), or the text of one table cell.</summary>
    public class Range
    {
        private readonly Document mobjDocument;
        private readonly Action<string> mobjSetText;

        internal Range(Document pobjDocument, Action<string> pobjSetText)
        {
            mobjDocument = pobjDocument;
            mobjSetText = pobjSetText;
        }

        public int Start { get { return 0; } }
        public int End { get { return 0; } }
        public Font Font { get; } = new Font();

        public string Text
        {
            set { if (mobjSetText != null) mobjSetText(value); }
        }

        public void Delete()
        {
            if (mobjSetText == null) mobjDocument.Blocks.Clear(); else mobjSetText("");
        }
    }

    public class Tables
    {
        private readonly Document mobjDocument;

        internal Tables(Document pobjDocument)
        {
            mobjDocument = pobjDocument;
        }

        /// <summary>The table goes at the end of the document, where the selection stands.</summary>
        public Table Add(Range Range, int NumRows, int NumColumns, object DefaultTableBehavior = null, object AutoFitBehavior = null)
        {
            Table lobjTable = new Table(mobjDocument, NumRows, NumColumns);
            mobjDocument.Blocks.Add(lobjTable);
            return lobjTable;
        }
    }

    public class Table
    {
        private readonly Document mobjDocument;
        internal readonly List<List<string>> Cells_ = new List<List<string>>();

        internal Table(Document pobjDocument, int pintRows, int pintColumns)
        {
            mobjDocument = pobjDocument;
            for (int lintRow = 0; lintRow < pintRows; lintRow++)
                Cells_.Add(Enumerable.Repeat("", pintColumns).ToList());
        }

        public Cell Cell(int Row, int Column)
        {
            return new Cell(new Range(mobjDocument, t => Cells_[Row - 1][Column - 1] = t));
        }

        public Row Rows(int pintIndex) { return new Row(new Range(mobjDocument, null)); }
        public Column Columns(int pintIndex) { return new Column(this, pintIndex); }
    }

    public class Cell
    {
        internal Cell(Range pobjRange) { Range = pobjRange; }
        public Range Range { get; }
    }

    public class Row
    {
        internal Row(Range pobjRange) { Range = pobjRange; }
        public Range Range { get; }
    }

    public class Column
    {
        private readonly Table mobjTable;
        private readonly int mintIndex;

        internal Column(Table pobjTable, int pintIndex)
        {
            mobjTable = pobjTable;
            mintIndex = pintIndex;
        }

        public void Delete()
        {
            foreach (List<string> lobjRow in mobjTable.Cells_) lobjRow.RemoveAt(mintIndex - 1);
        }
    }

    public class Font
    {
        /// <summary>
        /// Font values are only stored; unlike Word, nothing here changes the written text.
        /// </summary>
        public object Name { get; set; }
        public object Size { get; set; }
        public object Bold { get; set; }
        public object Underline { get; set; }
        public object Color { get; set; }
    }
}
