// Stand-in for the ObjectListView library's column, row, group and event types (namespace
// FasTradeListview, as the code names it).
using System;
using System.Collections;
using System.Windows.Forms;

namespace FasTradeListview
{
    /// <summary>A column that shows the field or property AspectName of each model object.</summary>
    public class OLVColumn : ColumnHeader
    {
        public OLVColumn() { }

        public OLVColumn(string title, string aspectName)
        {
            Text = title;
            AspectName = aspectName;
        }

        public string AspectName { get; set; }
        public bool Searchable { get; set; } = true;
        public bool AutoCompleteEditor { get; set; } = true;

        /// <summary>When not empty, only rows whose text in this column is one of these values are shown.</summary>
        public IList ValuesChosenForFiltering { get; set; } = new ArrayList();

        public object GetValue(object model)
        {
            if (model == null || string.IsNullOrEmpty(AspectName)) return null;
            var type = model.GetType();
            var field = type.GetField(AspectName);
            if (field != null) return field.GetValue(model);
            var property = type.GetProperty(AspectName);
            return property == null ? null : property.GetValue(model, null);
        }

        public string GetStringValue(object model)
        {
            object value = GetValue(model);
            return value == null ? "" : value.ToString();
        }
    }

    public class OLVListItem : ListViewItem
    {
        public OLVListItem(object model) { RowObject = model; }

        public object RowObject { get; private set; }

        /// <summary>The cell of one column, or null past the last cell.</summary>
        public ListViewSubItem GetSubItem(int index) { return index >= 0 && index < SubItems.Count ? SubItems[index] : null; }
    }

    public class OLVGroup
    {
        public bool Collapsed { get; set; }
    }

    /// <summary>The text drawn over the list, e.g. when it is empty.</summary>
    public class TextAdornment : RenmeRioListview.TextAdornment
    {
    }

    public delegate void CellEditEventHandler(object sender, CellEditEventArgs e);

    public class CellEditEventArgs : EventArgs
    {
        public CellEditEventArgs(OLVColumn column, OLVListItem item, int subItemIndex, object value)
        {
            Column = column;
            ListViewItem = item;
            SubItemIndex = subItemIndex;
            Value = value;
            NewValue = value;
        }

        public bool Cancel { get; set; }
        public OLVColumn Column { get; private set; }
        public OLVListItem ListViewItem { get; private set; }
        public int SubItemIndex { get; private set; }
        public object Value { get; private set; }
        public object NewValue { get; set; }
    }

    public class ItemsChangedEventArgs : RenmeRioListview.ItemsChangedEventArgs
    {
        public ItemsChangedEventArgs(int oldObjectCount, int newObjectCount) : base(oldObjectCount, newObjectCount) { }
    }

    /// <summary>Keeps rows where the text of a column (or of any searchable column) starts with one of the given texts.</summary>
    public class TextMatchFilter
    {
        private readonly ObjectListView mList;
        private readonly string[] mTexts;

        private TextMatchFilter(ObjectListView list, string[] texts)
        {
            mList = list;
            mTexts = texts;
        }

        public static TextMatchFilter Prefix(ObjectListView list, params string[] texts) { return new TextMatchFilter(list, texts); }

        public bool Filter(object model)
        {
            foreach (ColumnHeader header in mList.Columns)
            {
                var column = header as OLVColumn;
                if (column == null || !column.Searchable) continue;
                string cell = column.GetStringValue(model);
                foreach (string text in mTexts)
                    if (cell.StartsWith(text ?? "", StringComparison.CurrentCultureIgnoreCase)) return true;
            }
            return false;
        }
    }
}

// The same library under the other name some forms give it.
namespace RenmeRioListview
{
    public class TextAdornment
    {
        public string Text { get; set; } = "";
        public System.Drawing.Color TextColor { get; set; } = System.Drawing.Color.DarkBlue;
    }

    public class ItemsChangedEventArgs : System.EventArgs
    {
        public ItemsChangedEventArgs(int oldObjectCount, int newObjectCount)
        {
            OldObjectCount = oldObjectCount;
            NewObjectCount = newObjectCount;
        }

        public int OldObjectCount { get; private set; }
        public int NewObjectCount { get; private set; }
    }
}
