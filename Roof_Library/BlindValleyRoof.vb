''' <summary>
''' A minor roof of span Width and Slope built on the sheathing of a main roof of UnderRoofSlope.
''' Coordinates of the plan: x across the minor roof from its ridge, y from the main wall line into
''' the main roof. The minor ridge dies into the main roof at y_r = (W/2)·t/tu.
''' </summary>
''' <remarks>
''' Blind valley ridge: y_r long at its top edge. Plates: from the minor eave corners to the ridge
''' end, plan run √((W/2)² + y_r²), rise y_r·tu. Jacks at y run (W/2)(1 − y/y_r) − ridge/2 from
''' the plate, seated on it with a level foot cut bevelled at atan(tu); they are laid out from the
''' intersect (the ridge end, or LastCommon) with OCFromIntersect, else from the main wall line.
''' </remarks>
Public Class BlindValleyRoof
    Inherits RoofBase

#Region "Properties"

    Public Property UnderRoofSlope As Slope = New Slope(8, 12)
    ''' <summary>
    ''' The ridge over the main roof; its Lumber is the ridge board.
    ''' </summary>
    Public Property BlindValleyRidge As BlindValleyRidge = New BlindValleyRidge()
    <XmlIgnore()> Public Property Ridge As BlindValleyRidge
        Get
            Return BlindValleyRidge
        End Get
        Set(value As BlindValleyRidge)
            BlindValleyRidge = value
        End Set
    End Property
    ''' <summary>
    ''' The plates; their Lumber is the hip/valley lumber.
    ''' </summary>
    Public Property BlindValleyPlate As BlindValleyPlate = New BlindValleyPlate()
    Public Property BlindValleyJackRafter As BlindValleyJackRafter = New BlindValleyJackRafter()
    <XmlIgnore()> Public Property RidgeHeight As Single

#End Region

#Region "Methods"

    Public Overrides Sub Calculate()
        CheckInput("width", Width)
        CheckInput("slope", Slope.Tangent)
        CheckInput("under roof slope", UnderRoofSlope.Tangent)
        Dim t = Slope.Tangent, tu = UnderRoofSlope.Tangent
        Dim half = Width / 2
        Dim yr = half * t / tu
        Dim ridge = RidgeBoard.Thickness / 2

        CalculateCommon("Common Rafter", half, ridge)
        RidgeHeight = Heel + half * t

        With BlindValleyRidge
            .Lumber = RidgeBoard
            .UnderRoofSlope = UnderRoofSlope
            .Slope = Slope
            .Run = yr
            .Calculate()
        End With

        Dim planRun = CSng(Math.Sqrt(half * half + yr * yr))
        With BlindValleyPlate
            .Run = planRun
            .Rise = yr * tu
            .Slope = New Slope(Slope.Run * yr * tu / planRun, Slope.Run) With {.Mode = Slope.Mode}
            .EaveAngle = CSng(Math.Atan2(yr * Math.Sqrt(1 + tu * tu), half) * 180 / Math.PI)
            .Calculate()
        End With

        With BlindValleyJackRafter
            .Lumber = CommonRafter.Lumber
            .Slope = Slope
            .FootBevelAngle = UnderRoofSlope.Degrees
            .Layout(Spacing, yr, LastCommon, OCFromIntersect, IncludeOverhang, Function(y) half * (1 - y / yr) - ridge)
        End With

        Members.Clear()
        Members.Add(CommonRafter)
        Members.Add(BlindValleyRidge)
        Members.Add(BlindValleyPlate)
        If BlindValleyJackRafter.Runs.Count > 0 Then Members.Add(BlindValleyJackRafter)
    End Sub

    Protected Overrides Sub ScaleLengths(factor As Single)
        MyBase.ScaleLengths(factor)
        BlindValleyPlate.Lumber = Scaled(BlindValleyPlate.Lumber, factor)
    End Sub

    ''' <summary>
    ''' The plan: the minor wing beyond a break meeting the main wall, its dashed eaves, the minor
    ''' ridge running onto the main roof, the plates and the jacks, with the span, the overhang and
    ''' the ridge's run over the main roof dimensioned.
    ''' </summary>
    Public Overrides Sub DrawDesign(g As SYVEZA.IFtInDraw)
        Dim half = Width / 2, o = Overhang
        Dim yr = BlindValleyRidge.Run
        Dim yw = -Math.Max(Width * 0.75F, 2 * o), yt = yr + half / 2
        Dim h = Math.Max(2 * Width, yt - yw) / 60
        MemberProperties.SetDrawingSizes(g, h)
        DrawPath(g, False, New PointF(-Width, 0), New PointF(-half, 0), New PointF(-half, yw))
        DrawPath(g, False, New PointF(half, yw), New PointF(half, 0), New PointF(Width, 0))
        DrawBreak(g, New PointF(-half - o, yw), New PointF(half + o, yw), h)
        DrawBreak(g, New PointF(-Width, yt), New PointF(Width, yt), h)
        DrawEaves(g, New PointF(-half - o, yw), New PointF(-half - o, 0))
        DrawEaves(g, New PointF(half + o, yw), New PointF(half + o, 0))
        g.DrawLine(0, yw, 0, yr)
        DrawPath(g, False, New PointF(-half, 0), New PointF(0, yr), New PointF(half, 0))
        For Each y In BlindValleyJackRafter.Positions
            g.DrawLine(-half * (1 - y / yr), y, half * (1 - y / yr), y)
        Next
        g.DrawDimensionHorizontal(New PointF(-half, yw), New PointF(half, yw), New PointF(0, yw - 3 * h))
        g.DrawDimensionHorizontal(New PointF(half, yw), New PointF(half + o, yw), New PointF(0, yw - 6 * h))
        g.DrawDimensionVertical(New PointF(half, 0), New PointF(0, yr), New PointF(half + o + 3 * h, 0))
        g.DrawText("Blind Valley Roof   " & Slope.ToString() & " on a main roof of " & UnderRoofSlope.ToString() & ", ridge " &
                   g.FTInConverter.FormatForDisplay(RidgeHeight) & " above the plate", -Width, yt + 4 * h)
    End Sub

#End Region

End Class
