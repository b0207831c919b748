// Stand-in for the netDxf library (not served by any package registry), written from the
// program's calls: line weights and dimension arrowheads.
namespace netDxf
{
    /// <summary>Line weight in hundredths of a millimetre.</summary>
    public enum Lineweight : short
    {
        ByLayer = -1, ByBlock = -2, Default = -3,
        W0 = 0, W5 = 5, W9 = 9, W13 = 13, W15 = 15, W18 = 18, W20 = 20, W25 = 25, W30 = 30, W35 = 35,
        W40 = 40, W50 = 50, W53 = 53, W60 = 60, W70 = 70, W80 = 80, W90 = 90, W100 = 100,
        W106 = 106, W120 = 120, W140 = 140, W158 = 158, W200 = 200, W211 = 211
    }

    /// <summary>Dimension arrowheads: None draws nothing, Open30 two lines 15 degrees off the
    /// dimension line, ClosedFilled a filled triangle.</summary>
    public enum DimensionArrowhead { None, ClosedFilled, Open30 }
}
