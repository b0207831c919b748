''' <summary>
''' Recording a drawing with FtInDraw (extents and bounds; Mono cannot play it back)
''' and the line maths in LinearMath that the drawings rest on.
''' </summary>
Public Class DrawingTests
    ''' <summary>
    ''' Lines go in as absolute end points, then, after the switch to FtInRelative, as offsets from
    ''' the last point: DrawLine(0, 60) runs from (120, 0) to (120, 60). The expected scale 3 is
    ''' (400 − 2·20)/120, which is smaller than (300 − 2·20)/60 ≈ 4.33.
    ''' </summary>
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
            ' With four relative values the start is offset from the last point and the end from
            ' the start: (120 + 5 + 20, 60 + 0 + 10) = (145, 70).
            g.DrawLine(5, 0, 20, 10)
            Assert.Equal(New PointF(145, 70), g.LastPoint)
            g.EntryMode = FtInDraw.EntryModes.FtInAbsolute
            ' Back in absolute mode, a rectangle at (200, 100) with negative sizes spans back to
            ' (160, 70), so the bounds grow to reach (200, 100).
            g.DrawRectangle(200, 100, -40, -30)
            Assert.Equal(New RectangleF(0, 0, 200, 100), g.DrawingBounds)
            g.DrawDimensionHorizontal(0, 0, 120, 0, 24.0F)
            ' The dimension's line and text reach beyond the measured points, so the extents are
            ' checked only as limits.
            Assert.True(g.MinX.Value <= 0 AndAlso g.MaxX.Value >= 120 AndAlso g.MaxY.Value >= 60)
            g.EndDrawing()
        End Using
    End Sub

    ''' <summary>
    ''' The dimension line stands at the offset or point asked for, on that side, so its extension
    ''' lines run across the measured line and reach one level.
    ''' </summary>
    <Fact>
    Public Sub DimensionLinesStandAtTheOffsetOnTheSideAskedFor()
        Using bmp As New Bitmap(400, 300), g As New FtInDraw
            g.Canvas = Graphics.FromImage(bmp)
            g.DimSettings.Prefix = ""
            g.DimSettings.Suffix = ""
            ' With ProximityFixed off, the dimension line is expected at exactly the offset given
            ' from the measured points.
            g.DimSettings.ProximityFixed = False
            g.NewDrawing()
            ' A positive offset on a line drawn upward puts the dimension on the −X side, at x =
            ' −12; the negative offset on the rightward line below puts it at y = −12.
            g.DrawDimensionAligned(New PointF(0, 0), New PointF(0, 60), 12.0F)
            Assert.Equal(-12.0F, g.LastDimPoint1.X, 3)
            Assert.Equal(0.0F, g.LastDimPoint1.Y, 3)
            g.DrawDimensionAligned(New PointF(0, 0), New PointF(120, 0), -12.0F)
            Assert.Equal(-12.0F, g.LastDimPoint2.Y, 3)
            Assert.Equal(120.0F, g.LastDimPoint2.X, 3)
            g.DrawDimensionAligned(New PointF(0, 0), New PointF(120, 0), New PointF(60, -24))
            Assert.Equal(-24.0F, g.LastDimPoint1.Y, 3)
            Assert.Equal(0.0F, g.LastDimPoint1.X, 3)
            ' The points lie at y = 12 and y = 0; both dimension points sit at 12 + 24 = 36, so
            ' the extension lines end at one level.
            g.DrawDimensionHorizontal(New PointF(120, 12), New PointF(0, 0), 24.0F)
            Assert.Equal(36.0F, g.LastDimPoint1.Y, 3)
            Assert.Equal(36.0F, g.LastDimPoint2.Y, 3)
            g.DimSettings.ProximityFixed = True
            g.DimSettings.ExtensionBelow = 6
            ' The expected point is 6 (ExtensionBelow) along the 150° direction: 6·cos 30° = 5.196
            ' to the left and 6·sin 30° = 3 up.
            g.DrawDimensionIsometric(New FtInDraw.PointFIso(0, 0, 0), New FtInDraw.PointFIso(10, 0, 0), New FtInDraw.PointFIso(0, 1, 0))
            Assert.Equal(-5.196F, g.LastDimPoint1.X, 3)
            Assert.Equal(3.0F, g.LastDimPoint1.Y, 3)
        End Using
    End Sub

    ''' <summary>
    ''' Playing to the screen scales the pens to the canvas units once, however often it plays
    ''' (Mono stops at the playback itself, after the scaling).
    ''' </summary>
    <Fact>
    Public Sub EachPlayScalesThePensOnce()
        Using bmp As New Bitmap(400, 300), g As New FtInDraw
            g.Destination = FtInDraw.DestinationType.Screen
            g.DimSettings.Prefix = ""
            g.DimSettings.Suffix = ""
            ' Each pass gets a fresh canvas, so the pen scaling must not compound across the two
            ' plays.
            For i = 1 To 2
                g.Canvas = Graphics.FromImage(bmp)
                g.NewDrawing()
                g.DrawLine(0, 0, 120, 60)
                ' Only NotImplementedException is swallowed; any other failure from playback still
                ' fails the test.
                Try
                    Play(g)
                Catch ex As NotImplementedException
                End Try
            Next
            Using probe = Graphics.FromImage(bmp)
                ' One scaling leaves 1/DpiX; two plays that each scaled the pen would leave
                ' 1/DpiX².
                Assert.Equal(1 / probe.DpiX, g.DimSettings.Pen.Transform.Elements(0), 5)
            End Using
        End Using
    End Sub

    Private Shared Sub Play(g As FtInDraw)
        g.PlayDrawing()
    End Sub

    ''' <summary>
    ''' Restore gives back what Save took, also after a unit change and after a second edit.
    ''' </summary>
    <Fact>
    Public Sub RestoreGivesBackTheSavedSettings()
        Dim dims As New DimensionSettings
        dims.Save()
        ' Save was taken on a fresh object, so Restore must bring back its starting value, Above.
        dims.TextAltVerticalPosition = IDimensionSettings.VerticalPosition.Below
        dims.Restore()
        Assert.Equal(IDimensionSettings.VerticalPosition.Above, dims.TextAltVerticalPosition)

        Dim text As New TextSettings
        text.Units = GraphicsUnit.Millimeter
        text.FontSize = 3
        text.Save()
        text.Units = GraphicsUnit.Inch
        text.FontSize = 0.5F
        text.Restore()
        Assert.Equal(GraphicsUnit.Millimeter, text.Font.Unit)
        Assert.Equal(3.0F, text.FontSize)

        Dim dxf As New DxfDimensionSettings
        dxf.TextOffset = 2
        dxf.Save()
        dxf.TextOffset = 5
        dxf.Restore()
        dxf.TextOffset = 7
        ' The second Restore, after a further edit, still returns 2: one Save serves repeated
        ' Restores.
        dxf.Restore()
        Assert.Equal(2.0F, dxf.TextOffset)
    End Sub

    <Fact>
    Public Sub IntersectionPointOfCrossingAndParallelLines()
        Assert.Equal(New PointF(1, 1), LinearMath.IntersectionPoint(New PointF(0, 0), New PointF(2, 2), New PointF(0, 2), New PointF(2, 0)).Value)
        Assert.Equal(New PointF(3, 6), LinearMath.IntersectionPoint(New PointF(3, 0), New PointF(3, 10), New PointF(0, 0), New PointF(1, 2)).Value)
        ' The first pair crosses at (1, 1), and the vertical x = 3 meets y = 2x at (3, 6). The
        ' parallel pair still yields a value, the zero point, rather than Nothing.
        Assert.Equal(New PointF(), LinearMath.IntersectionPoint(New PointF(0, 0), New PointF(1, 1), New PointF(0, 1), New PointF(1, 2)).Value)
    End Sub

    <Fact>
    Public Sub AnglesOfLinesAndBetweenThem()
        Assert.Equal(90.0F, LinearMath.AngleOfLine(New PointF(0, 0), New PointF(0, 1)), 3)
        Assert.Equal(90.0F, LinearMath.IntersectAngle(New PointF(0, 0), New PointF(1, 1), New PointF(0, 0), New PointF(1, -1)), 3)
        Assert.Equal(45.0F, LinearMath.IntersectAngle2(New PointF(0, 0), New PointF(1, 0), New PointF(0, 0), New PointF(1, 1)), 3)
        Assert.Equal(90.0F, LinearMath.GetAngleFromThreePoints(1, 0, 0, 0, 0, 1), 3)
        ' A right angle between sides 3 and 4 gives √(9 + 16) = 5 by the law of cosines.
        Assert.Equal(5.0F, LinearMath.GetSideGivenTwoSidesAndIncludedAngle(90, 3, 4), 3)
    End Sub
End Class
