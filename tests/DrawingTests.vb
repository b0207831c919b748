''' <summary>
''' Recording a drawing with FtInDraw (extents and bounds; Mono cannot play it back, see DESIGN.md)
''' and the line maths in LinearMath that the drawings rest on.
''' </summary>
Public Class DrawingTests
    <Fact>
    Public Sub RecordingADrawingGivesItsExtentsAndScreenScale()
        Using bmp As New Bitmap(400, 300), g As New FtInDraw
            g.Canvas = Graphics.FromImage(bmp)
            g.Destination = FtInDraw.DestinationType.Screen
            g.Margin = 20
            g.DimSettings.Prefix = ""
            g.DimSettings.Suffix = ""
            g.NewDrawing()
            g.DrawLine(0, 0, 120, 0)
            g.EntryMode = FtInDraw.EntryModes.FtInRelative
            g.DrawLine(0, 60)
            Assert.Equal(New RectangleF(0, 0, 120, 60), g.DrawingBounds)
            Assert.Equal(New PointF(120, 60), g.LastPoint)
            Assert.Equal(3.0F, g.ScaleFactor, 3)
            g.DrawDimensionHorizontal(0, 0, 120, 0, 24.0F)
            Assert.True(g.MinX.Value <= 0 AndAlso g.MaxX.Value >= 120 AndAlso g.MaxY.Value >= 60)
            g.EndDrawing()
        End Using
    End Sub

    <Fact>
    Public Sub IntersectionPointOfCrossingAndParallelLines()
        Assert.Equal(New PointF(1, 1), LinearMath.IntersectionPoint(New PointF(0, 0), New PointF(2, 2), New PointF(0, 2), New PointF(2, 0)).Value)
        Assert.Equal(New PointF(3, 6), LinearMath.IntersectionPoint(New PointF(3, 0), New PointF(3, 10), New PointF(0, 0), New PointF(1, 2)).Value)
        Assert.Equal(New PointF(), LinearMath.IntersectionPoint(New PointF(0, 0), New PointF(1, 1), New PointF(0, 1), New PointF(1, 2)).Value)
    End Sub

    <Fact>
    Public Sub AnglesOfLinesAndBetweenThem()
        Assert.Equal(90.0F, LinearMath.AngleOfLine(New PointF(0, 0), New PointF(0, 1)), 3)
        Assert.Equal(90.0F, LinearMath.IntersectAngle(New PointF(0, 0), New PointF(1, 1), New PointF(0, 0), New PointF(1, -1)), 3)
        Assert.Equal(45.0F, LinearMath.IntersectAngle2(New PointF(0, 0), New PointF(1, 0), New PointF(0, 0), New PointF(1, 1)), 3)
        Assert.Equal(90.0F, LinearMath.GetAngleFromThreePoints(1, 0, 0, 0, 0, 1), 3)
        Assert.Equal(5.0F, LinearMath.GetSideGivenTwoSidesAndIncludedAngle(90, 3, 4), 3)
    End Sub
End Class
