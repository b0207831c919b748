''' <summary>
''' A gambrel: on each side a steep lower rafter from the wall to the break and a flatter upper
''' rafter from the break to the ridge. The slope of the upper part is the roof's Slope
''' (also named UpperSlope); heights are rises of the top edge, the lower one from the heel.
''' </summary>
''' <remarks>
''' Standard takes both slopes and the locked height (LowerHeightLocked: lower run =
''' LowerHeight/tL, else upper run = UpperHeight/tU, the rest of the half span to the other part);
''' a slope left unlocked is worked out from both heights instead. Semicircle puts the break on the
''' semicircle of radius Width/2 at 45°. Calculate writes the results back.
''' </remarks>
Public Class GambrelRoof
    Inherits RoofBase

    Public Enum GambrelType
        Standard
        Semicircle
    End Enum

    ''' <summary>
    ''' How the rafters meet at the break: on a plywood gusset, or on a purlin.
    ''' </summary>
    Public Enum GambrelJointType
        Gusset
        Purlin
    End Enum

#Region "Properties"

    ''' <summary>
    ''' A property cannot share its name with the nested enum, so the saved GambrelType and
    ''' GambrelJointType are Style and JointType here.
    ''' </summary>
    Public Property Style As GambrelType
    Public Property JointType As GambrelJointType
    <XmlIgnore()> Public Property UpperSlope As Slope
        Get
            Return Slope
        End Get
        Set(value As Slope)
            Slope = value
        End Set
    End Property
    Public Property LowerSlope As Slope = New Slope(24, 12)
    Public Property UpperSlopeLocked As Boolean = True
    Public Property LowerSlopeLocked As Boolean = True
    Public Property LowerHeightLocked As Boolean = True
    Public Property LowerHeight As Single = 72
    Public Property UpperHeight As Single = 54
    ''' <summary>
    ''' Level runs of the lower part (wall line to break) and upper part (break to ridge centre).
    ''' </summary>
    Public Property LowerWidth As Single
    Public Property UpperWidth As Single
    ''' <summary>
    ''' The purlin's lumber (the ledger box), drawn under the break for the Purlin joint.
    ''' </summary>
    Public Property Purlin As Lumber = New Lumber("2x6", 1.5, 5.5)
    Public Property LowerRafter As GambrelLowerRafter = New GambrelLowerRafter()
    Public Property UpperRafter As GambrelUpperRafter = New GambrelUpperRafter()
    <XmlIgnore()> Public Property RidgeHeight As Single

#End Region

#Region "Methods"

    Public Overrides Sub Calculate()
        CheckInput("width", Width)
        Dim half = Width / 2
        Dim lowerRun, upperRun As Single
        If Style = GambrelType.Semicircle Then
            Dim c = CSng(Math.Sqrt(0.5))
            lowerRun = half * (1 - c)
            upperRun = half * c
            LowerHeight = half * c
            UpperHeight = half * (1 - c)
            LowerSlope.Rise = LowerHeight / lowerRun * LowerSlope.Run
            UpperSlope.Rise = UpperHeight / upperRun * UpperSlope.Run
        ElseIf UpperSlopeLocked AndAlso Not LowerSlopeLocked Then
            CheckInput("upper slope", UpperSlope.Tangent)
            CheckInput("lower height", LowerHeight)
            upperRun = UpperHeight / UpperSlope.Tangent
            lowerRun = half - upperRun
            If lowerRun > 0 Then LowerSlope.Rise = LowerHeight / lowerRun * LowerSlope.Run
        ElseIf LowerSlopeLocked AndAlso Not UpperSlopeLocked Then
            CheckInput("lower slope", LowerSlope.Tangent)
            CheckInput("upper height", UpperHeight)
            lowerRun = LowerHeight / LowerSlope.Tangent
            upperRun = half - lowerRun
            If upperRun > 0 Then UpperSlope.Rise = UpperHeight / upperRun * UpperSlope.Run
        Else
            CheckInput("upper slope", UpperSlope.Tangent)
            CheckInput("lower slope", LowerSlope.Tangent)
            If LowerHeightLocked Then
                lowerRun = LowerHeight / LowerSlope.Tangent
                upperRun = half - lowerRun
                UpperHeight = upperRun * UpperSlope.Tangent
            Else
                upperRun = UpperHeight / UpperSlope.Tangent
                lowerRun = half - upperRun
                LowerHeight = lowerRun * LowerSlope.Tangent
            End If
        End If
        If lowerRun <= 0 OrElse upperRun <= 0 Then Throw New ArgumentException("The break must fall inside the half span: check the gambrel's heights and slopes.")
        LowerWidth = lowerRun
        UpperWidth = upperRun
        LowerRafter.Name = "Lower Rafter"
        UpperRafter.Name = "Upper Rafter"
        LowerRafter.OtherSlope = UpperSlope
        UpperRafter.OtherSlope = LowerSlope
        CalculateRafter(LowerRafter, LowerSlope, lowerRun, Overhang, FasciaType, HeelLocked, Heel, Seat, KneeWall, KneewallSetback)
        UpperRafter.RidgeReduction = RidgeBoard.Thickness / 2
        CalculateRafter(UpperRafter, UpperSlope, upperRun - RidgeBoard.Thickness / 2, 0, FasciaType, True, 0, 0, False, 0)
        Heel = LowerRafter.Heel
        Seat = LowerRafter.Seat
        RidgeHeight = Heel + LowerHeight + UpperHeight
        Members.Clear()
        Members.Add(LowerRafter)
        Members.Add(UpperRafter)
    End Sub

    Protected Overrides Sub ScaleLengths(factor As Single)
        MyBase.ScaleLengths(factor)
        LowerHeight *= factor
        UpperHeight *= factor
        LowerWidth *= factor
        UpperWidth *= factor
        Purlin = Scaled(Purlin, factor)
        LowerRafter.Lumber = Scaled(LowerRafter.Lumber, factor)
        UpperRafter.Lumber = Scaled(UpperRafter.Lumber, factor)
    End Sub

    ''' <summary>
    ''' The cut where a rafter meets the other one at the break, from its top edge point top to its
    ''' bottom edge: along the line that halves the angle between the two rafters.
    ''' </summary>
    Friend Shared Function JointCut(top As PointF, slope As Slope, otherSlope As Slope, plumbDepth As Single) As PointF()
        Dim angle = ((slope.Degrees + otherSlope.Degrees) / 2 - 90) * Math.PI / 180
        Dim s = plumbDepth / (Math.Cos(angle) * slope.Tangent - Math.Sin(angle))
        Return {top, New PointF(CSng(top.X + s * Math.Cos(angle)), CSng(top.Y + s * Math.Sin(angle)))}
    End Function

    ''' <summary>
    ''' The section: walls, lower and upper rafters on both sides, ridge board, fascias and the
    ''' purlins for that joint, with the span, overhangs, the runs and the heights of both parts
    ''' dimensioned.
    ''' </summary>
    Public Overrides Sub DrawDesign(g As SYVEZA.IFtInDraw)
        Dim h = Math.Max(Width + 2 * Overhang, RidgeHeight) / 60
        MemberProperties.SetDrawingSizes(g, h)
        Dim breakLeft As New PointF(LowerWidth, Heel + LowerHeight)
        Dim breakRight As New PointF(Width - LowerWidth, breakLeft.Y)
        Dim ridge As New PointF(Width / 2, RidgeHeight)
        DrawSide(g, h, LowerRafter, New PointF(0, 0), False, FasciaBoard)
        DrawSide(g, h, LowerRafter, New PointF(Width, 0), True, FasciaBoard)
        UpperRafter.DrawOutline(g, breakLeft, False)
        UpperRafter.DrawOutline(g, breakRight, True)
        DrawBoard(g, New PointF(Width / 2 - RidgeBoard.Thickness / 2, breakLeft.Y + UpperRafter.Rise), RidgeBoard.Thickness, RidgeBoard.Depth)
        If JointType = GambrelJointType.Purlin Then
            Dim bottom = JointCut(breakLeft, LowerSlope, UpperSlope, LowerRafter.PlumbDepth)(1)
            DrawBoard(g, New PointF(bottom.X - Purlin.Thickness / 2, bottom.Y), Purlin.Thickness, Purlin.Depth)
            DrawBoard(g, New PointF(Width - bottom.X - Purlin.Thickness / 2, bottom.Y), Purlin.Thickness, Purlin.Depth)
        End If
        DrawSpans(g, h, Overhang, Overhang, 0, Width)
        Dim above As New PointF(0, RidgeHeight + 3 * h)
        g.DrawDimensionHorizontal(New PointF(0, Heel), breakLeft, above)
        g.DrawDimensionHorizontal(breakLeft, ridge, above)
        Dim right As New PointF(Width + Overhang + 3 * h, 0)
        g.DrawDimensionVertical(New PointF(Width, Heel), breakRight, right)
        g.DrawDimensionVertical(breakRight, ridge, New PointF(right.X + 3 * h, 0))
        g.DrawText("Gambrel Roof   " & Style.ToString() & ", lower " & LowerSlope.ToString() & ", upper " & UpperSlope.ToString(), -Overhang, RidgeHeight + 7 * h)
    End Sub

#End Region

End Class
