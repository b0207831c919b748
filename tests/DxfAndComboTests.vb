''' <summary>
''' Round-trips drawings through FtInDrawNetDxf's DXF output and exercises the feet-and-inches list
''' controls. SaveAndRead writes a drawing to a temporary file and turns it back into (group code,
''' value) pairs. NewDrawing gives each DXF test a fresh drawing with empty dimension prefix and
''' suffix, so assertions can match plain lengths such as "12 Feet-0 Inches". LumberCombo supplies
''' the two-item combo that the combo tests share. The remaining tests drive FtInListBox and the DXF
''' save dialog control directly.
''' </summary>
Public Class DxfAndComboTests

    ''' <summary>Saves the drawing and returns the DXF file's (group code, value) pairs.</summary>
    Private Shared Function SaveAndRead(drawing As FtInDrawNetDxf) As List(Of Tuple(Of Integer, String))
        Dim file = Path.GetTempFileName()
        drawing.Save(file)
        Dim lines = System.IO.File.ReadAllLines(file)
        System.IO.File.Delete(file)
        ' DXF alternates a group-code line and a value line; integer division drops a trailing
        ' unpaired line.
        Return Enumerable.Range(0, lines.Length \ 2).Select(Function(i) Tuple.Create(CInt(lines(2 * i)), lines(2 * i + 1))).ToList()
    End Function

    Private Shared Function NewDrawing() As FtInDrawNetDxf
        Dim drawing As New FtInDrawNetDxf
        drawing.NewDrawing()
        drawing.DimSettings.Prefix = ""
        drawing.DimSettings.Suffix = ""
        Return drawing
    End Function

    <Fact>
    Public Sub SavedDxfHoldsLinesTextAndDimensionsInFeetAndInches()
        Dim drawing = NewDrawing()
        drawing.MoveToPoint(0, 0)
        drawing.DrawLine(144, 72)
        drawing.DrawLine(144, 0)
        drawing.DrawLine(0, 0)
        drawing.LineDashStyle = Drawing2D.DashStyle.Dash
        drawing.DrawLine(0, 72)
        drawing.DrawText("COMMON RAFTER", 0, 90)
        drawing.DimSettings.FontName = "Arial"
        drawing.DrawDimensionHorizontal(New PointF(0, 0), New PointF(144, 0), -12)
        drawing.DrawDimensionVertical(New PointF(144, 0), New PointF(144, 72), New PointF(160, 0))
        ' The horizontal 144 in reads 12 ft and the vertical 72 in reads 6 ft. The aligned √(144²
        ' + 72²) ≈ 161.0 in reads 13 ft 5 in.
        drawing.DrawDimensionAligned(New PointF(0, 0), New PointF(144, 72), 12, Nothing)

        Dim pairs = SaveAndRead(drawing)
        Dim texts = pairs.Where(Function(p) p.Item1 = 1).Select(Function(p) p.Item2).ToList()
        ' The value after the $INSUNITS name is 1, the DXF code for inches.
        Assert.Equal("1", pairs(pairs.FindIndex(Function(p) p.Item2 = "$INSUNITS") + 1).Item2)
        Assert.True(pairs.Where(Function(p) p.Item1 = 0 AndAlso p.Item2 = "LINE").Count() > 3 + 3 * 3)
        Assert.Contains("COMMON RAFTER", texts)
        Assert.Contains("12 Feet-0 Inches", texts)
        Assert.Contains("6 Feet-0 Inches", texts)
        Assert.Contains("13 Feet-5 Inches", texts)
        ' Group code 6 names an entity's linetype, so the dashed line must appear as DASHED; the
        ' pair (3, Arial) carries the font set for dimensions.
        Assert.Contains(Tuple.Create(6, "DASHED"), pairs)
        Assert.Contains(Tuple.Create(3, "Arial"), pairs)
    End Sub

    <Fact>
    Public Sub OriginMoveAndRelativeEntryPlaceTheLine()
        Dim drawing = NewDrawing()
        drawing.MoveOrigin(10, 20)
        drawing.EntryMode = FtInDraw.EntryModes.FtInRelative
        drawing.MoveToPoint(1, 1)
        ' The origin moves to (10, 20), and relative entry then steps (1, 1) to (11, 21); the line
        ' runs 5 along X to (16, 21).
        drawing.DrawLine(5, 0)

        Dim pairs = SaveAndRead(drawing)
        Dim line = pairs.FindIndex(Function(p) p.Item2 = "LINE")
        ' Codes 10 and 20 are the start X and Y, and 11 and 21 the end X and Y; Val reads them
        ' with a dot as the decimal separator.
        Dim coordinates = pairs.Skip(line).Where(Function(p) p.Item1 = 10 OrElse p.Item1 = 20 OrElse p.Item1 = 11 OrElse p.Item1 = 21).Take(4).Select(Function(p) Val(p.Item2))
        Assert.Equal({11.0, 21.0, 16.0, 21.0}, coordinates)
        Assert.Equal(New RectangleF(11, 21, 5, 0), drawing.DrawingBounds)
        drawing.DrawLine(1, 1, 2, 0)
        ' LastPoint reports against the moved origin, while DrawingBounds stays in unmoved
        ' coordinates. The last point (16, 21) is (6, 1) relative to the origin; the start steps
        ' (1, 1) to (7, 2) and the end steps (2, 0) to (9, 2).
        Assert.Equal(New PointF(9, 2), drawing.LastPoint)
    End Sub

    Private Shared Function LumberCombo() As FtInComboBox
        Dim combo As New FtInComboBox With {.DisplayUnits = FtInConverter.FtInUnits.FractionalInches}
        combo.Items.Add(New FtInListItem("2x6", 1.5, 5.5))
        combo.Items.Add(New FtInListItem("2x8", 1.5, 7.25))
        Return combo
    End Function

    <Fact>
    Public Sub PickingAnItemSetsBothValuesAndRaisesSelectedIndexChanged()
        Dim combo = LumberCombo()
        Dim raised = 0
        AddHandler combo.SelectedIndexChanged, Sub(s, e) raised += 1

        ' Setting the index in code must still raise the event once and copy the item's two
        ' values.
        combo.SelectedIndex = 1

        Assert.Equal(1, raised)
        Assert.Equal(1.5F, combo.LeftValue)
        Assert.Equal(7.25F, combo.RightValue)
    End Sub

    <Fact>
    Public Sub ListItemsAreFoundInTheListAndComeBackFromSerialization()
        Dim list As New FtInListBox
        Dim item As New FtInListItem("2x8", 1.5, 7.25)
        list.Items.Add(item)
        Assert.True(list.Items.Contains(item))

        Using stream As New MemoryStream
            Dim formatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            formatter.Serialize(stream, item)
            stream.Position = 0
            Dim copy = CType(formatter.Deserialize(stream), FtInListItem)
            ' The values are compared as text, so the Single round trip is checked exactly.
            Assert.Equal({"2x8", "1.5", "7.25"}, {copy.Text, copy.LeftValue.ToString(), copy.RightValue.ToString()})
        End Using
    End Sub

    <Fact>
    Public Sub TheMetricDrawingScalesEachLoadOnce()
        Using control As New Easy_Rafters.CustomControls.DXFSaveDialogControl With {.Units = GraphicsUnit.Millimeter, .DrawingScale = 150}
            control.CreateControl()
            Dim combo = control.Controls.OfType(Of ComboBox)().Single()
            Assert.Equal("150", combo.Text)
            Dim scales = combo.Items.OfType(Of ListItem)().Select(Function(i) CInt(i.Value)).ToList()
            ' A repeated scale would show that the list was filled more than once.
            Assert.Equal(scales.Distinct().Count(), scales.Count)
        End Using
    End Sub

    <Fact>
    Public Sub LeavingTheLeftBoxParsesItAndRaisesLeftLeave()
        Dim combo = LumberCombo()
        Dim other As New TextBox
        Using form As New Form
            form.Controls.AddRange({combo, other})
            form.Show()
            Dim leftBox = CType(combo.Controls(0), FtInTextBox)
            leftBox.Focus()
            ' A value of −1 marks that LeftLeave never ran.
            Dim leftAtLeave As Single = -1
            AddHandler combo.LeftLeave, Sub(s, e) leftAtLeave = combo.LeftValue

            leftBox.Text = "1 1/2"
            other.Focus()

            ' LeftValue is already parsed when LeftLeave fires, and the text is rewritten in the
            ' combo's FractionalInches display.
            Assert.Equal(1.5F, leftAtLeave)
            Assert.Equal("1 1/2 Inches", leftBox.Text)
        End Using
    End Sub

End Class
