' Supplies 2-D geometry and curve-analysis helpers as shared functions, all working on plain
' Double arrays and ByRef outputs instead of objects. The geometry part converts between map
' coordinates and a line-relative frame: LDist turns a point into an offset and a position along a
' segment, LExtrapolate and LInterpolate turn them back, and both ChPolygon overloads test a point
' against a polygon using LDist's offset sign. The curve part offers linear interpolation,
' regression, a moving average with outlier rejection built on MeanMov and StDevMov, and cubic
' splines. For splines, BCURSPLINE must fill the second-derivative array, using the shared scratch
' array u, before BCURSPLINT or BCURSPLIMAX read that array.
Option Compare Text

Imports System.Drawing

Public Class Lines

    ''' <summary>
    ''' Scratch array for BCURSPLINE's forward sweep; it must already be allocated with at least N
    ''' entries before BCURSPLINE runs, and every caller shares it.
    ''' </summary>
    Public Shared u() As Double
    '*******************************************************************************************
    'function that calculates the distance between 2 Points
    '******************************************************************************************* 
    Public Shared Function DistanceBetweenPoints(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
        ' Euclidean distance, e.g. (0,0) to (3,4) gives d = 25 and a result of 5; d cannot be
        ' negative, so the Else branch only handles coincident points.
        Dim dx, dy, d As Double
        dx = x2 - x1
        dy = y2 - y1
        d = dx ^ 2 + dy ^ 2
        If d > 0 Then
            DistanceBetweenPoints = Math.Sqrt(d)
        Else
            DistanceBetweenPoints = 0
        End If
        Return DistanceBetweenPoints
    End Function
    '*******************************************************************************************
    'Rectangle MinMax
    '******************************************************************************************* 
    Public Shared Function MinMax(
         ByVal x1 As Double,
         ByVal y1 As Double,
         ByVal x2 As Double,
         ByVal y2 As Double,
         ByVal d As Double,
         ByRef xa As Double(),
         ByRef ya As Double(),
         ByRef XMin As Double,
         ByRef YMin As Double,
         ByRef XMax As Double,
         ByRef YMax As Double
    ) As Boolean
        Dim dx, dy, l, cf As Double
        Dim i As Integer

        ' Builds a rectangle of half-width d around the segment, closed with a fifth corner, and
        ' its axis-aligned bounding box; xa and ya need at least five elements, and a zero-length
        ' segment returns False with every output untouched.
        dx = x2 - x1
        dy = y2 - y1
        l = dx * dx + dy * dy
        If l = 0.0 Then
            Return False
        End If
        l = Math.Sqrt(l)
        ' cf keeps the old x-direction while dx and dy are overwritten, turning (dx, dy) into the
        ' unit normal (dy/l, -dx/l), the direction rotated a quarter turn clockwise.
        cf = dx / l
        dx = dy / l
        dy = -cf

        ' Worked example: segment (0,0)-(10,0) with d = 2 gives normal (0,-1) and corners (0,2),
        ' (0,-2), (10,-2), (10,2), (0,2), so the box is X 0..10 and Y -2..2.
        xa(0) = x1 - d * dx
        ya(0) = y1 - d * dy

        xa(1) = x1 + d * dx
        ya(1) = y1 + d * dy

        xa(2) = x2 + d * dx
        ya(2) = y2 + d * dy

        xa(3) = x2 - d * dx
        ya(3) = y2 - d * dy

        ' Repeating corner 0 closes the outline so it can be drawn or passed to ChPolygon, which
        ' treats consecutive entries as edges.
        xa(4) = x1 - d * dx
        ya(4) = y1 - d * dy


        ' Start values lie far outside any expected coordinate so the first corner replaces them.
        XMin = +9.0E+20
        XMax = -9.0E+20
        YMin = +9.0E+20
        YMax = -9.0E+20

        For i = 0 To 4

            If xa(i) < XMin Then
                XMin = xa(i)
            End If

            If ya(i) < YMin Then
                YMin = ya(i)
            End If

            If xa(i) > XMax Then
                XMax = xa(i)
            End If

            If ya(i) > YMax Then
                YMax = ya(i)
            End If

        Next

        Return True

    End Function
    '*******************************************************************************************
    'Function that calculates the cross point of two lines
    'return false if no cross point
    '******************************************************************************************* 
    Public Shared Function LCross(ByVal cx10 As Double, ByVal cy10 As Double, _
    ByVal cx11 As Double, ByVal cy11 As Double, _
    ByVal cx21 As Double, ByVal cy21 As Double, _
    ByVal cx22 As Double, ByVal cy22 As Double, _
    ByRef cxi As Double, ByRef cyi As Double)

        ' Solves P10 + L*(P11-P10) = P21 + lp*(P22-P21) by Cramer's rule; cd is the shared
        ' determinant, L the position on the first segment and lp on the second, both 0 at the
        ' start and 1 at the end.
        Dim cd, cn, L, lp As Double

        cd = (cx11 - cx10) * (cy21 - cy22) - (cy11 - cy10) * (cx21 - cx22)

        ' A determinant near zero means the segments are parallel or one has no length, so no
        ' single cross point exists.
        If Math.Abs(cd) < 0.00001 Then
            Return False
        End If

        cn = (cx21 - cx10) * (cy21 - cy22) - (cy21 - cy10) * (cx21 - cx22)

        L = cn / cd

        ' The 0.005 margin lets a crossing just past an endpoint still count, so segments that
        ' meet end to end are not missed through rounding.
        If L < -0.005 Or L > 1.005 Then
            Return False
        End If

        cn = (cx11 - cx10) * (cy21 - cy10) - (cy11 - cy10) * (cx21 - cx10)
        lp = cn / cd

        If lp < -0.005 Or lp > 1.005 Then
            Return False
        End If

        ' Example: (0,0)-(2,2) against (0,2)-(2,0) gives cd = 8, L = 4/8 = 0.5 and lp = 0.5, so
        ' the cross point is (1,1); the outputs are only written on success.
        cxi = cx10 + L * (cx11 - cx10)
        cyi = cy10 + L * (cy11 - cy10)
        Return True

    End Function
    '*******************************************************************************************
    'Function that calculates the perpendicular offset and the position along a line of a point
    '*******************************************************************************************
    Public Shared Function LDist(ByVal x1 As Double, ByVal y1 As Double, _
        ByVal x2 As Double, ByVal y2 As Double, _
        ByVal x As Double, ByVal y As Double, _
    ByRef lo As Double, ByRef lp As Double) _
    As Boolean


        ' Expresses (x, y) in the frame of the segment from (x1,y1) to (x2,y2): lp is the distance
        ' along the segment from its start, and lo is the signed perpendicular offset.
        Dim dx, dy, dxo, dyo, l As Double


        dx = x2 - x1
        dy = y2 - y1
        l = (dx ^ 2 + dy ^ 2)

        If l > 0.0 Then
            l = Math.Sqrt(l)
        Else
            l = 0
            lo = 0
            lp = 0
            Return False
        End If

        dxo = dx / l
        dyo = dy / l

        ' Using the unit direction (dxo, dyo), lo = dxo*(y-y1) - dyo*(x-x1), positive on the
        ' counterclockwise side with y up, and lp = dxo*(x-x1) + dyo*(y-y1); e.g. (0,0)-(10,0)
        ' with point (3,2) gives lo = 2 and lp = 3.
        lo = dxo * y - dyo * x + dyo * x1 - dxo * y1
        lp = dyo * y + dxo * x - dxo * x1 - dyo * y1

        ' True only when the projection falls between -1 and the segment length; otherwise the
        ' function ends without an assigned value and yields False, while lo and lp stay set for
        ' callers that ignore the result.
        If lp >= -1.0 And lp <= l Then
            Return True
        End If

    End Function
    '*******************************************************************************************
    'Function that extrapolates a new position on a line
    '*******************************************************************************************
    Public Shared Function LExtrapolate(ByVal x1 As Double, _
                                        ByVal y1 As Double,
                                        ByVal x2 As Double,
                                        ByVal y2 As Double,
                                        ByVal lo As Double,
                                        ByVal lp As Double,
                                        ByRef x As Double,
                                        ByRef y As Double) As Boolean
        Try
            Dim dx, dy, dxo, dyo, l As Double


            ' Inverse of LDist: rebuilds map coordinates from an offset lo and a position lp along
            ' the segment, so a round trip through both returns the original point.
            dx = x2 - x1
            dy = y2 - y1

            l = (dx ^ 2 + dy ^ 2)

            If l > 0.0 Then
                l = Math.Sqrt(l)
            Else
                Return False
            End If

            dxo = dx / l
            dyo = dy / l

            ' Moves lp along the unit direction and lo along its left normal (-dyo, dxo); with
            ' (0,0)-(10,0), lo = 2 and lp = 3 this gives (3,2), matching the LDist example.
            x = x1 + dxo * lp - lo * dyo
            y = y1 + dyo * lp + lo * dxo


            Return True
        Catch ex As Exception
            ' On any exception the text is shown in a message box and False is returned, leaving x
            ' and y as they were when the error occurred.
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    '*******************************************************************************************
    'Function that interpolates a new position on a line
    '*******************************************************************************************
    Public Shared Function LInterpolate(ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, _
         ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double, _
         ByVal lp As Double, ByVal lo As Double, _
         ByRef x As Double, ByRef y As Double, ByRef z As Double, _
         ByRef dx As Double, ByRef dy As Double, ByRef dz As Double) _
         As Boolean
        Try
            Dim l As Double

            ' Like LExtrapolate but with lp before lo in the parameter list, plus a height; dx, dy
            ' and dz are returned to the caller as the normalised direction.
            dx = x2 - x1
            dy = y2 - y1
            dz = z2 - z1

            l = (dx * dx + dy * dy)

            If l > 0 Then
                l = Math.Sqrt(l)
            Else
                Return False
            End If

            dx = dx / l
            dy = dy / l

            ' dz is divided by the horizontal length only, so it becomes the height change per
            ' unit of horizontal distance rather than a 3-D unit component.
            dz = dz / l

            ' Example: (0,0,0)-(3,4,10) gives l = 5, dx = 0.6, dy = 0.8 and dz = 2, so lp = 5 and
            ' lo = 0 land on (3,4,10).
            x = x1 + (dx * lp) - (lo * dy)
            y = y1 + (dy * lp) + (lo * dx)
            z = z1 + (dz * lp)

            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function
    '*******************************************************************************************
    'Function that tests if a point is within a polygon, AccuracyTest is optional
    '******************************************************************************************* 
    Public Shared Function ChPolygon(ByVal xa() As Double, ByVal ya() As Double, _
             ByVal nver As Integer, ByVal x As Double, ByVal y As Double,
             Optional ByVal Accuracy As Double = 0.0) As Boolean

        ' LDist takes Double by reference, so its results are copied back into these Single
        ' variables and lose precision.
        Dim lo As Single
        Dim lp As Single

        Dim i As Integer
        Dim AboveCount As Integer = 0
        Dim BelowCount As Integer = 0

        Try

            ' Edges join vertex i to i+1 only, so the polygon closes only if the last vertex
            ' repeats the first, as MinMax's outline does; nver must not exceed the array length.
            For i = 0 To nver - 2
                ' Edges shorter than one unit in both X and Y are skipped, so repeated or
                ' near-duplicate vertices do not contribute an unreliable offset sign.
                If Math.Abs(xa(i) - xa(i + 1)) < 1 And Math.Abs(ya(i) - ya(i + 1)) < 1 Then
                Else
                    Dim pX1 As Double = xa(i)
                    Dim pY1 As Double = ya(i)
                    Dim pX2 As Double = xa(i + 1)
                    Dim pY2 As Double = ya(i + 1)
                    Dim pX As Double = x
                    Dim pY As Double = y
                    LDist(pX1, pY1, pX2, pY2, pX, pY, lo, lp)
                    ' With the default Accuracy of 0 this test can never pass; a positive value
                    ' treats points within that distance of an edge's line as on the edge and
                    ' leaves them uncounted.
                    If Math.Abs(lo) < Accuracy Then
                        'on Edge
                    Else
                        ' Each edge votes by the side of its line the point lies on; an offset of
                        ' exactly zero counts for neither side.
                        If lo < 0 Then
                            AboveCount += 1
                        ElseIf lo > 0 Then
                            BelowCount += 1
                        End If
                    End If
                End If
            Next i

            ' Inside means every counted edge agrees on the side, which matches a convex polygon
            ' in either winding; e.g. the square (0,0),(10,0),(10,10),(0,10),(0,0) gives offsets 5
            ' and 5 on its first two edges for (5,5), but 5 and -5 for (15,5), which is rejected.
            If AboveCount = 0 And BelowCount = 0 Then 'OnEdge
                ChPolygon = True
            ElseIf AboveCount = 0 And BelowCount > 0 Then 'Below
                ChPolygon = True
            ElseIf AboveCount > 0 And BelowCount = 0 Then 'Above
                ChPolygon = True
            Else
                ChPolygon = False
            End If
        Catch ex As Exception
            ' After an exception the message is shown and no value has been assigned, so the
            ' caller receives False.
            MsgBox(ex.ToString)
        End Try

    End Function
    'PointF array version
    Public Shared Function ChPolygon(p() As PointF, x As Single, y As Single, Optional Accuracy As Single = 0.0) As Boolean

        Dim lo As Single
        Dim lp As Single

        Dim i As Integer
        Dim AboveCount As Integer = 0
        Dim BelowCount As Integer = 0

        Try

            ' Unlike the Double overload, this version has no short-edge skip and takes its vertex
            ' count from the array length.
            For i = 0 To p.Length - 2
                Dim pX1 As Double = p(i).X
                Dim pY1 As Double = p(i).Y
                Dim pX2 As Double = p(i + 1).X
                Dim pY2 As Double = p(i + 1).Y
                Dim pX As Double = x
                Dim pY As Double = y
                LDist(pX1, pY1, pX2, pY2, pX, pY, lo, lp)
                If Math.Abs(lo) < Accuracy Then
                    'on Edge
                Else
                    ' Reached only when |lo| >= Accuracy, so lo < Accuracy here means lo <=
                    ' -Accuracy, and the ElseIf means lo >= Accuracy; the counting therefore
                    ' matches the Double overload.
                    If lo < Accuracy Then
                        AboveCount += 1
                    ElseIf lo > -1 * Accuracy Then
                        BelowCount += 1
                    End If
                End If
            Next i

            If AboveCount = 0 And BelowCount = 0 Then 'OnEdge
                ChPolygon = True
            ElseIf AboveCount = 0 And BelowCount > 0 Then 'Below
                ChPolygon = True
            ElseIf AboveCount > 0 And BelowCount = 0 Then 'Above
                ChPolygon = True
            Else
                ChPolygon = False
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function
    '*******************************************************************************************
    'Function that calculates the angle of a Line
    '*******************************************************************************************
    Public Shared Function LAngle(ByVal x1 As Double, ByVal y1 As Double, _
      ByVal x2 As Double, ByVal y2 As Double) As Double

        Dim cos, sin As Double
        Dim dx, dy, d As Double

        dx = x2 - x1
        dy = y2 - y1
        d = (dx * dx + dy * dy)
        If d > 0 Then
            d = Math.Sqrt(d)
            cos = dx / d
            sin = dy / d

            If sin > 0 Then
                ' Atan(-c/Sqrt(1-c*c)) + 2*Atan(1) equals arccos(c), since 2*Atan(1) is pi/2,
                ' giving 0..180 degrees; e.g. (0,0)-(0,5) has cos 0 and gives 90.
                LAngle = (Math.Atan(-cos / Math.Sqrt(-cos * cos + 1)) + 2 * Math.Atan(1)) * 180 / 3.14159265
            Else
                ' A non-positive sine mirrors the angle to 0..-180, so (0,0)-(0,-5) gives -90; a
                ' line pointing in -X has cos -1, where the division gives an infinite Atan
                ' argument, and the result lands here as -180.
                LAngle = -1 * (Math.Atan(-cos / Math.Sqrt(-cos * cos + 1)) + 2 * Math.Atan(1)) * 180 / 3.14159265
            End If
        Else
            ' Coincident points have no direction, so 0 is returned.
            LAngle = 0
        End If


    End Function


    '*******************************************************************************************
    'Function that calculates the distance between two Points
    '*******************************************************************************************
    Public Shared Function PDist(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double

        Dim dx, dy, d As Double

        dx = x2 - x1
        dy = y2 - y1
        ' Gives the same result as DistanceBetweenPoints, since when d is 0 its square root is
        ' also 0.
        d = (dx ^ 2 + dy ^ 2)
        If d > 0 Then
            d = Math.Sqrt(d)
        End If

        PDist = d

    End Function

    Public Shared Function BCURLINT(ByRef xa#(), ByRef ya#(), ByRef N As Integer, ByRef x As Double, ByRef y As Double)
        'Linear Interpolation, N = Size of Array, x = x-Value, y = y-Value 
        Dim k As Integer

        ' The ascending branch reads indices 1 to N. The result is 1 with y set when x falls in an
        ' interval (xa(k), xa(k+1)], otherwise 0 with y untouched, so x exactly equal to xa(1)
        ' matches no interval.
        If xa(1) < xa(N) Then
            If x < xa(1) Or x > xa(N) Then BCURLINT = 0 : Exit Function

            For k = 1 To N - 1
                If x > xa(k) And x <= xa(k + 1) Then
                    ' Straight-line blend between the two bracketing points; e.g. xa(1..3) =
                    ' 0,10,20 and ya(1..3) = 0,100,400 with x = 15 gives 100 + 300/10*5 = 250.
                    y = ya(k) + (ya(k + 1) - ya(k)) / (xa(k + 1) - xa(k)) * (x - xa(k))
                    BCURLINT = 1 : Exit Function
                End If
            Next k
        Else
            ' For descending data the range check reads xa(N-1) and xa(0), and each interval is
            ' [xa(k+1), xa(k)).
            If x < xa(N - 1) Or x > xa(0) Then BCURLINT = 0 : Exit Function

            For k = 1 To N - 1
                If x < xa(k) And x >= xa(k + 1) Then
                    y = ya(k) + (ya(k + 1) - ya(k)) / (xa(k + 1) - xa(k)) * (x - xa(k))
                    BCURLINT = 1 : Exit Function
                End If
            Next k
        End If

        ' Reached when no interval matched, for example when x equals the lower boundary value.
        BCURLINT = 0

    End Function

    Public Shared Function BCURLREG(ByRef xa#(), ByRef ya#(), ByRef vaa() As Boolean, ByRef n As Integer, ByRef h#, ByRef b#, ByRef r#) As Boolean

        'linear regression

        Dim i As Integer
        Dim number As Integer = 0
        Dim sx As Double = 0
        Dim sxx As Double = 0
        Dim sy As Double = 0
        Dim syy As Double = 0
        Dim sxy As Double = 0
        Dim x As Double
        Dim y As Double
        Dim sdx As Double
        Dim sdy As Double

        ' Least-squares line y = h*x + b over the points flagged True in vaa, with r as the
        ' correlation coefficient; n = 0 or no flagged point returns False, leaving h, b and r
        ' untouched.
        If n = 0 Then
            Return False
        End If

        For i = 0 To n - 1
            If vaa(i) = True Then
                number = number + 1
                sx = sx + xa(i)
                sy = sy + ya(i)
            End If
        Next i

        If number = 0 Then
            Return False
        End If

        x = sx / number
        y = sy / number

        For i = 0 To n - 1
            If vaa(i) = True Then
                sxy = sxy + (xa(i) - x) * (ya(i) - y)
                sxx = sxx + (xa(i) - x) * (xa(i) - x)
                syy = syy + (ya(i) - y) * (ya(i) - y)
            End If
        Next i

        ' A zero spread in x means all flagged x values are equal, including the single-point
        ' case, so the slope is undefined.
        If sxx <= 0.0 Then
            Return False
        End If

        h = sxy / sxx
        b = y - h * x


        ' Both deviations are divided by n, which cancels in the ratio, so r = sxy/Sqrt(sxx*syy);
        ' e.g. (0,1),(1,3),(2,5) gives h = 4/2 = 2, b = 3 - 2 = 1 and r = 1.
        sdx = Math.Sqrt(sxx / n)
        sdy = Math.Sqrt(syy / n)
        If sdy = 0.0 Then
            r = 1.0
        Else
            r = h * sdx / sdy
        End If

        Return True

    End Function

    Public Shared Function BCURMAVG(ByRef vpa#(), ByRef vda#(), ByRef vaa() As Boolean, _
     ByRef n As Integer, ByRef ma#(), ByRef sa#(), ByRef ns As Integer, ByRef a#) As Integer

        Dim xmin As Integer
        Dim xmax As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim ndata As Integer
        Dim xmean As Double
        Dim xmin1, xmax1, stdev As Double

        'Initialize
        For i = 0 To n - 1
            ' Every point starts as accepted; the flags left in vaa afterwards mark which points
            ' survived outlier rejection.
            vaa(i) = True
        Next i

        ' Two passes: the second reuses the first pass's rejections, so its windows skip rejected
        ' points and reach further out.
        For j = 0 To 1

            For i = 0 To n - 1

                ' The window grows from i toward each end until it holds more than ns/2 flagged
                ' points; e.g. with ns = 4 and all points flagged it spans i-2..i+2, and near the
                ' array ends it is cut short.
                xmin = i
                ndata = 0
                For k = i To 0 Step -1
                    If vaa(k) = True Then
                        xmin = k
                        ndata = ndata + 1
                    End If
                    If ndata > ns / 2 Then Exit For
                Next k

                xmax = i
                ndata = 0
                For k = i To n - 1 Step 1
                    If vaa(k) = True Then
                        xmax = k
                        ndata = ndata + 1
                    End If
                    If ndata > ns / 2 Then Exit For
                Next k

                If a > 0.0 Then
                    ' Point i is excluded first so its own value does not affect the mean and
                    ' deviation it is tested against; it is kept only within a standard deviations
                    ' of its neighbours, and a <= 0 turns rejection off.
                    vaa(i) = False
                    MeanMov(vda, vaa, xmin, xmax, xmean, xmin1, xmax1)
                    StDevMov(vda, vaa, xmin, xmax, stdev)
                    If vda(i) < xmean - a * stdev Then
                        vaa(i) = False
                    ElseIf vda(i) > xmean + a * stdev Then
                        vaa(i) = False
                    Else
                        vaa(i) = True
                    End If
                End If

                ' The stored average and deviation are recomputed with point i's final flag, so a
                ' rejected point does not distort its own smoothed value.
                MeanMov(vda, vaa, xmin, xmax, xmean, xmin1, xmax1)
                StDevMov(vda, vaa, xmin, xmax, stdev)
                ma(i) = xmean
                sa(i) = stdev
            Next i

        Next j

    End Function

    Public Shared Function BCURSPLIMAX(ByRef xa#(), ByRef ya#(), ByRef y2a#(), ByRef N As Integer, ByRef x10 As Double, ByRef x20 As Double, ByRef eps As Double, ByRef xmax As Double, ByRef ymax As Double) As Integer

        'Find MaximumValue of given range
        Dim x0, x1, dx, sdx As Double
        Dim y1, y As Double
        Dim xstp, h As Double

        ymax = -9.0E+9

        ' x10 and x20 are ByRef, so the caller's variables are swapped here and x10 is left
        ' advanced by the loop below.
        If x10 > x20 Then
            h = x20
            x20 = x10
            x10 = h
        End If

        ' The range is split into about ten starting points, so a maximum can be found even when
        ' the spline has several peaks.
        dx = (x20 - x10) / 10

        Do
            x0 = x10
            x1 = x20
            sdx = dx
            xstp = x0
            y = -1.0E+30
            Do
                ' h is reused only to receive BCURSPLINT's third output; that output is not read
                ' in this function.
                BCURSPLINT(xa, ya, y2a, N, xstp, y, h)
                Do
                    'Maximum Search
                    xstp = xstp + sdx

                    ' Steps are clamped to the current bracket so the climb never samples outside
                    ' it.
                    If xstp < x0 Then
                        xstp = x0
                    ElseIf xstp > x1 Then
                        xstp = x1
                    End If

                    y1 = y
                    BCURSPLINT(xa, ya, y2a, N, xstp, y, h)
                Loop While y > y1
                ' Once y stops rising, the bracket is backed up two steps before the peak and the
                ' step is cut tenfold, repeating until the step is no larger than eps.
                x0 = xstp - 2.0 * sdx
                x1 = xstp
                xstp = x0
                sdx = sdx * 0.1

            Loop While Math.Abs(sdx) > eps
            'Found Maximum
            If ymax < y Then
                xmax = xstp
                ymax = y
            End If
            ' The best value over all starting points is kept; the function returns 1 in every
            ' case.
            x10 = x10 + dx
        Loop While x10 < x20

        Return 1

    End Function

    Public Shared Function BCURSPLINE(ByRef x#(), ByRef y#(), ByRef N As Integer, _
     ByRef yp1 As Double, ByRef ypn As Double, ByRef y2#()) As Integer

        Dim i As Integer
        Dim k As Integer
        Dim p As Double
        Dim sig As Double
        Dim qn As Double
        Dim un As Double

        'calculates spline interpolation second derivatives


        If yp1 > 0.99E+30 Then
            ' A boundary slope above 0.99E+30 selects a natural end with zero second derivative;
            ' any smaller value is used as the prescribed first derivative at x(0).
            y2(0) = 0.0
            u(0) = 0.0
        Else
            y2(0) = -0.5
            u(0) = 3.0 / (x(1) - x(0)) * ((y(1) - y(0)) / (x(1) - x(0)) - yp1)
        End If

        ' Forward sweep of the tridiagonal system for the second derivatives: y2 temporarily holds
        ' the elimination factors and u the right-hand side terms.
        For i = 2 To N - 1

            sig = (x(i) - x(i - 1)) / (x(i + 1) - x(i - 1))
            p = sig * y2(i - 1) + 2.0
            y2(i) = (sig - 1.0) / p
            u(i) = (6.0 * ((y(i + 1) - y(i)) / (x(i + 1) - x(i)) - (y(i) - y(i - 1)) / (x(i) - x(i - 1))) / (x(i + 1) - x(i - 1)) - sig * u(i - 1)) / p

        Next i

        ' The same boundary choice applies at the last point, using ypn.
        If ypn > 0.99E+30 Then
            qn = 0.0
            un = 0.0
        Else
            qn = 0.5
            un = (3.0 / (x(N - 1) - x(N - 2))) * (ypn - (y(N - 1) - y(N - 2)) / (x(N - 1) - x(N - 2)))
        End If

        y2(N - 1) = (un - qn * u(N - 2)) / (qn * y2(N - 2) + 1.0)

        ' Back substitution turns the stored factors into the final second derivatives, which
        ' BCURSPLINT and BCURSPLIMAX then read through y2a.
        For k = (N - 2) To 1 Step -1

            y2(k) = y2(k) * y2(k + 1) + u(k)

        Next k

    End Function

    Public Shared Function BCURSPLINT(ByRef xa#(), ByRef ya#(), ByRef y2a#(), ByRef N As Integer, _
     ByRef x As Double, ByRef y As Double, ByRef y1 As Double) As Integer
        Dim k As Integer
        Dim khi As Integer
        Dim klo As Integer
        Dim a As Double
        Dim b As Double
        Dim h As Double

        'calculates cubic spline interpolation

        klo = 1
        ' Bisection runs on the 1-based bounds 1..N but reads the array at k-1, so the bracketing
        ' pair ends up at xa(klo-1) and xa(khi-1); x must lie between xa(1) and xa(N), otherwise 0
        ' is returned and y is left unchanged.
        khi = N

        If x < xa(klo) Or x > xa(khi) Then
            BCURSPLINT = 0
            Exit Function
        End If

        ' Halving continues until klo and khi are adjacent, which needs xa in ascending order.
        Do While (khi - klo > 1)
            k = Math.Round((khi + klo) / 2)
            If xa(k - 1) > x Then
                khi = k
            Else
                klo = k
            End If
        Loop

        h = xa(khi - 1) - xa(klo - 1)

        ' Two equal x values give no interval to interpolate across, so the call fails rather than
        ' dividing by zero.
        If h = 0 Then
            BCURSPLINT = 0
            Exit Function
        End If

        a = (xa(khi - 1) - x) / h
        b = (x - xa(klo - 1)) / h
        ' a and b are linear weights summing to 1, with x = xa(klo-1) giving a = 1 and b = 0, so y
        ' = ya(klo-1); the cubic term adds the curvature from y2a and vanishes at both ends.
        y = a * ya(klo - 1) + b * ya(khi - 1) + ((a ^ 3 - a) * y2a(klo - 1) + (b ^ 3 - b) * y2a(khi - 1)) * (h ^ 2) / 6.0

        ' y1 is set to 1 on every successful call and carries no slope or value.
        y1 = 1

        BCURSPLINT = 1

    End Function


    Public Shared Function MeanMov(ByRef xa#(), ByRef ca() As Boolean, ByRef istart As Integer, ByRef istop As Integer, ByRef xmean#, ByRef xmin#, ByRef xmax#) As Boolean
        'Mean Value for a Data Array CA = True
        '***************************************
        'xa = Array
        'ca = Control Array
        'istart = Start-Point
        'istop = End-Point
        'xmean = Mean Value
        'xmin = Minimum Value
        'xmax = Maximum Value
        '***************************************
        Dim xsum As Double
        Dim ndat As Integer
        Dim i As Integer
        Dim xmin1 As Double
        Dim xmax1 As Double

        xsum = 0.0
        xmin1 = +9.0E+9
        xmax1 = -9.0E+9
        ndat = 0

        ' Covers istart to istop inclusive and counts only entries flagged True in ca; when none
        ' are flagged, False is returned and xmean, xmin and xmax keep their previous values.
        For i = istart To istop

            If ca(i) = True Then
                xsum = xsum + xa(i)
                ndat = ndat + 1

                If xa(i) < xmin1 Then
                    xmin1 = xa(i)
                End If

                If xa(i) > xmax1 Then
                    xmax1 = xa(i)
                End If

            End If

        Next i

        If ndat > 0 Then

            xmean = xsum / ndat
            xmin = xmin1
            xmax = xmax1

            Return True

        Else

            Return False

        End If

    End Function

    Public Shared Function MeanAll(ByRef xa#(), ByRef xmean#, ByRef xmin#, ByRef xmax#) As Boolean
        'Mean Value for a whole Data Array
        '***************************************
        'xa = Array
        'xmean = Mean Value
        'xmin = Minimum Value
        'xmax = Maximum Value
        '***************************************
        Dim xsum As Double
        Dim ndat As Integer
        Dim i As Integer
        Dim xmin1 As Double
        Dim xmax1 As Double

        xsum = 0.0
        xmin1 = +9.0E+9
        xmax1 = -9.0E+9
        ndat = 0

        ' Every element counts; only an empty array makes ndat zero and returns False.
        For i = 0 To xa.Length - 1

            xsum = xsum + xa(i)
            ndat = ndat + 1

            If xa(i) < xmin1 Then
                xmin1 = xa(i)
            End If

            If xa(i) > xmax1 Then
                xmax1 = xa(i)
            End If

        Next i

        If ndat > 0 Then

            xmean = xsum / ndat
            xmin = xmin1
            xmax = xmax1

            Return True

        Else

            Return False

        End If

    End Function

    Public Shared Function StDevMov(ByRef xa#(), ByRef ca() As Boolean, ByRef istart As Integer, ByRef istop As Integer, ByRef stdev#) As Boolean
        'Standard Deviation of a Data Array
        '**********************************
        'xa = data array
        ' ca = control array
        'stdev = standard deviation
        '**********************************
        Dim i As Integer
        Dim ndat As Integer
        Dim xsum As Double
        Dim xsum2 As Double

        ndat = 0
        xsum = 0.0
        xsum2 = 0.0

        ' Population standard deviation of the flagged entries from mean(x²) - mean(x)²; e.g.
        ' values 2 and 4 give mean 3, mean square 10, variance 1 and stdev 1.
        For i = istart To istop
            If ca(i) = True Then
                xsum = xsum + xa(i)
                xsum2 = xsum2 + xa(i) * xa(i)
                ndat = ndat + 1
            End If
        Next i
        'calculate standard deviation
        If ndat > 0 Then
            xsum = xsum / ndat
            xsum2 = xsum2 / ndat
            ' Rounding can make the variance slightly negative for near-constant data, so values
            ' at or below zero give a deviation of 0 instead of a square-root error.
            If (xsum2 - xsum * xsum) <= 0.0 Then
                stdev = 0.0
            Else
                stdev = Math.Sqrt((xsum2 - xsum * xsum))
            End If

            Return True

        Else

            Return False

        End If

    End Function

    Public Shared Function StDevAll(ByRef xa#(), ByRef stdev#) As Boolean
        'Standard Deviation of a Data Array
        '**********************************
        'xa = data array
        'stdev = standard deviation
        '**********************************
        Dim i As Integer
        Dim ndat As Integer
        Dim xsum As Double
        Dim xsum2 As Double

        ndat = 0
        xsum = 0.0
        xsum2 = 0.0

        ' Same formula as StDevMov over the whole array, without a control array.
        For i = 0 To xa.Length - 1
            xsum = xsum + xa(i)
            xsum2 = xsum2 + xa(i) * xa(i)
            ndat = ndat + 1
        Next i
        'calculate standard deviation
        If ndat > 0 Then
            xsum = xsum / ndat
            xsum2 = xsum2 / ndat
            stdev = Math.Sqrt(xsum2 - xsum * xsum)

            Return True
        Else
            Return False
        End If

    End Function

    Public Shared Function ProbabilityDensity(ByVal vMean As Double, ByVal vStDev As Double, ByVal x As Double) As Double
        Try
            Dim A As Double
            ' Normal density: A is the exponent and B the normalising factor; e.g. mean 0, stdev 1
            ' and x = 0 give 1/Sqrt(2*pi), about 0.3989.
            A = -1.0 * (x - vMean) ^ 2 / (2 * vStDev ^ 2)
            Dim B As Double
            B = 1 / (vStDev * (Math.Sqrt(2 * Math.PI)))
            Dim Result As Double
            Result = B * Math.Exp(A)
            Return Result
        Catch ex As Exception
            ' Any arithmetic exception yields a density of 0 instead of propagating.
            Return 0
        End Try
    End Function
End Class
