// Stand-in for Infragistics.Win.UltraWinEditors (text, check, combo and option-set editors, picture box),
// each on the nearest WinForms control, with the members the 007 forms name.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinEditors
{
    /// <summary>A TextBox whose Value is its text; ValueChanged follows TextChanged.</summary>
    public class UltraTextEditor : TextBox, ISupportInitialize
    {
        private readonly AppearanceHolder appearance;
        private UIElementBorderStyle borderStyle;
        public event EventHandler ValueChanged;
        public UltraTextEditor() { appearance = new AppearanceHolder(this, a => TextAlign = a.HorizontalAlignment(TextAlign)); }
        public Appearance Appearance { get => appearance.Value; set => appearance.Value = value; }
        public object Value { get => Text; set => Text = value == null || value is DBNull ? "" : Convert.ToString(value); }
        public new UIElementBorderStyle BorderStyle { get => borderStyle; set { borderStyle = value; base.BorderStyle = value == UIElementBorderStyle.Default ? System.Windows.Forms.BorderStyle.Fixed3D : BorderStyles.ToWinForms(value); } }
        /// <summary>
        /// UseFlatMode, TextRenderingMode and UseAppStyling are only stored and change nothing on
        /// screen, unlike the Infragistics editor.
        /// </summary>
        public DefaultableBoolean UseFlatMode { get; set; }
        public TextRenderingMode TextRenderingMode { get; set; }
        public bool UseAppStyling { get; set; } = true;
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); ValueChanged?.Invoke(this, EventArgs.Empty); }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A CheckBox; CheckedValue is the check state as a value (True, False or Nothing when indeterminate).</summary>
    public class UltraCheckEditor : CheckBox, ISupportInitialize
    {
        private readonly AppearanceHolder appearance;
        public UltraCheckEditor() { appearance = new AppearanceHolder(this, a => TextAlign = a.ContentAlignment(TextAlign)); }
        public new Appearance Appearance { get => appearance.Value; set => appearance.Value = value; }
        public object CheckedValue
        {
            get => CheckState == CheckState.Indeterminate ? null : (object)Checked;
            set { if (value == null || value is DBNull) CheckState = CheckState.Indeterminate; else Checked = Convert.ToBoolean(value); }
        }
        public bool UseAppStyling { get; set; } = true;
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A ComboBox holding ValueListItems; Value is the chosen item's data value (or the typed text).</summary>
    public class UltraComboEditor : ComboBox, ISupportInitialize
    {
        private readonly AppearanceHolder appearance;
        public event EventHandler ValueChanged;
        public UltraComboEditor()
        {
            appearance = new AppearanceHolder(this, null);
            Items = new ValueListItemsCollection();
            Items.Changed = SyncItems;
        }
        public Appearance Appearance { get => appearance.Value; set => appearance.Value = value; }
        public new ValueListItemsCollection Items { get; }
        public new DropDownStyle DropDownStyle
        {
            get => base.DropDownStyle == ComboBoxStyle.DropDownList ? Win.DropDownStyle.DropDownList : Win.DropDownStyle.DropDown;
            set => base.DropDownStyle = value == Win.DropDownStyle.DropDownList ? ComboBoxStyle.DropDownList : ComboBoxStyle.DropDown;
        }
        /// <summary>An index past the items clears the selection, as UltraComboEditor does, where a ComboBox throws.</summary>
        public new int SelectedIndex { get => base.SelectedIndex; set => base.SelectedIndex = value < Items.Count ? value : -1; }
        public ValueListItem SelectedItem => SelectedIndex >= 0 && SelectedIndex < Items.Count ? Items[SelectedIndex] : null;
        public object Value
        {
            get => SelectedItem != null ? SelectedItem.DataValue : (object)Text;
            set
            {
                for (int i = 0; i < Items.Count; i++)
                    if (Equals(Items[i].DataValue, value)) { SelectedIndex = i; return; }
                if (base.DropDownStyle == ComboBoxStyle.DropDownList) SelectedIndex = -1; else Text = Convert.ToString(value);
            }
        }
        public bool UseAppStyling { get; set; } = true;

        private void SyncItems(int index, bool added)
        {
            if (index >= 0 && added) base.Items.Add(Items[index]);
            else if (index >= 0) base.Items.RemoveAt(index);
            else { base.Items.Clear(); foreach (ValueListItem i in Items) base.Items.Add(i); }
        }
        protected override void OnSelectedIndexChanged(EventArgs e) { base.OnSelectedIndexChanged(e); ValueChanged?.Invoke(this, EventArgs.Empty); }
        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            if (base.DropDownStyle != ComboBoxStyle.DropDownList && SelectedIndex < 0) ValueChanged?.Invoke(this, EventArgs.Empty);
        }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A panel of radio buttons, one per item; Value is the checked item's data value.</summary>
    public class UltraOptionSet : Panel, ISupportInitialize
    {
        private int checkedIndex = -1; private bool syncing;
        public event EventHandler ValueChanged;
        public UltraOptionSet() { Items = new ValueListItemsCollection(); Items.Changed = (i, a) => SyncItems(); }
        public ValueListItemsCollection Items { get; }
        public int ItemSpacingHorizontal { get; set; }
        public int ItemSpacingVertical { get; set; }
        /// <summary>
        /// Appearance is only stored on the option set and has no effect on the radio buttons.
        /// </summary>
        public Appearance Appearance { get; set; } = new Appearance();
        public bool UseAppStyling { get; set; } = true;
        public int CheckedIndex
        {
            get => checkedIndex;
            set
            {
                if (Items.Count == 0) { checkedIndex = value; return; }
                if (value < -1 || value >= Items.Count) value = -1;
                if (value == checkedIndex) return;
                checkedIndex = value;
                for (int i = 0; i < Items.Count; i++) Items[i].CheckState = i == value ? CheckState.Checked : CheckState.Unchecked;
                syncing = true;
                for (int i = 0; i < Controls.Count; i++) ((RadioButton)Controls[i]).Checked = i == value;
                syncing = false;
                ValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public ValueListItem CheckedItem => checkedIndex >= 0 ? Items[checkedIndex] : null;
        public object Value
        {
            get => CheckedItem?.DataValue;
            set
            {
                for (int i = 0; i < Items.Count; i++)
                    if (Equals(Items[i].DataValue, value) || (value != null && Items[i].DataValue != null && Convert.ToString(Items[i].DataValue) == Convert.ToString(value))) { CheckedIndex = i; return; }
                CheckedIndex = -1;
            }
        }
        public override string Text { get => CheckedItem?.DisplayText ?? ""; set { } }

        private void SyncItems()
        {
            Controls.Clear();
            if (checkedIndex >= Items.Count) checkedIndex = -1;
            for (int i = 0; i < Items.Count; i++)
            {
                var rb = new RadioButton { Text = Items[i].DisplayText, Tag = i };
                rb.CheckedChanged += (s, e) => { var r = (RadioButton)s; if (!syncing && r.Checked) CheckedIndex = (int)r.Tag; };
                Controls.Add(rb);
                if (Items[i].CheckState == CheckState.Checked) checkedIndex = i;
            }
            syncing = true;
            for (int i = 0; i < Controls.Count; i++) ((RadioButton)Controls[i]).Checked = i == checkedIndex;
            syncing = false;
        }
        /// <summary>Stacks the buttons downwards, or side by side when the set is too low for a column; each button
        /// is as big as its circle and text.</summary>
        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            Size Fit(Control c) => TextRenderer.MeasureText(c.Text, c.Font) + new Size(20, 4);
            int need = -ItemSpacingVertical;
            foreach (Control c in Controls) need += Fit(c).Height + ItemSpacingVertical;
            int x = 0, y = 0;
            foreach (Control c in Controls)
            {
                Size fit = Fit(c);
                c.Bounds = new Rectangle(x, y, fit.Width, Math.Min(fit.Height, Height));
                if (need <= Height) y += c.Height + ItemSpacingVertical; else x += c.Width + ItemSpacingHorizontal + 4;
            }
        }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A PictureBox that takes its image as an Object.</summary>
    public class UltraPictureBox : PictureBox
    {
        private UIElementBorderStyle borderStyle;
        public UltraPictureBox() { SizeMode = PictureBoxSizeMode.Zoom; }
        public new object Image { get => base.Image; set => base.Image = value as Image; }
        /// <summary>
        /// Appearance, BorderShadowColor and ImageTransparentColor are only stored. Infragistics
        /// draws pixels of ImageTransparentColor as transparent, but this stub shows the image
        /// unchanged.
        /// </summary>
        public Appearance Appearance { get; set; } = new Appearance();
        public Color BorderShadowColor { get; set; }
        public Color ImageTransparentColor { get; set; }
        public new UIElementBorderStyle BorderStyle { get => borderStyle; set { borderStyle = value; base.BorderStyle = BorderStyles.ToWinForms(value); } }
    }
}

namespace Infragistics.Win.UltraWinProgressBar
{
    /// <summary>
    /// Appearance is only stored, so the bar keeps the standard WinForms look rather than taking
    /// the Infragistics appearance.
    /// </summary>
    public class UltraProgressBar : ProgressBar, ISupportInitialize
    {
        public Appearance Appearance { get; set; } = new Appearance();
        public void BeginInit() { }
        public void EndInit() { }
    }
}
