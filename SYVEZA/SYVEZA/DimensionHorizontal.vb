Namespace SYVEZA
''' <summary>
''' Specifies a user defined horizontal dimension made programatically.
''' </summary>
Public Class DimensionHorizontal
    Inherits LinearDimensionBase
    Public Sub New()
        MyBase.New()
    End Sub
End Class

End Namespace
