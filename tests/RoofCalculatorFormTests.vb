''' <summary>
''' The main window's jobs, through the real form under Xvfb: its handlers are called with a sender
''' and EventArgs as the controls would call them; the dialogs are passed by calling the routines
''' the handlers call after them.
''' </summary>
Public Class RoofCalculatorFormTests
    Implements IDisposable

    Private ReadOnly form As New RoofCalculatorForm()
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    Public Sub New()
        ' Shown, a demo copy offers the activation wizard: Cancel it as the user would.
        Using closer As New Timer With {.Interval = 100, .Enabled = True}
            ' The timer only ticks while a message loop runs, so it reaches the wizard if Show
            ' opens it modally. When no ActivationForm is open, the null-conditional makes each
            ' tick do nothing.
            AddHandler closer.Tick, Sub() Application.OpenForms.OfType(Of ActivationForm)().FirstOrDefault()?.Close()
            form.Show()
        End Using
    End Sub

    ''' <summary>
    ''' The unit setting is reset to inches because it sits in the shared settings object, and a
    ''' test that picks metric would otherwise carry it over to the next form. The random folder is
    ''' then deleted with everything the test wrote into it.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Dialogs.SettingsModule.Settings.Units = GraphicsUnit.Inch
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Reads a non-public instance field of the form by name. A misspelt name makes GetField return
    ''' Nothing, so the call fails with a NullReferenceException rather than an assertion.
    ''' </summary>
    Private Function Field(Of T)(name As String) As T
        Return CType(GetType(RoofCalculatorForm).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), T)
    End Function

    ''' <summary>
    ''' Invokes a non-public instance method by name, which is how the tests reach event handlers.
    ''' The brackets are needed because Call is a Visual Basic keyword.
    ''' </summary>
    Private Function [Call](name As String, ParamArray args As Object()) As Object
        Return GetType(RoofCalculatorForm).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, args)
    End Function

    ''' <summary>
    ''' Reads mRoof again on every access, so after a handler replaces the roof it returns the new
    ''' object. Tests keep the old reference to compare identity with Assert.Same.
    ''' </summary>
    Private ReadOnly Property Roof As RoofBase
        Get
            Return Field(Of RoofBase)("mRoof")
        End Get
    End Property

    ''' <summary>
    ''' Leaves a length box after typing, as the user would: the box parses and raises Leave.
    ''' </summary>
    Private Sub TypeInto(box As SYVEZA.FtInTextBox, text As String)
        box.Text = text
        ' Setting Text alone does not parse. OnLeave is invoked so the box runs its leave logic
        ' and raises Leave, which the form answers by recalculating.
        GetType(SYVEZA.FtInTextBox).GetMethod("OnLeave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, {EventArgs.Empty})
    End Sub

    <Theory>
    <InlineData("ToolStripGable", GetType(GableRoof), 1)>
    <InlineData("ToolStripShed", GetType(ShedRoof), 2)>
    <InlineData("ToolStripSaltbox", GetType(SaltboxRoof), 2)>
    <InlineData("ToolStripHip", GetType(HipRoof), 5)>
    <InlineData("ToolStripValley", GetType(ValleyRoof), 5)>
    <InlineData("ToolStripBlindValley", GetType(BlindValleyRoof), 4)>
    <InlineData("ToolStripPolygon", GetType(PolygonRoof), 3)>
    <InlineData("ToolStripGambrel", GetType(GambrelRoof), 2)>
    <InlineData("ToolStripBay", GetType(BayRoof), 4)>
    Public Sub RoofTypeButtonGivesThatRoofWithItsMembersAndTabs(button As String, type As Type, members As Integer)
        ' Every button is sent through the one handler Frm1_ToolStripGable_Click, and only the
        ' sender differs. The button itself is fetched as a non-public property of the form.
        [Call]("Frm1_ToolStripGable_Click", GetType(RoofCalculatorForm).GetProperty(button, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), EventArgs.Empty)
        Assert.IsType(type, Roof)
        Assert.Equal(members, Roof.Members.Count)
        ' Design comes first, then one page per member, in member order and titled with the
        ' member's name.
        Assert.Equal({"Design"}.Concat(Roof.Members.Select(Function(m) m.Name)), form.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
    End Sub

    <Theory>
    <InlineData("ToolStripShed")>
    <InlineData("ToolStripSaltbox")>
    <InlineData("ToolStripHip")>
    <InlineData("ToolStripBay")>
    Public Sub ARoofTypePickedInMetricHasTheFiguresOfTheImperialOneConverted(button As String)
        ' A lambda, so the same button can be pressed once in inches and once after switching to
        ' millimetres.
        Dim pick = Sub() [Call]("Frm1_ToolStripGable_Click", GetType(RoofCalculatorForm).GetProperty(button, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), EventArgs.Empty)
        ' Jacks stand at the spacings of each unit's list (16 in, 400 mm): the other members compare.
        Dim lengths = Function() Roof.Members.Where(Function(m) Not TypeOf m Is JackRafter).Select(Function(m) m.TotalLength).ToList()
        pick()
        Dim inches = lengths()
        [Call]("MenuUnitsMetric_Click", form.MenuUnitsMetric, EventArgs.Empty)
        [Call]("Frm1_ToolStripGable_Click", form.ToolStripGable, EventArgs.Empty)
        pick()
        Dim millimetres = lengths()
        Assert.Equal(inches.Count, millimetres.Count)
        For i = 0 To inches.Count - 1
            ' A tolerance of ±1 mm. For example, a member of 100 in must come out between 2539 and
            ' 2541 mm.
            Assert.InRange(millimetres(i), inches(i) * 25.4 - 1, inches(i) * 25.4 + 1)
        Next
    End Sub

    <Fact>
    Public Sub ARoofWithoutTheSelectedMemberTabShowsItsDesign()
        [Call]("Frm1_ToolStripGable_Click", form.ToolStripHip, EventArgs.Empty)
        ' The hip has five members, so index 5 is its last member tab. The gable keeps only Design
        ' and one member page, so the selection must fall back to Design.
        form.TabControl1.SelectedIndex = 5
        [Call]("Frm1_ToolStripGable_Click", form.ToolStripGable, EventArgs.Empty)
        Assert.Same(form.TabDesign, form.TabControl1.SelectedTab)
        Assert.Equal(2, form.TabControl1.TabPages.Count)
    End Sub

    <Fact>
    Public Sub LeavingAnInputRecalculatesAndABadOneKeepsTheLastGoodRoof()
        TypeInto(form.FtInTextWidth, "30 Feet")
        ' "30 Feet" is stored as 360, showing that lengths are held in inches.
        Assert.Equal(360.0F, Roof.Width)
        Dim good = Roof
        TypeInto(form.FtInTextWidth, "wide")
        ' An unparsable entry leaves the very same roof object in place. It only puts a message
        ' mentioning the width in the status bar.
        Assert.Same(good, Roof)
        Assert.Contains("width", form.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub MetricConvertsTheValuesAndImperialConvertsThemBack()
        [Call]("MenuUnitsMetric_Click", form.MenuUnitsMetric, EventArgs.Empty)
        Assert.Equal(RoofBase.Unit.Metric, Roof.Units)
        ' The starting width of 288 in becomes 7315.2 mm. The overhang box shows 12 in as 304.8
        ' mm.
        Assert.Equal(288 * 25.4, Roof.Width, 1)
        Assert.Equal(304.8, form.FtInTextOverhang.Value, 1)
        [Call]("MenuUnitsImperial_Click", form.MenuUnitsImperial, EventArgs.Empty)
        Assert.Equal(288.0, Roof.Width, 2)
        ' After the round trip the rafter's lumber is named 2x8 again, so the lumber follows the
        ' units and not only the lengths.
        Assert.Equal("2x8", Roof.CommonRafter.Lumber.Name)
    End Sub

    <Fact>
    Public Sub TheWheelStepsALengthBoxButNotTheRoofType()
        Dim wheel = GetType(Control).GetMethod("OnMouseWheel", BindingFlags.Instance Or BindingFlags.NonPublic)
        wheel.Invoke(form.FtInTextWidth, {New HandledMouseEventArgs(MouseButtons.None, 0, 0, 0, 120)})
        ' One notch up (delta 120) steps the width from 288 to 300, a foot.
        Assert.Equal(300.0F, Roof.Width)
        wheel.Invoke(form.ComboBoxRoofType, {New HandledMouseEventArgs(MouseButtons.None, 0, 0, 0, -120)})
        ' A notch down on the roof-type list must leave index 0 selected, so the wheel does not
        ' switch roofs.
        Assert.Equal(0, form.ComboBoxRoofType.SelectedIndex)
    End Sub

    <Fact>
    Public Sub TheLayoutCheckBoxesShowTheirWholeText()
        [Call]("Frm1_ToolStripGable_Click", form.ToolStripHip, EventArgs.Empty)
        For Each name In {"CheckBoxOCFromRidge", "CheckBoxIncludeOverhang"}
            Dim box = CType(GetType(RoofCalculatorForm).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), CheckBox)
            ' Each box must be wider than its text measured in its own font, otherwise the label
            ' is clipped.
            Assert.True(box.Width > TextRenderer.MeasureText(box.Text, box.Font).Width, name)
        Next
    End Sub

    <Fact>
    Public Sub PrintAllWithoutAPrinterTellsSoInTheStatusBar()
        Using accept As New Timer With {.Interval = 100, .Enabled = True}
            AddHandler accept.Tick, Sub()
                                        ' ToList takes a copy first, since accepted dialogs close
                                        ' and leave OpenForms while it is being walked. Setting
                                        ' DialogResult on a modal form closes it as the OK button
                                        ' would.
                                        For Each dialog In Application.OpenForms.OfType(Of Form)().Where(Function(f) f IsNot form).ToList()
                                            dialog.DialogResult = DialogResult.OK
                                        Next
                                    End Sub
            [Call]("Frm1_MenuFilePrintAll", form.MenuFilePrintAll, EventArgs.Empty)
        End Using
        Assert.Contains("printer", form.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub SaveAndOpenGiveBackTheSameRoof()
        [Call]("Frm1_ToolStripGable_Click", form.ToolStripHip, EventArgs.Empty)
        TypeInto(form.FtInTextWidth, "26 Feet")
        Dim file = Path.Combine(folder, "hip.xml")
        form.SaveRoof(file)
        [Call]("Frm1_ToolStripGable_Click", form.ToolStripGable, EventArgs.Empty)
        ' OpenRoof returns Nothing on success and a message on failure. Switching to a gable first
        ' proves the file, not the form, restores the hip; 26 ft reads back as 312 in.
        Assert.Null(form.OpenRoof(file))
        Assert.IsType(Of HipRoof)(Roof)
        Assert.Equal(312.0F, Roof.Width)
        Assert.Equal(5, Roof.Members.Count)
    End Sub

    <Fact>
    Public Sub AFileThatIsNotASavedRoofIsRefusedWithoutChangingTheRoof()
        Dim file = Path.Combine(folder, "other.xml")
        ' Well-formed XML that is not a saved roof, so the refusal comes from the content rather
        ' than a parse error.
        IO.File.WriteAllText(file, "<Drawing><Line/></Drawing>")
        Dim before = Roof
        Assert.Contains("not a saved roof", form.OpenRoof(file))
        Assert.Same(before, Roof)
    End Sub

    ''' <summary>
    ''' A colour picked from the menu is saved, and so are the settings left at their defaults: the
    ''' next start reads back both (Mono wrote the untouched ones empty).
    ''' </summary>
    <Fact>
    Public Sub APickedColourAndTheUntouchedSettingsComeBackAfterASave()
        [Call]("LineColor_Click", form.LineColorBlue, EventArgs.Empty)
        Try
            Dialogs.SettingsModule.Settings.Save()
            ' A new MySettings object reads the stored values afresh, as the next start of the
            ' program would.
            Dim nextStart As New Global.My.MySettings()
            Assert.Equal(Color.Blue, nextStart.LineColor)
            Assert.Equal(Color.Silver, nextStart.BackColor)
            Assert.Equal(Color.Red, nextStart.DimensionLineColor)
        Finally
            ' Black is picked and saved again so the blue colour does not stay in the stored
            ' settings after the test.
            [Call]("LineColor_Click", form.LineColorBlack, EventArgs.Empty)
            Dialogs.SettingsModule.Settings.Save()
        End Try
    End Sub

    <Fact>
    Public Sub DxfExportWritesTheVisibleTabsDrawing()
        ' Index 1 is the first member tab, the common rafter; the export draws whichever tab is
        ' selected. The title typed into the menu box must appear in the file.
        form.TabControl1.SelectedIndex = 1
        form.MenuProjectTitleTextBox1.Text = "Smith Garage"
        Dim file = Path.Combine(folder, "rafter.dxf")
        form.ExportDxf(file, 48)
        Dim dxf = IO.File.ReadAllText(file)
        Assert.Contains("Common Rafter", dxf)
        Assert.Contains("Smith Garage", dxf)
        Assert.Contains("LINE", dxf)
    End Sub

    ''' <summary>
    ''' Every text of the DXF stands 3/32 in high on paper at the chosen scale: 4.5 in at 1/4" = 1'
    ''' (48 in to the paper inch), 9 in at 1/8" = 1' (96), 119.0625 mm at 1:50.
    ''' </summary>
    <Fact>
    Public Sub DxfTextHeightFollowsTheDrawingScale()
        form.TabControl1.SelectedIndex = 1
        ' Exports at the given scale, finds each TEXT entity and reads the value after its next
        ' group code 40, the DXF text height. Distinct leaves a single element only when all texts
        ' share one height.
        Dim heights = Function(scale As Integer)
                          Dim file = Path.Combine(folder, scale & ".dxf")
                          form.ExportDxf(file, scale)
                          Dim lines = IO.File.ReadAllLines(file)
                          Return Enumerable.Range(0, lines.Length).Where(Function(i) lines(i) = "TEXT").
                              Select(Function(i) Val(lines(Enumerable.Range(i, lines.Length - i).First(Function(j) lines(j).Trim() = "40") + 1))).Distinct()
                      End Function
        Assert.Equal({4.5}, heights(48))
        ' Worked through: 3/32 × 48 = 4.5 and 3/32 × 96 = 9. In metric, 3/32 in is 2.38125 mm, and
        ' × 50 gives 119.0625.
        Assert.Equal({9.0}, heights(96))
        [Call]("MenuUnitsMetric_Click", form.MenuUnitsMetric, EventArgs.Empty)
        Dim metric = heights(50)
        [Call]("MenuUnitsImperial_Click", form.MenuUnitsImperial, EventArgs.Empty)
        Assert.Equal({119.0625}, metric)
    End Sub

End Class
