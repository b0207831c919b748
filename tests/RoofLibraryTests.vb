''' <summary>
''' Roof_Library's gable, shed, saltbox and gambrel roofs against hand calculations
''' (t = 6/12 gives k = √1.25 = 1.118034), and the rules they rest on.
''' </summary>
Public Class RoofLibraryTests

    ''' <summary>
    ''' The 6/12 slope factor √(1 + 0.5²), which turns a horizontal run into a length along the
    ''' rafter.
    ''' </summary>
    Private Const K6 As Single = 1.118034F

    ''' <summary>
    ''' A 24 ft span at 6/12 with a 12 in overhang, the seat locked at 3.5, a 2x10 ridge and 2x8
    ''' rafters. Each call builds a new roof, so tests cannot disturb one another.
    ''' </summary>
    Private Shared Function Gable() As GableRoof
        Return New GableRoof() With {.Width = 288, .Slope = New Slope(6, 12), .Overhang = 12, .SeatLocked = True, .Seat = 3.5,
                                     .RidgeBoard = New Lumber("2x10", 1.5, 9.25),
                                     .CommonRafter = New CommonRafter() With {.Lumber = New Lumber("2x8", 1.5, 7.25)}}
    End Function

    <Fact>
    Public Sub GableCommonRafter()
        Dim roof = Gable()
        roof.Calculate()
        Dim r = roof.CommonRafter
        ' 143.25 is half of 288 less half of the 1.5 in ridge board.
        Assert.Equal(143.25F, r.Run, 3)
        Assert.Equal(143.25F * K6, r.LineLength, 2)
        Assert.Equal(12 * K6, r.OverhangLength, 2)
        ' 155.25 is the 143.25 run plus the 12 in overhang.
        Assert.Equal(155.25F * K6, r.TotalLength, 2)
        ' The depth measured plumb is the 7.25 rafter depth times K6, about 8.106.
        Assert.Equal(7.25F * K6, r.PlumbDepth, 3)
        Assert.Equal(7.25F * K6 - 1.75F, roof.Heel, 3)
        ' The heel is the plumb depth less the seat cut's rise of 3.5 × 0.5 = 1.75. The ridge adds
        ' the rise over the 144 half span, 72 in.
        Assert.Equal(7.25F * K6 - 1.75F + 72, roof.RidgeHeight, 2)
        ' 26.57° is atan(6/12).
        Assert.Equal(26.57F, r.PlumbCutAngle, 2)
        Assert.Equal({r}, roof.Members)
    End Sub

    ''' <summary>
    ''' The design and the member's side view, drawn as DXF, carry the span and the rafter's line
    ''' length (160.16 in) as dimension texts.
    ''' </summary>
    <Fact>
    Public Sub DrawsDesignAndMemberAsDxf()
        Dim roof = Gable()
        roof.Calculate()
        Dim g As New SYVEZA.FtInDrawNetDxf()
        ' Empty prefix and suffix leave the dimension texts bare, so the search strings match
        ' exactly.
        g.DimSettings.Prefix = ""
        g.DimSettings.Suffix = ""
        Dim file = Path.GetTempFileName()
        g.NewDrawing()
        roof.DrawDesign(g)
        g.Save(file)
        Assert.Contains("24 Feet-0 Inches", IO.File.ReadAllText(file))
        g.NewDrawing()
        roof.CommonRafter.Draw(g)
        g.Save(file)
        ' 143.25 × 1.118034 ≈ 160.16 in, which is 13 ft 4.16 in and rounds to 4 3/16 at
        ' sixteenths.
        Assert.Contains("13 Feet-4 3/16 Inches", IO.File.ReadAllText(file))
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub ShedRafterAndLedger()
        Dim roof As New ShedRoof() With {.Width = 144, .Slope = New Slope(3, 12), .Overhang = 12, .Seat = 3.5,
                                         .Ledger = New Lumber("2x10", 1.5, 9.25)}
        roof.Calculate()
        ' The 3/12 factor √(1 + 0.25²).
        Dim k = CSng(Math.Sqrt(1.0625))
        ' Run 142.5 is the 144 span less the 1.5 in ledger thickness.
        Assert.Equal(142.5F * k, roof.CommonRafter.LineLength, 2)
        Assert.Equal(154.5F * k, roof.CommonRafter.TotalLength, 2)
        ' The ledger stands at the heel (7.25k − 3.5 × 0.25) plus the rise over the run, 142.5 ×
        ' 0.25 = 35.625. The 7.25 depth is not set here, so it comes from the rafter's default
        ' lumber.
        Assert.Equal(7.25F * k - 0.875F + 35.625F, roof.LedgerBoard.Height, 2)
        Assert.Equal(Of MemberProperties)({roof.CommonRafter, roof.LedgerBoard}, roof.Members)
    End Sub

    <Fact>
    Public Sub HeelLockedGivesSeat_SeatLockedGivesHeel()
        Dim roof = Gable()
        roof.HeelLocked = True
        roof.Heel = 4
        roof.Calculate()
        ' With the heel locked at 4, the seat cut's rise is what the plumb depth leaves, and
        ' dividing by the 0.5 tangent gives the seat.
        Assert.Equal((7.25F * K6 - 4) / 0.5F, roof.Seat, 3)
        roof.HeelLocked = False
        roof.Seat = 5
        roof.Calculate()
        ' A seat of 5 rises 2.5, taken off the plumb depth.
        Assert.Equal(7.25F * K6 - 2.5F, roof.Heel, 3)
    End Sub

    <Fact>
    Public Sub KneewallSeat()
        Dim roof = Gable()
        roof.KneeWall = True
        roof.KneewallSetback = 48
        roof.Calculate()
        ' A 48 in setback at 6/12 gives a 24 in kneewall.
        Assert.Equal(24, roof.CommonRafter.KneewallHeight, 3)
        roof.KneewallSetback = 200
        ' A setback of 200 lies beyond the 144 half span, so Calculate refuses it.
        Assert.Throws(Of ArgumentException)(Sub() roof.Calculate())
    End Sub

    ''' <summary>
    ''' Heels locked at 4: the ridge stands at 4 + 192·6/12 = 100, so a rear span of 96 needs a
    ''' 12/12 rear slope, and a 12/12 rear slope gives spans of 192 and 96.
    ''' </summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub SaltboxAltWidthOrAltSlope(altWidth As Boolean)
        Dim roof As New SaltboxRoof() With {.Width = 288, .Slope = New Slope(6, 12), .HeelLocked = True, .Heel = 4,
                                            .RearHeelLocked = True, .RearHeel = 4, .AltWidthLocked = altWidth,
                                            .RearSpan = If(altWidth, 96, 10), .RearSlope = New Slope(If(altWidth, 1, 12), 12)}
        roof.Calculate()
        Assert.Equal(1, roof.RearSlope.Tangent, 4)
        Assert.Equal(192, roof.FrontSpan, 2)
        Assert.Equal(96, roof.RearSpan, 2)
        ' The rear line runs 96 less half the ridge, 0.75, giving 95.25, and at 12/12 its length
        ' is 95.25·√2.
        Assert.Equal(95.25F * Math.Sqrt(2), roof.RearRafter.LineLength, 2)
        Assert.Equal(100, roof.RidgeHeight, 2)
    End Sub

    <Fact>
    Public Sub SaltboxSeatLockedRidgesMeet()
        Dim roof As New SaltboxRoof() With {.Width = 288, .RearSpan = 100}
        roof.Calculate()
        ' With no locks the rear heel is derived so the rear rafter reaches the same ridge height
        ' as the front.
        Assert.Equal(roof.RidgeHeight, roof.RearHeel + roof.RearSpan * roof.RearSlope.Tangent, 2)
        Dim t2 = roof.RearSlope.Tangent
        Assert.Equal(7.25F * Math.Sqrt(1 + t2 * t2) - 3.5F * t2, roof.RearHeel, 3)
    End Sub

    ''' <summary>
    ''' 24 ft span, lower 24/12, upper 6/12: a lower height of 72 gives lower run 36 and upper run
    ''' 108 (upper height 54); an upper height of 60 gives upper run 120 and lower run 24 (lower
    ''' height 48).
    ''' </summary>
    <Theory>
    <InlineData(True, 72, 36, 54)>
    <InlineData(False, 60, 24, 48)>
    Public Sub GambrelStandard(lowerLocked As Boolean, height As Single, lowerRun As Single, otherHeight As Single)
        Dim roof As New GambrelRoof() With {.Width = 288, .LowerSlope = New Slope(24, 12), .UpperSlope = New Slope(6, 12),
                                            .LowerHeightLocked = lowerLocked, .LowerHeight = height, .UpperHeight = height}
        roof.Calculate()
        Assert.Equal(lowerRun, roof.LowerWidth, 3)
        Assert.Equal(otherHeight, If(lowerLocked, roof.UpperHeight, roof.LowerHeight), 3)
        ' The 24/12 factor is √(1 + 2²) = √5.
        Assert.Equal(lowerRun * Math.Sqrt(5), roof.LowerRafter.LineLength, 2)
        ' The upper rafter runs the rest of the half span less half the ridge board.
        Assert.Equal((144 - lowerRun - 0.75F) * K6, roof.UpperRafter.LineLength, 2)
        ' 18.43° is half the 36.87° bend between atan 2 (63.43°) and atan 0.5 (26.57°).
        Assert.Equal(18.43F, roof.LowerRafter.JointCutAngle, 2)
    End Sub

    <Fact>
    Public Sub GambrelSlopeFromBothHeights()
        Dim roof As New GambrelRoof() With {.Width = 288, .UpperSlope = New Slope(6, 12), .LowerSlopeLocked = False,
                                            .LowerHeight = 80, .UpperHeight = 54}
        roof.Calculate()
        Assert.Equal(108, roof.UpperWidth, 3)
        ' An upper height of 54 at 6/12 is a run of 108, leaving a lower run of 36 under a height
        ' of 80.
        Assert.Equal(80 / 36.0F, roof.LowerSlope.Tangent, 4)
    End Sub

    <Fact>
    Public Sub GambrelSemicircle()
        Dim roof As New GambrelRoof() With {.Width = 288, .Style = GambrelRoof.GambrelType.Semicircle}
        roof.Calculate()
        ' The joint lies on the 144 radius at 45°, so it is inset 144(1 − √½) and raised 144√½.
        ' The two chords then slope at 67.5° and 22.5°.
        Assert.Equal(144 * (1 - Math.Sqrt(0.5)), roof.LowerWidth, 2)
        Assert.Equal(144 * Math.Sqrt(0.5), roof.LowerHeight, 2)
        Assert.Equal(67.5F, roof.LowerSlope.Degrees, 2)
        Assert.Equal(22.5F, roof.UpperSlope.Degrees, 2)
    End Sub

    ''' <summary>
    ''' A roof in millimetres: the imperial gable converted gives every length 25.4 times as long.
    ''' </summary>
    <Fact>
    Public Sub MetricUnits()
        Dim roof = Gable()
        roof.ConvertUnits(RoofBase.Unit.Metric)
        roof.Calculate()
        Assert.Equal(RoofBase.Unit.Metric, roof.Units)
        ' A tolerance of 0 decimal places, so the millimetre length must agree to the nearest
        ' whole millimetre.
        Assert.Equal(155.25F * K6 * 25.4F, roof.CommonRafter.TotalLength, 0)
        Assert.Equal((7.25F * K6 - 1.75F) * 25.4F, roof.Heel, 1)
    End Sub

    <Fact>
    Public Sub ZeroSlopeIsAnInputError()
        Dim roof = Gable()
        roof.Slope = New Slope(0, 12)
        Dim e = Assert.Throws(Of ArgumentException)(Sub() roof.Calculate())
        ' The exact wording is checked because the form shows this message to the user.
        Assert.Equal("The slope must be more than 0.", e.Message)
    End Sub

End Class
