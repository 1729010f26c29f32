// Stand-in for Infragistics.Win.UltraWinListView: a ListView of UltraListViewItems (key, value, tag,
// check state) raising the item events the 007 forms handle.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinListView
{
    /// <summary>
    /// Imitates an Infragistics list view on top of a WinForms ListView: each UltraListViewItem
    /// owns a ListViewItem whose Tag points back to it, and the control turns the base control's
    /// check, selection and double-click events into the item events the forms handle.
    /// </summary>
    public enum UltraListViewStyle { Details = 0, Icons = 1, List = 2, Tiles = 3, Thumbnails = 4 }
    public enum CheckBoxStyle { None = 0, CheckBox = 1, RadioButton = 2 }
    public enum SelectionType { Default, None, Single, Extended }

    public class UltraListViewItem
    {
        internal readonly ListViewItem Lvi = new ListViewItem();
        internal UltraListView Owner;
        private object value;
        public UltraListViewItem() { Lvi.Tag = this; }
        public UltraListViewItem(string key, object value) : this() { Key = key; Value = value; }
        public string Key { get; set; }
        public object Tag { get; set; }
        public object Value { get => value; set { this.value = value; Lvi.Text = Convert.ToString(value); } }
        public string Text => Lvi.Text;
        public int Index => Owner == null ? -1 : Owner.Items.IndexOf(this);
        public CheckState CheckState
        {
            get => Lvi.Checked ? CheckState.Checked : CheckState.Unchecked;
            set
            {
                bool c = value == CheckState.Checked;
                if (Lvi.Checked == c) return;
                if (Owner == null) { Lvi.Checked = c; return; }
                Owner.SetChecked(this, c);
            }
        }
        public bool IsActive => Owner != null && Owner.ActiveItem == this;
        public void Activate() => Owner?.Activate(this);
        public override string ToString() => Text;
    }

    public class UltraListViewItemsCollection : IEnumerable
    {
        private readonly List<UltraListViewItem> items = new List<UltraListViewItem>();
        private readonly UltraListView owner;
        internal UltraListViewItemsCollection(UltraListView owner) { this.owner = owner; }
        public int Count => items.Count;
        public UltraListViewItem this[int index] => items[index];
        public UltraListViewItem this[string key] => items.Find(i => i.Key == key);
        public int IndexOf(UltraListViewItem item) => items.IndexOf(item);
        public UltraListViewItem Add(string key, object value) => Add(new UltraListViewItem(key, value));
        public UltraListViewItem Add(UltraListViewItem item)
        {
            item.Owner = owner; items.Add(item);
            owner.AddLvi(item.Lvi);
            return item;
        }
        public void RemoveAt(int index)
        {
            var item = items[index]; items.RemoveAt(index);
            owner.RemoveLvi(item);
        }
        public void Clear() { while (items.Count > 0) RemoveAt(items.Count - 1); }
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public class UltraListViewItemsReadOnly : IEnumerable
    {
        private readonly List<UltraListViewItem> items;
        internal UltraListViewItemsReadOnly(List<UltraListViewItem> items) { this.items = items; }
        public int Count => items.Count;
        public UltraListViewItem this[int index] => items[index];
        public UltraListViewItem First => items.Count > 0 ? items[0] : null;
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    public class ItemSettings
    {
        public DefaultableBoolean AllowEdit { get; set; }
        public Appearance Appearance { get; set; }
        public bool HotTracking { get; set; }
        public SelectionType SelectionType { get; set; }
    }

    public class ViewSettingsList
    {
        private readonly UltraListView owner; private CheckBoxStyle style;
        internal ViewSettingsList(UltraListView owner) { this.owner = owner; }
        /// <summary>
        /// Any style other than None turns on ordinary WinForms checkboxes, so RadioButton looks
        /// the same as CheckBox here, unlike the Infragistics control, which draws radio buttons.
        /// </summary>
        public CheckBoxStyle CheckBoxStyle { get => style; set { style = value; owner.CheckBoxes = value != CheckBoxStyle.None; } }
        public bool MultiColumn { get; set; } = true;
    }

    public class UltraListViewMainColumn
    {
        public Type DataType { get; set; } = typeof(string);
        public int VisiblePositionInDetailsView { get; set; }
        public string Text { get; set; }
    }

    public class ItemCheckStateChangedEventArgs : EventArgs { public ItemCheckStateChangedEventArgs(UltraListViewItem item) { Item = item; } public UltraListViewItem Item { get; } }
    public class ItemDoubleClickEventArgs : EventArgs { public ItemDoubleClickEventArgs(UltraListViewItem item) { Item = item; } public UltraListViewItem Item { get; } }
    public class ItemActivatedEventArgs : EventArgs { public ItemActivatedEventArgs(UltraListViewItem item) { Item = item; } public UltraListViewItem Item { get; } }
    public class ItemSelectionChangedEventArgs : EventArgs
    {
        public ItemSelectionChangedEventArgs(UltraListViewItemsReadOnly selected) { SelectedItems = selected; }
        public UltraListViewItemsReadOnly SelectedItems { get; }
    }
    public delegate void ItemCheckStateChangedEventHandler(object sender, ItemCheckStateChangedEventArgs e);
    public delegate void ItemDoubleClickEventHandler(object sender, ItemDoubleClickEventArgs e);
    public delegate void ItemActivatedEventHandler(object sender, ItemActivatedEventArgs e);
    public delegate void ItemSelectionChangedEventHandler(object sender, ItemSelectionChangedEventArgs e);

    public class UltraListView : ListView, ISupportInitialize
    {
        private bool settingCheck; private UltraListViewItem active; private UltraListViewStyle view = UltraListViewStyle.Details;
        public event ItemCheckStateChangedEventHandler ItemCheckStateChanged;
        public event ItemDoubleClickEventHandler ItemDoubleClick;
        public event ItemActivatedEventHandler ItemActivated;
        public new event ItemSelectionChangedEventHandler ItemSelectionChanged;

        public UltraListView()
        {
            Items = new UltraListViewItemsCollection(this);
            ViewSettingsList = new ViewSettingsList(this);
            base.View = System.Windows.Forms.View.List;
            // Multi-selection stays off whatever ItemSettings.SelectionType says, because that
            // setting is only stored here; in the Infragistics control, Extended selection lets
            // several items be selected.
            MultiSelect = false; HideSelection = false;
        }
        public new UltraListViewItemsCollection Items { get; }
        public ItemSettings ItemSettings { get; } = new ItemSettings();
        public ViewSettingsList ViewSettingsList { get; }
        public UltraListViewMainColumn MainColumn { get; } = new UltraListViewMainColumn();
        public bool UseAppStyling { get; set; } = true;
        public new UltraListViewStyle View
        {
            get => view;
            // Icons, Tiles and Thumbnails all fall back to the plain WinForms List view here,
            // whereas the Infragistics control draws each of these styles in its own layout.
            set { view = value; base.View = value == UltraListViewStyle.Details ? System.Windows.Forms.View.Details : System.Windows.Forms.View.List; }
        }
        public new UltraListViewItemsReadOnly CheckedItems
        {
            get { var l = new List<UltraListViewItem>(); foreach (UltraListViewItem i in Items) if (i.CheckState == CheckState.Checked) l.Add(i); return new UltraListViewItemsReadOnly(l); }
        }
        public new UltraListViewItemsReadOnly SelectedItems
        {
            get { var l = new List<UltraListViewItem>(); foreach (ListViewItem i in base.SelectedItems) l.Add((UltraListViewItem)i.Tag); return new UltraListViewItemsReadOnly(l); }
        }
        public UltraListViewItem ActiveItem { get => active != null && active.Owner == this ? active : null; set => Activate(value); }

        internal void AddLvi(ListViewItem lvi) => base.Items.Add(lvi);
        internal void RemoveLvi(UltraListViewItem item)
        {
            if (active == item) active = null;
            base.Items.Remove(item.Lvi); item.Owner = null;
        }

        internal void SetChecked(UltraListViewItem item, bool value)
        {
            settingCheck = true;
            try { item.Lvi.Checked = value; } finally { settingCheck = false; }
            ItemCheckStateChanged?.Invoke(this, new ItemCheckStateChangedEventArgs(item));
        }

        internal void Activate(UltraListViewItem item)
        {
            if (item == active) return;
            active = item;
            if (item != null) { item.Lvi.Focused = true; item.Lvi.Selected = true; item.Lvi.EnsureVisible(); }
            ItemActivated?.Invoke(this, new ItemActivatedEventArgs(item));
        }

        protected override void OnItemChecked(ItemCheckedEventArgs e)
        {
            base.OnItemChecked(e);
            if (!settingCheck && e.Item.Tag is UltraListViewItem item) ItemCheckStateChanged?.Invoke(this, new ItemCheckStateChangedEventArgs(item));
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            var sel = SelectedItems;
            if (sel.First != null && sel.First != active) { active = sel.First; ItemActivated?.Invoke(this, new ItemActivatedEventArgs(active)); }
            ItemSelectionChanged?.Invoke(this, new ItemSelectionChangedEventArgs(sel));
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            if (GetItemAt(e.X, e.Y)?.Tag is UltraListViewItem item) ItemDoubleClick?.Invoke(this, new ItemDoubleClickEventArgs(item));
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}
