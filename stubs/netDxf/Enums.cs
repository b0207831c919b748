// Stand-in for the netDxf library (not served by any package registry), written from the
// program's calls: line weights and dimension arrowheads.
namespace netDxf
{
    /// <summary>Line weight in hundredths of a millimetre.</summary>
    public enum Lineweight : short { ByBlock = -2, W0 = 0 }

    /// <summary>Dimension arrowheads: None draws nothing, Open30 two lines 15 degrees off the
    /// dimension line, ClosedFilled a filled triangle.</summary>
    public enum DimensionArrowhead { None, ClosedFilled, Open30 }
}
