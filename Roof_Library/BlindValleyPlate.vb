''' <summary>
''' A plate of a blind valley: a board laid flat on the main roof along the line from a minor eave
''' corner to the end of the minor ridge, carrying the jacks. Run is its plan run and Rise its
''' rise; LineLength its true length. Its view is the face, in the main roof's plane.
''' </summary>
Public Class BlindValleyPlate
    Inherits MemberProperties

#Region "Properties"

    ''' <summary>
    ''' The angle, in the main roof's plane, between the plate and the eave line, in degrees: the
    ''' cut at the eave end from the plate's edge; the cut at the ridge end is 90° less it.
    ''' </summary>
    <XmlIgnore()> Public Property EaveAngle As Single

#End Region

#Region "Constructors"

    Public Sub New()
        Name = "Blind Valley Plate"
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' From Run and Rise (set by the roof with the slope and the eave angle): the true length.
    ''' </summary>
    Public Overrides Sub Calculate()
        LineLength = CSng(Math.Sqrt(Run * Run + Rise * Rise))
        TotalLength = LineLength
        PlumbDepth = Lumber.Thickness
    End Sub

    ''' <summary>
    ''' The face of the plate as it lies on the roof: its two edges and end cuts, the length along
    ''' the centre line dimensioned.
    ''' </summary>
    Public Overrides Sub Draw(g As SYVEZA.IFtInDraw)
        Dim w = Lumber.Depth
        Dim a = EaveAngle * Math.PI / 180
        Dim h = Math.Max(LineLength, w) / 40
        SetDrawingSizes(g, h)
        Dim shift = CSng(w / 2 / Math.Tan(a))
        Dim shiftTop = CSng(w / 2 * Math.Tan(a))
        DrawPath(g, True, New PointF(-shift, -w / 2), New PointF(LineLength + shiftTop, -w / 2), New PointF(LineLength - shiftTop, w / 2), New PointF(shift, w / 2))
        g.DrawDimensionHorizontal(New PointF(0, 0), New PointF(LineLength, 0), New PointF(0, w / 2 + 3 * h))
        g.DrawDimensionVertical(New PointF(LineLength + shiftTop, -w / 2), New PointF(LineLength - shiftTop, w / 2), New PointF(LineLength + shiftTop + 3 * h, 0))
        DrawTextBlock(g, TextLines(g), New PointF(0, -w / 2 - 4 * h), h)
    End Sub

    Protected Overrides Function TextLines(g As SYVEZA.IFtInDraw) As List(Of String)
        Return New List(Of String) From {Name,
                                         "Lumber: " & Lumber.ToString() & ", laid flat on the main roof",
                                         "Length on the centre line: " & g.FTInConverter.FormatForDisplay(LineLength),
                                         "Plan run: " & g.FTInConverter.FormatForDisplay(Run) & "   rise: " & g.FTInConverter.FormatForDisplay(Rise),
                                         "End cuts: " & EaveAngle.ToString("0.00") & "° to the edge at the eave, " & (90 - EaveAngle).ToString("0.00") & "° at the ridge"}
    End Function

#End Region

End Class
