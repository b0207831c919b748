''' <summary>
''' A roof over a regular polygon of NumberOfSides (3 to 12) sides, one Slope on every face, the
''' hips meeting at the apex. Width is the inner diameter (across the flats).
''' </summary>
''' <remarks>
''' With inradius r = W/2 and a = π/N: the side is 2r·tan a, the outer diameter 2r/cos a. Commons
''' at the side centres run r; hips run r/cos a with rise r·t (hip slope t·cos a) and a drop of
''' (T/2)·t·sin a. Jacks at d from a side's centre run r − d/tan a − (T/2)/sin a; they are laid out
''' from the side's centre (or LastCommon) with OCFromRidge, else from the corner.
''' </remarks>
Public Class PolygonRoof
    Inherits RoofBase

#Region "Properties"

    Public Property NumberOfSides As Integer = 6
    <XmlIgnore()> Public Property InnerDiameter As Single
        Get
            Return Width
        End Get
        Set(value As Single)
            Width = value
        End Set
    End Property
    ''' <summary>
    ''' The diameter across the corners: Width/cos(π/N).
    ''' </summary>
    Public ReadOnly Property OuterDiameter As Single
        Get
            Return CSng(Width / Math.Cos(Math.PI / NumberOfSides))
        End Get
    End Property
    <XmlIgnore()> Public Property SideLength As Single
    ''' <summary>
    ''' The hips; their Lumber is the hip/valley lumber.
    ''' </summary>
    Public Property PolygonHipRafter As PolygonHipRafter = New PolygonHipRafter()
    Public Property PolygonJackRafter As HipJackRafter = New HipJackRafter()

#End Region

#Region "Methods"

    Public Overrides Sub Calculate()
        If NumberOfSides < 3 OrElse NumberOfSides > 12 Then Throw New ArgumentException("The number of sides must be from 3 to 12.")
        CheckInput("inner diameter", Width)
        CheckInput("slope", Slope.Tangent)
        Dim t = Slope.Tangent
        Dim r = Width / 2
        Dim a = Math.PI / NumberOfSides
        Dim f = CSng(1 / Math.Cos(a))
        SideLength = CSng(2 * r * Math.Tan(a))

        CalculateCommon("Common Rafter", r, 0)

        With PolygonHipRafter
            .CalculateHip(New Slope(Slope.Rise, Slope.Run * f) With {.Mode = Slope.Mode}, r * f, Overhang * f, FasciaType, Heel, CSng(t * Math.Sin(a)))
            .SideCutAngle = HipRafter.SideCut(Math.PI / 2 - a, .Slope.Tangent)
            .SideCutAngleHipEnd = .SideCutAngle
        End With

        Dim cheek = CSng(PolygonHipRafter.Lumber.Thickness / 2 / Math.Sin(a))
        SetJacks(PolygonJackRafter, "Jack Rafters", Slope, Overhang, HipRafter.SideCut(Math.PI / 2 - a, t))
        PolygonJackRafter.Layout(Spacing, SideLength / 2, LastCommon, OCFromRidge, IncludeOverhang, Function(p) CSng(p / Math.Tan(a)) - cheek)

        Members.Clear()
        Members.Add(CommonRafter)
        Members.Add(PolygonHipRafter)
        If PolygonJackRafter.Runs.Count > 0 Then Members.Add(PolygonJackRafter)
    End Sub

    Protected Overrides Sub ScaleLengths(factor As Single)
        MyBase.ScaleLengths(factor)
        PolygonHipRafter.Lumber = Scaled(PolygonHipRafter.Lumber, factor)
    End Sub

    ''' <summary>
    ''' The plan: the walls, the dashed eaves, hips and commons to the apex and the jacks on every
    ''' side, with a side, the diameter across the flats (flat to corner for an odd number of sides)
    ''' and the overhang dimensioned, and both diameters written above.
    ''' </summary>
    Public Overrides Sub DrawDesign(g As SYVEZA.IFtInDraw)
        Dim n = NumberOfSides, r = Width / 2, o = Overhang
        Dim a = Math.PI / n
        Dim outer = CSng(r / Math.Cos(a)), outerEave = CSng((r + o) / Math.Cos(a))
        Dim h = (outerEave * 2) / 60
        MemberProperties.SetDrawingSizes(g, h)
        Dim corner = Function(i As Integer, radius As Single) New PointF(CSng(radius * Math.Cos(-Math.PI / 2 + (2 * i + 1) * a)), CSng(radius * Math.Sin(-Math.PI / 2 + (2 * i + 1) * a)))
        Dim walls = Enumerable.Range(0, n).Select(Function(i) corner(i, outer)).ToArray()
        DrawPath(g, True, walls)
        Dim eaves = Enumerable.Range(0, n + 1).Select(Function(i) corner(i, outerEave)).ToArray()
        DrawEaves(g, eaves)
        For i = 0 To n - 1
            g.DrawLine(eaves(i), PointF.Empty)
            Dim c = -Math.PI / 2 + 2 * i * a
            Dim nx = CSng(Math.Cos(c)), ny = CSng(Math.Sin(c))
            g.DrawLine(nx * (r + o), ny * (r + o), 0, 0)
            ' Jacks: u along the side from its centre, v in from the wall.
            Dim at = Function(u As Single, v As Single) New PointF(nx * (r - v) - ny * u, ny * (r - v) + nx * u)
            For Each p In PolygonJackRafter.Positions
                Dim u = SideLength / 2 - p, v = CSng(p / Math.Tan(a))
                g.DrawLine(at(u, -o), at(u, v))
                g.DrawLine(at(-u, -o), at(-u, v))
            Next
        Next
        Dim below As New PointF(0, -r - o - 3 * h)
        g.DrawDimensionHorizontal(walls(n - 1), walls(0), below)
        g.DrawDimensionVertical(New PointF(0, -r - o), New PointF(0, -r), New PointF(outerEave + 3 * h, 0))
        If n Mod 2 = 0 Then
            g.DrawDimensionVertical(New PointF(0, -r), New PointF(0, r), New PointF(outerEave + 6 * h, 0))
        Else
            g.DrawDimensionVertical(New PointF(0, -r), New PointF(0, outer), New PointF(outerEave + 6 * h, 0))
        End If
        g.DrawText("Polygon Roof   " & n & " sides, " & Slope.ToString() & ", inner diameter " & g.FTInConverter.FormatForDisplay(Width) &
                   ", outer diameter " & g.FTInConverter.FormatForDisplay(OuterDiameter), -outerEave, outerEave + 4 * h)
    End Sub

#End Region

End Class
