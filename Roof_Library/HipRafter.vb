''' <summary>
''' A hip: the line where two roof planes meet over an outside corner, from the corner up to the
''' ridge (or the apex, or the main wall of a bay). Its slope is the rise over the hip's plan run,
''' e.g. 12/16.97 under a 12/12 roof; Run and OverhangRun are plan lengths along the hip. Its top
''' edges stand above the planes, the higher one by the drop: the seat is cut that much deeper (Drop)
''' or each edge is bevelled at its backing angle (Backing).
''' </summary>
Public Class HipRafter
    Inherits MemberProperties

#Region "Properties"

    <XmlIgnore()> Public Property Correction As HipRoof.HipCorrection
    ''' <summary>
    ''' Drop = (thickness/2)·DropSlope, DropSlope being the larger of the two sides' rise of the plane
    ''' per unit level distance square to the hip.
    ''' </summary>
    <XmlIgnore()> Public Property DropSlope As Single
    <XmlIgnore()> Public Property Drop As Single
    ''' <summary>
    ''' Bevel of the top edges, in degrees: atan(s·cos θhip), s that side's rise per unit level
    ''' distance square to the hip; the main side's and the hip end's.
    ''' </summary>
    <XmlIgnore()> Public Property BackingAngle As Single
    <XmlIgnore()> Public Property BackingAngleHipEnd As Single
    ''' <summary>
    ''' The plan length taken off the hip at its top.
    ''' </summary>
    <XmlIgnore()> Public Property RidgeReduction As Single
    ''' <summary>
    ''' The cheek cuts at the top, in degrees on the top edge from its length: against the ridge (or
    ''' ledger, or the other hips) and against the hip end.
    ''' </summary>
    <XmlIgnore()> Public Property SideCutAngle As Single
    <XmlIgnore()> Public Property SideCutAngleHipEnd As Single

#End Region

#Region "Constructors"

    Public Sub New()
        Name = "Hip Rafter"
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Calculates the hip from its slope, plan run and plan overhang, the commons' heel and the
    ''' drop slopes of the main side and the hip end (Nothing: the main side's): the heel is the
    ''' commons' less the drop when Correction is Drop.
    ''' </summary>
    Friend Sub CalculateHip(slope As Slope, run As Single, overhangRun As Single, tailCut As FasciaCut, commonHeel As Single, dropSlope As Single, Optional dropSlopeHipEnd As Single? = Nothing)
        Me.Slope = slope
        Me.Run = run
        Me.OverhangRun = overhangRun
        Me.TailCut = tailCut
        Dim hipEndDropSlope = If(dropSlopeHipEnd, dropSlope), cosHip = Math.Cos(Math.Atan(slope.Tangent))
        Me.DropSlope = Math.Max(dropSlope, hipEndDropSlope)
        Drop = Lumber.Thickness / 2 * Me.DropSlope
        BackingAngle = CSng(Math.Atan(dropSlope * cosHip) * 180 / Math.PI)
        BackingAngleHipEnd = CSng(Math.Atan(hipEndDropSlope * cosHip) * 180 / Math.PI)
        HeelLocked = True
        Heel = If(Correction = HipRoof.HipCorrection.Drop, commonHeel - Drop, commonHeel)
        Calculate()
    End Sub

    ''' <summary>
    ''' The angle, in degrees on the top edge from the length of a member of slope t, of a cut
    ''' whose plan line makes planAngle (radians) with the member's square: the side cut of the
    ''' framing square tables.
    ''' </summary>
    Friend Shared Function SideCut(planAngle As Double, t As Single) As Single
        Return CSng(Math.Atan(1 / (Math.Tan(planAngle) * Math.Sqrt(1 + t * t))) * 180 / Math.PI)
    End Function

    Protected Overrides Function TextLines(g As SYVEZA.IFtInDraw) As List(Of String)
        Dim lines = MyBase.TextLines(g)
        If Correction = HipRoof.HipCorrection.Drop Then
            lines.Add("Drop: " & g.FTInConverter.FormatForDisplay(Drop) & " (seat cut that much deeper)")
        Else
            lines.Add("Backing: " & BackingAngle.ToString("0.00") & "° bevel " & If(Math.Abs(BackingAngleHipEnd - BackingAngle) > 0.005, "on the main side's top edge, " & BackingAngleHipEnd.ToString("0.00") & "° on the hip-end side's", "on both top edges"))
        End If
        lines.Add("Side cut: " & SideCutAngle.ToString("0.00") & "°" & If(Math.Abs(SideCutAngleHipEnd - SideCutAngle) > 0.005, ", hip-end side " & SideCutAngleHipEnd.ToString("0.00") & "°", ""))
        If RidgeReduction > 0 Then lines.Add("Reduction at the top (plan): " & g.FTInConverter.FormatForDisplay(RidgeReduction))
        Return lines
    End Function

#End Region

End Class
