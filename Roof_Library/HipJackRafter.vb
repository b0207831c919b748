''' <summary>
''' Jack rafters from the wall up to a hip: the main side and hip end of a hip roof, and the jacks
''' of a polygon roof. Each has the seat and tail of its commons and a side cut at the hip.
''' </summary>
Public Class HipJackRafter
    Inherits JackRafter

#Region "Constructors"

    Public Sub New()
        Name = "Hip Jack Rafters"
    End Sub

#End Region

End Class
