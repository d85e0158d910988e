// Stand-in for the ObjectListView control (namespace FasTradeListview, as the code names it): a
// details ListView that edits cells in place and keeps the list-wide colour settings.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace FasTradeListview
{
    public class ObjectListView : ListView, System.ComponentModel.ISupportInitialize
    {
        // The designers bracket their settings with these; the list applies each setting as it comes.
        public void BeginInit() { }
        public void EndInit() { }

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

        /// <summary>Mono draws the rows in a child window that it makes when the first rows are shown; made on another
        /// thread (a server's answer fills the list there) that window is never painted, so it is made here, on the list's thread.</summary>
        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            var rows = typeof(ListView).GetField("item_control", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance);
            if (rows != null && rows.GetValue(this) is Control rowWindow && !rowWindow.IsHandleCreated) _ = rowWindow.Handle;
        }

        // An owner-drawn list is drawn by the list itself, the plain way here.
        protected override void OnDrawColumnHeader(DrawListViewColumnHeaderEventArgs e) { e.DrawDefault = true; base.OnDrawColumnHeader(e); }
        protected override void OnDrawItem(DrawListViewItemEventArgs e) { e.DrawDefault = true; base.OnDrawItem(e); }
        protected override void OnDrawSubItem(DrawListViewSubItemEventArgs e) { e.DrawDefault = true; base.OnDrawSubItem(e); }

        public ColumnSelectBehaviour SelectColumnsOnRightClickBehaviour { get; set; }
        public bool ShowCommandMenuOnRightClick { get; set; }
        /// <summary>Display settings of the row under the mouse; the stand-in draws rows plainly.</summary>
        public bool UseHotItem { get; set; }
        public bool UseTranslucentHotItem { get; set; }
        public bool ShowImagesOnSubItems { get; set; }
        /// <summary>Whether the colour settings repaint the colour columns; kept for the forms.</summary>
        public bool UpdateColorColumns { get; set; } = true;
        /// <summary>The text typed in the list's search box.</summary>
        public string GetSearchText { get; set; } = "";
        public CellEditActivateMode CellEditActivation { get; set; }
        public bool UseFiltering { get; set; } = true;
        public TextAdornment OverlayText { get; } = new TextAdornment();
        public List<OLVGroup> OLVGroups { get; } = new List<OLVGroup>();

        // Settings the forms' designers give every list; the stand-in keeps them.
        public bool IsCollapsed { get; set; }
        public bool IsSkipOverrideBackColor { get; set; }
        public bool IsSkipOverrideFont { get; set; }
        public bool IsSkipOverrideForeColor { get; set; }

        /// <summary>The text colour; once IsSkipOverrideForeColor is set, the colour settings no longer change it.</summary>
        public override System.Drawing.Color ForeColor
        {
            get { return base.ForeColor; }
            set { if (!IsSkipOverrideForeColor) base.ForeColor = value; }
        }
        public System.Drawing.Font OverriddeFont { get; set; }
        public bool ShowFilterMenuOnRightClick { get; set; }
        public bool SelectAllOnControlA { get; set; }
        public bool SelectColumnsMenuStaysOpen { get; set; }
        public bool SelectColumnsOnRightClick { get; set; }

        /// <summary>The index of the first selected row, -1 when none; setting it selects that row alone.</summary>
        public int SelectedIndex
        {
            get { return SelectedIndices.Count > 0 ? SelectedIndices[0] : -1; }
            set
            {
                SelectedIndices.Clear();
                if (value >= 0 && value < Items.Count) SelectedIndices.Add(value);
            }
        }

        public OLVListItem SelectedItem
        {
            get { return SelectedIndex < 0 ? null : Items[SelectedIndex] as OLVListItem; }
        }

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

        private void StartCellEdit(System.Drawing.Point location)
        {
            var hit = HitTest(location);
            var item = hit.Item as OLVListItem;
            if (item == null || hit.SubItem == null) return;
            EditSubItem(item, item.SubItems.IndexOf(hit.SubItem));
        }

        /// <summary>Opens a text box over a cell; CellEditStarting may cancel it.</summary>
        public virtual void EditSubItem(OLVListItem item, int subItemIndex)
        {
            if (item == null || subItemIndex < 0 || subItemIndex >= item.SubItems.Count) return;
            var hit = new ListViewHitTestInfo(item, item.SubItems[subItemIndex], ListViewHitTestLocations.Label);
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
