Namespace SYVEZA
''' <summary>
''' Specifies a user defined vertical dimension made programatically.
''' </summary>
Public Class DimensionVertical
    Inherits LinearDimensionBase
    Public Sub New()
        MyBase.New()
    End Sub
End Class
End Namespace
