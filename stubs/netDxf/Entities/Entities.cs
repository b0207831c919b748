// Stand-in for the netDxf library (not served by any package registry), written from the
// program's calls: the plain drawing entities, each writing its own DXF record.
using netDxf.Tables;

namespace netDxf.Entities
{
    public abstract class EntityObject
    {
        public AciColor Color { get; set; }

        internal virtual TextStyle TextStyleUsed => null;

        internal abstract void Write(DxfWriter w);
    }

    public class Line : EntityObject
    {
        public Line(Vector2 startPoint, Vector2 endPoint) { StartPoint = startPoint; EndPoint = endPoint; }
        public Vector2 StartPoint { get; }
        public Vector2 EndPoint { get; }
        /// <summary>Null: the layer's (continuous).</summary>
        public Linetype Linetype { get; set; }
        internal override void Write(DxfWriter w)
        {
            w.Entity("LINE", Color);
            if (Linetype != null) w.Pair(6, Linetype.Name);
            w.Point(10, StartPoint).Point(11, EndPoint);
        }
    }

    public class Circle : EntityObject
    {
        public Circle(Vector2 center, double radius) { Center = center; Radius = radius; }
        public Vector2 Center { get; }
        public double Radius { get; }
        internal override void Write(DxfWriter w) => w.Entity("CIRCLE", Color).Point(10, Center).Pair(40, Radius);
    }

    /// <summary>An arc drawn counterclockwise from StartAngle to EndAngle (degrees).</summary>
    public class Arc : EntityObject
    {
        public Arc(Vector2 center, double radius, double startAngle, double endAngle)
        { Center = center; Radius = radius; StartAngle = startAngle; EndAngle = endAngle; }
        public Vector2 Center { get; }
        public double Radius { get; }
        public double StartAngle { get; }
        public double EndAngle { get; }
        internal override void Write(DxfWriter w) =>
            w.Entity("ARC", Color).Point(10, Center).Pair(40, Radius).Pair(50, StartAngle).Pair(51, EndAngle);
    }

    /// <summary>Where the insertion point sits on the text: on its baseline or its middle, at its
    /// left, centre or right.</summary>
    public enum TextAlignment { BaselineLeft, BaselineCenter, BaselineRight, MiddleLeft, MiddleCenter, MiddleRight }

    public class Text : EntityObject
    {
        public Text(string value, Vector2 position, double height) { Value = value; Position = position; Height = height; }
        public string Value { get; }
        public Vector2 Position { get; }
        public double Height { get; }
        /// <summary>Degrees counterclockwise.</summary>
        public double Rotation { get; set; }
        public double ObliqueAngle { get; set; }
        public TextAlignment Alignment { get; set; } = TextAlignment.BaselineLeft;
        public TextStyle Style { get; set; }

        internal override TextStyle TextStyleUsed => Style;

        internal override void Write(DxfWriter w)
        {
            int h = (int)Alignment % 3, v = Alignment >= TextAlignment.MiddleLeft ? 2 : 0;
            w.Entity("TEXT", Color).Point(10, Position).Pair(40, Height).Pair(1, Value).Pair(50, Rotation)
             .Pair(51, ObliqueAngle).Pair(7, Style.Name).Pair(72, h);
            if (h != 0 || v != 0) w.Point(11, Position);
            w.Pair(73, v);
        }
    }
}
