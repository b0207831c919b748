''' <summary>
''' Helpers for the plan views of the hip, valley, blind valley, polygon and bay roofs: walls and
''' members as solid lines, eaves dashed, and a zigzag where a building goes on beyond the view.
''' </summary>
Friend Module PlanDrawing

    ''' <summary>
    ''' Draws lines through the points in order, closing the figure when closed.
    ''' </summary>
    Friend Sub DrawPath(g As SYVEZA.IFtInDraw, closed As Boolean, ParamArray points As PointF())
        For i = 0 To points.Length - 2
            g.DrawLine(points(i), points(i + 1))
        Next
        If closed Then g.DrawLine(points.Last(), points.First())
    End Sub

    ''' <summary>
    ''' Draws an eave line, dashed.
    ''' </summary>
    Friend Sub DrawEaves(g As SYVEZA.IFtInDraw, ParamArray points As PointF())
        g.LineDashStyle = Drawing2D.DashStyle.Dash
        DrawPath(g, False, points)
        g.LineDashStyle = Drawing2D.DashStyle.Solid
    End Sub

    ''' <summary>
    ''' Draws a break line from one point to another with a zigzag at its middle, h high.
    ''' </summary>
    Friend Sub DrawBreak(g As SYVEZA.IFtInDraw, p1 As PointF, p2 As PointF, h As Single)
        Dim length = CSng(Math.Sqrt((p2.X - p1.X) ^ 2 + (p2.Y - p1.Y) ^ 2))
        Dim ux = (p2.X - p1.X) / length, uy = (p2.Y - p1.Y) / length
        Dim at = Function(s As Single, n As Single) New PointF(p1.X + ux * s - uy * n, p1.Y + uy * s + ux * n)
        Dim m = length / 2
        DrawPath(g, False, p1, at(m - h / 2, 0), at(m - h / 4, h), at(m + h / 4, -h), at(m + h / 2, 0), p2)
    End Sub

End Module
