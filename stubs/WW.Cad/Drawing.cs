// Stand-in for the WW.Cad drawing side: bounds, paper sizes, PDF export and bitmap export of a DXF model.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using WW.Cad.Base;
using WW.Cad.Model;
using WW.Math;

namespace WW.Cad.Drawing
{
    /// <summary>Colours of a rendering: background and the colour lines and text are drawn in.</summary>
    public class GraphicsConfig
    {
        public Color BackColor { get; set; }
        public Color ForeColor { get; set; }
        public static GraphicsConfig WhiteBackgroundCorrectForBackColor => new GraphicsConfig { BackColor = Color.White, ForeColor = Color.Black };
        public static GraphicsConfig BlackBackgroundCorrectForBackColor => new GraphicsConfig { BackColor = Color.Black, ForeColor = Color.White };
    }

    public static class PaperSizes
    {
        /// <summary>Paper size in hundredths of an inch.</summary>
        public static PaperSize GetPaperSize(PaperKind kind)
        {
            switch (kind)
            {
                case PaperKind.LetterRotated: return new PaperSize(kind.ToString(), 1100, 850);
                case PaperKind.Legal: return new PaperSize(kind.ToString(), 850, 1400);
                case PaperKind.A4: return new PaperSize(kind.ToString(), 827, 1169);
                case PaperKind.A4Rotated: return new PaperSize(kind.ToString(), 1169, 827);
                case PaperKind.Tabloid: return new PaperSize(kind.ToString(), 1100, 1700);
                default: return new PaperSize(PaperKind.Letter.ToString(), 850, 1100);
            }
        }
    }

    /// <summary>Collects what a model draws: segments and texts in target coordinates.</summary>
    internal class Collector : IGraphicsSink
    {
        public readonly List<Point3D[]> Lines = new List<Point3D[]>();
        public readonly List<Tuple<Point3D, double, double, string>> Texts = new List<Tuple<Point3D, double, double, string>>();
        public void Line(Point3D a, Point3D b) => Lines.Add(new[] { a, b });
        public void Text(Point3D position, double height, double rotation, string text) => Texts.Add(Tuple.Create(position, height, rotation, text));

        public static Collector Of(DxfModel model, Matrix4D transform)
        {
            var c = new Collector();
            foreach (var e in model.Entities) e.Draw(c, transform);
            return c;
        }

        public Bounds3D Bounds()
        {
            var b = new Bounds3D();
            foreach (var l in Lines) { b.Update(l[0]); b.Update(l[1]); }
            foreach (var t in Texts)
            {
                // Text bounds in this stub treat each character as 0.6 of the text height wide and
                // add only the start point and the rotated far top corner; "ABC" at height 2,
                // rotation 0, starting at (0,0) adds (3.6, 2). WW.Cad bounds text by its font
                // glyphs.
                double w = 0.6 * t.Item2 * t.Item4.Length, c = System.Math.Cos(t.Item3), s = System.Math.Sin(t.Item3);
                b.Update(t.Item1);
                b.Update(new Point3D(t.Item1.X + w * c - t.Item2 * s, t.Item1.Y + w * s + t.Item2 * c, t.Item1.Z));
            }
            return b;
        }
    }

    public class BoundsCalculator
    {
        public Bounds3D Bounds { get; private set; } = new Bounds3D();
        public void GetBounds(DxfModel model) { Bounds = Collector.Of(model, Matrix4D.Identity).Bounds(); }
    }

    /// <summary>Writes a PDF of one or more pages, in points, with lines and Helvetica text.</summary>
    public class PdfExporter
    {
        readonly Stream stream;
        readonly List<Tuple<string, double, double>> pages = new List<Tuple<string, double, double>>();

        public PdfExporter(Stream stream) { this.stream = stream; }

        public void DrawPage(DxfModel model, GraphicsConfig config, Matrix4D modelTransform, PaperSize paperSize)
        {
            string n(double d) => d.ToString("0.###", CultureInfo.InvariantCulture);
            var c = Collector.Of(model, modelTransform);
            var fore = config.ForeColor;
            var sb = new StringBuilder();
            // Every line and text of a page is stroked and filled in config.ForeColor with a
            // 0.5-point width, and entity Color values are not used; WW.Cad draws each entity in
            // its own colour.
            sb.Append($"{n(fore.R / 255.0)} {n(fore.G / 255.0)} {n(fore.B / 255.0)} RG {n(fore.R / 255.0)} {n(fore.G / 255.0)} {n(fore.B / 255.0)} rg 0.5 w\n");
            foreach (var l in c.Lines) sb.Append($"{n(l[0].X)} {n(l[0].Y)} m {n(l[1].X)} {n(l[1].Y)} l S\n");
            foreach (var t in c.Texts)
            {
                string text = t.Item4.Replace("\\", "\\\\").Replace("(", "\\(").Replace(")", "\\)");
                double cs = System.Math.Cos(t.Item3), sn = System.Math.Sin(t.Item3);
                sb.Append($"BT /F1 {n(t.Item2)} Tf {n(cs)} {n(sn)} {n(-sn)} {n(cs)} {n(t.Item1.X)} {n(t.Item1.Y)} Tm ({text}) Tj ET\n");
            }
            pages.Add(Tuple.Create(sb.ToString(), paperSize.Width * 0.72, paperSize.Height * 0.72));
        }

        public void EndDocument()
        {
            var objects = new List<string>
            {
                "<< /Type /Catalog /Pages 2 0 R >>",
                "<< /Type /Pages /Kids [" + string.Join(" ", pages.Select((p, i) => $"{4 + 2 * i} 0 R")) + $"] /Count {pages.Count} >>",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>"
            };
            for (int i = 0; i < pages.Count; i++)
            {
                var p = pages[i];
                objects.Add(string.Format(CultureInfo.InvariantCulture, "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 {0:0.##} {1:0.##}] /Resources << /Font << /F1 3 0 R >> >> /Contents {2} 0 R >>", p.Item2, p.Item3, 5 + 2 * i));
                objects.Add($"<< /Length {Encoding.GetEncoding(1252).GetByteCount(p.Item1)} >>\nstream\n{p.Item1}endstream");
            }
            var enc = Encoding.GetEncoding(1252);
            long pos = 0;
            var offsets = new List<long>();
            void write(string s) { var b = enc.GetBytes(s); stream.Write(b, 0, b.Length); pos += b.Length; }
            write("%PDF-1.4\n");
            for (int i = 0; i < objects.Count; i++) { offsets.Add(pos); write($"{i + 1} 0 obj\n{objects[i]}\nendobj\n"); }
            long xref = pos;
            write($"xref\n0 {objects.Count + 1}\n0000000000 65535 f \n");
            foreach (var o in offsets) write($"{o:0000000000} 00000 n \n");
            write($"trailer\n<< /Size {objects.Count + 1} /Root 1 0 R >>\nstartxref\n{xref}\n%%EOF\n");
            stream.Flush();
        }
    }

    public static class ImageExporter
    {
        /// <summary>A bitmap of the model fitted into maxSize pixels, proportioned like the model.</summary>
        public static Bitmap CreateAutoSizedBitmap(DxfModel model, GDI.GDIGraphics3D graphics, Matrix4D transform, Color backColor, Size maxSize)
        {
            var c = Collector.Of(model, transform);
            var b = c.Bounds();
            double w = b.Initialized ? b.Corner2.X - b.Corner1.X : 1, h = b.Initialized ? b.Corner2.Y - b.Corner1.Y : 1;
            double s = System.Math.Min((maxSize.Width - 2) / System.Math.Max(w, 1e-9), (maxSize.Height - 2) / System.Math.Max(h, 1e-9));
            var bmp = new Bitmap(System.Math.Max(1, (int)(w * s) + 2), System.Math.Max(1, (int)(h * s) + 2));
            PointF px(Point3D p) => new PointF((float)((p.X - b.Corner1.X) * s + 1), (float)((b.Corner2.Y - p.Y) * s + 1));
            // As in DrawPage, all lines and text are drawn in graphics.Config.ForeColor, and
            // backColor only clears the bitmap; WW.Cad's GDI rendering uses each entity's colour.
            using (var g = Graphics.FromImage(bmp))
            using (var pen = new Pen(graphics.Config.ForeColor))
            using (var brush = new SolidBrush(graphics.Config.ForeColor))
            {
                g.Clear(backColor);
                g.SmoothingMode = SmoothingMode.AntiAlias;
                foreach (var l in c.Lines) g.DrawLine(pen, px(l[0]), px(l[1]));
                foreach (var t in c.Texts)
                {
                    float size = (float)System.Math.Max(t.Item2 * s, 1);
                    using (var font = new Font(FontFamily.GenericSansSerif, size, GraphicsUnit.Pixel))
                    {
                        var at = px(t.Item1);
                        var state = g.Save();
                        g.TranslateTransform(at.X, at.Y);
                        g.RotateTransform((float)(-t.Item3 * 180 / System.Math.PI));
                        g.DrawString(t.Item4, font, brush, 0, -size);
                        g.Restore(state);
                    }
                }
            }
            return bmp;
        }

        public static void EncodeImageToBmp(Bitmap bitmap, Stream stream) => bitmap.Save(stream, ImageFormat.Bmp);
        public static void EncodeImageToGif(Bitmap bitmap, Stream stream) => bitmap.Save(stream, ImageFormat.Gif);
        public static void EncodeImageToTiff(Bitmap bitmap, Stream stream) => bitmap.Save(stream, ImageFormat.Tiff);
        public static void EncodeImageToPng(Bitmap bitmap, Stream stream) => bitmap.Save(stream, ImageFormat.Png);
        public static void EncodeImageToJpeg(Bitmap bitmap, Stream stream) => bitmap.Save(stream, ImageFormat.Jpeg);
    }
}

namespace WW.Cad.Drawing.GDI
{
    /// <summary>GDI+ renderer settings for ImageExporter.</summary>
    public class GDIGraphics3D
    {
        public GDIGraphics3D(GraphicsConfig config) { Config = config; }
        public GraphicsConfig Config { get; }
    }
}
