// Stand-in for Infragistics.Win.UltraWinGrid: the layout, band, column, row and cell model of the grid.
// Bands come from the bound table and its DataSet relations (a child band per relation); the designer's
// band and column settings are matched by key. Rows read and write the bound DataRows.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    public enum AutoFitStyle { None, ResizeAllColumns, ExtendLastColumn }
    public enum Activation { AllowEdit, ActivateOnly, NoEdit, Disabled }
    public enum SortIndicator { Default, None, Ascending, Descending, Disabled }
    public enum SelectType { Default, None, Single, Extended, SingleAutoDrag, ExtendedAutoDrag }
    public enum RowLayoutSizing { Default, None, Horizontal, Vertical, Both }
    public enum FilterComparisionOperator { Equals, NotEquals, LessThan, LessThanOrEqualTo, GreaterThan, GreaterThanOrEqualTo, Like, Match, NotLike, DoesNotMatch, StartsWith, DoesNotStartWith, EndsWith, DoesNotEndWith, Contains, DoesNotContain, Custom }
    public enum FilterLogicalOperator { And, Or }
    public enum AllowColMoving { Default, NotAllowed, WithinGroup, WithinBand }
    public enum AllowColSwapping { Default, NotAllowed, WithinGroup, WithinBand }
    public enum ViewStyle { SingleBand, MultiBand }
    public enum ScrollStyle { Default, Deferred, Immediate }
    public enum ScrollBounds { ScrollToLastItem, ScrollToFill }
    public enum RowFilterAction { Default, HideFilteredOutRows, DisableFilteredOutRows, AppearancesOnly }
    public enum HeaderClickAction { Default, Select, SortSingle, SortMulti, ExternalSortSingle, ExternalSortMulti }
    public enum FixedRowSortOrder { Default, Sorted, FixOrder }
    public enum EmptyRowStyle { AlignWithDataRows, ExtendFirstCell, ExtendRowSelector, HideRowSelector, PrefixWithEmptyCell }
    public enum CellClickAction { Default, Edit, RowSelect, CellSelect, EditAndSelectText }
    public enum SiblingRow { First, Last, Next, Previous }
    public enum GridRowType { DataRow, GroupByRow }
    public enum CardScrollbars { Default, None, Horizontal, Vertical }
    public enum UltraComboStyle { DropDown, DropDownList }
    /// <summary>Grid actions; the stand-in's PerformAction finishes the pending cell edit for any of them.</summary>
    public enum UltraGridAction { ExitEditMode, EnterEditMode, CommitRow, UndoCell, UndoRow, NextRow, PrevRow, FirstRowInGrid, LastRowInGrid, ToggleCheckbox }

    public class GroupByBox
    {
        public Appearance Appearance { get; set; } = new Appearance();
        public Appearance BandLabelAppearance { get; set; } = new Appearance();
        public Appearance PromptAppearance { get; set; } = new Appearance();
        public UIElementBorderStyle BorderStyle { get; set; }
        public bool Hidden { get; set; } = true;
    }

    public class EmptyRowSettings
    {
        public EmptyRowStyle Style { get; set; }
        public bool ShowEmptyRows { get; set; }
    }

    public class CardSettings
    {
        public bool AutoFit { get; set; }
        public bool AllowLabelSizing { get; set; } = true;
        public bool ShowCaption { get; set; } = true;
        public CardScrollbars CardScrollbars { get; set; }
    }

    /// <summary>Settings shared by the bands of a layout (or one band); the appearances are made on first use.</summary>
    public class UltraGridOverride
    {
        private readonly Dictionary<string, Appearance> appearances = new Dictionary<string, Appearance>();
        private Appearance Get(string n) { if (!appearances.TryGetValue(n, out var a)) appearances[n] = a = new Appearance(); return a; }
        private void Set(string n, Appearance a) => appearances[n] = a;
        /// <summary>
        /// Of these appearances, the grid reads only HeaderAppearance, for the caption column of
        /// card view. In Infragistics every one of them styles its part of the grid.
        /// </summary>
        public Appearance ActiveCellAppearance { get => Get("ac"); set => Set("ac", value); }
        public Appearance ActiveRowAppearance { get => Get("ar"); set => Set("ar", value); }
        public Appearance CardAreaAppearance { get => Get("ca"); set => Set("ca", value); }
        public Appearance CellAppearance { get => Get("c"); set => Set("c", value); }
        public Appearance GroupByRowAppearance { get => Get("g"); set => Set("g", value); }
        public Appearance HeaderAppearance { get => Get("h"); set => Set("h", value); }
        public Appearance RowAppearance { get => Get("r"); set => Set("r", value); }
        public Appearance TemplateAddRowAppearance { get => Get("t"); set => Set("t", value); }
        /// <summary>
        /// Of the settings from here down, the grid reads only RowFilterAction and RowSelectors;
        /// the rest are only stored. Infragistics applies each of them to the grid's behaviour or
        /// look.
        /// </summary>
        public AllowColMoving AllowColMoving { get; set; }
        public AllowColSwapping AllowColSwapping { get; set; }
        public RowLayoutSizing AllowRowLayoutCellSizing { get; set; }
        public RowLayoutSizing AllowRowLayoutLabelSizing { get; set; }
        public UIElementBorderStyle BorderStyleCell { get; set; }
        public UIElementBorderStyle BorderStyleRow { get; set; }
        public UIElementBorderStyle BorderStyleCardArea { get; set; }
        public CellClickAction CellClickAction { get; set; }
        public int CellPadding { get; set; }
        public FixedRowSortOrder FixedRowSortOrder { get; set; }
        public HeaderClickAction HeaderClickAction { get; set; }
        public HeaderStyle HeaderStyle { get; set; }
        public RowFilterAction RowFilterAction { get; set; }
        public DefaultableBoolean RowSelectors { get; set; }
        public SelectType SelectTypeCell { get; set; }
        public SelectType SelectTypeCol { get; set; }
        public SelectType SelectTypeRow { get; set; }
    }

    /// <summary>The designer's bands; the root band stands as band 0 until the grid is bound.</summary>
    public class BandsSerializer
    {
        private readonly UltraGridLayout layout;
        internal BandsSerializer(UltraGridLayout layout) { this.layout = layout; }
        internal readonly List<UltraGridBand> Bands = new List<UltraGridBand>();
        public void Add(UltraGridBand band)
        {
            Bands.Add(band);
            if (band.ParentIndex < 0 && layout.Bands.Count == 0) { band.Attach(layout, 0, null, null); layout.Bands.List.Add(band); }
        }
    }

    public class BandsCollection : IEnumerable
    {
        internal readonly List<UltraGridBand> List = new List<UltraGridBand>();
        public int Count => List.Count;
        public UltraGridBand this[int index] => List[index];
        public UltraGridBand this[string key] => List.Find(b => string.Equals(b.Key, key, StringComparison.OrdinalIgnoreCase)) ?? throw new ArgumentException("Key not found: " + key);
        public IEnumerator GetEnumerator() => List.GetEnumerator();
    }

    /// <summary>The grid's display layout: its bands and the settings the designer gives it.</summary>
    public class UltraGridLayout
    {
        internal UltraGridLayout(Control grid) { Grid = grid; BandsSerializer = new BandsSerializer(this); }
        internal event EventHandler Changed;
        internal void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
        private ViewStyle viewStyle = ViewStyle.MultiBand;
        public Control Grid { get; }
        /// <summary>
        /// Appearance, BorderStyle, EmptyRowSettings, GroupByBox, the scroll regions and the scroll
        /// settings are only stored here. The grid reads just AutoFitStyle, CaptionVisible,
        /// ViewStyle, Bands and Override, while Infragistics applies all of them.
        /// </summary>
        public Appearance Appearance { get; set; } = new Appearance();
        public AutoFitStyle AutoFitStyle { get; set; }
        public BandsCollection Bands { get; } = new BandsCollection();
        public BandsSerializer BandsSerializer { get; }
        public UIElementBorderStyle BorderStyle { get; set; }
        public DefaultableBoolean CaptionVisible { get; set; }
        public EmptyRowSettings EmptyRowSettings { get; } = new EmptyRowSettings();
        public GroupByBox GroupByBox { get; } = new GroupByBox();
        public int MaxColScrollRegions { get; set; }
        public int MaxRowScrollRegions { get; set; }
        public UltraGridOverride Override { get; } = new UltraGridOverride();
        public ScrollBounds ScrollBounds { get; set; }
        public ScrollStyle ScrollStyle { get; set; }
        public ViewStyle ViewStyle { get => viewStyle; set { viewStyle = value; OnChanged(); } }

        /// <summary>Makes band 0 from the view's table (designer settings of the root band kept) and a child band per relation.</summary>
        internal void BuildBands(DataView view)
        {
            Bands.List.Clear();
            if (view?.Table == null) return;
            var root = BandsSerializer.Bands.Find(b => b.ParentIndex < 0) ?? new UltraGridBand(view.Table.TableName, -1);
            AddBand(root, view.Table, null, new HashSet<DataTable>());
        }

        private void AddBand(UltraGridBand band, DataTable table, DataRelation relation, HashSet<DataTable> seen)
        {
            band.Attach(this, Bands.Count, table, relation);
            Bands.List.Add(band);
            seen.Add(table);
            foreach (DataRelation rel in table.ChildRelations)
            {
                if (seen.Contains(rel.ChildTable)) continue;
                var child = BandsSerializer.Bands.Find(b => b.ParentIndex >= 0 && string.Equals(b.Key, rel.RelationName, StringComparison.OrdinalIgnoreCase)) ?? new UltraGridBand(rel.RelationName, band.Index);
                child.ParentBand = band;
                band.ChildBandList.Add(child);
                AddBand(child, rel.ChildTable, rel, seen);
            }
        }
    }

    public class ColumnsCollection : IEnumerable
    {
        internal readonly List<UltraGridColumn> List = new List<UltraGridColumn>();
        private readonly UltraGridBand band;
        internal ColumnsCollection(UltraGridBand band) { this.band = band; }
        public int Count => List.Count;
        public UltraGridColumn this[int index] => List[index];
        public UltraGridColumn this[string key] => Find(key) ?? throw new ArgumentException("Key not found: " + key, nameof(key));
        public bool Exists(string key) => Find(key) != null;
        internal UltraGridColumn Find(string key) => List.Find(c => string.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase));
        public void AddRange(object[] columns) { foreach (UltraGridColumn c in columns) { c.Band = band; List.Add(c); } }
        public IEnumerator GetEnumerator() => List.GetEnumerator();
    }

    public class RowLayoutColumnInfo
    {
        public int OriginX { get; set; }
        public int OriginY { get; set; }
        public int SpanX { get; set; }
        public int SpanY { get; set; }
        public Size PreferredCellSize { get; set; }
        public Size PreferredLabelSize { get; set; }
    }

    public class ColumnHeader
    {
        private string caption; private readonly UltraGridColumn column; private Appearance appearance;
        internal ColumnHeader(UltraGridColumn column) { this.column = column; }
        public UltraGridColumn Column => column;
        public string Caption { get => caption ?? column.Key; set { caption = value; column.OnChanged(); } }
        public Appearance Appearance
        {
            get { if (appearance == null) Appearance = new Appearance(); return appearance; }
            set { if (appearance != null) appearance.Changed -= Changed; appearance = value; if (value != null) value.Changed += Changed; column.OnChanged(); }
        }
        private void Changed(object s, EventArgs e) => column.OnChanged();
        internal bool HasAppearance => appearance != null;
        public EmbeddableEditorBase Editor { get; set; }
        public int VisiblePosition { get; set; } = -1;
        public bool Enabled { get; set; } = true;
        public TextOrientationInfo TextOrientation { get; set; }
    }

    public class UltraGridColumn
    {
        private bool hidden; private Appearance cellAppearance;
        public UltraGridColumn(string key) { Key = key; Header = new ColumnHeader(this); }
        public string Key { get; }
        public UltraGridBand Band { get; internal set; }
        public UltraGridLayout Layout => Band?.Layout;
        public int Index => Band == null ? -1 : Band.Columns.List.IndexOf(this);
        public ColumnHeader Header { get; }
        public bool Hidden { get => hidden; set { hidden = value; OnChanged(); } }
        /// <summary>
        /// Setting Width, MinWidth or CellActivation raises no layout change, unlike Hidden or
        /// Header.Caption. A bound grid therefore shows the new value only after its next full
        /// rebuild, whereas an Infragistics column updates at once.
        /// </summary>
        public int Width { get; set; }
        public int MinWidth { get; set; }
        /// <summary>
        /// Only stored: Rebuild applies Width and MinWidth but never caps the width. In
        /// Infragistics, MaxWidth limits how wide the column can be sized.
        /// </summary>
        public int MaxWidth { get; set; }
        public string Format { get; set; }
        public Appearance CellAppearance { get { if (cellAppearance == null) cellAppearance = new Appearance(); return cellAppearance; } set => cellAppearance = value; }
        internal bool HasCellAppearance => cellAppearance != null;
        public Activation CellActivation { get; set; }
        /// <summary>
        /// AllowGroupBy, AutoCompleteMode, SortIndicator and RowLayoutColumnInfo are only stored.
        /// The grid never groups, sorts or lays out cells by them, as Infragistics does; for
        /// example, setting SortIndicator there sorts the rows.
        /// </summary>
        public DefaultableBoolean AllowGroupBy { get; set; }
        public AutoCompleteMode AutoCompleteMode { get; set; }
        public SortIndicator SortIndicator { get; set; }
        public RowLayoutColumnInfo RowLayoutColumnInfo { get; } = new RowLayoutColumnInfo();
        public Type DataType => DataColumn?.DataType ?? typeof(object);
        internal DataColumn DataColumn;
        internal void OnChanged() => Layout?.OnChanged();
    }

    public class FilterCondition
    {
        public FilterCondition(FilterComparisionOperator comparisionOperator, object compareValue) { ComparisionOperator = comparisionOperator; CompareValue = compareValue; }
        public FilterComparisionOperator ComparisionOperator { get; }
        public object CompareValue { get; }

        public bool MeetsCriteria(object value)
        {
            string a = value == null || value is DBNull ? "" : Convert.ToString(value, CultureInfo.CurrentCulture), b = Convert.ToString(CompareValue, CultureInfo.CurrentCulture) ?? "";
            var ci = StringComparison.CurrentCultureIgnoreCase;
            int Compare()
            {
                if (double.TryParse(a, out var x) && double.TryParse(b, out var y)) return x.CompareTo(y);
                return string.Compare(a, b, ci);
            }
            bool Like() => Regex.IsMatch(a, "^" + Regex.Escape(b).Replace("\\*", ".*").Replace("\\?", ".") + "$", RegexOptions.IgnoreCase);
            switch (ComparisionOperator)
            {
                case FilterComparisionOperator.Equals: return Compare() == 0;
                case FilterComparisionOperator.NotEquals: return Compare() != 0;
                case FilterComparisionOperator.LessThan: return Compare() < 0;
                case FilterComparisionOperator.LessThanOrEqualTo: return Compare() <= 0;
                case FilterComparisionOperator.GreaterThan: return Compare() > 0;
                case FilterComparisionOperator.GreaterThanOrEqualTo: return Compare() >= 0;
                case FilterComparisionOperator.Like: return Like();
                case FilterComparisionOperator.NotLike: return !Like();
                case FilterComparisionOperator.Match: return Regex.IsMatch(a, b, RegexOptions.IgnoreCase);
                case FilterComparisionOperator.DoesNotMatch: return !Regex.IsMatch(a, b, RegexOptions.IgnoreCase);
                case FilterComparisionOperator.StartsWith: return a.StartsWith(b, ci);
                case FilterComparisionOperator.DoesNotStartWith: return !a.StartsWith(b, ci);
                case FilterComparisionOperator.EndsWith: return a.EndsWith(b, ci);
                case FilterComparisionOperator.DoesNotEndWith: return !a.EndsWith(b, ci);
                case FilterComparisionOperator.Contains: return a.IndexOf(b, ci) >= 0;
                case FilterComparisionOperator.DoesNotContain: return a.IndexOf(b, ci) < 0;
                default: return true;
            }
        }
    }

    public class FilterConditionsCollection : IEnumerable
    {
        internal readonly List<FilterCondition> List = new List<FilterCondition>();
        private readonly ColumnFilter owner;
        internal FilterConditionsCollection(ColumnFilter owner) { this.owner = owner; }
        public int Count => List.Count;
        public FilterCondition this[int index] => List[index];
        public FilterCondition Add(FilterComparisionOperator comparisionOperator, object compareValue)
        {
            var c = new FilterCondition(comparisionOperator, compareValue); List.Add(c); owner.Band.Layout?.OnChanged(); return c;
        }
        public void Clear() { List.Clear(); owner.Band.Layout?.OnChanged(); }
        public IEnumerator GetEnumerator() => List.GetEnumerator();
    }

    public class ColumnFilter
    {
        internal ColumnFilter(UltraGridBand band, string key) { Band = band; Key = key; FilterConditions = new FilterConditionsCollection(this); }
        internal UltraGridBand Band { get; }
        internal string Key { get; }
        public UltraGridColumn Column => Band.Columns.Find(Key);
        public FilterConditionsCollection FilterConditions { get; }
        public FilterLogicalOperator LogicalOperator { get; set; }
        public void ClearFilterConditions() => FilterConditions.Clear();

        internal bool Passes(UltraGridRow row)
        {
            if (FilterConditions.Count == 0 || Column == null) return true;
            var value = row.Cells[Key].Value;
            bool any = false, all = true;
            foreach (FilterCondition c in FilterConditions.List) { bool m = c.MeetsCriteria(value); any |= m; all &= m; }
            return LogicalOperator == FilterLogicalOperator.Or ? any : all;
        }
    }

    public class ColumnFiltersCollection : IEnumerable
    {
        internal readonly List<ColumnFilter> List = new List<ColumnFilter>();
        private readonly UltraGridBand band;
        internal ColumnFiltersCollection(UltraGridBand band) { this.band = band; }
        public ColumnFilter this[string key]
        {
            get
            {
                var f = List.Find(x => string.Equals(x.Key, key, StringComparison.OrdinalIgnoreCase));
                if (f == null) { if (band.Columns.Count > 0 && !band.Columns.Exists(key)) throw new ArgumentException("Key not found: " + key); List.Add(f = new ColumnFilter(band, key)); }
                return f;
            }
        }
        public void ClearAllFilters() { foreach (var f in List) f.FilterConditions.List.Clear(); band.Layout?.OnChanged(); }
        public IEnumerator GetEnumerator() => List.GetEnumerator();
    }

    public class UltraGridBand
    {
        internal readonly List<UltraGridBand> ChildBandList = new List<UltraGridBand>();
        private readonly Dictionary<object, UltraGridRow> rowCache = new Dictionary<object, UltraGridRow>();
        public UltraGridBand(string key, int parentIndex) { Key = key; ParentIndex = parentIndex; Columns = new ColumnsCollection(this); ColumnFilters = new ColumnFiltersCollection(this); }
        internal int ParentIndex { get; }
        public string Key { get; private set; }
        public int Index { get; private set; }
        public UltraGridLayout Layout { get; private set; }
        public UltraGridBand ParentBand { get; internal set; }
        public ColumnsCollection Columns { get; }
        public ColumnFiltersCollection ColumnFilters { get; }
        public UltraGridOverride Override { get; } = new UltraGridOverride();
        public CardSettings CardSettings { get; } = new CardSettings();
        private bool cardView;
        public bool CardView { get => cardView; set { cardView = value; Layout?.OnChanged(); } }
        /// <summary>
        /// Only stored: Rebuild still shows this band's rows under an expanded parent row. In
        /// Infragistics a hidden band is not shown.
        /// </summary>
        public bool Hidden { get; set; }
        internal DataRelation Relation { get; private set; }
        internal DataTable Table { get; private set; }

        /// <summary>Binds the band to a table: a column per data column, reusing the designer's column of that key.</summary>
        internal void Attach(UltraGridLayout layout, int index, DataTable table, DataRelation relation)
        {
            Layout = layout; Index = index; Table = table; Relation = relation; ChildBandList.Clear(); rowCache.Clear();
            if (table == null) return;
            if (Key == null) Key = table.TableName;
            var designed = new List<UltraGridColumn>(Columns.List);
            Columns.List.Clear();
            foreach (DataColumn dc in table.Columns)
            {
                var c = designed.Find(x => string.Equals(x.Key, dc.ColumnName, StringComparison.OrdinalIgnoreCase)) ?? new UltraGridColumn(dc.ColumnName);
                c.DataColumn = dc; c.Band = this; Columns.List.Add(c);
            }
        }

        /// <summary>The row object of a list item, the same object each time the item is met.</summary>
        internal UltraGridRow RowFor(object listObject)
        {
            object key = listObject is DataRowView drv ? drv.Row : listObject;
            if (!rowCache.TryGetValue(key, out var row)) rowCache[key] = row = new UltraGridRow(this);
            row.ListObject = listObject;
            return row;
        }

        /// <summary>Forgets the row objects of rows no longer in their table.</summary>
        internal void PruneRows()
        {
            var gone = new List<object>();
            foreach (var k in rowCache.Keys) if (k is DataRow r && (r.RowState == DataRowState.Detached || r.RowState == DataRowState.Deleted)) gone.Add(k);
            foreach (var k in gone) rowCache.Remove(k);
        }

        internal RowFilterAction FilterAction =>
            Override.RowFilterAction != RowFilterAction.Default ? Override.RowFilterAction : Layout?.Override.RowFilterAction ?? RowFilterAction.Default;

        /// <summary>Every row of this band in the grid (band 0: the grid's rows; a child band: the rows under each parent row).</summary>
        public IEnumerable GetRowEnumerator(GridRowType rowType)
        {
            var result = new List<UltraGridRow>();
            if (Layout?.Grid is UltraGrid g) Collect(g.Rows, result);
            return result;
        }

        private void Collect(RowsCollection rows, List<UltraGridRow> result)
        {
            foreach (UltraGridRow r in rows)
            {
                if (r.Band == this) result.Add(r);
                else if (r.ChildBands != null) foreach (UltraGridChildBand cb in r.ChildBands) Collect(cb.Rows, result);
            }
        }
    }

    public class RowsCollection : IEnumerable
    {
        internal readonly List<UltraGridRow> List = new List<UltraGridRow>();
        internal RowsCollection(UltraGridBand band) { Band = band; }
        public UltraGridBand Band { get; internal set; }
        public int Count => List.Count;
        public UltraGridRow this[int index] => List[index];
        public IEnumerator GetEnumerator() => List.GetEnumerator();

        /// <summary>Refills the collection from a list of bound items (a DataView, or a child view).</summary>
        internal void Fill(UltraGridBand band, IList items)
        {
            Band = band;
            foreach (var r in List) r.ParentCollection = null;
            List.Clear();
            if (band == null || items == null) return;
            foreach (var item in items)
            {
                if (item is DataRowView drv && (drv.Row.RowState == DataRowState.Deleted || drv.Row.RowState == DataRowState.Detached)) continue;
                var row = band.RowFor(item);
                row.ParentCollection = this;
                List.Add(row);
            }
        }
    }

    public class UltraGridChildBand
    {
        private readonly UltraGridRow parent;
        internal UltraGridChildBand(UltraGridRow parent, UltraGridBand band) { this.parent = parent; Band = band; Rows = new RowsCollection(band); }
        public UltraGridBand Band { get; }
        public string Key => Band.Key;
        public UltraGridRow ParentRow => parent;
        /// <summary>The related rows of the parent row, read from the relation each time.</summary>
        public RowsCollection Rows
        {
            get
            {
                IList items = parent.ListObject is DataRowView drv && Band.Relation != null && drv.Row.RowState != DataRowState.Detached && drv.Row.RowState != DataRowState.Deleted
                    ? drv.CreateChildView(Band.Relation) : null;
                rowsField.Fill(Band, items);
                foreach (var r in rowsField.List) r.ParentRow = parent;
                return rowsField;
            }
            private set => rowsField = value;
        }
        private RowsCollection rowsField;
    }

    public class ChildBandsCollection : IEnumerable
    {
        internal readonly List<UltraGridChildBand> List = new List<UltraGridChildBand>();
        public int Count => List.Count;
        public UltraGridChildBand this[int index] => List[index];
        public IEnumerator GetEnumerator() => List.GetEnumerator();
    }

    public class CellsCollection : IEnumerable
    {
        private readonly UltraGridRow row;
        private readonly Dictionary<UltraGridColumn, UltraGridCell> cells = new Dictionary<UltraGridColumn, UltraGridCell>();
        internal CellsCollection(UltraGridRow row) { this.row = row; }
        public int Count => row.Band.Columns.Count;
        public UltraGridCell this[string key] => this[row.Band.Columns[key]];
        public UltraGridCell this[int index] => this[row.Band.Columns[index]];
        public UltraGridCell this[UltraGridColumn column]
        {
            get { if (!cells.TryGetValue(column, out var c)) cells[column] = c = new UltraGridCell(row, column); return c; }
        }
        public IEnumerator GetEnumerator() { foreach (UltraGridColumn c in row.Band.Columns) yield return this[c]; }
    }

    public class UltraGridRow
    {
        private ChildBandsCollection childBands;
        internal UltraGridRow(UltraGridBand band) { Band = band; Cells = new CellsCollection(this); }
        public UltraGridBand Band { get; }
        public CellsCollection Cells { get; }
        public object ListObject { get; internal set; }
        public UltraGridRow ParentRow { get; internal set; }
        public RowsCollection ParentCollection { get; internal set; }
        public int Index => ParentCollection == null ? -1 : ParentCollection.List.IndexOf(this);
        public bool Expanded { get; set; }
        public bool Hidden { get; set; }

        /// <summary>A child band per relation of the row's table; Nothing when the band has none.</summary>
        public ChildBandsCollection ChildBands
        {
            get
            {
                if (Band.ChildBandList.Count == 0) return null;
                if (childBands == null)
                {
                    childBands = new ChildBandsCollection();
                    foreach (var b in Band.ChildBandList) childBands.List.Add(new UltraGridChildBand(this, b));
                }
                return childBands;
            }
        }

        public bool IsFilteredOut
        {
            get { foreach (ColumnFilter f in Band.ColumnFilters.List) if (!f.Passes(this)) return true; return false; }
        }

        public UltraGridRow GetSibling(SiblingRow sibling) => GetSibling(sibling, false);
        public UltraGridRow GetSibling(SiblingRow sibling, bool spanBands) => GetSibling(sibling, spanBands, false);
        public UltraGridRow GetSibling(SiblingRow sibling, bool spanBands, bool ignoreHiddenRows)
        {
            var list = ParentCollection?.List;
            if (list == null || list.Count == 0) return null;
            int i = list.IndexOf(this);
            int step = sibling == SiblingRow.Previous || sibling == SiblingRow.Last ? -1 : 1;
            i = sibling == SiblingRow.First ? 0 : sibling == SiblingRow.Last ? list.Count - 1 : i + step;
            while (i >= 0 && i < list.Count)
            {
                if (!ignoreHiddenRows || !(list[i].Hidden || list[i].IsFilteredOut)) return list[i] == this ? null : list[i];
                i += sibling == SiblingRow.First ? 1 : step;
            }
            return null;
        }
        public bool HasNextSibling() => HasNextSibling(false);
        public bool HasNextSibling(bool spanBands) => GetSibling(SiblingRow.Next, spanBands) != null;
        public bool HasPrevSibling() => HasPrevSibling(false);
        public bool HasPrevSibling(bool spanBands) => GetSibling(SiblingRow.Previous, spanBands) != null;

        /// <summary>Commits a pending edit of the row's data item.</summary>
        public bool Update()
        {
            if (ListObject is IEditableObject e) e.EndEdit();
            return true;
        }
    }

    public class UltraGridCell
    {
        internal UltraGridCell(UltraGridRow row, UltraGridColumn column) { Row = row; Column = column; }
        public UltraGridRow Row { get; }
        public UltraGridColumn Column { get; }
        public UltraGridBand Band => Row.Band;
        public Appearance Appearance { get; set; } = new Appearance();
        /// <summary>
        /// Only stored: the grid styles and locks cells by their column alone. In Infragistics a
        /// cell's own Appearance and Activation override the column's for that cell.
        /// </summary>
        public Activation Activation { get; set; }

        public object Value
        {
            get
            {
                if (Row.ListObject is DataRowView drv)
                {
                    var r = drv.Row;
                    if (r.RowState == DataRowState.Deleted || r.RowState == DataRowState.Detached || !r.Table.Columns.Contains(Column.Key)) return null;
                    return drv[Column.Key];
                }
                return Row.ListObject == null ? null : TypeDescriptor.GetProperties(Row.ListObject)[Column.Key]?.GetValue(Row.ListObject);
            }
            set => SetValue(value, false);
        }

        /// <summary>The cell's value converted to text (the column's Format applies to the display only).</summary>
        public string Text
        {
            get { var v = Value; return v == null || v is DBNull ? "" : Convert.ToString(v, CultureInfo.CurrentCulture); }
        }

        /// <summary>The text shown in the grid: the value formatted with the column's Format.</summary>
        internal string DisplayText
        {
            get
            {
                var v = Value;
                if (!string.IsNullOrEmpty(Column.Format) && v is IFormattable f) return f.ToString(Column.Format, CultureInfo.CurrentCulture);
                return Text;
            }
        }

        internal void SetValue(object value, bool byUser)
        {
            if (Row.ListObject is DataRowView drv)
            {
                var dc = drv.Row.Table.Columns[Column.Key];
                if (dc == null) throw new ArgumentException("Key not found: " + Column.Key);
                object v;
                if (value == null || value is DBNull || (value is string s && s.Trim() == "" && dc.DataType != typeof(string))) v = DBNull.Value;
                else if (dc.DataType == typeof(string)) v = Convert.ToString(value, CultureInfo.CurrentCulture);
                else if (dc.DataType == typeof(bool) && value is string b) v = b == "Y" || b == "-1" || bool.Parse(b);
                else v = Convert.ChangeType(value, dc.DataType, CultureInfo.CurrentCulture);
                if (drv.IsEdit || drv.IsNew) drv[Column.Key] = v; else drv.Row[dc] = v;
            }
            else TypeDescriptor.GetProperties(Row.ListObject)[Column.Key]?.SetValue(Row.ListObject, value);
            if (Row.Band.Layout?.Grid is UltraGrid g) g.OnCellUpdated(this, byUser);
        }
    }

    public class InitializeLayoutEventArgs : EventArgs { public InitializeLayoutEventArgs(UltraGridLayout layout) { Layout = layout; } public UltraGridLayout Layout { get; } }
    public class CellEventArgs : EventArgs { public CellEventArgs(UltraGridCell cell) { Cell = cell; } public UltraGridCell Cell { get; } }
    public class ClickCellEventArgs : EventArgs { public ClickCellEventArgs(UltraGridCell cell) { Cell = cell; } public UltraGridCell Cell { get; } }
    public delegate void InitializeLayoutEventHandler(object sender, InitializeLayoutEventArgs e);
    public delegate void CellEventHandler(object sender, CellEventArgs e);
    public delegate void ClickCellEventHandler(object sender, ClickCellEventArgs e);
}
