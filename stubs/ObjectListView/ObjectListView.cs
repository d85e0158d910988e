// Stand-in for the ObjectListView control (namespace FasTradeListview, as the code names it): a
// details ListView that edits cells in place and keeps the list-wide colour settings.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace FasTradeListview
{
    public class ObjectListView : ListView
    {
        public enum ColumnSelectBehaviour { None, InlineMenu, Submenu, ModelDialog }

        public enum CellEditActivateMode { None, SingleClick, DoubleClick, F2Only }

        /// <summary>Whether lists colour their rows; set from the user's settings.</summary>
        public static bool UseColor;

        /// <summary>The colour controller (MyColorConfiguration.ColorController) that every list shares.</summary>
        public static object ListColorController;

        public static bool IsChangeColorSetting;

        private TextBox mEditor;
        private CellEditEventArgs mEditing;

        public ObjectListView()
        {
            View = View.Details;
            FullRowSelect = true;
        }

        public ColumnSelectBehaviour SelectColumnsOnRightClickBehaviour { get; set; }
        public bool ShowCommandMenuOnRightClick { get; set; }
        public CellEditActivateMode CellEditActivation { get; set; }
        public bool UseFiltering { get; set; } = true;
        public TextAdornment OverlayText { get; } = new TextAdornment();
        public List<OLVGroup> OLVGroups { get; } = new List<OLVGroup>();

        public List<OLVColumn> ColumnsInDisplayOrder
        {
            get { return Columns.OfType<OLVColumn>().OrderBy(c => c.DisplayIndex).ToList(); }
        }

        public event CellEditEventHandler CellEditStarting;
        public event CellEditEventHandler CellEditValidating;
        public event CellEditEventHandler CellEditFinishing;
        public event EventHandler<ItemsChangedEventArgs> ItemsChanged;
        public event ScrollEventHandler Scroll;

        /// <summary>Sorts the rows by a column; a plain list sorts by the first column's text.</summary>
        public virtual void Sort(ColumnHeader column, SortOrder order) { Sorting = order; }

        protected virtual void OnItemsChanged(ItemsChangedEventArgs e) { ItemsChanged?.Invoke(this, e); }

        protected override void WndProc(ref Message m)
        {
            base.WndProc(ref m);
            const int WM_HSCROLL = 0x114, WM_VSCROLL = 0x115;
            if (m.Msg == WM_VSCROLL || m.Msg == WM_HSCROLL)
                Scroll?.Invoke(this, new ScrollEventArgs((ScrollEventType)((int)m.WParam.ToInt64() & 0xFFFF), 0,
                    m.Msg == WM_VSCROLL ? ScrollOrientation.VerticalScroll : ScrollOrientation.HorizontalScroll));
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            if (CellEditActivation == CellEditActivateMode.DoubleClick) StartCellEdit(e.Location);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (CellEditActivation == CellEditActivateMode.SingleClick) StartCellEdit(e.Location);
        }

        /// <summary>Opens a text box over the clicked cell; CellEditStarting may cancel it.</summary>
        private void StartCellEdit(System.Drawing.Point location)
        {
            var hit = HitTest(location);
            var item = hit.Item as OLVListItem;
            if (item == null || hit.SubItem == null) return;
            int subItemIndex = item.SubItems.IndexOf(hit.SubItem);
            var column = Columns[subItemIndex] as OLVColumn;
            var args = new CellEditEventArgs(column, item, subItemIndex, hit.SubItem.Text);
            CellEditStarting?.Invoke(this, args);
            if (args.Cancel) return;
            mEditing = args;
            mEditor = new TextBox { Bounds = hit.SubItem.Bounds, Text = hit.SubItem.Text };
            mEditor.Leave += (s, ev) => FinishCellEdit(false);
            mEditor.KeyDown += (s, ev) =>
            {
                if (ev.KeyCode == Keys.Enter) FinishCellEdit(false);
                else if (ev.KeyCode == Keys.Escape) FinishCellEdit(true);
            };
            Controls.Add(mEditor);
            mEditor.Focus();
        }

        /// <summary>Validates and writes back the edited text unless the edit is cancelled.</summary>
        private void FinishCellEdit(bool cancel)
        {
            if (mEditor == null) return;
            var args = mEditing;
            var editor = mEditor;
            mEditor = null;
            args.NewValue = editor.Text;
            if (!cancel)
            {
                CellEditValidating?.Invoke(this, args);
                if (args.Cancel)
                {
                    mEditor = editor;
                    return;
                }
            }
            args.Cancel = cancel;
            CellEditFinishing?.Invoke(this, args);
            if (!args.Cancel) args.ListViewItem.SubItems[args.SubItemIndex].Text = Convert.ToString(args.NewValue);
            Controls.Remove(editor);
            editor.Dispose();
            Focus();
        }
    }
}
