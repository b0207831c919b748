''' <summary>
''' A board size: its name ("2x8") and its actual thickness and depth in the roof's base unit.
''' </summary>
Public Class Lumber

#Region "Properties"

    Public Property Name As String
    Public Property Thickness As Single
    Public Property Depth As Single

#End Region

#Region "Constructors"

    Public Sub New()
    End Sub

    Public Sub New(name As String, thickness As Single, depth As Single)
        Me.Name = name
        Me.Thickness = thickness
        Me.Depth = depth
    End Sub

#End Region

#Region "Methods"

    Public Overrides Function ToString() As String
        Return Name
    End Function

#End Region

End Class

''' <summary>
''' The cut at the rafter tail: plumb, square to the rafter, or level.
''' </summary>
Public Enum FasciaCut
    Plumb
    Square
    Level
End Enum
