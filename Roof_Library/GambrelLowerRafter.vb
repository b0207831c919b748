''' <summary>
''' The lower rafter of a gambrel: a common rafter from its tail and seat up to the break, where
''' it is cut on the line that halves the angle to the upper rafter.
''' </summary>
Public Class GambrelLowerRafter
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
        Name = "Lower Rafter"
    End Sub

#End Region

#Region "Methods"

    Protected Overrides Function UpperEnd() As PointF()
        Return GambrelRoof.JointCut(New PointF(Run, TopY(Run)), Slope, OtherSlope, PlumbDepth)
    End Function

    Protected Overrides Function TextLines(g As SYVEZA.IFtInDraw) As List(Of String)
        Dim lines = MyBase.TextLines(g)
        lines.Add("Cut at the break: " & JointCutAngle.ToString("0.00") & "° from square")
        Return lines
    End Function

#End Region

End Class
