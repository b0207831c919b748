''' <summary>
''' Roof_Library's hip, valley, blind valley, polygon and bay roofs against hand
''' calculations and the framing-square tables (12/12 hip: 20.78 per foot of run, side cut 39.23°,
''' jacks 22 5/8 apart at 16 in; 6/12 valley: 18.00 per foot, jacks 17 7/8 apart, side cut 41.81°),
''' and the rules they rest on. Commons 2x8, hips and valleys 2x10, ridge 1 1/2 in, overhang 12 in.
''' </summary>
Public Class HipAndValleyRoofTests

    Private Shared ReadOnly Sqrt2 As Single = CSng(Math.Sqrt(2))

    Private Shared Function Hip(width As Single, slope As Single) As HipRoof
        Dim roof As New HipRoof() With {.Width = width, .Slope = New Slope(slope, 12), .Overhang = 12, .Seat = 3.5}
        roof.HipRafter.Lumber = New Lumber("2x10", 1.5, 9.25)
        Return roof
    End Function

    Private Shared Function Valley(minorWidth As Single, minorSlope As Single) As ValleyRoof
        Dim roof As New ValleyRoof() With {.Width = 288, .MinorWidth = minorWidth, .Slope = New Slope(6, 12), .AltSlope = New Slope(minorSlope, 12), .Overhang = 12}
        roof.LongValleyRafter.Lumber = New Lumber("2x10", 1.5, 9.25)
        Return roof
    End Function

    <Fact>
    Public Sub RegularHipMatchesTheTables()
        Dim roof = Hip(288, 12)
        roof.Calculate()
        Dim h = roof.HipRafter
        Assert.Equal(144, roof.HipEndRun, 3)
        Assert.Equal("12/16.97", h.Slope.ToString())
        Assert.Equal(143.25F * Sqrt2, h.Run, 2)
        Assert.Equal(143.25F / 12 * 20.7846F, h.LineLength, 2)
        Assert.Equal(20.7846F, h.OverhangLength, 2)
        Assert.Equal(39.23F, h.SideCutAngle, 2)
        Dim jacks = roof.HipJackRafterMain
        Assert.Equal({128.0F, 112, 96, 80, 64, 48, 32, 16}, jacks.Positions)
        Assert.Equal(16 * Sqrt2, jacks.Lengths(0) - jacks.Lengths(1), 2)
        Assert.Equal((16 - 0.75F * Sqrt2 + 12) * Sqrt2, jacks.Lengths.Last(), 2)
        Assert.Equal(35.26F, jacks.SideCutAngle, 2)
        Assert.Equal(Of MemberProperties)({roof.CommonRafter, roof.HipEndCommonRafter, h, jacks, roof.HipJackRafterHipEnd}, roof.Members)
    End Sub

    ''' <summary>
    ''' The plan holds the span and the hip-end run; the jacks' view lists every jack's length.
    ''' </summary>
    <Fact>
    Public Sub DrawsPlanAndJackLengthsAsDxf()
        Dim roof = Hip(288, 12)
        roof.Calculate()
        Dim g As New SYVEZA.FtInDrawNetDxf()
        g.DimSettings.Prefix = ""
        g.DimSettings.Suffix = ""
        Dim file = Path.GetTempFileName()
        g.NewDrawing()
        roof.DrawDesign(g)
        g.Save(file)
        Assert.Contains("24 Feet-0 Inches", IO.File.ReadAllText(file))
        Assert.Contains("12 Feet-0 Inches", IO.File.ReadAllText(file))
        g.NewDrawing()
        roof.HipJackRafterMain.Draw(g)
        g.Save(file)
        Dim text = IO.File.ReadAllText(file)
        Assert.All(roof.HipJackRafterMain.Lengths, Sub(length) Assert.Contains("length " & g.FTInConverter.FormatForDisplay(length), text))
        IO.File.Delete(file)
    End Sub

    ''' <summary>
    ''' 6/12 main, 12/12 end: the ridge ends Re = 144·6/12 = 72 from the end wall, the hip runs
    ''' √(144² + 72²) = 161.0 in plan at a slope of 72/161.0, the end overhang is 6. The hip meets
    ''' the ridge at atan(144/72) in plan: side cut atan(2/1.0954) = 61.29°; the main jacks meet
    ''' the hip at atan(72/144): atan(0.5/1.118) = 24.09°.
    ''' </summary>
    <Fact>
    Public Sub UnequalHipEndSlope()
        Dim roof = Hip(288, 6)
        roof.HipEndSlope = New Slope(12, 12)
        roof.Calculate()
        Assert.Equal(72, roof.HipEndRun, 3)
        Assert.Equal(71.25F, roof.HipEndCommonRafter.Run, 3)
        Assert.Equal(6, roof.HipEndCommonRafter.OverhangRun, 3)
        Assert.Equal(160.158F, roof.HipRafter.Run, 2)
        Assert.Equal(0.44721F, roof.HipRafter.Slope.Tangent, 4)
        Assert.Equal({56.0F, 40, 24, 8}, roof.HipJackRafterMain.Positions)
        Assert.Equal(14.323F, roof.HipJackRafterMain.Runs.Last(), 2)
        Assert.Equal(7.1615F, roof.HipJackRafterHipEnd.Runs.Last(), 2)
        Assert.Equal(61.29F, roof.HipRafter.SideCutAngle, 2)
        Assert.Equal(24.09F, roof.HipJackRafterMain.SideCutAngle, 2)
    End Sub

    ''' <summary>
    ''' Under a 12/12 roof the drop of a 1 1/2 in hip is 0.75/√2 = 0.530 and its backing 30°. With
    ''' main slope t1 and end slope t2 the edges lie 0.75·t²/√(t1² + t2²) below the centre, t that
    ''' side's (8/12 and 12/12: 0.277 and 0.624): the drop is the larger; each edge is backed to its
    ''' own plane, atan(0.832·0.874) = 36.04° and atan(0.370·0.874) = 17.92° for 12/12 and 8/12.
    ''' </summary>
    <Theory>
    <InlineData(12.0F, 12.0F, 0.5303F, 30.0F, 30.0F)>
    <InlineData(8.0F, 12.0F, 0.624F, 17.92F, 36.04F)>
    <InlineData(12.0F, 8.0F, 0.624F, 36.04F, 17.92F)>
    Public Sub DropLowersTheHipBackingBevelsIt(main As Single, hipEnd As Single, drop As Single, backing As Single, backingHipEnd As Single)
        Dim roof = Hip(288, main)
        roof.HipEndSlope = New Slope(hipEnd, 12)
        roof.Calculate()
        Assert.Equal(drop, roof.HipRafter.Drop, 3)
        Assert.Equal(roof.Heel - drop, roof.HipRafter.Heel, 3)
        roof.Correction = HipRoof.HipCorrection.Backing
        roof.Calculate()
        Assert.Equal(backing, roof.HipRafter.BackingAngle, 2)
        Assert.Equal(backingHipEnd, roof.HipRafter.BackingAngleHipEnd, 2)
        Assert.Equal(roof.Heel, roof.HipRafter.Heel, 3)
    End Sub

    <Fact>
    Public Sub ValleyEqualSlopesMatchesTheTables()
        Dim roof = Valley(192, 6)
        roof.Calculate()
        Assert.Equal(143.25F / 12 * 18, roof.LongValleyRafter.LineLength, 1)
        Assert.Equal(96 * Sqrt2 - 0.75F, roof.ShortValleyRafter.Run, 2)
        Dim main = roof.ValleyJackRafter
        Assert.Equal({128.0F, 112, 96, 80, 64, 48, 32, 16}, main.Positions)
        Assert.Equal(17.889F, main.Lengths(1) - main.Lengths(0), 2)
        Assert.Equal(41.81F, main.SideCutAngle, 2)
        Assert.Equal(78.189F, main.Minor.Runs.Last(), 2)
        Assert.Equal(Of MemberProperties)({roof.CommonRafterMajor, roof.CommonRafterMinor, roof.LongValleyRafter, roof.ShortValleyRafter, main}, roof.Members)
    End Sub

    ''' <summary>
    ''' 8/12 minor roof on a 6/12 main roof: r = t2/t1 = 4/3, the valleys slope 6/15, the long one
    ''' reaches the main ridge 108 along the wall, the minor overhang is 12/r = 9.
    ''' </summary>
    <Fact>
    Public Sub ValleyUnequalSlopes()
        Dim roof = Valley(192, 8)
        roof.Calculate()
        Assert.Equal(0.4F, roof.LongValleyRafter.Slope.Tangent, 4)
        Assert.Equal(180 - 0.9375F, roof.LongValleyRafter.Run, 2)
        Assert.Equal(160 - 0.78125F, roof.ShortValleyRafter.Run, 2)
        Assert.Equal(9, roof.CommonRafterMinor.OverhangRun, 3)
        Assert.Equal(126, roof.ValleyJackRafter.Runs.Last(), 2)
        Assert.Equal(82.3125F, roof.ValleyJackRafter.Minor.Runs.Last(), 2)
    End Sub

    <Fact>
    Public Sub MinorRidgeAboveMainRidgeIsRefused()
        Dim roof = Valley(192, 12)
        Dim e = Assert.Throws(Of ArgumentException)(Sub() roof.Calculate())
        Assert.StartsWith("The minor ridge would stand 24 above the main ridge", e.Message)
    End Sub

    ''' <summary>
    ''' 16 ft at 8/12 on a 6/12 main roof: the ridge dies in 96·(8/12)/(6/12) = 128 from the wall;
    ''' the plates run 160 in plan and rise 64.
    ''' </summary>
    <Fact>
    Public Sub BlindValley()
        Dim roof As New BlindValleyRoof() With {.Width = 192, .Slope = New Slope(8, 12), .UnderRoofSlope = New Slope(6, 12)}
        roof.Calculate()
        Assert.Equal(128, roof.BlindValleyRidge.LineLength, 3)
        Assert.Equal(128 - 18.5F, roof.BlindValleyRidge.BottomLength, 3)
        Assert.Equal(160, roof.BlindValleyPlate.Run, 3)
        Assert.Equal(CSng(Math.Sqrt(160 * 160 + 64 * 64)), roof.BlindValleyPlate.LineLength, 2)
        Dim jacks = roof.BlindValleyJackRafter
        Assert.Equal({112.0F, 96, 80, 64, 48, 32, 16}, jacks.Positions)
        Assert.Equal(11.25F, jacks.Runs(0), 3)
        Assert.Equal(jacks.PlumbDepth * 1.5F, jacks.Seat, 3)
        Assert.Equal(26.57F, jacks.FootBevelAngle, 2)
    End Sub

    ''' <summary>
    ''' Inner diameter 20 ft at 8/12 (rise 80): hips run 120/cos(π/N); the first jack, 16 from the
    ''' corner, runs 16/tan(π/N) − 0.75/sin(π/N).
    ''' </summary>
    <Theory>
    <InlineData(6, 138.564F, 160.0F, 277.128F, 0.25F, 26.213F)>
    <InlineData(8, 129.887F, 152.547F, 259.774F, 0.19134F, 36.668F)>
    Public Sub Polygon(sides As Integer, hipRun As Single, hipLength As Single, outer As Single, drop As Single, jackRun As Single)
        Dim roof As New PolygonRoof() With {.NumberOfSides = sides, .Width = 240, .Slope = New Slope(8, 12), .OCFromRidge = False}
        roof.Calculate()
        Assert.Equal(120, roof.CommonRafter.Run, 3)
        Assert.Equal(hipRun, roof.PolygonHipRafter.Run, 2)
        Assert.Equal(hipLength, roof.PolygonHipRafter.LineLength, 2)
        Assert.Equal(outer, roof.OuterDiameter, 2)
        Assert.Equal(drop, roof.PolygonHipRafter.Drop, 3)
        Assert.Equal(16, roof.PolygonJackRafter.Positions(0), 3)
        Assert.Equal(jackRun, roof.PolygonJackRafter.Runs(0), 2)
    End Sub

    ''' <summary>
    ''' An 8 ft bay 2 ft out at 45°, 6/12, 2x10 ledgers: the hips bisect the corners (22.5°).
    ''' </summary>
    <Fact>
    Public Sub Bay()
        Dim roof As New BayRoof() With {.Width = 96, .Projection = 24, .BayAngle = 45, .Slope = New Slope(6, 12)}
        roof.Calculate()
        Assert.Equal(22.5F, roof.CommonRafter.Run, 3)
        Assert.Equal(24.354F, roof.BayHipRafter.Run, 2)
        Assert.Equal(0.46194F, roof.BayHipRafter.Slope.Tangent, 4)
        Assert.Equal(33.941F, roof.BayLedgerRafter.Run, 2)
        Assert.Equal(36, roof.BayLedgerRafter.LineLength, 2)
        Assert.Equal(76.118F, roof.BayCenterLedger.TotalLength, 2)
        Assert.Equal(Of MemberProperties)({roof.CommonRafter, roof.BayHipRafter, roof.BayLedgerRafter, roof.BayCenterLedger}, roof.Members)
    End Sub

    <Fact>
    Public Sub BayWithNegativeCentreLedgerIsRefused()
        Dim roof As New BayRoof() With {.Width = 30, .Projection = 48, .BayAngle = 45}
        Dim e = Assert.Throws(Of ArgumentException)(Sub() roof.Calculate())
        Assert.StartsWith("The centre ledger would be -9.76 long", e.Message)
    End Sub

    ''' <summary>
    ''' A 25 ft 12/12 hip (Re = 150): from the ridge the jacks stand at 134, 118, … 6; from the
    ''' corner at 16, 32, … 144. Including the overhang adds 12·√2.
    ''' </summary>
    <Theory>
    <InlineData(True, True, 134, 9, 204.975F)>
    <InlineData(False, True, 16, 9, 38.098F)>
    <InlineData(False, False, 16, 9, 21.127F)>
    Public Sub JackLayout(fromRidge As Boolean, includeOverhang As Boolean, first As Single, count As Integer, firstLength As Single)
        Dim roof = Hip(300, 12)
        roof.OCFromRidge = fromRidge
        roof.IncludeOverhang = includeOverhang
        roof.Calculate()
        Dim jacks = roof.HipJackRafterMain
        Assert.Equal(first, jacks.Positions(0), 3)
        Assert.Equal(count, jacks.Positions.Count)
        Assert.Equal(firstLength, jacks.Lengths(0), 2)
    End Sub

End Class
