' Keeps text settings for DXF output: a netDxf TextStyle holding the height, plus plain fields for
' color, font, rotation, slant, alignment, offset and units. FontName and FontSize rebuild a GDI+
' Font from the current name, size, style and units, so FontStyle and Units must be set before
' them to show in that Font. Save/Restore and SavePrivate/RestorePrivate copy the current
' TextStyle to and from two separate backup slots. Only the TextStyle is backed up; the plain
' fields keep their values through a Restore.
Imports netDxf.Tables

Namespace SYVEZA
Public Class DxfTextSettings
    Implements ITextSettings

#Region " Fields "

    ''' <summary>
    ''' Holds the color that was current before the latest Color assignment; both fields start at
    ''' AciColor.Default.
    ''' </summary>
    Private m_PreviousColor As netDxf.AciColor = netDxf.AciColor.Default
    Private m_Color As netDxf.AciColor = netDxf.AciColor.Default
    '<summary>Current.</summary>
    Private m_VisibleText As TextStyle
    '<summary>Inactive.</summary>
    Private m_InactiveText As TextStyle
    '<summary>Default.</summary>
    Private m_InternalText As TextStyle
    Private m_DefaultFont As String
    Private m_Font As Font
    Private m_FontStyle As FontStyle
    Private m_Rotation As Single
    Private m_Slant As Single
    Private m_TextAlignment As StringAlignment

    Private m_TextOffset As Single
    Private m_TextUnits As GraphicsUnit

#End Region

#Region " Constructor "

    Public Sub New()

        m_VisibleText = New TextStyle("Century Gothic")
        m_InactiveText = New TextStyle("Century Gothic")
        ' The backups start as plain styles, so Restore before any Save yields netDxf defaults
        ' rather than height 4.
        m_InternalText = New TextStyle("Century Gothic")
        m_DefaultFont = "Century Gothic"
        With m_VisibleText
            ' FontSize returns this value, 4, until it is assigned.
            .Height = 4
            .IsBackward = False
            .IsUpsideDown = False
            .IsVertical = False
            .ObliqueAngle = 0
        End With

    End Sub

#End Region

    Public ReadOnly Property TextStyle As TextStyle
        Get
            Return m_VisibleText
        End Get
    End Property

#Region " ITextSettings "

#Region " NOT USED IN DXF "

#Region " Properties "

    Public Property Color As Color Implements ITextSettings.Color
        Get
            Return m_Color.ToColor
        End Get
        Set(value As Color)
            ' Example: setting Red and then Blue leaves PreviousColor Red and Color Blue; setting
            ' the same color twice makes both equal.
            m_PreviousColor = m_Color
            m_Color = New netDxf.AciColor(value)
        End Set
    End Property

    Public Property Font As Font Implements ITextSettings.Font
        Get
            Return m_Font
        End Get
        Set(value As Font)
            ' Direct assignment does not change FontName or the style height, and the next
            ' FontName or FontSize assignment replaces it.
            m_Font = value
        End Set
    End Property

    Public Property FontName As String Implements ITextSettings.FontName
        Get
            Return m_DefaultFont
        End Get
        Set(value As String)
            m_DefaultFont = value
            ' Only the name field and the Font change; the TextStyle is left as it was.
            Font = New Font(value, FontSize, FontStyle, Units)
        End Set
    End Property

    Public Property FontSize As Single Implements ITextSettings.FontSize
        Get
            Return m_VisibleText.Height
        End Get
        Set(value As Single)
            ' The height lives in the TextStyle, so Save and Restore carry it, unlike the other
            ' fields.
            m_VisibleText.Height = value
            Font = New Font(FontName, value, FontStyle, Units)
        End Set
    End Property

    Public Property FontStyle As FontStyle Implements ITextSettings.FontStyle
        Get
            Return m_FontStyle
        End Get
        Set(value As FontStyle)
            ' Does not rebuild the Font; the new style applies at the next FontName or FontSize
            ' assignment.
            m_FontStyle = value
        End Set
    End Property

    Public ReadOnly Property PreviousColor As Color Implements ITextSettings.PreviousColor
        Get
            Return m_PreviousColor.ToColor
        End Get
    End Property

    Public Property Rotation As Single Implements ITextSettings.Rotation
        Get
            Return m_Rotation
        End Get
        Set(value As Single)
            m_Rotation = value
        End Set
    End Property

    Public Property Slant As Single Implements ITextSettings.Slant
        Get
            Return m_Slant
        End Get
        Set(value As Single)
            m_Slant = value
        End Set
    End Property

    Public Property TextAlignment As StringAlignment Implements ITextSettings.TextAlignment
        Get
            Return m_TextAlignment
        End Get
        Set(value As StringAlignment)
            m_TextAlignment = value
        End Set
    End Property

    Public Property TextOffset As Single Implements ITextSettings.TextOffset
        Get
            Return m_TextOffset
        End Get
        Set(value As Single)
            m_TextOffset = value
        End Set
    End Property

    Public Property Units As GraphicsUnit Implements ITextSettings.Units
        Get
            Return m_TextUnits
        End Get
        Set(value As GraphicsUnit)
            ' Does not rebuild the Font; the new unit applies at the next FontName or FontSize
            ' assignment.
            m_TextUnits = value
        End Set
    End Property

#End Region

#Region " Backup Procedures "

    Public Sub Save() Implements ITextSettings.Save
        ' Each Save replaces the single backup, so only the latest state can be restored.
        m_InactiveText = m_VisibleText.Clone
    End Sub

    Public Sub Restore() Implements ITextSettings.Restore
        ' Copies the backup, so edits after Restore do not change it. TextStyle then returns a
        ' different object than before.
        m_VisibleText = m_InactiveText.Clone
    End Sub

    Protected Friend Sub SavePrivate()
        ' Uses a slot apart from Save, so the public and private pairs do not overwrite each
        ' other.
        m_InternalText = m_VisibleText.Clone
    End Sub

    Protected Friend Sub RestorePrivate()
        ' Copies the private backup in the same way as Restore.
        m_VisibleText = m_InternalText.Clone
    End Sub

#End Region

#End Region

#End Region


End Class
End Namespace
