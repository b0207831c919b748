''' <summary>
''' The pitch of a roof plane, kept as rise over run. Degrees is worked out from them, so a slope
''' entered in degrees is stored as the rise that gives it over the current run.
''' </summary>
Public Class Slope

    ''' <summary>
    ''' How the slope is entered and shown. The setting SlopeUnits holds one of these names.
    ''' </summary>
    Public Enum SlopeMode
        RiseOverRun
        Degrees
    End Enum

#Region "Properties"

    Public Property Mode As SlopeMode
    Public Property Rise As Single
    Public Property Run As Single = 12

    ''' <summary>
    ''' The angle of the plane above level. Setting it changes Rise and keeps Run.
    ''' </summary>
    <XmlIgnore()> Public Property Degrees As Single
        Get
            Return CSng(Math.Atan(Tangent) * 180 / Math.PI)
        End Get
        Set(value As Single)
            Rise = CSng(Run * Math.Tan(value * Math.PI / 180))
        End Set
    End Property

    ''' <summary>
    ''' Rise per unit of run; 0 when the run is 0.
    ''' </summary>
    Public ReadOnly Property Tangent As Single
        Get
            Return If(Run = 0, 0, Rise / Run)
        End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New()
    End Sub

    Public Sub New(rise As Single, run As Single)
        Me.Rise = rise
        Me.Run = run
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' "6/12" in rise over run mode, "26.57°" in degrees mode.
    ''' </summary>
    Public Overrides Function ToString() As String
        If Mode = SlopeMode.Degrees Then Return Degrees.ToString("0.00") & "°"
        Return Rise.ToString("0.##") & "/" & Run.ToString("0.##")
    End Function

#End Region

End Class
