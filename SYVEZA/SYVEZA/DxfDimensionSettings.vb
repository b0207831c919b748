' Holds the dimension formatting used for DXF output as a netDxf DimensionStyle with its
' TextStyle, and exposes it through the IDimensionSettings properties. Most setters write straight
' into the visible style. Some of them translate the value first: booleans become arrowhead kinds
' or extension-line-off flags, GDI colors become AciColor, and GraphicsUnit becomes a linear unit
' type with a round-off. Other setters only keep a private field. FontName and FontSize rebuild a
' GDI+ Font from the current name, size, style and units, so FontStyle and Units must be set
' before them to show in that Font. Save/Restore and SavePrivate/RestorePrivate copy the whole
' visible style to and from two separate backup slots.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports netDxf
Imports netDxf.Units
Imports netDxf.Tables
Imports netDxf.Entities

Namespace SYVEZA
Public Class DxfDimensionSettings
    Implements IDimensionSettings




#Region "Fields"
    ' DIMENSION STYLES //////////////////////////////////////////////////////
    Private m_VisibleDims As DimensionStyle
    ''' <summary>
    ''' Backup slot written by SavePrivate and read by RestorePrivate; it holds a copy of the
    ''' visible style, whatever its name suggests.
    ''' </summary>
    Private m_HiddenDims As DimensionStyle
    ''' <summary>
    ''' Backup slot for the public Save and Restore pair.
    ''' </summary>
    Private m_InactiveDims As DimensionStyle

    ''' <summary>
    ''' Assigned as the visible style's TextStyle in the constructor; FontName and FontSize write
    ''' into it as well as into the dimension style.
    ''' </summary>
    Private m_VisibleText As TextStyle

    ''' <summary>
    ''' Current font name returned by FontName; it starts as the default and each FontName
    ''' assignment replaces it.
    ''' </summary>
    Private m_DefaultFont As String
    ' VISIBLE DIMENSIONS ////////////////////////////////////////////////////
    Private m_Arrow1Visible As Boolean
    Private m_Arrow2Visible As Boolean
    ''' <summary>
    ''' Kept only in this class, not in the netDxf style; ExtensionWithOffset adds it to the
    ''' extension offset.
    ''' </summary>
    Private m_ExtensionBelow As Single
    Private m_Font As Font
    ''' <summary>
    ''' Read only when the Font is rebuilt; changing it alone leaves m_Font as it was.
    ''' </summary>
    Private m_FontStyle As FontStyle
    ' UNUSED , RESERVED FOR HIDDEN DIMENSIONS ///////////////////////////////
    Private m_HiddenPen As Pen
    Private m_HiddenPenType As PenType
    Private m_ForceTextOutside As Boolean
    Private m_TextAltHorizontalPosition As IDimensionSettings.HorizontalPosition
    Private m_TextAltVerticalPosition As IDimensionSettings.VerticalPosition

    ''' <summary>
    ''' Stored flag behind ProximityFixed; nothing in this class passes it to the netDxf style.
    ''' </summary>
    Private m_ProximityRuleFixed As Boolean


    ' GENERAL ///////////////////////////////////////////////////////////////

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Builds three dimension styles and one text style but configures only the visible pair, so
    ''' both backups keep netDxf defaults until Save or SavePrivate is called.
    ''' </summary>
    Public Sub New()

        ' Note:
        ' Declare the main / current settings with: m_VisibleDims.
        ' Declare the inactive settings with: m_InactiveDims.
        ' This inactive version can be used to save and restore settings.
        ' Users can save settings with Save() and restore them with Restore().

        m_DefaultFont = "Century Gothic"

        ' DIMENSION STYLES //////////////////////////////////////////////////
        m_VisibleDims = New DimensionStyle("VisibleDimensions")
        m_HiddenDims = New DimensionStyle("HiddenDimensions")
        m_InactiveDims = New DimensionStyle("InactiveDimensions")
        ' The text style takes the visible style's name and uses the default font name as its font
        ' file.
        m_VisibleText = New TextStyle("VisibleDimensions", m_DefaultFont)
        ' VISIBLE DIMENSIONS ////////////////////////////////////////////////
        m_Arrow1Visible = True
        m_Arrow2Visible = True
        m_FontStyle = FontStyle.Regular

        ' GENERAL ///////////////////////////////////////////////////////////

        ' TextStyle:
        With m_VisibleText
            ' A zero height is the DXF convention for a text style without fixed height, so the
            ' TextHeight set below governs dimension text until FontSize writes a height here.
            .Height = 0
            .IsVertical = False
            .ObliqueAngle = 0
        End With

        ' DimensionStyle:
        With m_VisibleDims

            .DimScaleLinear = 1
            .DimScaleOverall = 1

            ' Must stay before the round-off line, because Units reads DimLengthUnits back;
            ' Architectural maps to Inch, which picks 0.0625.
            .DimLengthUnits = LinearUnitType.Architectural
            .LengthPrecision = 4
            ' Worked case: DimLengthUnits is Architectural, Units returns Inch, so the round-off
            ' is 0.0625 and a 3.03 measurement rounds to 3 1/16 (3.0625). With Decimal it would be
            ' Millimeter and 1.
            .DimRoundoff = If(Units = GraphicsUnit.Inch,
                               0.0625,
                               1)
            .DecimalSeparator = "."c
            .CenterMarkSize = 0 ' Centre point.
            .AngularPrecision = 2
            .DimAngularUnits = AngleUnitType.DecimalDegrees

            ' Sizes here are in drawing units and are multiplied by DimScaleOverall, which is 1,
            ' so they apply as written.
            .ArrowSize = 2
            .DimArrow1 = DimensionArrowhead.Open30
            .DimArrow2 = DimensionArrowhead.Open30
            .LeaderArrow = DimensionArrowhead.Open30

            ' ByBlock makes lines and text take the color of the block that holds the dimension;
            ' LineColor and TextColor replace these with explicit colors.
            .DimLineColor = AciColor.ByBlock
            .ExtLineColor = AciColor.ByBlock
            .TextColor = AciColor.ByBlock
            .DimLineExtend = 4
            .DimBaselineSpacing = 0.5 ' Line gap when 2+ (Multi-line) dims overlap.

            .ExtLineExtend = 4
            .ExtLineOffset = 2
            .ExtLine1Off = False
            .ExtLine2Off = False
            .TextOffset = 2
            .ExtLine1Linetype = Linetype.Continuous
            .ExtLine2Linetype = Linetype.Continuous
            .DimLineLinetype = Linetype.Continuous

            .DimLineLineweight = Lineweight.W0
            .ExtLineLineweight = Lineweight.W0

            ' Links the shared text style object, so height and font-file changes made through
            ' FontSize and FontName reach the dimension text.
            .TextStyle = m_VisibleText
            ' FontSize returns this value, 4, until it is assigned.
            .TextHeight = 4

            .FractionalType = FractionFormatType.NotStacked
            ' Leading zeros are dropped, so 0.5 shows as .5. Zero feet are dropped, so 0'-6" shows
            ' as 6". Zero inches are kept, so 1'-0" stays.
            .SuppressLinearLeadingZeros = True
            .SuppressLinearTrailingZeros = False
            .SuppressZeroFeet = True
            .SuppressZeroInches = False

        End With

    End Sub

#End Region

    '-----------------------------------------

    '------------------------------------------------------------------------
    ' FORMAT SETTINGS
    '------------------------------------------------------------------------

#Region "Shared Format Settings"

    ''' <summary>
    ''' Visible Dimensions.
    ''' </summary>
    Public ReadOnly Property DimensionStyle As DimensionStyle
        Get
            ' Returns the live object rather than a copy, so edits made through it change these
            ' settings directly.
            Return m_VisibleDims
        End Get
    End Property

    ''' <summary>
    ''' ActiveText.
    ''' </summary>
    Public ReadOnly Property TextStyle As TextStyle
        Get
            ' The same object the constructor assigned as the visible style's TextStyle.
            Return m_VisibleText
        End Get
    End Property

#End Region

#Region "VISIBLE DIMENSION FORMAT SETTINGS"

#Region "Arrows"

    Public Property Arrow1Visible As Boolean Implements IDimensionSettings.Arrow1Visible
        Get
            Return m_Arrow1Visible
        End Get
        Set(value As Boolean)
            m_Arrow1Visible = value
            ' False gives no arrowhead and True always gives Open30, so any other arrowhead set
            ' directly on the style is overwritten.
            m_VisibleDims.DimArrow1 = If(value = False, DimensionArrowhead.None, DimensionArrowhead.Open30)
        End Set
    End Property

    Public Property Arrow2Visible As Boolean Implements IDimensionSettings.Arrow2Visible
        Get
            Return m_Arrow2Visible
        End Get
        Set(value As Boolean)
            m_Arrow2Visible = value
            ' Same mapping as Arrow1Visible, written the other way round: True gives Open30 and
            ' False gives None.
            m_VisibleDims.DimArrow2 = If(value, DimensionArrowhead.Open30, DimensionArrowhead.None)

        End Set
    End Property

    Public Property ArrowDirection As IDimensionSettings.ArrowsDirection Implements IDimensionSettings.ArrowDirection
        Set(value As IDimensionSettings.ArrowsDirection)

        End Set
        Get

        End Get
    End Property

    Public Property ArrowSize As Single Implements IDimensionSettings.ArrowSize
        Get
            Return m_VisibleDims.ArrowSize
        End Get
        Set(value As Single)
            ' Written straight into the style with no range check; it is scaled like the other
            ' sizes.
            m_VisibleDims.ArrowSize = value
        End Set
    End Property

    Public Property ArrowsOutDimLineLength As Single Implements IDimensionSettings.ArrowsOutDimLineLength
        Set(value As Single)

        End Set
        Get

        End Get
    End Property

    Public Property ArrowsOutDimLineLength1 As Single Implements IDimensionSettings.ArrowsOutDimLineLength1
        Set(value As Single)

        End Set
        Get

        End Get
    End Property

    Public Property ArrowsOutDimLineLength2 As Single Implements IDimensionSettings.ArrowsOutDimLineLength2
        Set(value As Single)

        End Set
        Get

        End Get
    End Property

#End Region

#Region "Extensions"

    Public Property Extension1Visible As Boolean Implements IDimensionSettings.Extension1Visible
        Get
            ' Inverts netDxf's off flag, so True means the first extension line is drawn.
            Return Not m_VisibleDims.ExtLine1Off
        End Get
        Set(value As Boolean)
            ' The If expression equals Not value; True clears the off flag.
            m_VisibleDims.ExtLine1Off = If(value,
                                            False,
                                            True)
        End Set
    End Property

    Public Property Extension2Visible As Boolean Implements IDimensionSettings.Extension2Visible
        Get
            Return Not m_VisibleDims.ExtLine2Off
        End Get
        Set(value As Boolean)
            m_VisibleDims.ExtLine2Off = If(value,
                                            False,
                                            True)
        End Set
    End Property

    ''' <summary>
    ''' Extension above dimension line (Segment1 > V2).
    ''' </summary>
    Public Property ExtensionAbove As Single Implements IDimensionSettings.ExtensionAbove
        Get
            ' Maps to ExtLineExtend, the distance extension lines run past the dimension line; the
            ' default is 4.
            Return m_VisibleDims.ExtLineExtend
        End Get
        Set(value As Single)
            m_VisibleDims.ExtLineExtend = value
        End Set
    End Property

    ''' <summary>
    ''' Extension below dimension line (Segment2 > V2).
    ''' </summary>
    Public Property ExtensionBelow As Single Implements IDimensionSettings.ExtensionBelow
        Get
            ' Only this field holds the value; the netDxf style has no counterpart written here.
            Return m_ExtensionBelow
        End Get
        Set(value As Single)
            m_ExtensionBelow = value
        End Set
    End Property

    Public Property ExtensionOffset As Single Implements IDimensionSettings.ExtensionOffset
        Get
            Return m_VisibleDims.ExtLineOffset
        End Get
        Set(value As Single)
            m_VisibleDims.ExtLineOffset = value
        End Set
    End Property

    ''' <summary>
    ''' [ExtensionOffset + ExtensionBelow]
    ''' </summary>
    Public ReadOnly Property ExtensionWithOffset As Single Implements IDimensionSettings.ExtensionWithOffset
        Get
            ' Reads the offset from the style, so a change through ExtensionOffset or
            ' DimensionStyle counts. Example: offset 2 and ExtensionBelow 0 give 2; ExtensionBelow
            ' 3 gives 5.
            Return m_VisibleDims.ExtLineOffset + ExtensionBelow
        End Get
    End Property

#End Region

#Region "Font"

    Public Property Font As Font Implements IDimensionSettings.Font
        Get
            Return m_Font
        End Get
        Set(value As Font)
            ' Direct assignment does not update FontName, FontSize or the text style, and the next
            ' FontName or FontSize assignment replaces this Font.
            m_Font = value
        End Set
    End Property

    Public Property FontName As String Implements IDimensionSettings.FontName
        Get
            Return m_DefaultFont
        End Get
        Set(value As String)
            m_DefaultFont = value
            ' Rebuilds the GDI+ Font from the current size, style and units. Font is Nothing until
            ' FontName or FontSize is set. The dimension text style takes the new font too.
            m_VisibleText.FontFile = value
            Font = New Font(value,
                            FontSize,
                            FontStyle,
                            Units)
        End Set
    End Property

    Public Property FontSize As Single Implements IDimensionSettings.FontSize
        Get
            Return m_VisibleDims.TextHeight
        End Get
        Set(value As Single)
            ' Writes both heights: the dimension TextHeight, which the getter reads back, and the
            ' text style height, which then stops being 0. Example: 3.5 sets both to 3.5 and
            ' builds a 3.5-unit Font in the current Units.
            m_VisibleDims.TextHeight = value
            m_VisibleText.Height = value

            Font = New Font(FontName,
                            value,
                            FontStyle,
                            Units)
        End Set
    End Property

    Public Property FontStyle As FontStyle Implements IDimensionSettings.FontStyle
        Get
            Return m_FontStyle
        End Get
        Set(value As FontStyle)
            ' Does not rebuild the Font; the new style applies at the next FontName or FontSize
            ' assignment.
            m_FontStyle = value
        End Set
    End Property

    Public Property TextColor As Color Implements IDimensionSettings.TextColor
        Get
            Return m_VisibleDims.TextColor.ToColor()
        End Get
        Set(value As Color)
            ' Replaces the ByBlock default with an explicit color.
            m_VisibleDims.TextColor = New netDxf.AciColor(value)
        End Set
    End Property

    Public Property TextOffset As Single Implements IDimensionSettings.TextOffset
        Get
            Return m_VisibleDims.TextOffset
        End Get
        Set(value As Single)
            m_VisibleDims.TextOffset = value
        End Set
    End Property

#End Region

#Region "Lines"

    Public Property LineColor As Color Implements IDimensionSettings.LineColor
        Get
            Return m_VisibleDims.DimLineColor.ToColor()
        End Get
        Set(value As Color)
            ' One color goes to both dimension and extension lines, while the getter reads only
            ' the dimension line color.
            m_VisibleDims.DimLineColor = New netDxf.AciColor(value)
            m_VisibleDims.ExtLineColor = New netDxf.AciColor(value)
        End Set
    End Property

    Public Property LineWidth As Single Implements IDimensionSettings.LineWidth
        Get
            ' Returns the Lineweight member's number, such as 0 for W0 and 25 for W25, which the
            ' setter accepts back.
            Return m_VisibleDims.DimLineLineweight
        End Get
        Set(value As Single)

            Dim lWeight As Lineweight
            ' The Single is parsed through its text. 25 becomes "25" and maps to the Lineweight
            ' member numbered 25, while 0.25 does not parse and the weight stays as it was, and
            ' so does an integer that names no member. Only the dimension line weight changes;
            ' extension lines keep theirs.
            If System.Enum.TryParse(value.ToString, lWeight) AndAlso System.Enum.IsDefined(GetType(Lineweight), lWeight) Then
                m_VisibleDims.DimLineLineweight = lWeight
            End If

        End Set
    End Property

#End Region

#End Region

#Region "HIDDEN DIMENSION FORMAT SETTINGS"

#Region "Lines"

    Public Property Pen As Pen Implements IDimensionSettings.Pen
        Get
            ' Stored only; nothing in this class applies it to the netDxf style.
            Return m_HiddenPen
        End Get
        Set(value As Pen)
            m_HiddenPen = value
        End Set
    End Property

    Public Property PenType As PenType Implements IDimensionSettings.PenType
        Get
            Return m_HiddenPenType
        End Get
        Set(value As PenType)
            m_HiddenPenType = value
        End Set
    End Property

#End Region

#End Region

#Region "TEXT FORMAT SETTINGS"

    ''' <summary>
    ''' Kept only as a field, like the two alternate text positions below; the netDxf style's text
    ''' placement is not changed here.
    ''' </summary>
    Public Property ForceTextOutside As Boolean Implements IDimensionSettings.ForceTextOutside
        Get
            Return m_ForceTextOutside
        End Get
        Set(value As Boolean)
            m_ForceTextOutside = value
        End Set
    End Property

    Public Property TextAltHorizontalPosition As IDimensionSettings.HorizontalPosition Implements IDimensionSettings.TextAltHorizontalPosition
        Get
            Return m_TextAltHorizontalPosition
        End Get
        Set(value As IDimensionSettings.HorizontalPosition)
            m_TextAltHorizontalPosition = value
        End Set
    End Property

    Public Property TextAltVerticalPosition As IDimensionSettings.VerticalPosition Implements IDimensionSettings.TextAltVerticalPosition
        Get
            Return m_TextAltVerticalPosition
        End Get
        Set(value As IDimensionSettings.VerticalPosition)
            m_TextAltVerticalPosition = value
        End Set
    End Property

#End Region

#Region "GENERAL SETTINGS"

    Public Property ProximityFixed As Boolean Implements IDimensionSettings.ProximityFixed
        Get
            Return m_ProximityRuleFixed
        End Get
        Set(value As Boolean)
            m_ProximityRuleFixed = value
        End Set
    End Property

#Region "Backup Methods"

#Region "VISIBLE DIMENSION FORMAT SETTINGS"

    ''' <summary>
    ''' Restore to startup / default settings.
    ''' </summary>
    Public Sub Restore() Implements IDimensionSettings.Restore
        ' Assigns a copy of the backup, so later edits to the current style do not reach it.
        ' Callers that took the object from DimensionStyle earlier keep the old one. Before any
        ' Save, this yields the backup as the constructor left it, with netDxf defaults. The arrow
        ' flags are not reset, so Arrow1Visible and Arrow2Visible can disagree with the restored
        ' arrowheads.
        m_VisibleDims = m_InactiveDims.Clone("VisibleDimensions") ' Restore data.
    End Sub

    Public Sub Save() Implements IDimensionSettings.Save
        ' Each Save replaces the previous backup, so only the latest saved state can be restored.
        m_InactiveDims = m_VisibleDims.Clone("InactiveDimensions") ' Save data.
    End Sub

#End Region

#End Region

#Region "Backup Methods"

#Region "HIDDEN DIMENSION FORMAT SETTINGS"

    ''' <summary>
    ''' Restore settings from the private backup.
    ''' </summary>
    Protected Friend Sub RestorePrivate()
        ' This copies the private backup in the same way as Restore. Before any SavePrivate it
        ' yields the HiddenDimensions style with netDxf defaults.
        m_VisibleDims = m_HiddenDims.Clone("VisibleDimensions") ' Restore data.
    End Sub

    ''' <summary>
    ''' Save settings to the private backup.
    ''' </summary>
    Protected Friend Sub SavePrivate()
        ' Uses a slot apart from the public backup, so Save/Restore and this pair do not overwrite
        ' each other.
        m_HiddenDims = m_VisibleDims.Clone("InactiveDimensions") ' Save data.
    End Sub

#End Region

#End Region

#End Region

#Region "IDimensionSettings"

#Region " NOT USED IN DXF "

    Public Property Prefix As String Implements IDimensionSettings.Prefix
        Get
            ' Stored in the netDxf style as the text placed before the measurement.
            Return m_VisibleDims.DimPrefix
        End Get
        Set(value As String)
            m_VisibleDims.DimPrefix = value
        End Set
    End Property

    Public Property Suffix As String Implements IDimensionSettings.Suffix
        Get
            Return m_VisibleDims.DimSuffix
        End Get
        Set(value As String)
            m_VisibleDims.DimSuffix = value
        End Set
    End Property

    Public Property Units As GraphicsUnit Implements IDimensionSettings.Units
        Get
            ' Architectural maps to Inch and Decimal maps to Millimeter, matching the pairs the
            ' setter writes.
            Select Case m_VisibleDims.DimLengthUnits
                Case LinearUnitType.Decimal
                    Return GraphicsUnit.Millimeter
                Case LinearUnitType.Architectural
                    Return GraphicsUnit.Inch
            End Select
        End Get
        Set(value As GraphicsUnit)
            ' Inch sets Architectural with 1/16 round-off. Millimeter sets Decimal with round-off
            ' 1, so 12.4 shows as 12. Any other unit leaves the style unchanged. The Font is not
            ' rebuilt here.
            Select Case value
                Case GraphicsUnit.Inch
                    m_VisibleDims.DimLengthUnits = LinearUnitType.Architectural
                    m_VisibleDims.DimRoundoff = 0.0625 ' 1/16"
                Case GraphicsUnit.Millimeter
                    m_VisibleDims.DimLengthUnits = LinearUnitType.Decimal
                    m_VisibleDims.DimRoundoff = 1
            End Select
        End Set
    End Property

#End Region

#End Region

End Class
End Namespace
