''' <summary>
''' Jacks of a blind valley roof: from the plate on the main roof up to the minor ridge, with a
''' level foot cut (the whole plumb depth, heel 0) bevelled across at the main roof's slope, and
''' no tail. The side view's origin is the foot, on the top edge.
''' </summary>
Public Class BlindValleyJackRafter
    Inherits JackRafter

#Region "Properties"

    ''' <summary>
    ''' The foot's side bevel, in degrees: atan of the main roof's slope.
    ''' </summary>
    <XmlIgnore()> Public Property FootBevelAngle As Single

    Protected Overrides ReadOnly Property CutAtFoot As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New()
        Name = "Blind Valley Jack Rafters"
    End Sub

#End Region

#Region "Methods"

    Public Overrides Sub Calculate()
        HeelLocked = True
        Heel = 0
        OverhangRun = 0
        TailCut = FasciaCut.Plumb
        MyBase.Calculate()
    End Sub

    ''' <summary>
    ''' The foot: the level cut from the top edge to the bottom edge.
    ''' </summary>
    Protected Overrides Function LowerEnd() As PointF()
        Return {New PointF(0, 0), New PointF(Seat, 0)}
    End Function

    Protected Overrides Function SeatCuts() As List(Of Single)
        Return New List(Of Single)
    End Function

    Protected Overrides Sub DrawDimensions(g As SYVEZA.IFtInDraw, h As Single)
        MyBase.DrawDimensions(g, h)
        g.DrawDimensionHorizontal(New PointF(0, 0), New PointF(Seat, 0), New PointF(0, LowestY() - 1.5F * h))
    End Sub

    Protected Overrides Function TextLines(g As SYVEZA.IFtInDraw) As List(Of String)
        Dim lines = MyBase.TextLines(g)
        lines.Insert(4, "Foot: level cut " & g.FTInConverter.FormatForDisplay(Seat) & " long on the plate, bevelled " & FootBevelAngle.ToString("0.00") & "° across")
        Return lines
    End Function

#End Region

End Class
