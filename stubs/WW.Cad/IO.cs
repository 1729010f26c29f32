// Stand-in for the WW.Cad readers and writer: ASCII DXF in and out for the entities of Model.cs.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using WW.Cad.Base;
using WW.Cad.Model;
using WW.Cad.Model.Entities;
using WW.Cad.Model.Tables;
using WW.Math;

namespace WW.Cad.IO
{
    public static class DxfReader
    {
        public static DxfModel Read(string filename)
        {
            // Only ASCII DXF is parsed here, two lines at a time as group code and value, and a
            // code line that is not an integer throws FormatException; WW.Cad's DxfReader also
            // reads binary DXF.
            var lines = File.ReadAllLines(filename);
            var pairs = new List<KeyValuePair<int, string>>();
            for (int i = 0; i + 1 < lines.Length; i += 2)
                pairs.Add(new KeyValuePair<int, string>(int.Parse(lines[i].Trim()), lines[i + 1].TrimEnd('\r')));

            var model = new DxfModel();
            string section = null;
            DxfBlock block = null;
            DxfEntity entity = null;
            bool inVertex = false;
            foreach (var p in pairs)
            {
                if (p.Key == 2 && section == "") { section = p.Value.Trim(); continue; }
                if (p.Key != 0)
                {
                    if (entity is DxfPolyline pl && pl.Heavy && !inVertex && p.Key >= 10 && p.Key <= 30) continue;
                    if (entity != null && inVertex && p.Key >= 10 && p.Key <= 30) entity.Read(p.Key, p.Value);
                    else if (entity != null && !inVertex) entity.Read(p.Key, p.Value);
                    else if (block != null && entity == null)
                    {
                        if (p.Key == 2) block.Name = p.Value;
                        else if (p.Key == 10 || p.Key == 20 || p.Key == 30)
                        {
                            var bp = block.BasePoint; double d = Codes.D(p.Value);
                            block.BasePoint = p.Key == 10 ? new Point3D(d, bp.Y, bp.Z) : p.Key == 20 ? new Point3D(bp.X, d, bp.Z) : new Point3D(bp.X, bp.Y, d);
                        }
                    }
                    continue;
                }
                string type = p.Value.Trim();
                if (type == "VERTEX" && entity is DxfPolyline) { inVertex = true; continue; }
                inVertex = false;
                if (type == "SEQEND") continue;
                entity = null;
                switch (type)
                {
                    case "SECTION": section = ""; break;
                    case "ENDSEC": section = null; break;
                    case "BLOCK": if (section == "BLOCKS") { block = new DxfBlock(""); model.Blocks.Add(block); } break;
                    case "ENDBLK": block = null; break;
                    case "EOF": break;
                    default:
                        // Only ENTITIES and BLOCKS create objects in this stub. Pairs in HEADER,
                        // TABLES, CLASSES and OBJECTS are passed over, so the layer table, styles
                        // and dictionaries are not kept, unlike WW.Cad, which loads them into the
                        // model.
                        if (section == "ENTITIES" || (section == "BLOCKS" && block != null))
                        {
                            entity = Create(type);
                            (block != null ? block.Entities : model.Entities).Add(entity);
                        }
                        break;
                }
            }
            foreach (var r in model.Entities.Concat(model.Blocks.SelectMany(b => b.Entities)).OfType<DxfBlockReference>())
                if (r.BlockName != null) r.Block = model.Blocks[r.BlockName];
            return model;
        }

        static DxfEntity Create(string type)
        {
            switch (type)
            {
                case "LINE": return new DxfLine();
                case "LWPOLYLINE": return new DxfPolyline();
                case "POLYLINE": return new DxfPolyline { Heavy = true };
                case "CIRCLE": return new DxfCircle();
                case "ARC": return new DxfArc();
                case "TEXT": return new DxfText();
                case "MTEXT": return new DxfMText();
                case "INSERT": return new DxfInsert();
                case "DIMENSION": return new DxfDimension();
                default: return new DxfUnknownEntity(type);
            }
        }
    }

    public static class DxfWriter
    {
        /// <summary>Writes the model as an ASCII DXF (binary is not written by this stand-in).</summary>
        public static void Write(string filename, DxfModel model, bool binary)
        {
            using (var w = new StreamWriter(filename))
            {
                void pair(int code, string value) { w.WriteLine(code.ToString().PadLeft(3)); w.WriteLine(value); }
                void pairs(IEnumerable<KeyValuePair<int, string>> list) { foreach (var p in list) pair(p.Key, p.Value); }
                pair(0, "SECTION"); pair(2, "HEADER"); pair(9, "$ACADVER"); pair(1, "AC1009"); pair(0, "ENDSEC");
                pair(0, "SECTION"); pair(2, "BLOCKS");
                foreach (var b in AllBlocks(model))
                {
                    pair(0, "BLOCK"); pair(8, "0"); pair(2, b.Name); pair(70, b.Name.StartsWith("*") ? "1" : "0");
                    pair(10, Codes.S(b.BasePoint.X)); pair(20, Codes.S(b.BasePoint.Y)); pair(30, Codes.S(b.BasePoint.Z)); pair(3, b.Name);
                    foreach (var e in b.Entities) pairs(e.Write());
                    pair(0, "ENDBLK"); pair(8, "0");
                }
                pair(0, "ENDSEC");
                pair(0, "SECTION"); pair(2, "ENTITIES");
                foreach (var e in model.Entities) pairs(e.Write());
                pair(0, "ENDSEC");
                pair(0, "EOF");
            }
        }

        /// <summary>The model's blocks and those that generated dimension and table pictures refer to.</summary>
        static IEnumerable<DxfBlock> AllBlocks(DxfModel model)
        {
            var seen = new List<DxfBlock>();
            void add(DxfBlock b)
            {
                if (b == null || seen.Contains(b)) return;
                seen.Add(b);
                foreach (var r in b.Entities.OfType<DxfBlockReference>()) add(r.Block);
            }
            foreach (var b in model.Blocks) add(b);
            foreach (var r in model.Entities.OfType<DxfBlockReference>()) add(r.Block);
            return seen;
        }
    }

    /// <summary>
    /// WW.Cad's DwgReader loads DWG files into a DxfModel; in this stub each call throws
    /// NotSupportedException naming the file.
    /// </summary>
    public static class DwgReader
    {
        /// <summary>DWG is a closed binary format this stand-in does not read.</summary>
        public static DxfModel Read(string filename) => throw new NotSupportedException("DWG files are not read: " + filename);
    }
}
