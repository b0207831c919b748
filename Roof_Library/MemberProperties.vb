''' <summary>
''' What every framing member has, the rafter maths they share and the side view they draw.
''' Side view co-ordinates, in the roof's base unit: x level from the heel plumb line (the outside
''' face of the wall) toward the top cut, y up from the top of the wall plate. The top edge runs
''' along y = Heel + x·t and the bottom edge PlumbDepth below it.
''' </summary>
''' <remarks>
''' XmlSerializer saves Name and Lumber; everything else is worked out again by Calculate.
''' </remarks>
Public MustInherit Class MemberProperties

#Region "Properties"

    Public Property Name As String
    Public Property Lumber As Lumber = New Lumber("2x8", 1.5, 7.25)

    ''' <summary>
    ''' Inputs set by the roof before Calculate: slope, runs, tail cut and the heel or seat.
    ''' </summary>
    <XmlIgnore()> Public Property Slope As Slope = New Slope(6, 12)
    <XmlIgnore()> Public Property Run As Single
    <XmlIgnore()> Public Property OverhangRun As Single
    <XmlIgnore()> Public Property TailCut As FasciaCut
    ''' <summary>
    ''' Heel locked: Seat follows from Heel; otherwise Heel follows from Seat.
    ''' </summary>
    <XmlIgnore()> Public Property HeelLocked As Boolean
    <XmlIgnore()> Public Property Heel As Single
    <XmlIgnore()> Public Property Seat As Single

    ''' <summary>
    ''' Results of Calculate. Lengths are measured along the top edge.
    ''' </summary>
    <XmlIgnore()> Public Property Rise As Single
    <XmlIgnore()> Public Property LineLength As Single
    <XmlIgnore()> Public Property OverhangLength As Single
    <XmlIgnore()> Public Property TotalLength As Single
    <XmlIgnore()> Public Property PlumbDepth As Single

    ''' <summary>
    ''' Plumb cut angle, from the square of the board, in degrees: the slope angle.
    ''' </summary>
    Public ReadOnly Property PlumbCutAngle As Single
        Get
            Return Slope.Degrees
        End Get
    End Property

    ''' <summary>
    ''' Level (seat) cut angle, from the square of the board, in degrees.
    ''' </summary>
    Public ReadOnly Property LevelCutAngle As Single
        Get
            Return 90 - Slope.Degrees
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' The rafter maths: PlumbDepth = Depth·k, the heel or the seat from the other, Rise = Run·t,
    ''' LineLength = Run·k, OverhangLength = OverhangRun·k and their sum. Throws ArgumentException
    ''' for a slope or run of 0 or less, or a heel outside 0 to the plumb depth.
    ''' </summary>
    Public Overridable Sub Calculate()
        Dim t = Slope.Tangent
        If t <= 0 Then Throw New ArgumentException(Name & ": the slope must be more than 0.")
        If Run <= 0 Then Throw New ArgumentException(Name & ": the layout leaves a run of " & Run.ToString("0.##") & ", it must be more than 0.")
        Dim k = CSng(Math.Sqrt(1 + t * t))
        Dim depth = Lumber.Depth * k
        Dim h = If(HeelLocked, Heel, depth - Seat * t)
        If h < 0 OrElse h > depth Then Throw New ArgumentException(Name & ": the heel must lie between 0 and the plumb depth, " & depth.ToString("0.##") & ".")
        PlumbDepth = depth
        Heel = h
        Seat = (depth - h) / t
        Rise = Run * t
        LineLength = Run * k
        OverhangLength = OverhangRun * k
        TotalLength = LineLength + OverhangLength
    End Sub

    ''' <summary>
    ''' Draws the side view: the outline, its dimensions and the text block below it. The caller
    ''' sets the drawing up (NewDrawing, colours, dimension prefix and suffix) and plays it.
    ''' </summary>
    Public Overridable Sub Draw(g As SYVEZA.IFtInDraw)
        Dim h = TextHeight()
        SetDrawingSizes(g, h)
        DrawOutline(g, PointF.Empty, False)
        DrawDimensions(g, h)
        DrawTextBlock(g, TextLines(g), New PointF(LowerEnd()(0).X, LowestY() - 7 * h), h)
    End Sub

    ''' <summary>
    ''' The lines of the text block: name, lumber, slope and cut angles. Members add theirs.
    ''' </summary>
    Protected Overridable Function TextLines(g As SYVEZA.IFtInDraw) As List(Of String)
        Return New List(Of String) From {Name,
                                         "Lumber: " & Lumber.ToString(),
                                         "Slope: " & Slope.ToString(),
                                         "Plumb cut: " & PlumbCutAngle.ToString("0.00") & "°   Level cut: " & LevelCutAngle.ToString("0.00") & "°"}
    End Function

    ''' <summary>
    ''' Dimensions of the side view: total length, overhang and line length along the top edge,
    ''' run and rise, heel and seat. A text that does not fit between its arrows goes past one end:
    ''' the run, rise and seat texts past their upper or right end, where the drawing leaves room;
    ''' the others past their lower end, the heel's below the plate. The overhang's goes past the
    ''' tail unless a steep or deep tail would bring it down onto the heel's text; then it goes up
    ''' past the heel, under the line length, which stands further out for that.
    ''' </summary>
    Protected Overridable Sub DrawDimensions(g As SYVEZA.IFtInDraw, h As Single)
        Dim heelPoint As New PointF(0, Heel)
        Dim topPoint = UpperEnd()(0)
        Dim tailPoint = LowerEnd()(0)
        Dim low = LowestY()
        Dim wallSeat = SeatCuts().Contains(0)
        g.DimSettings.TextAltHorizontalPosition = SYVEZA.IDimensionSettings.HorizontalPosition.Right
        g.DrawDimensionHorizontal(heelPoint, topPoint, New PointF(0, low - 4 * h))
        g.DrawDimensionVertical(heelPoint, topPoint, New PointF(topPoint.X + 3 * h, Heel))
        If wallSeat Then g.DrawDimensionHorizontal(New PointF(0, 0), New PointF(Seat, 0), New PointF(0, low - 1.5F * h))
        If Slope.Tangent <= 1 AndAlso tailPoint.Y >= -h Then g.DimSettings.TextAltHorizontalPosition = SYVEZA.IDimensionSettings.HorizontalPosition.Left
        If OverhangRun > 0 Then g.DrawDimensionAligned(tailPoint, heelPoint, 2.5F * h)
        g.DimSettings.TextAltHorizontalPosition = SYVEZA.IDimensionSettings.HorizontalPosition.Left
        g.DrawDimensionAligned(heelPoint, topPoint, If(OverhangRun > 0, 5, 2.5F) * h)
        If OverhangRun > 0 Then g.DrawDimensionAligned(tailPoint, topPoint, 7.5F * h)
        If wallSeat Then g.DrawDimensionVertical(New PointF(0, 0), heelPoint, New PointF(tailPoint.X - 3 * h, 0))
    End Sub

    ''' <summary>
    ''' The upper end cut, from the top edge to the bottom edge: plumb at the run.
    ''' </summary>
    Protected Overridable Function UpperEnd() As PointF()
        Return {New PointF(Run, TopY(Run)), New PointF(Run, TopY(Run) - PlumbDepth)}
    End Function

    ''' <summary>
    ''' The lower end cut, from the top edge to the bottom edge: the tail cut at the overhang run.
    ''' </summary>
    Protected Overridable Function LowerEnd() As PointF()
        Dim x = -OverhangRun
        Dim top As New PointF(x, TopY(x))
        Dim a = Math.Atan(Slope.Tangent)
        Select Case TailCut
            Case FasciaCut.Square
                Return {top, New PointF(CSng(x + Lumber.Depth * Math.Sin(a)), CSng(top.Y - Lumber.Depth * Math.Cos(a)))}
            Case FasciaCut.Level
                Return {top, New PointF(x + PlumbDepth / Slope.Tangent, top.Y)}
            Case Else
                Return {top, New PointF(x, top.Y - PlumbDepth)}
        End Select
    End Function

    ''' <summary>
    ''' The x of each seat cut's plumb line; the plate under it stands at x·t, so every seat has
    ''' the same heel. The wall seat is at 0.
    ''' </summary>
    Protected Overridable Function SeatCuts() As List(Of Single)
        Return New List(Of Single) From {0}
    End Function

    Protected Function TopY(x As Single) As Single
        Return Heel + x * Slope.Tangent
    End Function

    ''' <summary>
    ''' The closed outline: upper end, top edge, lower end, bottom edge with its seat cuts.
    ''' </summary>
    Friend Function OutlinePoints() As List(Of PointF)
        Dim t = Slope.Tangent
        Dim upper = UpperEnd()
        Dim points As New List(Of PointF) From {upper(0)}
        points.AddRange(LowerEnd())
        For Each x In SeatCuts().OrderBy(Function(s) s)
            points.Add(New PointF(x, TopY(x) - PlumbDepth))
            points.Add(New PointF(x, x * t))
            points.Add(New PointF(x + Seat, x * t))
        Next
        points.AddRange(upper.Reverse())
        Return points
    End Function

    ''' <summary>
    ''' Draws the outline with its side view origin at origin, mirrored left for right-hand
    ''' members of a section.
    ''' </summary>
    Friend Sub DrawOutline(g As SYVEZA.IFtInDraw, origin As PointF, mirrored As Boolean)
        Dim points = OutlinePoints()
        For i = 0 To points.Count - 2
            If points(i) <> points(i + 1) Then g.DrawLine(Place(points(i), origin, mirrored), Place(points(i + 1), origin, mirrored))
        Next
    End Sub

    Friend Shared Function Place(p As PointF, origin As PointF, mirrored As Boolean) As PointF
        Return New PointF(origin.X + If(mirrored, -p.X, p.X), origin.Y + p.Y)
    End Function

    Protected Function LowestY() As Single
        Return OutlinePoints().Min(Function(p) p.Y)
    End Function

    ''' <summary>
    ''' A text height that suits the member's size.
    ''' </summary>
    Protected Overridable Function TextHeight() As Single
        Return Math.Max(Run + OverhangRun, Rise + PlumbDepth) / 40
    End Function

    ''' <summary>
    ''' Sizes text, arrows and extension lines from the text height h (in drawing units), and lets
    ''' dimension lines lie where they are placed. h comes in suited to the drawing's size, which
    ''' screen and print fit to their page; a DXF is drawn at its drawing scale, so there h becomes
    ''' 3/32 in on paper in drawing units, and the caller goes on with that h.
    ''' </summary>
    Friend Shared Sub SetDrawingSizes(g As SYVEZA.IFtInDraw, ByRef h As Single)
        If g.Destination = SYVEZA.FtInDraw.DestinationType.Dxf Then h = g.RealWorldInchesToCanvasUnits(0.09375F)
        g.TextSettings.FontSize = h
        With g.DimSettings
            .FontSize = h
            .ArrowSize = 0.8F * h
            .ArrowsOutDimLineLength = 2 * h
            .ArrowsOutDimLineLength1 = 2 * h
            .ArrowsOutDimLineLength2 = 2 * h
            .TextOffset = 0.4F * h
            .ExtensionOffset = 0.3F * h
            .ExtensionAbove = 0.5F * h
            .ExtensionBelow = h
            .ProximityFixed = False
        End With
    End Sub

    ''' <summary>
    ''' Writes lines downward from origin, one text height and a half apart.
    ''' </summary>
    Friend Shared Sub DrawTextBlock(g As SYVEZA.IFtInDraw, lines As List(Of String), origin As PointF, h As Single)
        For i = 0 To lines.Count - 1
            g.DrawText(lines(i), origin.X, origin.Y - i * 1.5F * h)
        Next
    End Sub

#End Region

End Class
