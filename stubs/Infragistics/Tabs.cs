// Stand-in for Infragistics.Win.UltraWinTabControl: a TabControl whose tabs (UltraTab) each show one
// UltraTabPageControl; hidden tabs are taken off the strip, disabled tabs can't be selected.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinTabControl
{
    public class UltraTabPageControl : TabPage
    {
        internal UltraTab Tab;
    }

    /// <summary>Controls shown on every tab; kept by the tab control (the 007 forms put none on it).</summary>
    public class UltraTabSharedControlsPage : Panel { }

    public class UltraTab
    {
        private string text = ""; private bool visible = true, enabled = true; private UltraTabPageControl page;
        internal UltraTabControl Owner;
        public UltraTab() { }
        public string Key { get; set; }
        public object Tag { get; set; }
        public string Text { get => text; set { text = value ?? ""; if (page != null) page.Text = text; } }
        public UltraTabPageControl TabPage
        {
            get => page;
            set { page = value; if (page != null) { page.Tab = this; page.Text = text; } Owner?.RebuildPages(); }
        }
        public bool Visible { get => visible; set { visible = value; Owner?.RebuildPages(); } }
        public bool Enabled { get => enabled; set { enabled = value; if (page != null) page.Enabled = value; } }
        public int Index => Owner == null ? -1 : Owner.Tabs.IndexOf(this);
        public bool Selected => Owner != null && Owner.SelectedTab == this;
        public int VisibleIndex
        {
            get => Owner == null ? -1 : Owner.VisibleTabs().IndexOf(this);
            set => Owner?.MoveTab(this, value);
        }
    }

    public class UltraTabsCollection : IEnumerable
    {
        private readonly List<UltraTab> tabs = new List<UltraTab>();
        private readonly UltraTabControl owner;
        internal UltraTabsCollection(UltraTabControl owner) { this.owner = owner; }
        internal List<UltraTab> List => tabs;
        public int Count => tabs.Count;
        public UltraTab this[int index] => tabs[index];
        public UltraTab this[string key] => tabs.Find(t => string.Equals(t.Key, key, StringComparison.OrdinalIgnoreCase));
        public int IndexOf(UltraTab tab) => tabs.IndexOf(tab);
        public void AddRange(UltraTab[] values)
        {
            foreach (var t in values) { t.Owner = owner; tabs.Add(t); }
            owner.RebuildPages();
        }
        public IEnumerator GetEnumerator() => tabs.GetEnumerator();
    }

    public class SelectedTabChangedEventArgs : EventArgs
    {
        public SelectedTabChangedEventArgs(UltraTab tab, UltraTab previous) { Tab = tab; PreviousSelectedTab = previous; }
        public UltraTab Tab { get; }
        public UltraTab PreviousSelectedTab { get; }
    }

    public class ActiveTabChangedEventArgs : EventArgs
    {
        public ActiveTabChangedEventArgs(UltraTab tab, UltraTab previous) { Tab = tab; PreviousActiveTab = previous; }
        public UltraTab Tab { get; }
        public UltraTab PreviousActiveTab { get; }
    }

    public delegate void SelectedTabChangedEventHandler(object sender, SelectedTabChangedEventArgs e);
    public delegate void ActiveTabChangedEventHandler(object sender, ActiveTabChangedEventArgs e);

    public class UltraTabControl : TabControl, ISupportInitialize
    {
        private bool rebuilding; private UltraTab current;
        public event SelectedTabChangedEventHandler SelectedTabChanged;
        public event ActiveTabChangedEventHandler ActiveTabChanged;

        public UltraTabControl() { Tabs = new UltraTabsCollection(this); }
        public UltraTabsCollection Tabs { get; }
        public UltraTabSharedControlsPage SharedControlsPage { get; set; }
        public bool UseAppStyling { get; set; } = true;

        public new UltraTab SelectedTab
        {
            get => (base.SelectedTab as UltraTabPageControl)?.Tab;
            set { if (value?.TabPage != null && value.Visible && TabPages.Contains(value.TabPage)) base.SelectedTab = value.TabPage; }
        }
        /// <summary>
        /// Here ActiveTab simply reads and writes SelectedTab, so both always name the same tab. In
        /// Infragistics UltraTabControl, the active tab (the one with focus) and the selected tab
        /// (the one shown) are separate and can differ.
        /// </summary>
        public UltraTab ActiveTab { get => SelectedTab; set => SelectedTab = value; }

        internal List<UltraTab> VisibleTabs() => Tabs.List.FindAll(t => t.Visible && t.TabPage != null);

        internal void MoveTab(UltraTab tab, int visibleIndex)
        {
            var visible = VisibleTabs();
            if (visibleIndex < 0 || visibleIndex >= visible.Count || tab == visible[visibleIndex]) return;
            var target = visible[visibleIndex];
            Tabs.List.Remove(tab);
            int at = Tabs.List.IndexOf(target);
            Tabs.List.Insert(visibleIndex > visible.IndexOf(tab) ? at + 1 : at, tab);
            RebuildPages();
        }

        /// <summary>Puts the pages of the visible tabs on the strip, in tab order, keeping the selection.</summary>
        internal void RebuildPages()
        {
            var keep = SelectedTab;
            rebuilding = true;
            try
            {
                var coll = (TabControlCollection)Controls;
                foreach (var p in new List<TabPage>(TabPages.Cast())) coll.RemovePage(p);
                foreach (var t in VisibleTabs()) coll.AddPage(t.TabPage);
                if (keep != null && keep.Visible && TabPages.Contains(keep.TabPage)) base.SelectedTab = keep.TabPage;
            }
            finally { rebuilding = false; }
            RaiseIfChanged();
        }

        protected override void OnSelecting(TabControlCancelEventArgs e)
        {
            if (!rebuilding && e.TabPage is UltraTabPageControl p && p.Tab != null && !p.Tab.Enabled) e.Cancel = true;
            base.OnSelecting(e);
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            if (!rebuilding) RaiseIfChanged();
        }

        private void RaiseIfChanged()
        {
            var now = SelectedTab;
            if (now == current) return;
            var previous = current; current = now;
            if (IsInitializing) return;
            SelectedTabChanged?.Invoke(this, new SelectedTabChangedEventArgs(now, previous));
            ActiveTabChanged?.Invoke(this, new ActiveTabChangedEventArgs(now, previous));
        }

        private bool IsInitializing;
        public void BeginInit() { IsInitializing = true; }
        public void EndInit() { IsInitializing = false; }

        protected override Control.ControlCollection CreateControlsInstance() => new TabControlCollection(this);

        /// <summary>Takes the shared page aside and holds tab pages until their tab puts them on the strip.</summary>
        private sealed class TabControlCollection : TabControl.ControlCollection
        {
            private readonly UltraTabControl owner;
            public TabControlCollection(UltraTabControl owner) : base(owner) { this.owner = owner; }
            public override void Add(Control value)
            {
                // The shared page is only stored and never joins the control collection, so
                // controls put on it show on no tab. In Infragistics, the shared controls page's
                // controls appear on every tab.
                if (value is UltraTabSharedControlsPage shared) { owner.SharedControlsPage = shared; return; }
                if (value is UltraTabPageControl page) { if (page.Tab != null) owner.RebuildPages(); return; }
                base.Add(value);
            }
            public void AddPage(TabPage page) => base.Add(page);
            public void RemovePage(TabPage page) => base.Remove(page);
        }
    }

    internal static class TabPageExtensions
    {
        public static IEnumerable<TabPage> Cast(this TabControl.TabPageCollection pages) { foreach (TabPage p in pages) yield return p; }
    }
}
