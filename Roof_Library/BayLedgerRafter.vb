''' <summary>
''' The ledger rafter of a bay: fixed against the main wall where a side face of the bay meets it,
''' from the foot of the side wall up to the top of the hip. Its slope is the side face's along
''' the wall, t·sin α; Run is its level run along the wall.
''' </summary>
Public Class BayLedgerRafter
    Inherits MemberProperties

#Region "Constructors"

    Public Sub New()
        Name = "Ledger Rafter"
    End Sub

#End Region

#Region "Methods"

    Protected Overrides Function TextLines(g As SYVEZA.IFtInDraw) As List(Of String)
        Dim lines = MyBase.TextLines(g)
        lines.Add("Fixed flat against the main wall; the side jacks bear on its top edge")
        Return lines
    End Function

#End Region

End Class
