// Stand-in for Infragistics.Win.UltraWinToolTip (tool-tip manager on a WinForms ToolTip) and
// Infragistics.Win.UltraWinDataSource (an in-memory table the designer fills), as the 007 forms use them.
using System;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinToolTip
{
    public class UltraToolTipInfo
    {
        public UltraToolTipInfo() { }
        public string ToolTipText { get; set; }
        /// <summary>
        /// This title is never read: SetUltraToolTip passes only the text and the image, so every
        /// control shows the manager-wide ToolTipTitle. In Infragistics, each UltraToolTipInfo
        /// shows its own title.
        /// </summary>
        public string ToolTipTitle { get; set; }
        public ToolTipImage ToolTipImage { get; set; }
    }

    /// <summary>Shows each control's UltraToolTipInfo through a WinForms ToolTip.</summary>
    public class UltraToolTipManager : Component, ISupportInitialize
    {
        private readonly ToolTip tip = new ToolTip();
        public UltraToolTipManager() { }
        public UltraToolTipManager(IContainer container) { container?.Add(this); }
        public Control ContainingControl { get; set; }
        /// <summary>
        /// DisplayStyle and Appearance are only stored here and change nothing about how the
        /// WinForms ToolTip looks.
        /// </summary>
        public ToolTipDisplayStyle DisplayStyle { get; set; }
        public Appearance Appearance { get; set; } = new Appearance();
        public string ToolTipTitle { get => tip.ToolTipTitle; set => tip.ToolTipTitle = value ?? ""; }
        public void SetUltraToolTip(Control control, UltraToolTipInfo info)
        {
            // One WinForms ToolTip serves all controls, so its icon is whatever the last
            // SetUltraToolTip call chose, and that icon then shows for every control. In
            // Infragistics, each control keeps the image from its own UltraToolTipInfo.
            tip.ToolTipIcon = info == null ? ToolTipIcon.None : info.ToolTipImage == ToolTipImage.Info ? ToolTipIcon.Info
                : info.ToolTipImage == ToolTipImage.Warning ? ToolTipIcon.Warning : info.ToolTipImage == ToolTipImage.Error ? ToolTipIcon.Error : ToolTipIcon.None;
            tip.SetToolTip(control, info?.ToolTipText);
        }
        public void BeginInit() { }
        public void EndInit() { }
        protected override void Dispose(bool disposing) { if (disposing) tip.Dispose(); base.Dispose(disposing); }
    }
}

namespace Infragistics.Win.UltraWinDataSource
{
    public class UltraDataColumn
    {
        public UltraDataColumn(string key) { Key = key; }
        public string Key { get; }
        public Type DataType { get; set; } = typeof(string);
    }

    /// <summary>A row given as key/value pairs, as the designer writes it.</summary>
    public class UltraDataRow
    {
        public UltraDataRow(object[] keysAndValues) { KeysAndValues = keysAndValues; }
        internal object[] KeysAndValues { get; }
    }

    public class UltraDataColumnsCollection
    {
        private readonly UltraDataSource owner;
        internal UltraDataColumnsCollection(UltraDataSource owner) { this.owner = owner; }
        public int Count => owner.Table.Columns.Count;
        public void AddRange(object[] columns) { foreach (UltraDataColumn c in columns) owner.Table.Columns.Add(c.Key, c.DataType); }
    }

    public class UltraDataBand
    {
        internal UltraDataBand(UltraDataSource owner) { Columns = new UltraDataColumnsCollection(owner); }
        public UltraDataColumnsCollection Columns { get; }
    }

    public class UltraDataRowsCollection
    {
        private readonly UltraDataSource owner;
        internal UltraDataRowsCollection(UltraDataSource owner) { this.owner = owner; }
        public int Count => owner.Table.Rows.Count;
        public void AddRange(object[] rows)
        {
            foreach (UltraDataRow r in rows)
            {
                var row = owner.Table.NewRow();
                for (int i = 0; i + 1 < r.KeysAndValues.Length; i += 2)
                {
                    var key = Convert.ToString(r.KeysAndValues[i]);
                    if (owner.Table.Columns.Contains(key)) row[key] = r.KeysAndValues[i + 1] ?? DBNull.Value;
                }
                owner.Table.Rows.Add(row);
            }
        }
    }

    /// <summary>An in-memory data source: one band of columns and rows, bindable as a DataTable.</summary>
    public class UltraDataSource : Component, IListSource, ISupportInitialize
    {
        internal readonly DataTable Table = new DataTable("Band 0");
        public UltraDataSource() { Band = new UltraDataBand(this); Rows = new UltraDataRowsCollection(this); }
        public UltraDataSource(IContainer container) : this() { container?.Add(this); }
        public UltraDataBand Band { get; }
        public UltraDataRowsCollection Rows { get; }
        public bool ContainsListCollection => false;
        public IList GetList() => ((IListSource)Table).GetList();
        public void BeginInit() { }
        public void EndInit() { }
    }
}
