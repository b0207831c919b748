Option Explicit On

Imports FileDialogExtenders
Imports System.Runtime.InteropServices
Imports SYVEZA.LicenseActivator
Imports Roof_Library.MemberProperties

Namespace Dialogs
Public Class RoofCalculatorForm
    Private mIsClosing As Boolean
    Private mRoof As Roof_Library.RoofBase
    Private mSlope1 As Roof_Library.Slope = Nothing
    Private mLastCommon As Single
    Private mLastMinorCommon As Single
    Private mNumberOfSides As Integer
    Private FtInDrawGraphix As New SYVEZA.FtInDraw
    Private FtInDrawGraphixDxf As New SYVEZA.FtInDrawNetDxf
    Private license As New SYVEZA.MyLicense
    Private iHKey2 As String = ""
    Private iHKey As String = ""

    ' for printing
    Dim defaultMargin As Single = 1.0F

    ''' <summary>
    ''' One print document is kept for the life of the form, so anything set on it for one print or
    ''' preview carries over to the next unless it is reset.
    ''' </summary>
    Private WithEvents pd As New SYVEZA.SYVEZAPrintDocument
    ''' <summary>
    ''' Users can pick only paper and printer here; margins and orientation must be set in code. No
    ''' Document or PageSettings is given, and PageSetupDialog needs one of them before ShowDialog.
    ''' </summary>
    Private WithEvents pageSetup As New PageSetupDialog() With {.AllowMargins = False, _
     .AllowOrientation = False, .AllowPaper = True, .AllowPrinter = True, _
     .EnableMetric = True, .ShowHelp = True, .ShowNetwork = True}
    ''' <summary>
    ''' Field initializers run in the order they are written, so pd must stay declared above this
    ''' line. Moved below it, pd would still be Nothing here and constructing the form would throw.
    ''' </summary>
    Private WithEvents printerSetup As New PrintDialog() With {.AllowPrintToFile = True, _
     .AllowCurrentPage = False, .AllowSelection = False, .AllowSomePages = False, _
     .PrinterSettings = pd.PrinterSettings, _
     .ShowHelp = True, .ShowNetwork = True, .UseEXDialog = True}
    ''' <summary>
    ''' The preview size is read from settings once, while the form is being built, so the settings
    ''' must be loaded before this form is created. Later changes to those settings do not resize
    ''' this dialog.
    ''' </summary>
    Private WithEvents printPreview As New PrintPreviewDialog() With {.Height = SettingsModule.Settings.PrintPreviewHeight, .Width = SettingsModule.Settings.PrintPreviewWidth}

    ' Layout Controls
    Private WithEvents ComboBoxSpacing As New ComboBox() With {.IntegralHeight = True, _
     .DropDownStyle = ComboBoxStyle.DropDownList, .DrawMode = DrawMode.OwnerDrawFixed, .Width = 70}
    ''' <summary>
    ''' This box is built in code, not by the designer, with inches as the base unit and four
    ''' decimal places. It starts disabled.
    ''' </summary>
    Private WithEvents FtInTextLastCommon As New SYVEZA.FtInTextBox() With {.BaseUnits = SYVEZA.FtInConverter.BaseUnit.InchBase, _
                                                         .DecimalPlaces = 4, _
                                                         .DisplayUnits = SYVEZA.FtInConverter.FtInUnits.FractionalFeetInches, _
                                                         .ShowDash = True, _
                                                         .ShowMMSeparator = True, _
                                                         .ShowUnits = True, _
                                                         .Width = 80, _
                                                         .MinimumSize = New Size(80, 20), _
                                                         .TextAlign = HorizontalAlignment.Center, _
                                                         .Enabled = False}
    ''' <summary>
    ''' Same set-up as FtInTextLastCommon, kept separate so the minor side can be edited apart from
    ''' the major side.
    ''' </summary>
    Private WithEvents FtInTextLastCommonMinor As New SYVEZA.FtInTextBox() With {.BaseUnits = SYVEZA.FtInConverter.BaseUnit.InchBase, _
                                                         .DecimalPlaces = 4, _
                                                         .DisplayUnits = SYVEZA.FtInConverter.FtInUnits.FractionalFeetInches, _
                                                         .ShowDash = True, _
                                                         .ShowMMSeparator = True, _
                                                         .ShowUnits = True, _
                                                         .Width = 80, _
                                                         .MinimumSize = New Size(80, 20), _
                                                         .TextAlign = HorizontalAlignment.Center, _
                                                         .Enabled = False}
    ''' <summary>
    ''' Checked is set in the initializer, before AddHandler runs in New, so the starting True state
    ''' never raises CheckedChanged.
    ''' </summary>
    Private WithEvents CheckBoxOCFromRidge As New CheckBox() With {.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft, _
                                                                   .Checked = True, _
                                                                   .Text = "Rafters From Ridge", _
                                                                   .TextAlign = System.Drawing.ContentAlignment.MiddleRight, _
                                                                   .Padding = New Padding(7, 2, 0, 0),
                                                                   .Margin = New Padding(5, 2, 0, 0)}

    Private WithEvents CheckBoxOCFromIntersect As New CheckBox() With {.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft, _
                                                                   .Checked = True, _
                                                                   .Text = "Rafters From Intersect", _
                                                                   .TextAlign = System.Drawing.ContentAlignment.MiddleRight, _
                                                                   .Padding = New Padding(7, 2, 0, 0),
                                                                   .Margin = New Padding(5, 2, 0, 0)}

    ''' <summary>
    ''' As with the other layout check boxes, the handler only sees changes made after construction.
    ''' </summary>
    Private WithEvents CheckBoxIncludeOverhang As New CheckBox() With {.Visible = True, _
                                                                   .CheckAlign = System.Drawing.ContentAlignment.MiddleLeft, _
                                                                   .Checked = True, _
                                                                   .Text = "Include Overhang", _
                                                                   .TextAlign = System.Drawing.ContentAlignment.MiddleRight, _
                                                                   .Padding = New Padding(7, 2, 0, 0),
                                                                   .Margin = New Padding(5, 2, 0, 0)}


    Dim Seperator6 As New ToolStripSeparator
    ''' <summary>
    ''' With AutoSize on, the label sizes itself to its text, so the Height set just before it has
    ''' no lasting effect. It starts hidden.
    ''' </summary>
    Private LabelMouseHover As New Label() With { _
      .Text = "Description System Development Corporation is a software development and surveying firm located in Pennsburg, Pennsylvania.", _
      .Visible = False, _
      .TextAlign = ContentAlignment.MiddleCenter, _
      .Height = 22, _
      .AutoSize = True, _
      .Padding = New Padding(0, 0, 0, 2), _
      .Margin = New Padding(0, 0, 0, 0)}

    ''' <summary>
    ''' The hDC must be a live device context, for example from Graphics.GetHdc, and it must be
    ''' released after use. nIndex selects which GDI capability comes back.
    ''' </summary>
    <DllImportAttribute("gdi32.dll")> _
    Private Shared Function GetDeviceCaps(ByVal hDC As IntPtr, ByVal nIndex As Integer) As Integer
    End Function

    ''' <summary>
    ''' InitializeComponent must run first because it creates the controls. AddHandler on a control
    ''' that is still Nothing would throw.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler Me.Load, AddressOf Form1_Load
        ' Handlers are wired with AddHandler rather than Handles, so events raised inside
        ' InitializeComponent reach no handler. Only changes after this point are seen.
        AddHandler Me.Shown, AddressOf Form1_Shown
        AddHandler Me.MouseCaptureChanged, AddressOf Form1_MouseCaptureChanged
        AddHandler Me.FormClosing, AddressOf Form1_FormClosing
        AddHandler Me.FormClosed, AddressOf Form1_FormClosed
        AddHandler Me.Disposed, AddressOf Form1_Disposed

        AddHandler TabControl1.Resize, AddressOf TabControl1_Resize1
        AddHandler TabControl1.SelectedIndexChanged, AddressOf TabControl1_SelectedIndexChanged
        ' Every picture box shares this one resize handler, so it must act on the sender and not
        ' on PictureBox1 by name.
        AddHandler PictureBox1.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler ComboBoxJointType.SelectedIndexChanged, AddressOf ComboBoxJointType_SelectedIndexChanged
        ' Leaving either side of the combo runs the same handler. The two slope combos are the
        ' exception: their left side has a handler of its own.
        AddHandler FtInComboAltFascia.SelectedIndexChanged, AddressOf FtInCombo_SelectedIndexChanged
        AddHandler FtInComboAltFascia.LeftLeave, AddressOf FtInCombo_Leave
        AddHandler FtInComboAltFascia.RightLeave, AddressOf FtInCombo_Leave
        AddHandler ComboBoxHipCorrection.SelectedIndexChanged, AddressOf ComboBoxHipCorrection_SelectedIndexChanged
        AddHandler CheckBoxKneewall.CheckedChanged, AddressOf CheckBoxKneewall_CheckedChanged
        ' SelectionChangeCommitted fires only when the user commits a choice. Setting
        ' SelectedIndex from code changes the roof type without running this handler.
        AddHandler ComboBoxRoofType.MouseWheel, AddressOf ComboBoxRoofType_MouseWheel
        AddHandler ComboBoxRoofType.SelectionChangeCommitted, AddressOf ComboBoxRoofType_SelectionChangeCommitted
        AddHandler CheckBoxHeel.CheckedChanged, AddressOf CheckBoxHeel_CheckedChanged
        AddHandler FtInTextOverhang.Leave, AddressOf FtInText_Leave
        ' Both overhang boxes share one wheel handler. The kneewall and height boxes share a
        ' different one.
        AddHandler FtInTextOverhang.MouseWheel, AddressOf FtInTextOverhang_MouseWheel
        AddHandler FtInTextHeel.Leave, AddressOf FtInText_Leave
        AddHandler FtInTextSeat.Leave, AddressOf FtInText_Leave
        AddHandler CheckBoxSeat.CheckedChanged, AddressOf CheckBoxSeat_CheckedChanged
        AddHandler FtInTextKneewall.Leave, AddressOf FtInText_Leave
        AddHandler FtInTextKneewall.MouseWheel, AddressOf FtInTextHeight_MouseWheel
        AddHandler FtInComboHipVal.SelectedIndexChanged, AddressOf FtInCombo_SelectedIndexChanged
        AddHandler FtInComboHipVal.LeftLeave, AddressOf FtInCombo_Leave
        AddHandler FtInComboHipVal.RightLeave, AddressOf FtInCombo_Leave
        AddHandler FtInComboLedger.SelectedIndexChanged, AddressOf FtInCombo_SelectedIndexChanged
        AddHandler FtInComboLedger.LeftLeave, AddressOf FtInCombo_Leave
        AddHandler FtInComboLedger.RightLeave, AddressOf FtInCombo_Leave
        AddHandler FtInComboFascia.SelectedIndexChanged, AddressOf FtInCombo_SelectedIndexChanged
        AddHandler FtInComboFascia.LeftLeave, AddressOf FtInCombo_Leave
        AddHandler FtInComboFascia.RightLeave, AddressOf FtInCombo_Leave
        AddHandler FtInComboRidge.SelectedIndexChanged, AddressOf FtInCombo_SelectedIndexChanged
        AddHandler FtInComboRidge.LeftLeave, AddressOf FtInCombo_Leave
        AddHandler FtInComboRidge.RightLeave, AddressOf FtInCombo_Leave
        AddHandler FtInTextUpperHeight.Leave, AddressOf FtInText_Leave
        AddHandler FtInTextUpperHeight.MouseWheel, AddressOf FtInTextHeight_MouseWheel
        AddHandler FtInTextLowerHeight.Leave, AddressOf FtInText_Leave
        AddHandler FtInTextLowerHeight.MouseWheel, AddressOf FtInTextHeight_MouseWheel
        AddHandler FtInComboCommon.SelectedIndexChanged, AddressOf FtInCombo_SelectedIndexChanged
        AddHandler FtInComboCommon.LeftLeave, AddressOf FtInCombo_Leave
        AddHandler FtInComboCommon.RightLeave, AddressOf FtInCombo_Leave
        AddHandler FtInTextAltOverhang.Leave, AddressOf FtInText_Leave
        AddHandler FtInTextAltOverhang.MouseWheel, AddressOf FtInTextOverhang_MouseWheel
        AddHandler FtInTextRearHeel.Leave, AddressOf FtInText_Leave
        AddHandler FtInTextRearSeat.Leave, AddressOf FtInText_Leave
        AddHandler FtInTextRearKneewall.Leave, AddressOf FtInText_Leave
        AddHandler FtInTextRearKneewall.MouseWheel, AddressOf FtInTextHeight_MouseWheel
        AddHandler CheckBoxRearHeel.CheckedChanged, AddressOf CheckBoxRearHeel_CheckedChanged
        AddHandler CheckBoxRearSeat.CheckedChanged, AddressOf CheckBoxRearSeat_CheckedChanged
        AddHandler CheckBoxRearKneewall.CheckedChanged, AddressOf CheckBoxRearKneewall_CheckedChanged
        AddHandler ComboBoxFasciaType.SelectedIndexChanged, AddressOf ComboBoxFasciaType_SelectedIndexChanged
        AddHandler ComboBoxGamrelType.SelectedIndexChanged, AddressOf ComboBoxGamrelType_SelectedIndexChanged
        AddHandler ComboBoxNumberOfSides.SelectedIndexChanged, AddressOf ComboBoxNumberOfSides_SelectedIndexChanged
        AddHandler PictureBox2.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler PictureBox3.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler PictureBox4.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler PictureBox5.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler PictureBox6.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler PictureBox7.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler MenuFilePageSetup.Click, AddressOf Frm1_PageSetupFirstUser
        AddHandler MenuFilePrintPreview.Click, AddressOf Frm1_MenuFilePrintPreview_Click
        AddHandler MenuFilePrint.Click, AddressOf Frm1_MenuFilePrint_Click
        AddHandler MenuFileExportDXF.Click, AddressOf Frm1_MenuFileExportDXF
        AddHandler MenuUnitsImperial.Click, AddressOf MenuUnitsImperial_Click
        AddHandler MenuUnitsMetric.Click, AddressOf MenuUnitsMetric_Click
        AddHandler MenuHelp.Click, AddressOf Frm1_MenuHelp
        AddHandler ToolStripPrint.Click, AddressOf ToolStripPrint_Click
        AddHandler ToolStripPrintPreview.Click, AddressOf Frm1_MenuFilePrintPreview_Click
        AddHandler ToolStripExportDXF.Click, AddressOf Frm1_MenuFileExportDXF
        ' Every roof-type button, including Shed, goes to this one handler, which must tell them
        ' apart by sender.
        AddHandler ToolStripGable.Click, AddressOf Frm1_ToolStripGable_Click
        AddHandler ToolStripShed.Click, AddressOf Frm1_ToolStripGable_Click
        ' TextUpdate fires only when the user types, while TextChanged fires for changes from code
        ' too. A handler here that sets Text can re-enter TextChanged.
        AddHandler ComboBoxBayAngle.Leave, AddressOf ComboBoxBayAngle_Leave
        AddHandler ComboBoxBayAngle.SelectedIndexChanged, AddressOf ComboBoxBayAngle_SelectedIndexChanged
        AddHandler ComboBoxBayAngle.SelectionChangeCommitted, AddressOf ComboBoxBayAngle_SelectionChangeCommitted
        AddHandler ComboBoxBayAngle.TextUpdate, AddressOf ComboBoxBayAngle_TextUpdate
        AddHandler ComboBoxBayAngle.TextChanged, AddressOf ComboBoxBayAngle_TextChanged
        ' Wired to SelectionChangeCommitted, so a selection set from code does not reach this
        ' handler.
        AddHandler ComboBoxSpacing1.SelectionChangeCommitted, AddressOf Frm1_ComboBoxSpacing1SelectedIndexChanged
        AddHandler MenuFileExit.Click, AddressOf Frm1_MenuFileExit
        AddHandler ComboBoxOverhangsEqual.SelectionChangeCommitted, AddressOf ComboBoxOverhangsEqual_SelectionChangeCommitted
        AddHandler PictureBox8.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler PictureBox9.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler MenuFilePrintPreviewAll.Click, AddressOf MenuFilePrintPreviewAll_Click
        AddHandler MenuFilePrintAll.Click, AddressOf Frm1_MenuFilePrintAll
        ' Each colour group (line, background, dimension, text) shares one handler, which must
        ' identify the chosen colour from the sender item.
        AddHandler LineColorBlack.Click, AddressOf LineColor_Click
        AddHandler LineColorRed.Click, AddressOf LineColor_Click
        AddHandler LineColorBlue.Click, AddressOf LineColor_Click
        AddHandler LineColorGreen.Click, AddressOf LineColor_Click
        AddHandler LineColorYellow.Click, AddressOf LineColor_Click
        AddHandler LineColorOrange.Click, AddressOf LineColor_Click
        AddHandler LineColorMagenta.Click, AddressOf LineColor_Click
        AddHandler BackgroundBlack.Click, AddressOf BackgroundColor_Click
        AddHandler BackgroundWhite.Click, AddressOf BackgroundColor_Click
        AddHandler BackgroundSilver.Click, AddressOf BackgroundColor_Click
        AddHandler LineColorNavy.Click, AddressOf LineColor_Click
        AddHandler LineColorMaroon.Click, AddressOf LineColor_Click
        AddHandler DimensionColorBlack.Click, AddressOf DimensionColor_Click
        AddHandler DimensionColorRed.Click, AddressOf DimensionColor_Click
        AddHandler DimensionColorBlue.Click, AddressOf DimensionColor_Click
        AddHandler DimensionColorGreen.Click, AddressOf DimensionColor_Click
        AddHandler DimensionColorYellow.Click, AddressOf DimensionColor_Click
        AddHandler DimensionColorOrange.Click, AddressOf DimensionColor_Click
        AddHandler DimensionColorCyan.Click, AddressOf DimensionColor_Click
        AddHandler DimensionColorMagenta.Click, AddressOf DimensionColor_Click
        AddHandler DimensionColorNavy.Click, AddressOf DimensionColor_Click
        AddHandler DimensionColorMaroon.Click, AddressOf DimensionColor_Click
        AddHandler LineColorWhite.Click, AddressOf LineColor_Click
        AddHandler DimensionColorWhite.Click, AddressOf DimensionColor_Click
        AddHandler TextColorBlack.Click, AddressOf TextColor_Click
        AddHandler TextColorWhite.Click, AddressOf TextColor_Click
        AddHandler TextColorRed.Click, AddressOf TextColor_Click
        AddHandler TextColorBlue.Click, AddressOf TextColor_Click
        AddHandler TextColorGreen.Click, AddressOf TextColor_Click
        AddHandler TextColorYellow.Click, AddressOf TextColor_Click
        AddHandler TextColorOrange.Click, AddressOf TextColor_Click
        AddHandler TextColorCyan.Click, AddressOf TextColor_Click
        AddHandler TextColorMagenta.Click, AddressOf TextColor_Click
        AddHandler TextColorNavy.Click, AddressOf TextColor_Click
        AddHandler TextColorMaroon.Click, AddressOf TextColor_Click
        AddHandler BackgroundLightGray.Click, AddressOf BackgroundColor_Click
        AddHandler BackgroundGray.Click, AddressOf BackgroundColor_Click
        AddHandler LineColorLightGray.Click, AddressOf LineColor_Click
        AddHandler LineColorSilver.Click, AddressOf LineColor_Click
        AddHandler LineColorGray.Click, AddressOf LineColor_Click
        AddHandler DimensionColorLightGray.Click, AddressOf DimensionColor_Click
        AddHandler DimensionColorGray.Click, AddressOf DimensionColor_Click
        AddHandler DimensionColorSilver.Click, AddressOf DimensionColor_Click
        AddHandler TextColorLightGray.Click, AddressOf TextColor_Click
        AddHandler TextColorSilver.Click, AddressOf TextColor_Click
        AddHandler TextColorGray.Click, AddressOf TextColor_Click
        AddHandler ToolStripSaltbox.Click, AddressOf Frm1_ToolStripGable_Click
        AddHandler ToolStripHip.Click, AddressOf Frm1_ToolStripGable_Click
        AddHandler ToolStripValley.Click, AddressOf Frm1_ToolStripGable_Click
        AddHandler ToolStripBlindValley.Click, AddressOf Frm1_ToolStripGable_Click
        AddHandler ToolStripPolygon.Click, AddressOf Frm1_ToolStripGable_Click
        AddHandler ToolStripGambrel.Click, AddressOf Frm1_ToolStripGable_Click
        AddHandler ToolStripBay.Click, AddressOf Frm1_ToolStripGable_Click
        AddHandler MenuFilePrintAllBlack.Click, AddressOf MenuFilePrintAllBlack_Click
        AddHandler MenuHelpContents.Click, AddressOf MenuHelpContents_Click
        AddHandler MenuHelpAbout.Click, AddressOf MenuHelpAbout_Click
        AddHandler TimerExpiration.Tick, AddressOf TimerExpiration_Tick
        AddHandler TimerDemo.Tick, AddressOf TimerDemo_Tick
        AddHandler TimerLicenseCheck.Tick, AddressOf TimerLicenseCheck_Tick
        AddHandler DeactivateLicenseToolStripMenuItem.Click, AddressOf DeactivateLicenseToolStripMenuItem_Click
        AddHandler FtInTextWidth.Leave, AddressOf FtInTextWidth_Leave
        AddHandler FtInTextWidth.MouseWheel, AddressOf FtInTextWidth_MouseWheel
        AddHandler FtInTextAltWidth.Leave, AddressOf FtInTextWidth_Leave
        AddHandler FtInTextAltWidth.MouseWheel, AddressOf FtInTextWidth_MouseWheel
        AddHandler FtInComboAltSlope.SelectedIndexChanged, AddressOf FtInCombo_SelectedIndexChanged
        AddHandler FtInComboAltSlope.RightLeave, AddressOf FtInCombo_Leave
        ' Both slope combos send their left side to FtInComboSlope_LeftLeave and their right side
        ' to the shared FtInCombo_Leave.
        AddHandler FtInComboAltSlope.LeftLeave, AddressOf FtInComboSlope_LeftLeave
        AddHandler FtInComboSlope.SelectedIndexChanged, AddressOf FtInCombo_SelectedIndexChanged
        AddHandler FtInComboSlope.RightLeave, AddressOf FtInCombo_Leave
        AddHandler FtInComboSlope.LeftLeave, AddressOf FtInComboSlope_LeftLeave
        AddHandler MenuUnitsRiseOverRun.Click, AddressOf MenuUnitsRiseOverRun_Click
        AddHandler MenuUnitsDegrees.Click, AddressOf MenuUnitsDegrees_Click
        ' Both slope combos share the selection, leave and draw handlers. The draw handler is
        ' needed because ComboBoxSpacing uses OwnerDrawFixed, and a combo set up the same way
        ' shows blank items without one.
        AddHandler ComboBoxAltSlope.SelectedIndexChanged, AddressOf ComboBoxSlope_SelectedIndexChanged
        AddHandler ComboBoxAltSlope.Leave, AddressOf ComboBoxSlope_Leave
        AddHandler ComboBoxAltSlope.DrawItem, AddressOf ComboBoxSlope_DrawItem
        AddHandler ComboBoxSlope.SelectedIndexChanged, AddressOf ComboBoxSlope_SelectedIndexChanged
        AddHandler ComboBoxSlope.Leave, AddressOf ComboBoxSlope_Leave
        AddHandler ComboBoxSlope.DrawItem, AddressOf ComboBoxSlope_DrawItem
        ' Only ComboBoxSlope is wired for RegionChanged; ComboBoxAltSlope is not.
        AddHandler ComboBoxSlope.RegionChanged, AddressOf ComboBoxSlope_RegionChanged
        AddHandler MenuFileSave.Click, AddressOf MenuFileSave_Click
        AddHandler MenuFileOpen.Click, AddressOf Frm1_MenuFileOpen
        ' The page-settings handler runs for each page before it is printed, so changes it makes
        ' apply per page.
        AddHandler pd.QueryPageSettings, AddressOf PrintDocument_QueryPageSettingsFirstUser
        AddHandler pd.BeginPrint, AddressOf pd_BeginPrint
        AddHandler pd.EndPrint, AddressOf pd_EndPrint
        ' These boxes come from field initializers, so they already exist when New runs, and their
        ' handlers can be attached with the rest.
        AddHandler FtInTextLastCommon.Leave, AddressOf FtInTextLastCommon_Leave
        AddHandler FtInTextLastCommon.MouseWheel, AddressOf FtInTextLastCommon_MouseWheel
        AddHandler FtInTextLastCommonMinor.Leave, AddressOf FtInTextLastCommonMinor_Leave
        AddHandler FtInTextLastCommonMinor.MouseWheel, AddressOf FtInTextLastCommonMinor_MouseWheel
        AddHandler CheckBoxOCFromRidge.CheckedChanged, AddressOf CheckBoxOCFromRidge_CheckedChanged
        AddHandler CheckBoxOCFromIntersect.CheckedChanged, AddressOf CheckBoxOCFromIntersect_CheckedChanged
        AddHandler CheckBoxIncludeOverhang.CheckedChanged, AddressOf CheckBoxIncludeOverhang_CheckedChanged
    End Sub

''' <summary>
''' Values are explicit, so anything stored or compared must use 10 and 117, not positions 0 and 1.
''' </summary>
Public Enum ReportFormat
    Compact = 10

    Detailed = 117

End Enum

End Class
End Namespace
