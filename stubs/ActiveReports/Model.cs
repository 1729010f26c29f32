// Stand-in for GrapeCity ActiveReports' section report model (GrapeCity.ActiveReports.SectionReportModel,
// GrapeCity.ActiveReports.Data, DDCssLib): the sections, controls, calculated fields and style rules the 007
// reports' designer code builds, with the members it sets. Positions and sizes are in inches, as in the designer.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;

namespace GrapeCity.ActiveReports
{
    public enum BorderLineStyle { None, Solid, Dash, Dot, DashDot, DashDotDot, Double, ThickSolid }
}

namespace GrapeCity.ActiveReports.SectionReportModel
{
    public enum SummaryRunning { None, Group, All }
    public enum SummaryType { None, GrandTotal, PageTotal, SubTotal, PageCount }
    public enum SummaryFunc { Sum, Avg, Count, Min, Max }
    public enum GroupKeepTogether { None, FirstDetail, All }
    public enum LineStyle { Transparent, Solid, Dash, Dot, DashDot, DashDotDot, Double }
    public enum SizeModes { Clip, Stretch, Zoom }
    public enum PictureAlignment { TopLeft, TopRight, Center, BottomLeft, BottomRight }

    /// <summary>The four edges of a control's border; a side is drawn when its style is not None.</summary>
    public class Border
    {
        public Color TopColor { get; set; } = Color.Black;
        public Color BottomColor { get; set; } = Color.Black;
        public Color LeftColor { get; set; } = Color.Black;
        public Color RightColor { get; set; } = Color.Black;
        public BorderLineStyle TopStyle { get; set; }
        public BorderLineStyle BottomStyle { get; set; }
        public BorderLineStyle LeftStyle { get; set; }
        public BorderLineStyle RightStyle { get; set; }
    }

    /// <summary>Base of every report control.</summary>
    public abstract class ARControl : Component, ISupportInitialize
    {
        public string Name { get; set; } = "";
        public virtual float Left { get; set; }
        public virtual float Top { get; set; }
        public virtual float Width { get; set; }
        public virtual float Height { get; set; }
        public bool Visible { get; set; } = true;
        public object Tag { get; set; }
        public string DataField { get; set; } = "";
        public PointF Location
        {
            get { return new PointF(Left, Top); }
            set { Left = value.X; Top = value.Y; }
        }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>A text control: Label, TextBox and ReportInfo.</summary>
    public abstract class TextControl : ARControl
    {
        public string Style { get; set; } = "";
        public Border Border { get; } = new Border();
        public virtual bool CanGrow { get; set; }
        public bool CanShrink { get; set; }
        public bool MultiLine { get; set; } = true;
        /// <summary>The text the control prints now.</summary>
        internal abstract string PrintText { get; }
    }

    public class Label : TextControl
    {
        public string Text { get; set; } = "";
        /// <summary>
        /// HyperLink is stored, but neither layout nor the exports read it, whereas ActiveReports
        /// turns the text into a link in exports such as PDF.
        /// </summary>
        public string HyperLink { get; set; }
        internal override string PrintText { get { return Text; } }
    }

    /// <summary>A text box: Value, bound from DataField or set in code, prints through OutputFormat; Text prints as given.</summary>
    public class TextBox : TextControl
    {
        private object value;
        private string text = "";
        public TextBox() { CanGrow = true; }
        public string OutputFormat { get; set; } = "";
        public SummaryFunc SummaryFunc { get; set; }
        public string SummaryGroup { get; set; } = "";
        public SummaryRunning SummaryRunning { get; set; }
        public SummaryType SummaryType { get; set; }
        public string DistinctField { get; set; } = "";
        public string Text
        {
            get { return text; }
            set { text = value ?? ""; }
        }
        public object Value
        {
            get { return value; }
            set { this.value = value; text = FormatValue(value, OutputFormat); }
        }
        internal override string PrintText { get { return text; } }

        internal static string FormatValue(object v, string format)
        {
            if (v == null || v is DBNull) return "";
            IFormattable f = v as IFormattable;
            if (f != null && !string.IsNullOrEmpty(format) && !(v is bool)) return f.ToString(format, null);
            return Convert.ToString(v);
        }
    }

    /// <summary>Report information: FormatString with {PageNumber}, {PageCount} and {RunDateTime[:format]}.</summary>
    public class ReportInfo : TextControl
    {
        public string FormatString { get; set; } = "";
        internal override string PrintText { get { return FormatString; } }

        internal static string Expand(string format, int page, int pageCount, DateTime run)
        {
            string s = format.Replace("{PageNumber}", page.ToString()).Replace("{PageCount}", pageCount.ToString());
            int i;
            while ((i = s.IndexOf("{RunDateTime", StringComparison.Ordinal)) >= 0)
            {
                int end = s.IndexOf('}', i);
                if (end < 0) break;
                string token = s.Substring(i + 1, end - i - 1);
                int colon = token.IndexOf(':');
                string value = colon < 0 ? run.ToString() : run.ToString(token.Substring(colon + 1));
                s = s.Substring(0, i) + value + s.Substring(end + 1);
            }
            return s;
        }
    }

    public class Line : ARControl
    {
        public float X1 { get; set; }
        public float X2 { get; set; }
        public float Y1 { get; set; }
        public float Y2 { get; set; }
        public float LineWeight { get; set; } = 1f;
        public Color LineColor { get; set; } = Color.Black;
        public LineStyle LineStyle { get; set; } = LineStyle.Solid;
        public override float Left { get { return Math.Min(X1, X2); } set { float d = value - Left; X1 += d; X2 += d; } }
        public override float Top { get { return Math.Min(Y1, Y2); } set { float d = value - Top; Y1 += d; Y2 += d; } }
        public override float Width { get { return Math.Abs(X2 - X1); } set { } }
        public override float Height { get { return Math.Abs(Y2 - Y1); } set { } }
    }

    /// <summary>A picture: Image, or ImageData read as an image.</summary>
    public class Picture : ARControl
    {
        private Stream imageData;
        public Image Image { get; set; }
        public Stream ImageData
        {
            get { return imageData; }
            set
            {
                imageData = value;
                if (value != null && value.Length > 0) { value.Position = 0; Image = Image.FromStream(value); }
            }
        }
        public SizeModes SizeMode { get; set; }
        public PictureAlignment PictureAlignment { get; set; }
        public Color BackColor { get; set; } = Color.Transparent;
        public Color LineColor { get; set; } = Color.Black;
        public LineStyle LineStyle { get; set; } = LineStyle.Transparent;
        public float LineWeight { get; set; } = 1f;
        public Border Border { get; } = new Border();
    }

    /// <summary>A subreport: its Report runs each time the section holding it prints.</summary>
    public class SubReport : ARControl
    {
        public SectionReport Report { get; set; }
        public string ReportName { get; set; } = "";
        public bool CloseBorder { get; set; }
    }

    public class ControlCollection : IEnumerable
    {
        private readonly List<ARControl> items = new List<ARControl>();
        public void AddRange(ARControl[] controls) { items.AddRange(controls); }
        public void Add(ARControl control) { items.Add(control); }
        public int Count { get { return items.Count; } }
        public ARControl this[int index] { get { return items[index]; } }
        public IEnumerator GetEnumerator() { return items.GetEnumerator(); }
        internal List<ARControl> List { get { return items; } }
    }

    /// <summary>Base of the report's bands. Format fires before a band is laid out, BeforePrint just before it prints.</summary>
    public abstract class Section : Component
    {
        public string Name { get; set; } = "";
        public float Height { get; set; }
        /// <summary>
        /// Layout never reads this flag, so a section always grows to fit its controls, whereas in
        /// ActiveReports a section with CanGrow false keeps its set height.
        /// </summary>
        public bool CanGrow { get; set; } = true;
        public bool CanShrink { get; set; }
        public bool KeepTogether { get; set; }
        public bool Visible { get; set; } = true;
        public Color BackColor { get; set; } = Color.Empty;
        public ControlCollection Controls { get; } = new ControlCollection();
        public event EventHandler Format;
        public event EventHandler BeforePrint;
        internal void OnFormat() { Format?.Invoke(this, EventArgs.Empty); }
        internal void OnBeforePrint() { BeforePrint?.Invoke(this, EventArgs.Empty); }
    }

    public class Detail : Section
    {
        public float ColumnSpacing { get; set; }
    }

    /// <summary>Starts a group whenever the value of DataField changes; with no DataField, one group holds every row.</summary>
    public class GroupHeader : Section
    {
        public string DataField { get; set; } = "";
        /// <summary>
        /// Layout reads only the section's own KeepTogether and ignores this value, whereas
        /// ActiveReports uses it to keep a group header on a page with its first detail or with the
        /// whole group.
        /// </summary>
        public GroupKeepTogether GroupKeepTogether { get; set; }
        public bool ColumnGroupKeepTogether { get; set; }
    }

    public class GroupFooter : Section { }
    public class PageHeader : Section { }
    public class PageFooter : Section { }
}

namespace GrapeCity.ActiveReports.Data
{
    public enum FieldTypeEnum { None, String, Int32, Double, DateTime, Boolean }

    /// <summary>A calculated field: Formula (a DataColumn expression over the row's fields) or DefaultValue; Value is the current row's.</summary>
    public class Field : Component, ISupportInitialize
    {
        public string Name { get; set; } = "";
        public string Formula { get; set; }
        public object DefaultValue { get; set; }
        public FieldTypeEnum FieldType { get; set; }
        public object Tag { get; set; }
        public object Value { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class FieldCollection : IEnumerable
    {
        private readonly List<Field> items = new List<Field>();
        public void Add(Field field) { items.Add(field); }
        public int Count { get { return items.Count; } }
        public Field this[int index] { get { return items[index]; } }
        public Field this[string name] { get { return items.Find(f => f.Name == name); } }
        public IEnumerator GetEnumerator() { return items.GetEnumerator(); }
    }
}

namespace DDCssLib
{
    /// <summary>A named style (CSS-like "name: value" pairs), optionally based on another rule.</summary>
    public class StyleSheetRule
    {
        public StyleSheetRule(string style, string name) : this(style, name, null) { }
        public StyleSheetRule(string style, string name, string parent) { Style = style; Name = name; Parent = parent; }
        public string Style { get; }
        public string Name { get; }
        public string Parent { get; }
    }
}
