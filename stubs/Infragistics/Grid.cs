// Stand-in for Infragistics.Win.UltraWinGrid.UltraGrid and UltraCombo. The grid binds to a DataSet (with
// DataMember), DataTable, DataView or BindingSource, keeps the row model of GridModel.cs, and shows it in
// a DataGridView: band 0 rows, each row's child-band rows under it when expanded (row selector +/-),
// filtered-out rows hidden, or a card view (one row per column) when the band asks for it.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    public class UltraGrid : Control, ISupportInitialize
    {
        private readonly GridView view;
        private readonly Label caption;
        private object dataSource; private string dataMember = "";
        private DataView boundView; private readonly List<DataTable> watched = new List<DataTable>();
        private readonly RowsCollection rows = new RowsCollection(null);
        private bool rowsDirty = true, initializing, refreshing, refreshPending, fullPending, inViewEvent, showPending;
        private UltraGridRow activeRow;

        public event InitializeLayoutEventHandler InitializeLayout;
        public event EventHandler AfterRowActivate;
        public event CancelEventHandler BeforeRowDeactivate;
        public event CellEventHandler AfterCellUpdate;
        public event CellEventHandler CellChange;
        public event ClickCellEventHandler ClickCell;

        public UltraGrid()
        {
            DisplayLayout = new UltraGridLayout(this);
            DisplayLayout.Changed += (s, e) => ScheduleRefresh(true);
            view = new GridView
            {
                Dock = DockStyle.Fill, AllowUserToAddRows = false, AllowUserToDeleteRows = false, AllowUserToResizeRows = false,
                MultiSelect = false, SelectionMode = DataGridViewSelectionMode.FullRowSelect, EnableHeadersVisualStyles = false,
                BackgroundColor = SystemColors.Window, RowHeadersWidth = 24, AutoGenerateColumns = false, BorderStyle = System.Windows.Forms.BorderStyle.None,
            };
            caption = new Label { Dock = DockStyle.Top, Height = 20, Visible = false, TextAlign = ContentAlignment.MiddleCenter, BackColor = SystemColors.ActiveCaption, ForeColor = SystemColors.ActiveCaptionText };
            Controls.Add(view); Controls.Add(caption);
            view.CurrentCellChanged += View_CurrentCellChanged;
            view.CellValueChanged += View_CellValueChanged;
            view.CurrentCellDirtyStateChanged += (s, e) => { if (view.CurrentCell is DataGridViewCheckBoxCell) view.CommitEdit(DataGridViewDataErrorContexts.Commit); };
            view.CellClick += View_CellClick;
            view.DataError += (s, e) => { e.ThrowException = false; e.Cancel = false; ScheduleRefresh(false); };
            // A click on a row selector toggles the row's child bands; Mono's DataGridView raises no CellClick there.
            view.MouseClick += (s, e) => { var hit = view.HitTest(e.X, e.Y); if (hit.Type == DataGridViewHitTestType.RowHeader) ToggleChildren(hit.RowIndex); };
            view.MouseUp += (s, e) => OnMouseUp(e);
            view.MouseDown += (s, e) => OnMouseDown(e);
            view.Click += (s, e) => OnClick(e);
            view.DoubleClick += (s, e) => OnDoubleClick(e);
            view.KeyDown += (s, e) => OnKeyDown(e);
            view.LostFocus += (s, e) => OnLostFocus(e);
        }

        public UltraGridLayout DisplayLayout { get; }
        /// <summary>
        /// Only stored: nothing in this stub reads it. In Infragistics it decides whether the
        /// application's style library styles the control.
        /// </summary>
        public bool UseAppStyling { get; set; } = true;

        public object DataSource { get => dataSource; set { dataSource = value; if (!initializing) Bind(); } }
        public string DataMember { get => dataMember; set { dataMember = value ?? ""; if (!initializing && dataSource != null) Bind(); } }

        public override string Text { get => base.Text; set { base.Text = value; caption.Text = value; UpdateCaption(); } }
        private void UpdateCaption() => caption.Visible = !string.IsNullOrEmpty(Text) && DisplayLayout.CaptionVisible != DefaultableBoolean.False;

        /// <summary>The rows of band 0, read again from the bound view after it changes.</summary>
        public RowsCollection Rows
        {
            get
            {
                if (rowsDirty)
                {
                    rowsDirty = false;
                    var band = boundView != null && DisplayLayout.Bands.Count > 0 ? DisplayLayout.Bands[0] : null;
                    band?.PruneRows();
                    rows.Fill(band, boundView);
                    if (activeRow != null && activeRow.ListObject is DataRowView drv && (drv.Row.RowState == DataRowState.Detached || drv.Row.RowState == DataRowState.Deleted)) activeRow = null;
                }
                return rows;
            }
        }

        public UltraGridRow ActiveRow
        {
            get => activeRow;
            set
            {
                if (value == activeRow) return;
                if (activeRow != null)
                {
                    var e = new CancelEventArgs();
                    BeforeRowDeactivate?.Invoke(this, e);
                    if (e.Cancel) { ShowActiveRow(); return; }
                }
                activeRow = value;
                ShowActiveRow();
                AfterRowActivate?.Invoke(this, EventArgs.Empty);
            }
        }

        public UltraGridCell ActiveCell => view.CurrentCell == null ? null : CellAt(view.CurrentCell.RowIndex, view.CurrentCell.ColumnIndex);

        /// <summary>Finishes the pending cell edit (the only grid action the forms perform).</summary>
        public bool PerformAction(UltraGridAction action) { view.EndEdit(); return true; }
        public void UpdateData() { view.EndEdit(); foreach (UltraGridRow r in Rows) r.Update(); }

        internal static DataView ResolveView(object source, string member)
        {
            switch (source)
            {
                case BindingSource bs: return bs.List as DataView;
                case DataSet ds:
                    if (string.IsNullOrEmpty(member)) return ds.Tables.Count > 0 ? ds.Tables[0].DefaultView : null;
                    return ds.Tables[member.Split('.')[0]]?.DefaultView;
                case DataTable t: return t.DefaultView;
                case DataView v: return v;
                case IListSource ls: return ls.GetList() as DataView;
                default: return null;
            }
        }

        private void Bind()
        {
            if (boundView != null) boundView.ListChanged -= OnListChanged;
            foreach (var t in watched) { t.RowChanged -= OnChildRowChanged; t.RowDeleted -= OnChildRowChanged; t.TableCleared -= OnChildTableCleared; }
            watched.Clear();
            boundView = ResolveView(dataSource, dataMember);
            DisplayLayout.BuildBands(boundView);
            if (boundView != null) boundView.ListChanged += OnListChanged;
            for (int i = 1; i < DisplayLayout.Bands.Count; i++)
            {
                var t = DisplayLayout.Bands[i].Table;
                t.RowChanged += OnChildRowChanged; t.RowDeleted += OnChildRowChanged; t.TableCleared += OnChildTableCleared;
                watched.Add(t);
            }
            rowsDirty = true; activeRow = null;
            if (boundView != null) InitializeLayout?.Invoke(this, new InitializeLayoutEventArgs(DisplayLayout));
            ScheduleRefresh(true);
        }

        private void OnListChanged(object sender, ListChangedEventArgs e)
        {
            rowsDirty = true;
            ScheduleRefresh(e.ListChangedType != ListChangedType.ItemChanged || HasFilters());
        }
        private void OnChildRowChanged(object sender, DataRowChangeEventArgs e) => ScheduleRefresh(true);
        private void OnChildTableCleared(object sender, DataTableClearEventArgs e) => ScheduleRefresh(true);

        private bool HasFilters()
        {
            foreach (UltraGridBand b in DisplayLayout.Bands) foreach (ColumnFilter f in b.ColumnFilters.List) if (f.FilterConditions.Count > 0) return true;
            return false;
        }

        internal void OnCellUpdated(UltraGridCell cell, bool byUser)
        {
            if (byUser) CellChange?.Invoke(this, new CellEventArgs(cell));
            AfterCellUpdate?.Invoke(this, new CellEventArgs(cell));
        }

        public void BeginInit() { initializing = true; }
        public void EndInit() { initializing = false; if (dataSource != null) Bind(); }

        protected override void OnHandleCreated(EventArgs e) { base.OnHandleCreated(e); RefreshDisplay(true); }

        // ----- display -----

        private void ScheduleRefresh(bool full)
        {
            fullPending |= full;
            if (initializing || !IsHandleCreated || refreshPending) return;
            refreshPending = true;
            BeginInvoke((Action)(() => { refreshPending = false; if (!IsDisposed) RefreshDisplay(fullPending); }));
        }

        private static List<UltraGridColumn> VisibleColumns(UltraGridBand band)
        {
            var cols = band.Columns.List.FindAll(c => !c.Hidden);
            cols.Sort((a, b) =>
            {
                int pa = a.Header.VisiblePosition < 0 ? 1000 + a.Index : a.Header.VisiblePosition, pb = b.Header.VisiblePosition < 0 ? 1000 + b.Index : b.Header.VisiblePosition;
                return pa != pb ? pa.CompareTo(pb) : a.Index.CompareTo(b.Index);
            });
            return cols;
        }

        private bool ShowChildren => DisplayLayout.ViewStyle != ViewStyle.SingleBand && DisplayLayout.Bands.Count > 1;
        private bool CardView => DisplayLayout.Bands.Count > 0 && DisplayLayout.Bands[0].CardView;

        private static object DisplayValue(UltraGridCell cell) =>
            cell.Column.DataType == typeof(bool) ? (object)(cell.Value is bool b && b) : cell.DisplayText;

        /// <summary>
        /// ActivateOnly cells stay editable here, and Disabled cells can still be selected. In
        /// Infragistics an ActivateOnly cell takes focus but cannot be edited, and a Disabled cell
        /// cannot be activated at all.
        /// </summary>
        private static bool ReadOnlyColumn(UltraGridColumn c) => c.CellActivation == Activation.NoEdit || c.CellActivation == Activation.Disabled;

        private void RefreshDisplay(bool full)
        {
            fullPending = false;
            UpdateCaption();
            if (view.IsCurrentCellInEditMode) view.EndEdit();
            refreshing = true;
            try
            {
                if (full || view.Columns.Count == 0) Rebuild();
                else
                    foreach (DataGridViewRow r in view.Rows)
                        foreach (DataGridViewCell c in r.Cells)
                        {
                            var cell = CellAt(c.RowIndex, c.ColumnIndex);
                            if (cell != null) c.Value = DisplayValue(cell);
                        }
            }
            finally { refreshing = false; }
            ShowActiveRow();
        }

        private void Rebuild()
        {
            view.ClearAll();
            if (DisplayLayout.Bands.Count == 0) return;
            var band = DisplayLayout.Bands[0];
            var cols = VisibleColumns(band);
            bool fill = DisplayLayout.AutoFitStyle == AutoFitStyle.ResizeAllColumns;
            if (CardView)
            {
                view.ColumnHeadersVisible = false; view.RowHeadersVisible = false;
                view.SelectionMode = DataGridViewSelectionMode.CellSelect;
                var cap = new DataGridViewTextBoxColumn { ReadOnly = true, AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells };
                var hdr = band.Override.HeaderAppearance;
                cap.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
                if (!hdr.ForeColor.IsEmpty) cap.DefaultCellStyle.ForeColor = hdr.ForeColor;
                cap.DefaultCellStyle.BackColor = SystemColors.Control;
                view.Columns.Add(cap);
                foreach (UltraGridRow r in Rows)
                    view.Columns.Add(new DataGridViewTextBoxColumn { Tag = r, AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill, SortMode = DataGridViewColumnSortMode.NotSortable });
                foreach (var c in cols)
                {
                    int i = view.Rows.Add();
                    var vr = view.Rows[i]; vr.Tag = c; vr.ReadOnly = ReadOnlyColumn(c);
                    vr.Cells[0].Value = c.Header.Caption;
                    if (c.Header.HasAppearance && !c.Header.Appearance.BackColor.IsEmpty) vr.Cells[0].Style.BackColor = c.Header.Appearance.BackColor;
                    for (int k = 1; k < view.Columns.Count; k++) vr.Cells[k].Value = ((UltraGridRow)view.Columns[k].Tag).Cells[c].DisplayText;
                }
                return;
            }
            view.ColumnHeadersVisible = true;
            view.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            view.RowHeadersVisible = DisplayLayout.Override.RowSelectors != DefaultableBoolean.False || ShowChildren;
            foreach (var c in cols)
            {
                DataGridViewColumn dc = c.DataType == typeof(bool) ? (DataGridViewColumn)new DataGridViewCheckBoxColumn() : new DataGridViewTextBoxColumn();
                dc.Tag = c; dc.HeaderText = c.Header.Caption; dc.ReadOnly = ReadOnlyColumn(c); dc.SortMode = DataGridViewColumnSortMode.NotSortable;
                if (c.MinWidth > 0) dc.MinimumWidth = c.MinWidth;
                if (c.Width > 0) dc.Width = Math.Max(c.Width, dc.MinimumWidth);
                if (fill) { dc.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill; if (c.Width > 0) dc.FillWeight = c.Width; }
                if (c.HasCellAppearance) dc.DefaultCellStyle.Alignment = Align(c.CellAppearance);
                if (c.Header.HasAppearance)
                {
                    dc.HeaderCell.Style.Alignment = Align(c.Header.Appearance);
                    if (!c.Header.Appearance.BackColor.IsEmpty) dc.HeaderCell.Style.BackColor = c.Header.Appearance.BackColor;
                }
                view.Columns.Add(dc);
            }
            var action = band.FilterAction;
            foreach (UltraGridRow r in Rows)
            {
                bool filtered = r.IsFilteredOut;
                if (r.Hidden || (filtered && action != RowFilterAction.DisableFilteredOutRows && action != RowFilterAction.AppearancesOnly)) continue;
                var vr = AddLine(r, cols);
                if (filtered) { vr.ReadOnly = true; vr.DefaultCellStyle.ForeColor = SystemColors.GrayText; }
                if (!ShowChildren || r.ChildBands == null) continue;
                vr.HeaderCell.Value = r.Expanded ? "-" : "+";
                if (!r.Expanded) continue;
                foreach (UltraGridChildBand cb in r.ChildBands)
                {
                    var ccols = VisibleColumns(cb.Band);
                    int h = view.Rows.Add();
                    var hr = view.Rows[h]; hr.ReadOnly = true;
                    hr.DefaultCellStyle.BackColor = SystemColors.Control; hr.DefaultCellStyle.Font = new Font(view.Font, FontStyle.Bold);
                    for (int k = 0; k < view.Columns.Count && k < ccols.Count; k++) hr.Cells[k].Value = ccols[k].Header.Caption;
                    foreach (UltraGridRow cr in cb.Rows)
                    {
                        if (cr.Hidden || cr.IsFilteredOut) continue;
                        var line = AddLine(cr, ccols);
                        line.DefaultCellStyle.BackColor = SystemColors.Info;
                    }
                }
            }
        }

        private DataGridViewRow AddLine(UltraGridRow r, List<UltraGridColumn> cols)
        {
            int i = view.Rows.Add();
            var vr = view.Rows[i]; vr.Tag = r;
            for (int k = 0; k < view.Columns.Count; k++)
            {
                if (k >= cols.Count) { vr.Cells[k].ReadOnly = true; continue; }
                var cell = r.Cells[cols[k]];
                if (r.Band.Index > 0 && view.Columns[k] is DataGridViewCheckBoxColumn != (cols[k].DataType == typeof(bool)))
                { vr.Cells[k] = new DataGridViewTextBoxCell(); vr.Cells[k].Value = cell.DisplayText; vr.Cells[k].ReadOnly = true; continue; }
                vr.Cells[k].Value = DisplayValue(cell);
                if (r.Band.Index > 0) vr.Cells[k].ReadOnly = ReadOnlyColumn(cols[k]);
            }
            return vr;
        }

        private static DataGridViewContentAlignment Align(Appearance a) =>
            a.TextHAlign == HAlign.Center ? DataGridViewContentAlignment.MiddleCenter : a.TextHAlign == HAlign.Right ? DataGridViewContentAlignment.MiddleRight
            : a.TextHAlign == HAlign.Left ? DataGridViewContentAlignment.MiddleLeft : DataGridViewContentAlignment.NotSet;

        private UltraGridCell CellAt(int rowIndex, int colIndex)
        {
            if (rowIndex < 0 || colIndex < 0 || rowIndex >= view.Rows.Count || colIndex >= view.Columns.Count) return null;
            if (CardView)
                return view.Columns[colIndex].Tag is UltraGridRow cr && view.Rows[rowIndex].Tag is UltraGridColumn cc ? cr.Cells[cc] : null;
            if (!(view.Rows[rowIndex].Tag is UltraGridRow r)) return null;
            if (r.Band.Index == 0) return view.Columns[colIndex].Tag is UltraGridColumn c ? r.Cells[c] : null;
            var ccols = VisibleColumns(r.Band);
            return colIndex < ccols.Count ? r.Cells[ccols[colIndex]] : null;
        }

        private UltraGridRow RowAtCurrent()
        {
            var cur = view.CurrentCell;
            if (cur == null) return null;
            return CardView ? view.Columns[cur.ColumnIndex].Tag as UltraGridRow : view.Rows[cur.RowIndex].Tag as UltraGridRow;
        }

        /// <summary>Moves the view's current cell to the active row (after the event, when called from inside a view event).</summary>
        private void ShowActiveRow()
        {
            if (inViewEvent && IsHandleCreated) { showPending = true; return; }
            if (refreshing || view.Columns.Count == 0) return;
            refreshing = true;
            try
            {
                if (activeRow == null) { view.CurrentCell = null; view.ClearSelection(); return; }
                if (CardView)
                {
                    for (int k = 1; k < view.Columns.Count; k++)
                        if (view.Columns[k].Tag == activeRow && view.Rows.Count > 0) { view.CurrentCell = view.Rows[0].Cells[k]; return; }
                    return;
                }
                foreach (DataGridViewRow vr in view.Rows)
                    if (vr.Tag == activeRow)
                    {
                        foreach (DataGridViewCell c in vr.Cells) if (c.Visible) { view.CurrentCell = c; break; }
                        vr.Selected = true;
                        return;
                    }
                view.CurrentCell = null; view.ClearSelection();
            }
            catch (InvalidOperationException) { }
            finally { refreshing = false; }
        }

        private void View_CurrentCellChanged(object sender, EventArgs e)
        {
            if (refreshing) return;
            var r = RowAtCurrent();
            if (r == null || r == activeRow) return;
            inViewEvent = true;
            try { ActiveRow = r; } finally { inViewEvent = false; ShowPendingRow(); }
        }

        private void View_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            if (refreshing) return;
            var cell = CellAt(e.RowIndex, e.ColumnIndex);
            if (cell == null) return;
            inViewEvent = true;
            try { cell.SetValue(view.Rows[e.RowIndex].Cells[e.ColumnIndex].Value, true); }
            catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException || ex is ArgumentException)
            { ScheduleRefresh(false); }
            finally { inViewEvent = false; ShowPendingRow(); }
        }

        /// <summary>Shows the row made active inside a view event once the event is over (a DoEvents in a handler
        /// would otherwise run a re-posted ShowActiveRow without end).</summary>
        private void ShowPendingRow()
        {
            if (showPending) { showPending = false; BeginInvoke((Action)ShowActiveRow); }
        }

        private void View_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            var cell = CellAt(e.RowIndex, e.ColumnIndex);
            if (cell != null) ClickCell?.Invoke(this, new ClickCellEventArgs(cell));
        }

        private void ToggleChildren(int index)
        {
            if (index < 0 || CardView || !(view.Rows[index].Tag is UltraGridRow r) || r.Band.Index != 0 || !ShowChildren || r.ChildBands == null) return;
            r.Expanded = !r.Expanded;
            ScheduleRefresh(true);
        }

        /// <summary>The view, kept within its scroll bar's reach. Mono's DataGridView scrolls to its last row by setting the
        /// bar to its Maximum, past the highest value the bar itself gives, and keeps the value when its rows are cleared;
        /// the wheel and the arrows then move nothing, and the thumb spans a row or two.</summary>
        private sealed class GridView : DataGridView
        {
            internal void ClearAll() { Rows.Clear(); Columns.Clear(); VerticalScrollBar.Value = 0; }

            protected override void OnScroll(ScrollEventArgs e)
            {
                base.OnScroll(e);
                var bar = VerticalScrollBar;
                bar.Value = Math.Min(bar.Value, Math.Max(bar.Minimum, bar.Maximum - bar.LargeChange + 1));
            }
        }
    }

    /// <summary>A drop-down list bound like the grid: DisplayMember shown, ValueMember as Value, SelectedRow the chosen row.</summary>
    public class UltraCombo : ComboBox, ISupportInitialize
    {
        private DataView boundView; private readonly RowsCollection rows = new RowsCollection(null);
        public event EventHandler ValueChanged;
        public UltraCombo() { DisplayLayout = new UltraGridLayout(this); base.DropDownStyle = ComboBoxStyle.DropDownList; }
        public UltraGridLayout DisplayLayout { get; }
        public new object DataSource
        {
            get => base.DataSource;
            set { boundView = UltraGrid.ResolveView(value, ""); DisplayLayout.BuildBands(boundView); base.DataSource = (object)boundView ?? value; SelectedIndex = -1; }
        }
        public RowsCollection Rows { get { rows.Fill(DisplayLayout.Bands.Count > 0 ? DisplayLayout.Bands[0] : null, boundView); return rows; } }
        public UltraGridRow SelectedRow
        {
            get { var r = Rows; return SelectedIndex >= 0 && SelectedIndex < r.Count ? r[SelectedIndex] : null; }
            set { SelectedIndex = value == null ? -1 : value.Index; }
        }
        public object Value
        {
            get => SelectedIndex < 0 ? null : FilterItemOnProperty(Items[SelectedIndex], ValueMember);
            set
            {
                for (int i = 0; i < Items.Count; i++)
                {
                    var v = FilterItemOnProperty(Items[i], ValueMember);
                    if (Equals(v, value) || (v != null && value != null && Convert.ToString(v) == Convert.ToString(value))) { SelectedIndex = i; return; }
                }
                SelectedIndex = -1;
            }
        }
        public new UltraComboStyle DropDownStyle
        {
            get => base.DropDownStyle == ComboBoxStyle.DropDownList ? UltraComboStyle.DropDownList : UltraComboStyle.DropDown;
            set => base.DropDownStyle = value == UltraComboStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown;
        }
        /// <summary>
        /// Only stored: nothing here checks typed text against the list. Infragistics rejects text
        /// that matches no item when this is true.
        /// </summary>
        public bool LimitToList { get; set; }
        /// <summary>
        /// Only stored, and it hides the ComboBox property of the same name, so no auto-completion
        /// takes place. In Infragistics this setting drives the control's auto-complete behaviour.
        /// </summary>
        public new Win.AutoCompleteMode AutoCompleteMode { get; set; }
        public AutoSuggestFilterMode AutoSuggestFilterMode { get; set; }
        public bool UseAppStyling { get; set; } = true;
        protected override void OnSelectedIndexChanged(EventArgs e) { base.OnSelectedIndexChanged(e); ValueChanged?.Invoke(this, EventArgs.Empty); }
        // Binding selects the first row; UltraCombo starts with no value until Value is set.
        protected override void OnDisplayMemberChanged(EventArgs e) { base.OnDisplayMemberChanged(e); SelectedIndex = -1; }
        public void BeginInit() { }
        public void EndInit() { }
    }
}
