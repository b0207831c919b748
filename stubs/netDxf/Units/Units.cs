// Stand-in for the netDxf library (not served by any package registry), written from the
// program's calls: the unit enums of a dimension style and of a drawing.
namespace netDxf.Units
{
    public enum LinearUnitType { Scientific = 1, Decimal = 2, Engineering = 3, Architectural = 4, Fractional = 5 }

    public enum AngleUnitType { DecimalDegrees = 0, DegreesMinutesSeconds = 1, Gradians = 2, Radians = 3 }

    public enum FractionFormatType { Horizontal = 0, Diagonal = 1, NotStacked = 2 }

    /// <summary>Drawing units, written as the header's $INSUNITS.</summary>
    public enum DrawingUnits { Unitless = 0, Inches = 1, Feet = 2, Millimeters = 4, Centimeters = 5, Meters = 6 }
}
