' Holds the text drawing settings behind ITextSettings: rotation, alignment, offset, units, slant,
' a color brush and a font. It keeps two independent single-slot snapshots, one for Save/Restore
' and one for SavePrivate/RestorePrivate, each held in another TextSettings created on the first
' save. Restoring before any save leaves every setting unchanged. The FontName, FontSize and
' FontStyle setters rebuild the font from the current one using the stored Units, so Units should
' be set before them.
Imports System.Drawing.Drawing2D

Namespace SYVEZA
Public Class TextSettings
    Implements ITextSettings
    ''' <summary>
    ''' Snapshot for Save/Restore; stays Nothing until the first Save.
    ''' </summary>
    Private saveTexts As TextSettings
    ''' <summary>
    ''' Second snapshot, so a SavePrivate/RestorePrivate pair does not overwrite what a caller
    ''' stored with Save.
    ''' </summary>
    Private savePrivateTexts As TextSettings

    Private _brush As SolidBrush
    Private _font As Font
    ''' <summary>
    ''' Starts as Black to match the initial brush, so PreviousColor reads Black until Color is
    ''' first set.
    ''' </summary>
    Private _previousColor As Color = Color.Black
    Private _rotation As Single
    Private _alignment As StringAlignment
    Private _offset As Single
    Private _units As GraphicsUnit

    ''' <summary>
    ''' The font is created here, so the font setters that read _font always have a font to copy
    ''' from.
    ''' </summary>
    Sub New()
        Rotation = 0.0F
        TextAlignment = StringAlignment.Near
        TextOffset = 0.0F
        Units = GraphicsUnit.Inch

        _brush = New SolidBrush(Color.Black)
        _font = New Font("Microsoft Sans Serif", 1.0F, FontStyle.Regular, GraphicsUnit.Inch)
    End Sub

    Public Property Rotation As Single Implements ITextSettings.Rotation
        Get
            Return _rotation
        End Get
        Set(value As Single)
            _rotation = value
        End Set
    End Property

    Public Property TextAlignment As StringAlignment Implements ITextSettings.TextAlignment
        Get
            Return _alignment
        End Get
        Set(value As StringAlignment)
            _alignment = value
        End Set
    End Property

    Public Property TextOffset As Single Implements ITextSettings.TextOffset
        Get
            Return _offset
        End Get
        Set(value As Single)
            _offset = value
        End Set
    End Property

    Public Property Units As GraphicsUnit Implements ITextSettings.Units
        Get
            Return _units
        End Get
        Set(value As GraphicsUnit)
            _units = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a brush directly does not update _previousColor, unlike the Color setter.
    ''' </summary>
    Public Property Brush As SolidBrush
        Get
            Return _brush
        End Get
        Set(value As SolidBrush)
            _brush = value
        End Set
    End Property

    Public Property Color As Color Implements ITextSettings.Color
        Get
            Return _brush.Color
        End Get
        Set(value As Color)
            ' The old color is recorded before the brush is replaced: for example, Black then
            ' Color = Red gives PreviousColor Black and Color Red.
            _previousColor = _brush.Color
            _brush = New SolidBrush(value)
        End Set
    End Property

    Public ReadOnly Property PreviousColor As Color Implements ITextSettings.PreviousColor
        Get
            Return _previousColor
        End Get
    End Property

    Public Property Font As Font Implements ITextSettings.Font
        Get
            Return _font
        End Get
        Set(value As Font)
            If _font IsNot Nothing Then
                _font = Nothing
            End If
            _font = value
        End Set
    End Property

    Public Property FontName As String Implements ITextSettings.FontName
        Get
            Return _font.Name
        End Get
        Set(value As String)
            ' The size number is kept, but the unit comes from _units and not from the old font: a
            ' 12-point font becomes 12 inches while Units is Inch.
            _font = New Font(value, _font.Size, _font.Style, _units)
        End Set
    End Property

    Public Property FontSize As Single Implements ITextSettings.FontSize
        Get
            Return _font.Size
        End Get
        Set(value As Single)
            _font = New Font(_font.Name, value, _font.Style, _units)
        End Set
    End Property

    Public Property FontStyle As FontStyle Implements ITextSettings.FontStyle
        Get
            Return _font.Style
        End Get
        Set(value As FontStyle)
            _font = New Font(_font.Name, _font.Size, value, _units)
        End Set
    End Property

    Private _slant As Single

    Public Property Slant As Single Implements ITextSettings.Slant
        Get
            Return _slant
        End Get
        Set(value As Single)
            _slant = value
        End Set
    End Property


    Public Sub Save() Implements ITextSettings.Save
        If saveTexts Is Nothing Then
            saveTexts = New TextSettings()
        End If

        ' Units is copied first, so the fonts rebuilt by the FontName, FontSize and FontStyle
        ' setters use the saved Units. A later Save overwrites the single snapshot.
        With saveTexts
            .Units = Units
            .Color = Color
            .Font = Font
            .FontName = FontName
            .FontSize = FontSize
            .FontStyle = FontStyle
            .Rotation = Rotation
            .TextAlignment = TextAlignment
            .Slant = Slant
            .TextOffset = TextOffset

        End With
    End Sub


    Public Sub Restore() Implements ITextSettings.Restore
        If saveTexts IsNot Nothing Then
            Units = saveTexts.Units
            ' Going through the Color setter makes PreviousColor the color that was in effect just
            ' before Restore, not the saved one.
            Color = saveTexts.Color
            ' The saved font is assigned first; the next three setters then rebuild it in the
            ' restored Units.
            Font = saveTexts.Font
            FontName = saveTexts.FontName
            FontSize = saveTexts.FontSize
            FontStyle = saveTexts.FontStyle
            Rotation = saveTexts.Rotation
            TextAlignment = saveTexts.TextAlignment
            Slant = saveTexts.Slant
            TextOffset = saveTexts.TextOffset

        End If
    End Sub


    ''' <summary>
    ''' Same copy order as Save, but the copy goes into the private snapshot, which is overwritten
    ''' by each call.
    ''' </summary>
    Protected Friend Sub SavePrivate()
        If savePrivateTexts Is Nothing Then
            savePrivateTexts = New TextSettings()
        End If

        With savePrivateTexts
            .Units = Units
            .Color = Color
            .Font = Font
            .FontName = FontName
            .FontSize = FontSize
            .FontStyle = FontStyle
            .Rotation = Rotation
            .TextAlignment = TextAlignment
            .Slant = Slant
            .TextOffset = TextOffset

        End With
    End Sub


    ''' <summary>
    ''' Does nothing if SavePrivate was never called; otherwise it restores the same fields in the
    ''' same order as Restore.
    ''' </summary>
    Protected Friend Sub RestorePrivate()
        If savePrivateTexts IsNot Nothing Then
            Units = savePrivateTexts.Units
            Color = savePrivateTexts.Color
            Font = savePrivateTexts.Font
            FontName = savePrivateTexts.FontName
            FontSize = savePrivateTexts.FontSize
            FontStyle = savePrivateTexts.FontStyle
            Rotation = savePrivateTexts.Rotation
            TextAlignment = savePrivateTexts.TextAlignment
            Slant = savePrivateTexts.Slant
            TextOffset = savePrivateTexts.TextOffset

        End If
    End Sub

End Class
End Namespace
