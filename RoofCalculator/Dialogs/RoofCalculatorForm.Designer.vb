Namespace Dialogs
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RoofCalculatorForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        Try
            If disposing Then

                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If

        Finally
            MyBase.Dispose(disposing)
        End Try


    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MenuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFilePageSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFilePrintPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFilePrintPreviewAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFilePrintAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuFilePrintAllBlack = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFileExportDXF = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUnits = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUnitsImperial = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUnitsMetric = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuUnitsRiseOverRun = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuUnitsDegrees = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSettingsLineColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSettingsBackgroundColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSettingsDimensionColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSettingsTextColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuProjectTitle = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuHelpContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeactivateLicenseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineColorBlack = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineColorWhite = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineColorRed = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineColorBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineColorGreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineColorYellow = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineColorOrange = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineColorMagenta = New System.Windows.Forms.ToolStripMenuItem()
        Me.MagentaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineColorNavy = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineColorMaroon = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineColorLightGray = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineColorSilver = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineColorGray = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundBlack = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundWhite = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundLightGray = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundSilver = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackgroundGray = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensionColorBlack = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensionColorWhite = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensionColorRed = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensionColorBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensionColorGreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensionColorYellow = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensionColorOrange = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensionColorCyan = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensionColorMagenta = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensionColorNavy = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensionColorMaroon = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensionColorLightGray = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensionColorSilver = New System.Windows.Forms.ToolStripMenuItem()
        Me.DimensionColorGray = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColorBlack = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColorWhite = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColorRed = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColorBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColorGreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColorYellow = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColorOrange = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColorCyan = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColorMagenta = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColorNavy = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColorMaroon = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColorLightGray = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColorSilver = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColorGray = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuProjectTitleTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripPrintPreview = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripExportDXF = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripGable = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripShed = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSaltbox = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripHip = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripValley = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripBlindValley = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripPolygon = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripGambrel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripBay = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripPlumbCut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSquareCut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLevelCut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLayout = New System.Windows.Forms.ToolStrip()
        Me.LabelSpacing = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparatorLastCommonMajor = New System.Windows.Forms.ToolStripSeparator()
        Me.LabelLastCommon = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparatorLastCommonMinor = New System.Windows.Forms.ToolStripSeparator()
        Me.LabelLastCommonMinor = New System.Windows.Forms.ToolStripLabel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel()
        Me.TabControl1 = New Global.Dialogs.AppTabControl()
        Me.TabDesign = New System.Windows.Forms.TabPage()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.TabControl2 = New Global.Dialogs.AppTabControl()
        Me.TabPageControls1 = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabPageControls2 = New System.Windows.Forms.TabPage()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelRoofType = New System.Windows.Forms.Label()
        Me.ComboBoxRoofType = New System.Windows.Forms.ComboBox()
        Me.LabelNumberOfSides = New System.Windows.Forms.Label()
        Me.ComboBoxNumberOfSides = New System.Windows.Forms.ComboBox()
        Me.LabelGambrelType = New System.Windows.Forms.Label()
        Me.ComboBoxGambrelType = New System.Windows.Forms.ComboBox()
        Me.LabelJointType = New System.Windows.Forms.Label()
        Me.ComboBoxJointType = New System.Windows.Forms.ComboBox()
        Me.LabelBayAngle = New System.Windows.Forms.Label()
        Me.ComboBoxBayAngle = New System.Windows.Forms.ComboBox()
        Me.LabelWidth = New System.Windows.Forms.Label()
        Me.FtInTextWidth = New SYVEZA.FtInTextBox()
        Me.LabelAltWidth = New System.Windows.Forms.Label()
        Me.FtInTextAltWidth = New SYVEZA.FtInTextBox()
        Me.CheckBoxAltWidth = New System.Windows.Forms.CheckBox()
        Me.LabelSlope = New System.Windows.Forms.Label()
        Me.PanelSlope = New System.Windows.Forms.Panel()
        Me.FtInComboSlope = New SYVEZA.FtInComboBox()
        Me.ComboBoxSlope = New System.Windows.Forms.ComboBox()
        Me.CheckBoxSlope = New System.Windows.Forms.CheckBox()
        Me.LabelAltSlope = New System.Windows.Forms.Label()
        Me.PanelAltSlope = New System.Windows.Forms.Panel()
        Me.FtInComboAltSlope = New SYVEZA.FtInComboBox()
        Me.ComboBoxAltSlope = New System.Windows.Forms.ComboBox()
        Me.CheckBoxAltSlope = New System.Windows.Forms.CheckBox()
        Me.LabelUpperHeight = New System.Windows.Forms.Label()
        Me.FtInTextUpperHeight = New SYVEZA.FtInTextBox()
        Me.CheckBoxUpperHeight = New System.Windows.Forms.CheckBox()
        Me.LabelLowerHeight = New System.Windows.Forms.Label()
        Me.FtInTextLowerHeight = New SYVEZA.FtInTextBox()
        Me.CheckBoxLowerHeight = New System.Windows.Forms.CheckBox()
        Me.LabelOverhang = New System.Windows.Forms.Label()
        Me.FtInTextOverhang = New SYVEZA.FtInTextBox()
        Me.LabelOverhangsEqual = New System.Windows.Forms.Label()
        Me.ComboBoxOverhangsEqual = New System.Windows.Forms.ComboBox()
        Me.LabelAltOverhang = New System.Windows.Forms.Label()
        Me.FtInTextAltOverhang = New SYVEZA.FtInTextBox()
        Me.LabelHeel = New System.Windows.Forms.Label()
        Me.FtInTextHeel = New SYVEZA.FtInTextBox()
        Me.CheckBoxHeel = New System.Windows.Forms.CheckBox()
        Me.LabelSeat = New System.Windows.Forms.Label()
        Me.FtInTextSeat = New SYVEZA.FtInTextBox()
        Me.CheckBoxSeat = New System.Windows.Forms.CheckBox()
        Me.LabelKneewall = New System.Windows.Forms.Label()
        Me.FtInTextKneewall = New SYVEZA.FtInTextBox()
        Me.CheckBoxKneewall = New System.Windows.Forms.CheckBox()
        Me.LabelRearHeel = New System.Windows.Forms.Label()
        Me.FtInTextRearHeel = New SYVEZA.FtInTextBox()
        Me.CheckBoxRearHeel = New System.Windows.Forms.CheckBox()
        Me.LabelRearSeat = New System.Windows.Forms.Label()
        Me.FtInTextRearSeat = New SYVEZA.FtInTextBox()
        Me.CheckBoxRearSeat = New System.Windows.Forms.CheckBox()
        Me.LabelRearKneewall = New System.Windows.Forms.Label()
        Me.FtInTextRearKneewall = New SYVEZA.FtInTextBox()
        Me.CheckBoxRearKneewall = New System.Windows.Forms.CheckBox()
        Me.LabelHipCorrection = New System.Windows.Forms.Label()
        Me.ComboBoxHipCorrection = New System.Windows.Forms.ComboBox()
        Me.LabelFasciaType = New System.Windows.Forms.Label()
        Me.ComboBoxFasciaType = New System.Windows.Forms.ComboBox()
        Me.LabelSpacing1 = New System.Windows.Forms.Label()
        Me.ComboBoxSpacing1 = New System.Windows.Forms.ComboBox()
        Me.LabelCommon = New System.Windows.Forms.Label()
        Me.FtInComboCommon = New SYVEZA.FtInComboBox()
        Me.LabelHipVal = New System.Windows.Forms.Label()
        Me.FtInComboHipVal = New SYVEZA.FtInComboBox()
        Me.LabelRidge = New System.Windows.Forms.Label()
        Me.FtInComboRidge = New SYVEZA.FtInComboBox()
        Me.LabelLedger = New System.Windows.Forms.Label()
        Me.FtInComboLedger = New SYVEZA.FtInComboBox()
        Me.LabelFascia = New System.Windows.Forms.Label()
        Me.FtInComboFascia = New SYVEZA.FtInComboBox()
        Me.LabelAltFascia = New System.Windows.Forms.Label()
        Me.FtInComboAltFascia = New SYVEZA.FtInComboBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TimerDemo = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLicenseCheck = New System.Windows.Forms.Timer(Me.components)
        Me.TimerExpiration = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStripLayout.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabDesign.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPageControls1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TabPageControls2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanelSlope.SuspendLayout()
        Me.PanelAltSlope.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFile, Me.MenuUnits, Me.MenuSettings, Me.MenuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        '
        'MenuFile
        '
        Me.MenuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuFileOpen, Me.MenuFileSave, Me.ToolStripSeparator9, Me.MenuFilePageSetup, Me.MenuFilePrintPreview, Me.MenuFilePrint, Me.ToolStripSeparator10, Me.MenuFilePrintPreviewAll, Me.MenuFilePrintAll, Me.MenuFilePrintAllBlack, Me.ToolStripSeparator1, Me.MenuFileExportDXF, Me.ToolStripSeparator3, Me.MenuFileExit})
        Me.MenuFile.Name = "MenuFile"
        Me.MenuFile.Text = "&File"
        '
        'MenuFileOpen
        '
        Me.MenuFileOpen.Name = "MenuFileOpen"
        Me.MenuFileOpen.Text = "&Open..."
        '
        'MenuFileSave
        '
        Me.MenuFileSave.Name = "MenuFileSave"
        Me.MenuFileSave.Text = "&Save..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        '
        'MenuFilePageSetup
        '
        Me.MenuFilePageSetup.Name = "MenuFilePageSetup"
        Me.MenuFilePageSetup.Text = "Page Set&up..."
        '
        'MenuFilePrintPreview
        '
        Me.MenuFilePrintPreview.Name = "MenuFilePrintPreview"
        Me.MenuFilePrintPreview.Text = "Print Pre&view..."
        '
        'MenuFilePrint
        '
        Me.MenuFilePrint.Name = "MenuFilePrint"
        Me.MenuFilePrint.Text = "&Print..."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        '
        'MenuFilePrintPreviewAll
        '
        Me.MenuFilePrintPreviewAll.Name = "MenuFilePrintPreviewAll"
        Me.MenuFilePrintPreviewAll.Text = "Preview &All..."
        '
        'MenuFilePrintAll
        '
        Me.MenuFilePrintAll.Name = "MenuFilePrintAll"
        Me.MenuFilePrintAll.Text = "Print A&ll..."
        '
        'MenuFilePrintAllBlack
        '
        Me.MenuFilePrintAllBlack.Name = "MenuFilePrintAllBlack"
        Me.MenuFilePrintAllBlack.Text = "Print All &Black"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'MenuFileExportDXF
        '
        Me.MenuFileExportDXF.Name = "MenuFileExportDXF"
        Me.MenuFileExportDXF.Text = "&Export DXF..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'MenuFileExit
        '
        Me.MenuFileExit.Name = "MenuFileExit"
        Me.MenuFileExit.Text = "E&xit"
        '
        'MenuUnits
        '
        Me.MenuUnits.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuUnitsImperial, Me.MenuUnitsMetric, Me.ToolStripSeparator8, Me.MenuUnitsRiseOverRun, Me.MenuUnitsDegrees})
        Me.MenuUnits.Name = "MenuUnits"
        Me.MenuUnits.Text = "&Units"
        '
        'MenuUnitsImperial
        '
        Me.MenuUnitsImperial.Name = "MenuUnitsImperial"
        Me.MenuUnitsImperial.Text = "&Imperial"
        '
        'MenuUnitsMetric
        '
        Me.MenuUnitsMetric.Name = "MenuUnitsMetric"
        Me.MenuUnitsMetric.Text = "&Metric"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'MenuUnitsRiseOverRun
        '
        Me.MenuUnitsRiseOverRun.Name = "MenuUnitsRiseOverRun"
        Me.MenuUnitsRiseOverRun.Text = "&Rise/Run"
        '
        'MenuUnitsDegrees
        '
        Me.MenuUnitsDegrees.Name = "MenuUnitsDegrees"
        Me.MenuUnitsDegrees.Text = "&Degrees"
        '
        'MenuSettings
        '
        Me.MenuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuSettingsLineColor, Me.MenuSettingsBackgroundColor, Me.MenuSettingsDimensionColor, Me.MenuSettingsTextColor, Me.MenuProjectTitle})
        Me.MenuSettings.Name = "MenuSettings"
        Me.MenuSettings.Text = "&Settings"
        '
        'MenuSettingsLineColor
        '
        Me.MenuSettingsLineColor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LineColorBlack, Me.LineColorWhite, Me.LineColorRed, Me.LineColorBlue, Me.LineColorGreen, Me.LineColorYellow, Me.LineColorOrange, Me.LineColorMagenta, Me.MagentaToolStripMenuItem, Me.LineColorNavy, Me.LineColorMaroon, Me.LineColorLightGray, Me.LineColorSilver, Me.LineColorGray})
        Me.MenuSettingsLineColor.Name = "MenuSettingsLineColor"
        Me.MenuSettingsLineColor.Text = "&Line Color"
        '
        'LineColorBlack
        '
        Me.LineColorBlack.Name = "LineColorBlack"
        Me.LineColorBlack.Text = "Black"
        '
        'LineColorWhite
        '
        Me.LineColorWhite.Name = "LineColorWhite"
        Me.LineColorWhite.Text = "White"
        '
        'LineColorRed
        '
        Me.LineColorRed.Name = "LineColorRed"
        Me.LineColorRed.Text = "Red"
        '
        'LineColorBlue
        '
        Me.LineColorBlue.Name = "LineColorBlue"
        Me.LineColorBlue.Text = "Blue"
        '
        'LineColorGreen
        '
        Me.LineColorGreen.Name = "LineColorGreen"
        Me.LineColorGreen.Text = "Green"
        '
        'LineColorYellow
        '
        Me.LineColorYellow.Name = "LineColorYellow"
        Me.LineColorYellow.Text = "Yellow"
        '
        'LineColorOrange
        '
        Me.LineColorOrange.Name = "LineColorOrange"
        Me.LineColorOrange.Text = "Orange"
        '
        'LineColorMagenta
        '
        Me.LineColorMagenta.Name = "LineColorMagenta"
        Me.LineColorMagenta.Text = "Magenta"
        '
        'MagentaToolStripMenuItem
        '
        Me.MagentaToolStripMenuItem.Name = "MagentaToolStripMenuItem"
        Me.MagentaToolStripMenuItem.Text = "Magenta"
        Me.MagentaToolStripMenuItem.Visible = False
        '
        'LineColorNavy
        '
        Me.LineColorNavy.Name = "LineColorNavy"
        Me.LineColorNavy.Text = "Navy"
        '
        'LineColorMaroon
        '
        Me.LineColorMaroon.Name = "LineColorMaroon"
        Me.LineColorMaroon.Text = "Maroon"
        '
        'LineColorLightGray
        '
        Me.LineColorLightGray.Name = "LineColorLightGray"
        Me.LineColorLightGray.Text = "LightGray"
        '
        'LineColorSilver
        '
        Me.LineColorSilver.Name = "LineColorSilver"
        Me.LineColorSilver.Text = "Silver"
        '
        'LineColorGray
        '
        Me.LineColorGray.Name = "LineColorGray"
        Me.LineColorGray.Text = "Gray"
        '
        'MenuSettingsBackgroundColor
        '
        Me.MenuSettingsBackgroundColor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackgroundBlack, Me.BackgroundWhite, Me.BackgroundLightGray, Me.BackgroundSilver, Me.BackgroundGray})
        Me.MenuSettingsBackgroundColor.Name = "MenuSettingsBackgroundColor"
        Me.MenuSettingsBackgroundColor.Text = "&Background Color"
        '
        'BackgroundBlack
        '
        Me.BackgroundBlack.Name = "BackgroundBlack"
        Me.BackgroundBlack.Text = "Black"
        '
        'BackgroundWhite
        '
        Me.BackgroundWhite.Name = "BackgroundWhite"
        Me.BackgroundWhite.Text = "White"
        '
        'BackgroundLightGray
        '
        Me.BackgroundLightGray.Name = "BackgroundLightGray"
        Me.BackgroundLightGray.Text = "LightGray"
        '
        'BackgroundSilver
        '
        Me.BackgroundSilver.Name = "BackgroundSilver"
        Me.BackgroundSilver.Text = "Silver"
        '
        'BackgroundGray
        '
        Me.BackgroundGray.Name = "BackgroundGray"
        Me.BackgroundGray.Text = "Gray"
        '
        'MenuSettingsDimensionColor
        '
        Me.MenuSettingsDimensionColor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DimensionColorBlack, Me.DimensionColorWhite, Me.DimensionColorRed, Me.DimensionColorBlue, Me.DimensionColorGreen, Me.DimensionColorYellow, Me.DimensionColorOrange, Me.DimensionColorCyan, Me.DimensionColorMagenta, Me.DimensionColorNavy, Me.DimensionColorMaroon, Me.DimensionColorLightGray, Me.DimensionColorSilver, Me.DimensionColorGray})
        Me.MenuSettingsDimensionColor.Name = "MenuSettingsDimensionColor"
        Me.MenuSettingsDimensionColor.Text = "&Dimension Color"
        '
        'DimensionColorBlack
        '
        Me.DimensionColorBlack.Name = "DimensionColorBlack"
        Me.DimensionColorBlack.Text = "Black"
        '
        'DimensionColorWhite
        '
        Me.DimensionColorWhite.Name = "DimensionColorWhite"
        Me.DimensionColorWhite.Text = "White"
        '
        'DimensionColorRed
        '
        Me.DimensionColorRed.Name = "DimensionColorRed"
        Me.DimensionColorRed.Text = "Red"
        '
        'DimensionColorBlue
        '
        Me.DimensionColorBlue.Name = "DimensionColorBlue"
        Me.DimensionColorBlue.Text = "Blue"
        '
        'DimensionColorGreen
        '
        Me.DimensionColorGreen.Name = "DimensionColorGreen"
        Me.DimensionColorGreen.Text = "Green"
        '
        'DimensionColorYellow
        '
        Me.DimensionColorYellow.Name = "DimensionColorYellow"
        Me.DimensionColorYellow.Text = "Yellow"
        '
        'DimensionColorOrange
        '
        Me.DimensionColorOrange.Name = "DimensionColorOrange"
        Me.DimensionColorOrange.Text = "Orange"
        '
        'DimensionColorCyan
        '
        Me.DimensionColorCyan.Name = "DimensionColorCyan"
        Me.DimensionColorCyan.Text = "Cyan"
        '
        'DimensionColorMagenta
        '
        Me.DimensionColorMagenta.Name = "DimensionColorMagenta"
        Me.DimensionColorMagenta.Text = "Magenta"
        '
        'DimensionColorNavy
        '
        Me.DimensionColorNavy.Name = "DimensionColorNavy"
        Me.DimensionColorNavy.Text = "Navy"
        '
        'DimensionColorMaroon
        '
        Me.DimensionColorMaroon.Name = "DimensionColorMaroon"
        Me.DimensionColorMaroon.Text = "Maroon"
        '
        'DimensionColorLightGray
        '
        Me.DimensionColorLightGray.Name = "DimensionColorLightGray"
        Me.DimensionColorLightGray.Text = "LightGray"
        '
        'DimensionColorSilver
        '
        Me.DimensionColorSilver.Name = "DimensionColorSilver"
        Me.DimensionColorSilver.Text = "Silver"
        '
        'DimensionColorGray
        '
        Me.DimensionColorGray.Name = "DimensionColorGray"
        Me.DimensionColorGray.Text = "Gray"
        '
        'MenuSettingsTextColor
        '
        Me.MenuSettingsTextColor.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TextColorBlack, Me.TextColorWhite, Me.TextColorRed, Me.TextColorBlue, Me.TextColorGreen, Me.TextColorYellow, Me.TextColorOrange, Me.TextColorCyan, Me.TextColorMagenta, Me.TextColorNavy, Me.TextColorMaroon, Me.TextColorLightGray, Me.TextColorSilver, Me.TextColorGray})
        Me.MenuSettingsTextColor.Name = "MenuSettingsTextColor"
        Me.MenuSettingsTextColor.Text = "&Text Color"
        '
        'TextColorBlack
        '
        Me.TextColorBlack.Name = "TextColorBlack"
        Me.TextColorBlack.Text = "Black"
        '
        'TextColorWhite
        '
        Me.TextColorWhite.Name = "TextColorWhite"
        Me.TextColorWhite.Text = "White"
        '
        'TextColorRed
        '
        Me.TextColorRed.Name = "TextColorRed"
        Me.TextColorRed.Text = "Red"
        '
        'TextColorBlue
        '
        Me.TextColorBlue.Name = "TextColorBlue"
        Me.TextColorBlue.Text = "Blue"
        '
        'TextColorGreen
        '
        Me.TextColorGreen.Name = "TextColorGreen"
        Me.TextColorGreen.Text = "Green"
        '
        'TextColorYellow
        '
        Me.TextColorYellow.Name = "TextColorYellow"
        Me.TextColorYellow.Text = "Yellow"
        '
        'TextColorOrange
        '
        Me.TextColorOrange.Name = "TextColorOrange"
        Me.TextColorOrange.Text = "Orange"
        '
        'TextColorCyan
        '
        Me.TextColorCyan.Name = "TextColorCyan"
        Me.TextColorCyan.Text = "Cyan"
        '
        'TextColorMagenta
        '
        Me.TextColorMagenta.Name = "TextColorMagenta"
        Me.TextColorMagenta.Text = "Magenta"
        '
        'TextColorNavy
        '
        Me.TextColorNavy.Name = "TextColorNavy"
        Me.TextColorNavy.Text = "Navy"
        '
        'TextColorMaroon
        '
        Me.TextColorMaroon.Name = "TextColorMaroon"
        Me.TextColorMaroon.Text = "Maroon"
        '
        'TextColorLightGray
        '
        Me.TextColorLightGray.Name = "TextColorLightGray"
        Me.TextColorLightGray.Text = "LightGray"
        '
        'TextColorSilver
        '
        Me.TextColorSilver.Name = "TextColorSilver"
        Me.TextColorSilver.Text = "Silver"
        '
        'TextColorGray
        '
        Me.TextColorGray.Name = "TextColorGray"
        Me.TextColorGray.Text = "Gray"
        '
        'MenuProjectTitle
        '
        Me.MenuProjectTitle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuProjectTitleTextBox1})
        Me.MenuProjectTitle.Name = "MenuProjectTitle"
        Me.MenuProjectTitle.Text = "&Project Title"
        '
        'MenuProjectTitleTextBox1
        '
        Me.MenuProjectTitleTextBox1.Name = "MenuProjectTitleTextBox1"
        Me.MenuProjectTitleTextBox1.Size = New System.Drawing.Size(250, 23)
        '
        'MenuHelp
        '
        Me.MenuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuHelpContents, Me.ToolStripSeparator6, Me.MenuHelpAbout, Me.ToolStripSeparator7, Me.DeactivateLicenseToolStripMenuItem})
        Me.MenuHelp.Name = "MenuHelp"
        Me.MenuHelp.Text = "&Help"
        '
        'MenuHelpContents
        '
        Me.MenuHelpContents.Name = "MenuHelpContents"
        Me.MenuHelpContents.Text = "&Contents..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        '
        'MenuHelpAbout
        '
        Me.MenuHelpAbout.Name = "MenuHelpAbout"
        Me.MenuHelpAbout.Text = "&About..."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        '
        'DeactivateLicenseToolStripMenuItem
        '
        Me.DeactivateLicenseToolStripMenuItem.Name = "DeactivateLicenseToolStripMenuItem"
        Me.DeactivateLicenseToolStripMenuItem.Text = "&Deactivate License"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripPrint, Me.ToolStripPrintPreview, Me.ToolStripSeparator4, Me.ToolStripExportDXF, Me.ToolStripSeparator2, Me.ToolStripGable, Me.ToolStripShed, Me.ToolStripSaltbox, Me.ToolStripHip, Me.ToolStripValley, Me.ToolStripBlindValley, Me.ToolStripPolygon, Me.ToolStripGambrel, Me.ToolStripBay, Me.ToolStripSeparator5, Me.ToolStripPlumbCut, Me.ToolStripSquareCut, Me.ToolStripLevelCut})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'ToolStripPrint
        '
        Me.ToolStripPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripPrint.Name = "ToolStripPrint"
        Me.ToolStripPrint.Text = "Print"
        '
        'ToolStripPrintPreview
        '
        Me.ToolStripPrintPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripPrintPreview.Name = "ToolStripPrintPreview"
        Me.ToolStripPrintPreview.Text = "Preview"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        '
        'ToolStripExportDXF
        '
        Me.ToolStripExportDXF.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripExportDXF.Name = "ToolStripExportDXF"
        Me.ToolStripExportDXF.Text = "DXF"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'ToolStripGable
        '
        Me.ToolStripGable.Image = Global.Dialogs.ResourceStrings.gable.ToBitmap()
        Me.ToolStripGable.Name = "ToolStripGable"
        Me.ToolStripGable.Text = "Gable"
        '
        'ToolStripShed
        '
        Me.ToolStripShed.Image = Global.Dialogs.ResourceStrings.shed2.ToBitmap()
        Me.ToolStripShed.Name = "ToolStripShed"
        Me.ToolStripShed.Text = "Shed"
        '
        'ToolStripSaltbox
        '
        Me.ToolStripSaltbox.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSaltbox.Name = "ToolStripSaltbox"
        Me.ToolStripSaltbox.Text = "Saltbox"
        '
        'ToolStripHip
        '
        Me.ToolStripHip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripHip.Name = "ToolStripHip"
        Me.ToolStripHip.Text = "Hip"
        '
        'ToolStripValley
        '
        Me.ToolStripValley.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripValley.Name = "ToolStripValley"
        Me.ToolStripValley.Text = "Valley"
        '
        'ToolStripBlindValley
        '
        Me.ToolStripBlindValley.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripBlindValley.Name = "ToolStripBlindValley"
        Me.ToolStripBlindValley.Text = "Blind Valley"
        '
        'ToolStripPolygon
        '
        Me.ToolStripPolygon.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripPolygon.Name = "ToolStripPolygon"
        Me.ToolStripPolygon.Text = "Polygon"
        '
        'ToolStripGambrel
        '
        Me.ToolStripGambrel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripGambrel.Name = "ToolStripGambrel"
        Me.ToolStripGambrel.Text = "Gambrel"
        '
        'ToolStripBay
        '
        Me.ToolStripBay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripBay.Name = "ToolStripBay"
        Me.ToolStripBay.Text = "Bay"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        '
        'ToolStripPlumbCut
        '
        Me.ToolStripPlumbCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripPlumbCut.Name = "ToolStripPlumbCut"
        Me.ToolStripPlumbCut.Text = "Plumb Cut"
        Me.ToolStripPlumbCut.Visible = False
        '
        'ToolStripSquareCut
        '
        Me.ToolStripSquareCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripSquareCut.Name = "ToolStripSquareCut"
        Me.ToolStripSquareCut.Text = "Square Cut"
        Me.ToolStripSquareCut.Visible = False
        '
        'ToolStripLevelCut
        '
        Me.ToolStripLevelCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLevelCut.Name = "ToolStripLevelCut"
        Me.ToolStripLevelCut.Text = "Level Cut"
        Me.ToolStripLevelCut.Visible = False
        '
        'ToolStripLayout
        '
        Me.ToolStripLayout.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LabelSpacing, Me.ToolStripSeparatorLastCommonMajor, Me.LabelLastCommon, Me.ToolStripSeparatorLastCommonMinor, Me.LabelLastCommonMinor})
        Me.ToolStripLayout.Name = "ToolStripLayout"
        '
        'LabelSpacing
        '
        Me.LabelSpacing.Name = "LabelSpacing"
        Me.LabelSpacing.Text = "Spacing"
        '
        'ToolStripSeparatorLastCommonMajor
        '
        Me.ToolStripSeparatorLastCommonMajor.Name = "ToolStripSeparatorLastCommonMajor"
        '
        'LabelLastCommon
        '
        Me.LabelLastCommon.Name = "LabelLastCommon"
        Me.LabelLastCommon.Text = "Last Common"
        '
        'ToolStripSeparatorLastCommonMinor
        '
        Me.ToolStripSeparatorLastCommonMinor.Name = "ToolStripSeparatorLastCommonMinor"
        '
        'LabelLastCommonMinor
        '
        Me.LabelLastCommonMinor.Name = "LabelLastCommonMinor"
        Me.LabelLastCommonMinor.Text = "Last Common Minor"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.Text = "Ready"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        '
        'TopToolStripPanel
        '
        Me.TopToolStripPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'BottomToolStripPanel
        '
        Me.BottomToolStripPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'LeftToolStripPanel
        '
        Me.LeftToolStripPanel.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Vertical
        '
        'RightToolStripPanel
        '
        Me.RightToolStripPanel.Dock = System.Windows.Forms.DockStyle.Right
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Vertical
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.TabControl1)
        Me.ContentPanel.Controls.Add(Me.TabControl2)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentPanel.Name = "ContentPanel"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabDesign)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabDesign
        '
        Me.TabDesign.Controls.Add(Me.PictureBox1)
        Me.TabDesign.Name = "TabDesign"
        Me.TabDesign.Text = "Design"
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Member 1"
        '
        'PictureBox2
        '
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.PictureBox3)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "Member 2"
        '
        'PictureBox3
        '
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.TabStop = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.PictureBox4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "Member 3"
        '
        'PictureBox4
        '
        Me.PictureBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.PictureBox5)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "Member 4"
        '
        'PictureBox5
        '
        Me.PictureBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.TabStop = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.PictureBox6)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "Member 5"
        '
        'PictureBox6
        '
        Me.PictureBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.TabStop = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.PictureBox7)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Text = "Member 6"
        '
        'PictureBox7
        '
        Me.PictureBox7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.TabStop = False
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.PictureBox8)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Text = "Member 7"
        '
        'PictureBox8
        '
        Me.PictureBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.TabStop = False
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.PictureBox9)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Text = "Member 8"
        '
        'PictureBox9
        '
        Me.PictureBox9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.TabStop = False
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPageControls1)
        Me.TabControl2.Controls.Add(Me.TabPageControls2)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Left
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(290, 600)
        '
        'TabPageControls1
        '
        Me.TabPageControls1.Controls.Add(Me.FlowLayoutPanel1)
        Me.TabPageControls1.Name = "TabPageControls1"
        Me.TabPageControls1.Text = "Roof"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'TabPageControls2
        '
        Me.TabPageControls2.Controls.Add(Me.FlowLayoutPanel3)
        Me.TabPageControls2.Name = "TabPageControls2"
        Me.TabPageControls2.Text = "Lumber"
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoScroll = True
        Me.FlowLayoutPanel3.Controls.Add(Me.TableLayoutPanel2)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel3.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.WrapContents = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.LabelRoofType, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxRoofType, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelNumberOfSides, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxNumberOfSides, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelGambrelType, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxGambrelType, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelJointType, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxJointType, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelBayAngle, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxBayAngle, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelWidth, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.FtInTextWidth, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelAltWidth, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.FtInTextAltWidth, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBoxAltWidth, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelSlope, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelSlope, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBoxSlope, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelAltSlope, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.PanelAltSlope, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBoxAltSlope, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelUpperHeight, 0, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.FtInTextUpperHeight, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBoxUpperHeight, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelLowerHeight, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.FtInTextLowerHeight, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBoxLowerHeight, 2, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelOverhang, 0, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.FtInTextOverhang, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelOverhangsEqual, 0, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxOverhangsEqual, 1, 12)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelAltOverhang, 0, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.FtInTextAltOverhang, 1, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelHeel, 0, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.FtInTextHeel, 1, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBoxHeel, 2, 14)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelSeat, 0, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.FtInTextSeat, 1, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBoxSeat, 2, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelKneewall, 0, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.FtInTextKneewall, 1, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBoxKneewall, 2, 16)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelRearHeel, 0, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.FtInTextRearHeel, 1, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBoxRearHeel, 2, 17)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelRearSeat, 0, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.FtInTextRearSeat, 1, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBoxRearSeat, 2, 18)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelRearKneewall, 0, 19)
        Me.TableLayoutPanel1.Controls.Add(Me.FtInTextRearKneewall, 1, 19)
        Me.TableLayoutPanel1.Controls.Add(Me.CheckBoxRearKneewall, 2, 19)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelHipCorrection, 0, 20)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxHipCorrection, 1, 20)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelFasciaType, 0, 21)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxFasciaType, 1, 21)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelSpacing1, 0, 22)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxSpacing1, 1, 22)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 23
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        '
        'LabelRoofType
        '
        Me.LabelRoofType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelRoofType.AutoSize = True
        Me.LabelRoofType.Name = "LabelRoofType"
        Me.LabelRoofType.Text = "Roof Type"
        '
        'ComboBoxRoofType
        '
        Me.ComboBoxRoofType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxRoofType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRoofType.Name = "ComboBoxRoofType"
        '
        'LabelNumberOfSides
        '
        Me.LabelNumberOfSides.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelNumberOfSides.AutoSize = True
        Me.LabelNumberOfSides.Name = "LabelNumberOfSides"
        Me.LabelNumberOfSides.Text = "Number of Sides"
        '
        'ComboBoxNumberOfSides
        '
        Me.ComboBoxNumberOfSides.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxNumberOfSides.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxNumberOfSides.Name = "ComboBoxNumberOfSides"
        '
        'LabelGambrelType
        '
        Me.LabelGambrelType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelGambrelType.AutoSize = True
        Me.LabelGambrelType.Name = "LabelGambrelType"
        Me.LabelGambrelType.Text = "Gambrel Type"
        '
        'ComboBoxGambrelType
        '
        Me.ComboBoxGambrelType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxGambrelType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxGambrelType.Name = "ComboBoxGambrelType"
        '
        'LabelJointType
        '
        Me.LabelJointType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelJointType.AutoSize = True
        Me.LabelJointType.Name = "LabelJointType"
        Me.LabelJointType.Text = "Joint Type"
        '
        'ComboBoxJointType
        '
        Me.ComboBoxJointType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxJointType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxJointType.Name = "ComboBoxJointType"
        '
        'LabelBayAngle
        '
        Me.LabelBayAngle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelBayAngle.AutoSize = True
        Me.LabelBayAngle.Name = "LabelBayAngle"
        Me.LabelBayAngle.Text = "Bay Angle"
        '
        'ComboBoxBayAngle
        '
        Me.ComboBoxBayAngle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxBayAngle.Name = "ComboBoxBayAngle"
        '
        'LabelWidth
        '
        Me.LabelWidth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelWidth.AutoSize = True
        Me.LabelWidth.Name = "LabelWidth"
        Me.LabelWidth.Text = "Building Width"
        '
        'FtInTextWidth
        '
        Me.FtInTextWidth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInTextWidth.Name = "FtInTextWidth"
        '
        'LabelAltWidth
        '
        Me.LabelAltWidth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelAltWidth.AutoSize = True
        Me.LabelAltWidth.Name = "LabelAltWidth"
        Me.LabelAltWidth.Text = "Alt. Width"
        '
        'FtInTextAltWidth
        '
        Me.FtInTextAltWidth.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInTextAltWidth.Name = "FtInTextAltWidth"
        '
        'CheckBoxAltWidth
        '
        Me.CheckBoxAltWidth.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxAltWidth.AutoSize = True
        Me.CheckBoxAltWidth.Name = "CheckBoxAltWidth"
        Me.ToolTip1.SetToolTip(Me.CheckBoxAltWidth, "Lock this value")
        '
        'LabelSlope
        '
        Me.LabelSlope.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelSlope.AutoSize = True
        Me.LabelSlope.Name = "LabelSlope"
        Me.LabelSlope.Text = "Slope"
        '
        'PanelSlope
        '
        Me.PanelSlope.Controls.Add(Me.FtInComboSlope)
        Me.PanelSlope.Controls.Add(Me.ComboBoxSlope)
        Me.PanelSlope.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSlope.Name = "PanelSlope"
        Me.PanelSlope.Size = New System.Drawing.Size(180, 20)
        '
        'FtInComboSlope
        '
        Me.FtInComboSlope.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInComboSlope.Name = "FtInComboSlope"
        '
        'ComboBoxSlope
        '
        Me.ComboBoxSlope.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxSlope.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxSlope.Name = "ComboBoxSlope"
        Me.ComboBoxSlope.Visible = False
        '
        'CheckBoxSlope
        '
        Me.CheckBoxSlope.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxSlope.AutoSize = True
        Me.CheckBoxSlope.Name = "CheckBoxSlope"
        Me.ToolTip1.SetToolTip(Me.CheckBoxSlope, "Lock this value")
        '
        'LabelAltSlope
        '
        Me.LabelAltSlope.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelAltSlope.AutoSize = True
        Me.LabelAltSlope.Name = "LabelAltSlope"
        Me.LabelAltSlope.Text = "Alt. Slope"
        '
        'PanelAltSlope
        '
        Me.PanelAltSlope.Controls.Add(Me.FtInComboAltSlope)
        Me.PanelAltSlope.Controls.Add(Me.ComboBoxAltSlope)
        Me.PanelAltSlope.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelAltSlope.Name = "PanelAltSlope"
        Me.PanelAltSlope.Size = New System.Drawing.Size(180, 20)
        '
        'FtInComboAltSlope
        '
        Me.FtInComboAltSlope.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInComboAltSlope.Name = "FtInComboAltSlope"
        '
        'ComboBoxAltSlope
        '
        Me.ComboBoxAltSlope.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxAltSlope.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxAltSlope.Name = "ComboBoxAltSlope"
        Me.ComboBoxAltSlope.Visible = False
        '
        'CheckBoxAltSlope
        '
        Me.CheckBoxAltSlope.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxAltSlope.AutoSize = True
        Me.CheckBoxAltSlope.Name = "CheckBoxAltSlope"
        Me.ToolTip1.SetToolTip(Me.CheckBoxAltSlope, "Lock this value")
        '
        'LabelUpperHeight
        '
        Me.LabelUpperHeight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelUpperHeight.AutoSize = True
        Me.LabelUpperHeight.Name = "LabelUpperHeight"
        Me.LabelUpperHeight.Text = "Upper Height"
        '
        'FtInTextUpperHeight
        '
        Me.FtInTextUpperHeight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInTextUpperHeight.Name = "FtInTextUpperHeight"
        '
        'CheckBoxUpperHeight
        '
        Me.CheckBoxUpperHeight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxUpperHeight.AutoSize = True
        Me.CheckBoxUpperHeight.Name = "CheckBoxUpperHeight"
        Me.ToolTip1.SetToolTip(Me.CheckBoxUpperHeight, "Lock this value")
        '
        'LabelLowerHeight
        '
        Me.LabelLowerHeight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelLowerHeight.AutoSize = True
        Me.LabelLowerHeight.Name = "LabelLowerHeight"
        Me.LabelLowerHeight.Text = "Lower Height"
        '
        'FtInTextLowerHeight
        '
        Me.FtInTextLowerHeight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInTextLowerHeight.Name = "FtInTextLowerHeight"
        '
        'CheckBoxLowerHeight
        '
        Me.CheckBoxLowerHeight.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxLowerHeight.AutoSize = True
        Me.CheckBoxLowerHeight.Name = "CheckBoxLowerHeight"
        Me.ToolTip1.SetToolTip(Me.CheckBoxLowerHeight, "Lock this value")
        '
        'LabelOverhang
        '
        Me.LabelOverhang.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelOverhang.AutoSize = True
        Me.LabelOverhang.Name = "LabelOverhang"
        Me.LabelOverhang.Text = "Overhang"
        '
        'FtInTextOverhang
        '
        Me.FtInTextOverhang.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInTextOverhang.Name = "FtInTextOverhang"
        '
        'LabelOverhangsEqual
        '
        Me.LabelOverhangsEqual.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelOverhangsEqual.AutoSize = True
        Me.LabelOverhangsEqual.Name = "LabelOverhangsEqual"
        Me.LabelOverhangsEqual.Text = "Equal Overhangs"
        '
        'ComboBoxOverhangsEqual
        '
        Me.ComboBoxOverhangsEqual.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxOverhangsEqual.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxOverhangsEqual.Name = "ComboBoxOverhangsEqual"
        '
        'LabelAltOverhang
        '
        Me.LabelAltOverhang.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelAltOverhang.AutoSize = True
        Me.LabelAltOverhang.Name = "LabelAltOverhang"
        Me.LabelAltOverhang.Text = "Alt. Overhang"
        '
        'FtInTextAltOverhang
        '
        Me.FtInTextAltOverhang.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInTextAltOverhang.Name = "FtInTextAltOverhang"
        '
        'LabelHeel
        '
        Me.LabelHeel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelHeel.AutoSize = True
        Me.LabelHeel.Name = "LabelHeel"
        Me.LabelHeel.Text = "Heel"
        '
        'FtInTextHeel
        '
        Me.FtInTextHeel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInTextHeel.Name = "FtInTextHeel"
        '
        'CheckBoxHeel
        '
        Me.CheckBoxHeel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxHeel.AutoSize = True
        Me.CheckBoxHeel.Name = "CheckBoxHeel"
        Me.ToolTip1.SetToolTip(Me.CheckBoxHeel, "Lock this value")
        '
        'LabelSeat
        '
        Me.LabelSeat.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelSeat.AutoSize = True
        Me.LabelSeat.Name = "LabelSeat"
        Me.LabelSeat.Text = "Seat"
        '
        'FtInTextSeat
        '
        Me.FtInTextSeat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInTextSeat.Name = "FtInTextSeat"
        '
        'CheckBoxSeat
        '
        Me.CheckBoxSeat.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxSeat.AutoSize = True
        Me.CheckBoxSeat.Name = "CheckBoxSeat"
        Me.ToolTip1.SetToolTip(Me.CheckBoxSeat, "Lock this value")
        '
        'LabelKneewall
        '
        Me.LabelKneewall.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelKneewall.AutoSize = True
        Me.LabelKneewall.Name = "LabelKneewall"
        Me.LabelKneewall.Text = "Kneewall"
        '
        'FtInTextKneewall
        '
        Me.FtInTextKneewall.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInTextKneewall.Name = "FtInTextKneewall"
        '
        'CheckBoxKneewall
        '
        Me.CheckBoxKneewall.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxKneewall.AutoSize = True
        Me.CheckBoxKneewall.Name = "CheckBoxKneewall"
        Me.ToolTip1.SetToolTip(Me.CheckBoxKneewall, "Lock this value")
        '
        'LabelRearHeel
        '
        Me.LabelRearHeel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelRearHeel.AutoSize = True
        Me.LabelRearHeel.Name = "LabelRearHeel"
        Me.LabelRearHeel.Text = "Rear Heel"
        '
        'FtInTextRearHeel
        '
        Me.FtInTextRearHeel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInTextRearHeel.Name = "FtInTextRearHeel"
        '
        'CheckBoxRearHeel
        '
        Me.CheckBoxRearHeel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxRearHeel.AutoSize = True
        Me.CheckBoxRearHeel.Name = "CheckBoxRearHeel"
        Me.ToolTip1.SetToolTip(Me.CheckBoxRearHeel, "Lock this value")
        '
        'LabelRearSeat
        '
        Me.LabelRearSeat.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelRearSeat.AutoSize = True
        Me.LabelRearSeat.Name = "LabelRearSeat"
        Me.LabelRearSeat.Text = "Rear Seat"
        '
        'FtInTextRearSeat
        '
        Me.FtInTextRearSeat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInTextRearSeat.Name = "FtInTextRearSeat"
        '
        'CheckBoxRearSeat
        '
        Me.CheckBoxRearSeat.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxRearSeat.AutoSize = True
        Me.CheckBoxRearSeat.Name = "CheckBoxRearSeat"
        Me.ToolTip1.SetToolTip(Me.CheckBoxRearSeat, "Lock this value")
        '
        'LabelRearKneewall
        '
        Me.LabelRearKneewall.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelRearKneewall.AutoSize = True
        Me.LabelRearKneewall.Name = "LabelRearKneewall"
        Me.LabelRearKneewall.Text = "Rear Kneewall"
        '
        'FtInTextRearKneewall
        '
        Me.FtInTextRearKneewall.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInTextRearKneewall.Name = "FtInTextRearKneewall"
        '
        'CheckBoxRearKneewall
        '
        Me.CheckBoxRearKneewall.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxRearKneewall.AutoSize = True
        Me.CheckBoxRearKneewall.Name = "CheckBoxRearKneewall"
        Me.ToolTip1.SetToolTip(Me.CheckBoxRearKneewall, "Lock this value")
        '
        'LabelHipCorrection
        '
        Me.LabelHipCorrection.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelHipCorrection.AutoSize = True
        Me.LabelHipCorrection.Name = "LabelHipCorrection"
        Me.LabelHipCorrection.Text = "Hip Correction"
        '
        'ComboBoxHipCorrection
        '
        Me.ComboBoxHipCorrection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxHipCorrection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxHipCorrection.Name = "ComboBoxHipCorrection"
        '
        'LabelFasciaType
        '
        Me.LabelFasciaType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelFasciaType.AutoSize = True
        Me.LabelFasciaType.Name = "LabelFasciaType"
        Me.LabelFasciaType.Text = "Fascia Cut"
        '
        'ComboBoxFasciaType
        '
        Me.ComboBoxFasciaType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxFasciaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFasciaType.Name = "ComboBoxFasciaType"
        '
        'LabelSpacing1
        '
        Me.LabelSpacing1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelSpacing1.AutoSize = True
        Me.LabelSpacing1.Name = "LabelSpacing1"
        Me.LabelSpacing1.Text = "Spacing"
        '
        'ComboBoxSpacing1
        '
        Me.ComboBoxSpacing1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxSpacing1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSpacing1.Name = "ComboBoxSpacing1"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.LabelCommon, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.FtInComboCommon, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelHipVal, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.FtInComboHipVal, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelRidge, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.FtInComboRidge, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelLedger, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.FtInComboLedger, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelFascia, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.FtInComboFascia, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelAltFascia, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.FtInComboAltFascia, 1, 5)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        '
        'LabelCommon
        '
        Me.LabelCommon.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelCommon.AutoSize = True
        Me.LabelCommon.Name = "LabelCommon"
        Me.LabelCommon.Text = "Common"
        '
        'FtInComboCommon
        '
        Me.FtInComboCommon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInComboCommon.Name = "FtInComboCommon"
        '
        'LabelHipVal
        '
        Me.LabelHipVal.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelHipVal.AutoSize = True
        Me.LabelHipVal.Name = "LabelHipVal"
        Me.LabelHipVal.Text = "Hip/Valley"
        '
        'FtInComboHipVal
        '
        Me.FtInComboHipVal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInComboHipVal.Name = "FtInComboHipVal"
        '
        'LabelRidge
        '
        Me.LabelRidge.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelRidge.AutoSize = True
        Me.LabelRidge.Name = "LabelRidge"
        Me.LabelRidge.Text = "Ridge"
        '
        'FtInComboRidge
        '
        Me.FtInComboRidge.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInComboRidge.Name = "FtInComboRidge"
        '
        'LabelLedger
        '
        Me.LabelLedger.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelLedger.AutoSize = True
        Me.LabelLedger.Name = "LabelLedger"
        Me.LabelLedger.Text = "Ledger"
        '
        'FtInComboLedger
        '
        Me.FtInComboLedger.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInComboLedger.Name = "FtInComboLedger"
        '
        'LabelFascia
        '
        Me.LabelFascia.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelFascia.AutoSize = True
        Me.LabelFascia.Name = "LabelFascia"
        Me.LabelFascia.Text = "Fascia"
        '
        'FtInComboFascia
        '
        Me.FtInComboFascia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInComboFascia.Name = "FtInComboFascia"
        '
        'LabelAltFascia
        '
        Me.LabelAltFascia.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LabelAltFascia.AutoSize = True
        Me.LabelAltFascia.Name = "LabelAltFascia"
        Me.LabelAltFascia.Text = "Alt. Fascia"
        '
        'FtInComboAltFascia
        '
        Me.FtInComboAltFascia.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FtInComboAltFascia.Name = "FtInComboAltFascia"
        '
        'TimerDemo
        '
        Me.TimerDemo.Interval = 1800000
        '
        'TimerLicenseCheck
        '
        Me.TimerLicenseCheck.Interval = 3600000
        '
        'TimerExpiration
        '
        Me.TimerExpiration.Interval = 60000
        '
        'RoofCalculatorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 711)
        Me.Controls.Add(Me.ContentPanel)
        Me.Controls.Add(Me.LeftToolStripPanel)
        Me.Controls.Add(Me.RightToolStripPanel)
        Me.Controls.Add(Me.BottomToolStripPanel)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStripLayout)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TopToolStripPanel)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "RoofCalculatorForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Roof Calculator"
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.PanelAltSlope.ResumeLayout(False)
        Me.PanelSlope.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.TabPageControls2.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.TabPageControls1.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabDesign.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStripLayout.ResumeLayout(False)
        Me.ToolStripLayout.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub




    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents TabControl1 As AppTabControl
    Friend WithEvents TabDesign As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl2 As AppTabControl
    Friend WithEvents TabPageControls1 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabelNumberOfSides As System.Windows.Forms.Label
    Friend WithEvents ComboBoxJointType As System.Windows.Forms.ComboBox
    Friend WithEvents LabelJointType As System.Windows.Forms.Label
    Friend WithEvents LabelGambrelType As System.Windows.Forms.Label
    Friend WithEvents FtInComboAltFascia As SYVEZA.FtInComboBox
    Friend WithEvents CheckBoxLowerHeight As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxUpperHeight As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAltSlope As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSlope As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxHipCorrection As System.Windows.Forms.ComboBox
    Friend WithEvents LabelHipCorrection As System.Windows.Forms.Label
    Friend WithEvents LabelFasciaType As System.Windows.Forms.Label
    Friend WithEvents CheckBoxKneewall As System.Windows.Forms.CheckBox
    Friend WithEvents LabelSlope As System.Windows.Forms.Label
    Friend WithEvents ComboBoxRoofType As System.Windows.Forms.ComboBox
    Friend WithEvents LabelRoofType As System.Windows.Forms.Label
    Friend WithEvents LabelAltSlope As System.Windows.Forms.Label
    Friend WithEvents LabelWidth As System.Windows.Forms.Label
    Friend WithEvents LabelOverhang As System.Windows.Forms.Label
    Friend WithEvents LabelHeel As System.Windows.Forms.Label
    Friend WithEvents LabelSeat As System.Windows.Forms.Label
    Friend WithEvents CheckBoxHeel As System.Windows.Forms.CheckBox
    Friend WithEvents FtInTextOverhang As SYVEZA.FtInTextBox
    Friend WithEvents FtInTextHeel As SYVEZA.FtInTextBox
    Friend WithEvents FtInTextSeat As SYVEZA.FtInTextBox
    Friend WithEvents LabelKneewall As System.Windows.Forms.Label
    Friend WithEvents CheckBoxSeat As System.Windows.Forms.CheckBox
    Friend WithEvents FtInTextKneewall As SYVEZA.FtInTextBox
    Friend WithEvents LabelCommon As System.Windows.Forms.Label
    Friend WithEvents LabelHipVal As System.Windows.Forms.Label
    Friend WithEvents LabelRidge As System.Windows.Forms.Label
    Friend WithEvents LabelLedger As System.Windows.Forms.Label
    Friend WithEvents LabelFascia As System.Windows.Forms.Label
    Friend WithEvents FtInComboHipVal As SYVEZA.FtInComboBox
    Friend WithEvents FtInComboLedger As SYVEZA.FtInComboBox
    Friend WithEvents FtInComboFascia As SYVEZA.FtInComboBox
    Friend WithEvents FtInComboRidge As SYVEZA.FtInComboBox
    Friend WithEvents LabelUpperHeight As System.Windows.Forms.Label
    Friend WithEvents LabelLowerHeight As System.Windows.Forms.Label
    Friend WithEvents FtInTextUpperHeight As SYVEZA.FtInTextBox
    Friend WithEvents FtInTextLowerHeight As SYVEZA.FtInTextBox
    Friend WithEvents FtInComboCommon As SYVEZA.FtInComboBox
    Friend WithEvents LabelAltOverhang As System.Windows.Forms.Label
    Friend WithEvents FtInTextAltOverhang As SYVEZA.FtInTextBox
    Friend WithEvents LabelRearHeel As System.Windows.Forms.Label
    Friend WithEvents LabelRearSeat As System.Windows.Forms.Label
    Friend WithEvents LabelRearKneewall As System.Windows.Forms.Label
    Friend WithEvents FtInTextRearHeel As SYVEZA.FtInTextBox
    Friend WithEvents FtInTextRearSeat As SYVEZA.FtInTextBox
    Friend WithEvents FtInTextRearKneewall As SYVEZA.FtInTextBox
    Friend WithEvents CheckBoxRearHeel As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxRearSeat As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxRearKneewall As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxFasciaType As System.Windows.Forms.ComboBox
    Friend WithEvents LabelAltWidth As System.Windows.Forms.Label
    Friend WithEvents CheckBoxAltWidth As System.Windows.Forms.CheckBox
    Friend WithEvents LabelAltFascia As System.Windows.Forms.Label
    Friend WithEvents ComboBoxGambrelType As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxNumberOfSides As System.Windows.Forms.ComboBox
    Friend WithEvents TabPageControls2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFilePageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFilePrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFileExportDXF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuUnits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuUnitsImperial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuUnitsMetric As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripPrintPreview As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripExportDXF As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripGable As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripShed As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLayout As System.Windows.Forms.ToolStrip
    Friend WithEvents LabelLastCommon As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LabelSpacing As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparatorLastCommonMajor As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparatorLastCommonMinor As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LabelLastCommonMinor As System.Windows.Forms.ToolStripLabel
    Friend WithEvents LabelBayAngle As System.Windows.Forms.Label
    Friend WithEvents ComboBoxBayAngle As System.Windows.Forms.ComboBox
    Friend WithEvents LabelSpacing1 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSpacing1 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFileExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComboBoxOverhangsEqual As System.Windows.Forms.ComboBox
    Friend WithEvents LabelOverhangsEqual As System.Windows.Forms.Label
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuFilePrintPreviewAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuFilePrintAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSettingsLineColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineColorBlack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineColorRed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineColorBlue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineColorGreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineColorYellow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineColorOrange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineColorMagenta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MagentaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSettingsBackgroundColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundBlack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundWhite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundSilver As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineColorNavy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineColorMaroon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSettingsDimensionColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DimensionColorBlack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DimensionColorRed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DimensionColorBlue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DimensionColorGreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DimensionColorYellow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DimensionColorOrange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DimensionColorCyan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DimensionColorMagenta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DimensionColorNavy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DimensionColorMaroon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineColorWhite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DimensionColorWhite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSettingsTextColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextColorBlack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextColorWhite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextColorRed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextColorBlue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextColorGreen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextColorYellow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextColorOrange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextColorCyan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextColorMagenta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextColorNavy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextColorMaroon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundLightGray As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundGray As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineColorLightGray As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineColorSilver As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LineColorGray As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DimensionColorLightGray As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DimensionColorGray As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DimensionColorSilver As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextColorLightGray As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextColorSilver As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextColorGray As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSaltbox As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripHip As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripValley As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripBlindValley As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripPolygon As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripGambrel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripBay As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripPlumbCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSquareCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLevelCut As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents MenuFilePrintAllBlack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuHelpContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TimerExpiration As System.Windows.Forms.Timer
    Friend WithEvents TimerDemo As System.Windows.Forms.Timer
    Friend WithEvents TimerLicenseCheck As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents DeactivateLicenseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FtInTextWidth As SYVEZA.FtInTextBox
    Friend WithEvents FtInTextAltWidth As SYVEZA.FtInTextBox
    Friend WithEvents MenuProjectTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuProjectTitleTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents PanelAltSlope As System.Windows.Forms.Panel
    Friend WithEvents PanelSlope As System.Windows.Forms.Panel
    Friend WithEvents FtInComboAltSlope As SYVEZA.FtInComboBox
    Friend WithEvents FtInComboSlope As SYVEZA.FtInComboBox
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuUnitsRiseOverRun As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuUnitsDegrees As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComboBoxAltSlope As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSlope As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuFileOpen As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
