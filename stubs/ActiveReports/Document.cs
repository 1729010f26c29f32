// Stand-in for GrapeCity ActiveReports' section document (GrapeCity.ActiveReports.Document,
// GrapeCity.ActiveReports.Document.Section): the pages a report run lays out, each a list of placed texts,
// lines, fills and pictures in inches, drawn with GDI+ as page images for the viewer and the printer, and printed
// through a PrintDocument to the printer Document.Printer names.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.Windows.Forms;
using GrapeCity.ActiveReports.Document.Section;

namespace GrapeCity.ActiveReports.Document.Section
{
    public enum PageOrientation { Default, Portrait, Landscape }

    /// <summary>One laid-out page; Width and Height in inches.</summary>
    public class Page
    {
        internal readonly List<PageItem> Items = new List<PageItem>();
        public Page(float width, float height) { Width = width; Height = height; }
        public float Width { get; }
        public float Height { get; }

        /// <summary>Draws the page on a Graphics with k of its units to the inch.</summary>
        public void Draw(Graphics g, float k)
        {
            foreach (PageItem item in Items) item.Draw(g, k);
        }

        /// <summary>The page as a bitmap of dpi dots per inch on white.</summary>
        public Bitmap ToBitmap(float dpi)
        {
            Bitmap bmp = new Bitmap((int)Math.Ceiling(Width * dpi), (int)Math.Ceiling(Height * dpi));
            bmp.SetResolution(dpi, dpi);
            using (Graphics g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.White);
                g.PageUnit = GraphicsUnit.Pixel;
                g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias;
                Draw(g, dpi);
            }
            return bmp;
        }
    }

    public class PagesCollection : IEnumerable<Page>
    {
        private readonly List<Page> pages = new List<Page>();
        public int Count { get { return pages.Count; } }
        public Page this[int index] { get { return pages[index]; } }
        public void Add(Page page) { pages.Add(page); }
        public void Clear() { pages.Clear(); }
        public IEnumerator<Page> GetEnumerator() { return pages.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return pages.GetEnumerator(); }
    }

    /// <summary>A text style read from the CSS-like Style strings ("font-size: 9pt; font-weight: bold; ...").</summary>
    internal sealed class TextStyle
    {
        public string FontName = "Arial";
        public float Size = 10f;
        public bool Bold, Italic, Underline, NoWrap;
        public Color Color = Color.Black;
        public Color BackColor = Color.Empty;
        public StringAlignment Align = StringAlignment.Near;
        public StringAlignment VAlign = StringAlignment.Near;

        public TextStyle Apply(string style)
        {
            TextStyle s = (TextStyle)MemberwiseClone();
            if (string.IsNullOrEmpty(style)) return s;
            foreach (string part in style.Split(';'))
            {
                int colon = part.IndexOf(':');
                if (colon < 0) continue;
                string key = part.Substring(0, colon).Trim().ToLowerInvariant();
                string value = part.Substring(colon + 1).Trim();
                switch (key)
                {
                    case "font-family": s.FontName = value.Trim('\'', '"'); break;
                    case "font-size":
                        float size;
                        if (float.TryParse(value.Replace("pt", ""), NumberStyles.Float, CultureInfo.InvariantCulture, out size)) s.Size = size;
                        break;
                    case "font-weight": s.Bold = value.ToLowerInvariant() == "bold"; break;
                    case "font-style": s.Italic = value.ToLowerInvariant() == "italic"; break;
                    case "text-decoration": s.Underline = value.ToLowerInvariant().Contains("underline"); break;
                    case "white-space": s.NoWrap = value.ToLowerInvariant() == "nowrap"; break;
                    case "color": s.Color = ParseColor(value, s.Color); break;
                    case "background-color": s.BackColor = ParseColor(value, s.BackColor); break;
                    case "text-align":
                        s.Align = value == "center" ? StringAlignment.Center : value == "right" ? StringAlignment.Far : StringAlignment.Near;
                        break;
                    case "vertical-align":
                        s.VAlign = value == "middle" ? StringAlignment.Center : value == "bottom" ? StringAlignment.Far : StringAlignment.Near;
                        break;
                }
            }
            return s;
        }

        private static Color ParseColor(string value, Color fallback)
        {
            try
            {
                if (value.StartsWith("rgb(", StringComparison.OrdinalIgnoreCase))
                {
                    string[] p = value.Substring(4).TrimEnd(')').Split(',');
                    return Color.FromArgb(int.Parse(p[0].Trim()), int.Parse(p[1].Trim()), int.Parse(p[2].Trim()));
                }
                return ColorTranslator.FromHtml(value);
            }
            catch (Exception) { return fallback; }
        }

        public Font CreateFont()
        {
            FontStyle fs = (Bold ? FontStyle.Bold : 0) | (Italic ? FontStyle.Italic : 0) | (Underline ? FontStyle.Underline : 0);
            return new Font(FontName, Size, fs, GraphicsUnit.Point);
        }

        public StringFormat CreateFormat()
        {
            StringFormat f = new StringFormat(StringFormat.GenericTypographic);
            f.Alignment = Align;
            f.LineAlignment = VAlign;
            f.Trimming = StringTrimming.None;
            f.FormatFlags |= StringFormatFlags.MeasureTrailingSpaces;
            if (NoWrap) f.FormatFlags |= StringFormatFlags.NoWrap;
            return f;
        }

        private static readonly Graphics measure = CreateMeasure();
        private static Graphics CreateMeasure()
        {
            Bitmap bmp = new Bitmap(1, 1);
            bmp.SetResolution(96f, 96f);
            Graphics g = Graphics.FromImage(bmp);
            g.PageUnit = GraphicsUnit.Pixel;
            return g;
        }

        /// <summary>Height in inches the text takes when wrapped to width inches.</summary>
        public float MeasureHeight(string text, float width)
        {
            if (string.IsNullOrEmpty(text)) return 0f;
            using (Font font = CreateFont())
            using (StringFormat f = CreateFormat())
            {
                lock (measure) return measure.MeasureString(text, font, new SizeF(Math.Max(width, 0.01f) * 96f, 100000f), f).Height / 96f;
            }
        }

        /// <summary>Width in inches of one line of text.</summary>
        public float MeasureWidth(string text)
        {
            if (string.IsNullOrEmpty(text)) return 0f;
            using (Font font = CreateFont())
            using (StringFormat f = CreateFormat())
            {
                f.FormatFlags |= StringFormatFlags.NoWrap;
                lock (measure) return measure.MeasureString(text, font, new SizeF(100000f, 100000f), f).Width / 96f;
            }
        }

        /// <summary>The text broken into the lines it prints on within width inches.</summary>
        public List<string> WrapLines(string text, float width)
        {
            List<string> lines = new List<string>();
            foreach (string para in (text ?? "").Replace("\r\n", "\n").Replace('\r', '\n').Split('\n'))
            {
                if (NoWrap || MeasureWidth(para) <= width) { lines.Add(para); continue; }
                string line = "";
                foreach (string word in para.Split(' '))
                {
                    string candidate = line.Length == 0 ? word : line + " " + word;
                    if (line.Length > 0 && MeasureWidth(candidate) > width) { lines.Add(line); line = word; }
                    else line = candidate;
                }
                lines.Add(line);
            }
            return lines;
        }
    }

    /// <summary>Something placed on a page, in inches from the page's top left corner.</summary>
    internal abstract class PageItem
    {
        public float X, Y, W, H;
        public abstract void Draw(Graphics g, float k);
        public virtual PageItem Moved(float dx, float dy)
        {
            PageItem copy = (PageItem)MemberwiseClone();
            copy.X += dx; copy.Y += dy;
            return copy;
        }
    }

    internal sealed class TextItem : PageItem
    {
        public string Text = "";
        public TextStyle Style;
        /// <summary>A ReportInfo's FormatString, expanded once the page count is known.</summary>
        public string InfoFormat;

        public override void Draw(Graphics g, float k)
        {
            if (!Style.BackColor.IsEmpty && Style.BackColor.A > 0)
                using (Brush b = new SolidBrush(Style.BackColor)) g.FillRectangle(b, X * k, Y * k, W * k, H * k);
            if (string.IsNullOrEmpty(Text)) return;
            using (Font font = Style.CreateFont())
            using (StringFormat f = Style.CreateFormat())
            using (Brush brush = new SolidBrush(Style.Color))
                g.DrawString(Text, font, brush, new RectangleF(X * k, Y * k, W * k, H * k), f);
        }
    }

    internal sealed class LineItem : PageItem
    {
        public float X2, Y2, Weight = 1f;
        public Color Color = Color.Black;

        public override void Draw(Graphics g, float k)
        {
            using (Pen pen = new Pen(Color, Math.Max(Weight, 0.5f) * k / 96f)) g.DrawLine(pen, X * k, Y * k, X2 * k, Y2 * k);
        }

        public override PageItem Moved(float dx, float dy)
        {
            LineItem copy = (LineItem)base.Moved(dx, dy);
            copy.X2 += dx; copy.Y2 += dy;
            return copy;
        }
    }

    internal sealed class FillItem : PageItem
    {
        public Color Color;
        public override void Draw(Graphics g, float k)
        {
            using (Brush b = new SolidBrush(Color)) g.FillRectangle(b, X * k, Y * k, W * k, H * k);
        }
    }

    internal sealed class ImageItem : PageItem
    {
        public Image Image;
        public SectionReportModel.SizeModes SizeMode;
        public SectionReportModel.PictureAlignment Alignment;

        /// <summary>Where the image is drawn: stretched to the box, zoomed to fit it, or at its own size (clipped).</summary>
        public RectangleF Target()
        {
            float iw = Image.Width / Math.Max(Image.HorizontalResolution, 1f);
            float ih = Image.Height / Math.Max(Image.VerticalResolution, 1f);
            if (SizeMode == SectionReportModel.SizeModes.Stretch) return new RectangleF(X, Y, W, H);
            if (SizeMode == SectionReportModel.SizeModes.Zoom)
            {
                float k = Math.Min(W / iw, H / ih);
                iw *= k; ih *= k;
            }
            float x = X, y = Y;
            switch (Alignment)
            {
                case SectionReportModel.PictureAlignment.TopRight: x = X + W - iw; break;
                case SectionReportModel.PictureAlignment.Center: x = X + (W - iw) / 2; y = Y + (H - ih) / 2; break;
                case SectionReportModel.PictureAlignment.BottomLeft: y = Y + H - ih; break;
                case SectionReportModel.PictureAlignment.BottomRight: x = X + W - iw; y = Y + H - ih; break;
            }
            return new RectangleF(x, y, iw, ih);
        }

        public override void Draw(Graphics g, float k)
        {
            RectangleF t = Target();
            System.Drawing.Drawing2D.GraphicsState state = g.Save();
            g.SetClip(new RectangleF(X * k, Y * k, W * k, H * k));
            g.DrawImage(Image, t.X * k, t.Y * k, t.Width * k, t.Height * k);
            g.Restore(state);
        }
    }
}

namespace GrapeCity.ActiveReports.Document
{
    /// <summary>The printer a document prints to: PrinterName (empty for the default printer) and Landscape.</summary>
    public class Printer
    {
        public string PrinterName { get; set; } = "";
        public bool Landscape { get; set; }
    }

    /// <summary>The pages of a report run.</summary>
    public class SectionDocument : IDisposable
    {
        public PagesCollection Pages { get; } = new PagesCollection();
        public Printer Printer { get; } = new Printer();
        public string Name { get; set; } = "";

        /// <summary>Raised when a run has laid out the pages (the viewer redraws).</summary>
        public event EventHandler PagesChanged;
        internal void OnPagesChanged() { PagesChanged?.Invoke(this, EventArgs.Empty); }

        /// <summary>Prints every page through a PrintDocument; false when the print dialog is cancelled.</summary>
        public bool Print(bool showPrintDialog, bool showPrintProgressDialog, bool usePrintingThread)
        {
            // usePrintingThread is ignored here, and the pages print on the calling thread. In
            // ActiveReports, true prints on a separate thread.
            using (PrintDocument pd = new PrintDocument())
            {
                if (!string.IsNullOrEmpty(Printer.PrinterName)) pd.PrinterSettings.PrinterName = Printer.PrinterName;
                // landscape as paper of swapped sides: Mono hands Landscape to CUPS as its landscape option, which turns every page after the first
                PaperSize paper = pd.DefaultPageSettings.PaperSize;
                if (Printer.Landscape || (Pages.Count > 0 && Pages[0].Width > Pages[0].Height))
                    pd.DefaultPageSettings.PaperSize = new PaperSize(paper.PaperName, paper.Height, paper.Width);
                pd.DocumentName = Name;
                if (!showPrintProgressDialog) pd.PrintController = new StandardPrintController();
                if (showPrintDialog)
                    using (PrintDialog dlg = new PrintDialog { Document = pd, UseEXDialog = true })
                        if (dlg.ShowDialog() != DialogResult.OK) return false;
                if (Pages.Count == 0) return true;
                int next = 0;
                pd.PrintPage += (s, e) =>
                {
                    // drawn as an image of the page, at the preview's 96 dpi (the resolution Mono sizes fonts at on any bitmap): Mono's printing surface places text unlike its shapes
                    e.Graphics.PageUnit = GraphicsUnit.Point;
                    using (Bitmap bmp = Pages[next].ToBitmap(96f))
                        e.Graphics.DrawImage(bmp, 0f, 0f, Pages[next].Width * 72f, Pages[next].Height * 72f);
                    next++;
                    e.HasMorePages = next < Pages.Count;
                };
                pd.Print();
            }
            return true;
        }

        public void Dispose() { Pages.Clear(); }
    }
}
