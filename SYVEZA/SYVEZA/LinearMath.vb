Namespace SYVEZA
''' <summary>
''' Stateless geometry helpers. The private constructor keeps the class from being instantiated.
''' </summary>
Public NotInheritable Class LinearMath

    Private Sub New()

    End Sub

    Public Const DegToRad As Double = Math.PI / 180

    Public Const RadToDeg As Double = 180 / Math.PI

    ''' <summary>
    ''' The result is the absolute difference, so which way the line runs is lost. DeltaY works the
    ''' same way.
    ''' </summary>
    Public Shared Function DeltaX(startPoint As PointF, endPoint As PointF) As Single
        Return Math.Abs(endPoint.X - startPoint.X)
    End Function

    Public Shared Function DeltaY(startPoint As PointF, endPoint As PointF) As Single
        Return Math.Abs(endPoint.Y - startPoint.Y)
    End Function

    Public Shared Function LineLength(startPoint As PointF, endPoint As PointF) As Single
        Return Math.Sqrt(Math.Pow(endPoint.X - startPoint.X, 2) + Math.Pow(endPoint.Y - startPoint.Y, 2))
    End Function

    Public Shared Function MeasureDistance(startPoint As PointF, endPoint As PointF) As Single
        Return Math.Sqrt(Math.Pow(endPoint.X - startPoint.X, 2) + Math.Pow(endPoint.Y - startPoint.Y, 2))
    End Function

    Public Shared Sub SwapPoints(ByRef point1 As PointF, ByRef point2 As PointF)
        Dim temp As PointF = point1
        point1 = point2
        point2 = temp
    End Sub

    Public Shared Function MidPoint(startPoint As PointF, endPoint As PointF) As PointF
        Return New PointF((startPoint.X + endPoint.X) / 2, (startPoint.Y + endPoint.Y) / 2)
    End Function

    ''' <summary>
    ''' The angle is measured from the +X axis. With the Y-down System.Drawing coordinates, a
    ''' positive angle turns clockwise on screen.
    ''' </summary>
    Public Shared Sub RadiansDistance(radians As Double, distance As Single, ByRef deltaX As Single,
                                      ByRef deltaY As Single)
        Try
            deltaX = distance * Math.Cos(radians)
            deltaY = distance * Math.Sin(radians)
        Catch
        End Try
    End Sub

    Public Shared Function RadiansDistance(radians As Double, distance As Single) As PointF
        Dim p As New PointF()
        Try
            p.X = distance * Math.Cos(radians)
            p.Y = distance * Math.Sin(radians)
        Catch
            p.X = 0
            p.Y = 0
        End Try
        Return p
    End Function

    ''' <summary>
    ''' Computes the delta x and delta y values given an angle in degrees.
    ''' </summary>
    ''' <param name="degrees">The angle in degrees.</param>
    ''' <param name="distance">The distance to move away from reference point.</param>
    ''' <param name="deltaX">The distance to move in the x direction away from reference point.</param>
    ''' <param name="deltaY">The distance to move in the y direction away from reference point.</param>
    Public Shared Sub DegreesDistance(degrees As Single, distance As Single, ByRef deltaX As Single,
                                      ByRef deltaY As Single)
        Try
            Dim radians As Double = degrees * DegToRad
            deltaX = CSng(distance * Math.Cos(radians))
            deltaY = CSng(distance * Math.Sin(radians))
        Catch
            deltaX = 0
            deltaY = 0
        End Try
    End Sub

    ''' <summary>
    ''' Computes the delta x and delta y value from the reference point
    ''' </summary>
    ''' <param name="degrees">The angle in degrees.</param>
    ''' <param name="distance">The distance to move away from reference point.</param>
    ''' <returns>The the delta x and delta y values.</returns>
    Public Shared Function DegreesDistance(degrees As Single, distance As Single) As PointF
        Dim p As New PointF()
        Try
            Dim radians As Double = degrees * DegToRad
            p.X = CSng(distance * Math.Cos(radians))
            p.Y = CSng(distance * Math.Sin(radians))
        Catch
            p.X = 0
            p.Y = 0
        End Try
        Return p
    End Function

    ''' <summary>
    ''' Gives the sign of the cross product of (end - start) and (direction - start), and 0 when the
    ''' three points are collinear. Example: start (0,0), end (1,0), direction (0,1) gives +1.
    ''' </summary>
    Public Shared Function SignOfDeterminantOfVectors(startPoint As PointF, endPoint As PointF,
                                                      directionPoint As PointF) As Integer
        Return Math.Sign(
            (endPoint.X - startPoint.X) * (directionPoint.Y - startPoint.Y) -
            (endPoint.Y - startPoint.Y) * (directionPoint.X - startPoint.X))
    End Function

#Region "Line Math"

    ''' <summary>
    ''' Endpoint order matters to callers that use direction, such as IntersectAngle(LineF, LineF).
    ''' Both overloads of AngleOfLine-style math read StartPoint as the origin.
    ''' </summary>
    Public Class LineF
        Public Sub New()

        End Sub

        Public Sub New(startPoint As PointF, endPoint As PointF)
            Me.StartPoint = startPoint
            Me.EndPoint = endPoint
        End Sub

        Public Property StartPoint As PointF
        Public Property EndPoint As PointF
    End Class

    ''' <summary>Returns the slope of the line
    ''' defined by points p1 and p2. If this
    ''' line is vertical, the function returns
    ''' the Null value "Nothing."</summary>
    ''' <param name="p1">The first point on the line.</param>
    ''' <param name="p2">The first point on the line.</param>
    Public Shared Function LineSlope(p1 As PointF, p2 As PointF) As Single?
        ' A zero-length line, where both points are equal, also lands here and counts as vertical.
        ' Example: (0,0)-(2,4) has slope 2.
        If p2.X - p1.X = 0 Then
            Return Nothing
        Else
            Return (p2.Y - p1.Y) / (p2.X - p1.X)
        End If
    End Function

    Public Shared Function LineSlope(line1 As LineF) As Single?
        If line1.EndPoint.X - line1.StartPoint.X = 0 Then
            Return Nothing
        Else
            Return (line1.EndPoint.Y - line1.StartPoint.Y) / (line1.EndPoint.X - line1.StartPoint.X)
        End If
    End Function

    Public Shared Function YIntercept(p1 As PointF, p2 As PointF) As Single
        Dim slope As Single? = LineSlope(p1, p2)

        ' A vertical line has no y-intercept. For one, the start point's Y is returned, so the
        ' result is an intercept only when the slope exists. Example: (1,5)-(3,9) has slope 2 and
        ' intercept 5 - 2*1 = 3.
        If slope Is Nothing Then
            Return p1.Y
        Else
            Return p1.Y - CSng(slope * p1.X)
        End If
    End Function

    Public Shared Function YIntercept(line1 As LineF) As Single
        Dim slope As Single? = LineSlope(line1)

        If slope Is Nothing Then
            Return line1.StartPoint.Y
        Else
            Return CSng(line1.StartPoint.Y - slope * line1.StartPoint.X)
        End If
    End Function

    ''' <summary>
    ''' Returns whether or not two lines are parallel. This occurs when the slopes are identical,
    ''' or when both lines are vertical.
    ''' </summary>
    ''' <param name="line1">The LineF that represents first line.</param>
    ''' <param name="line2">The LineF that represents first line.</param>
    ''' <returns>If the lines are coincident then the function returns Nothing.</returns>
    Public Shared Function AreLinesParallel(line1 As LineF, line2 As LineF) As Boolean?

        Dim slope1 As Single? = LineSlope(line1)

        ' take advantage of short-circuit evaluation
        ' how to parse this statement: if line 1 is vertical AND line 2 is vertical THEN
        If slope1 Is Nothing AndAlso LineSlope(line2) Is Nothing Then
            ' Both lines are vertical, so matching X values mean they are the same line, which is
            ' reported as Nothing.
            If line1.StartPoint.X = line2.StartPoint.X Then
                Return Nothing
            Else
                Return True
            End If
        End If

        ' if line 1 is not vertical and line 2 is vertical, they can’t be parallel
        If slope1 IsNot Nothing AndAlso LineSlope(line2) Is Nothing Then Return False

        ' if line 1 is vertical and line 2 is not vertical, they can’t be parallel
        If slope1 Is Nothing AndAlso LineSlope(line2) IsNot Nothing Then Return False

        ' if the slopes are the same, then all that’s left to check
        ' is whether or not they are the same line
        If slope1.Value <> LineSlope(line2).Value Then
            Return False
        Else
            If YIntercept(line1) = YIntercept(line2) Then
                Return Nothing
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns whether or not two lines are perpendicular. This occurs when
    ''' both slopes are negative reciprocals of each other, or when one line
    ''' is vertical and the other horizontal.
    ''' </summary>
    ''' <param name="line1">The LineF that represents first line.</param>
    ''' <param name="line2">The LineF that represents first line.</param>
    Public Shared Function AreLinesPerpendicular(line1 As LineF, line2 As LineF) As Boolean
        Dim slope1 As Single? = LineSlope(line1)
        Dim slope2 As Single? = LineSlope(line2)

        ' if line 1 is vertical and line 2 is non-vertical, then perhaps
        If slope1 Is Nothing AndAlso slope2 IsNot Nothing Then Return slope2 = 0

        ' if line 1 non-vertical and line 2 is vertical, then perhaps
        If slope1 IsNot Nothing AndAlso slope2 Is Nothing Then Return slope1 = 0

        ' if line 1 is vertical and line 2 is vertical then no way they’re perpendicular
        If slope1 Is Nothing AndAlso slope2 Is Nothing Then Return False

        ' finally the only thing left is a check for negative reciprocals
        If slope1.Value = -1 / slope2.Value Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns whether or not two lines are cotincident, meaning whether 
    ''' they share any common points.
    ''' </summary>
    ''' <param name="line1">The LineF that represents first line.</param>
    ''' <param name="line2">The LineF that represents first line.</param>
    ''' <returns>Returns false if they are incoincident.</returns>
    Public Shared Function AreLinesCoincident(line1 As LineF, line2 As LineF) As Boolean

        'lines are coincident only if both their slopes
        ' and y-intercepts are identical

        Dim slope1 As Single? = LineSlope(line1)
        Dim slope2 As Single? = LineSlope(line2)

        ' if line 1 is vertical and line 2 is vertical, then check x-values
        If slope1 Is Nothing AndAlso slope2 Is Nothing Then Return line1.StartPoint.X = line2.StartPoint.X

        ' if line 1 is not vertical and line 2 is vertical, then False
        If slope1 IsNot Nothing AndAlso slope2 Is Nothing Then Return False

        ' if line 1 is vertical and line 2 is no vertical, then False
        If slope1 Is Nothing AndAlso slope2 IsNot Nothing Then Return False

        ' compare the slopes
        If slope1.Value = slope2.Value Then
            ' compare the y intercepts
            Return (YIntercept(line1) = YIntercept(line2))
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the angle in degrees for two intersecting lines.
    ''' </summary>
    Public Shared Function IntersectAngle(line1 As LineF, line2 As LineF) As Single
        ' Atan2 keeps the direction of each line, so the result ranges from 0 up to 360 and is not
        ' folded into 0-180. Example: directions of 170 and -170 degrees give 340, not 20.
        Dim angle1 As Double = Math.Atan2(line1.EndPoint.Y - line1.StartPoint.Y, line1.EndPoint.X - line1.StartPoint.X)
        Dim angle2 As Double = Math.Atan2(line2.EndPoint.Y - line2.StartPoint.Y, line2.EndPoint.X - line2.StartPoint.X)

        Return CSng(Math.Abs(angle1 - angle2) * 180 / Math.PI)
    End Function

    Public Shared Function IntersectAngle(p1 As PointF, p2 As PointF, p3 As PointF, p4 As PointF) As Single
        Dim dx1 As Single = p1.X - p2.X
        Dim dy1 As Single = p1.Y - p2.Y
        Dim dx2 As Single = p3.X - p4.X
        Dim dy2 As Single = p3.Y - p4.Y
        Dim Theta1 As Double
        Dim Theta2 As Double

        ' Atan of the slope ignores direction and lies in -90..90, with vertical taken as 90. The
        ' result is therefore 0-180. Example: slopes 1 and -1 give 45 - (-45) = 90.
        If dx1 = 0 Then
            Theta1 = Math.PI / 2
        Else
            Theta1 = Math.Atan(dy1 / dx1)
        End If

        If dx2 = 0 Then
            Theta2 = Math.PI / 2
        Else
            Theta2 = Math.Atan(dy2 / dx2)
        End If

        Return CSng(CSng(Math.Abs(Theta2 - Theta1)) * 180.0 / Math.PI)
    End Function

    Public Shared Function IntersectAngle2(p1 As PointF, p2 As PointF, p3 As PointF, p4 As PointF) As Single
        Dim dx1 As Double = p1.X - p2.X
        Dim dy1 As Double = p1.Y - p2.Y
        Dim dx2 As Double = p3.X - p4.X
        Dim dy2 As Double = p3.Y - p4.Y
        ' These are vector lengths. If either segment has zero length, the division becomes 0/0
        ' and the result is NaN. The result is the unsigned angle between the two directions,
        ' 0-180.
        Dim length1 As Double = Math.Sqrt(dx1 * dx1 + dy1 * dy1)
        Dim length2 As Double = Math.Sqrt(dx2 * dx2 + dy2 * dy2)
        Dim Theta As Double = Math.Acos((dx1 * dx2 + dy1 * dy2) / (length1 * length2))
        Return CSng(Theta * 180 / Math.PI)
    End Function

    Public Shared Function AngleOfLine(p1 As PointF, p2 As PointF) As Single
        Dim dx As Double = p2.X - p1.X
        Dim dy As Double = p2.Y - p1.Y
        ' The result is in -180..180 degrees, measured from p1 toward p2. Example: (0,0) to (0,1)
        ' gives 90.
        Return CSng(Math.Atan2(dy, dx) * RadToDeg)
    End Function

    ''' <summary>Returns the point of intersection of the lines
    ''' defined by [p1,p2] and [p3,p4]. If these lines are 
    ''' parallel or coincident, the function returns an empty Point.</summary>
    ''' <returns>Point of intersection.</returns>
    Public Shared Function IntersectionPoint(line1 As LineF, line2 As LineF) As PointF?
        Return IntersectionPoint(line1.StartPoint, line1.EndPoint, line2.StartPoint, line2.EndPoint)
    End Function

    ''' <summary>Returns the point of intersection of the lines
    ''' defined by [p1,p2] and [p3,p4]. If these lines are 
    ''' parallel or coincident, the function returns an empty Point.</summary>
    ''' <param name="line1Start">The start of a line.</param>
    ''' <param name="line2Start">The start of another line.</param>
    ''' <returns>Point of Intersection.</returns>
    Public Shared Function IntersectionPoint(line1Start As PointF, line1End As PointF, line2Start As PointF,
                                             line2End As PointF) As PointF?
        Dim dYa As Double = line1End.Y - line1Start.Y
        Dim dXa As Double = line1End.X - line1Start.X
        Dim dYb As Double = line2End.Y - line2Start.Y
        Dim dXb As Double = line2End.X - line2Start.X

        ' This compares the cross-multiplied slopes, which avoids dividing by zero for vertical
        ' lines. For parallel or coincident lines the method returns (0,0), not Nothing, so the
        ' result always has a value.
        If dYa*dXb = dYb*dXa Then
            Return New PointF()
        End If

        Dim x As Double = ((line2Start.Y - line1Start.Y)*dXa*dXb + dYa* dXb*line1Start.X - dYb* dXa*line2Start.X)/(dYa* dXb - dYb* dXa)
        Dim y As Double
        If dXa = 0 Then
            y = line2Start.Y + dYb / dXb * (x - line2Start.X)
        Else
            y = line1Start.Y + dYa / dXa * (x - line1Start.X)
        End If

        Return New PointF(CSng(x), CSng(y))
    End Function

    ''' <summary>
    ''' Drops perpendicular line from a point and then computes the perpendicular point..
    ''' </summary>
    ''' <param name="line">LineF object.</param>
    ''' <param name="point">The point to be compared with.</param>
    ''' <returns>The perpendicular point on the line.</returns>
    Public Shared Function PerpendicularPoint(line As LineF, point As PointF) As PointF

        ' %%CPERP The cross product relation, used to locate the
        ' point where a line defined by two points is intersected by a
        ' line from a given point, at right angles to the first line:


        Dim u As Double = ((line.EndPoint.Y - line.StartPoint.Y)*(point.X - line.StartPoint.X) -
                           (line.EndPoint.X - line.StartPoint.X)*(point.Y - line.StartPoint.Y))/
                          (Math.Pow(line.EndPoint.Y - line.StartPoint.Y, 2) +
                           Math.Pow(line.EndPoint.X - line.StartPoint.X, 2))

        ' The intersection point is:

        Return New PointF(CSng(point.X - u*(line.EndPoint.Y - line.StartPoint.Y)), CSng(point.Y + u*(line.EndPoint.X - line.StartPoint.X)))
    End Function

    ''' <summary>
    ''' Determine if a point is within a rectangle.
    ''' </summary>
    ''' <param name="pointToCheck">PointF to check.</param>
    ''' <param name="nearCorner">Point nearest to origin.</param>
    ''' <param name="oppositeCorner">Point furthest from origin.</param>
    ''' <returns>Boolean.</returns>
    Public Shared Function IsPointInBoundingRectangle(pointToCheck As PointF, nearCorner As PointF,
                                            oppositeCorner As PointF) As Boolean

        Return IsPointInBoundingRectangle(pointToCheck, New LineF(nearCorner, oppositeCorner))
    End Function

    ''' <summary>
    ''' Determines if a point is within a rectangle defined by a line.
    ''' </summary>
    ''' <param name="pointToCheck">PointF to check.</param>
    ''' <param name="lineToCheck">LineF object.</param>
    ''' <returns>Boolean.</returns>
    Public Shared Function IsPointInBoundingRectangle(pointToCheck As PointF, lineToCheck As LineF) As Boolean
        ' The corners may be given in either order. Bounds are inclusive. When the rectangle has
        ' zero width or height, the coordinate must match exactly.
        If lineToCheck.StartPoint.X < lineToCheck.EndPoint.X Then
            If pointToCheck.X < lineToCheck.StartPoint.X Or _
                    pointToCheck.X > lineToCheck.EndPoint.X Then Return False
        ElseIf lineToCheck.StartPoint.X = lineToCheck.EndPoint.X Then
            If pointToCheck.X <> lineToCheck.StartPoint.X Then Return False
        Else
            If pointToCheck.X < lineToCheck.EndPoint.X Or _
                    pointToCheck.X > lineToCheck.StartPoint.X Then Return False
        End If

        If lineToCheck.StartPoint.Y < lineToCheck.EndPoint.Y Then
            If pointToCheck.Y < lineToCheck.StartPoint.Y Or _
                    pointToCheck.Y > lineToCheck.EndPoint.Y Then Return False
        ElseIf lineToCheck.StartPoint.Y = lineToCheck.EndPoint.Y Then
            If pointToCheck.Y <> lineToCheck.StartPoint.Y Then Return False
        Else
            If pointToCheck.Y < lineToCheck.EndPoint.Y Or _
                    pointToCheck.Y > lineToCheck.StartPoint.Y Then Return False
        End If

        ' rectangle bounds inclusive
        Return True
    End Function

    ''' <summary>Compute the intersection point of the lines 
    ''' segment [x21, y21] - [x22, y22] and [x11, y11] - [x12, y12].
    ''' If the lines are parallel or coincident, return a point
    ''' with both components equal to 1e+38. The point inter_X1, inter_Y1
    ''' gives the point of intersection of the first line segment.
    ''' </summary>
    Public Shared Sub FindLineIntersection(x11 As Single, y11 As Single, x12 As Single, y12 As Single,
                                           x21 As Single, y21 As Single, x22 As Single, y22 As Single,
                                           ByRef inter_x As Single, ByRef inter_y As Single,
                                           ByRef inter_x1 As Single, ByRef inter_y1 As Single, ByRef inter_x2 As Single,
                                           ByRef inter_y2 As Single)
        ' Get the segments' parameters.
        Dim dx12 As Single = x12 - x11
        Dim dy12 As Single = y12 - y11

        Dim dx34 As Single = x22 - x21
        Dim dy34 As Single = y22 - y21

        Dim denominator As Single, t1 As Single, t2 As Single

        ' For Single division a zero denominator gives infinity or NaN rather than raising an
        ' error, so the explicit denominator = 0 test is what detects parallel segments.
        On Error Resume Next
        ' Solve for t1 and t2
        denominator = dy12*dx34 - dx12*dy34

        ' t1 runs along the first segment, 0 at (x11,y11) and 1 at (x12,y12). t2 does the same
        ' along the second. Example: (0,0)-(2,0) against (1,-1)-(1,1) gives denominator -4, t1 =
        ' 0.5, t2 = 0.5, and the intersection (1,0).
        t1 = ((x11 - x21)*dy34 + (y21 - y11)*dx34)/denominator
        If Err.Number <> 0 OrElse denominator = 0 Then
            ' Parallel segments.
            inter_x = 1.0E+38F
            inter_y = 1.0E+38F
            inter_x1 = 1.0E+38F
            inter_y1 = 1.0E+38F
            inter_x2 = 1.0E+38F
            inter_y2 = 1.0E+38F
        Else
            ' Normal error handling is restored for the rest of the calculation.
            On Error GoTo 0

            t2 = ((x21 - x11)*dy12 +
                  (y11 - y21)*dx12)/-denominator

            ' Find the point of intersection.
            inter_x = x11 + dx12*t1
            inter_y = y11 + dy12*t1

            ' Find the closest points on the segments.
            If t1 < 0 Then
                t1 = 0
            ElseIf t1 > 1 Then
                t1 = 1
            End If

            If t2 < 0 Then
                t2 = 0
            ElseIf t2 > 1 Then
                t2 = 1
            End If

            inter_x1 = x11 + dx12*t1
            inter_y1 = y11 + dy12*t1
            inter_x2 = x21 + dx34*t2
            inter_y2 = y21 + dy34*t2
        End If
    End Sub

    '****************************************************************************
    'Compute the cross product AB x AC
    '****************************************************************************
    Public Shared Function CrossProductLength(Ax As Single, Ay As Single, Bx As Single, By As Single, Cx As Single,
                                             Cy As Single) As Single

        ' Both vectors start at B: (A - B) and (C - B). B acts as the vertex.
        Dim ABx As Double = Ax - Bx
        Dim ABy As Double = Ay - By
        Dim ACx As Double = Cx - Bx
        Dim ACy As Double = Cy - By

        Return CSng(ABx*ACy - ABy*ACx)
    End Function

    '****************************************************************************
    'Compute the dot product AB . BC
    '****************************************************************************
    Public Shared Function DotProduct(Ax As Single, Ay As Single, Bx As Single, By As Single, Cx As Single,
                                     Cy As Single) As Single

        ' Uses the same B-based vectors as CrossProductLength, so the pair feeds Atan2
        ' consistently.
        Dim ABx As Double = Ax - Bx
        Dim ABy As Double = Ay - By
        Dim BCx As Double = Cx - Bx
        Dim BCy As Double = Cy - By

        Return CSng(ABx*BCx + ABy*BCy)
    End Function

    Public Shared Function GetAngleFromThreePoints(Ax As Single, Ay As Single, Bx As Single, By As Single, Cx As Single,
                                                   Cy As Single) As Single

        ' This is the signed angle at vertex B from BA to BC, in -180..180. Example: A(1,0),
        ' B(0,0), C(0,1) gives cross 1, dot 0, and 90.
        Return CSng(Math.Atan2(CrossProductLength(Ax, Ay, Bx, By, Cx, Cy), DotProduct(Ax, Ay, Bx, By, Cx, Cy)) *
                    RadToDeg)
    End Function

    Public Shared Function GetAngleFromThreePoints(p1 As PointF, center As PointF, p2 As PointF) As Single
        Dim theta1 As Double = Math.Atan2(p1.Y - center.Y, p1.X - center.X)*RadToDeg
        Dim theta2 As Double = Math.Atan2(p2.Y - center.Y, p2.X - center.X)*RadToDeg

        ' The absolute difference of the two directions lies in 0..360 and is not folded into
        ' 0-180.
        Return CSng(Math.Abs(theta1 - theta2))
    End Function

    ' Solves for Pythagorean equation given angle between two sides
    Public Shared Function GetSideGivenTwoSidesAndIncludedAngle(angle As Single, side1 As Single, side2 As Single) As Single
        ' The angle is in degrees and lies between side1 and side2. Example: sides 3 and 4 at 90
        ' degrees give 5.
        Return CSng(Math.Sqrt(Math.Pow(side1, 2) + Math.Pow(side2, 2) - 2*side1*side2*Math.Cos(angle*DegToRad)))
    End Function

    Public Shared Function FindIntersectionOfTwoCircles(center1 As PointF, radius1 As Single, center2 As PointF,
                                                        radius2 As Single) As List(Of PointF)

        Dim dx As Single = center1.X - center2.X
        Dim dy As Single = center1.Y - center2.Y
        Dim d As Double = Math.Sqrt(dx * dx + dy * dy)

        ' Evaluate the number of solutions.
        Dim intersection1 As PointF = New PointF()
        Dim intersection2 As PointF = New PointF()
        ' An empty list is returned when the circles are apart, when one lies inside the other, or
        ' when they are identical. Concentric circles with different radii fall into the second
        ' case.
        If (d > (radius1 + radius2)) Then
            intersection1 = New PointF(Single.NaN, Single.NaN)
            intersection2 = New PointF(Single.NaN, Single.NaN)

            Return New List(Of PointF)()
        ElseIf (d < Math.Abs(radius1 - radius2)) Then
            intersection1 = New PointF(Single.NaN, Single.NaN)
            intersection2 = New PointF(Single.NaN, Single.NaN)

            Return New List(Of PointF)()
        ElseIf (d = 0 AndAlso radius1 = radius2) Then
            intersection1 = New PointF(Single.NaN, Single.NaN)
            intersection2 = New PointF(Single.NaN, Single.NaN)

            Return New List(Of PointF)()
        Else
            ' Find a and h.
            Dim a As Double = (radius1*radius1 - radius2*radius2 + d*d)/(2*d)
            Dim h As Double = Math.Sqrt(radius1*radius1 - a*a)

            ' Find P2.
            Dim cx2 As Double = center1.X + a*(center2.X - center1.X)/d
            Dim cy2 As Double = center1.Y + a*(center2.Y - center1.Y)/d

            ' Get the points P3.
            intersection1 = New PointF(CSng(cx2 + h*(center2.Y - center1.Y)/d),
                                       CSng(cy2 - h*(center2.X - center1.X)/d))
            intersection2 = New PointF(CSng(cx2 - h*(center2.Y - center1.Y)/d),
                                       CSng(cy2 + h*(center2.X - center1.X)/d))

            ' See if we have 1 or 2 solutions.
            If d = radius1 + radius2 OrElse d = Math.Abs(radius1 - radius2) Then
                Return New List(Of PointF) From {intersection1}
            Else
                Return New List(Of PointF) From {intersection1, intersection2}
            End If
        End If
    End Function

#End Region
End Class
End Namespace
