''' <summary>
''' What every roof has: the common inputs, Calculate, the framing members and the design view.
''' Lengths are in the roof's base unit: inches, or millimetres when Units is Metric.
''' </summary>
''' <remarks>
''' Input errors (a slope or width of 0 or less, a member left with a run of 0 or less) make
''' Calculate throw ArgumentException with a message for the status bar.
''' </remarks>
Public MustInherit Class RoofBase

    Public Enum Unit
        Imperial
        Metric
    End Enum

#Region "Properties"

    Public Property Units As Unit
    Public Property Width As Single = 288
    Public Property Slope As Slope = New Slope(6, 12)
    Public Property Overhang As Single = 12
    ''' <summary>
    ''' Heel locked: the seat follows from the heel; otherwise the heel follows from the seat.
    ''' Calculate writes the one that follows back here.
    ''' </summary>
    Public Property HeelLocked As Boolean
    Public Property Heel As Single
    Public Property SeatLocked As Boolean = True
    Public Property Seat As Single = 3.5
    Public Property KneeWall As Boolean
    Public Property KneewallSetback As Single
    Public Property FasciaType As FasciaCut
    Public Property FasciaBoard As Lumber = New Lumber("2x6", 1.5, 5.5)
    Public Property RidgeBoard As Lumber = New Lumber("2x10", 1.5, 9.25)
    ''' <summary>
    ''' The common rafter; its Lumber is the common rafter lumber.
    ''' </summary>
    Public Property CommonRafter As CommonRafter = New CommonRafter()
    ''' <summary>
    ''' Jack layout: spacing, last commons (Nothing: where that side's commons end), laid out
    ''' from the ridge or intersect or from the corner, lengths with or without the overhang.
    ''' </summary>
    Public Property Spacing As Single = 16
    Public Property LastCommon As Single?
    Public Property LastCommonMinor As Single?
    Public Property OCFromRidge As Boolean = True
    Public Property OCFromIntersect As Boolean = True
    Public Property IncludeOverhang As Boolean = True

    ''' <summary>
    ''' The framing members in tab order (at most 8), filled by Calculate.
    ''' </summary>
    <XmlIgnore()> Public ReadOnly Property Members As New List(Of MemberProperties)

#End Region

#Region "Methods"

    ''' <summary>
    ''' Works out every member from the inputs and fills Members.
    ''' </summary>
    Public MustOverride Sub Calculate()

    ''' <summary>
    ''' Draws the whole roof: a section or a plan, with spans, overhangs and rises dimensioned.
    ''' The caller sets the drawing up and plays it, as for MemberProperties.Draw.
    ''' </summary>
    Public MustOverride Sub DrawDesign(g As SYVEZA.IFtInDraw)

    ''' <summary>
    ''' Converts every length to the other unit (25.4 mm to the inch) and sets Units. Slopes are
    ''' ratios and stay as they are.
    ''' </summary>
    Public Sub ConvertUnits(newUnits As Unit)
        If newUnits = Units Then Exit Sub
        ScaleLengths(If(newUnits = Unit.Metric, 25.4F, 1 / 25.4F))
        Units = newUnits
    End Sub

    ''' <summary>
    ''' Multiplies every length input by factor. Roofs with lengths of their own add them.
    ''' </summary>
    Protected Overridable Sub ScaleLengths(factor As Single)
        Width *= factor
        Overhang *= factor
        Heel *= factor
        Seat *= factor
        KneewallSetback *= factor
        Spacing *= factor
        LastCommon *= factor
        LastCommonMinor *= factor
        FasciaBoard = Scaled(FasciaBoard, factor)
        RidgeBoard = Scaled(RidgeBoard, factor)
        CommonRafter.Lumber = Scaled(CommonRafter.Lumber, factor)
    End Sub

    ''' <summary>
    ''' A new board of the same name with its sizes multiplied by factor (a new one, so a board
    ''' shared by two inputs is not scaled twice).
    ''' </summary>
    Protected Shared Function Scaled(board As Lumber, factor As Single) As Lumber
        If board Is Nothing Then Return Nothing
        Return New Lumber(board.Name, board.Thickness * factor, board.Depth * factor)
    End Function

    ''' <summary>
    ''' Throws ArgumentException when a width or slope is 0 or less.
    ''' </summary>
    Protected Shared Sub CheckInput(what As String, value As Single)
        If value <= 0 Then Throw New ArgumentException("The " & what & " must be more than 0.")
    End Sub

    ''' <summary>
    ''' Sets a common rafter up from the roof's inputs (slope, run, overhang, tail cut, heel or
    ''' seat, kneewall) and calculates it.
    ''' </summary>
    Protected Shared Sub CalculateRafter(rafter As CommonRafter, slope As Slope, run As Single, overhangRun As Single, fasciaType As FasciaCut,
                                         heelLocked As Boolean, heel As Single, seat As Single, kneeWall As Boolean, kneewallSetback As Single)
        rafter.Slope = slope
        rafter.Run = run
        rafter.OverhangRun = overhangRun
        rafter.TailCut = fasciaType
        rafter.HeelLocked = heelLocked
        rafter.Heel = heel
        rafter.Seat = seat
        rafter.KneeWall = kneeWall
        rafter.KneewallSetback = kneewallSetback
        rafter.Calculate()
    End Sub

    ''' <summary>
    ''' Names the common rafter and calculates it from the roof's inputs over run less reduction,
    ''' the level distance taken off at its top (half the ridge, or the ledger); writes the heel or
    ''' seat that follows back to the roof.
    ''' </summary>
    Protected Sub CalculateCommon(name As String, run As Single, reduction As Single)
        CommonRafter.Name = name
        CommonRafter.RidgeReduction = reduction
        CalculateRafter(CommonRafter, Slope, run - reduction, Overhang, FasciaType, HeelLocked, Heel, Seat, KneeWall, KneewallSetback)
        Heel = CommonRafter.Heel
        Seat = CommonRafter.Seat
    End Sub

    ''' <summary>
    ''' Sets a side's jacks up like its commons: common lumber, slope, overhang, tail and heel.
    ''' </summary>
    Protected Sub SetJacks(jacks As JackRafter, name As String, slope As Slope, overhangRun As Single, sideCut As Single)
        jacks.Name = name
        jacks.Lumber = CommonRafter.Lumber
        jacks.Slope = slope
        jacks.OverhangRun = overhangRun
        jacks.TailCut = FasciaType
        jacks.HeelLocked = True
        jacks.Heel = Heel
        jacks.SideCutAngle = sideCut
    End Sub

    ''' <summary>
    ''' Draws a board's end (a rectangle) by its top left corner.
    ''' </summary>
    Protected Shared Sub DrawBoard(g As SYVEZA.IFtInDraw, topLeft As PointF, width As Single, height As Single)
        g.DrawRectangle(topLeft.X, topLeft.Y - height, width, height)
    End Sub

    ''' <summary>
    ''' Draws one side of a section: the wall (Seat wide, 4·h deep, its outside face at origin), a
    ''' kneewall, the rafter and its fascia board; mirrored for a right-hand side.
    ''' </summary>
    Protected Shared Sub DrawSide(g As SYVEZA.IFtInDraw, h As Single, rafter As MemberProperties, origin As PointF, mirrored As Boolean, fascia As Lumber)
        rafter.DrawOutline(g, origin, mirrored)
        DrawBoard(g, New PointF(If(mirrored, origin.X - rafter.Seat, origin.X), origin.Y), rafter.Seat, 4 * h)
        Dim common = TryCast(rafter, CommonRafter)
        If common IsNot Nothing AndAlso common.KneeWall Then
            Dim x = If(mirrored, origin.X - common.KneewallSetback - rafter.Seat, origin.X + common.KneewallSetback)
            DrawBoard(g, New PointF(x, origin.Y + common.KneewallHeight), rafter.Seat, common.KneewallHeight + 4 * h)
        End If
        If fascia IsNot Nothing AndAlso rafter.OverhangRun > 0 Then
            Dim tail = MemberProperties.Place(New PointF(-rafter.OverhangRun, rafter.Heel - rafter.OverhangRun * rafter.Slope.Tangent), origin, mirrored)
            DrawBoard(g, New PointF(If(mirrored, tail.X, tail.X - fascia.Thickness), tail.Y), fascia.Thickness, fascia.Depth)
        End If
    End Sub

    ''' <summary>
    ''' Dimensions a section below its walls: the overhangs, the spans between the wall lines
    ''' given (outside faces, left to right) and their sum when there are more than one.
    ''' </summary>
    Protected Shared Sub DrawSpans(g As SYVEZA.IFtInDraw, h As Single, leftOverhang As Single, rightOverhang As Single, ParamArray walls As Single())
        Dim first = walls.First(), last = walls.Last()
        If leftOverhang > 0 Then g.DrawDimensionHorizontal(New PointF(first - leftOverhang, 0), New PointF(first, 0), New PointF(0, -6 * h))
        If rightOverhang > 0 Then g.DrawDimensionHorizontal(New PointF(last, 0), New PointF(last + rightOverhang, 0), New PointF(0, -6 * h))
        For i = 0 To walls.Length - 2
            g.DrawDimensionHorizontal(New PointF(walls(i), 0), New PointF(walls(i + 1), 0), New PointF(0, -9 * h))
        Next
        If walls.Length > 2 Then g.DrawDimensionHorizontal(New PointF(first, 0), New PointF(last, 0), New PointF(0, -12 * h))
    End Sub

#End Region

End Class
