' Runs the roof calculator's main window. Every input control leads to CalculateRoof, which builds
' a fresh roof of the chosen type, reads the shared and type-specific boxes into it and calculates
' it; only when that succeeds does it make the roof current, write the results back and redraw the
' visible tab. FillInputs goes the other way, from a roof into the boxes, and sets mFilling so the
' change events it raises do not start another calculation. RoofTypeNames, RoofTypes, the type
' combo, the toolbar buttons, the case numbers in ShowInputRows and the saved type name all share
' one index order. Drawing on screen, printing and DXF export all go through DrawTab, which draws
' either the design or one member of the current roof. Units, colours, slope mode and the licence
' are kept in Settings, and the licence check chooses between a timed demo session and an
' activated copy that rechecks itself on timers.
Option Explicit On

Imports FileDialogExtenders
Imports System.Runtime.InteropServices
Imports SYVEZA.LicenseActivator
Imports Roof_Library.MemberProperties

Namespace Dialogs
Public Class RoofCalculatorForm
    Private mIsClosing As Boolean
    ''' <summary>
    ''' The last roof that calculated without an ArgumentException. It is Nothing until Load's first
    ''' CalculateRoof, and DrawVisibleTab and SetSlopeMode test for that. Drawing, printing, export
    ''' and save all read this roof, not the boxes.
    ''' </summary>
    Private mRoof As Roof_Library.RoofBase
    Private mSlope1 As Roof_Library.Slope = Nothing
    Private mLastCommon As Single
    Private mLastMinorCommon As Single
    Private mNumberOfSides As Integer
    ''' <summary>
    ''' One drawing surface serves both the screen and the printed pages. DrawVisibleTab and
    ''' pd_PrintPage set its destination and canvas before each use, and DrawTab resets its units
    ''' and colours, so settings from one use do not carry into the next. It is disposed once the
    ''' window has closed.
    ''' </summary>
    Private FtInDrawGraphix As New SYVEZA.FtInDraw
    ''' <summary>
    ''' Replaced by a new instance on every DXF export, so each file starts from an empty drawing.
    ''' </summary>
    Private FtInDrawGraphixDxf As New SYVEZA.FtInDrawNetDxf
    ''' <summary>
    ''' The template the validator fills. CheckLicense replaces it only when the status is VALID,
    ''' and TimerExpiration reads its expiration date.
    ''' </summary>
    Private license As New SYVEZA.MyLicense
    Private iHKey2 As String = ""
    Private iHKey As String = ""

    ' for printing
    Dim defaultMargin As Single = 1.0F

    ''' <summary>
    ''' PrintPage is wired by the Handles clause on pd_PrintPage; QueryPageSettings, BeginPrint and
    ''' EndPrint are added in the constructor.
    ''' </summary>
    Private WithEvents pd As New SYVEZA.SYVEZAPrintDocument
    ''' <summary>
    ''' Only paper and printer can be chosen here, because margins and orientation are forced per
    ''' page by PrintDocument_QueryPageSettingsFirstUser.
    ''' </summary>
    Private WithEvents pageSetup As New PageSetupDialog() With {.AllowMargins = False, _
     .AllowOrientation = False, .AllowPaper = True, .AllowPrinter = True, _
     .EnableMetric = True, .ShowHelp = True, .ShowNetwork = True}
    ''' <summary>
    ''' Built after pd, since field initializers run in declaration order. It takes pd's own
    ''' PrinterSettings object, so a printer chosen in this dialog is the one pd.Print uses.
    ''' </summary>
    Private WithEvents printerSetup As New PrintDialog() With {.AllowPrintToFile = True, _
     .AllowCurrentPage = False, .AllowSelection = False, .AllowSomePages = False, _
     .PrinterSettings = pd.PrinterSettings, _
     .ShowHelp = True, .ShowNetwork = True, .UseEXDialog = True}
    ''' <summary>
    ''' Opens at the preview size stored in Settings.
    ''' </summary>
    Private WithEvents printPreview As New PrintPreviewDialog() With {.Height = SettingsModule.Settings.PrintPreviewHeight, .Width = SettingsModule.Settings.PrintPreviewWidth}

    ' Layout Controls
    Private WithEvents ComboBoxSpacing As New ComboBox() With {.IntegralHeight = True, _
     .DropDownStyle = ComboBoxStyle.DropDownList, .DrawMode = DrawMode.OwnerDrawFixed, .Width = 70}
    ''' <summary>
    ''' Hosted in the layout strip by Form1_Load. It starts disabled, and FillInputs enables it only
    ''' when the matching Rafters From box is checked. A 0 in it is read back as no last common.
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
    ''' Second last-common box, shown only for hip and valley roofs. FillInputs enables and disables
    ''' it together with the first box.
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
    ''' Shown in the layout strip for hip and polygon roofs. It feeds OCFromRidge, which decides
    ''' whether the last-common boxes are enabled for those types.
    ''' </summary>
    Private WithEvents CheckBoxOCFromRidge As New CheckBox() With {.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft, _
                                                                   .Checked = True, _
                                                                   .Text = "Rafters From Ridge", _
                                                                   .TextAlign = System.Drawing.ContentAlignment.MiddleRight, _
                                                                   .Padding = New Padding(7, 2, 0, 0),
                                                                   .Margin = New Padding(5, 2, 0, 0)}

    ''' <summary>
    ''' Shown for valley and blind valley roofs. It feeds OCFromIntersect, which decides whether the
    ''' last-common boxes are enabled for those two types.
    ''' </summary>
    Private WithEvents CheckBoxOCFromIntersect As New CheckBox() With {.CheckAlign = System.Drawing.ContentAlignment.MiddleLeft, _
                                                                   .Checked = True, _
                                                                   .Text = "Rafters From Intersect", _
                                                                   .TextAlign = System.Drawing.ContentAlignment.MiddleRight, _
                                                                   .Padding = New Padding(7, 2, 0, 0),
                                                                   .Margin = New Padding(5, 2, 0, 0)}

    ''' <summary>
    ''' Read into IncludeOverhang for every roof type, although it is visible only while the layout
    ''' strip is shown.
    ''' </summary>
    Private WithEvents CheckBoxIncludeOverhang As New CheckBox() With {.Visible = True, _
                                                                   .CheckAlign = System.Drawing.ContentAlignment.MiddleLeft, _
                                                                   .Checked = True, _
                                                                   .Text = "Include Overhang", _
                                                                   .TextAlign = System.Drawing.ContentAlignment.MiddleRight, _
                                                                   .Padding = New Padding(7, 2, 0, 0),
                                                                   .Margin = New Padding(5, 2, 0, 0)}


    Dim Seperator6 As New ToolStripSeparator
    Private LabelMouseHover As New Label() With { _
      .Text = "Description System Development Corporation is a software development and surveying firm located in Pennsburg, Pennsylvania.", _
      .Visible = False, _
      .TextAlign = ContentAlignment.MiddleCenter, _
      .Height = 22, _
      .AutoSize = True, _
      .Padding = New Padding(0, 0, 0, 2), _
      .Margin = New Padding(0, 0, 0, 0)}

    <DllImportAttribute("gdi32.dll")> _
    Private Shared Function GetDeviceCaps(ByVal hDC As IntPtr, ByVal nIndex As Integer) As Integer
    End Function

    ''' <summary>
    ''' InitializeComponent must run first, because it creates every designer control the AddHandler
    ''' lines below refer to. Several controls share one handler: all picture boxes, all roof-type
    ''' buttons, the items of each colour menu, and the Leave and SelectedIndexChanged events of the
    ''' length boxes and lumber combos. Most of these paths end in CalculateRoof.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler Me.Load, AddressOf Form1_Load
        AddHandler Me.Shown, AddressOf Form1_Shown
        AddHandler Me.MouseCaptureChanged, AddressOf Form1_MouseCaptureChanged
        AddHandler Me.FormClosing, AddressOf Form1_FormClosing
        AddHandler Me.FormClosed, AddressOf Form1_FormClosed
        AddHandler Me.Disposed, AddressOf Form1_Disposed

        AddHandler TabControl1.Resize, AddressOf TabControl1_Resize1
        AddHandler TabControl1.SelectedIndexChanged, AddressOf TabControl1_SelectedIndexChanged
        AddHandler PictureBox1.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler ComboBoxJointType.SelectedIndexChanged, AddressOf ComboBoxJointType_SelectedIndexChanged
        AddHandler FtInComboAltFascia.SelectedIndexChanged, AddressOf FtInCombo_SelectedIndexChanged
        AddHandler FtInComboAltFascia.LeftLeave, AddressOf FtInCombo_Leave
        AddHandler FtInComboAltFascia.RightLeave, AddressOf FtInCombo_Leave
        AddHandler ComboBoxHipCorrection.SelectedIndexChanged, AddressOf ComboBoxHipCorrection_SelectedIndexChanged
        AddHandler CheckBoxKneewall.CheckedChanged, AddressOf CheckBoxKneewall_CheckedChanged
        AddHandler ComboBoxRoofType.MouseWheel, AddressOf ComboBoxRoofType_MouseWheel
        ' Three events lead to one handler for the type combo. The handler compares the pick with
        ' the current roof's type, so when one pick raises two of these events, the second does
        ' nothing.
        AddHandler ComboBoxRoofType.SelectionChangeCommitted, AddressOf ComboBoxRoofType_SelectionChangeCommitted
        AddHandler ComboBoxRoofType.KeyUp, AddressOf ComboBoxRoofType_SelectionChangeCommitted
        AddHandler ComboBoxRoofType.DropDownClosed, AddressOf ComboBoxRoofType_SelectionChangeCommitted
        AddHandler CheckBoxAltWidth.CheckedChanged, AddressOf CheckBoxAltWidth_CheckedChanged
        AddHandler CheckBoxAltSlope.CheckedChanged, AddressOf CheckBoxAltSlope_CheckedChanged
        AddHandler CheckBoxSlope.CheckedChanged, AddressOf CheckBoxSlope_CheckedChanged
        AddHandler CheckBoxUpperHeight.CheckedChanged, AddressOf CheckBoxUpperHeight_CheckedChanged
        AddHandler CheckBoxLowerHeight.CheckedChanged, AddressOf CheckBoxLowerHeight_CheckedChanged
        AddHandler CheckBoxHeel.CheckedChanged, AddressOf CheckBoxHeel_CheckedChanged
        AddHandler FtInTextOverhang.Leave, AddressOf FtInText_Leave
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
        AddHandler ComboBoxGambrelType.SelectedIndexChanged, AddressOf ComboBoxGambrelType_SelectedIndexChanged
        AddHandler ComboBoxNumberOfSides.SelectedIndexChanged, AddressOf ComboBoxNumberOfSides_SelectedIndexChanged
        AddHandler PictureBox2.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler PictureBox3.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler PictureBox4.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler PictureBox5.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler PictureBox6.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler PictureBox7.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        ' Menu commands and toolbar buttons for print, preview and export share handlers, so both
        ' routes behave the same.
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
        ' Every roof-type button goes to one handler, which works out the type from the button's
        ' position.
        AddHandler ToolStripGable.Click, AddressOf Frm1_ToolStripGable_Click
        AddHandler ToolStripShed.Click, AddressOf Frm1_ToolStripGable_Click
        AddHandler ComboBoxBayAngle.Leave, AddressOf ComboBoxBayAngle_Leave
        AddHandler ComboBoxBayAngle.SelectedIndexChanged, AddressOf ComboBoxBayAngle_SelectedIndexChanged
        AddHandler ComboBoxBayAngle.SelectionChangeCommitted, AddressOf ComboBoxBayAngle_SelectionChangeCommitted
        AddHandler ComboBoxBayAngle.TextUpdate, AddressOf ComboBoxBayAngle_TextUpdate
        AddHandler ComboBoxBayAngle.TextChanged, AddressOf ComboBoxBayAngle_TextChanged
        AddHandler ComboBoxSpacing1.SelectionChangeCommitted, AddressOf Frm1_ComboBoxSpacing1SelectedIndexChanged
        AddHandler MenuFileExit.Click, AddressOf Frm1_MenuFileExit
        AddHandler ComboBoxOverhangsEqual.SelectionChangeCommitted, AddressOf ComboBoxOverhangsEqual_SelectionChangeCommitted
        AddHandler PictureBox8.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler PictureBox9.ClientSizeChanged, AddressOf PictureBox1_ClientSizeChanged
        AddHandler MenuFilePrintPreviewAll.Click, AddressOf MenuFilePrintPreviewAll_Click
        AddHandler MenuFilePrintAll.Click, AddressOf Frm1_MenuFilePrintAll
        ' The items of each colour menu share a handler that reads the colour from the clicked
        ' item's text.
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
        ' The three licence timers; SetDemo decides which of them run.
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
        ' Only the rise side of each slope combo gets the handler that fills in a missing run of
        ' 12. The run side goes straight to CalculateRoof.
        AddHandler FtInComboAltSlope.LeftLeave, AddressOf FtInComboSlope_LeftLeave
        AddHandler FtInComboSlope.SelectedIndexChanged, AddressOf FtInCombo_SelectedIndexChanged
        AddHandler FtInComboSlope.RightLeave, AddressOf FtInCombo_Leave
        AddHandler FtInComboSlope.LeftLeave, AddressOf FtInComboSlope_LeftLeave
        AddHandler MenuUnitsRiseOverRun.Click, AddressOf MenuUnitsRiseOverRun_Click
        AddHandler MenuUnitsDegrees.Click, AddressOf MenuUnitsDegrees_Click
        AddHandler ComboBoxAltSlope.SelectedIndexChanged, AddressOf ComboBoxSlope_SelectedIndexChanged
        AddHandler ComboBoxAltSlope.Leave, AddressOf ComboBoxSlope_Leave
        AddHandler ComboBoxAltSlope.DrawItem, AddressOf ComboBoxSlope_DrawItem
        AddHandler ComboBoxSlope.SelectedIndexChanged, AddressOf ComboBoxSlope_SelectedIndexChanged
        AddHandler ComboBoxSlope.Leave, AddressOf ComboBoxSlope_Leave
        AddHandler ComboBoxSlope.DrawItem, AddressOf ComboBoxSlope_DrawItem
        AddHandler ComboBoxSlope.RegionChanged, AddressOf ComboBoxSlope_RegionChanged
        AddHandler MenuFileSave.Click, AddressOf MenuFileSave_Click
        AddHandler MenuFileOpen.Click, AddressOf Frm1_MenuFileOpen
        ' QueryPageSettings runs before every page, in both preview and print, and forces
        ' landscape and the default margins whatever the printer's defaults are.
        AddHandler pd.QueryPageSettings, AddressOf PrintDocument_QueryPageSettingsFirstUser
        AddHandler pd.BeginPrint, AddressOf pd_BeginPrint
        AddHandler pd.EndPrint, AddressOf pd_EndPrint
        AddHandler FtInTextLastCommon.Leave, AddressOf FtInTextLastCommon_Leave
        AddHandler FtInTextLastCommon.MouseWheel, AddressOf FtInTextLastCommon_MouseWheel
        AddHandler FtInTextLastCommonMinor.Leave, AddressOf FtInTextLastCommonMinor_Leave
        AddHandler FtInTextLastCommonMinor.MouseWheel, AddressOf FtInTextLastCommonMinor_MouseWheel
        AddHandler CheckBoxOCFromRidge.CheckedChanged, AddressOf CheckBoxOCFromRidge_CheckedChanged
        AddHandler CheckBoxOCFromIntersect.CheckedChanged, AddressOf CheckBoxOCFromIntersect_CheckedChanged
        AddHandler CheckBoxIncludeOverhang.CheckedChanged, AddressOf CheckBoxIncludeOverhang_CheckedChanged
    End Sub

#Region "State"

    ' The roof types in the order of ComboBoxRoofType and the toolbar buttons.
    Private Shared ReadOnly RoofTypeNames As String() = {"Gable", "Shed", "Saltbox", "Hip", "Valley", "Blind Valley", "Polygon", "Gambrel", "Bay"}
    ''' <summary>
    ''' Parallel to RoofTypeNames: index i names type i everywhere. That covers the type combo, the
    ''' button order in Frm1_ToolStripGable_Click, the case numbers of ShowInputRows and the
    ''' RoofType text saved to file. Adding or reordering a type means changing all of these
    ''' together. For example, index 2 is Saltbox, which is why CheckBoxAltSlope_CheckedChanged and
    ''' ShowInputRows test for 2.
    ''' </summary>
    Private Shared ReadOnly RoofTypes As Type() = {GetType(Roof_Library.GableRoof), GetType(Roof_Library.ShedRoof), GetType(Roof_Library.SaltboxRoof), _
        GetType(Roof_Library.HipRoof), GetType(Roof_Library.ValleyRoof), GetType(Roof_Library.BlindValleyRoof), _
        GetType(Roof_Library.PolygonRoof), GetType(Roof_Library.GambrelRoof), GetType(Roof_Library.BayRoof)}

    ''' <summary>
    ''' Set while FillInputs writes the boxes, so the events that raises do not recalculate.
    ''' </summary>
    Private mFilling As Boolean
    ''' <summary>
    ''' The last number the bay angle box held; typed text that is not a number goes back to it.
    ''' </summary>
    Private mBayAngle As Single = 45
    ''' <summary>
    ''' Print All and Preview All print every tab; mPrintPage is the tab the next page shows.
    ''' </summary>
    Private mPrintAll As Boolean
    Private mPrintPage As Integer
    ''' <summary>
    ''' True when the licence did not validate. It is set only through SetDemo; it makes Form1_Shown
    ''' offer the activation wizard and disables Deactivate License.
    ''' </summary>
    Private mDemo As Boolean

#End Region

#Region "Start and close"

    ''' <summary>
    ''' Applies the settings, fills the lists, hosts the layout controls and starts with a gable
    ''' roof of the default width and overhang.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs)
        ' The last-common boxes are not designer controls, so each enters the layout strip through
        ' a ToolStripControlHost placed just after its label.
        ToolStripLayout.Items.Insert(ToolStripLayout.Items.IndexOf(LabelLastCommon) + 1, New ToolStripControlHost(FtInTextLastCommon))
        ToolStripLayout.Items.Insert(ToolStripLayout.Items.IndexOf(LabelLastCommonMinor) + 1, New ToolStripControlHost(FtInTextLastCommonMinor))
        ' The three layout check boxes are added at the end of the strip, after both last-common
        ' boxes.
        For Each c As CheckBox In {CheckBoxOCFromRidge, CheckBoxOCFromIntersect, CheckBoxIncludeOverhang}
            ' Sized to its text in the tool strip's font (Mono measures the text only with AutoSize on).
            c.Font = ToolStripLayout.Font
            c.AutoSize = True
            c.Size = c.PreferredSize
            ToolStripLayout.Items.Add(New ToolStripControlHost(c))
        Next

        ' The list must be filled before FillInputs sets ComboBoxRoofType.SelectedIndex, because
        ' setting an index on an empty list throws.
        ComboBoxRoofType.Items.AddRange(RoofTypeNames)
        ' Sides 3 to 12 sit at indexes 0 to 9, which is why ReadRoofInputs adds 3 to the index and
        ' FillRoofInputs subtracts 3.
        For sides = 3 To 12
            ComboBoxNumberOfSides.Items.Add(sides)
        Next
        ' GetNames lists each enum's names in value order. The code reads a selected index as the
        ' enum value and writes the value back as the index, so each enum's values are taken to
        ' run 0, 1, 2 and so on.
        ComboBoxGambrelType.Items.AddRange([Enum].GetNames(GetType(Roof_Library.GambrelRoof.GambrelType)))
        ComboBoxJointType.Items.AddRange([Enum].GetNames(GetType(Roof_Library.GambrelRoof.GambrelJointType)))
        ComboBoxHipCorrection.Items.AddRange([Enum].GetNames(GetType(Roof_Library.HipRoof.HipCorrection)))
        ComboBoxFasciaType.Items.AddRange([Enum].GetNames(GetType(Roof_Library.FasciaCut)))
        ' Preset bay angles. A typed number is also accepted and is checked by the TextUpdate
        ' handler.
        ComboBoxBayAngle.Items.AddRange(New Object() {"22.5", "30", "45", "60", "90"})
        ComboBoxOverhangsEqual.Items.AddRange(New Object() {"Yes", "No"})
        ' 5 to 60 in steps of 5 gives each degree combo twelve choices.
        For degrees = 5 To 60 Step 5
            ComboBoxSlope.Items.Add(degrees.ToString())
            ComboBoxAltSlope.Items.Add(degrees.ToString())
        Next
        ' Rise-over-run presets from 1/12 to 24/12. Each item carries the rise on the left and a
        ' run of 12 on the right.
        For Each combo In {FtInComboSlope, FtInComboAltSlope}
            combo.DisplayUnits = SYVEZA.FtInConverter.FtInUnits.FractionalInches
            combo.ShowUnits = False
            For n = 1 To 24
                combo.Items.Add(New SYVEZA.FtInListItem(n & "/12", n, 12))
            Next
        Next
        ' The help file is looked for next to the executable; Help Contents opens the same path.
        HelpProvider1.HelpNamespace = IO.Path.Combine(Application.StartupPath, "RoofCalculatorHelp.html")

        ' Ticks the menu items that match the stored colours before anything is drawn.
        CheckColor(MenuSettingsLineColor, Settings.LineColor)
        CheckColor(MenuSettingsBackgroundColor, Settings.BackColor)
        CheckColor(MenuSettingsDimensionColor, Settings.DimensionLineColor)
        CheckColor(MenuSettingsTextColor, Settings.TextColor)
        MenuFilePrintAllBlack.Checked = Settings.PrintAllAsBlack
        ' Settings.SlopeUnits must hold a SlopeMode name, or Enum.Parse throws. mRoof is still
        ' Nothing at this point, so SetSlopeMode skips its recalculation.
        SetSlopeMode(CType([Enum].Parse(GetType(Roof_Library.Slope.SlopeMode), Settings.SlopeUnits), Roof_Library.Slope.SlopeMode))

        ' The starting roof takes its units from Settings and its width and overhang from that
        ' unit system's defaults.
        Dim metric = Settings.Units = GraphicsUnit.Millimeter
        Dim roof As New Roof_Library.GableRoof()
        roof.ConvertUnits(If(metric, Roof_Library.RoofBase.Unit.Metric, Roof_Library.RoofBase.Unit.Imperial))
        roof.Width = If(metric, Settings.DefaultBuildingWidthMetric, Settings.DefaultBuildingWidthImperial)
        roof.Overhang = If(metric, Settings.DefaultOverhangMetric, Settings.DeafultOverhangImperial)
        ' SetLengthUnits comes before FillInputs for two reasons. It fills the lumber and spacing
        ' lists that FillInputs selects from, and it sets the base units the box values are
        ' written in.
        SetLengthUnits(roof.Units)
        FillInputs(roof)
        ' Builds the first current roof from what FillInputs has just written.
        CalculateRoof()

        ' The licence is checked last, once the window already holds a calculated roof.
        CheckLicense()
    End Sub

    ''' <summary>
    ''' Draws the first roof once the window has its size, and offers a demo copy the activation
    ''' wizard.
    ''' </summary>
    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As EventArgs)
        DrawVisibleTab()
#If LICENSING = "ON" Then
        ' Compiled only when the LICENSING constant is ON. After the wizard closes, the stored
        ' licence is read again, which can take the window out of demo.
        If mDemo Then
            Using wizard As New ActivationForm()
                wizard.ShowDialog(Me)
            End Using
            CheckLicense()
        End If
#End If
    End Sub

    ''' <summary>
    ''' Nothing to do: the window captures the mouse for no job of its own.
    ''' </summary>
    Private Sub Form1_MouseCaptureChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        ' Stops every licence timer, so no demo message or Close is raised on a window that is
        ' already closing.
        mIsClosing = True
        TimerDemo.Stop()
        TimerLicenseCheck.Stop()
        TimerExpiration.Stop()
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        ' The screen drawing surface is released here; the print objects are released on Disposed.
        FtInDrawGraphix.Dispose()
    End Sub

    Private Sub Form1_Disposed(ByVal sender As Object, ByVal e As EventArgs)
        pd.Dispose()
        pageSetup.Dispose()
        printerSetup.Dispose()
        printPreview.Dispose()
    End Sub

    Private Sub Frm1_MenuFileExit(ByVal sender As Object, ByVal e As EventArgs)
        Close()
    End Sub

#End Region

#Region "Roof type"

    ''' <summary>
    ''' Every roof-type button: the button's place in the toolbar order gives the roof type.
    ''' </summary>
    Private Sub Frm1_ToolStripGable_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The buttons must be listed in RoofTypes order. A sender not in the list gives -1, which
        ' SwitchRoof ignores.
        Dim buttons = {ToolStripGable, ToolStripShed, ToolStripSaltbox, ToolStripHip, ToolStripValley, _
                       ToolStripBlindValley, ToolStripPolygon, ToolStripGambrel, ToolStripBay}
        SwitchRoof(Array.IndexOf(buttons, sender))
    End Sub

    ''' <summary>
    ''' A roof type chosen in the combo. Mono raises SelectionChangeCommitted only for a pick with
    ''' the mouse, so a choice made with the keys is taken when the key comes up or the list closes.
    ''' </summary>
    Private Sub ComboBoxRoofType_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs)
        ' Nothing happens while the combo still shows the current roof's type. So a KeyUp that
        ' moved nothing, or the second event of a single pick, does not rebuild the roof.
        If ComboBoxRoofType.SelectedIndex <> Array.IndexOf(RoofTypes, mRoof.GetType()) Then SwitchRoof(ComboBoxRoofType.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The wheel does not change the roof type. Mono's combo steps its selection before this
    ''' handler runs and ignores Handled, so the roof's type is put back.
    ''' </summary>
    Private Sub ComboBoxRoofType_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Where the wheel event carries HandledMouseEventArgs, Handled is set; in any case the
        ' next line restores the selection.
        Dim handled = TryCast(e, HandledMouseEventArgs)
        If handled IsNot Nothing Then handled.Handled = True
        ComboBoxRoofType.SelectedIndex = Array.IndexOf(RoofTypes, mRoof.GetType())
    End Sub

    ''' <summary>
    ''' Starts a roof of the given type with that type's defaults in the window's units and the
    ''' inputs all roofs share, shows its inputs, calculates and draws it.
    ''' </summary>
    Private Sub SwitchRoof(ByVal index As Integer)
        ' -1 comes from a sender that is not one of the roof-type buttons.
        If index < 0 Then Exit Sub
        ' The new roof keeps its own defaults for every type-specific input; ReadBaseInputs
        ' overwrites only what all roofs share.
        Dim roof = CType(Activator.CreateInstance(RoofTypes(index)), Roof_Library.RoofBase)
        ' The defaults are converted before ReadBaseInputs, so the roof's own values are already
        ' in the window's units when the shared boxes are read over them.
        roof.ConvertUnits(If(MenuUnitsMetric.Checked, Roof_Library.RoofBase.Unit.Metric, Roof_Library.RoofBase.Unit.Imperial))
        ' An unreadable shared input, such as a degree slope that is not a number, is reported and
        ' leaves that input at the type's default. The switch still goes on.
        Try
            ReadBaseInputs(roof)
        Catch ex As ArgumentException
            ToolStripStatusLabel1.Text = ex.Message
        End Try
        ' FillInputs selects the new type in ComboBoxRoofType, and CalculateRoof reads that
        ' selection to know which type to build.
        FillInputs(roof)
        CalculateRoof()
    End Sub

#End Region

#Region "Inputs"

    Private Sub FtInText_Leave(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub FtInTextWidth_Leave(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub FtInCombo_Leave(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub FtInCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    ''' <summary>
    ''' A rise typed without a run is taken over the usual run of 12.
    ''' </summary>
    Private Sub FtInComboSlope_LeftLeave(ByVal sender As Object, ByVal e As EventArgs)
        Dim combo = DirectCast(sender, SYVEZA.FtInComboBox)
        ' Example: a rise of 6 with an empty run becomes 6/12.
        If combo.RightValue <= 0 Then combo.RightValue = 12
        CalculateRoof()
    End Sub

    Private Sub FtInTextOverhang_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Overhangs step one inch or 25 mm per wheel notch.
        StepBox(sender, e, 1, 25)
    End Sub

    Private Sub FtInTextHeight_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs)
        StepBox(sender, e, 1, 25)
    End Sub

    Private Sub FtInTextWidth_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Widths step a foot (12 inches) or 300 mm per notch.
        StepBox(sender, e, 12, 300)
    End Sub

    Private Sub FtInTextLastCommon_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs)
        StepBox(sender, e, 1, 25)
    End Sub

    Private Sub FtInTextLastCommonMinor_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs)
        StepBox(sender, e, 1, 25)
    End Sub

    ''' <summary>
    ''' Steps a length box by one notch of the wheel (inches or millimetres by the units) and
    ''' recalculates.
    ''' </summary>
    Private Sub StepBox(ByVal sender As Object, ByVal e As MouseEventArgs, ByVal inches As Single, ByVal millimeters As Single)
        Dim box = DirectCast(sender, SYVEZA.FtInTextBox)
        ' Math.Sign makes each wheel event exactly one step whatever its Delta, and the value
        ' never goes below 0. Example: a metric width of 3600 with a notch down gives 3600 - 300 =
        ' 3300. An imperial overhang of 0.5 with a notch down gives 0, not -0.5.
        box.Value = Math.Max(0, box.Value + Math.Sign(e.Delta) * If(MenuUnitsMetric.Checked, millimeters, inches))
        CalculateRoof()
    End Sub

    Private Sub FtInTextLastCommon_Leave(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub FtInTextLastCommonMinor_Leave(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    ''' <summary>
    ''' Heel and seat: one is given, the other follows from it.
    ''' </summary>
    Private Sub CheckBoxHeel_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Setting the partner box raises its CheckedChanged, which writes this box's current value
        ' back. That changes nothing, so no further event fires and the pair settles. Example:
        ' checking Heel unchecks Seat, and Seat's handler sets Heel to True again without an
        ' event. CalculateRoof runs once from each handler.
        CheckBoxSeat.Checked = Not CheckBoxHeel.Checked
        CalculateRoof()
    End Sub

    Private Sub CheckBoxSeat_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        CheckBoxHeel.Checked = Not CheckBoxSeat.Checked
        CalculateRoof()
    End Sub

    Private Sub CheckBoxRearHeel_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The same pairing for the rear side of a saltbox.
        CheckBoxRearSeat.Checked = Not CheckBoxRearHeel.Checked
        CalculateRoof()
    End Sub

    Private Sub CheckBoxRearSeat_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        CheckBoxRearHeel.Checked = Not CheckBoxRearSeat.Checked
        CalculateRoof()
    End Sub

    Private Sub CheckBoxKneewall_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' The setback box can be edited only while a knee wall is on, but its value is read either
        ' way.
        FtInTextKneewall.Enabled = CheckBoxKneewall.Checked
        CalculateRoof()
    End Sub

    Private Sub CheckBoxRearKneewall_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        FtInTextRearKneewall.Enabled = CheckBoxRearKneewall.Checked
        CalculateRoof()
    End Sub

    ''' <summary>
    ''' Saltbox rear span and rear slope: one is given, the other follows from it. For the other
    ''' roofs the alternate slope box stands alone.
    ''' </summary>
    Private Sub CheckBoxAltWidth_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        CheckBoxAltSlope.Checked = Not CheckBoxAltWidth.Checked
        CalculateRoof()
    End Sub

    Private Sub CheckBoxAltSlope_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Index 2 is Saltbox in RoofTypes. For hip, valley and gambrel the alternate slope check
        ' is a plain on/off and does not flip the width box.
        If ComboBoxRoofType.SelectedIndex = 2 Then CheckBoxAltWidth.Checked = Not CheckBoxAltSlope.Checked
        CalculateRoof()
    End Sub

    Private Sub CheckBoxSlope_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' For gambrel roofs this box is read as UpperSlopeLocked. It has no partner box to flip.
        CalculateRoof()
    End Sub

    ''' <summary>
    ''' Gambrel upper and lower height: one is given, the other follows from it.
    ''' </summary>
    Private Sub CheckBoxUpperHeight_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        CheckBoxLowerHeight.Checked = Not CheckBoxUpperHeight.Checked
        CalculateRoof()
    End Sub

    Private Sub CheckBoxLowerHeight_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        CheckBoxUpperHeight.Checked = Not CheckBoxLowerHeight.Checked
        CalculateRoof()
    End Sub

    Private Sub ComboBoxOverhangsEqual_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub ComboBoxJointType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub ComboBoxHipCorrection_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub ComboBoxFasciaType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub ComboBoxGambrelType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub ComboBoxNumberOfSides_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub Frm1_ComboBoxSpacing1SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub CheckBoxOCFromRidge_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub CheckBoxOCFromIntersect_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub CheckBoxIncludeOverhang_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub ComboBoxSlope_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    Private Sub ComboBoxSlope_Leave(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    ''' <summary>
    ''' Both degree combos are drawn by the owner: each item's text on the item's background.
    ''' </summary>
    Private Sub ComboBoxSlope_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs)
        ' DrawBackground paints the highlight for a selected item, and e.ForeColor is the matching
        ' text colour, so the text stays readable on it.
        e.DrawBackground()
        ' Index is -1 when the edit part is drawn with nothing selected; then only the background
        ' and focus are drawn.
        If e.Index >= 0 Then
            ' The items hold plain numbers such as "45". The degree sign is added only on screen,
            ' and ReadSlope trims it from typed text.
            TextRenderer.DrawText(e.Graphics, DirectCast(sender, ComboBox).Items(e.Index).ToString() & "°", e.Font, e.Bounds, e.ForeColor, TextFormatFlags.VerticalCenter)
        End If
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Nothing to do: the window never gives the combo a region of its own.
    ''' </summary>
    Private Sub ComboBoxSlope_RegionChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub ComboBoxBayAngle_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        CalculateRoof()
    End Sub

    ''' <summary>
    ''' A picked angle is the new angle even before the box's text follows it.
    ''' </summary>
    Private Sub ComboBoxBayAngle_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs)
        ' Val reads the leading number of the item text, so "22.5" gives 22.5.
        mBayAngle = CSng(Val(ComboBoxBayAngle.SelectedItem))
    End Sub

    ''' <summary>
    ''' Typed text that is not a number is refused: the box goes back to the last angle.
    ''' </summary>
    Private Sub ComboBoxBayAngle_TextUpdate(ByVal sender As Object, ByVal e As EventArgs)
        Dim angle As Single
        ' Empty text is allowed while typing, so the user can clear the box before entering a new
        ' angle; Leave puts the last angle back if the box stays empty. Example: with 45 stored,
        ' typing "4x" turns the box back to "45".
        If ComboBoxBayAngle.Text <> "" AndAlso Not Single.TryParse(ComboBoxBayAngle.Text, angle) Then
            ComboBoxBayAngle.Text = mBayAngle.ToString()
            ' Puts the caret after the restored text, so typing continues at the end.
            ComboBoxBayAngle.SelectionStart = ComboBoxBayAngle.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' Keeps the last number the box held.
    ''' </summary>
    Private Sub ComboBoxBayAngle_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim angle As Single
        ' Text that is not a number, including an empty box, leaves mBayAngle unchanged.
        If Single.TryParse(ComboBoxBayAngle.Text, angle) Then mBayAngle = angle
    End Sub

    Private Sub ComboBoxBayAngle_Leave(ByVal sender As Object, ByVal e As EventArgs)
        ' Rewrites the box from the stored number, so an empty or half-typed entry shows the angle
        ' actually used. ReadRoofInputs reads mBayAngle, not the box.
        ComboBoxBayAngle.Text = mBayAngle.ToString()
        CalculateRoof()
    End Sub

#End Region

#Region "Roof and inputs"

    ''' <summary>
    ''' Reads the inputs into a new roof of the chosen type and calculates it. It becomes the
    ''' current roof, its results go back into the boxes and the visible tab is redrawn. An input
    ''' error goes to the status bar and the last good roof stays.
    ''' </summary>
    Private Sub CalculateRoof()
        ' mFilling blocks the calls raised while FillInputs writes the boxes, including the
        ' FillInputs this method makes itself. A type index of -1 means no type is selected yet.
        If mFilling OrElse ComboBoxRoofType.SelectedIndex < 0 Then Exit Sub
        ' A fresh roof each time, so no value from an earlier calculation survives unless a box
        ' still holds it.
        Dim roof = CType(Activator.CreateInstance(RoofTypes(ComboBoxRoofType.SelectedIndex)), Roof_Library.RoofBase)
        Try
            ReadBaseInputs(roof)
            ReadRoofInputs(roof)
            roof.Calculate()
        Catch ex As ArgumentException
            ToolStripStatusLabel1.Text = ex.Message
            Exit Sub
        End Try
        ' The current roof is replaced only after Calculate succeeds.
        mRoof = roof
        ToolStripStatusLabel1.Text = mRoof.Members.Count & " members"
        ' Writing back shows the values the roof derived, such as whichever of heel or seat was
        ' not locked.
        FillInputs(mRoof)
        ' ShowTabs runs before drawing, so the tab names and tab count match the new members.
        ShowTabs()
        DrawVisibleTab()
    End Sub

    ''' <summary>
    ''' Reads the inputs every roof has.
    ''' </summary>
    Private Sub ReadBaseInputs(ByVal roof As Roof_Library.RoofBase)
        With roof
            ' Units come from the menu check, which SetLengthUnits keeps in step with the boxes'
            ' base units.
            .Units = If(MenuUnitsMetric.Checked, Roof_Library.RoofBase.Unit.Metric, Roof_Library.RoofBase.Unit.Imperial)
            .Width = FtInTextWidth.Value
            .Slope = ReadSlope(FtInComboSlope, ComboBoxSlope)
            .Overhang = FtInTextOverhang.Value
            .HeelLocked = CheckBoxHeel.Checked
            .Heel = FtInTextHeel.Value
            .SeatLocked = CheckBoxSeat.Checked
            .Seat = FtInTextSeat.Value
            .KneeWall = CheckBoxKneewall.Checked
            .KneewallSetback = FtInTextKneewall.Value
            ' Math.Max turns an unselected combo's -1 into index 0, the first enum value.
            .FasciaType = CType(Math.Max(0, ComboBoxFasciaType.SelectedIndex), Roof_Library.FasciaCut)
            .FasciaBoard = ReadLumber(FtInComboFascia)
            .RidgeBoard = ReadLumber(FtInComboRidge)
            .CommonRafter.Lumber = ReadLumber(FtInComboCommon)
            ' With an empty spacing list or no selection, the roof keeps its default spacing.
            If ComboBoxSpacing1.SelectedItem IsNot Nothing Then .Spacing = CSng(DirectCast(ComboBoxSpacing1.SelectedItem, ListItem).Value)
            ' A last common of 0 means where that side's commons end.
            .LastCommon = If(FtInTextLastCommon.Enabled AndAlso FtInTextLastCommon.Value > 0, FtInTextLastCommon.Value, New Single?)
            ' The minor last common follows the same rule. Both are Nothing while their box is
            ' disabled, whatever the box holds.
            .LastCommonMinor = If(FtInTextLastCommonMinor.Enabled AndAlso FtInTextLastCommonMinor.Value > 0, FtInTextLastCommonMinor.Value, New Single?)
            .OCFromRidge = CheckBoxOCFromRidge.Checked
            .OCFromIntersect = CheckBoxOCFromIntersect.Checked
            .IncludeOverhang = CheckBoxIncludeOverhang.Checked
        End With
    End Sub

    ''' <summary>
    ''' Reads the inputs of the roof's own type, the alternate boxes by what they mean for it.
    ''' </summary>
    Private Sub ReadRoofInputs(ByVal roof As Roof_Library.RoofBase)
        ' Each branch reads only the boxes ShowInputRows shows for that type. The same alternate
        ' boxes mean rear span, minor span or projection depending on the branch.
        If TypeOf roof Is Roof_Library.ShedRoof Then
            DirectCast(roof, Roof_Library.ShedRoof).Ledger = ReadLumber(FtInComboLedger)
        ElseIf TypeOf roof Is Roof_Library.SaltboxRoof Then
            ' Saltbox reads the whole rear side. The rear rafter takes the common rafter's lumber.
            With DirectCast(roof, Roof_Library.SaltboxRoof)
                .AltWidthLocked = CheckBoxAltWidth.Checked
                .RearSpan = FtInTextAltWidth.Value
                .RearSlope = ReadSlope(FtInComboAltSlope, ComboBoxAltSlope)
                ' Index 0 is the "Yes" item.
                .MakeOverhangsEqual = ComboBoxOverhangsEqual.SelectedIndex = 0
                .RearOverhang = FtInTextAltOverhang.Value
                .RearHeelLocked = CheckBoxRearHeel.Checked
                .RearHeel = FtInTextRearHeel.Value
                .RearSeatLocked = CheckBoxRearSeat.Checked
                .RearSeat = FtInTextRearSeat.Value
                .RearKneeWall = CheckBoxRearKneewall.Checked
                .RearKneewallSetback = FtInTextRearKneewall.Value
                .RearFasciaBoard = ReadLumber(FtInComboAltFascia)
                .RearRafter.Lumber = ReadLumber(FtInComboCommon)
            End With
        ElseIf TypeOf roof Is Roof_Library.HipRoof Then
            With DirectCast(roof, Roof_Library.HipRoof)
                ' HipEndSlope is Nothing while the box is unchecked; FillRoofInputs then shows the
                ' main slope in the alternate boxes.
                .HipEndSlope = If(CheckBoxAltSlope.Checked, ReadSlope(FtInComboAltSlope, ComboBoxAltSlope), Nothing)
                .Correction = CType(Math.Max(0, ComboBoxHipCorrection.SelectedIndex), Roof_Library.HipRoof.HipCorrection)
                .HipRafter.Lumber = ReadLumber(FtInComboHipVal)
            End With
        ElseIf TypeOf roof Is Roof_Library.ValleyRoof Then
            With DirectCast(roof, Roof_Library.ValleyRoof)
                ' The minor span comes from the alternate width box. AltSlope is Nothing unless
                ' its box is checked.
                .MinorWidth = FtInTextAltWidth.Value
                .AltSlope = If(CheckBoxAltSlope.Checked, ReadSlope(FtInComboAltSlope, ComboBoxAltSlope), Nothing)
                .LongValleyRafter.Lumber = ReadLumber(FtInComboHipVal)
            End With
        ElseIf TypeOf roof Is Roof_Library.BlindValleyRoof Then
            With DirectCast(roof, Roof_Library.BlindValleyRoof)
                ' Blind valley always reads the alternate slope, labelled Main Roof Slope, with no
                ' check box.
                .UnderRoofSlope = ReadSlope(FtInComboAltSlope, ComboBoxAltSlope)
                .BlindValleyPlate.Lumber = ReadLumber(FtInComboHipVal)
            End With
        ElseIf TypeOf roof Is Roof_Library.PolygonRoof Then
            With DirectCast(roof, Roof_Library.PolygonRoof)
                ' Index 0 is 3 sides; see the list filled in Form1_Load.
                .NumberOfSides = ComboBoxNumberOfSides.SelectedIndex + 3
                .PolygonHipRafter.Lumber = ReadLumber(FtInComboHipVal)
            End With
        ElseIf TypeOf roof Is Roof_Library.BayRoof Then
            With DirectCast(roof, Roof_Library.BayRoof)
                .Projection = FtInTextAltWidth.Value
                ' Reads the stored number, not the box text, which may hold partly typed input.
                .BayAngle = mBayAngle
                .Ledger = ReadLumber(FtInComboLedger)
                .BayHipRafter.Lumber = ReadLumber(FtInComboHipVal)
            End With
        ElseIf TypeOf roof Is Roof_Library.GambrelRoof Then
            With DirectCast(roof, Roof_Library.GambrelRoof)
                .Style = CType(Math.Max(0, ComboBoxGambrelType.SelectedIndex), Roof_Library.GambrelRoof.GambrelType)
                .JointType = CType(Math.Max(0, ComboBoxJointType.SelectedIndex), Roof_Library.GambrelRoof.GambrelJointType)
                ' For a gambrel the main slope box is the upper slope. CheckBoxSlope and
                ' CheckBoxAltSlope lock the upper and lower slopes independently. Only the lower
                ' height check is read, since the upper one is always its opposite.
                .UpperSlopeLocked = CheckBoxSlope.Checked
                .LowerSlope = ReadSlope(FtInComboAltSlope, ComboBoxAltSlope)
                .LowerSlopeLocked = CheckBoxAltSlope.Checked
                .UpperHeight = FtInTextUpperHeight.Value
                .LowerHeight = FtInTextLowerHeight.Value
                .LowerHeightLocked = CheckBoxLowerHeight.Checked
                .Purlin = ReadLumber(FtInComboLedger)
                ' Both gambrel rafters take the common lumber.
                .LowerRafter.Lumber = ReadLumber(FtInComboCommon)
                .UpperRafter.Lumber = ReadLumber(FtInComboCommon)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Fills the inputs from a roof and shows the rows and layout controls its type uses.
    ''' </summary>
    Private Sub FillInputs(ByVal roof As Roof_Library.RoofBase)
        ' Set for the whole fill and cleared in Finally, so an exception part-way through cannot
        ' leave recalculation blocked.
        mFilling = True
        Try
            ' The type is selected first because ShowInputRows reads
            ' ComboBoxRoofType.SelectedIndex to show this type's rows.
            ComboBoxRoofType.SelectedIndex = Array.IndexOf(RoofTypes, roof.GetType())
            ShowInputRows()
            With roof
                FtInTextWidth.Value = .Width
                FillSlope(.Slope, FtInComboSlope, ComboBoxSlope)
                FtInTextOverhang.Value = .Overhang
                CheckBoxHeel.Checked = .HeelLocked
                FtInTextHeel.Value = .Heel
                ' The heel and seat checks and their enabled states are all set from HeelLocked
                ' alone, so the pair is always opposite after a fill.
                CheckBoxSeat.Checked = Not .HeelLocked
                FtInTextSeat.Value = .Seat
                FtInTextHeel.Enabled = .HeelLocked
                FtInTextSeat.Enabled = Not .HeelLocked
                CheckBoxKneewall.Checked = .KneeWall
                FtInTextKneewall.Value = .KneewallSetback
                FtInTextKneewall.Enabled = .KneeWall
                ' The enum value is used as the list index.
                ComboBoxFasciaType.SelectedIndex = .FasciaType
                FillLumber(.FasciaBoard, FtInComboFascia)
                FillLumber(.RidgeBoard, FtInComboRidge)
                FillLumber(.CommonRafter.Lumber, FtInComboCommon)
                ' Picks the list item nearest to the roof's spacing, so a spacing not in the list
                ' still selects something. Example: 406.4 against 300, 400 and 600 mm gives
                ' differences of 106.4, 6.4 and 193.6, so 400 mm is chosen. An empty list gives
                ' Nothing.
                ComboBoxSpacing1.SelectedItem = ComboBoxSpacing1.Items.OfType(Of ListItem).OrderBy(Function(i) Math.Abs(CSng(i.Value) - .Spacing)).FirstOrDefault()
                ' A roof with no last common shows 0, which ReadBaseInputs reads back as no last
                ' common.
                FtInTextLastCommon.Value = .LastCommon.GetValueOrDefault()
                FtInTextLastCommonMinor.Value = .LastCommonMinor.GetValueOrDefault()
                CheckBoxOCFromRidge.Checked = .OCFromRidge
                CheckBoxOCFromIntersect.Checked = .OCFromIntersect
                CheckBoxIncludeOverhang.Checked = .IncludeOverhang
                ' Valley types lay out from the intersect and the others from the ridge. This
                ' matches the check box ShowInputRows shows for each type.
                FtInTextLastCommon.Enabled = If(TypeOf roof Is Roof_Library.ValleyRoof OrElse TypeOf roof Is Roof_Library.BlindValleyRoof, .OCFromIntersect, .OCFromRidge)
                FtInTextLastCommonMinor.Enabled = FtInTextLastCommon.Enabled
            End With
            FillRoofInputs(roof)
            ' Set after the spacing item is chosen, so the label names the selected spacing.
            LabelSpacing.Text = "Spacing " & ComboBoxSpacing1.Text
        Finally
            mFilling = False
        End Try
    End Sub

    ''' <summary>
    ''' Fills the inputs of the roof's own type.
    ''' </summary>
    Private Sub FillRoofInputs(ByVal roof As Roof_Library.RoofBase)
        ' Mirrors ReadRoofInputs branch for branch.
        If TypeOf roof Is Roof_Library.ShedRoof Then
            FillLumber(DirectCast(roof, Roof_Library.ShedRoof).Ledger, FtInComboLedger)
        ElseIf TypeOf roof Is Roof_Library.SaltboxRoof Then
            With DirectCast(roof, Roof_Library.SaltboxRoof)
                ' The rear span and rear slope checks are set as opposites from AltWidthLocked.
                CheckBoxAltWidth.Checked = .AltWidthLocked
                CheckBoxAltSlope.Checked = Not .AltWidthLocked
                FtInTextAltWidth.Value = .RearSpan
                FillSlope(.RearSlope, FtInComboAltSlope, ComboBoxAltSlope)
                FillOverhangs(.MakeOverhangsEqual, .RearOverhang)
                CheckBoxRearHeel.Checked = .RearHeelLocked
                FtInTextRearHeel.Value = .RearHeel
                FtInTextRearHeel.Enabled = .RearHeelLocked
                CheckBoxRearSeat.Checked = Not .RearHeelLocked
                FtInTextRearSeat.Value = .RearSeat
                FtInTextRearSeat.Enabled = Not .RearHeelLocked
                CheckBoxRearKneewall.Checked = .RearKneeWall
                FtInTextRearKneewall.Value = .RearKneewallSetback
                FtInTextRearKneewall.Enabled = .RearKneeWall
                FillLumber(.RearFasciaBoard, FtInComboAltFascia)
            End With
        ElseIf TypeOf roof Is Roof_Library.HipRoof Then
            With DirectCast(roof, Roof_Library.HipRoof)
                ' When the roof has no hip end slope, the alternate boxes show the main slope, so
                ' checking the box starts from the current slope.
                CheckBoxAltSlope.Checked = .HipEndSlope IsNot Nothing
                FillSlope(If(.HipEndSlope, .Slope), FtInComboAltSlope, ComboBoxAltSlope)
                ComboBoxHipCorrection.SelectedIndex = .Correction
                FillLumber(.HipRafter.Lumber, FtInComboHipVal)
            End With
        ElseIf TypeOf roof Is Roof_Library.ValleyRoof Then
            With DirectCast(roof, Roof_Library.ValleyRoof)
                FtInTextAltWidth.Value = .MinorWidth
                CheckBoxAltSlope.Checked = .AltSlope IsNot Nothing
                ' The same rule as for hip ends: with no alternate slope, the minor slope boxes
                ' show the main slope.
                FillSlope(If(.AltSlope, .Slope), FtInComboAltSlope, ComboBoxAltSlope)
                FillLumber(.LongValleyRafter.Lumber, FtInComboHipVal)
            End With
        ElseIf TypeOf roof Is Roof_Library.BlindValleyRoof Then
            With DirectCast(roof, Roof_Library.BlindValleyRoof)
                FillSlope(.UnderRoofSlope, FtInComboAltSlope, ComboBoxAltSlope)
                FillLumber(.BlindValleyPlate.Lumber, FtInComboHipVal)
            End With
        ElseIf TypeOf roof Is Roof_Library.PolygonRoof Then
            With DirectCast(roof, Roof_Library.PolygonRoof)
                ' The inverse of the +3 in ReadRoofInputs.
                ComboBoxNumberOfSides.SelectedIndex = .NumberOfSides - 3
                FillLumber(.PolygonHipRafter.Lumber, FtInComboHipVal)
            End With
        ElseIf TypeOf roof Is Roof_Library.BayRoof Then
            With DirectCast(roof, Roof_Library.BayRoof)
                FtInTextAltWidth.Value = .Projection
                ' mBayAngle is set before the box text, so the box's TextChanged finds the same
                ' number.
                mBayAngle = .BayAngle
                ComboBoxBayAngle.Text = .BayAngle.ToString()
                FillLumber(.Ledger, FtInComboLedger)
                FillLumber(.BayHipRafter.Lumber, FtInComboHipVal)
            End With
        ElseIf TypeOf roof Is Roof_Library.GambrelRoof Then
            With DirectCast(roof, Roof_Library.GambrelRoof)
                ComboBoxGambrelType.SelectedIndex = .Style
                ComboBoxJointType.SelectedIndex = .JointType
                CheckBoxSlope.Checked = .UpperSlopeLocked
                FillSlope(.LowerSlope, FtInComboAltSlope, ComboBoxAltSlope)
                CheckBoxAltSlope.Checked = .LowerSlopeLocked
                FtInTextUpperHeight.Value = .UpperHeight
                FtInTextLowerHeight.Value = .LowerHeight
                ' The lower and upper height checks are set as opposites.
                CheckBoxLowerHeight.Checked = .LowerHeightLocked
                CheckBoxUpperHeight.Checked = Not .LowerHeightLocked
                ' The purlin shares the ledger combo, which ShowInputRows relabels Purlin.
                FillLumber(.Purlin, FtInComboLedger)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Equal overhangs copies the overhang to the alternate overhang and locks that box.
    ''' </summary>
    Private Sub FillOverhangs(ByVal equal As Boolean, ByVal altOverhang As Single)
        ' Index 0 is Yes. With equal overhangs, the rear box shows the main overhang value, which
        ' FillInputs has already written, and cannot be edited.
        ComboBoxOverhangsEqual.SelectedIndex = If(equal, 0, 1)
        FtInTextAltOverhang.Value = If(equal, FtInTextOverhang.Value, altOverhang)
        FtInTextAltOverhang.Enabled = Not equal
    End Sub

    ''' <summary>
    ''' Shows the input rows the chosen roof type uses, with what its alternate boxes mean, and the
    ''' jack layout controls of a roof with jacks.
    ''' </summary>
    Private Sub ShowInputRows()
        ' Every optional row, named by its label. Any row not in used is hidden, so a row added to
        ' the table must be listed here to be hidden for the other types.
        Dim rows As Control() = {LabelNumberOfSides, LabelGambrelType, LabelJointType, LabelBayAngle, LabelAltWidth, LabelAltSlope, _
            LabelUpperHeight, LabelLowerHeight, LabelOverhangsEqual, LabelAltOverhang, LabelRearHeel, LabelRearSeat, LabelRearKneewall, _
            LabelHipCorrection, LabelSpacing1, LabelHipVal, LabelRidge, LabelLedger, LabelAltFascia}
        Dim used As Control() = {}
        ' Labels that some types rename are reset to their usual text first, so no name from the
        ' previous type lingers.
        LabelWidth.Text = "Building Width"
        LabelLedger.Text = "Ledger"
        ' The case numbers follow RoofTypes order.
        Select Case ComboBoxRoofType.SelectedIndex
            Case 0 ' Gable
                used = {LabelRidge}
            Case 1 ' Shed
                used = {LabelLedger}
            Case 2 ' Saltbox
                used = {LabelAltWidth, LabelAltSlope, LabelOverhangsEqual, LabelAltOverhang, LabelRearHeel, LabelRearSeat, LabelRearKneewall, LabelRidge, LabelAltFascia}
                ' An empty label text goes only to rows that are hidden for this type.
                SetAltLabels("Rear Span", "Rear Slope", "Rear Overhang", "", "Rear Fascia")
            Case 3 ' Hip
                used = {LabelAltSlope, LabelHipCorrection, LabelSpacing1, LabelHipVal, LabelRidge}
                SetAltLabels("", "Hip End Slope", "", "Hip", "")
            Case 4 ' Valley
                used = {LabelAltWidth, LabelAltSlope, LabelSpacing1, LabelHipVal, LabelRidge}
                SetAltLabels("Minor Span", "Minor Slope", "", "Valley", "")
            Case 5 ' Blind Valley
                used = {LabelAltSlope, LabelSpacing1, LabelHipVal, LabelRidge}
                SetAltLabels("", "Main Roof Slope", "", "Plate", "")
                LabelWidth.Text = "Minor Span"
            Case 6 ' Polygon
                used = {LabelNumberOfSides, LabelSpacing1, LabelHipVal}
                SetAltLabels("", "", "", "Hip", "")
                LabelWidth.Text = "Inner Diameter"
            Case 7 ' Gambrel
                used = {LabelGambrelType, LabelJointType, LabelAltSlope, LabelUpperHeight, LabelLowerHeight, LabelRidge, LabelLedger}
                SetAltLabels("", "Lower Slope", "", "", "")
                LabelLedger.Text = "Purlin"
            Case 8 ' Bay
                used = {LabelBayAngle, LabelAltWidth, LabelHipVal, LabelLedger}
                SetAltLabels("Projection", "", "", "Hip", "")
                LabelWidth.Text = "Front Wall"
        End Select
        ' ShowRow hides or shows each label together with its whole table row.
        For Each label In rows
            ShowRow(label, used.Contains(label))
        Next
        ' The alternate width check exists only for saltbox and the main slope check only for
        ' gambrel. Blind valley shows its alternate slope without a check box.
        CheckBoxAltWidth.Visible = ComboBoxRoofType.SelectedIndex = 2
        CheckBoxSlope.Visible = ComboBoxRoofType.SelectedIndex = 7
        CheckBoxAltSlope.Visible = used.Contains(LabelAltSlope) AndAlso ComboBoxRoofType.SelectedIndex <> 5

        ' The jack layout: from the ridge for hip and polygon, from the intersect for the valleys.
        Dim fromRidge = {3, 6}.Contains(ComboBoxRoofType.SelectedIndex)
        Dim fromIntersect = {4, 5}.Contains(ComboBoxRoofType.SelectedIndex)
        ' The whole layout strip is hidden for gable, shed, saltbox, gambrel and bay.
        ToolStripLayout.Visible = fromRidge OrElse fromIntersect
        For Each host In ToolStripLayout.Items.OfType(Of ToolStripControlHost)()
            If host.Control Is CheckBoxOCFromRidge Then host.Visible = fromRidge
            If host.Control Is CheckBoxOCFromIntersect Then host.Visible = fromIntersect
            ' The minor last common applies only to hip (index 3) and valley (index 4).
            If host.Control Is FtInTextLastCommonMinor Then host.Visible = {3, 4}.Contains(ComboBoxRoofType.SelectedIndex)
        Next
        LabelLastCommonMinor.Visible = {3, 4}.Contains(ComboBoxRoofType.SelectedIndex)
        ToolStripSeparatorLastCommonMinor.Visible = LabelLastCommonMinor.Visible
    End Sub

    ''' <summary>
    ''' The argument order is alternate width, alternate slope, alternate overhang, hip/valley
    ''' lumber, alternate fascia.
    ''' </summary>
    Private Sub SetAltLabels(ByVal altWidth As String, ByVal altSlope As String, ByVal altOverhang As String, ByVal hipVal As String, ByVal altFascia As String)
        LabelAltWidth.Text = altWidth
        LabelAltSlope.Text = altSlope
        LabelAltOverhang.Text = altOverhang
        LabelHipVal.Text = hipVal
        LabelAltFascia.Text = altFascia
    End Sub

    ''' <summary>
    ''' A slope from the rise and run boxes, the rise as its box shows it (to 1/16), or from the
    ''' degrees box when slopes are in degrees.
    ''' </summary>
    Private Function ReadSlope(ByVal riseRun As SYVEZA.FtInComboBox, ByVal degrees As ComboBox) As Roof_Library.Slope
        ' Example: a rise of 6.53 becomes 104.48 sixteenths, rounded to 104, which is 6.5. The run
        ' is taken as it stands.
        If Not MenuUnitsDegrees.Checked Then Return New Roof_Library.Slope(CSng(Math.Round(riseRun.LeftValue * 16) / 16), riseRun.RightValue)
        Dim angle As Single
        ' This ArgumentException is the error that CalculateRoof and SwitchRoof report in the
        ' status bar.
        If Not Single.TryParse(degrees.Text.TrimEnd("°"c), angle) Then Throw New ArgumentException("The slope """ & degrees.Text & """ is not a number of degrees.")
        Return New Roof_Library.Slope() With {.Mode = Roof_Library.Slope.SlopeMode.Degrees, .Degrees = angle}
    End Function

    Private Sub FillSlope(ByVal slope As Roof_Library.Slope, ByVal riseRun As SYVEZA.FtInComboBox, ByVal degrees As ComboBox)
        ' Both forms of the slope are filled whatever the mode, so switching between rise-over-run
        ' and degrees shows the same slope. Degrees show at most two decimals.
        riseRun.LeftValue = slope.Rise
        riseRun.RightValue = slope.Run
        degrees.Text = slope.Degrees.ToString("0.##")
    End Sub

    ''' <summary>
    ''' A board from the thickness and depth boxes, named by the list item they match to within what
    ''' the boxes show (a whole millimetre, or 1/16 inch): a 2x8 converted to 38.1x184.15 is 38x184.
    ''' </summary>
    Private Function ReadLumber(ByVal combo As SYVEZA.FtInComboBox) As Roof_Library.Lumber
        ' The tolerance is half of what the boxes show: 0.5 mm with whole millimetres, 1/32 inch
        ' with sixteenths.
        Dim near = If(MenuUnitsMetric.Checked, 0.5F, 1 / 32.0F)
        For Each item As SYVEZA.FtInListItem In combo.Items
            ' The first item within the tolerance on both thickness and depth wins, and the board
            ' takes the item's exact sizes. Example: 38.1 x 184.15 is 0.1 and 0.15 from the 38x184
            ' item, both under 0.5, so it becomes 38x184 with sizes 38 and 184.
            If Math.Abs(item.LeftValue - combo.LeftValue) < near AndAlso Math.Abs(item.RightValue - combo.RightValue) < near Then Return New Roof_Library.Lumber(item.Text, item.LeftValue, item.RightValue)
        Next
        ' A size that matches no item is kept as typed and named from its numbers; for example,
        ' 1.6 x 7 gives "1.6x7".
        Return New Roof_Library.Lumber(combo.LeftValue.ToString("0.##") & "x" & combo.RightValue.ToString("0.##"), combo.LeftValue, combo.RightValue)
    End Function

    Private Sub FillLumber(ByVal board As Roof_Library.Lumber, ByVal combo As SYVEZA.FtInComboBox)
        ' A roof without this board leaves the combo as it was.
        If board Is Nothing Then Exit Sub
        combo.LeftValue = board.Thickness
        combo.RightValue = board.Depth
    End Sub

    ''' <summary>
    ''' Shows or hides a row of the input table: the label and every control in its row.
    ''' </summary>
    Private Sub ShowRow(ByVal label As Control, ByVal visible As Boolean)
        ' The label's parent must be a TableLayoutPanel; DirectCast throws otherwise.
        Dim table = DirectCast(label.Parent, TableLayoutPanel)
        For Each c As Control In table.Controls
            ' Every control in the table is checked, so all controls in the label's row follow it.
            If table.GetRow(c) = table.GetRow(label) Then c.Visible = visible
        Next
    End Sub

#End Region

#Region "Tabs and drawing"

    Private Sub TabControl1_Resize1(ByVal sender As Object, ByVal e As EventArgs)
        DrawVisibleTab()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        DrawVisibleTab()
    End Sub

    ''' <summary>
    ''' Every picture box: only the one on the visible tab is drawn.
    ''' </summary>
    Private Sub PictureBox1_ClientSizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Resizes of a hidden tab's picture box are ignored; that tab is drawn when it is
        ' selected.
        If sender Is VisiblePictureBox() Then DrawVisibleTab()
    End Sub

    ''' <summary>
    ''' The design tab and one tab per member, named by the member.
    ''' </summary>
    Private Sub ShowTabs()
        ' DrawingTabs holds the design tab and eight member tabs, so only the first eight members
        ' get named tabs.
        Dim pages = DrawingTabs()
        For i = 1 To pages.Length - 1
            ' Tab i shows member i - 1.
            If i <= mRoof.Members.Count Then pages(i).Text = mRoof.Members(i - 1).Name
        Next
        TabControl1.ShowPages(mRoof.Members.Count + 1)
    End Sub

    Private Function DrawingTabs() As TabPage()
        ' Index 0 is the design and index i is member i - 1, in DrawTab, pd_BeginPrint and
        ' ExportDxf alike.
        Return {TabDesign, TabPage1, TabPage2, TabPage3, TabPage4, TabPage5, TabPage6, TabPage7, TabPage8}
    End Function

    Private Function VisiblePictureBox() As PictureBox
        If TabControl1.SelectedTab Is Nothing Then Return Nothing
        ' The first picture box on the selected tab, or Nothing if the tab has none.
        Return TabControl1.SelectedTab.Controls.OfType(Of PictureBox)().FirstOrDefault()
    End Function

    ''' <summary>
    ''' Draws the roof's design (tab 0) or member tab - 1 through g, set up with the settings'
    ''' colours (all black when printing with Print All Black) and the roof's units.
    ''' </summary>
    Private Sub DrawTab(ByVal g As SYVEZA.IFtInDraw, ByVal tab As Integer, ByVal printing As Boolean)
        ' Black is used only on printed pages, and only with Print All Black checked. The screen
        ' always uses the setting colours, and printed pages always get a white background.
        Dim black = printing AndAlso Settings.PrintAllAsBlack
        Dim metric = mRoof.Units = Roof_Library.RoofBase.Unit.Metric
        ' Units follow the roof, not the menu, so a drawing matches the values it was calculated
        ' in.
        g.Units = If(metric, GraphicsUnit.Millimeter, GraphicsUnit.Inch)
        g.BaseUnits = If(metric, SYVEZA.FtInConverter.BaseUnit.MillimeterBase, SYVEZA.FtInConverter.BaseUnit.InchBase)
        g.DisplayUnits = If(metric, SYVEZA.FtInConverter.FtInUnits.Millimeters, SYVEZA.FtInConverter.FtInUnits.FractionalFeetInches)
        g.BackColor = If(printing, Color.White, Settings.BackColor)
        g.LineColor = If(black, Color.Black, Settings.LineColor)
        g.TextSettings.Color = If(black, Color.Black, Settings.TextColor)
        g.DimSettings.LineColor = If(black, Color.Black, Settings.DimensionLineColor)
        g.DimSettings.TextColor = If(black, Color.Black, Settings.DimensionTextColor)
        ' Dimension text gets no prefix or suffix, whatever an earlier drawing set.
        g.DimSettings.Prefix = ""
        g.DimSettings.Suffix = ""
        g.ProjectTitle = MenuProjectTitleTextBox1.Text
        ' Starts a fresh drawing on the shared surface before the roof draws into it.
        g.NewDrawing()
        If tab = 0 Then mRoof.DrawDesign(g) Else mRoof.Members(tab - 1).Draw(g)
        ' The project title stands above the drawing, in the text size the drawing chose.
        If g.ProjectTitle <> "" Then g.DrawText(g.ProjectTitle, g.MinX.Value, g.MaxY.Value + 2 * g.TextSettings.FontSize)
    End Sub

    ''' <summary>
    ''' Draws the visible tab into its picture box. Drawing errors go to the status bar (under Mono
    ''' the recorded drawing cannot be played).
    ''' </summary>
    Private Sub DrawVisibleTab()
        Dim box = VisiblePictureBox()
        ' Nothing is drawn before the first roof exists, on a tab without a picture box, or while
        ' the box has no area, since a Bitmap cannot have zero width or height.
        If mRoof Is Nothing OrElse box Is Nothing OrElse box.ClientSize.Width < 1 OrElse box.ClientSize.Height < 1 Then Exit Sub
        ' A new bitmap at the box's current size each time, so the drawing fits the box after a
        ' resize.
        Dim image As New Bitmap(box.ClientSize.Width, box.ClientSize.Height)
        Try
            FtInDrawGraphix.Destination = SYVEZA.FtInDraw.DestinationType.Screen
            FtInDrawGraphix.Margin = Settings.DrawingMargin
            FtInDrawGraphix.Canvas = Graphics.FromImage(image)
            DrawTab(FtInDrawGraphix, Array.IndexOf(DrawingTabs(), TabControl1.SelectedTab), False)
            FtInDrawGraphix.PlayDrawing()
        Catch ex As Exception
            ToolStripStatusLabel1.Text = ex.Message
        End Try
        ' The old image is disposed before the new one is set, so repeated redraws do not keep
        ' bitmaps alive.
        If box.Image IsNot Nothing Then box.Image.Dispose()
        box.Image = image
    End Sub

#End Region

#Region "Units and colours"

    Private Sub MenuUnitsImperial_Click(ByVal sender As Object, ByVal e As EventArgs)
        ChangeUnits(Roof_Library.RoofBase.Unit.Imperial)
    End Sub

    Private Sub MenuUnitsMetric_Click(ByVal sender As Object, ByVal e As EventArgs)
        ChangeUnits(Roof_Library.RoofBase.Unit.Metric)
    End Sub

    ''' <summary>
    ''' Converts the roof's lengths, switches every length box and the unit lists, and stores the
    ''' units.
    ''' </summary>
    Private Sub ChangeUnits(ByVal units As Roof_Library.RoofBase.Unit)
        ' The current roof is converted first, so the values FillInputs writes are already in the
        ' new units. The boxes are switched to the same units in between.
        mRoof.ConvertUnits(units)
        SetLengthUnits(units)
        FillInputs(mRoof)
        ' Recalculates from the converted values, so the derived results are in the new units too.
        CalculateRoof()
        ' Stored as Millimeter for metric and Inch otherwise, which is how Form1_Load reads it
        ' back.
        Settings.Units = If(units = Roof_Library.RoofBase.Unit.Metric, GraphicsUnit.Millimeter, GraphicsUnit.Inch)
    End Sub

    ''' <summary>
    ''' Sets every length box, the lumber lists and the spacing list to inches or millimetres.
    ''' </summary>
    Private Sub SetLengthUnits(ByVal units As Roof_Library.RoofBase.Unit)
        Dim metric = units = Roof_Library.RoofBase.Unit.Metric
        ' These menu checks are what ReadBaseInputs, StepBox, SwitchRoof and ReadLumber test for
        ' the units.
        MenuUnitsImperial.Checked = Not metric
        MenuUnitsMetric.Checked = metric
        For Each box In {FtInTextWidth, FtInTextAltWidth, FtInTextOverhang, FtInTextAltOverhang, FtInTextHeel, FtInTextSeat, _
                         FtInTextKneewall, FtInTextRearHeel, FtInTextRearSeat, FtInTextRearKneewall, FtInTextUpperHeight, _
                         FtInTextLowerHeight, FtInTextLastCommon, FtInTextLastCommonMinor}
            box.BaseUnits = If(metric, SYVEZA.FtInConverter.BaseUnit.MillimeterBase, SYVEZA.FtInConverter.BaseUnit.InchBase)
            box.DisplayUnits = If(metric, SYVEZA.FtInConverter.FtInUnits.Millimeters, SYVEZA.FtInConverter.FtInUnits.FractionalFeetInches)
            ' Whole millimetres, or four decimals of an inch.
            box.DecimalPlaces = If(metric, 0, 4)
        Next
        ' Ten names: five thin boards, then five thick ones, each group with the five depths in
        ' the same order.
        Dim names = If(metric, {"19x89", "19x140", "19x184", "19x235", "19x286", "38x89", "38x140", "38x184", "38x235", "38x286"}, _
                               {"1x4", "1x6", "1x8", "1x10", "1x12", "2x4", "2x6", "2x8", "2x10", "2x12"})
        Dim depths = If(metric, {89, 140, 184, 235, 286}, {3.5F, 5.5F, 7.25F, 9.25F, 11.25F})
        For Each combo In {FtInComboCommon, FtInComboHipVal, FtInComboRidge, FtInComboLedger, FtInComboFascia, FtInComboAltFascia}
            combo.BaseUnits = If(metric, SYVEZA.FtInConverter.BaseUnit.MillimeterBase, SYVEZA.FtInConverter.BaseUnit.InchBase)
            combo.DisplayUnits = If(metric, SYVEZA.FtInConverter.FtInUnits.Millimeters, SYVEZA.FtInConverter.FtInUnits.FractionalInches)
            combo.DecimalPlaces = If(metric, 0, 4)
            combo.Items.Clear()
            For i = 0 To names.Length - 1
                ' Example: i = 7 is 2x8 in inches, with thickness 1.5 (because i is not under 5)
                ' and depth depths(7 Mod 5) = depths(2) = 7.25. In millimetres the same index is
                ' 38x184.
                combo.Items.Add(New SYVEZA.FtInListItem(names(i), If(metric, If(i < 5, 19, 38), If(i < 5, 0.75F, 1.5F)), depths(i Mod 5)))
            Next
        Next
        ' After a unit change, FillInputs picks the nearest of these by value.
        ComboBoxSpacing1.Items.Clear()
        If metric Then
            ComboBoxSpacing1.Items.AddRange(New Object() {New ListItem("300 mm", 300), New ListItem("400 mm", 400), New ListItem("600 mm", 600)})
        Else
            ComboBoxSpacing1.Items.AddRange(New Object() {New ListItem("12""", 12), New ListItem("16""", 16), New ListItem("19.2""", 19.2F), New ListItem("24""", 24)})
        End If
    End Sub

    Private Sub MenuUnitsRiseOverRun_Click(ByVal sender As Object, ByVal e As EventArgs)
        SetSlopeMode(Roof_Library.Slope.SlopeMode.RiseOverRun)
    End Sub

    Private Sub MenuUnitsDegrees_Click(ByVal sender As Object, ByVal e As EventArgs)
        SetSlopeMode(Roof_Library.Slope.SlopeMode.Degrees)
    End Sub

    ''' <summary>
    ''' Shows the rise and run boxes or the degree boxes for both slopes and stores the choice.
    ''' </summary>
    Private Sub SetSlopeMode(ByVal mode As Roof_Library.Slope.SlopeMode)
        Dim degrees = mode = Roof_Library.Slope.SlopeMode.Degrees
        MenuUnitsRiseOverRun.Checked = Not degrees
        MenuUnitsDegrees.Checked = degrees
        ' Only one form of each slope is visible; ReadSlope reads whichever form the menu check
        ' selects.
        FtInComboSlope.Visible = Not degrees
        FtInComboAltSlope.Visible = Not degrees
        ComboBoxSlope.Visible = degrees
        ComboBoxAltSlope.Visible = degrees
        ' Stored by name, which Form1_Load and SaveRoof parse back.
        Settings.SlopeUnits = mode.ToString()
        ' Recalculates so the slopes are read in the new mode. This is skipped during Load, before
        ' the first roof exists.
        If mRoof IsNot Nothing Then CalculateRoof()
    End Sub

    Private Sub LineColor_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Colours do not change the calculation, so only a redraw is needed.
        Settings.LineColor = CheckColorItem(sender)
        DrawVisibleTab()
    End Sub

    Private Sub BackgroundColor_Click(ByVal sender As Object, ByVal e As EventArgs)
        Settings.BackColor = CheckColorItem(sender)
        DrawVisibleTab()
    End Sub

    ''' <summary>
    ''' The dimension colour is both the dimension lines' and their text's.
    ''' </summary>
    Private Sub DimensionColor_Click(ByVal sender As Object, ByVal e As EventArgs)
        Settings.DimensionLineColor = CheckColorItem(sender)
        Settings.DimensionTextColor = Settings.DimensionLineColor
        DrawVisibleTab()
    End Sub

    Private Sub TextColor_Click(ByVal sender As Object, ByVal e As EventArgs)
        Settings.TextColor = CheckColorItem(sender)
        DrawVisibleTab()
    End Sub

    ''' <summary>
    ''' Checks the colour item and unchecks its neighbours; returns the colour its text names.
    ''' </summary>
    Private Function CheckColorItem(ByVal sender As Object) As Color
        Dim item = DirectCast(sender, ToolStripMenuItem)
        ' Owner is the drop-down the item sits in, so only that menu's colours are unchecked.
        For Each other In item.Owner.Items.OfType(Of ToolStripMenuItem)()
            other.Checked = other Is item
        Next
        ' The item text names a known colour once spaces are removed; for example, "Light Gray"
        ' becomes LightGray.
        Return Color.FromName(item.Text.Replace(" ", ""))
    End Function

    ''' <summary>
    ''' Checks the item of a colour menu that names the colour.
    ''' </summary>
    Private Sub CheckColor(ByVal menu As ToolStripMenuItem, ByVal value As Color)
        For Each item In menu.DropDownItems.OfType(Of ToolStripMenuItem)()
            ' ARGB values are compared, so a stored colour matches its named item even when it was
            ' stored as a plain value.
            item.Checked = Color.FromName(item.Text.Replace(" ", "")).ToArgb() = value.ToArgb()
        Next
    End Sub

#End Region

#Region "Printing"

    ''' <summary>
    ''' Page Setup edits pd's page settings.
    ''' </summary>
    Private Sub Frm1_PageSetupFirstUser(ByVal sender As Object, ByVal e As EventArgs)
        ' The dialog edits pd's settings directly, so the next print or preview uses them.
        ' QueryPageSettings still forces landscape and the margins per page.
        pageSetup.Document = pd
        ShowPrintDialog(pageSetup)
    End Sub

    Private Sub Frm1_MenuFilePrintPreview_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Clears Print All, so BeginPrint starts at the visible tab and only that page is drawn.
        mPrintAll = False
        printPreview.Document = pd
        ShowPrintDialog(printPreview)
    End Sub

    Private Sub MenuFilePrintPreviewAll_Click(ByVal sender As Object, ByVal e As EventArgs)
        mPrintAll = True
        printPreview.Document = pd
        ShowPrintDialog(printPreview)
    End Sub

    Private Sub Frm1_MenuFilePrint_Click(ByVal sender As Object, ByVal e As EventArgs)
        mPrintAll = False
        ' The printer dialog shares pd's PrinterSettings, so OK prints on the printer just chosen.
        If ShowPrintDialog(printerSetup) = DialogResult.OK Then PrintPages()
    End Sub

    Private Sub ToolStripPrint_Click(ByVal sender As Object, ByVal e As EventArgs)
        Frm1_MenuFilePrint_Click(sender, e)
    End Sub

    Private Sub Frm1_MenuFilePrintAll(ByVal sender As Object, ByVal e As EventArgs)
        mPrintAll = True
        If ShowPrintDialog(printerSetup) = DialogResult.OK Then PrintPages()
    End Sub

    Private Sub MenuFilePrintAllBlack_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Only flips the setting; DrawTab applies it on the next print or preview.
        Settings.PrintAllAsBlack = Not Settings.PrintAllAsBlack
        MenuFilePrintAllBlack.Checked = Settings.PrintAllAsBlack
    End Sub

    ''' <summary>
    ''' Shows a print dialog; a missing printer goes to the status bar.
    ''' </summary>
    Private Function ShowPrintDialog(ByVal dialog As Object) As DialogResult
        Try
            ' PrintPreviewDialog is a Form, while the page setup and print dialogs are
            ' CommonDialogs. Both kinds are shown modal to this window.
            Return If(TypeOf dialog Is Form, DirectCast(dialog, Form).ShowDialog(Me), DirectCast(dialog, CommonDialog).ShowDialog(Me))
        Catch ex As Exception When TypeOf ex Is Printing.InvalidPrinterException OrElse TypeOf ex Is NotImplementedException
            ToolStripStatusLabel1.Text = ex.Message
            Return DialogResult.Cancel
        End Try
    End Function

    ''' <summary>
    ''' Prints pd; a missing printer goes to the status bar. A preview leaves its own controller on
    ''' pd (Mono's does), so printing starts from a standard one.
    ''' </summary>
    Private Sub PrintPages()
        Try
            ' StandardPrintController prints without a progress dialog and with IsPreview False,
            ' which is how pd_PrintPage and pd_EndPrint tell a print from a preview.
            pd.PrintController = New Printing.StandardPrintController()
            pd.Print()
        Catch ex As Printing.InvalidPrinterException
            ToolStripStatusLabel1.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Every page is landscape with the default margin on each side.
    ''' </summary>
    Private Sub PrintDocument_QueryPageSettingsFirstUser(ByVal sender As Object, ByVal e As Printing.QueryPageSettingsEventArgs)
        ' Margins are in hundredths of an inch, so the default 1.0 gives 100, one inch on each
        ' side.
        Dim margin = CInt(defaultMargin * 100)
        e.PageSettings.Landscape = True
        e.PageSettings.Margins = New Printing.Margins(margin, margin, margin, margin)
    End Sub

    Private Sub pd_BeginPrint(ByVal sender As Object, ByVal e As Printing.PrintEventArgs)
        ' A single page prints the visible tab. A tab not in DrawingTabs gives -1, which Math.Max
        ' turns into the design.
        mPrintPage = If(mPrintAll, 0, Math.Max(0, Array.IndexOf(DrawingTabs(), TabControl1.SelectedTab)))
    End Sub

    Private Sub pd_EndPrint(ByVal sender As Object, ByVal e As Printing.PrintEventArgs)
        ' Reports preview or print from the controller in use, which the preview dialog sets and
        ' PrintPages resets.
        ToolStripStatusLabel1.Text = If(pd.PrintController.IsPreview, "Preview ready", "Printed")
    End Sub

    ''' <summary>
    ''' Draws one page: the visible tab, or with Print All the design and then each member.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs) Handles pd.PrintPage
        Try
            ' Destination, page and margin bounds, and orientation are set from each page's
            ' arguments before DrawTab.
            FtInDrawGraphix.Destination = If(pd.PrintController.IsPreview, SYVEZA.FtInDraw.DestinationType.PrintPreview, SYVEZA.FtInDraw.DestinationType.Printer)
            FtInDrawGraphix.PageBounds = e.PageBounds
            FtInDrawGraphix.MarginBounds = e.MarginBounds
            FtInDrawGraphix.Landscape = e.PageSettings.Landscape
            ' Mono hands every page the same Graphics, which the canvas would dispose if set again.
            If FtInDrawGraphix.Canvas IsNot e.Graphics Then FtInDrawGraphix.Canvas = e.Graphics
            DrawTab(FtInDrawGraphix, mPrintPage, True)
            FtInDrawGraphix.PlayDrawing()
        Catch ex As NotImplementedException
            ToolStripStatusLabel1.Text = ex.Message
        End Try
        ' Example with three members and Print All: pages 0 to 3 are printed, and after page 3
        ' mPrintPage is 4, which is over the count, so printing stops after four pages. Without
        ' Print All, HasMorePages is False after the first page.
        mPrintPage += 1
        e.HasMorePages = mPrintAll AndAlso mPrintPage <= mRoof.Members.Count
    End Sub

#End Region

#Region "DXF, save and open"

    ''' <summary>
    ''' Asks for a DXF file and drawing scale, exports the visible tab and keeps the scale.
    ''' </summary>
    Private Sub Frm1_MenuFileExportDXF(ByVal sender As Object, ByVal e As EventArgs)
        ' The dialog opens in the roof's units with the scale last used for those units; metric
        ' and imperial keep separate scales.
        Dim metric = mRoof.Units = Roof_Library.RoofBase.Unit.Metric
        Using dialog As New Easy_Rafters.CustomControls.DXFSaveDialogControl() With { _
                .Units = If(metric, GraphicsUnit.Millimeter, GraphicsUnit.Inch), _
                .DrawingScale = If(metric, Settings.MetricDrawingScale, Settings.DrawingScale)}
            dialog.MSDialog.Filter = "DXF files (*.dxf)|*.dxf"
            dialog.MSDialog.DefaultExt = "dxf"
            If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ' A cancelled dialog has already left, so only an accepted scale is stored.
            If metric Then Settings.MetricDrawingScale = dialog.DrawingScale Else Settings.DrawingScale = dialog.DrawingScale
            ExportDxf(dialog.MSDialog.FileName, dialog.DrawingScale)
        End Using
    End Sub

    ''' <summary>
    ''' Draws the visible tab into a DXF file at the drawing scale.
    ''' </summary>
    Friend Sub ExportDxf(ByVal fileName As String, ByVal drawingScale As Integer)
        ' A new surface for each export, so no earlier drawing carries into the file.
        FtInDrawGraphixDxf = New SYVEZA.FtInDrawNetDxf()
        FtInDrawGraphixDxf.DrawingScale = drawingScale
        ' Exports the visible tab, or the design when the selected tab is not in DrawingTabs.
        ' Printing is False, so the file takes the screen colours and background, not Print All
        ' Black.
        DrawTab(FtInDrawGraphixDxf, Math.Max(0, Array.IndexOf(DrawingTabs(), TabControl1.SelectedTab)), False)
        FtInDrawGraphixDxf.Save(fileName)
        ToolStripStatusLabel1.Text = "Exported " & IO.Path.GetFileName(fileName)
    End Sub

    Private Sub MenuFileSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        Using dialog As New SaveFileDialog() With {.Filter = "Saved roofs (*.xml)|*.xml", .DefaultExt = "xml"}
            If dialog.ShowDialog(Me) = DialogResult.OK Then SaveRoof(dialog.FileName)
        End Using
    End Sub

    Private Sub Frm1_MenuFileOpen(ByVal sender As Object, ByVal e As EventArgs)
        Using dialog As New OpenFileDialog() With {.Filter = "Saved roofs (*.xml)|*.xml|All files (*.*)|*.*"}
            If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ' OpenRoof reports a refused file as a message rather than an exception, and it is
            ' shown here as a warning.
            Dim message = OpenRoof(dialog.FileName)
            If message IsNot Nothing Then MessageBox.Show(Me, message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Using
    End Sub

    ''' <summary>
    ''' Saves the current roof, its type, units, slope mode and project title.
    ''' </summary>
    Friend Sub SaveRoof(ByVal fileName As String)
        ' Reflection copies every property the saved object shares with the roof by name and
        ' assignable type, so a property added to both is carried into the file.
        Dim saved As New Easy_Rafters.SavedRoof()
        CopyProperties(mRoof, saved)
        ' The type is stored by name, through the same index as RoofTypes, which OpenRoof looks
        ' up.
        saved.RoofType = RoofTypeNames(Array.IndexOf(RoofTypes, mRoof.GetType()))
        saved.SlopeMode = CType([Enum].Parse(GetType(Roof_Library.Slope.SlopeMode), Settings.SlopeUnits), Roof_Library.Slope.SlopeMode)
        saved.ProjectTitle = MenuProjectTitleTextBox1.Text
        ' Gambrel style and joint type are copied by hand because the saved names differ from the
        ' roof's.
        If TypeOf mRoof Is Roof_Library.GambrelRoof Then
            saved.GambrelType = DirectCast(mRoof, Roof_Library.GambrelRoof).Style
            saved.GambrelJointType = DirectCast(mRoof, Roof_Library.GambrelRoof).JointType
        End If
        ' Overwrites any existing file. File errors are not caught here.
        IO.File.WriteAllText(fileName, saved.Serialize())
        ToolStripStatusLabel1.Text = "Saved " & IO.Path.GetFileName(fileName)
    End Sub

    ''' <summary>
    ''' Opens a saved roof. Returns Nothing, or the message why the file was refused (then
    ''' nothing changes).
    ''' </summary>
    Friend Function OpenRoof(ByVal fileName As String) As String
        Dim saved As Easy_Rafters.SavedRoof
        Try
            ' Only InvalidOperationException counts as a file that is not a saved roof. A file
            ' that cannot be read raises its own exception to the caller.
            saved = Easy_Rafters.SavedRoof.Deserialize(IO.File.ReadAllText(fileName))
        Catch ex As InvalidOperationException
            Return IO.Path.GetFileName(fileName) & " is not a saved roof."
        End Try
        Dim index = Array.IndexOf(RoofTypeNames, saved.RoofType)
        ' A type name not in RoofTypeNames is refused before any state changes.
        If index < 0 Then Return IO.Path.GetFileName(fileName) & " is not a saved roof."
        Dim roof = CType(Activator.CreateInstance(RoofTypes(index)), Roof_Library.RoofBase)
        ' Properties the file lacks keep the new roof's defaults.
        CopyProperties(saved, roof)
        If TypeOf roof Is Roof_Library.GambrelRoof Then
            DirectCast(roof, Roof_Library.GambrelRoof).Style = saved.GambrelType
            DirectCast(roof, Roof_Library.GambrelRoof).JointType = saved.GambrelJointType
        End If
        MenuProjectTitleTextBox1.Text = saved.ProjectTitle
        ' The order matters. Units come first, so the boxes take the roof's values in its own
        ' units; then the slope mode; then the values and a recalculation that makes this roof
        ' current.
        SetLengthUnits(roof.Units)
        SetSlopeMode(saved.SlopeMode)
        FillInputs(roof)
        CalculateRoof()
        Return Nothing
    End Function

    ''' <summary>
    ''' Copies each property of source that target has under the same name and type.
    ''' </summary>
    Private Shared Sub CopyProperties(ByVal source As Object, ByVal target As Object)
        ' Only the target's public properties are considered. Those with no readable, assignable
        ' counterpart in source keep their value.
        For Each p In target.GetType().GetProperties()
            Dim q = source.GetType().GetProperty(p.Name)
            ' IsAssignableFrom lets a source property of a derived type fill a target property of
            ' its base type.
            If q IsNot Nothing AndAlso q.CanRead AndAlso p.CanWrite AndAlso p.PropertyType.IsAssignableFrom(q.PropertyType) Then
                p.SetValue(target, q.GetValue(source, Nothing), Nothing)
            End If
        Next
    End Sub

#End Region

#Region "Help and licence"

    ''' <summary>
    ''' Opening the Help menu offers Deactivate License only to an activated copy.
    ''' </summary>
    Private Sub Frm1_MenuHelp(ByVal sender As Object, ByVal e As EventArgs)
        DeactivateLicenseToolStripMenuItem.Enabled = Not mDemo
    End Sub

    Private Sub MenuHelpContents_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Opens the help file set in Form1_Load.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
    End Sub

    Private Sub MenuHelpAbout_Click(ByVal sender As Object, ByVal e As EventArgs)
        MessageBox.Show(Me, My.Application.Info.Title & Environment.NewLine & "Version " & My.Application.Info.Version.ToString(), _
                        "About " & My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Validates the stored licence; anything but VALID runs the copy as a demo.
    ''' </summary>
    Private Sub CheckLicense()
        ' The validator fills the template from the stored licence text.
        Dim validator As New SYVEZA.LicenseValidator() With {.LicenseTemplate = license}
        Dim status = validator.ValidateLicense(Settings.License)
        ' The licence object is replaced only by a valid one, so TimerExpiration keeps reading the
        ' last valid licence's date.
        If status = SYVEZA.LicenseStatus.VALID Then license = DirectCast(validator.LicenseTemplate, SYVEZA.MyLicense)
        SetDemo(status <> SYVEZA.LicenseStatus.VALID)
    End Sub

    ''' <summary>
    ''' Title and status bar tell a demo copy; its session ends with TimerDemo, while an activated
    ''' copy checks its licence again with the other two timers.
    ''' </summary>
    Private Sub SetDemo(ByVal demo As Boolean)
        mDemo = demo
        Text = My.Application.Info.Title & If(demo, " - Demo", "")
        ToolStripStatusLabel2.Text = If(demo, "Demo", "Licensed")
        DeactivateLicenseToolStripMenuItem.Enabled = Not demo
        ' Exactly one kind of timer runs: the demo timer, or the recheck and expiration timers.
        TimerDemo.Enabled = demo
        TimerLicenseCheck.Enabled = Not demo
        TimerExpiration.Enabled = Not demo
    End Sub

    Private Sub TimerDemo_Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' Stopped first, so the tick cannot repeat while the message box is open.
        TimerDemo.Stop()
        MessageBox.Show(Me, "The demo session has ended.", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Close()
    End Sub

    Private Sub TimerLicenseCheck_Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' A recheck can move the copy into demo, which also starts TimerDemo.
        CheckLicense()
    End Sub

    Private Sub TimerExpiration_Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' A licence without an expiration date never expires here. A past date switches to demo
        ' but leaves the stored licence in place.
        If license.ExpirationDate.HasValue AndAlso license.ExpirationDate.Value < Date.Now Then SetDemo(True)
    End Sub

    ''' <summary>
    ''' Deactivates the licence on the server, forgets it and returns to demo.
    ''' </summary>
    Private Sub DeactivateLicenseToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The stored licence is cleared even when the server does not confirm. Only a
            ' ValidationException leaves it in place.
            Dim done = Globals.LicenseActivator.Deactivate(Settings.License)
            Settings.License = ""
            SetDemo(True)
            ToolStripStatusLabel1.Text = If(done, "The licence has been deactivated.", "The server did not confirm the deactivation.")
        Catch ex As SYVEZA.ValidationException
            ' Shows the status and the message; the copy stays licensed.
            ToolStripStatusLabel1.Text = ex.LicenseStatus.ToString() & ": " & ex.Message
        End Try
    End Sub

#End Region


Public Enum ReportFormat
    Compact = 10

    Detailed = 117

End Enum

End Class
End Namespace
