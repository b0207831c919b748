''' <summary>
''' The ledger of a shed roof: a board on the high wall whose top is flush with the top edge of
''' the rafter's plumb cut. Its side view shows the ledger with the rafter's end against it.
''' </summary>
Public Class LedgerBoard
    Inherits MemberProperties

#Region "Properties"

    ''' <summary>
    ''' The rafter that bears against the ledger, set by the roof.
    ''' </summary>
    <XmlIgnore()> Public Property Rafter As CommonRafter
    ''' <summary>
    ''' Height of the ledger's top above the low wall plate: the rafter's heel plus its rise.
    ''' </summary>
    <XmlIgnore()> Public Property Height As Single

#End Region

#Region "Constructors"

    Public Sub New()
        Name = "Ledger"
    End Sub

#End Region

#Region "Methods"

    Public Overrides Sub Calculate()
        Slope = Rafter.Slope
        PlumbDepth = Rafter.PlumbDepth
        Height = Rafter.Heel + Rafter.Rise
    End Sub

    ''' <summary>
    ''' The ledger's end with the wall face behind it and the rafter's end against it. Origin: the
    ''' ledger's top at the rafter's plumb cut.
    ''' </summary>
    Public Overrides Sub Draw(g As SYVEZA.IFtInDraw)
        Dim t = Slope.Tangent
        Dim depth = Lumber.Depth
        Dim h = Math.Max(depth, PlumbDepth) / 12
        Dim tail = -3 * Rafter.Lumber.Depth
        SetDrawingSizes(g, h)
        g.DrawRectangle(0, -depth, Lumber.Thickness, depth)
        g.DrawLine(Lumber.Thickness, -depth - PlumbDepth, Lumber.Thickness, PlumbDepth)
        g.DrawLine(New PointF(tail, tail * t), New PointF(0, 0))
        g.DrawLine(New PointF(0, 0), New PointF(0, -PlumbDepth))
        g.DrawLine(New PointF(0, -PlumbDepth), New PointF(tail, tail * t - PlumbDepth))
        g.DrawDimensionVertical(New PointF(Lumber.Thickness, -depth), New PointF(Lumber.Thickness, 0), New PointF(Lumber.Thickness + 3 * h, 0))
        g.DrawDimensionVertical(New PointF(0, -PlumbDepth), New PointF(0, 0), New PointF(tail - 3 * h, 0))
        g.DrawDimensionHorizontal(New PointF(0, 0), New PointF(Lumber.Thickness, 0), New PointF(0, 3 * h))
        DrawTextBlock(g, TextLines(g), New PointF(tail, -depth - PlumbDepth - 3 * h), h)
    End Sub

    Protected Overrides Function TextLines(g As SYVEZA.IFtInDraw) As List(Of String)
        Dim lines = MyBase.TextLines(g)
        lines.Add("Top of ledger: " & g.FTInConverter.FormatForDisplay(Height) & " above the low wall plate")
        lines.Add("Rafter plumb cut against the ledger: " & g.FTInConverter.FormatForDisplay(PlumbDepth))
        Return lines
    End Function

#End Region

End Class
