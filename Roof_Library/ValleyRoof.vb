''' <summary>
''' A main roof of span Width and Slope with a minor roof of span MinorWidth and AltSlope (Nothing:
''' the main slope) meeting it at right angles; the minor ridge may not stand above the main one.
''' Coordinates of the plan: x along the main wall from one inside corner toward the minor ridge,
''' y into the main roof; the long valley runs along y = x·t2/t1.
''' </summary>
''' <remarks>
''' Long valley: from the inside corner to the main ridge at x = (W/2)·t1/t2, plan run
''' √(((W/2)·t1/t2)² + (W/2)²) less (ridge/2)·run/(W/2), rise (W/2)·t1. Short valley: from the
''' other corner to the long valley at the minor ridge, plan run (w/2)·√(1 + (t2/t1)²) less half
''' the long valley's thickness over the sine of the plan angle between the valleys. Main jacks at
''' x run from the valley (y = x·t2/t1) to the main ridge, minor jacks at y from x = y·t1/t2 to
''' the minor ridge, each less (T/2)·√(t1² + t2²)/t of its roof; they are laid out from the
''' intersect (where the valley meets that ridge) with OCFromIntersect, else from the corner.
''' The minor roof's overhang is O·t1/t2, so the eaves stand level.
''' </remarks>
Public Class ValleyRoof
    Inherits RoofBase

#Region "Properties"

    Public Property MinorWidth As Single = 192
    ''' <summary>
    ''' The minor roof's slope; Nothing gives the main slope.
    ''' </summary>
    Public Property AltSlope As Slope
    <XmlIgnore()> Public Property CommonRafterMajor As CommonRafter
        Get
            Return CommonRafter
        End Get
        Set(value As CommonRafter)
            CommonRafter = value
        End Set
    End Property
    Public Property CommonRafterMinor As CommonRafter = New CommonRafter()
    ''' <summary>
    ''' The long valley; its Lumber is the hip/valley lumber, which the short valley takes too.
    ''' </summary>
    Public Property LongValleyRafter As ValleyRafter = New ValleyRafter()
    Public Property ShortValleyRafter As ValleyRafter = New ValleyRafter()
    Public Property ValleyJackRafter As ValleyJackRafter = New ValleyJackRafter()
    <XmlIgnore()> Public Property RidgeHeight As Single
    <XmlIgnore()> Public Property MinorRidgeHeight As Single

#End Region

#Region "Methods"

    Public Overrides Sub Calculate()
        CheckInput("width", Width)
        CheckInput("minor width", MinorWidth)
        CheckInput("slope", Slope.Tangent)
        Dim minorSlope = If(AltSlope, Slope)
        CheckInput("minor slope", minorSlope.Tangent)
        Dim t1 = Slope.Tangent, t2 = minorSlope.Tangent
        Dim half = Width / 2, minorHalf = MinorWidth / 2
        If minorHalf * t2 > half * t1 * 1.0001 Then
            Throw New ArgumentException("The minor ridge would stand " & (minorHalf * t2 - half * t1).ToString("0.##") & " above the main ridge: make the minor span or slope smaller.")
        End If
        Dim r = t2 / t1
        Dim ridge = RidgeBoard.Thickness / 2
        Dim f = CSng(Math.Sqrt(1 + r * r)) / r
        Dim valleySlope = New Slope(Slope.Rise, Slope.Run * f) With {.Mode = Slope.Mode}

        CalculateCommon("Major Common", half, ridge)
        RidgeHeight = Heel + half * t1
        MinorRidgeHeight = Heel + minorHalf * t2
        CommonRafterMinor.Name = "Minor Common"
        CommonRafterMinor.Lumber = CommonRafter.Lumber
        CommonRafterMinor.RidgeReduction = ridge
        CalculateRafter(CommonRafterMinor, minorSlope, minorHalf - ridge, Overhang / r, FasciaType, True, Heel, 0, False, 0)

        With LongValleyRafter
            .Name = "Long Valley"
            .RidgeReduction = ridge * f
            .SideCutAngle = HipRafter.SideCut(Math.Atan(1 / r), valleySlope.Tangent)
        End With
        CalculateValley(LongValleyRafter, valleySlope, half * f - ridge * f)
        Dim thickness = LongValleyRafter.Lumber.Thickness
        Dim between = Math.Acos((r * r - 1) / (r * r + 1))
        With ShortValleyRafter
            .Name = "Short Valley"
            .Lumber = LongValleyRafter.Lumber
            .RidgeReduction = CSng(thickness / 2 / Math.Sin(between))
            .SideCutAngle = HipRafter.SideCut(Math.Abs(Math.PI / 2 - between), valleySlope.Tangent)
        End With
        CalculateValley(ShortValleyRafter, valleySlope, minorHalf * r * f - ShortValleyRafter.RidgeReduction)

        Dim cheek = thickness / 2 * CSng(Math.Sqrt(t1 * t1 + t2 * t2))
        If ValleyJackRafter.Minor Is Nothing Then ValleyJackRafter.Minor = New ValleyJackRafter()
        SetJacks(ValleyJackRafter, "Valley Jacks, Main Roof", Slope, 0, HipRafter.SideCut(Math.Atan(r), t1))
        ValleyJackRafter.Layout(Spacing, half / r, LastCommon, OCFromIntersect, IncludeOverhang, Function(x) half - x * r - ridge - cheek / t1)
        SetJacks(ValleyJackRafter.Minor, "Valley Jacks, Minor Roof", minorSlope, 0, HipRafter.SideCut(Math.Atan(1 / r), t2))
        ValleyJackRafter.Minor.Layout(Spacing, minorHalf * r, LastCommonMinor, OCFromIntersect, IncludeOverhang, Function(y) minorHalf - y / r - ridge - cheek / t2)

        Members.Clear()
        Members.Add(CommonRafter)
        Members.Add(CommonRafterMinor)
        Members.Add(LongValleyRafter)
        Members.Add(ShortValleyRafter)
        If ValleyJackRafter.Runs.Count + ValleyJackRafter.Minor.Runs.Count > 0 Then Members.Add(ValleyJackRafter)
    End Sub

    ''' <summary>
    ''' A valley of the valley slope and plan run, with the commons' heel and the plan overhang
    ''' that reaches the inside corner of the eaves.
    ''' </summary>
    Private Sub CalculateValley(valley As ValleyRafter, slope As Slope, run As Single)
        valley.Slope = slope
        valley.Run = run
        valley.OverhangRun = Overhang * slope.Run / Me.Slope.Run
        valley.TailCut = FasciaType
        valley.HeelLocked = True
        valley.Heel = Heel
        valley.Calculate()
    End Sub

    Protected Overrides Sub ScaleLengths(factor As Single)
        MyBase.ScaleLengths(factor)
        MinorWidth *= factor
        LongValleyRafter.Lumber = Scaled(LongValleyRafter.Lumber, factor)
    End Sub

    ''' <summary>
    ''' The plan: the main building and the minor wing beyond breaks, dashed eaves, both ridges,
    ''' the long and short valleys and the jacks, with both spans and the overhang dimensioned.
    ''' </summary>
    Public Overrides Sub DrawDesign(g As SYVEZA.IFtInDraw)
        Dim half = Width / 2, minorHalf = MinorWidth / 2, w = MinorWidth, o = Overhang
        Dim t1 = Slope.Tangent, r = If(AltSlope, Slope).Tangent / t1
        Dim om = CommonRafterMinor.OverhangRun
        Dim xi = half / r, ym = minorHalf * r
        Dim xl = -half, xr = Math.Max(w, xi) + half, yw = -Math.Max(w * 0.75F, om + 2 * o)
        Dim h = Math.Max(xr - xl, Width + o - yw) / 60
        MemberProperties.SetDrawingSizes(g, h)
        DrawPath(g, False, New PointF(xl, 0), New PointF(0, 0), New PointF(0, yw))
        DrawPath(g, False, New PointF(w, yw), New PointF(w, 0), New PointF(xr, 0))
        g.DrawLine(xl, Width, xr, Width)
        DrawBreak(g, New PointF(xl, -o), New PointF(xl, Width + o), h)
        DrawBreak(g, New PointF(xr, -o), New PointF(xr, Width + o), h)
        DrawBreak(g, New PointF(-om, yw), New PointF(w + om, yw), h)
        DrawEaves(g, New PointF(xl, -o), New PointF(-om, -o), New PointF(-om, yw))
        DrawEaves(g, New PointF(w + om, yw), New PointF(w + om, -o), New PointF(xr, -o))
        DrawEaves(g, New PointF(xl, Width + o), New PointF(xr, Width + o))
        g.DrawLine(xl, half, xr, half)
        g.DrawLine(minorHalf, yw, minorHalf, ym)
        g.DrawLine(-om, -o, xi, half)
        g.DrawLine(w + om, -o, minorHalf, ym)
        For Each x In ValleyJackRafter.Positions
            g.DrawLine(x, x * r, x, half)
        Next
        For Each y In ValleyJackRafter.Minor.Positions
            g.DrawLine(y / r, y, minorHalf, y)
            g.DrawLine(w - y / r, y, minorHalf, y)
        Next
        g.DrawDimensionVertical(New PointF(xl, 0), New PointF(xl, Width), New PointF(xl - 3 * h, 0))
        g.DrawDimensionVertical(New PointF(xr, -o), New PointF(xr, 0), New PointF(xr + 3 * h, 0))
        g.DrawDimensionHorizontal(New PointF(0, yw), New PointF(w, yw), New PointF(0, yw - 3 * h))
        g.DrawDimensionHorizontal(New PointF(0, 0), New PointF(xi, half), New PointF(0, Width + o + 3 * h))
        g.DrawText("Valley Roof   main " & Slope.ToString() & ", minor " & If(AltSlope, Slope).ToString() & ", ridges " &
                   g.FTInConverter.FormatForDisplay(RidgeHeight) & " and " & g.FTInConverter.FormatForDisplay(MinorRidgeHeight) & " above the plate",
                   xl, Width + o + 7 * h)
    End Sub

#End Region

End Class
