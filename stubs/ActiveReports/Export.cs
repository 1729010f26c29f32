// Stand-in for GrapeCity ActiveReports' section exports (GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport,
// GrapeCity.ActiveReports.Export.Excel.Section.XlsExport). PdfExport writes a PDF 1.4 file of the document's
// pages: texts in the standard Helvetica/Times/Courier fonts, lines, fills and pictures (as JPEG). XlsExport
// writes an Excel 97 workbook (one sheet, through NPOI's HSSF) of the pages' texts, each text in the row and
// column of its place on the page, pages one under the other.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using GrapeCity.ActiveReports.Document.Section;
using SectionDocument = GrapeCity.ActiveReports.Document.SectionDocument;

namespace GrapeCity.ActiveReports.Export.Pdf.Section
{
    public class PdfExport : Component
    {
        public bool Pagination { get; set; } = true;

        public void Export(SectionDocument document, string filePath)
        {
            using (FileStream fs = new FileStream(filePath, FileMode.Create, FileAccess.Write))
                new PdfWriter(fs).Write(document);
        }
    }

    internal sealed class PdfWriter
    {
        private static readonly string[] FontNames =
        {
            "Helvetica", "Helvetica-Bold", "Helvetica-Oblique", "Helvetica-BoldOblique",
            "Times-Roman", "Times-Bold", "Times-Italic", "Times-BoldItalic",
            "Courier", "Courier-Bold", "Courier-Oblique", "Courier-BoldOblique"
        };
        private static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
        private readonly Stream output;
        private readonly List<long> offsets = new List<long>();
        private long position;

        public PdfWriter(Stream output) { this.output = output; }

        public void Write(SectionDocument document)
        {
            int pageCount = document.Pages.Count;
            int firstFont = 3;
            int next = firstFont + FontNames.Length;
            Raw("%PDF-1.4\n%\u00e2\u00e3\u00cf\u00d3\n");
            List<int> pageIds = new List<int>();
            // page objects are numbered as they are written: page, contents, then its images
            List<KeyValuePair<Page, List<byte[]>>> images = new List<KeyValuePair<Page, List<byte[]>>>();
            int id = next;
            foreach (Page page in document.Pages)
            {
                List<byte[]> jpegs = page.Items.OfType<ImageItem>().Select(Jpeg).ToList();
                images.Add(new KeyValuePair<Page, List<byte[]>>(page, jpegs));
                pageIds.Add(id);
                id += 2 + jpegs.Count;
            }
            StartObject(1);
            Raw("<< /Type /Catalog /Pages 2 0 R >>\nendobj\n");
            StartObject(2);
            Raw("<< /Type /Pages /Count " + pageCount + " /Kids [" + string.Join(" ", pageIds.Select(p => p + " 0 R")) + "] >>\nendobj\n");
            for (int i = 0; i < FontNames.Length; i++)
            {
                StartObject(firstFont + i);
                Raw("<< /Type /Font /Subtype /Type1 /BaseFont /" + FontNames[i] + " /Encoding /WinAnsiEncoding >>\nendobj\n");
            }
            string fonts = string.Join(" ", FontNames.Select((f, i) => "/F" + i + " " + (firstFont + i) + " 0 R"));
            for (int p = 0; p < images.Count; p++)
            {
                Page page = images[p].Key;
                List<byte[]> jpegs = images[p].Value;
                int pageId = pageIds[p];
                string xobjects = string.Join(" ", jpegs.Select((j, i) => "/Im" + i + " " + (pageId + 2 + i) + " 0 R"));
                StartObject(pageId);
                Raw(string.Format(Inv, "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 {0:0.##} {1:0.##}] /Contents {2} 0 R /Resources << /Font << {3} >> /XObject << {4} >> >> >>\nendobj\n",
                    page.Width * 72f, page.Height * 72f, pageId + 1, fonts, xobjects));
                // Text is encoded as Windows-1252 for the standard Type1 fonts, so characters
                // outside that code page cannot print as themselves here, whereas ActiveReports'
                // PDF export can embed fonts and print them.
                byte[] content = Encoding.GetEncoding(1252).GetBytes(Content(page));
                StartObject(pageId + 1);
                Raw("<< /Length " + content.Length + " >>\nstream\n");
                Bytes(content);
                Raw("\nendstream\nendobj\n");
                List<ImageItem> items = page.Items.OfType<ImageItem>().ToList();
                for (int i = 0; i < jpegs.Count; i++)
                {
                    StartObject(pageId + 2 + i);
                    Raw(string.Format(Inv, "<< /Type /XObject /Subtype /Image /Width {0} /Height {1} /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length {2} >>\nstream\n",
                        items[i].Image.Width, items[i].Image.Height, jpegs[i].Length));
                    Bytes(jpegs[i]);
                    Raw("\nendstream\nendobj\n");
                }
            }
            long xref = position;
            Raw("xref\n0 " + (offsets.Count + 1) + "\n0000000000 65535 f \n");
            foreach (long o in offsets) Raw(o.ToString("0000000000") + " 00000 n \n");
            Raw("trailer\n<< /Size " + (offsets.Count + 1) + " /Root 1 0 R >>\nstartxref\n" + xref + "\n%%EOF\n");
        }

        private void StartObject(int id)
        {
            while (offsets.Count < id) offsets.Add(0);
            offsets[id - 1] = position;
            Raw(id + " 0 obj\n");
        }

        private void Raw(string s) { Bytes(Encoding.GetEncoding(28591).GetBytes(s)); }

        private void Bytes(byte[] b)
        {
            output.Write(b, 0, b.Length);
            position += b.Length;
        }

        private static byte[] Jpeg(ImageItem item)
        {
            using (Bitmap flat = new Bitmap(item.Image.Width, item.Image.Height))
            using (MemoryStream ms = new MemoryStream())
            {
                using (Graphics g = Graphics.FromImage(flat))
                {
                    g.Clear(Color.White);
                    g.DrawImage(item.Image, 0, 0, item.Image.Width, item.Image.Height);
                }
                flat.Save(ms, ImageFormat.Jpeg);
                return ms.ToArray();
            }
        }

        /// <summary>The page's drawing operators, in points from the bottom left corner.</summary>
        private static string Content(Page page)
        {
            StringBuilder sb = new StringBuilder();
            float ph = page.Height * 72f;
            int image = 0;
            foreach (PageItem item in page.Items)
            {
                if (item is FillItem)
                {
                    Color c = ((FillItem)item).Color;
                    sb.AppendFormat(Inv, "{0} rg {1:0.##} {2:0.##} {3:0.##} {4:0.##} re f\n", Rgb(c), item.X * 72, ph - (item.Y + item.H) * 72, item.W * 72, item.H * 72);
                }
                else if (item is LineItem)
                {
                    LineItem l = (LineItem)item;
                    sb.AppendFormat(Inv, "{0} RG {1:0.##} w {2:0.##} {3:0.##} m {4:0.##} {5:0.##} l S\n", Rgb(l.Color), Math.Max(l.Weight, 0.5f), l.X * 72, ph - l.Y * 72, l.X2 * 72, ph - l.Y2 * 72);
                }
                else if (item is ImageItem)
                {
                    RectangleF r = ((ImageItem)item).Target();
                    sb.AppendFormat(Inv, "q {0:0.##} {1:0.##} {2:0.##} {3:0.##} re W n {4:0.##} 0 0 {5:0.##} {6:0.##} {7:0.##} cm /Im{8} Do Q\n",
                        item.X * 72, ph - (item.Y + item.H) * 72, item.W * 72, item.H * 72, r.Width * 72, r.Height * 72, r.X * 72, ph - (r.Y + r.Height) * 72, image++);
                }
                else if (item is TextItem)
                    AppendText(sb, (TextItem)item, ph);
            }
            return sb.ToString();
        }

        private static void AppendText(StringBuilder sb, TextItem t, float ph)
        {
            TextStyle s = t.Style;
            if (!s.BackColor.IsEmpty && s.BackColor.A > 0)
                sb.AppendFormat(Inv, "{0} rg {1:0.##} {2:0.##} {3:0.##} {4:0.##} re f\n", Rgb(s.BackColor), t.X * 72, ph - (t.Y + t.H) * 72, t.W * 72, t.H * 72);
            if (string.IsNullOrEmpty(t.Text)) return;
            string name = s.FontName.ToLowerInvariant();
            int family = name.Contains("times") || name.Contains("serif") && !name.Contains("sans") ? 4 : name.Contains("courier") || name.Contains("mono") ? 8 : 0;
            int font = family + (s.Bold ? 1 : 0) + (s.Italic ? 2 : 0);
            float lineHeight = s.Size * 1.15f;
            List<string> lines = s.WrapLines(t.Text, t.W);
            float top = t.Y * 72;
            if (s.VAlign == StringAlignment.Center) top += (t.H * 72 - lines.Count * lineHeight) / 2;
            else if (s.VAlign == StringAlignment.Far) top += t.H * 72 - lines.Count * lineHeight;
            for (int i = 0; i < lines.Count; i++)
            {
                string line = lines[i];
                if (line.Length == 0) continue;
                float x = t.X * 72;
                if (s.Align != StringAlignment.Near)
                {
                    float free = (t.W - s.MeasureWidth(line)) * 72;
                    x += s.Align == StringAlignment.Center ? free / 2 : free;
                }
                float baseline = ph - (top + i * lineHeight + s.Size * 0.905f);
                sb.AppendFormat(Inv, "BT {0} rg /F{1} {2:0.##} Tf {3:0.##} {4:0.##} Td ({5}) Tj ET\n", Rgb(s.Color), font, s.Size, x, baseline, Escape(line));
            }
        }

        private static string Rgb(Color c)
        {
            return string.Format(Inv, "{0:0.###} {1:0.###} {2:0.###}", c.R / 255f, c.G / 255f, c.B / 255f);
        }

        private static string Escape(string s)
        {
            StringBuilder sb = new StringBuilder();
            foreach (char ch in s)
            {
                if (ch == '\\' || ch == '(' || ch == ')') sb.Append('\\').Append(ch);
                else if (ch == '\t') sb.Append(' ');
                else if (ch >= 32) sb.Append(ch);
            }
            return sb.ToString();
        }
    }
}

namespace GrapeCity.ActiveReports.Export.Excel.Section
{
    using NPOI.HSSF.UserModel;
    using NPOI.SS.UserModel;

    public class XlsExport : Component
    {
        public bool Pagination { get; set; } = true;
        public int Tweak { get; set; }

        /// <summary>Writes the pages' texts as a workbook: a row per line of text, a column per left edge used.</summary>
        public void Export(SectionDocument document, string filePath)
        {
            List<List<TextItem>> rows = new List<List<TextItem>>();
            foreach (Page page in document.Pages)
            {
                foreach (var line in page.Items.OfType<TextItem>().Where(t => !string.IsNullOrEmpty(t.Text))
                    .GroupBy(t => (int)Math.Round(t.Y * 20)).OrderBy(g => g.Key))
                    rows.Add(line.OrderBy(t => t.X).ToList());
                if (Pagination) rows.Add(new List<TextItem>());
            }
            List<int> columns = rows.SelectMany(r => r).Select(t => (int)Math.Round(t.X * 10)).Distinct().OrderBy(x => x).ToList();
            HSSFWorkbook book = new HSSFWorkbook();
            ISheet sheet = book.CreateSheet("Report");
            for (int r = 0; r < rows.Count; r++)
            {
                if (rows[r].Count == 0) continue;
                IRow row = sheet.CreateRow(r);
                int last = -1;
                foreach (TextItem t in rows[r])
                {
                    int col = Math.Max(columns.IndexOf((int)Math.Round(t.X * 10)), last + 1);
                    last = col;
                    double number;
                    if (double.TryParse(t.Text, NumberStyles.Float, CultureInfo.InvariantCulture, out number))
                        row.CreateCell(col).SetCellValue(number);
                    else
                        row.CreateCell(col).SetCellValue(t.Text);
                }
            }
            using (FileStream fs = new FileStream(filePath, FileMode.Create, FileAccess.Write))
                book.Write(fs);
        }
    }
}
