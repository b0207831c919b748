''' <summary>
''' A bay: a front wall of Width standing Projection out from the main wall, its side walls at
''' BayAngle α (more than 0°, at most 90°) to the main wall, one Slope on every face, the roof
''' rising to ledgers on the main wall. Coordinates of the plan: x along the main wall from the
''' bay's centre line, y out from the main wall's face.
''' </summary>
''' <remarks>
''' Front commons run P − ledger. The hips bisect the front corners: plan run (P − ledger)/cos(α/2),
''' rise to P·t at the wall, drop (T/2)·t·sin(α/2). Ledger rafter: plan run along the wall
''' P·(1/tan α + tan(α/2)) = P/sin α, rise P·t. Centre ledger: F − 2·P·tan(α/2) long, which must be
''' more than 0.
''' </remarks>
Public Class BayRoof
    Inherits RoofBase

#Region "Properties"

    Public Property Projection As Single = 24
    Public Property BayAngle As Single = 45
    ''' <summary>
    ''' The ledgers' lumber (the centre ledger and the ledger rafters).
    ''' </summary>
    Public Property Ledger As Lumber = New Lumber("2x10", 1.5, 9.25)
    ''' <summary>
    ''' The hips; their Lumber is the hip/valley lumber.
    ''' </summary>
    Public Property BayHipRafter As BayHipRafter = New BayHipRafter()
    Public Property BayLedgerRafter As BayLedgerRafter = New BayLedgerRafter()
    Public Property BayCenterLedger As BayCenterLedger = New BayCenterLedger()
    ''' <summary>
    ''' Height of the roof's top edge at the main wall above the plate: Heel + P·t.
    ''' </summary>
    <XmlIgnore()> Public Property RidgeHeight As Single

#End Region

#Region "Methods"

    Public Overrides Sub Calculate()
        CheckInput("width", Width)
        CheckInput("projection", Projection)
        CheckInput("slope", Slope.Tangent)
        If BayAngle <= 0 OrElse BayAngle > 90 Then Throw New ArgumentException("The bay angle must be more than 0° and at most 90°.")
        Dim t = Slope.Tangent, p = Projection
        Dim alpha = BayAngle * Math.PI / 180, a = alpha / 2
        Dim center = CSng(Width - 2 * p * Math.Tan(a))
        If center <= 0 Then
            Throw New ArgumentException("The centre ledger would be " & center.ToString("0.##") & " long: the front wall must be longer than " &
                                        (2 * p * Math.Tan(a)).ToString("0.##") & " for this projection and bay angle.")
        End If
        Dim f = CSng(1 / Math.Cos(a))

        CalculateCommon("Common Rafter", p, Ledger.Thickness)
        RidgeHeight = Heel + p * t

        With BayHipRafter
            .RidgeReduction = Ledger.Thickness * f
            .CalculateHip(New Slope(Slope.Rise, Slope.Run * f) With {.Mode = Slope.Mode}, (p - Ledger.Thickness) * f, Overhang * f, FasciaType, Heel, CSng(t * Math.Sin(a)))
            .SideCutAngle = HipRafter.SideCut(a, .Slope.Tangent)
            .SideCutAngleHipEnd = .SideCutAngle
        End With

        With BayLedgerRafter
            .Lumber = Ledger
            .Slope = New Slope(CSng(Slope.Rise * Math.Sin(alpha)), Slope.Run) With {.Mode = Slope.Mode}
            .Run = CSng(p / Math.Sin(alpha))
            .OverhangRun = 0
            .TailCut = FasciaCut.Plumb
            .HeelLocked = True
            .Heel = Heel
            .Calculate()
        End With

        With BayCenterLedger
            .Lumber = Ledger
            .Slope = Slope
            .Run = center
            .Height = CommonRafter.Heel + CommonRafter.Rise
            .Calculate()
        End With

        Members.Clear()
        Members.Add(CommonRafter)
        Members.Add(BayHipRafter)
        Members.Add(BayLedgerRafter)
        Members.Add(BayCenterLedger)
    End Sub

    Protected Overrides Sub ScaleLengths(factor As Single)
        MyBase.ScaleLengths(factor)
        Projection *= factor
        Ledger = Scaled(Ledger, factor)
        BayHipRafter.Lumber = Scaled(BayHipRafter.Lumber, factor)
    End Sub

    ''' <summary>
    ''' The plan: the main wall beyond breaks, the bay's walls and dashed eaves, the hips, the centre
    ''' ledger and ledger rafters on the wall and the front commons, with the front wall, the
    ''' projection, the centre ledger and the overhang dimensioned.
    ''' </summary>
    Public Overrides Sub DrawDesign(g As SYVEZA.IFtInDraw)
        Dim half = Width / 2, p = Projection, o = Overhang, tl = Ledger.Thickness
        Dim alpha = BayAngle * Math.PI / 180, a = alpha / 2
        Dim foot = CSng(half + p / Math.Tan(alpha))
        Dim top = CSng(half - p * Math.Tan(a))
        Dim eaveX = CSng(half + o * Math.Tan(a)), eaveFoot = CSng(eaveX + (p + o) / Math.Tan(alpha))
        Dim xb = eaveFoot + half / 2
        Dim h = Math.Max(2 * xb, p + o) / 60
        MemberProperties.SetDrawingSizes(g, h)
        g.DrawLine(-xb, 0, xb, 0)
        DrawBreak(g, New PointF(-xb, -p - o), New PointF(-xb, p / 2), h)
        DrawBreak(g, New PointF(xb, -p - o), New PointF(xb, p / 2), h)
        DrawPath(g, False, New PointF(-foot, 0), New PointF(-half, -p), New PointF(half, -p), New PointF(foot, 0))
        DrawEaves(g, New PointF(-eaveFoot, 0), New PointF(-eaveX, -p - o), New PointF(eaveX, -p - o), New PointF(eaveFoot, 0))
        g.DrawLine(-eaveX, -p - o, -top, 0)
        g.DrawLine(eaveX, -p - o, top, 0)
        g.DrawRectangle(-top, -tl, 2 * top, tl)
        g.DrawRectangle(-foot, -tl, foot - top, tl)
        g.DrawRectangle(top, -tl, foot - top, tl)
        g.DrawLine(0, -p - o, 0, -tl)
        g.DrawDimensionHorizontal(New PointF(-half, -p), New PointF(half, -p), New PointF(0, -p - o - 3 * h))
        g.DrawDimensionHorizontal(New PointF(-top, 0), New PointF(top, 0), New PointF(0, 3 * h))
        g.DrawDimensionVertical(New PointF(half, -p), New PointF(foot, 0), New PointF(eaveFoot + 3 * h, 0))
        g.DrawDimensionVertical(New PointF(-half, -p - o), New PointF(-half, -p), New PointF(-eaveFoot - 3 * h, 0))
        g.DrawText("Bay Roof   " & Slope.ToString() & ", bay angle " & BayAngle.ToString("0.##") & "°, top " &
                   g.FTInConverter.FormatForDisplay(RidgeHeight) & " above the plate", -xb, p / 2 + 6 * h)
    End Sub

#End Region

End Class
