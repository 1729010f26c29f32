// Stand-in for Infragistics WinForms (Infragistics4.Win): the shared types of Infragistics.Win that the
// 007 forms name (appearances, value lists, enums, tool-tip images, grid-bag constraints, app styling).
// Written from the callers; an appearance is applied through the nearest plain WinForms property.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace Infragistics.Win
{
    public enum DefaultableBoolean { Default, True, False }
    public enum AutoCompleteMode { Default, None, Append, Suggest, SuggestAppend }
    public enum AutoSuggestFilterMode { Default, StartsWith, Contains }
    public enum UIElementBorderStyle { Default, None, Solid, Inset, Raised, Dotted, Dashed, Etched, InsetSoft, RaisedSoft, Rounded1, Rounded4, TwoColor, WindowsVista }
    public enum HAlign { Default, Left, Center, Right }
    public enum VAlign { Default, Top, Middle, Bottom }
    public enum GradientStyle { Default, None, Vertical, Horizontal, BackwardDiagonal, ForwardDiagonal, Elliptical, Rectangular, Circular, VerticalBump, HorizontalBump, GlassTop37, GlassTop50 }
    public enum GradientAlignment { Default, Element, Client, Container, Form }
    public enum DropDownStyle { Default, DropDown, DropDownList }
    public enum TextTrimming { Default, None, Character, Word, EllipsisCharacter, EllipsisWord, EllipsisPath }
    public enum TextRenderingMode { Default, GDI, GDIPlus }
    public enum TextFlowDirection { Horizontal, Vertical }
    public enum Alpha { Default, UseAlphaLevel, Opaque, Transparent }
    public enum HeaderStyle { Default, Standard, WindowsXPCommand, XPThemed, Office2007, WindowsVista }
    public enum ToolTipDisplayStyle { Default, Standard, BalloonTip, Office2007, WindowsVista }
    public enum ToolTipImage { Default, None, Info, Warning, Error, Custom }

    public sealed class TextOrientationInfo
    {
        public TextOrientationInfo(int degrees, TextFlowDirection flowDirection) { Degrees = degrees; FlowDirection = flowDirection; }
        public int Degrees { get; }
        public TextFlowDirection FlowDirection { get; }
    }

    /// <summary>The Office 2003 scheme colours the forms name.</summary>
    public static class Office2003Colors
    {
        /// <summary>
        /// These are fixed colours in this stub. In Infragistics, the Office 2003 colours follow
        /// the current Office 2003 colour scheme.
        /// </summary>
        public static Color ToolBorder => Color.FromArgb(0, 45, 150);
        public static Color OutlookNavPaneHotOverflowButtonGradientLight => Color.FromArgb(255, 244, 204);
        public static Color OutlookNavPaneHotOverflowButtonGradientDark => Color.FromArgb(255, 208, 145);
    }

    /// <summary>Placeholder type of a header's editor (the forms only clear it).</summary>
    public class EmbeddableEditorBase { }

    /// <summary>
    /// Only Bold is kept here. Infragistics FontData also carries the font name, size, italic,
    /// underline and strikeout.
    /// </summary>
    public sealed class FontData
    {
        internal event EventHandler Changed;
        private DefaultableBoolean bold;
        public DefaultableBoolean Bold { get => bold; set { bold = value; Changed?.Invoke(this, EventArgs.Empty); } }
        public string BoldAsString
        {
            get => bold.ToString();
            set => Bold = (DefaultableBoolean)Enum.Parse(typeof(DefaultableBoolean), value, true);
        }
    }

    /// <summary>A set of visual settings; owners listen to Changed and apply it to the WinForms control.</summary>
    public class Appearance
    {
        public event EventHandler Changed;
        private Color backColor = Color.Empty, backColor2 = Color.Empty, foreColor = Color.Empty, borderColor = Color.Empty;
        private HAlign textHAlign; private VAlign textVAlign;
        public Appearance() { FontData = new FontData(); FontData.Changed += (s, e) => OnChanged(); }
        private void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);
        public Color BackColor { get => backColor; set { backColor = value; OnChanged(); } }
        /// <summary>
        /// BackColor2, BackColorAlpha, the gradient settings, BorderColor, ImageHAlign and
        /// TextTrimming are stored but never drawn, unlike in Infragistics. ApplyTo uses only the
        /// back and fore colours and Bold, and Image is applied only by UltraButton.
        /// </summary>
        public Color BackColor2 { get => backColor2; set { backColor2 = value; OnChanged(); } }
        public Alpha BackColorAlpha { get; set; }
        public GradientStyle BackGradientStyle { get; set; }
        public GradientAlignment BackGradientAlignment { get; set; }
        public Color BorderColor { get => borderColor; set { borderColor = value; OnChanged(); } }
        public Color ForeColor { get => foreColor; set { foreColor = value; OnChanged(); } }
        public FontData FontData { get; }
        public object Image { get; set; }
        public HAlign ImageHAlign { get; set; }
        public TextTrimming TextTrimming { get; set; }
        public HAlign TextHAlign { get => textHAlign; set { textHAlign = value; OnChanged(); } }
        public VAlign TextVAlign { get => textVAlign; set { textVAlign = value; OnChanged(); } }
        public string TextHAlignAsString { get => textHAlign.ToString(); set => TextHAlign = (HAlign)Enum.Parse(typeof(HAlign), value, true); }
        public string TextVAlignAsString { get => textVAlign.ToString(); set => TextVAlign = (VAlign)Enum.Parse(typeof(VAlign), value, true); }

        internal ContentAlignment ContentAlignment(ContentAlignment fallback)
        {
            int col = textHAlign == HAlign.Left ? 0 : textHAlign == HAlign.Center ? 1 : textHAlign == HAlign.Right ? 2 : -1;
            int row = textVAlign == VAlign.Top ? 0 : textVAlign == VAlign.Middle ? 1 : textVAlign == VAlign.Bottom ? 2 : -1;
            int fb = (int)Math.Log((int)fallback, 2);
            if (col < 0) col = fb % 4; if (row < 0) row = fb / 4;
            return (ContentAlignment)(1 << (row * 4 + col));
        }

        internal HorizontalAlignment HorizontalAlignment(HorizontalAlignment fallback) =>
            textHAlign == HAlign.Left ? System.Windows.Forms.HorizontalAlignment.Left : textHAlign == HAlign.Center ? System.Windows.Forms.HorizontalAlignment.Center
            : textHAlign == HAlign.Right ? System.Windows.Forms.HorizontalAlignment.Right : fallback;

        /// <summary>Applies colours and bold text to a control (its own alignment is applied by the control).</summary>
        internal void ApplyTo(Control c)
        {
            if (!backColor.IsEmpty) { try { c.BackColor = backColor; } catch (ArgumentException) { } }
            if (!foreColor.IsEmpty) c.ForeColor = foreColor;
            if (FontData.Bold != DefaultableBoolean.Default)
                c.Font = new Font(c.Font, FontData.Bold == DefaultableBoolean.True ? c.Font.Style | FontStyle.Bold : c.Font.Style & ~FontStyle.Bold);
        }
    }

    /// <summary>Keeps a control's Appearance and reapplies it when it changes.</summary>
    internal sealed class AppearanceHolder
    {
        private readonly Control owner; private readonly Action<Appearance> apply; private Appearance value;
        public AppearanceHolder(Control owner, Action<Appearance> apply) { this.owner = owner; this.apply = apply; }
        public Appearance Value
        {
            get { if (value == null) Value = new Appearance(); return value; }
            set
            {
                if (this.value != null) this.value.Changed -= OnChanged;
                this.value = value;
                if (value != null) { value.Changed += OnChanged; OnChanged(this, EventArgs.Empty); }
            }
        }
        private void OnChanged(object s, EventArgs e) { value.ApplyTo(owner); apply?.Invoke(value); }
    }

    /// <summary>One entry of a value list: a data value shown under a display text.</summary>
    public class ValueListItem
    {
        public ValueListItem() { }
        public ValueListItem(object dataValue) { DataValue = dataValue; }
        public ValueListItem(object dataValue, string displayText) { DataValue = dataValue; DisplayText = displayText; }
        private string displayText;
        public object DataValue { get; set; }
        public string DisplayText { get => displayText ?? Convert.ToString(DataValue); set => displayText = value; }
        public CheckState CheckState { get; set; }
        public object Tag { get; set; }
        public override string ToString() => DisplayText;
    }

    /// <summary>The items of an option set or combo editor; the owner is told of every change (index of the added or removed item, -1 for several).</summary>
    public class ValueListItemsCollection : IEnumerable
    {
        private readonly List<ValueListItem> items = new List<ValueListItem>();
        internal Action<int, bool> Changed;
        public int Count => items.Count;
        public ValueListItem this[int index] => items[index];
        public ValueListItem Add(object dataValue) => Add(new ValueListItem(dataValue));
        public ValueListItem Add(object dataValue, string displayText) => Add(new ValueListItem(dataValue, displayText));
        public ValueListItem Add(ValueListItem item) { items.Add(item); Changed?.Invoke(items.Count - 1, true); return item; }
        public void AddRange(ValueListItem[] values) { items.AddRange(values); Changed?.Invoke(-1, true); }
        public void Clear() { items.Clear(); Changed?.Invoke(-1, false); }
        public void RemoveAt(int index) { items.RemoveAt(index); Changed?.Invoke(index, false); }
        public int IndexOf(ValueListItem item) => items.IndexOf(item);
        public IEnumerator GetEnumerator() => items.GetEnumerator();
    }

    internal static class BorderStyles
    {
        /// <summary>
        /// Infragistics draws each of these border styles. This stub collapses them to three
        /// WinForms styles: Default and None give no border, Inset and InsetSoft give Fixed3D, and
        /// every other style (Dotted, Dashed, Rounded and the rest) gives FixedSingle.
        /// </summary>
        public static BorderStyle ToWinForms(UIElementBorderStyle s) =>
            s == UIElementBorderStyle.None || s == UIElementBorderStyle.Default ? BorderStyle.None
            : s == UIElementBorderStyle.Inset || s == UIElementBorderStyle.InsetSoft ? BorderStyle.Fixed3D : BorderStyle.FixedSingle;
    }
}

namespace Infragistics.Win.Layout
{
    public enum AnchorType { Center, North, NorthEast, East, SouthEast, South, SouthWest, West, NorthWest }
    public enum FillType { None, Horizontal, Vertical, Both }

    public class GridBagConstraint
    {
        public AnchorType Anchor { get; set; }
        public FillType Fill { get; set; }
        public int OriginX { get; set; } = -1;
        public int OriginY { get; set; } = -1;
    }
}

namespace Infragistics.Win.AppStyling
{
    /// <summary>Application style library: Load reads the .isl file (XML) and throws when it is missing or unreadable.</summary>
    public static class StyleManager
    {
        public static string LoadedFile { get; private set; }

        /// <summary>
        /// This only checks that the file parses as XML and records its name; no style is applied
        /// to any control, so every UseAppStyling setting has no effect. Infragistics'
        /// StyleManager.Load applies the loaded style library to the controls that use app styling.
        /// </summary>
        public static void Load(string fileName)
        {
            var doc = new System.Xml.XmlDocument();
            doc.Load(fileName);
            LoadedFile = fileName;
        }
    }
}
