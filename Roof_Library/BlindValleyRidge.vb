''' <summary>
''' The ridge of a blind valley roof over the main roof: level, from the main wall line to where it
''' dies into the main roof, its end cut parallel to the main roof. LineLength is the top edge,
''' BottomLength the bottom edge; the side view's origin is the top edge at the main wall line.
''' </summary>
Public Class BlindValleyRidge
    Inherits MemberProperties

#Region "Properties"

    ''' <summary>
    ''' The main roof's slope, set by the roof.
    ''' </summary>
    <XmlIgnore()> Public Property UnderRoofSlope As Slope
    <XmlIgnore()> Public Property BottomLength As Single

    ''' <summary>
    ''' The end cut, in degrees from level: the main roof's slope angle.
    ''' </summary>
    Public ReadOnly Property EndCutAngle As Single
        Get
            Return UnderRoofSlope.Degrees
        End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New()
        Name = "Blind Valley Ridge"
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' From Run (the top edge's length, set by the roof): the bottom edge's length.
    ''' </summary>
    Public Overrides Sub Calculate()
        BottomLength = Run - Lumber.Depth / UnderRoofSlope.Tangent
        If BottomLength <= 0 Then Throw New ArgumentException(Name & ": the minor ridge dies into the main roof within the ridge board's depth; use a shallower board.")
        LineLength = Run
        TotalLength = Run
        PlumbDepth = Lumber.Depth
        Rise = 0
    End Sub

    Public Overrides Sub Draw(g As SYVEZA.IFtInDraw)
        Dim d = Lumber.Depth
        Dim h = Math.Max(Run, d) / 40
        SetDrawingSizes(g, h)
        DrawPath(g, True, New PointF(0, 0), New PointF(Run, 0), New PointF(BottomLength, -d), New PointF(0, -d))
        g.DrawDimensionHorizontal(New PointF(0, 0), New PointF(Run, 0), New PointF(0, 3 * h))
        g.DrawDimensionHorizontal(New PointF(0, -d), New PointF(BottomLength, -d), New PointF(0, -d - 3 * h))
        g.DrawDimensionVertical(New PointF(0, -d), New PointF(0, 0), New PointF(-3 * h, 0))
        DrawTextBlock(g, TextLines(g), New PointF(0, -d - 8 * h), h)
    End Sub

    Protected Overrides Function TextLines(g As SYVEZA.IFtInDraw) As List(Of String)
        Return New List(Of String) From {Name,
                                         "Lumber: " & Lumber.ToString(),
                                         "Top edge: " & g.FTInConverter.FormatForDisplay(LineLength) & "   bottom edge: " & g.FTInConverter.FormatForDisplay(BottomLength),
                                         "End cut: " & EndCutAngle.ToString("0.00") & "° from level, on the main roof (" & UnderRoofSlope.ToString() & ")"}
    End Function

#End Region

End Class
