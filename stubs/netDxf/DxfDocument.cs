// Stand-in for the netDxf library (not served by any package registry), written from the
// program's calls: a drawing of entities saved as a plain ASCII DXF file (R12, AC1009) with
// the HEADER, the TABLES its entities refer to, and the ENTITIES.
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using netDxf.Entities;
using netDxf.Tables;
using netDxf.Units;

namespace netDxf
{
    public class DxfDocument
    {
        readonly List<EntityObject> entities = new List<EntityObject>();

        /// <summary>Drawing units, written as $INSUNITS.</summary>
        public DrawingUnits InsUnits { get; set; }

        public void AddEntity(EntityObject entity) => entities.Add(entity);

        /// <summary>
        /// Writes an R12 (AC1009) ASCII file that puts every entity on layer 0 and returns nothing,
        /// whereas netDxf writes AutoCAD 2000 or later files, keeps the document's layers and
        /// returns whether the save succeeded.
        /// </summary>
        public void Save(string file)
        {
            var w = new DxfWriter();
            w.Section("HEADER");
            w.Pair(9, "$ACADVER").Pair(1, "AC1009");
            w.Pair(9, "$DWGCODEPAGE").Pair(3, "ANSI_1252");
            w.Pair(9, "$INSUNITS").Pair(70, (int)InsUnits);
            w.Pair(0, "ENDSEC");

            w.Section("TABLES");
            var linetypes = entities.OfType<Line>().Select(l => l.Linetype).Where(t => t != null)
                                    .GroupBy(t => t.Name).Select(g => g.First()).ToList();
            w.Table("LTYPE", linetypes.Count + 1);
            w.Pair(0, "LTYPE").Pair(2, "CONTINUOUS").Pair(70, 0).Pair(3, "Solid line").Pair(72, 65).Pair(73, 0).Pair(40, 0.0);
            foreach (var t in linetypes)
            {
                w.Pair(0, "LTYPE").Pair(2, t.Name).Pair(70, 0).Pair(3, "").Pair(72, 65).Pair(73, t.Segments.Length)
                 .Pair(40, t.Segments.Sum(s => System.Math.Abs(s)));
                foreach (var s in t.Segments) w.Pair(49, s);
            }
            w.Pair(0, "ENDTAB");
            w.Table("LAYER", 1);
            w.Pair(0, "LAYER").Pair(2, "0").Pair(70, 0).Pair(62, 7).Pair(6, "CONTINUOUS");
            w.Pair(0, "ENDTAB");
            var styles = entities.Select(e => e.TextStyleUsed).Where(s => s != null)
                                 .GroupBy(s => s.Name).Select(g => g.First()).ToList();
            w.Table("STYLE", styles.Count + 1);
            w.Pair(0, "STYLE").Pair(2, "STANDARD").Pair(70, 0).Pair(40, 0.0).Pair(41, 1.0).Pair(50, 0.0).Pair(71, 0).Pair(42, 2.5).Pair(3, "txt").Pair(4, "");
            foreach (var s in styles)
                w.Pair(0, "STYLE").Pair(2, s.Name).Pair(70, s.IsVertical ? 4 : 0).Pair(40, s.Height).Pair(41, 1.0)
                 .Pair(50, s.ObliqueAngle).Pair(71, (s.IsBackward ? 2 : 0) + (s.IsUpsideDown ? 4 : 0)).Pair(42, s.Height > 0 ? s.Height : 2.5)
                 .Pair(3, s.FontFile).Pair(4, "");
            w.Pair(0, "ENDTAB");
            w.Pair(0, "ENDSEC");

            w.Section("ENTITIES");
            foreach (var e in entities) e.Write(w);
            w.Pair(0, "ENDSEC");
            w.Pair(0, "EOF");

            File.WriteAllText(file, w.ToString(), Encoding.GetEncoding(1252));
        }
    }

    /// <summary>Writes group code / value pairs, numbers in the invariant culture.</summary>
    internal class DxfWriter
    {
        readonly StringBuilder sb = new StringBuilder();

        public DxfWriter Pair(int code, object value)
        {
            string v = value is double d ? d.ToString("0.0#########", System.Globalization.CultureInfo.InvariantCulture) : value.ToString();
            sb.Append(code.ToString().PadLeft(3)).Append("\r\n").Append(v).Append("\r\n");
            return this;
        }

        public void Section(string name) => Pair(0, "SECTION").Pair(2, name);
        public void Table(string name, int count) => Pair(0, "TABLE").Pair(2, name).Pair(70, count);

        /// <summary>Starts an entity on layer 0.</summary>
        public DxfWriter Entity(string type, AciColor color) => Pair(0, type).Pair(8, "0").Pair(62, color.Index);

        public DxfWriter Point(int code, Vector2 p) => Pair(code, p.X).Pair(code + 10, p.Y).Pair(code + 20, 0.0);

        public void Line(Vector2 a, Vector2 b, AciColor color) => Entity("LINE", color).Point(10, a).Point(11, b);

        public override string ToString() => sb.ToString();
    }
}
