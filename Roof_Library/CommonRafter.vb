''' <summary>
''' A common rafter: the rafter maths of MemberProperties, a kneewall seat if there is one, and the
''' ridge reduction taken off its run.
''' </summary>
Public Class CommonRafter
    Inherits MemberProperties

#Region "Properties"

    ''' <summary>
    ''' A second seat cut at KneewallSetback (level, from the wall line) on a kneewall whose plate
    ''' stands KneewallHeight = KneewallSetback·t above the wall plate.
    ''' </summary>
    <XmlIgnore()> Public Property KneeWall As Boolean
    <XmlIgnore()> Public Property KneewallSetback As Single
    <XmlIgnore()> Public Property KneewallHeight As Single
    ''' <summary>
    ''' The level distance taken off the run at the top (half the ridge or the ledger).
    ''' </summary>
    <XmlIgnore()> Public Property RidgeReduction As Single

#End Region

#Region "Constructors"

    Public Sub New()
        Name = "Common Rafter"
    End Sub

#End Region

#Region "Methods"

    Public Overrides Sub Calculate()
        If KneeWall AndAlso (KneewallSetback <= 0 OrElse KneewallSetback >= Run) Then
            Throw New ArgumentException(Name & ": the kneewall setback must be more than 0 and less than the run.")
        End If
        MyBase.Calculate()
        KneewallHeight = If(KneeWall, KneewallSetback * Slope.Tangent, 0)
    End Sub

    Protected Overrides Function SeatCuts() As List(Of Single)
        Dim cuts = MyBase.SeatCuts()
        If KneeWall Then cuts.Add(KneewallSetback)
        Return cuts
    End Function

    Protected Overrides Function TextLines(g As SYVEZA.IFtInDraw) As List(Of String)
        Dim lines = MyBase.TextLines(g)
        If RidgeReduction > 0 Then lines.Add("Ridge reduction: " & g.FTInConverter.FormatForDisplay(RidgeReduction))
        If KneeWall Then lines.Add("Kneewall: setback " & g.FTInConverter.FormatForDisplay(KneewallSetback) & ", plate " & g.FTInConverter.FormatForDisplay(KneewallHeight) & " above the wall plate")
        Return lines
    End Function

    Protected Overrides Sub DrawDimensions(g As SYVEZA.IFtInDraw, h As Single)
        MyBase.DrawDimensions(g, h)
        If KneeWall Then
            Dim plate As New PointF(KneewallSetback, KneewallHeight)
            g.DrawDimensionVertical(New PointF(KneewallSetback, 0), plate, New PointF(KneewallSetback + Seat + 2 * h, 0))
            g.DrawDimensionHorizontal(New PointF(0, 0), plate, New PointF(0, LowestY() - 2.75F * h))
        End If
    End Sub

#End Region

End Class
