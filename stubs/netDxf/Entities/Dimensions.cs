// Stand-in for the netDxf library (not served by any package registry), written from the
// program's calls: linear and aligned dimensions and leaders, each written as the lines,
// arrowheads and text its DimensionStyle gives (sizes times DimScaleOverall; colours by block
// take the entity's colour).
using System;
using netDxf.Tables;

namespace netDxf.Entities
{
    public abstract class Dimension : EntityObject
    {
        protected Dimension(DimensionStyle style) { Style = style; }

        public DimensionStyle Style { get; }

        public string UserText { get; set; }

        /// <summary>Where the middle of the text goes; null puts it over the middle of the dimension line.</summary>
        public Vector2? TextReferencePoint { get; set; }

        internal override TextStyle TextStyleUsed => Style.TextStyle;

        internal double Scaled(double size) => size * Style.DimScaleOverall;

        internal AciColor Resolve(AciColor c) => c.Index == 0 ? Color : c;

        /// <summary>Writes an arrowhead with its tip at tip, pointing along direction.</summary>
        internal void WriteArrow(DxfWriter w, Vector2 tip, Vector2 direction, DimensionArrowhead kind)
        {
            Vector2 back = tip - direction.Unit * Scaled(Style.ArrowSize), side = direction.Unit.Perpendicular;
            AciColor color = Resolve(Style.DimLineColor);
            if (kind == DimensionArrowhead.Open30)
            {
                double half = Scaled(Style.ArrowSize) * Math.Tan(15 * Math.PI / 180);
                w.Line(tip, back + side * half, color);
                w.Line(tip, back - side * half, color);
            }
            else if (kind == DimensionArrowhead.ClosedFilled)
            {
                double half = Scaled(Style.ArrowSize) / 6;
                w.Entity("SOLID", color).Point(10, tip).Point(11, back + side * half).Point(12, back - side * half).Point(13, back - side * half);
            }
        }

        /// <summary>Writes the dimension's text with the style's height, colour and text style.</summary>
        internal void WriteText(DxfWriter w, string value, Vector2 position, double rotation, TextAlignment alignment)
        {
            double height = Style.TextStyle.Height > 0 ? Style.TextStyle.Height : Scaled(Style.TextHeight);
            new Text(value, position, height) { Rotation = rotation, Alignment = alignment, Style = Style.TextStyle, Color = Resolve(Style.TextColor) }.Write(w);
        }
    }

    /// <summary>Measures p1 to p2 along the direction Rotation (degrees); the dimension line runs
    /// Offset from the points' midpoint, to the left of that direction.</summary>
    public class LinearDimension : Dimension
    {
        public LinearDimension(Vector2 firstReferencePoint, Vector2 secondReferencePoint, double offset, double rotation, DimensionStyle style)
            : base(style)
        {
            FirstReferencePoint = firstReferencePoint; SecondReferencePoint = secondReferencePoint; Offset = offset; Rotation = rotation;
        }

        public Vector2 FirstReferencePoint { get; }
        public Vector2 SecondReferencePoint { get; }
        public double Offset { get; }
        public double Rotation { get; }

        public double Measurement => Math.Abs((SecondReferencePoint - FirstReferencePoint).Dot(Vector2.Polar(Rotation)));

        internal override void Write(DxfWriter w)
        {
            Vector2 u = Vector2.Polar(Rotation), n = u.Perpendicular;
            Vector2 onLine = (FirstReferencePoint + SecondReferencePoint) * 0.5 + n * Offset;
            Vector2 d1 = Foot(FirstReferencePoint, onLine, n), d2 = Foot(SecondReferencePoint, onLine, n);

            AciColor extColor = Resolve(Style.ExtLineColor);
            if (!Style.ExtLine1Off) WriteExtension(w, FirstReferencePoint, d1, n, extColor);
            if (!Style.ExtLine2Off) WriteExtension(w, SecondReferencePoint, d2, n, extColor);
            w.Line(d1, d2, Resolve(Style.DimLineColor));
            WriteArrow(w, d1, d1 - d2, Style.DimArrow1);
            WriteArrow(w, d2, d2 - d1, Style.DimArrow2);

            // The text stands over the middle of the dimension line, turned to read from the left
            // or from below.
            double reading = (Rotation % 180 + 180) % 180;
            if (reading > 90) reading -= 180;
            if (TextReferencePoint is Vector2 at) WriteText(w, UserText, at, reading, TextAlignment.MiddleCenter);
            else WriteText(w, UserText, (d1 + d2) * 0.5 + Vector2.Polar(reading + 90) * Scaled(Style.TextOffset), reading, TextAlignment.BaselineCenter);
        }

        static Vector2 Foot(Vector2 p, Vector2 onLine, Vector2 n) => p + n * (onLine - p).Dot(n);

        /// <summary>From a gap past the measured point to a little beyond the dimension line (along
        /// normal when the point lies on that line).</summary>
        void WriteExtension(DxfWriter w, Vector2 point, Vector2 foot, Vector2 normal, AciColor color)
        {
            Vector2 dir = (foot - point).Length > 0 ? (foot - point).Unit : normal;
            w.Line(point + dir * Scaled(Style.ExtLineOffset), foot + dir * Scaled(Style.ExtLineExtend), color);
        }
    }

    /// <summary>A linear dimension along the line from p1 to p2.</summary>
    public class AlignedDimension : LinearDimension
    {
        public AlignedDimension(Vector2 firstReferencePoint, Vector2 secondReferencePoint, double offset, DimensionStyle style)
            : base(firstReferencePoint, secondReferencePoint, offset, (secondReferencePoint - firstReferencePoint).Angle, style) { }
    }

    /// <summary>Lines through the vertexes, an arrowhead (LeaderArrow) at the first one and the text
    /// past the last one, along the last segment.</summary>
    public class Leader : Dimension
    {
        public Leader(Vector2[] vertexes, DimensionStyle style) : base(style) { Vertexes = vertexes; }

        public Vector2[] Vertexes { get; }

        internal override void Write(DxfWriter w)
        {
            for (int i = 1; i < Vertexes.Length; i++) w.Line(Vertexes[i - 1], Vertexes[i], Resolve(Style.DimLineColor));
            WriteArrow(w, Vertexes[0], Vertexes[0] - Vertexes[1], Style.LeaderArrow);
            if (string.IsNullOrEmpty(UserText)) return;
            Vector2 last = Vertexes[Vertexes.Length - 1], dir = (last - Vertexes[Vertexes.Length - 2]).Unit;
            double angle = dir.Angle;
            bool flipped = angle > 90 || angle <= -90;
            WriteText(w, UserText, last + dir * Scaled(Style.TextOffset), flipped ? angle - 180 : angle,
                      flipped ? TextAlignment.MiddleRight : TextAlignment.MiddleLeft);
        }
    }
}
