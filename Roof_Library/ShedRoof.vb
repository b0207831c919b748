''' <summary>
''' One plane from a low wall to a ledger on a high wall. Width runs from the low wall's outside
''' face to the face of the wall that carries the ledger; the common rafter runs Width − ledger
''' thickness and its top plumb cut bears against the ledger, whose top is flush with the
''' rafter's top edge.
''' </summary>
Public Class ShedRoof
    Inherits RoofBase

#Region "Properties"

    Public Property Ledger As Lumber = New Lumber("2x10", 1.5, 9.25)
    <XmlIgnore()> Public Property LedgerBoard As LedgerBoard = New LedgerBoard()

#End Region

#Region "Methods"

    Public Overrides Sub Calculate()
        CheckInput("width", Width)
        CheckInput("slope", Slope.Tangent)
        CalculateCommon("Common Rafter", Width, Ledger.Thickness)
        LedgerBoard.Lumber = Ledger
        LedgerBoard.Rafter = CommonRafter
        LedgerBoard.Calculate()
        Members.Clear()
        Members.Add(CommonRafter)
        Members.Add(LedgerBoard)
    End Sub

    Protected Overrides Sub ScaleLengths(factor As Single)
        MyBase.ScaleLengths(factor)
        Ledger = Scaled(Ledger, factor)
    End Sub

    ''' <summary>
    ''' The section: low wall, rafter, fascia, ledger and high wall, with the span, the overhang
    ''' and the height of the ledger's top dimensioned.
    ''' </summary>
    Public Overrides Sub DrawDesign(g As SYVEZA.IFtInDraw)
        Dim top = LedgerBoard.Height
        Dim h = Math.Max(Width + Overhang, top) / 60
        MemberProperties.SetDrawingSizes(g, h)
        DrawSide(g, h, CommonRafter, New PointF(0, 0), False, FasciaBoard)
        DrawBoard(g, New PointF(Width - Ledger.Thickness, top), Ledger.Thickness, Ledger.Depth)
        DrawBoard(g, New PointF(Width, top + Ledger.Depth), Seat, top + Ledger.Depth + 4 * h)
        DrawSpans(g, h, Overhang, 0, 0, Width)
        g.DrawDimensionVertical(New PointF(Width + Seat, 0), New PointF(Width, top), New PointF(Width + Seat + 3 * h, 0))
        g.DrawText("Shed Roof   " & Slope.ToString(), -Overhang, top + Ledger.Depth + 3 * h)
    End Sub

#End Region

End Class
