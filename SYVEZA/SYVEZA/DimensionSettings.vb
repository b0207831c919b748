Namespace SYVEZA
''' <summary>
''' Specifies the dimension settings for user defined dimensioning made programatically.
''' </summary>
Public Class DimensionSettings
    Implements IDimensionSettings

    Private _snapshot As DimensionSettings
    Private _snapshotPrivate As DimensionSettings

#Region " Constructors "

    ''' <summary>
    ''' Create a new dimension style that can be used in <see cref="Dimension">Dimension</see> entities
    ''' </summary>
    Public Sub New()
        Me.ArrowDirection = IDimensionSettings.ArrowsDirection.ArrowsIn
        Me.Arrow1Visible = True
        Me.Arrow2Visible = True
        Me.Extension1Visible = True
        Me.Extension2Visible = True
        Me.ForceTextOutside = False
        Me.TextAltHorizontalPosition = IDimensionSettings.HorizontalPosition.Left
        Me.TextAltVerticalPosition = IDimensionSettings.VerticalPosition.Above
        Me.ProximityFixed = True
        Me.Units = GraphicsUnit.Inch

        _brushText = New SolidBrush(Color.Black)
        _fontText = New Font("Arial", 1, System.Drawing.FontStyle.Regular, GraphicsUnit.Inch)
        _penDimLine = New Pen(Color.Black, 0.25F)

    End Sub

#End Region

#Region " Properties "
    ''' <summary>
    ''' Gets or sets the ArrowsDirection.
    ''' </summary>
    Public Property ArrowDirection As IDimensionSettings.ArrowsDirection _
Implements IDimensionSettings.ArrowDirection
        Get
            Return _arrowDir
        End Get
        Set(value As IDimensionSettings.ArrowsDirection)
            _arrowDir = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the arrow size.
    ''' </summary>
    Public Property ArrowSize As Single _
Implements IDimensionSettings.ArrowSize
        Get
            Return _arrowSize
        End Get
        Set(value As Single)
            _arrowSize = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the length of the dimension line when the arrows are not displayed inside the extension lines.
    ''' </summary>
    Public Property ArrowsOutDimLineLength As Single _
Implements IDimensionSettings.ArrowsOutDimLineLength
        Get
            Return ArrowsOutDimLineLength1
        End Get
        Set(value As Single)
            Me._arrowsOutDimLineLength1 = value
            Me._arrowsOutDimLineLength2 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the arrow line1 length when the arrows are not displayed inside the extension lines.
    ''' </summary>
    Public Property ArrowsOutDimLineLength1 As Single _
Implements IDimensionSettings.ArrowsOutDimLineLength1
        Get
            Return _arrowsOutDimLineLength1
        End Get
        Set(value As Single)
            Me._arrowsOutDimLineLength1 = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the arrow line2 length when the arrows are not displayed inside the extension lines.
    ''' </summary>
    Public Property ArrowsOutDimLineLength2 As Single _
Implements IDimensionSettings.ArrowsOutDimLineLength2
        Get
            Return _arrowsOutDimLineLength2
        End Get
        Set(value As Single)
            Me._arrowsOutDimLineLength2 = value
        End Set
    End Property

    ''' <summary>
    ''' Determine if the arrow1 (first vertex) is visible.
    ''' </summary>
    Public Property Arrow1Visible As Boolean _
Implements IDimensionSettings.Arrow1Visible
        Get
            Return Me._arrow1Visible
        End Get
        Set(value As Boolean)
            Me._arrow1Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Determine if the arrow2 (second vertex) is visible.
    ''' </summary>
    Public Property Arrow2Visible As Boolean _
Implements IDimensionSettings.Arrow2Visible
        Get
            Return Me._arrow2Visible
        End Get
        Set(value As Boolean)
            Me._arrow2Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Determine if the extension line1 (first vertex) is visible.
    ''' </summary>
    Public Property Extension1Visible As Boolean _
Implements IDimensionSettings.Extension1Visible
        Get
            Return Me._extension1Visible
        End Get
        Set(value As Boolean)
            Me._extension1Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Determine if the extension line2 (second vertex) is visible.
    ''' </summary>
    Public Property Extension2Visible As Boolean _
Implements IDimensionSettings.Extension2Visible
        Get
            Return Me._extension2Visible
        End Get
        Set(value As Boolean)
            Me._extension2Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the extension line length above the dimension line.
    ''' </summary>
    Public Property ExtensionAbove As Single _
Implements IDimensionSettings.ExtensionAbove
        Get
            Return _extAbove
        End Get
        Set(value As Single)
            _extAbove = value
            If _defaultTextOffset = 0 Then
                _defaultTextOffset = _extAbove * 1.5
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets the actual extension line length.
    ''' </summary>
    Public ReadOnly Property ExtensionWithOffset As Single _
Implements IDimensionSettings.ExtensionWithOffset
        Get
            Return ExtensionOffset + ExtensionBelow + ExtensionAbove
        End Get

    End Property

    ''' <summary>
    ''' Gets or sets the extension line length below the dimension line.
    ''' </summary>
    Public Property ExtensionBelow As Single _
Implements IDimensionSettings.ExtensionBelow
        Get
            Return _extBelow
        End Get
        Set(value As Single)
            _extBelow = value
        End Set
    End Property

    ''' <summary>
    ''' Force the text outside the dimension line.
    ''' </summary>
    Public Property ForceTextOutside As Boolean _
Implements IDimensionSettings.ForceTextOutside
        Get
            Return _forcetextoutside
        End Get
        Set(value As Boolean)
            _forcetextoutside = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets how far the text is placed above the line or below the line
    ''' depending on TextAltVerticalPosition.
    ''' </summary>
    Public Property TextOffset As Single _
Implements IDimensionSettings.TextOffset
        Get
            Return _textOffset
        End Get
        Set(value As Single)
            _textOffset = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets how far the text will be placed, either left, center or right of the dimension line
    ''' when the text doesn't fit inside the extension lines.
    ''' </summary>
    Public Property TextAltHorizontalPosition As IDimensionSettings.HorizontalPosition _
Implements IDimensionSettings.TextAltHorizontalPosition
        Get
            Return _textAltHorizontalPosition
        End Get
        Set(value As IDimensionSettings.HorizontalPosition)
            _textAltHorizontalPosition = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets how far the text will be placed, either above, center or below the dimention line
    ''' when text is outside the dimension line.
    ''' </summary>
    Public Property TextAltVerticalPosition As IDimensionSettings.VerticalPosition _
Implements IDimensionSettings.TextAltVerticalPosition
        Get
            Return _textAltVerticalPosition
        End Get
        Set(value As IDimensionSettings.VerticalPosition)
            _textAltVerticalPosition = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the extension line offset from the origin points.
    ''' </summary>
    Public Property ExtensionOffset As Single _
Implements IDimensionSettings.ExtensionOffset
        Get
            Return _extlineOffset
        End Get
        Set(value As Single)
            _extlineOffset = value
        End Set
    End Property

    ''' <summary>
    ''' Determine if the arrows, used when <see cref="DimensionArrowDirection">arrows out</see> style is applied, are separated from text.
    ''' </summary>
    Public Property ProximityFixed As Boolean _
Implements IDimensionSettings.ProximityFixed
        Get
            Return _fixedproximity
        End Get
        Set(value As Boolean)
            _fixedproximity = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the unit of measurement.
    ''' </summary>
    Public Property Units As GraphicsUnit _
Implements IDimensionSettings.Units
        Get
            Return _units
        End Get
        Set(value As GraphicsUnit)
            _units = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Font for the text string.
    ''' </summary>
    Public Property Font As Font _
Implements IDimensionSettings.Font
        Get
            Return _fontText
        End Get
        Set(value As Font)
            If _fontText IsNot Nothing Then
                _fontText = Nothing
            End If
            _fontText = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Font name for the text string.
    ''' </summary>
    Public Property FontName As String _
Implements IDimensionSettings.FontName
        Get
            Return _fontText.Name
        End Get
        Set(value As String)
            _fontText = New Font(value, _fontText.Size, _fontText.Style, _units)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Font size for the text string.
    ''' </summary>
    Public Property FontSize As Single _
Implements IDimensionSettings.FontSize
        Get
            Return _fontText.Size
        End Get
        Set(value As Single)
            If value > 0 Then
                _fontText = New Font(_fontText.Name, value, _fontText.Style, _units)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the Font style for the text string.
    ''' </summary>
    Public Property FontStyle As System.Drawing.FontStyle _
Implements IDimensionSettings.FontStyle
        Get
            Return _fontText.Style
        End Get
        Set(value As System.Drawing.FontStyle)
            _fontText = New Font(_fontText.Name, _fontText.Size, value, _units)
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the dimension line color.
    ''' </summary>
    Public Property LineColor As Color _
Implements IDimensionSettings.LineColor
        Get
            Return _penDimLine.Color
        End Get
        Set(value As Color)
            _penDimLine.Color = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the dimension line width.
    ''' </summary>
    Public Property LineWidth As Single _
Implements IDimensionSettings.LineWidth
        Get
            Return _penDimLine.Width
        End Get
        Set(value As Single)
            _penDimLine.Width = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the dimension line Pen.
    ''' </summary>
    Public Property Pen As Pen _
Implements IDimensionSettings.Pen
        Get
            Return _penDimLine
        End Get
        Set(value As Pen)
            _penDimLine = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the dimension PenType.
    ''' </summary>
    Public Property PenType As System.Drawing.Drawing2D.PenType _
Implements IDimensionSettings.PenType
        Get
            Return _penDimLine.PenType
        End Get
        Set(value As System.Drawing.Drawing2D.PenType)
            _pentype = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the dimension text color.
    ''' </summary>
    Public Property TextColor As Color _
Implements IDimensionSettings.TextColor
        Get
            Return _brushText.Color
        End Get
        Set(value As Color)
            _brushText.Color = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets text added before the dimension.
    ''' </summary>
    Public Property Prefix As String _
Implements IDimensionSettings.Prefix
        Get
            Return _prefix
        End Get
        Set(value As String)
            _prefix = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets text added after the dimension.
    ''' </summary>
    Public Property Suffix As String _
Implements IDimensionSettings.Suffix
        Get
            Return _suffix
        End Get
        Set(value As String)
            _suffix = value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Save the current settings.
    ''' </summary>
    Public Sub Save() Implements IDimensionSettings.Save
        _snapshot = New DimensionSettings
        With _snapshot
            .ArrowDirection = Me.ArrowDirection
            .ArrowSize = Me.ArrowSize
            .ArrowsOutDimLineLength = Me.ArrowsOutDimLineLength
            .ArrowsOutDimLineLength1 = Me.ArrowsOutDimLineLength1
            .ArrowsOutDimLineLength2 = Me.ArrowsOutDimLineLength2
            .Arrow1Visible = Me.Arrow1Visible
            .Arrow2Visible = Me.Arrow2Visible
            .Extension1Visible = Me.Extension1Visible
            .Extension2Visible = Me.Extension2Visible
            .ExtensionAbove = Me.ExtensionAbove
            .ExtensionBelow = Me.ExtensionBelow
            .Font = Me.Font
            .FontName = Me.FontName
            .FontSize = Me.FontSize
            .FontStyle = Me.FontStyle
            .LineColor = Me.LineColor
            .LineWidth = Me.LineWidth
            .ExtensionOffset = Me.ExtensionOffset
            .Prefix = Me.Prefix
            .ProximityFixed = Me.ProximityFixed
            .Suffix = Me.Suffix
            .TextAltHorizontalPosition = Me.TextAltHorizontalPosition
            .TextAltVerticalPosition = Me.TextAltVerticalPosition
            .TextColor = Me.TextColor
            .TextOffset = Me.TextOffset
            .Units = Me.Units
            .ForceTextOutside = Me.ForceTextOutside
        End With
    End Sub

    ''' <summary>
    ''' Restores the current settings.
    ''' </summary>
    Public Sub Restore() Implements IDimensionSettings.Restore
        If _snapshot IsNot Nothing Then
            With _snapshot
                Me.ArrowDirection = .ArrowDirection
                Me.ArrowSize = .ArrowSize
                Me.ArrowsOutDimLineLength = .ArrowsOutDimLineLength
                Me.ArrowsOutDimLineLength1 = .ArrowsOutDimLineLength1
                Me.ArrowsOutDimLineLength2 = .ArrowsOutDimLineLength2
                Me.Arrow1Visible = .Arrow1Visible
                Me.Arrow2Visible = .Arrow2Visible
                Me.Extension1Visible = .Extension1Visible
                Me.Extension2Visible = .Extension2Visible
                Me.ExtensionAbove = .ExtensionAbove
                Me.ExtensionBelow = .ExtensionBelow
                Me.Font = .Font
                Me.FontName = .FontName
                Me.FontSize = .FontSize
                Me.FontStyle = .FontStyle
                Me.LineColor = .LineColor
                Me.LineWidth = .LineWidth
                Me.ExtensionOffset = .ExtensionOffset
                Me.Prefix = .Prefix
                Me.ProximityFixed = .ProximityFixed
                Me.Suffix = .Suffix
                Me.TextAltHorizontalPosition = .TextAltHorizontalPosition
                Me.TextAltVerticalPosition = .TextAltVerticalPosition
                Me.TextColor = .TextColor
                Me.TextOffset = .TextOffset
                Me.Units = .Units
                Me.ForceTextOutside = .ForceTextOutside
            End With
        End If
    End Sub

    ''' <summary>
    ''' Save the current settings.
    ''' </summary>
    Protected Friend Sub SavePrivate()
        _snapshotPrivate = New DimensionSettings
        With _snapshotPrivate
            .ArrowDirection = Me.ArrowDirection
            .ArrowSize = Me.ArrowSize
            .ArrowsOutDimLineLength = Me.ArrowsOutDimLineLength
            .ArrowsOutDimLineLength1 = Me.ArrowsOutDimLineLength1
            .ArrowsOutDimLineLength2 = Me.ArrowsOutDimLineLength2
            .Arrow1Visible = Me.Arrow1Visible
            .Arrow2Visible = Me.Arrow2Visible
            .Extension1Visible = Me.Extension1Visible
            .Extension2Visible = Me.Extension2Visible
            .ExtensionAbove = Me.ExtensionAbove
            .ExtensionBelow = Me.ExtensionBelow
            .Font = Me.Font
            .FontName = Me.FontName
            .FontSize = Me.FontSize
            .FontStyle = Me.FontStyle
            .LineColor = Me.LineColor
            .LineWidth = Me.LineWidth
            .ExtensionOffset = Me.ExtensionOffset
            .Prefix = Me.Prefix
            .ProximityFixed = Me.ProximityFixed
            .Suffix = Me.Suffix
            .TextAltHorizontalPosition = Me.TextAltHorizontalPosition
            .TextAltVerticalPosition = Me.TextAltVerticalPosition
            .TextColor = Me.TextColor
            .TextOffset = Me.TextOffset
            .Units = Me.Units
            .ForceTextOutside = Me.ForceTextOutside
        End With
    End Sub

    ''' <summary>
    ''' Restores the current settings.
    ''' </summary>
    Protected Friend Sub RestorePrivate()
        If _snapshotPrivate IsNot Nothing Then
            With _snapshotPrivate
                Me.ArrowDirection = .ArrowDirection
                Me.ArrowSize = .ArrowSize
                Me.ArrowsOutDimLineLength = .ArrowsOutDimLineLength
                Me.ArrowsOutDimLineLength1 = .ArrowsOutDimLineLength1
                Me.ArrowsOutDimLineLength2 = .ArrowsOutDimLineLength2
                Me.Arrow1Visible = .Arrow1Visible
                Me.Arrow2Visible = .Arrow2Visible
                Me.Extension1Visible = .Extension1Visible
                Me.Extension2Visible = .Extension2Visible
                Me.ExtensionAbove = .ExtensionAbove
                Me.ExtensionBelow = .ExtensionBelow
                Me.Font = .Font
                Me.FontName = .FontName
                Me.FontSize = .FontSize
                Me.FontStyle = .FontStyle
                Me.LineColor = .LineColor
                Me.LineWidth = .LineWidth
                Me.ExtensionOffset = .ExtensionOffset
                Me.Prefix = .Prefix
                Me.ProximityFixed = .ProximityFixed
                Me.Suffix = .Suffix
                Me.TextAltHorizontalPosition = .TextAltHorizontalPosition
                Me.TextAltVerticalPosition = .TextAltVerticalPosition
                Me.TextColor = .TextColor
                Me.TextOffset = .TextOffset
                Me.Units = .Units
                Me.ForceTextOutside = .ForceTextOutside
            End With
        End If
    End Sub

#End Region

#Region " Private "
    Private _defaultTextOffset As Single
    Private _arrowDir As IDimensionSettings.ArrowsDirection
    Private _arrowSize As Single
    Private _arrowsOutDimLineLength1 As Single
    Private _arrowsOutDimLineLength2 As Single
    Private _arrow1Visible As Boolean
    Private _arrow2Visible As Boolean
    Private _extension1Visible As Boolean
    Private _extension2Visible As Boolean
    Private _extAbove As Single
    Private _extBelow As Single
    Private _forcetextoutside As Boolean
    Private _textOffset As Single
    Private _textAltHorizontalPosition As IDimensionSettings.HorizontalPosition
    Private _textAltVerticalPosition As IDimensionSettings.VerticalPosition
    ''' <summary>
    ''' Gets or sets the extension line offset from the origin points.
    ''' </summary>
    Private _extlineOffset As Single
    Private _fixedproximity As Boolean
    Private _units As GraphicsUnit
    Private _fontText As Font
    Private _penDimLine As Pen
    Private _brushText As SolidBrush
    Private _pentype As System.Drawing.Drawing2D.PenType
    Private _prefix As String
    Private _suffix As String

#End Region

End Class
End Namespace
