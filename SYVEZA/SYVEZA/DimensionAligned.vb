Namespace SYVEZA
''' <summary>
''' Specifies a user defined dimension aligned made programatically.
''' </summary>
Public Class DimensionAligned
    Inherits LinearDimensionBase
    Public Sub New()
        MyBase.New()
    End Sub
End Class

End Namespace
