' Converts feature attribute expressions into block-local model coordinates, and loads a gridded
' text file of heights into a point list. GetC1 and GetC2 produce two opposite corners, from
' either explicit end pairs or a centre plus half of two extents. GetC produces a column base,
' height and two scaled values, with GetVS1 and GetVS2 doing the value scaling. All of them read
' the vertical mode, scales and origins from shared MBuilder settings and shift by the feature's
' dx, dy, dz and block origin, so those must be set before any call. mImportAsc does all its work
' in the constructor, parsing six header lines and then emitting one Point4D per kept grid cell.
Option Compare Text

Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Serialization
Imports DBUtilities
Imports MetaDataUtilities2
Imports OSGeo.OSR
Imports PointUtilities
Imports SystemUtilities2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Lists
Imports Utilities

Partial Public Class mFeature
    Inherits MBuilderFeature

    ''' <summary>
    ''' Expressions read by the coordinate methods: the unsuffixed set describes a centre point, the
    ''' 1 and 2 sets describe two ends, TE is the level that depths hang from in ByTerrain mode, and
    ''' V1E and V2E act as extents or as values depending on the method.
    ''' </summary>
    Dim XE As mValueExpr
    Dim YE As mValueExpr
    Dim TE As mValueExpr
    Dim DE As mValueExpr
    Dim ZE As mValueExpr
    Dim X1E As mValueExpr
    Dim Y1E As mValueExpr
    Dim D1E As mValueExpr
    Dim Z1E As mValueExpr
    Dim X2E As mValueExpr
    Dim Y2E As mValueExpr
    Dim D2E As mValueExpr
    Dim Z2E As mValueExpr
    Dim V1E As mValueExpr
    Dim V2E As mValueExpr

    ''' <summary>
    ''' Produces the first corner. Explicit X1E and Y1E win; otherwise the corner is the centre XE,
    ''' YE minus half of V1E and V2E. DNv and ZNv are fallback depth and elevation used when the
    ''' matching expression is empty. Returns False when no depth or elevation is available, with x
    ''' and y possibly already overwritten. Any exception shows a message box and returns False.
    ''' </summary>
    Private Function GetC1(DNv As Object, ZNv As Object, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean

        Dim D As Double
        Dim H As Double = 0.0
        Dim VS As Double = 0.0

        Try
            If X1E.HasValue AndAlso Y1E.HasValue Then
                x = X1E.Value
                y = Y1E.Value
                ' ByDepth and ByTerrain both measure downward, so the scaled depth is negated and
                ' deeper points get lower z.
                If MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByDepth Or MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByTerrain Then
                    If D1E.HasValue Then
                        D = D1E.Value * MBuilder.VertScale
                    ElseIf Not IsNothing(DNv) Then
                        ' DNv is an Object, so this multiplication is late bound; a non-numeric
                        ' value throws into the Catch.
                        D = DNv * MBuilder.VertScale
                    Else
                        Return False
                    End If
                    z = -1 * D
                    ' With TE, z = TE - depth - BlockZ0; for example TE 120, depth 5, VertScale 2
                    ' and BlockZ0 100 give 120 - 10 - 100 = 10. Without TE, an explicit Z1E
                    ' replaces the depth result entirely; with neither, z stays at the negated
                    ' depth.
                    If MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByTerrain Then
                        If TE.HasValue Then
                            z = TE.Value + z - BlockZ0
                        ElseIf Z1E.HasValue Then
                            z = Z1E.Value - BlockZ0
                        End If
                    End If
                Else
                    ' Elevation mode: z is measured from the block base and stretched by
                    ' VertScale; for example Z1E 130, BlockZ0 100 and VertScale 2 give 60.
                    If Z1E.HasValue Then
                        z = (Z1E.Value - BlockZ0) * MBuilder.VertScale
                    ElseIf Not IsNothing(ZNv) Then
                        z = (ZNv - BlockZ0) * MBuilder.VertScale
                    Else
                        Return False
                    End If
                End If
                ' Moves the point into block-local space by adding the feature offset and removing
                ' the global and block origins. z only gets dz because its base was handled above.
                x = x + dx - MBuilder.X0 - BlockX0
                y = y + dy - MBuilder.Y0 - BlockY0
                z = z + dz
                Return True
            ElseIf XE.HasValue AndAlso YE.HasValue AndAlso V1E.HasValue AndAlso V2E.HasValue Then
                ' Centre-and-extent form: for example centre (100, 50) with extents 20 and 10
                ' gives (90, 45) before the origin shift.
                x = XE.Value - V1E.Value / 2
                y = YE.Value - V2E.Value / 2
                If MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByDepth Or MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByTerrain Then
                    If DE.HasValue Then
                        D = DE.Value * MBuilder.VertScale
                    ElseIf Not IsNothing(DNv) Then
                        D = DNv * MBuilder.VertScale
                    Else
                        Return False
                    End If
                    z = -1 * D
                    If MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByTerrain Then
                        If TE.HasValue Then
                            z = TE.Value + z
                        ElseIf ZE.HasValue Then
                            z = ZE.Value
                        End If
                    End If
                Else
                    If ZE.HasValue Then
                        z = (ZE.Value - BlockZ0) * MBuilder.VertScale
                    ElseIf Not IsNothing(ZNv) Then
                        z = (ZNv - BlockZ0) * MBuilder.VertScale
                    Else
                        Return False
                    End If
                End If

                x = x + dx - MBuilder.X0 - BlockX0
                y = y + dy - MBuilder.Y0 - BlockY0
                z = z + dz
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Mirror of GetC1 for the second corner, using X2E, Y2E, D2E and Z2E as the explicit end. The
    ''' centre fallback adds half of V1E and V2E instead, so GetC1 and GetC2 together span the V1E
    ''' by V2E rectangle around XE, YE. It uses the same fallbacks, return values and error handling
    ''' as GetC1.
    ''' </summary>
    Private Function GetC2(DNv As Object, ZNv As Object, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean

        Dim D As Double
        Dim H As Double = 0.0
        Dim VS As Double = 0.0

        Try
            If X2E.HasValue And Y2E.HasValue Then
                x = X2E.Value
                y = Y2E.Value
                If MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByDepth Or MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByTerrain Then
                    If D2E.HasValue Then
                        D = D2E.Value * MBuilder.VertScale
                    ElseIf Not IsNothing(DNv) Then
                        D = DNv * MBuilder.VertScale
                    Else
                        Return False
                    End If
                    z = -1 * D
                    If MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByTerrain Then
                        If TE.HasValue Then
                            z = TE.Value + z
                        ElseIf Z2E.HasValue Then
                            z = Z2E.Value
                        End If
                    End If
                Else
                    If Z2E.HasValue Then
                        z = (Z2E.Value - BlockZ0) * MBuilder.VertScale
                    ElseIf Not IsNothing(ZNv) Then
                        z = (ZNv - BlockZ0) * MBuilder.VertScale
                    Else
                        Return False
                    End If
                End If

                x = x + dx - MBuilder.X0 - BlockX0
                y = y + dy - MBuilder.Y0 - BlockY0
                z = z + dz
                Return True
            ElseIf XE.HasValue AndAlso YE.HasValue AndAlso V1E.HasValue AndAlso V2E.HasValue Then
                ' For example centre (100, 50) with extents 20 and 10 gives (110, 55), the corner
                ' opposite GetC1's (90, 45).
                x = XE.Value + V1E.Value / 2
                y = YE.Value + V2E.Value / 2
                If MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByDepth Or MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByTerrain Then
                    If DE.HasValue Then
                        D = DE.Value * MBuilder.VertScale
                    ElseIf Not IsNothing(DNv) Then
                        D = DNv * MBuilder.VertScale
                    Else
                        Return False
                    End If
                    z = -1 * D
                    If MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByTerrain Then
                        If TE.HasValue Then
                            z = TE.Value + z
                        ElseIf ZE.HasValue Then
                            z = ZE.Value
                        End If
                    End If
                Else
                    If ZE.HasValue Then
                        z = (ZE.Value - BlockZ0) * MBuilder.VertScale
                    ElseIf Not IsNothing(ZNv) Then
                        z = (ZNv - BlockZ0) * MBuilder.VertScale
                    Else
                        Return False
                    End If
                End If
                x = x + dx - MBuilder.X0 - BlockX0
                y = y + dy - MBuilder.Y0 - BlockY0
                z = z + dz
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Combined value scale: the global and per-feature ValueScale multiplied together, with RScale
    ''' applied only when both RelativeScale flags are on. For example 2 and 3 give 6, or 3 with
    ''' RScale 0.5. Any exception yields 0.
    ''' </summary>
    Private Function GetVS() As Double

        Try

            If MBuilder.RelativeScale = True AndAlso RelativeScale = True Then
                Return MBuilder.ValueScale * ValueScale * MBuilder.RScale
            Else
                Return MBuilder.ValueScale * ValueScale
            End If
        Catch ex As Exception
            Return 0.0
        End Try

    End Function

    ''' <summary>
    ''' Scales V1E for display, passing 1 to nz as the fallback for a missing value. With LogScale,
    ''' positive values take their natural log and the result is floored at 0.1, so 1 (log 0) and
    ''' any zero or negative input become 0.1, while 100 becomes about 4.61. The same global,
    ''' feature and relative factors as GetVS are then applied. Any exception returns 0.
    ''' </summary>
    Private Function GetVS1() As Double

        Try
            Dim v1 As Double = nz(V1E.Value, 1)

            If LogScale = True Then
                If v1 > 0 Then
                    v1 = Math.Log(v1)
                End If
                ' Values below 1 give negative logs, and values up to about 1.105 give logs under
                ' 0.1; both end at the floor.
                If v1 < 0.1 Then v1 = 0.1
            End If

            If MBuilder.RelativeScale = True AndAlso RelativeScale = True Then
                v1 = v1 * MBuilder.RScale
                Return v1 * MBuilder.ValueScale * ValueScale
            Else
                Return v1 * MBuilder.ValueScale * ValueScale
            End If

        Catch ex As Exception
            Return 0.0
        End Try

    End Function

    ''' <summary>
    ''' Same computation as GetVS1, applied to V2E.
    ''' </summary>
    Private Function GetVS2() As Double

        Try
            Dim v2 As Double = nz(V2E.Value, 1)

            If LogScale = True Then
                If v2 > 0 Then
                    v2 = Math.Log(v2)
                End If
                If v2 < 0.1 Then v2 = 0.1
            End If

            If MBuilder.RelativeScale = True AndAlso RelativeScale = True Then
                v2 = v2 * MBuilder.RScale
                Return v2 * MBuilder.ValueScale * ValueScale
            Else
                Return v2 * MBuilder.ValueScale * ValueScale
            End If

        Catch ex As Exception
            Return 0.0
        End Try

    End Function

    ''' <summary>
    ''' Builds a vertical column: its base goes in x, y and z, its height in h, and the two scaled
    ''' values in v1 and v2. x and y come from XE and YE, with X1E and Y1E passed to nz as the
    ''' fallback. When only one end exists, h is 0.01 and only v1 is set, so v2 keeps whatever the
    ''' caller passed. Exceptions show a message and return False.
    ''' </summary>
    Private Function GetC(ByRef x As Double, ByRef y As Double, ByRef z As Double, ByRef h As Double, ByRef v1 As Double, ByRef v2 As Double) As Boolean

        Dim D As Double
        Dim VS As Double = 0.0
        Dim HS As Double = 0.0

        Try

            ' And binds tighter than OrElse, so this reads (XE and YE) OrElse (X1E and Y1E).
            If XE.HasValue And YE.HasValue OrElse X1E.HasValue And Y1E.HasValue Then
                x = nz(XE.Value, X1E.Value)
                y = nz(YE.Value, Y1E.Value)
                If MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByDepth Or MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByTerrain Then
                    ' With both depths, the larger one is the base because z = -D puts it lowest,
                    ' and v1 always gets the deeper end's value. For example D1E 10, D2E 4 and
                    ' VertScale 2 give D = 20, z = -20, h = 12, v1 from GetVS1.
                    If D1E.HasValue AndAlso D2E.HasValue Then
                        If D1E.Value > D2E.Value Then
                            D = D1E.Value * MBuilder.VertScale
                            v1 = GetVS1()
                            v2 = GetVS2()
                        Else
                            D = D2E.Value * MBuilder.VertScale
                            v2 = GetVS1()
                            v1 = GetVS2()
                        End If
                        h = Math.Abs(D2E.Value - D1E.Value) * MBuilder.VertScale
                        ' Keeps h positive when both ends sit at the same depth.
                        If h < 0.01 Then
                            h = 0.01
                        End If
                    ElseIf D1E.HasValue Then
                        D = D1E.Value * MBuilder.VertScale
                        h = 0.01
                        v1 = GetVS1()
                    ElseIf D2E.HasValue Then
                        D = D2E.Value * MBuilder.VertScale
                        h = 0.01
                        ' Only the second end exists, so its value goes into v1, which always
                        ' holds the single end's value.
                        v1 = GetVS2()
                    Else
                        Return False
                    End If
                    z = -1 * D
                    ' ByTerrain hangs the column from TE; without TE, ZE becomes z directly.
                    If MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByTerrain Then
                        If TE.HasValue Then
                            z = TE.Value + z
                        ElseIf ZE.HasValue Then
                            z = ZE.Value
                        End If
                    End If
                Else
                    ' With both elevations, the lower one is the base, measured from the global Z0
                    ' and BlockZ0 and then scaled. For example Z1E 130, Z2E 110, Z0 0, BlockZ0 100
                    ' and VertScale 2 give z = 20 and h = 40.
                    If Z1E.HasValue AndAlso Z2E.HasValue Then
                        If Z1E.Value > Z2E.Value Then
                            z = (Z2E.Value - MBuilder.Z0 - BlockZ0) * MBuilder.VertScale
                            v2 = GetVS1()
                            v1 = GetVS2()
                        Else
                            z = (Z1E.Value - MBuilder.Z0 - BlockZ0) * MBuilder.VertScale
                            v2 = GetVS1()
                            v1 = GetVS2()
                        End If
                        h = Math.Abs(Z1E.Value - Z2E.Value) * MBuilder.VertScale
                        If h < 0.01 Then
                            h = 0.01
                        End If
                    ElseIf Z1E.HasValue Then
                        z = (Z1E.Value - MBuilder.Z0 - BlockZ0) * MBuilder.VertScale
                        h = 0.01
                        v1 = GetVS1()
                    ElseIf Z2E.HasValue Then
                        z = (Z2E.Value - MBuilder.Z0 - BlockZ0) * MBuilder.VertScale
                        h = 0.01
                        v1 = GetVS2()
                    Else
                        Return False
                    End If
                End If
                ' Same origin shift as GetC1 and GetC2. MBuilder.Z0 has already been removed in
                ' elevation mode only.
                x = x + dx - MBuilder.X0 - BlockX0
                y = y + dy - MBuilder.Y0 - BlockY0
                z = z + dz
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

End Class

''' <summary>
''' Holds the results of reading a gridded height file; the constructor does all the reading.
''' </summary>
Public Class mImportAsc

    ''' <summary>
    ''' One Point4D per kept cell, with the cell value as Z and 1.0 as the fourth component.
    ''' </summary>
    Public PointList As New List(Of Point4D)
    Public Filename As String
    ''' <summary>
    ''' Set only when reading finishes without error; it stays 0 after a header error or an
    ''' exception.
    ''' </summary>
    Public Count As Long

    Public Sub New(Filename As String, xMin As Double, yMin As Double, xMax As Double, yMax As Double, Optional Clip As Boolean = True)

        Dim SR As System.IO.StreamReader
        Dim Data As String
        Dim cx As Double
        Dim cy As Double

        ' Opened before the Try, so a missing or unreadable file raises out of the constructor
        ' instead of reaching the message box.
        SR = New System.IO.StreamReader(Filename, System.Text.Encoding.Default)

        Try
            Me.Filename = Filename

            Dim Product As String
            Dim Version As String
            Dim Header As String
            Dim product_paras As String()

            Dim ValueString As String
            Dim CornerX As String
            Dim CornerY As String
            Dim CornerZ As String
            Dim SpacingZ As String

            Dim image_cx As Long
            Dim image_cy As Long
            Dim image_col As Long
            Dim zs As Double
            Dim zc As Long

            Header = Trim(SR.ReadLine)

            change(Header, "  ", " ")

            product_paras = Header.Split(New Char() {" "c})

            If product_paras.Length > 1 Then
                Product = product_paras(0)
                Version = product_paras(1)
                ' Val reads the leading number and returns 0 for text it cannot parse, so a
                ' malformed header value becomes 0 rather than throwing.
                zc = Val(Version)
            Else
                MsgBox("Error in line 1: " + Header)
                Exit Sub
            End If

            ValueString = Trim(SR.ReadLine)
            change(ValueString, "  ", " ")

            product_paras = ValueString.Split(New Char() {" "c})

            If product_paras.Length > 1 Then
                Product = product_paras(0)
                Version = product_paras(1)
                image_cy = Val(Version)
            Else
                MsgBox("Error in line 2: " + ValueString)
                Exit Sub
            End If

            CornerX = Trim(SR.ReadLine)
            change(CornerX, "  ", " ")

            product_paras = CornerX.Split(New Char() {" "c})

            If product_paras.Length > 1 Then
                Product = product_paras(0)
                Version = product_paras(1)
                cx = Val(Version)
            Else
                MsgBox("Error in line 3: " + CornerX)
                Exit Sub
            End If

            CornerY = Trim(SR.ReadLine)
            change(CornerY, "  ", " ")

            product_paras = CornerY.Split(New Char() {" "c})

            If product_paras.Length > 1 Then
                Product = product_paras(0)
                Version = product_paras(1)
                cy = Val(Version)
            Else
                MsgBox("Error in line 4: " + CornerY)
                Exit Sub
            End If

            CornerZ = Trim(SR.ReadLine)
            change(CornerZ, "  ", " ")

            product_paras = CornerZ.Split(New Char() {" "c})
            Dim Z0 As Double
            Dim y As Double
            Dim x As Double
            Dim Z As Double

            If product_paras.Length > 1 Then
                Product = product_paras(0)
                Version = product_paras(1)
                Z = Val(Version)
            Else
                MsgBox("Error in line 5: " + CornerZ)
                Exit Sub
            End If

            SpacingZ = Trim(SR.ReadLine)
            change(SpacingZ, "  ", " ")

            product_paras = SpacingZ.Split(New Char() {" "c})

            If product_paras.Length > 1 Then
                Product = product_paras(0)
                Version = product_paras(1)
                Z0 = Val(Version)
            Else
                MsgBox("Error in line 6: " + SpacingZ)
                Exit Sub
            End If

            ' Widens the clip box by one cell on every side; for example 0..100 with cell size 10
            ' becomes -10..110.
            xMin = xMin - Z
            yMin = yMin - Z

            xMax = xMax + Z
            yMax = yMax + Z

            image_cx = 0
            ' Do ... Loop Until reads at least one data line and stops once Peek reports the end
            ' of the stream; image_cx counts rows from the top.
            Do

                Data = Trim(SR.ReadLine)

                ' Rows run downward from the top: with cy 1000, 3 rows and cell size 10, the rows
                ' sit at 1030, 1020 and 1010. When clipping, rows outside the box are skipped
                ' without being split.
                y = cy + (image_cy - image_cx) * Z
                If Not Clip OrElse ((y >= yMin) And (y <= yMax)) Then
                    ' Read value string
                    product_paras = Data.Split(New Char() {" "c})

                    For image_col = 0 To product_paras.Length - 1

                        ' Columns step east from cx by one cell size per token.
                        x = cx + (image_col * Z)
                        If Not Clip OrElse ((x >= xMin) And (x <= xMax)) Then

                            zs = Val(product_paras(image_col))

                            ' Cells whose parsed value exactly equals the sixth header value are
                            ' left out.
                            If zs <> Z0 Then
                                PointList.Add(New Point4D(x, y, zs, 1.0))
                            End If
                        End If
                    Next

                End If
                image_cx = image_cx + 1
            Loop Until SR.Peek = -1

            Count = PointList.Count

        Catch ex As Exception
            ' Any read or parse error is shown; PointList keeps the points added so far, while
            ' Count stays 0.
            MsgBox(ex.ToString)
        Finally
            SR.Close()
        End Try
    End Sub


End Class
