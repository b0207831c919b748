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
    Friend WithEvents ComboBoxGamrelType As System.Windows.Forms.ComboBox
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
