Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

Namespace SYVEZA
''' <summary>
''' Contract for dimension annotation settings: arrow style and size, extension line visibility and
''' offsets, text placement, font, line and text colors, and a Save/Restore pair for the current
''' values.
''' </summary>
Public Interface IDimensionSettings
    Enum ArrowsDirection
        ''' <summary>
        ''' Point toward the center of the circle
        ''' </summary>
        ArrowsIn

        ''' <summary>
        ''' Point away from center of the circle
        ''' </summary>
        ArrowsOut

        ''' <summary>
        ''' Maintains direction independent of text position
        ''' </summary>
        ArrowsAlwaysIn
    End Enum

    ''' <summary>
    ''' Each value pairs a vertical placement (above, below, inline) with a side (left, right).
    ''' VerticalPosition and HorizontalPosition offer these same choices separately.
    ''' </summary>
    Enum TextPosition
        AboveLeft
        BelowLeft
        InlineLeft
        AboveRight
        BelowRight
        InlineRight
    End Enum

    Enum VerticalPosition
        Above
        Below
        Inline
    End Enum

    Enum HorizontalPosition
        Left
        Right
    End Enum

    Property ArrowDirection As ArrowsDirection
    Property ArrowSize As Single
    Property ArrowsOutDimLineLength As Single
    Property ArrowsOutDimLineLength1 As Single
    Property ArrowsOutDimLineLength2 As Single
    Property Arrow1Visible As Boolean
    Property Arrow2Visible As Boolean
    Property Extension1Visible As Boolean
    Property Extension2Visible As Boolean

    ''' <summary>
    ''' Distance to where the text may be placed above the dimension line before the extension line appears
    ''' </summary>
    Property ExtensionAbove As Single

    ''' <summary>
    ''' Computes the offset distance between the extension line and the object
    ''' and the distance of the extension line beyond the dimension line.
    ''' </summary>
    ReadOnly Property ExtensionWithOffset As Single

    ''' <summary>
    ''' Distance to where the text may be placed below the dimension line before the extension line appears
    ''' </summary>
    Property ExtensionBelow As Single

    Property ForceTextOutside As Boolean

    Property TextOffset As Single
    Property TextAltHorizontalPosition As HorizontalPosition
    Property TextAltVerticalPosition As VerticalPosition

    ''' <summary>
    ''' The distance from the object to the start of the extension line
    ''' </summary>
    Property ExtensionOffset As Single

    ''' <summary>
    ''' If true the horizontal position of the dimension text field will not change in the vertical direction
    ''' </summary>
    Property ProximityFixed As Boolean

    Property Units As GraphicsUnit

    Property Font As Font
    Property FontName As String
    Property FontSize As Single
    Property FontStyle As FontStyle

    Property LineColor As Color
    Property LineWidth As Single
    Property Pen As Pen
    Property PenType As PenType

    Property TextColor As Color

    Property Prefix As String
    Property Suffix As String

    ''' <summary>
    ''' Save is meant to be paired with Restore. TextSettings has the same pair and keeps a single
    ''' snapshot per slot.
    ''' </summary>
    Sub Save()

    Sub Restore()

End Interface
End Namespace
