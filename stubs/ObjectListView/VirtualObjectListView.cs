// Stand-in for the ObjectListView library's virtual lists (namespace FasTradeListview, as the code
// names it): the model objects are kept in a list, filtered and sorted, and shown through a
// virtual-mode ListView whose visible rows are cached.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace FasTradeListview
{
    public class VirtualObjectListView : ObjectListView
    {
        private readonly List<object> mObjects = new List<object>();
        private List<object> mShown = new List<object>();
        private readonly List<object> mChecked = new List<object>();
        private TextMatchFilter[] mFilters = new TextMatchFilter[0];
        private OLVColumn mSortColumn;
        private SortOrder mSortOrder = SortOrder.None;

        /// <summary>The rows built for the visible range, from IndexOfFirstCachedItem on.</summary>
        protected List<OLVListItem> myListViewItemHash = new List<OLVListItem>();
        protected int IndexOfFirstCachedItem { get; set; }
        protected int CacheLength { get; set; }
        protected int lastRetrieveVirtualItemIndex = -1;
        protected OLVListItem lastRetrieveVirtualItem;

        public VirtualObjectListView()
        {
            VirtualMode = true;
            VirtualListDataSource = new FastObjectListDataSource(this);
        }

        public FastObjectListDataSource VirtualListDataSource { get; private set; }
        public bool IsTotalIncluded { get; set; }
        public bool ISScrolling { get; protected set; }
        public bool IsFiltering { get { return mFilters.Any(f => f != null) || ColumnFilters().Any(); } }
        public Hashtable ColumnIndexCollection { get; } = new Hashtable();
        public IEnumerable Objects { get { return mObjects; } }
        public IList FilteredObjects { get { return mShown; } }
        public IList CheckedObjects { get { return mChecked; } }

        public IList SelectedObjects
        {
            get { return SelectedIndices.Cast<int>().Where(i => i < mShown.Count).Select(i => mShown[i]).ToList(); }
        }

        /// <summary>Whether the header's filter row is on; switching it applies the filters again.</summary>
        public bool Filtered
        {
            get { return mFiltered; }
            set { mFiltered = value; BuildList(false); }
        }
        private bool mFiltered;

        /// <summary>Milliseconds the filter row waits after typing before it filters; kept for the forms.</summary>
        public int setTimeOut { get; set; }

        /// <summary>The window the forms send header messages to (the filter row's edit box is the list's own here).</summary>
        public IntPtr handleForTab { get { return Handle; } }

        /// <summary>The row at a shown index, or null past the end.</summary>
        public OLVListItem GetItem(int index) { return index >= 0 && index < mShown.Count ? MakeListViewItem(index) : null; }

        public int GetItemCount() { return mShown.Count; }
        public int GetFullListCount() { return mObjects.Count; }
        public object GetModelObject(int index) { return index >= 0 && index < mShown.Count ? mShown[index] : null; }
        public object GetModelObjectNew(int index) { return index >= 0 && index < mObjects.Count ? mObjects[index] : null; }

        public void SetObjects(IEnumerable objects)
        {
            mObjects.Clear();
            mChecked.Clear();
            if (objects != null) mObjects.AddRange(objects.Cast<object>());
            BuildList(false);
        }

        /// <summary>Adds the model as the first row, shown as the others are (filter, sort, count).</summary>
        public void AddObject(object model) { mObjects.Insert(0, model); BuildList(true); }

        public void RemoveObjectAt(int index)
        {
            object model = GetModelObject(index);
            mObjects.Remove(model);
            mChecked.Remove(model);
            mShown.RemoveAt(index);
            VirtualListSize = mShown.Count;
        }

        public void ClearObjects() { SetObjects(null); }

        /// <summary>The rows; clearing them empties the list, where a virtual ListView's own collection refuses.</summary>
        public new ListViewItemCollection Items { get { return mItems ?? (mItems = new VirtualItemCollection(this)); } }
        private ListViewItemCollection mItems;

        private class VirtualItemCollection : ListViewItemCollection
        {
            private readonly VirtualObjectListView mOwner;
            public VirtualItemCollection(VirtualObjectListView owner) : base(owner) { mOwner = owner; }
            public override void Clear() { mOwner.ClearObjects(); }
        }

        /// <summary>Empties the list and drops its columns; a virtual list has no items of its own to clear.</summary>
        public new void Clear() { ClearObjects(); Columns.Clear(); }

        public void CheckObject(object model) { if (!mChecked.Contains(model)) mChecked.Add(model); RedrawModel(model); }
        public void UncheckObject(object model) { mChecked.Remove(model); RedrawModel(model); }
        public void ToggleCheckObject(object model) { if (mChecked.Contains(model)) UncheckObject(model); else CheckObject(model); }

        /// <summary>The shown indices of the checked rows; a virtual ListView keeps no checked items of its own.</summary>
        public new List<int> CheckedIndices { get { return mChecked.Select(m => mShown.IndexOf(m)).Where(i => i >= 0).ToList(); } }

        /// <summary>A click on a row's check box checks or unchecks its model.</summary>
        protected override void OnItemCheck(ItemCheckEventArgs ice)
        {
            base.OnItemCheck(ice);
            if (ice.NewValue == CheckState.Checked) CheckObject(GetModelObject(ice.Index)); else UncheckObject(GetModelObject(ice.Index));
        }

        private void RedrawModel(object model)
        {
            int index = mShown.IndexOf(model);
            if (index < 0) return;
            ClearCache();
            RedrawItems(index, index, false);
        }

        public void UpdateColumnFiltering(TextMatchFilter[] filters)
        {
            mFilters = filters ?? new TextMatchFilter[0];
            BuildList(false);
        }

        public void ResetColumnFiltering()
        {
            foreach (var column in Columns.OfType<OLVColumn>()) column.ValuesChosenForFiltering = new ArrayList();
            UpdateColumnFiltering(null);
        }

        private IEnumerable<OLVColumn> ColumnFilters()
        {
            return Columns.OfType<OLVColumn>().Where(c => c.ValuesChosenForFiltering != null && c.ValuesChosenForFiltering.Count > 0);
        }

        /// <summary>True when the model passes every text filter and every column's chosen values.</summary>
        internal bool PassesFilter(object model)
        {
            if (!UseFiltering) return true;
            if (mFilters.Any(f => f != null && !f.Filter(model))) return false;
            return ColumnFilters().All(c => c.ValuesChosenForFiltering.Cast<object>()
                .Any(v => string.Equals(Convert.ToString(v), c.GetStringValue(model), StringComparison.CurrentCultureIgnoreCase)));
        }

        public override void Sort(ColumnHeader column, SortOrder order)
        {
            mSortColumn = column as OLVColumn;
            mSortOrder = order;
            BuildList(true);
        }

        protected override void OnColumnClick(ColumnClickEventArgs e)
        {
            base.OnColumnClick(e);
            var column = Columns[e.Column];
            Sort(column, column == mSortColumn && mSortOrder == SortOrder.Ascending ? SortOrder.Descending : SortOrder.Ascending);
        }

        /// <summary>Filters and sorts the objects into the shown rows and redraws the list.</summary>
        public void BuildList(bool shouldPreserveState = true)
        {
            int oldCount = mShown.Count;
            IEnumerable<object> shown = mObjects.Where(PassesFilter);
            if (mSortColumn != null && mSortOrder != SortOrder.None)
            {
                Func<object, object> key = m => mSortColumn.GetValue(m);
                var comparer = Comparer<object>.Create(CompareValues);
                shown = mSortOrder == SortOrder.Ascending ? shown.OrderBy(key, comparer) : shown.OrderByDescending(key, comparer);
            }
            mShown = shown.ToList();
            ClearCache();
            // Mono cannot size a column to the rest of an empty virtual list (width -2): an empty list is a plain one.
            if (mShown.Count == 0) { VirtualListSize = 0; VirtualMode = false; }
            else { VirtualMode = true; VirtualListSize = mShown.Count; }
            Invalidate();
            if (oldCount != mShown.Count) OnItemsChanged(new ItemsChangedEventArgs(oldCount, mShown.Count));
        }

        private static int CompareValues(object a, object b)
        {
            if (a is IComparable && a.GetType() == (b == null ? null : b.GetType())) return ((IComparable)a).CompareTo(b);
            return string.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCultureIgnoreCase);
        }

        public void InitializeCache() { ClearCache(); }

        /// <summary>Forgets the last row the list handed out, so the next request builds it again.</summary>
        public void ClearCachedInfo() { lastRetrieveVirtualItemIndex = -1; lastRetrieveVirtualItem = null; }

        public void ClearCache()
        {
            lock (myListViewItemHash) myListViewItemHash.Clear();
            IndexOfFirstCachedItem = 0;
            CacheLength = 0;
            lastRetrieveVirtualItemIndex = -1;
            lastRetrieveVirtualItem = null;
        }

        public OLVListItem MakeListViewItem(int index) { return MakeListViewItem(GetModelObject(index)); }
        public OLVListItem MakeListViewItemNew(int index) { return MakeListViewItem(index); }

        /// <summary>Builds the row of a model: one cell per column, in column order, coloured by its form's colour rules.</summary>
        public OLVListItem MakeListViewItem(object model)
        {
            var item = new OLVListItem(model);
            var columns = Columns.Cast<ColumnHeader>().ToList();
            item.Text = columns.Count > 0 && columns[0] is OLVColumn ? ((OLVColumn)columns[0]).GetStringValue(model) : "";
            for (int i = 1; i < columns.Count; i++)
                item.SubItems.Add(columns[i] is OLVColumn ? ((OLVColumn)columns[i]).GetStringValue(model) : "");
            item.Checked = mChecked.Contains(model);
            ApplyColorRules(item);
            return item;
        }

        /// <summary>With colours on, each rule of the list's form (ListColorController.GetInfo) whose column's text
        /// meets its condition gives the row its colours and font; of several, the lowest priority number wins.</summary>
        private void ApplyColorRules(OLVListItem item)
        {
            Form form = FindForm();
            if (!UseColor || ListColorController == null || form == null) return;
            var rules = ((dynamic)ListColorController).GetInfo(form.Name) as IEnumerable;
            if (rules == null) return;
            foreach (dynamic rule in rules.Cast<object>().OrderByDescending(r => (int)((dynamic)r).Priority))
            {
                string name = ((string)rule.ColumnIdentifier ?? "").Trim();
                var column = Columns.Cast<ColumnHeader>().FirstOrDefault(c => string.Equals(c.Text.Trim(), name, StringComparison.OrdinalIgnoreCase));
                if (column == null || !Meets(item.SubItems[column.Index].Text, (string)rule.ComparisonCondition, (string)rule.CompareValue ?? "")) continue;
                item.BackColor = rule.BackColor;
                item.ForeColor = rule.ForeColor;
                if (rule.Font != null) item.Font = rule.Font;
            }
        }

        /// <summary>"=" matches text alike but for case and blanks; the others compare numbers, a blank cell as 0.</summary>
        private static bool Meets(string text, string condition, string value)
        {
            if (condition == "=") return string.Equals(text.Trim(), value.Trim(), StringComparison.OrdinalIgnoreCase);
            decimal left, right;
            if (!decimal.TryParse(text.Trim().Length == 0 ? "0" : text, out left) || !decimal.TryParse(value, out right)) return false;
            switch (condition)
            {
                case ">": return left > right;
                case "<": return left < right;
                case ">=": return left >= right;
                case "<=": return left <= right;
                default: return false;
            }
        }

        protected override void OnCacheVirtualItems(CacheVirtualItemsEventArgs e)
        {
            base.OnCacheVirtualItems(e);
            lock (myListViewItemHash)
            {
                myListViewItemHash.Clear();
                IndexOfFirstCachedItem = e.StartIndex;
                CacheLength = e.EndIndex - e.StartIndex;
                for (int i = e.StartIndex; i <= e.EndIndex && i < mShown.Count; i++) myListViewItemHash.Add(MakeListViewItem(i));
            }
        }

        protected override void OnRetrieveVirtualItem(RetrieveVirtualItemEventArgs e)
        {
            OLVListItem item = null;
            int slot = e.ItemIndex - IndexOfFirstCachedItem;
            lock (myListViewItemHash)
                if (slot >= 0 && slot < myListViewItemHash.Count && myListViewItemHash[slot].RowObject == GetModelObject(e.ItemIndex)) item = myListViewItemHash[slot];
            e.Item = item ?? MakeListViewItem(e.ItemIndex);
            // Only a row served from the cache is the last one retrieved: the list refreshes it through its cache slot.
            if (item == null) return;
            lastRetrieveVirtualItemIndex = e.ItemIndex;
            lastRetrieveVirtualItem = item;
        }

        /// <summary>A search of the list (FindItemWithText): the first shown row from the start whose text in a column starts with the text.</summary>
        protected override void OnSearchForVirtualItem(SearchForVirtualItemEventArgs e)
        {
            base.OnSearchForVirtualItem(e);
            var found = Columns.OfType<OLVColumn>().Take(e.IncludeSubItemsInSearch ? Columns.Count : 1).Select(c => FindMatchInRange(e.Text, e.StartIndex, mShown.Count - 1, c)).Where(i => i >= 0);
            if (found.Any()) e.Index = found.Min();
        }

        /// <summary>Index of the first shown row from first to last whose text in the column starts with the text, else -1.</summary>
        public int FindMatchInRange(string text, int first, int last, OLVColumn column)
        {
            return FindMatchsInRange(text, first, last, column).DefaultIfEmpty(-1).First();
        }

        public int[] FindMatchsInRange(string text, int first, int last, OLVColumn column) { return Matches(mShown, text, first, last, column); }

        /// <summary>As FindMatchInRange, over every object, filtered out or not.</summary>
        public int FindMatchInRangeNew(string text, int first, int last, OLVColumn column)
        {
            return FindMatchsInRangeNew(text, first, last, column).DefaultIfEmpty(-1).First();
        }

        public int[] FindMatchsInRangeNew(string text, int first, int last, OLVColumn column) { return Matches(mObjects, text, first, last, column); }

        private static int[] Matches(List<object> rows, string text, int first, int last, OLVColumn column)
        {
            var found = new List<int>();
            for (int i = Math.Max(first, 0); i <= last && i < rows.Count; i++)
                if (column.GetStringValue(rows[i]).StartsWith(text ?? "", StringComparison.CurrentCultureIgnoreCase)) found.Add(i);
            return found.ToArray();
        }
    }

    public class FastObjectListView : VirtualObjectListView
    {
    }

    /// <summary>The source of a virtual list's rows; CheckFilter tells whether a model would be shown.</summary>
    public class FastObjectListDataSource
    {
        private readonly VirtualObjectListView mList;

        public FastObjectListDataSource(VirtualObjectListView list) { mList = list; }

        public bool CheckFilter(object model) { return mList.PassesFilter(model); }
    }
}
