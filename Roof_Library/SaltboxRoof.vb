''' <summary>
''' Two planes of different slopes and spans meeting at one ridge height:
''' Heel_f + FrontSpan·t1 = RearHeel + RearSpan·t2 with FrontSpan + RearSpan = Width. With
''' AltWidthLocked the rear span is given and the rear slope follows; otherwise the rear slope is
''' given and the spans follow. Each rafter runs its span − ridge thickness/2.
''' </summary>
''' <remarks>
''' The front side uses the common inputs (Slope, Overhang, Heel, Seat, KneeWall, CommonRafter);
''' FrontRafter, FrontKneeWall and FrontKneewallSetback are the same values under their front
''' names.
''' </remarks>
Public Class SaltboxRoof
    Inherits RoofBase

#Region "Properties"

    <XmlIgnore()> Public Property FrontRafter As CommonRafter
        Get
            Return CommonRafter
        End Get
        Set(value As CommonRafter)
            CommonRafter = value
        End Set
    End Property
    <XmlIgnore()> Public Property FrontKneeWall As Boolean
        Get
            Return KneeWall
        End Get
        Set(value As Boolean)
            KneeWall = value
        End Set
    End Property
    <XmlIgnore()> Public Property FrontKneewallSetback As Single
        Get
            Return KneewallSetback
        End Get
        Set(value As Single)
            KneewallSetback = value
        End Set
    End Property
    Public Property RearRafter As CommonRafter = New CommonRafter()
    ''' <summary>
    ''' True: RearSpan is given and RearSlope follows. False: RearSlope is given and both spans
    ''' follow. Calculate writes the results back.
    ''' </summary>
    Public Property AltWidthLocked As Boolean = True
    Public Property FrontSpan As Single
    Public Property RearSpan As Single = 96
    Public Property RearSlope As Slope = New Slope(12, 12)
    Public Property RearOverhang As Single = 12
    ''' <summary>
    ''' The rear overhang is taken equal to Overhang.
    ''' </summary>
    Public Property MakeOverhangsEqual As Boolean = True
    Public Property RearHeelLocked As Boolean
    Public Property RearHeel As Single
    Public Property RearSeatLocked As Boolean = True
    Public Property RearSeat As Single = 3.5
    Public Property RearKneeWall As Boolean
    Public Property RearKneewallSetback As Single
    Public Property RearFasciaBoard As Lumber = New Lumber("2x6", 1.5, 5.5)
    <XmlIgnore()> Public Property RidgeHeight As Single

#End Region

#Region "Methods"

    Public Overrides Sub Calculate()
        CheckInput("width", Width)
        CheckInput("slope", Slope.Tangent)
        Dim t1 = Slope.Tangent
        Dim heelFront = HeelFor(CommonRafter.Lumber, Slope, HeelLocked, Heel, Seat)
        Dim frontWidth As Single
        If AltWidthLocked Then
            CheckInput("rear span", RearSpan)
            frontWidth = Width - RearSpan
            CheckInput("front span", frontWidth)
            ' The rear heel may depend on the rear slope, so the slope is found by iteration.
            Dim height = heelFront + frontWidth * t1
            Dim t2 = height / RearSpan
            For i = 1 To 50
                t2 = (height - HeelFor(RearRafter.Lumber, New Slope(t2, 1), RearHeelLocked, RearHeel, RearSeat)) / RearSpan
            Next
            CheckInput("rear slope", t2)
            RearSlope.Rise = t2 * RearSlope.Run
        Else
            Dim t2 = RearSlope.Tangent
            CheckInput("rear slope", t2)
            Dim heelRear = HeelFor(RearRafter.Lumber, RearSlope, RearHeelLocked, RearHeel, RearSeat)
            frontWidth = (Width * t2 + heelRear - heelFront) / (t1 + t2)
            RearSpan = Width - frontWidth
        End If
        FrontSpan = frontWidth
        If MakeOverhangsEqual Then RearOverhang = Overhang
        CommonRafter.Name = "Front Rafter"
        RearRafter.Name = "Rear Rafter"
        CommonRafter.RidgeReduction = RidgeBoard.Thickness / 2
        RearRafter.RidgeReduction = RidgeBoard.Thickness / 2
        CalculateRafter(CommonRafter, Slope, FrontSpan - RidgeBoard.Thickness / 2, Overhang, FasciaType, HeelLocked, Heel, Seat, KneeWall, KneewallSetback)
        CalculateRafter(RearRafter, RearSlope, RearSpan - RidgeBoard.Thickness / 2, RearOverhang, FasciaType, RearHeelLocked, RearHeel, RearSeat, RearKneeWall, RearKneewallSetback)
        Heel = CommonRafter.Heel
        Seat = CommonRafter.Seat
        RearHeel = RearRafter.Heel
        RearSeat = RearRafter.Seat
        RidgeHeight = Heel + FrontSpan * t1
        Members.Clear()
        Members.Add(CommonRafter)
        Members.Add(RearRafter)
    End Sub

    ''' <summary>
    ''' The heel of a rafter of this lumber and slope: given, or its plumb depth less seat·t.
    ''' </summary>
    Private Shared Function HeelFor(lumber As Lumber, slope As Slope, heelLocked As Boolean, heel As Single, seat As Single) As Single
        Dim t = slope.Tangent
        Return If(heelLocked, heel, CSng(lumber.Depth * Math.Sqrt(1 + t * t) - seat * t))
    End Function

    Protected Overrides Sub ScaleLengths(factor As Single)
        MyBase.ScaleLengths(factor)
        FrontSpan *= factor
        RearSpan *= factor
        RearOverhang *= factor
        RearHeel *= factor
        RearSeat *= factor
        RearKneewallSetback *= factor
        RearRafter.Lumber = Scaled(RearRafter.Lumber, factor)
        RearFasciaBoard = Scaled(RearFasciaBoard, factor)
    End Sub

    ''' <summary>
    ''' The section: walls, front and rear rafters, ridge board and fascias, with both spans and
    ''' their sum, the overhangs and the ridge height dimensioned.
    ''' </summary>
    Public Overrides Sub DrawDesign(g As SYVEZA.IFtInDraw)
        Dim h = Math.Max(Width + Overhang + RearOverhang, RidgeHeight) / 60
        MemberProperties.SetDrawingSizes(g, h)
        DrawSide(g, h, CommonRafter, New PointF(0, 0), False, FasciaBoard)
        DrawSide(g, h, RearRafter, New PointF(Width, 0), True, RearFasciaBoard)
        Dim ridgeTop = RidgeHeight - RidgeBoard.Thickness / 2 * Math.Max(Slope.Tangent, RearSlope.Tangent)
        DrawBoard(g, New PointF(FrontSpan - RidgeBoard.Thickness / 2, ridgeTop), RidgeBoard.Thickness, RidgeBoard.Depth)
        DrawSpans(g, h, Overhang, RearOverhang, 0, FrontSpan, Width)
        g.DrawDimensionVertical(New PointF(FrontSpan, 0), New PointF(FrontSpan, RidgeHeight), New PointF(FrontSpan - h, 0))
        g.DrawText("Saltbox Roof   front " & Slope.ToString() & ", rear " & RearSlope.ToString(), -Overhang, RidgeHeight + 3 * h)
    End Sub

#End Region

End Class
