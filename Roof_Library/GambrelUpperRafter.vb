''' <summary>
''' The upper rafter of a gambrel: from the break, where it is cut on the line that halves the
''' angle to the lower rafter, to its plumb cut at the ridge. It has no seat and no tail; its side
''' view origin is the break, on its top edge.
''' </summary>
Public Class GambrelUpperRafter
    Inherits CommonRafter

#Region "Properties"

    ''' <summary>
    ''' The slope of the rafter met at the break, set by the roof.
    ''' </summary>
    <XmlIgnore()> Public Property OtherSlope As Slope

    ''' <summary>
    ''' The cut at the break, in degrees from square: half the difference of the two slopes.
    ''' </summary>
    Public ReadOnly Property JointCutAngle As Single
        Get
            Return Math.Abs(Slope.Degrees - OtherSlope.Degrees) / 2
        End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New()
        Name = "Upper Rafter"
    End Sub

#End Region

#Region "Methods"

    Public Overrides Sub Calculate()
        MyBase.Calculate()
        Seat = 0
    End Sub

    Protected Overrides Function LowerEnd() As PointF()
        Return GambrelRoof.JointCut(New PointF(0, 0), Slope, OtherSlope, PlumbDepth)
    End Function

    Protected Overrides Function SeatCuts() As List(Of Single)
        Return New List(Of Single)
    End Function

    Protected Overrides Function TextLines(g As SYVEZA.IFtInDraw) As List(Of String)
        Dim lines = MyBase.TextLines(g)
        lines.Add("Cut at the break: " & JointCutAngle.ToString("0.00") & "° from square")
        Return lines
    End Function

#End Region

End Class
