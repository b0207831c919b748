''' <summary>
''' A valley: the line where two roof planes meet over an inside corner. The long valley runs from
''' one inside corner to the main ridge, the short valley from the other to the long valley at the
''' minor ridge. Run and OverhangRun are plan lengths; the heel is the commons'.
''' </summary>
Public Class ValleyRafter
    Inherits MemberProperties

#Region "Properties"

    ''' <summary>
    ''' The plan length taken off at the top: at the ridge, or at the long valley.
    ''' </summary>
    <XmlIgnore()> Public Property RidgeReduction As Single
    ''' <summary>
    ''' The cheek cut at the top, in degrees on the top edge from its length.
    ''' </summary>
    <XmlIgnore()> Public Property SideCutAngle As Single

#End Region

#Region "Constructors"

    Public Sub New()
        Name = "Valley Rafter"
    End Sub

#End Region

#Region "Methods"

    Protected Overrides Function TextLines(g As SYVEZA.IFtInDraw) As List(Of String)
        Dim lines = MyBase.TextLines(g)
        lines.Add("Side cut: " & SideCutAngle.ToString("0.00") & "°")
        lines.Add("Reduction at the top (plan): " & g.FTInConverter.FormatForDisplay(RidgeReduction))
        Return lines
    End Function

#End Region

End Class
