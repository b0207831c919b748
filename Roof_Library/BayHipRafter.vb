''' <summary>
''' A hip of a bay roof: from a front corner of the bay to the ledger on the main wall.
''' </summary>
Public Class BayHipRafter
    Inherits HipRafter

#Region "Constructors"

    Public Sub New()
        Name = "Bay Hip Rafter"
    End Sub

#End Region

End Class
