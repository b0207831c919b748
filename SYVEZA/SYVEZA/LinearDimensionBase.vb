Namespace SYVEZA
''' <summary>
''' Specifies a user defined linear dimension constructed programatically.
''' </summary>
Public MustInherit Class LinearDimensionBase

    ''' <summary>
    ''' Construct a new dimension.
    ''' </summary>
    Protected Sub New()
    End Sub

    ''' <summary>
    ''' Gets or sets the first extension line origin.
    ''' </summary>
    Public Property EndPoint1 As Single

    ''' <summary>
    ''' Gets or sets the secound extension line origin.
    ''' </summary>
    Public Property EndPoint2 As Single

    ''' <summary>
    ''' Gets or sets the offset to the dimension line.
    ''' </summary>
    Public Property Offset As Single

    ''' <summary>
    ''' Gets or sets the extention line length above the dimension line.
    ''' </summary>
    Public Property ExtensionAbove As Single

    ''' <summary>
    ''' Gets or sets the extention line length below the dimension line.
    ''' </summary>
    Public Property ExtensionBelow As Single

    ''' <summary>
    ''' Gets or sets how far the text is placed above the line or below the line
    ''' depnding on TextAltVerticalPosition.
    ''' </summary>
    Public Property TextOffset As Single

End Class

End Namespace
