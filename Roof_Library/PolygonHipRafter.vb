''' <summary>
''' A hip of a polygon roof: from a corner of the polygon to the apex.
''' </summary>
Public Class PolygonHipRafter
    Inherits HipRafter

#Region "Constructors"

    Public Sub New()
        Name = "Polygon Hip Rafter"
    End Sub

#End Region

End Class
