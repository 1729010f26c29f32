// Stand-in for the DXF model of WW.Cad (model, blocks, entities, cloning between models), covering the
// members 006 PribeVo's clsDxfDrawing and clsDXFData call and the entities its templates hold: lines,
// polylines, arcs, circles, text, mtext, dimensions, inserts and tables. Other entities are kept as
// their raw group codes and written back unchanged.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using WW.Cad.Base;
using WW.Cad.Model.Entities;
using WW.Cad.Model.Tables;
using WW.Math;

namespace WW.Cad.Base
{
    /// <summary>A value held by a table cell.</summary>
    public class DxfValue
    {
        public object Value { get; private set; } = "";
        public void SetValue(object value) { Value = value; }
    }

    public static class DxfUtil
    {
        /// <summary>Uniform scale that fits box from1-from2 into to1-to2, moving fromRef onto toRef.</summary>
        public static Matrix4D GetScaleTransform(Point3D from1, Point3D from2, Point3D fromRef, Point3D to1, Point3D to2, Point3D toRef)
        {
            double s = double.MaxValue;
            if (from2.X != from1.X) s = System.Math.Min(s, System.Math.Abs((to2.X - to1.X) / (from2.X - from1.X)));
            if (from2.Y != from1.Y) s = System.Math.Min(s, System.Math.Abs((to2.Y - to1.Y) / (from2.Y - from1.Y)));
            if (s == double.MaxValue) s = 1;
            return Matrix4D.Translation(toRef.X, toRef.Y, toRef.Z) * Matrix4D.Scaling(s, s, s) * Matrix4D.Translation(-fromRef.X, -fromRef.Y, -fromRef.Z);
        }
    }

    /// <summary>What drawing an entity produces: lines and text, already in target coordinates.</summary>
    internal interface IGraphicsSink
    {
        void Line(Point3D a, Point3D b);
        void Text(Point3D position, double height, double rotation, string text);
    }

    internal static class Codes
    {
        public static double D(string s) => double.Parse(s.Trim(), CultureInfo.InvariantCulture);
        public static string S(double d) => d.ToString("R", CultureInfo.InvariantCulture);
    }
}

namespace WW.Cad.Model
{
    public enum ReferenceResolutionType { CloneMissing, IgnoreMissing, FailOnMissing }

    public class DxfModel : IDisposable
    {
        public List<DxfEntity> Entities { get; } = new List<DxfEntity>();
        public DxfBlockCollection Blocks { get; } = new DxfBlockCollection();
        public void Dispose() { Entities.Clear(); Blocks.Clear(); }
    }

    public class DxfBlockCollection : List<DxfBlock>
    {
        public DxfBlock this[string name] => this.FirstOrDefault(b => string.Equals(b.Name, name, StringComparison.OrdinalIgnoreCase));
        public bool Contains(string name) => this[name] != null;
    }

    /// <summary>Carries block references of entities cloned from one model into another.</summary>
    public class CloneContext
    {
        readonly DxfModel target;
        readonly ReferenceResolutionType resolution;
        readonly Dictionary<DxfBlock, DxfBlock> blocks = new Dictionary<DxfBlock, DxfBlock>();
        readonly List<DxfBlock> added = new List<DxfBlock>();

        public CloneContext(DxfModel targetModel, ReferenceResolutionType resolutionType)
        {
            target = targetModel;
            resolution = resolutionType;
        }

        public bool RenameClashingBlocks { get; set; }

        internal DxfBlock Block(DxfBlock source)
        {
            if (source == null) return null;
            if (blocks.TryGetValue(source, out var done)) return done;
            var existing = target.Blocks[source.Name] ?? added.FirstOrDefault(b => string.Equals(b.Name, source.Name, StringComparison.OrdinalIgnoreCase));
            if (existing != null && !RenameClashingBlocks) return blocks[source] = existing;
            if (resolution != ReferenceResolutionType.CloneMissing) return null;
            string name = source.Name;
            for (int i = 1; target.Blocks.Contains(name) || added.Any(b => b.Name == name); i++) name = source.Name + "_" + i;
            var copy = new DxfBlock(name) { BasePoint = source.BasePoint };
            blocks[source] = copy;
            added.Add(copy);
            foreach (var e in source.Entities) copy.Entities.Add((DxfEntity)e.Clone(this));
            return copy;
        }

        /// <summary>Adds the blocks cloned along with the entities to the target model.</summary>
        public void ResolveReferences()
        {
            foreach (var b in added) if (!target.Blocks.Contains(b)) target.Blocks.Add(b);
            added.Clear();
        }
    }
}

namespace WW.Cad.Model.Tables
{
    public class DxfBlock
    {
        public DxfBlock(string name) { Name = name; }
        public string Name { get; set; }
        public Point3D BasePoint { get; set; }
        public List<DxfEntity> Entities { get; } = new List<DxfEntity>();
    }
}

namespace WW.Cad.Model.Entities
{
    public abstract class DxfEntity
    {
        public abstract string EntityType { get; }
        public string Layer { get; set; } = "0";
        public int Color { get; set; } = 256;

        /// <summary>A copy for another model; blocks it refers to are taken through the context.</summary>
        public virtual object Clone(CloneContext context) => MemberwiseClone();

        /// <summary>
        /// Group codes an entity type does not handle are dropped in this stub. Linetypes,
        /// lineweights and extended data of the recognised types are therefore lost between
        /// DxfReader and DxfWriter; WW.Cad keeps them.
        /// </summary>
        internal virtual void Read(int code, string value)
        {
            if (code == 8) Layer = value;
            else if (code == 62) Color = int.Parse(value.Trim());
        }

        internal IEnumerable<KeyValuePair<int, string>> Write()
        {
            yield return Pair(0, EntityType);
            yield return Pair(8, Layer);
            if (Color != 256) yield return Pair(62, Color.ToString());
            foreach (var p in Data()) yield return p;
        }

        protected abstract IEnumerable<KeyValuePair<int, string>> Data();
        internal abstract void Draw(IGraphicsSink sink, Matrix4D t);

        protected static KeyValuePair<int, string> Pair(int code, string value) => new KeyValuePair<int, string>(code, value);
        protected static KeyValuePair<int, string> Pair(int code, double value) => Pair(code, Codes.S(value));
        protected static IEnumerable<KeyValuePair<int, string>> Point(int code, Point3D p) =>
            new[] { Pair(code, p.X), Pair(code + 10, p.Y), Pair(code + 20, p.Z) };

        /// <summary>Sets one coordinate of a point from group code 10+k, 20+k or 30+k.</summary>
        protected static Point3D SetCoord(Point3D p, int code, string value)
        {
            double d = Codes.D(value);
            switch (code / 10) { case 1: p.X = d; break; case 2: p.Y = d; break; default: p.Z = d; break; }
            return p;
        }

        internal static void DrawText(IGraphicsSink sink, Matrix4D t, Point3D at, double height, double degrees, string text)
        {
            double r = degrees * System.Math.PI / 180;
            var up = t.Transform(new Vector3D(0, height, 0));
            var dir = t.Transform(new Vector3D(System.Math.Cos(r), System.Math.Sin(r), 0));
            sink.Text(t.Transform(at), up.Length, System.Math.Atan2(dir.Y, dir.X), text);
        }
    }

    public class DxfLine : DxfEntity
    {
        public Point3D Start, End;
        public override string EntityType => "LINE";
        internal override void Read(int code, string value)
        {
            if (code >= 10 && code <= 30 && code % 10 == 0) Start = SetCoord(Start, code, value);
            else if (code >= 11 && code <= 31 && code % 10 == 1) End = SetCoord(End, code, value);
            else base.Read(code, value);
        }
        protected override IEnumerable<KeyValuePair<int, string>> Data() => Point(10, Start).Concat(Point(11, End));
        internal override void Draw(IGraphicsSink sink, Matrix4D t) => sink.Line(t.Transform(Start), t.Transform(End));
    }

    /// <summary>LWPOLYLINE, or POLYLINE with its VERTEX entities; written as the latter.</summary>
    public class DxfPolyline : DxfEntity
    {
        public List<Point3D> Vertices { get; private set; } = new List<Point3D>();
        public bool Closed { get; set; }
        internal bool Heavy;
        public override string EntityType => "POLYLINE";
        /// <summary>
        /// Only X and Y are kept per vertex (codes 10 and 20), and elevation, bulges and widths are
        /// dropped, so arc segments become straight lines and an LWPOLYLINE is written back as
        /// POLYLINE with VERTEX entities. WW.Cad keeps bulges and has separate light and heavy
        /// polyline types.
        /// </summary>
        internal override void Read(int code, string value)
        {
            if (code == 10) Vertices.Add(new Point3D(Codes.D(value), 0, 0));
            else if (code == 20 && Vertices.Count > 0) Vertices[Vertices.Count - 1] = SetCoord(Vertices[Vertices.Count - 1], code, value);
            else if (code == 70) Closed = (int.Parse(value.Trim()) & 1) != 0;
            else base.Read(code, value);
        }
        public override object Clone(CloneContext context)
        {
            var c = (DxfPolyline)base.Clone(context);
            c.Vertices = new List<Point3D>(Vertices);
            return c;
        }
        protected override IEnumerable<KeyValuePair<int, string>> Data()
        {
            yield return Pair(66, "1");
            foreach (var p in Point(10, new Point3D())) yield return p;
            yield return Pair(70, Closed ? "1" : "0");
            foreach (var v in Vertices)
            {
                yield return Pair(0, "VERTEX");
                yield return Pair(8, Layer);
                foreach (var p in Point(10, v)) yield return p;
            }
            yield return Pair(0, "SEQEND");
            yield return Pair(8, Layer);
        }
        internal override void Draw(IGraphicsSink sink, Matrix4D t)
        {
            for (int i = 1; i < Vertices.Count; i++) sink.Line(t.Transform(Vertices[i - 1]), t.Transform(Vertices[i]));
            if (Closed && Vertices.Count > 2) sink.Line(t.Transform(Vertices[Vertices.Count - 1]), t.Transform(Vertices[0]));
        }
    }

    public class DxfCircle : DxfEntity
    {
        public Point3D Center;
        public double Radius;
        public override string EntityType => "CIRCLE";
        internal override void Read(int code, string value)
        {
            if (code == 10 || code == 20 || code == 30) Center = SetCoord(Center, code, value);
            else if (code == 40) Radius = Codes.D(value);
            else base.Read(code, value);
        }
        protected override IEnumerable<KeyValuePair<int, string>> Data() => Point(10, Center).Concat(new[] { Pair(40, Radius) });
        internal override void Draw(IGraphicsSink sink, Matrix4D t) => DrawArc(sink, t, 0, 360);
        private protected void DrawArc(IGraphicsSink sink, Matrix4D t, double start, double end)
        {
            if (end <= start) end += 360;
            int n = System.Math.Max(2, (int)((end - start) / 10) + 1);
            Point3D at(double a) => new Point3D(Center.X + Radius * System.Math.Cos(a * System.Math.PI / 180), Center.Y + Radius * System.Math.Sin(a * System.Math.PI / 180), Center.Z);
            for (int i = 1; i <= n; i++)
                sink.Line(t.Transform(at(start + (end - start) * (i - 1) / n)), t.Transform(at(start + (end - start) * i / n)));
        }
    }

    public class DxfArc : DxfCircle
    {
        public double StartAngle, EndAngle;
        public override string EntityType => "ARC";
        internal override void Read(int code, string value)
        {
            if (code == 50) StartAngle = Codes.D(value);
            else if (code == 51) EndAngle = Codes.D(value);
            else base.Read(code, value);
        }
        protected override IEnumerable<KeyValuePair<int, string>> Data() => base.Data().Concat(new[] { Pair(50, StartAngle), Pair(51, EndAngle) });
        internal override void Draw(IGraphicsSink sink, Matrix4D t) => DrawArc(sink, t, StartAngle, EndAngle);
    }

    public class DxfText : DxfEntity
    {
        public Point3D Position, AlignmentPoint;
        public double Height = 1, Rotation;
        public int HorizontalAlignment, VerticalAlignment;
        public string Text { get; set; } = "";
        public override string EntityType => "TEXT";
        internal override void Read(int code, string value)
        {
            if (code == 10 || code == 20 || code == 30) Position = SetCoord(Position, code, value);
            else if (code == 11 || code == 21 || code == 31) AlignmentPoint = SetCoord(AlignmentPoint, code, value);
            else if (code == 40) Height = Codes.D(value);
            else if (code == 50) Rotation = Codes.D(value);
            else if (code == 1) Text = value;
            else if (code == 72) HorizontalAlignment = int.Parse(value.Trim());
            else if (code == 73) VerticalAlignment = int.Parse(value.Trim());
            else base.Read(code, value);
        }
        protected override IEnumerable<KeyValuePair<int, string>> Data()
        {
            foreach (var p in Point(10, Position)) yield return p;
            yield return Pair(40, Height);
            yield return Pair(1, Text);
            yield return Pair(50, Rotation);
            if (HorizontalAlignment != 0 || VerticalAlignment != 0)
            {
                yield return Pair(72, HorizontalAlignment.ToString());
                foreach (var p in Point(11, AlignmentPoint)) yield return p;
                yield return Pair(73, VerticalAlignment.ToString());
            }
        }
        /// <summary>
        /// Text is placed at Position here whatever HorizontalAlignment and VerticalAlignment say;
        /// WW.Cad places aligned text by AlignmentPoint.
        /// </summary>
        internal override void Draw(IGraphicsSink sink, Matrix4D t) => DrawText(sink, t, Position, Height, Rotation, Text);
    }

    /// <summary>Multi-line text; "\P" breaks lines.</summary>
    public class DxfMText : DxfEntity
    {
        public Point3D InsertionPoint;
        public double Height = 1, Rotation, ReferenceRectangleWidth;
        public int AttachmentPoint = 1;
        public string Text { get; set; } = "";
        public override string EntityType => "MTEXT";
        internal override void Read(int code, string value)
        {
            if (code == 10 || code == 20 || code == 30) InsertionPoint = SetCoord(InsertionPoint, code, value);
            else if (code == 40) Height = Codes.D(value);
            else if (code == 41) ReferenceRectangleWidth = Codes.D(value);
            else if (code == 50) Rotation = Codes.D(value);
            else if (code == 71) AttachmentPoint = int.Parse(value.Trim());
            else if (code == 3 || code == 1) Text += value;
            else base.Read(code, value);
        }
        protected override IEnumerable<KeyValuePair<int, string>> Data()
        {
            foreach (var p in Point(10, InsertionPoint)) yield return p;
            yield return Pair(40, Height);
            yield return Pair(41, ReferenceRectangleWidth);
            yield return Pair(71, AttachmentPoint.ToString());
            for (int i = 0; i + 250 < Text.Length; i += 250) yield return Pair(3, Text.Substring(i, 250));
            yield return Pair(1, Text.Substring(Text.Length - (Text.Length % 250 == 0 && Text.Length > 0 ? 250 : Text.Length % 250)));
            yield return Pair(50, Rotation);
        }
        /// <summary>
        /// This stub only splits on \P, putting line i 1 + 1.6·i heights below the insertion point
        /// (height 2 gives baselines 2 and 5.2 below). Other formatting codes print as literal
        /// text, and AttachmentPoint and ReferenceRectangleWidth are ignored, so nothing wraps;
        /// WW.Cad interprets MTEXT formatting.
        /// </summary>
        internal override void Draw(IGraphicsSink sink, Matrix4D t)
        {
            var lines = Text.Split(new[] { "\\P" }, StringSplitOptions.None);
            double r = Rotation * System.Math.PI / 180;
            for (int i = 0; i < lines.Length; i++)
            {
                double dy = -Height * (1 + 1.6 * i);
                var at = new Point3D(InsertionPoint.X - dy * System.Math.Sin(r), InsertionPoint.Y + dy * System.Math.Cos(r), InsertionPoint.Z);
                DrawText(sink, t, at, Height, Rotation, lines[i]);
            }
        }
    }

    /// <summary>An entity that draws a block: base of inserts and dimensions.</summary>
    public abstract class DxfBlockReference : DxfEntity
    {
        internal string BlockName;
        public DxfBlock Block { get; set; }
        public override object Clone(CloneContext context)
        {
            var c = (DxfBlockReference)base.Clone(context);
            c.Block = context.Block(Block);
            return c;
        }
        internal override void Read(int code, string value)
        {
            if (code == 2) BlockName = value;
            else base.Read(code, value);
        }
        protected IEnumerable<KeyValuePair<int, string>> BlockPair()
        {
            if (Block != null) yield return Pair(2, Block.Name);
        }
        internal void DrawBlock(IGraphicsSink sink, Matrix4D t)
        {
            if (Block == null) return;
            foreach (var e in Block.Entities) e.Draw(sink, t);
        }
    }

    public class DxfInsert : DxfBlockReference
    {
        public DxfInsert() { }
        public DxfInsert(DxfBlock block, Point3D insertionPoint) { Block = block; InsertionPoint = insertionPoint; }
        public Point3D InsertionPoint;
        public Vector3D ScaleFactor { get; set; } = new Vector3D(1, 1, 1);
        public double Rotation;
        public override string EntityType => "INSERT";
        /// <summary>
        /// Column and row counts and spacings are dropped here, so an arrayed insert draws one
        /// copy, unlike WW.Cad. ATTRIB entities after an INSERT are read as separate unknown
        /// entities that draw nothing.
        /// </summary>
        internal override void Read(int code, string value)
        {
            if (code == 10 || code == 20 || code == 30) InsertionPoint = SetCoord(InsertionPoint, code, value);
            else if (code == 41) ScaleFactor = new Vector3D(Codes.D(value), ScaleFactor.Y, ScaleFactor.Z);
            else if (code == 42) ScaleFactor = new Vector3D(ScaleFactor.X, Codes.D(value), ScaleFactor.Z);
            else if (code == 43) ScaleFactor = new Vector3D(ScaleFactor.X, ScaleFactor.Y, Codes.D(value));
            else if (code == 50) Rotation = Codes.D(value);
            else base.Read(code, value);
        }
        protected override IEnumerable<KeyValuePair<int, string>> Data() => BlockPair().Concat(Point(10, InsertionPoint))
            .Concat(new[] { Pair(41, ScaleFactor.X), Pair(42, ScaleFactor.Y), Pair(43, ScaleFactor.Z), Pair(50, Rotation) });
        internal Matrix4D Transform
        {
            get
            {
                var b = Block?.BasePoint ?? new Point3D();
                return Matrix4D.Translation(InsertionPoint.X, InsertionPoint.Y, InsertionPoint.Z) * Matrix4D.RotateZ(Rotation * System.Math.PI / 180)
                    * Matrix4D.Scaling(ScaleFactor.X, ScaleFactor.Y, ScaleFactor.Z) * Matrix4D.Translation(-b.X, -b.Y, -b.Z);
            }
        }
        internal override void Draw(IGraphicsSink sink, Matrix4D t) => DrawBlock(sink, t * Transform);
    }

    /// <summary>Linear dimension between two extension points; its picture is an anonymous block.</summary>
    public class DxfDimension : DxfBlockReference
    {
        public Point3D DimensionLineLocation, TextMiddlePoint, ExtensionLine1StartPoint, ExtensionLine2StartPoint;
        public int DimensionType;
        /// <summary>The dimension text; "" or "&lt;&gt;" stand for the measurement.</summary>
        public string Text { get; set; } = "";
        public override string EntityType => "DIMENSION";
        internal override void Read(int code, string value)
        {
            if (code == 10 || code == 20 || code == 30) DimensionLineLocation = SetCoord(DimensionLineLocation, code, value);
            else if (code == 11 || code == 21 || code == 31) TextMiddlePoint = SetCoord(TextMiddlePoint, code, value);
            else if (code == 13 || code == 23 || code == 33) ExtensionLine1StartPoint = SetCoord(ExtensionLine1StartPoint, code, value);
            else if (code == 14 || code == 24 || code == 34) ExtensionLine2StartPoint = SetCoord(ExtensionLine2StartPoint, code, value);
            else if (code == 70) DimensionType = int.Parse(value.Trim());
            else if (code == 1) Text = value;
            else base.Read(code, value);
        }
        protected override IEnumerable<KeyValuePair<int, string>> Data() => BlockPair().Concat(Point(10, DimensionLineLocation))
            .Concat(Point(11, TextMiddlePoint)).Concat(new[] { Pair(70, DimensionType.ToString()), Pair(1, Text) })
            .Concat(Point(13, ExtensionLine1StartPoint)).Concat(Point(14, ExtensionLine2StartPoint));

        /// <summary>Redraws the block: extension lines, dimension line and text.</summary>
        public void GenerateBlock()
        {
            // Only a horizontal or vertical linear dimension is drawn here, chosen by the larger
            // span of the extension points, with no arrowheads or dimension style, and
            // DimensionType is unused. For example, (0,0) and (30,5) give a horizontal dimension
            // measuring 30 with text "30" at height 1.5. WW.Cad draws each dimension kind by its
            // style.
            var a = ExtensionLine1StartPoint; var b = ExtensionLine2StartPoint; var d = DimensionLineLocation;
            bool vertical = System.Math.Abs(b.X - a.X) < System.Math.Abs(b.Y - a.Y);
            var pa = vertical ? new Point3D(d.X, a.Y, 0) : new Point3D(a.X, d.Y, 0);
            var pb = vertical ? new Point3D(d.X, b.Y, 0) : new Point3D(b.X, d.Y, 0);
            double measure = vertical ? System.Math.Abs(b.Y - a.Y) : System.Math.Abs(b.X - a.X);
            string text = Text == "" ? "<>" : Text;
            text = text.Replace("<>", measure.ToString("0.##", CultureInfo.InvariantCulture));
            double h = System.Math.Max(measure / 20, 0.1);
            var block = new DxfBlock(Block?.Name ?? "*D");
            block.Entities.Add(new DxfLine { Start = a, End = pa });
            block.Entities.Add(new DxfLine { Start = b, End = pb });
            block.Entities.Add(new DxfLine { Start = pa, End = pb });
            block.Entities.Add(new DxfText { Position = TextMiddlePoint, Height = h, Text = text, Rotation = vertical ? 90 : 0 });
            Block = block;
        }
        internal override void Draw(IGraphicsSink sink, Matrix4D t)
        {
            if (Block == null) GenerateBlock();
            DrawBlock(sink, t);
        }
    }

    public class DxfTableCellContent
    {
        public DxfValue Value { get; } = new DxfValue();
    }

    public class DxfTableCell
    {
        public List<DxfTableCellContent> Contents { get; } = new List<DxfTableCellContent>();
    }

    public class DxfTableRow
    {
        public double Height = 1;
        public List<DxfTableCell> Cells { get; } = new List<DxfTableCell>();
    }

    /// <summary>A table of text cells; its picture is a block of grid lines and cell texts.</summary>
    public class DxfTable : DxfBlockReference
    {
        public Point3D InsertionPoint;
        public double ColumnWidth = 10;
        public List<DxfTableRow> Rows { get; private set; } = new List<DxfTableRow>();
        public override string EntityType => "ACAD_TABLE";
        public override object Clone(CloneContext context)
        {
            var c = (DxfTable)base.Clone(context);
            c.Rows = new List<DxfTableRow>(Rows);
            return c;
        }
        /// <summary>
        /// Only the block name and insertion point of a table are written here, so rows, cells and
        /// widths are not saved by DxfWriter. DxfReader.Create has no ACAD_TABLE case, so tables
        /// read from a file become DxfUnknownEntity; WW.Cad reads and writes full tables.
        /// </summary>
        protected override IEnumerable<KeyValuePair<int, string>> Data() => BlockPair().Concat(Point(10, InsertionPoint));

        /// <summary>Redraws the block from the cell values, rows downwards from the insertion point.</summary>
        public void GenerateBlock()
        {
            // Every column here has the same ColumnWidth, and cell text is 0.6 of its row height,
            // set 0.2 row heights in and 0.8 down. Two rows of height 1 with three cells span 30
            // by 2 at the default width of 10. WW.Cad lays tables out by column widths and table
            // style.
            var block = new DxfBlock(Block?.Name ?? "*T");
            double y = InsertionPoint.Y;
            int columns = Rows.Count == 0 ? 0 : Rows.Max(r => r.Cells.Count);
            double width = columns * ColumnWidth;
            block.Entities.Add(new DxfLine { Start = InsertionPoint, End = new Point3D(InsertionPoint.X + width, y, 0) });
            foreach (var row in Rows)
            {
                for (int i = 0; i < row.Cells.Count; i++)
                    block.Entities.Add(new DxfText
                    {
                        Position = new Point3D(InsertionPoint.X + i * ColumnWidth + row.Height * 0.2, y - row.Height * 0.8, 0),
                        Height = row.Height * 0.6,
                        Text = string.Join(" ", row.Cells[i].Contents.Select(c => Convert.ToString(c.Value.Value, CultureInfo.InvariantCulture)))
                    });
                y -= row.Height;
                block.Entities.Add(new DxfLine { Start = new Point3D(InsertionPoint.X, y, 0), End = new Point3D(InsertionPoint.X + width, y, 0) });
            }
            for (int i = 0; i <= columns; i++)
                block.Entities.Add(new DxfLine { Start = new Point3D(InsertionPoint.X + i * ColumnWidth, InsertionPoint.Y, 0), End = new Point3D(InsertionPoint.X + i * ColumnWidth, y, 0) });
            Block = block;
        }
        internal override void Draw(IGraphicsSink sink, Matrix4D t) => DrawBlock(sink, t);
    }

    /// <summary>An entity of another type, kept as read.</summary>
    public class DxfUnknownEntity : DxfEntity
    {
        readonly string type;
        List<KeyValuePair<int, string>> pairs = new List<KeyValuePair<int, string>>();
        public DxfUnknownEntity(string entityType) { type = entityType; }
        public override string EntityType => type;
        internal override void Read(int code, string value)
        {
            if (code == 8 || code == 62) base.Read(code, value);
            else pairs.Add(Pair(code, value));
        }
        public override object Clone(CloneContext context)
        {
            var c = (DxfUnknownEntity)base.Clone(context);
            c.pairs = new List<KeyValuePair<int, string>>(pairs);
            return c;
        }
        protected override IEnumerable<KeyValuePair<int, string>> Data() => pairs;
        /// <summary>
        /// Types without their own class here, such as ELLIPSE, SPLINE, HATCH and SOLID, draw
        /// nothing and so add nothing to bounds, PDF pages or bitmaps, though WW.Cad draws them.
        /// </summary>
        internal override void Draw(IGraphicsSink sink, Matrix4D t) { }
    }
}
