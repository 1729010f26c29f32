// Stand-in for GrapeCity ActiveReports' SectionReport (GrapeCity.ActiveReports): a plain report engine for
// the 007 reports. Run fires ReportStart, reads the rows of DataSource/DataMember (with the calculated fields'
// formulas as DataColumn expressions), fires DataInitialize, then for each row binds DataField controls,
// breaks groups on GroupHeader.DataField and fires the sections' Format and BeforePrint in report order
// (group headers, detail, group footers), keeps SubTotal/PageTotal/GrandTotal summaries (Sum, Avg, Count,
// Min, Max), runs each SubReport when its section prints, and lays the visible sections out on pages
// (page header and footer on each, CanGrow/CanShrink, KeepTogether), expanding ReportInfo tokens last.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using BindingSource = System.Windows.Forms.BindingSource;
using GrapeCity.ActiveReports.Data;
using GrapeCity.ActiveReports.Document.Section;
using GrapeCity.ActiveReports.SectionReportModel;
using SectionDocument = GrapeCity.ActiveReports.Document.SectionDocument;
using ReportSection = GrapeCity.ActiveReports.SectionReportModel.Section;

namespace GrapeCity.ActiveReports
{
    public class Margins
    {
        public float Top { get; set; } = 1f;
        public float Bottom { get; set; } = 1f;
        public float Left { get; set; } = 1f;
        public float Right { get; set; } = 1f;
    }

    /// <summary>Paper size in inches; Landscape turns it.</summary>
    public class PageSettings
    {
        public Margins Margins { get; } = new Margins();
        public PageOrientation Orientation { get; set; }
        public float PaperHeight { get; set; } = 11f;
        public float PaperWidth { get; set; } = 8.5f;
        /// <summary>
        /// Gutter and MirrorMargins are stored but never read, so every page puts its items at
        /// Margins.Left. ActiveReports instead adds the gutter to the binding margin, and with
        /// mirrored margins it swaps the left and right margins on facing pages.
        /// </summary>
        public float Gutter { get; set; }
        public bool MirrorMargins { get; set; }
    }

    public class SectionCollection : IEnumerable<ReportSection>
    {
        private readonly List<ReportSection> items = new List<ReportSection>();
        public void Add(ReportSection section) { items.Add(section); }
        public int Count { get { return items.Count; } }
        public ReportSection this[int index] { get { return items[index]; } }
        public IEnumerator<ReportSection> GetEnumerator() { return items.GetEnumerator(); }
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() { return items.GetEnumerator(); }
    }

    public class StyleSheet
    {
        private readonly Dictionary<string, DDCssLib.StyleSheetRule> rules = new Dictionary<string, DDCssLib.StyleSheetRule>();
        public void Add(DDCssLib.StyleSheetRule rule) { rules[rule.Name] = rule; }

        internal TextStyle Resolve(string name)
        {
            DDCssLib.StyleSheetRule rule;
            if (name == null || !rules.TryGetValue(name, out rule)) return new TextStyle();
            return Resolve(rule.Parent).Apply(rule.Style);
        }
    }

    public class SectionReport : Component, ISupportInitialize
    {
        /// <summary>A laid-out section: its height and what it prints, relative to its top left corner.</summary>
        private sealed class Band
        {
            public float Height;
            public bool KeepTogether;
            public readonly List<PageItem> Items = new List<PageItem>();
        }

        private sealed class Summary
        {
            public readonly List<double> Values = new List<double>();
            public object Result(SummaryFunc func)
            {
                switch (func)
                {
                    case SummaryFunc.Count: return Values.Count;
                    case SummaryFunc.Avg: return Values.Count == 0 ? 0d : Values.Average();
                    case SummaryFunc.Min: return Values.Count == 0 ? 0d : Values.Min();
                    case SummaryFunc.Max: return Values.Count == 0 ? 0d : Values.Max();
                    default: return Values.Sum();
                }
            }
        }

        private DataTable table;
        private DataRow detailRow;
        private Dictionary<TextBox, Summary> summaries;
        private TextStyle normalStyle;
        // page layout state of the main report's run
        private Page page;
        private float pageWidth, pageHeight, y, bodyTop, bodyBottom;
        private DateTime runTime;

        public SectionReport()
        {
            Document = new SectionDocument();
        }

        public SectionDocument Document { get; private set; }
        public PageSettings PageSettings { get; } = new PageSettings();
        public float PrintWidth { get; set; } = 6.5f;
        public SectionCollection Sections { get; } = new SectionCollection();
        public StyleSheet StyleSheet { get; } = new StyleSheet();
        public FieldCollection CalculatedFields { get; } = new FieldCollection();
        /// <summary>The fields of the row being printed: its columns and the calculated fields.</summary>
        public FieldCollection Fields { get; } = new FieldCollection();
        public object DataSource { get; set; }
        public string DataMember { get; set; } = "";
        public bool MasterReport { get; set; }
        /// <summary>
        /// The stub only stores this value and runs no report script, whereas ActiveReports
        /// compiles and runs the report's script in this language.
        /// </summary>
        public string ScriptLanguage { get; set; } = "C#";
        public bool ShowParameterUI { get; set; } = true;

        public event EventHandler ReportStart;
        public event EventHandler DataInitialize;

        public void BeginInit() { }
        public void EndInit() { }

        public void Run() { Run(true); }

        /// <summary>Runs the report and lays its pages into Document.Pages.</summary>
        public void Run(bool syncDocument)
        {
            Document.Pages.Clear();
            runTime = DateTime.Now;
            pageWidth = PageSettings.PaperWidth;
            pageHeight = PageSettings.PaperHeight;
            if ((PageSettings.Orientation == PageOrientation.Landscape || Document.Printer.Landscape) != (pageWidth > pageHeight))
            {
                float t = pageWidth; pageWidth = pageHeight; pageHeight = t;
            }
            page = null;
            Walk(Place);
            if (page == null && Document.Pages.Count == 0) NewPage();
            if (page != null) EndPage();
            int count = Document.Pages.Count;
            for (int i = 0; i < count; i++)
                foreach (TextItem item in Document.Pages[i].Items.OfType<TextItem>().Where(t => t.InfoFormat != null))
                    item.Text = ReportInfo.Expand(item.InfoFormat, i + 1, count, runTime);
            Document.OnPagesChanged();
        }

        /// <summary>Runs the report as a subreport: its bands without page header or footer.</summary>
        private List<Band> RunAsSubReport()
        {
            List<Band> bands = new List<Band>();
            runTime = DateTime.Now;
            Walk(b => bands.Add(b));
            return bands;
        }

        private void Walk(Action<Band> emit)
        {
            normalStyle = StyleSheet.Resolve("Normal");
            ReportStart?.Invoke(this, EventArgs.Empty);
            table = ReadRows();
            DataInitialize?.Invoke(this, EventArgs.Empty);

            List<GroupHeader> headers = Sections.OfType<GroupHeader>().ToList();
            List<GroupFooter> footers = Sections.OfType<GroupFooter>().ToList();
            footers.Reverse();
            Detail detail = Sections.OfType<Detail>().FirstOrDefault();
            summaries = new Dictionary<TextBox, Summary>();
            foreach (TextBox tb in AllControls().OfType<TextBox>().Where(t => t.SummaryType != SummaryType.None))
                summaries[tb] = new Summary();

            object[] keys = new object[headers.Count];
            int rowIndex = 0;
            foreach (DataRow row in table.Rows)
            {
                int level = headers.Count;
                for (int i = 0; i < headers.Count; i++)
                {
                    object key = FieldValue(row, headers[i].DataField);
                    if (rowIndex == 0 || !Equals(key, keys[i])) { level = i; break; }
                }
                if (rowIndex > 0)
                    for (int i = headers.Count - 1; i >= level; i--)
                        if (i < footers.Count) Emit(footers[i], emit);
                Bind(row);
                for (int i = level; i < headers.Count; i++)
                {
                    keys[i] = FieldValue(row, headers[i].DataField);
                    foreach (var s in summaries.Where(s => s.Key.SummaryType == SummaryType.SubTotal && GroupOf(s.Key) == headers[i]))
                        s.Value.Values.Clear();
                    Emit(headers[i], emit);
                }
                Accumulate(row, t => t != SummaryType.PageTotal);
                detailRow = row;
                Emit(detail, emit);
                detailRow = null;
                rowIndex++;
            }
            if (rowIndex > 0)
                for (int i = headers.Count - 1; i >= 0; i--)
                    if (i < footers.Count) Emit(footers[i], emit);
        }

        private IEnumerable<ARControl> AllControls()
        {
            return Sections.SelectMany(s => s.Controls.List);
        }

        /// <summary>The group header a SubTotal resets with: its SummaryGroup, else the group of the footer holding it.</summary>
        private GroupHeader GroupOf(TextBox tb)
        {
            List<GroupHeader> headers = Sections.OfType<GroupHeader>().ToList();
            GroupHeader named = headers.FirstOrDefault(h => h.Name == tb.SummaryGroup);
            if (named != null || headers.Count == 0) return named;
            List<GroupFooter> footers = Sections.OfType<GroupFooter>().ToList();
            int i = footers.FindIndex(f => f.Controls.List.Contains(tb));
            return i < 0 ? null : headers[Math.Max(0, headers.Count - 1 - i)];
        }

        /// <summary>The rows of DataSource/DataMember in a working table that also holds the calculated fields.</summary>
        private DataTable ReadRows()
        {
            object source = DataSource;
            BindingSource bs = source as BindingSource;
            if (bs != null) source = bs.List;
            DataTable src = null;
            DataSet ds = source as DataSet;
            if (ds != null) src = string.IsNullOrEmpty(DataMember) ? (ds.Tables.Count > 0 ? ds.Tables[0] : null) : ds.Tables[DataMember];
            else if (source is DataTable) src = (DataTable)source;
            else if (source is DataView) src = ((DataView)source).ToTable();
            DataTable work = src == null ? new DataTable() : src.Clone();
            foreach (DataColumn c in work.Columns) { c.Expression = ""; c.ReadOnly = false; c.AllowDBNull = true; c.AutoIncrement = false; }
            work.Constraints.Clear();
            work.PrimaryKey = null;
            foreach (Field f in CalculatedFields)
            {
                if (string.IsNullOrEmpty(f.Name) || work.Columns.Contains(f.Name)) continue;
                Type type = f.FieldType == FieldTypeEnum.String ? typeof(string) : f.FieldType == FieldTypeEnum.Int32 ? typeof(int)
                    : f.FieldType == FieldTypeEnum.Double ? typeof(double) : f.FieldType == FieldTypeEnum.DateTime ? typeof(DateTime)
                    : f.FieldType == FieldTypeEnum.Boolean ? typeof(bool) : typeof(object);
                DataColumn col = new DataColumn(f.Name, type);
                if (f.DefaultValue != null) col.DefaultValue = f.DefaultValue;
                work.Columns.Add(col);
            }
            if (src != null)
                foreach (DataRow r in src.Rows)
                    if (r.RowState != DataRowState.Deleted) work.ImportRow(r);
            foreach (Field f in CalculatedFields)
                if (!string.IsNullOrEmpty(f.Formula) && work.Columns.Contains(f.Name) && (src == null || !src.Columns.Contains(f.Name)))
                    work.Columns[f.Name].Expression = f.Formula;
            return work;
        }

        private object FieldValue(DataRow row, string field)
        {
            if (string.IsNullOrEmpty(field) || !row.Table.Columns.Contains(field)) return null;
            object v = row[field];
            return v is DBNull ? null : v;
        }

        private void Bind(DataRow row)
        {
            foreach (Field f in CalculatedFields) f.Value = FieldValue(row, f.Name);
            foreach (DataColumn c in row.Table.Columns)
            {
                Field f = Fields[c.ColumnName];
                if (f == null) Fields.Add(f = new Field { Name = c.ColumnName });
                f.Value = FieldValue(row, c.ColumnName);
            }
            foreach (TextBox tb in AllControls().OfType<TextBox>())
                if (tb.SummaryType == SummaryType.None && !string.IsNullOrEmpty(tb.DataField) && row.Table.Columns.Contains(tb.DataField))
                    tb.Value = FieldValue(row, tb.DataField);
        }

        private void Accumulate(DataRow row, Func<SummaryType, bool> which)
        {
            foreach (var s in summaries)
            {
                if (!which(s.Key.SummaryType)) continue;
                object v = FieldValue(row, s.Key.DataField);
                double d;
                if (v != null && double.TryParse(Convert.ToString(v), out d)) s.Value.Values.Add(d);
                else if (s.Key.SummaryFunc == SummaryFunc.Count && v != null) s.Value.Values.Add(0d);
            }
        }

        /// <summary>Formats a section; if it stays visible, lays it out and hands it on.</summary>
        private void Emit(ReportSection section, Action<Band> emit)
        {
            if (section == null) return;
            foreach (TextBox tb in section.Controls.List.OfType<TextBox>())
            {
                Summary s;
                if (summaries != null && summaries.TryGetValue(tb, out s)) tb.Value = s.Result(tb.SummaryFunc);
            }
            section.OnFormat();
            if (!section.Visible) return;
            section.OnBeforePrint();
            emit(Layout(section));
        }

        /// <summary>Places a section's visible controls; controls below one that grows or shrinks move with it.</summary>
        private Band Layout(ReportSection section)
        {
            Band band = new Band { KeepTogether = section.KeepTogether };
            List<KeyValuePair<float, float>> moves = new List<KeyValuePair<float, float>>();
            Dictionary<ARControl, List<PageItem>> placed = new Dictionary<ARControl, List<PageItem>>();
            float bottom = 0f;
            foreach (ARControl c in section.Controls.List.OrderBy(c => c.Top).ToList())
            {
                if (!c.Visible) continue;
                List<PageItem> items = placed[c] = new List<PageItem>();
                float top = c.Top + moves.Where(m => m.Key <= c.Top + 0.001f).Sum(m => m.Value);
                float h = c.Height;
                if (c is TextControl)
                {
                    TextControl t = (TextControl)c;
                    TextStyle style = normalStyle.Apply(t.Style);
                    string text = t.PrintText;
                    if (t.CanGrow && t.MultiLine && !string.IsNullOrEmpty(text))
                        h = Math.Max(h, style.MeasureHeight(text, c.Width));
                    if (t.CanShrink && string.IsNullOrEmpty(text)) h = 0f;
                    items.Add(new TextItem { X = c.Left, Y = top, W = c.Width, H = h, Text = text, Style = style, InfoFormat = (c as ReportInfo)?.FormatString });
                    AddBorder(items, t.Border, c.Left, top, c.Width, h);
                }
                else if (c is Line)
                {
                    Line l = (Line)c;
                    // Any style other than Transparent is drawn as a plain solid line, whereas
                    // ActiveReports draws Dash, Dot, Double and the other styles as their names
                    // say.
                    if (l.LineStyle != LineStyle.Transparent)
                        items.Add(new LineItem { X = l.X1, Y = l.Y1 + top - c.Top, X2 = l.X2, Y2 = l.Y2 + top - c.Top, W = c.Width, H = c.Height, Weight = l.LineWeight, Color = l.LineColor });
                }
                else if (c is Picture)
                {
                    Picture p = (Picture)c;
                    if (p.BackColor.A > 0) items.Add(new FillItem { X = c.Left, Y = top, W = c.Width, H = h, Color = p.BackColor });
                    if (p.Image != null) items.Add(new ImageItem { X = c.Left, Y = top, W = c.Width, H = h, Image = p.Image, SizeMode = p.SizeMode, Alignment = p.PictureAlignment });
                    if (p.LineStyle != LineStyle.Transparent)
                    {
                        Border b = new Border { TopColor = p.LineColor, BottomColor = p.LineColor, LeftColor = p.LineColor, RightColor = p.LineColor, TopStyle = BorderLineStyle.Solid, BottomStyle = BorderLineStyle.Solid, LeftStyle = BorderLineStyle.Solid, RightStyle = BorderLineStyle.Solid };
                        AddBorder(items, b, c.Left, top, c.Width, h);
                    }
                    AddBorder(items, p.Border, c.Left, top, c.Width, h);
                }
                else if (c is SubReport)
                {
                    SubReport sr = (SubReport)c;
                    h = 0f;
                    if (sr.Report != null)
                        foreach (Band b in sr.Report.RunAsSubReport())
                        {
                            foreach (PageItem item in b.Items) items.Add(item.Moved(c.Left, top + h));
                            h += b.Height;
                        }
                }
                if (Math.Abs(h - c.Height) > 0.0001f)
                    moves.Add(new KeyValuePair<float, float>(c.Top + c.Height, section.CanShrink ? h - c.Height : Math.Max(0f, h - c.Height)));
                // a line's weight (pixels at 96 dpi) reaches half its width below it
                bottom = Math.Max(bottom, top + h + (c is Line ? ((Line)c).LineWeight / 192f : 0f));
            }
            // drawn in the order the section holds its controls
            foreach (ARControl c in section.Controls.List)
                if (placed.ContainsKey(c)) band.Items.AddRange(placed[c]);
            band.Height = section.CanShrink ? bottom : Math.Max(section.Height + moves.Sum(m => m.Value), bottom);
            if (!section.BackColor.IsEmpty && section.BackColor.A > 0)
                band.Items.Insert(0, new FillItem { X = 0, Y = 0, W = PrintWidth, H = band.Height, Color = section.BackColor });
            return band;
        }

        /// <summary>
        /// Each side whose style is not None becomes a plain line with no weight set, whatever its
        /// style, whereas ActiveReports draws dashed, dotted, double and thick borders as such.
        /// </summary>
        private static void AddBorder(List<PageItem> items, Border b, float x, float y, float w, float h)
        {
            if (b.TopStyle != BorderLineStyle.None) items.Add(new LineItem { X = x, Y = y, X2 = x + w, Y2 = y, Color = b.TopColor });
            if (b.BottomStyle != BorderLineStyle.None) items.Add(new LineItem { X = x, Y = y + h, X2 = x + w, Y2 = y + h, Color = b.BottomColor });
            if (b.LeftStyle != BorderLineStyle.None) items.Add(new LineItem { X = x, Y = y, X2 = x, Y2 = y + h, Color = b.LeftColor });
            if (b.RightStyle != BorderLineStyle.None) items.Add(new LineItem { X = x + w, Y = y, X2 = x + w, Y2 = y + h, Color = b.RightColor });
        }

        // ---- pages of the main report ----

        private void Place(Band band)
        {
            if (page == null) NewPage();
            // a section kept together that doesn't fit starts a new page; others break where they reach the page's end
            if (band.KeepTogether && band.Height > bodyBottom - y && y > bodyTop + 0.001f) { EndPage(); NewPage(); }
            while (band.Height > bodyBottom - y + 0.001f)
            {
                float cut = bodyBottom - y;
                for (bool moved = true; moved; )
                {
                    moved = false;
                    foreach (PageItem item in band.Items)
                    {
                        if (item is FillItem) continue;
                        float top = Math.Min(item.Y, item is LineItem ? ((LineItem)item).Y2 : item.Y);
                        float end = Math.Max(item.Y + (item is LineItem ? 0 : item.H), item is LineItem ? ((LineItem)item).Y2 : 0);
                        if (top < cut - 0.001f && end > cut + 0.001f && top > 0.001f && end - top <= bodyBottom - bodyTop) { cut = top; moved = true; }
                    }
                }
                if (cut <= 0.001f)
                {
                    if (y > bodyTop + 0.001f) { EndPage(); NewPage(); continue; }
                    cut = bodyBottom - y;
                }
                Band rest = new Band { Height = band.Height - cut };
                foreach (PageItem item in band.Items)
                    if (item.Y < cut - 0.001f) Put(item, 0f);
                    else rest.Items.Add(item.Moved(0f, -cut));
                EndPage();
                NewPage();
                band = rest;
            }
            foreach (PageItem item in band.Items) Put(item, 0f);
            y += band.Height;
            if (detailRow != null) Accumulate(detailRow, t => t == SummaryType.PageTotal);
        }

        private void Put(PageItem item, float dy)
        {
            page.Items.Add(item.Moved(PageSettings.Margins.Left, y + dy));
        }

        private void NewPage()
        {
            page = new Page(pageWidth, pageHeight);
            Document.Pages.Add(page);
            if (summaries != null)
                foreach (var s in summaries.Where(s => s.Key.SummaryType == SummaryType.PageTotal)) s.Value.Values.Clear();
            y = PageSettings.Margins.Top;
            PageFooter footer = Sections.OfType<PageFooter>().FirstOrDefault();
            bodyBottom = pageHeight - PageSettings.Margins.Bottom - (footer != null && footer.Visible ? footer.Height : 0f);
            Emit(Sections.OfType<PageHeader>().FirstOrDefault(), b =>
            {
                foreach (PageItem item in b.Items) Put(item, 0f);
                y += b.Height;
            });
            bodyTop = y;
        }

        private void EndPage()
        {
            y = bodyBottom;
            Emit(Sections.OfType<PageFooter>().FirstOrDefault(), b =>
            {
                foreach (PageItem item in b.Items) Put(item, 0f);
            });
            page = null;
        }
    }
}
