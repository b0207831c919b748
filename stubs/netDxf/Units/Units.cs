// Stand-in for the netDxf library (not served by any package registry), written from the
// program's calls: the unit enums of a dimension style and of a drawing.
namespace netDxf.Units
{
    public enum LinearUnitType { Decimal = 2, Architectural = 4 }

    public enum AngleUnitType { DecimalDegrees = 0 }

    public enum FractionFormatType { Horizontal = 0, NotStacked = 2 }

    /// <summary>Drawing units, written as the header's $INSUNITS.</summary>
    public enum DrawingUnits { Inches = 1, Millimeters = 4 }
}
