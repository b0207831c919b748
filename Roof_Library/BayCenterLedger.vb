''' <summary>
''' The centre ledger of a bay: a level board on the main wall between the tops of the two hips,
''' carrying the front commons. Its top is flush with the commons' top edge at their plumb cut.
''' </summary>
Public Class BayCenterLedger
    Inherits MemberProperties

#Region "Properties"

    ''' <summary>
    ''' Height of the ledger's top above the wall plate, set by the roof.
    ''' </summary>
    <XmlIgnore()> Public Property Height As Single

#End Region

#Region "Constructors"

    Public Sub New()
        Name = "Center Ledger"
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' From Run, its length (set by the roof): a level board has no rise.
    ''' </summary>
    Public Overrides Sub Calculate()
        LineLength = Run
        TotalLength = Run
        PlumbDepth = Lumber.Depth
        Rise = 0
    End Sub

    ''' <summary>
    ''' The board seen from the front, its length and depth dimensioned.
    ''' </summary>
    Public Overrides Sub Draw(g As SYVEZA.IFtInDraw)
        Dim d = Lumber.Depth
        Dim h = Math.Max(Run, d) / 40
        SetDrawingSizes(g, h)
        g.DrawRectangle(0, -d, Run, d)
        g.DrawDimensionHorizontal(New PointF(0, 0), New PointF(Run, 0), New PointF(0, 3 * h))
        g.DrawDimensionVertical(New PointF(0, -d), New PointF(0, 0), New PointF(-3 * h, 0))
        DrawTextBlock(g, TextLines(g), New PointF(0, -d - 4 * h), h)
    End Sub

    Protected Overrides Function TextLines(g As SYVEZA.IFtInDraw) As List(Of String)
        Return New List(Of String) From {Name,
                                         "Lumber: " & Lumber.ToString(),
                                         "Length: " & g.FTInConverter.FormatForDisplay(Run),
                                         "Top of ledger: " & g.FTInConverter.FormatForDisplay(Height) & " above the wall plate"}
    End Function

#End Region

End Class
