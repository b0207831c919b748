// Stand-in for the netDxf library (not served by any package registry), written from the
// program's calls: the named table entries a drawing refers to.
using netDxf.Units;

namespace netDxf.Tables
{
    public class Linetype
    {
        public Linetype(string name, params double[] segments) { Name = name; Segments = segments; }
        public string Name { get; }
        /// <summary>The pattern in drawing units: dashes positive, gaps negative; none is solid.</summary>
        public double[] Segments { get; }
        public static Linetype Continuous => new Linetype("Continuous");
    }

    public class TextStyle
    {
        /// <summary>
        /// Uses the font string unchanged as the style name, whereas netDxf names the style after
        /// the font file without its extension.
        /// </summary>
        public TextStyle(string font) : this(font, font) { }
        public TextStyle(string name, string font) { Name = name; FontFile = font; }

        public string Name { get; }
        public string FontFile { get; set; }
        /// <summary>Fixed text height; 0 leaves the height to the text or dimension.</summary>
        public double Height { get; set; }
        public bool IsBackward { get; set; }
        public bool IsUpsideDown { get; set; }
        public bool IsVertical { get; set; }
        public double ObliqueAngle { get; set; }

        public object Clone() => MemberwiseClone();
    }

    public class DimensionStyle
    {
        public DimensionStyle(string name) { Name = name; }

        public string Name { get; private set; }

        public double DimScaleLinear { get; set; } = 1;
        public double DimScaleOverall { get; set; } = 1;
        public LinearUnitType DimLengthUnits { get; set; } = LinearUnitType.Decimal;
        public AngleUnitType DimAngularUnits { get; set; } = AngleUnitType.DecimalDegrees;
        public short LengthPrecision { get; set; } = 4;
        public short AngularPrecision { get; set; }
        public double DimRoundoff { get; set; }
        public char DecimalSeparator { get; set; } = '.';
        public double CenterMarkSize { get; set; } = 2.5;
        public FractionFormatType FractionalType { get; set; } = FractionFormatType.Horizontal;
        public bool SuppressLinearLeadingZeros { get; set; }
        public bool SuppressLinearTrailingZeros { get; set; }
        public bool SuppressZeroFeet { get; set; } = true;
        public bool SuppressZeroInches { get; set; } = true;
        public string DimPrefix { get; set; }
        public string DimSuffix { get; set; }

        public double ArrowSize { get; set; } = 2.5;
        public DimensionArrowhead DimArrow1 { get; set; } = DimensionArrowhead.ClosedFilled;
        public DimensionArrowhead DimArrow2 { get; set; } = DimensionArrowhead.ClosedFilled;
        public DimensionArrowhead LeaderArrow { get; set; } = DimensionArrowhead.ClosedFilled;

        public AciColor DimLineColor { get; set; } = AciColor.ByBlock;
        public Linetype DimLineLinetype { get; set; } = Linetype.Continuous;
        public Lineweight DimLineLineweight { get; set; } = Lineweight.ByBlock;
        /// <summary>Dimension line past the extension lines.</summary>
        public double DimLineExtend { get; set; }
        public double DimBaselineSpacing { get; set; } = 3.75;

        public AciColor ExtLineColor { get; set; } = AciColor.ByBlock;
        public Linetype ExtLine1Linetype { get; set; } = Linetype.Continuous;
        public Linetype ExtLine2Linetype { get; set; } = Linetype.Continuous;
        public Lineweight ExtLineLineweight { get; set; } = Lineweight.ByBlock;
        public bool ExtLine1Off { get; set; }
        public bool ExtLine2Off { get; set; }
        /// <summary>Extension line past the dimension line.</summary>
        public double ExtLineExtend { get; set; } = 1.25;
        /// <summary>Gap between the measured point and the extension line.</summary>
        public double ExtLineOffset { get; set; } = 0.625;

        public TextStyle TextStyle { get; set; } = new TextStyle("Standard", "simplex");
        public AciColor TextColor { get; set; } = AciColor.ByBlock;
        public double TextHeight { get; set; } = 2.5;
        /// <summary>Gap between the dimension line and its text.</summary>
        public double TextOffset { get; set; } = 0.625;

        /// <summary>
        /// Makes a shallow copy, so the copy shares its TextStyle, colours and linetypes with the
        /// original, whereas netDxf gives the copy its own clone of the text style.
        /// </summary>
        public DimensionStyle Clone(string newName)
        {
            var copy = (DimensionStyle)MemberwiseClone();
            copy.Name = newName;
            return copy;
        }
    }
}
