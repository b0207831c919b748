''' <summary>
''' A hip roof over span Width: main planes of Slope on both long sides and a hip end of
''' HipEndSlope (Nothing: the main slope), all rising to the same ridge. Coordinates of the plan:
''' x along the main wall from the hip-end wall, y across from one main wall.
''' </summary>
''' <remarks>
''' Main commons run W/2 − ridge/2. The hip end's commons run Re = (W/2)·t1/t2 to the ridge end,
''' less ridge/2, and overhang O·t1/t2 so the eaves stand level. The hip runs Rh =
''' √((W/2)² + Re²) in plan, less (ridge/2)·Rh/(W/2) at the ridge, with a plan overhang of
''' O·Rh/(W/2). Jacks at x on the main side run x·(W/2)/Re − (T/2)·Rh/Re, at y on the hip end
''' y·Re/(W/2) − (T/2)·Rh/(W/2) (T the hip's thickness); they are laid out from the last common
''' (Re on the main side, W/2 on the hip end) with OCFromRidge, else from the corner.
''' </remarks>
Public Class HipRoof
    Inherits RoofBase

    ''' <summary>
    ''' How the hip is kept below the roof planes: its seat cut deeper by the drop, or its top
    ''' edges bevelled.
    ''' </summary>
    Public Enum HipCorrection
        Drop
        Backing
    End Enum

#Region "Properties"

    ''' <summary>
    ''' The slope of the hip end; Nothing gives the main slope.
    ''' </summary>
    Public Property HipEndSlope As Slope
    Public Property Correction As HipCorrection
    Public Property HipEndCommonRafter As CommonRafter = New CommonRafter()
    ''' <summary>
    ''' The hip; its Lumber is the hip/valley lumber.
    ''' </summary>
    Public Property HipRafter As HipRafter = New HipRafter()
    Public Property HipJackRafterMain As HipJackRafter = New HipJackRafter()
    Public Property HipJackRafterHipEnd As HipJackRafter = New HipJackRafter()
    ''' <summary>
    ''' Re: level distance from the hip-end wall to the end of the ridge.
    ''' </summary>
    <XmlIgnore()> Public Property HipEndRun As Single
    <XmlIgnore()> Public Property RidgeHeight As Single

#End Region

#Region "Methods"

    Public Overrides Sub Calculate()
        CheckInput("width", Width)
        CheckInput("slope", Slope.Tangent)
        Dim endSlope = If(HipEndSlope, Slope)
        CheckInput("hip-end slope", endSlope.Tangent)
        Dim t1 = Slope.Tangent, t2 = endSlope.Tangent
        Dim half = Width / 2
        Dim re = half * t1 / t2
        Dim rh = CSng(Math.Sqrt(half * half + re * re))
        Dim f = rh / half
        Dim ridge = RidgeBoard.Thickness / 2
        Dim endOverhang = Overhang * t1 / t2
        HipEndRun = re

        CalculateCommon("Common Rafter", half, ridge)
        RidgeHeight = Heel + half * t1

        HipEndCommonRafter.Name = "Hip-End Common"
        HipEndCommonRafter.Lumber = CommonRafter.Lumber
        HipEndCommonRafter.RidgeReduction = ridge
        CalculateRafter(HipEndCommonRafter, endSlope, re - ridge, endOverhang, FasciaType, True, Heel, 0, False, 0)

        HipRafter.Correction = Correction
        HipRafter.RidgeReduction = ridge * f
        HipRafter.CalculateHip(New Slope(Slope.Rise, Slope.Run * f) With {.Mode = Slope.Mode}, rh - ridge * f, Overhang * f, FasciaType, Heel, t1 * re / rh, t2 * half / rh)
        HipRafter.SideCutAngle = Roof_Library.HipRafter.SideCut(Math.Atan2(re, half), HipRafter.Slope.Tangent)
        HipRafter.SideCutAngleHipEnd = Roof_Library.HipRafter.SideCut(Math.Atan2(half, re), HipRafter.Slope.Tangent)

        Dim cheek = HipRafter.Lumber.Thickness / 2 * rh
        SetJacks(HipJackRafterMain, "Main Jacks", Slope, Overhang, Roof_Library.HipRafter.SideCut(Math.Atan2(half, re), t1))
        HipJackRafterMain.Layout(Spacing, re, LastCommon, OCFromRidge, IncludeOverhang, Function(x) x * half / re - cheek / re)
        SetJacks(HipJackRafterHipEnd, "Hip-End Jacks", endSlope, endOverhang, Roof_Library.HipRafter.SideCut(Math.Atan2(re, half), t2))
        HipJackRafterHipEnd.Layout(Spacing, half, LastCommonMinor, OCFromRidge, IncludeOverhang, Function(y) y * re / half - cheek / half)

        Members.Clear()
        Members.Add(CommonRafter)
        Members.Add(HipEndCommonRafter)
        Members.Add(HipRafter)
        If HipJackRafterMain.Runs.Count > 0 Then Members.Add(HipJackRafterMain)
        If HipJackRafterHipEnd.Runs.Count > 0 Then Members.Add(HipJackRafterHipEnd)
    End Sub

    Protected Overrides Sub ScaleLengths(factor As Single)
        MyBase.ScaleLengths(factor)
        HipRafter.Lumber = Scaled(HipRafter.Lumber, factor)
    End Sub

    ''' <summary>
    ''' The plan of one hip end, the building going on beyond a break: walls, dashed eaves, the
    ''' hips, the ridge, the last commons and the jacks, with the span, the hip-end run and the
    ''' overhangs dimensioned.
    ''' </summary>
    Public Overrides Sub DrawDesign(g As SYVEZA.IFtInDraw)
        Dim half = Width / 2, re = HipEndRun, o = Overhang
        Dim oe = HipEndCommonRafter.OverhangRun
        Dim xb = re + half
        Dim h = Math.Max(xb + oe, Width + 2 * o) / 60
        MemberProperties.SetDrawingSizes(g, h)
        DrawPath(g, False, New PointF(xb, 0), New PointF(0, 0), New PointF(0, Width), New PointF(xb, Width))
        DrawBreak(g, New PointF(xb, -o), New PointF(xb, Width + o), h)
        DrawEaves(g, New PointF(xb, -o), New PointF(-oe, -o), New PointF(-oe, Width + o), New PointF(xb, Width + o))
        g.DrawLine(-oe, half, xb, half)
        g.DrawLine(-oe, -o, re, half)
        g.DrawLine(-oe, Width + o, re, half)
        g.DrawLine(re, -o, re, Width + o)
        For Each x In HipJackRafterMain.Positions
            g.DrawLine(x, -o, x, x * half / re)
            g.DrawLine(x, Width + o, x, Width - x * half / re)
        Next
        For Each y In HipJackRafterHipEnd.Positions
            g.DrawLine(-oe, y, y * re / half, y)
            g.DrawLine(-oe, Width - y, y * re / half, Width - y)
        Next
        g.DrawDimensionVertical(New PointF(0, 0), New PointF(0, Width), New PointF(-oe - 3 * h, 0))
        g.DrawDimensionVertical(New PointF(xb, -o), New PointF(xb, 0), New PointF(xb + 3 * h, 0))
        g.DrawDimensionHorizontal(New PointF(0, Width), New PointF(re, half), New PointF(0, Width + o + 3 * h))
        g.DrawDimensionHorizontal(New PointF(-oe, Width + o), New PointF(0, Width), New PointF(0, Width + o + 3 * h))
        g.DrawText("Hip Roof   main " & Slope.ToString() & ", hip end " & If(HipEndSlope, Slope).ToString() &
                   ", ridge " & g.FTInConverter.FormatForDisplay(RidgeHeight) & " above the plate", -oe, Width + o + 7 * h)
    End Sub

#End Region

End Class
