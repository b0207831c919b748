''' <summary>
''' A set of jack rafters: rafters of one slope cut short by a hip or a valley, laid out at the
''' spacing. Positions are measured along the wall from the corner (or inside corner); the zone of
''' jacks ends where that side's last common stands or its valley meets the ridge (the
''' intersect). Run, the lengths of MemberProperties and the side view are the longest jack's;
''' Positions, Runs and Lengths list every jack.
''' </summary>
Public MustInherit Class JackRafter
    Inherits MemberProperties

#Region "Properties"

    <XmlIgnore()> Public ReadOnly Property Positions As New List(Of Single)
    <XmlIgnore()> Public ReadOnly Property Runs As New List(Of Single)
    ''' <summary>
    ''' Each jack's length along the top edge, with its overhang when LengthsIncludeOverhang.
    ''' </summary>
    <XmlIgnore()> Public ReadOnly Property Lengths As New List(Of Single)
    <XmlIgnore()> Public Property LengthsIncludeOverhang As Boolean
    <XmlIgnore()> Public Property Spacing As Single
    <XmlIgnore()> Public Property FromLastCommon As Boolean
    ''' <summary>
    ''' The cut against the hip or valley, in degrees on the top edge from its length.
    ''' </summary>
    <XmlIgnore()> Public Property SideCutAngle As Single

    ''' <summary>
    ''' True when the jacks differ at their foot (valley jacks) rather than at their top.
    ''' </summary>
    Protected Overridable ReadOnly Property CutAtFoot As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Lays the jacks out in the zone from 0 to zoneEnd: from the last common (Nothing: zoneEnd)
    ''' toward the corner at LastCommon − s, − 2s, …, or from the corner at s, 2s, …; a position
    ''' outside the zone, or whose run (runAt) is 0 or less, is dropped. With at least one jack,
    ''' calculates the longest and each length. The roof sets Slope, OverhangRun, TailCut and the
    ''' heel first.
    ''' </summary>
    Friend Sub Layout(spacing As Single, zoneEnd As Single, lastCommon As Single?, fromLastCommon As Boolean, includeOverhang As Boolean, runAt As Func(Of Single, Single))
        If spacing <= 0 Then Throw New ArgumentException("The spacing must be more than 0.")
        Positions.Clear()
        Runs.Clear()
        Lengths.Clear()
        Me.Spacing = spacing
        Me.FromLastCommon = fromLastCommon
        LengthsIncludeOverhang = includeOverhang
        Dim tolerance = spacing / 1000
        Dim start = If(lastCommon, zoneEnd)
        Dim n = If(fromLastCommon AndAlso start > zoneEnd, Math.Floor((start - zoneEnd) / spacing) + 1, 1)
        Do
            Dim p = CSng(If(fromLastCommon, start - n * spacing, n * spacing))
            If If(fromLastCommon, p <= tolerance, p >= zoneEnd - tolerance) Then Exit Do
            Dim run = runAt(p)
            If p > tolerance AndAlso p < zoneEnd - tolerance AndAlso run > 0 Then
                Positions.Add(p)
                Runs.Add(run)
            End If
            n += 1
        Loop
        If Runs.Count = 0 Then
            Run = 0
            Exit Sub
        End If
        Run = Runs.Max()
        Calculate()
        For Each r In Runs
            Lengths.Add(r * LineLength / Run + If(includeOverhang, OverhangLength, 0))
        Next
    End Sub

    ''' <summary>
    ''' Adds the side cut and the list of jacks: position from the corner and length.
    ''' </summary>
    Protected Overrides Function TextLines(g As SYVEZA.IFtInDraw) As List(Of String)
        Dim lines = MyBase.TextLines(g)
        If SideCutAngle > 0 Then lines.Add("Side cut: " & SideCutAngle.ToString("0.00") & "°")
        lines.Add("Jacks " & g.FTInConverter.FormatForDisplay(Spacing) & " on centre from the " & If(FromLastCommon, If(CutAtFoot, "intersect", "last common"), "corner") &
                  If(OverhangRun > 0, ", lengths " & If(LengthsIncludeOverhang, "with", "without") & " overhang", "") & ":")
        For i = 0 To Positions.Count - 1
            lines.Add((i + 1).ToString() & ":  at " & g.FTInConverter.FormatForDisplay(Positions(i)) & "   length " & g.FTInConverter.FormatForDisplay(Lengths(i)))
        Next
        Return lines
    End Function

    ''' <summary>
    ''' Adds a plumb line with its number where each shorter jack is cut from the longest.
    ''' </summary>
    Protected Overrides Sub DrawDimensions(g As SYVEZA.IFtInDraw, h As Single)
        MyBase.DrawDimensions(g, h)
        For i = 0 To Runs.Count - 1
            Dim x = If(CutAtFoot, Run - Runs(i), Runs(i))
            g.DrawLine(x, TopY(x), x, TopY(x) - PlumbDepth)
            g.DrawText((i + 1).ToString(), x, TopY(x) + 0.5F * h)
        Next
    End Sub

#End Region

End Class
