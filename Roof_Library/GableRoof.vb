''' <summary>
''' Two equal planes meeting at a ridge board over span Width. The common rafter runs
''' Width/2 − ridge thickness/2.
''' </summary>
Public Class GableRoof
    Inherits RoofBase

#Region "Properties"

    ''' <summary>
    ''' Height of the top edge at the ridge centre above the wall plate: Heel + (Width/2)·t.
    ''' </summary>
    <XmlIgnore()> Public Property RidgeHeight As Single

#End Region

#Region "Methods"

    Public Overrides Sub Calculate()
        CheckInput("width", Width)
        CheckInput("slope", Slope.Tangent)
        CalculateCommon("Common Rafter", Width / 2, RidgeBoard.Thickness / 2)
        RidgeHeight = Heel + Width / 2 * Slope.Tangent
        Members.Clear()
        Members.Add(CommonRafter)
    End Sub

    ''' <summary>
    ''' The section: walls, both rafters, the ridge board and the fascia, with the span, the
    ''' overhangs and the ridge height dimensioned.
    ''' </summary>
    Public Overrides Sub DrawDesign(g As SYVEZA.IFtInDraw)
        Dim h = Math.Max(Width + 2 * Overhang, RidgeHeight) / 60
        MemberProperties.SetDrawingSizes(g, h)
        DrawSide(g, h, CommonRafter, New PointF(0, 0), False, FasciaBoard)
        DrawSide(g, h, CommonRafter, New PointF(Width, 0), True, FasciaBoard)
        Dim ridgeTop = Heel + CommonRafter.Run * Slope.Tangent
        DrawBoard(g, New PointF(Width / 2 - RidgeBoard.Thickness / 2, ridgeTop), RidgeBoard.Thickness, RidgeBoard.Depth)
        DrawSpans(g, h, Overhang, Overhang, 0, Width)
        g.DrawDimensionVertical(New PointF(Width / 2, 0), New PointF(Width / 2, RidgeHeight), New PointF(Width / 2 - h, 0))
        g.DrawText("Gable Roof   " & Slope.ToString(), -Overhang, RidgeHeight + 3 * h)
    End Sub

#End Region

End Class
