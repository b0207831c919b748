''' <summary>
''' Valley jacks: from a valley up to a ridge, plumb cut with a side cut against the valley at
''' their foot and no seat or tail. The jacks of the main roof are this object's; those of the
''' minor roof are Minor's. The side view's origin is the foot, on the top edge.
''' </summary>
Public Class ValleyJackRafter
    Inherits JackRafter

#Region "Properties"

    <XmlIgnore()> Public Property Minor As ValleyJackRafter

    Protected Overrides ReadOnly Property CutAtFoot As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New()
        Name = "Valley Jack Rafters"
    End Sub

#End Region

#Region "Methods"

    Public Overrides Sub Calculate()
        HeelLocked = True
        Heel = 0
        OverhangRun = 0
        TailCut = FasciaCut.Plumb
        MyBase.Calculate()
        Seat = 0
    End Sub

    Protected Overrides Function SeatCuts() As List(Of Single)
        Return New List(Of Single)
    End Function

    ''' <summary>
    ''' Draws the main roof's jacks and, to their right, the minor roof's.
    ''' </summary>
    Public Overrides Sub Draw(g As SYVEZA.IFtInDraw)
        If Runs.Count > 0 Then MyBase.Draw(g)
        If Minor Is Nothing OrElse Minor.Runs.Count = 0 Then Exit Sub
        Dim dx = If(Runs.Count > 0, Run + 0.5F * Math.Max(Run, Minor.Run), 0)
        g.MoveOrigin(dx, 0)
        Minor.Draw(g)
        g.MoveOrigin(-dx, 0)
    End Sub

#End Region

End Class
