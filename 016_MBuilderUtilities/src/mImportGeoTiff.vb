' Reads a GDAL raster of heights and turns it into a reduced list of Point4D samples in world
' coordinates. The constructor opens the file and takes the origin and pixel size from the
' geotransform. It then reads each band into a row-major Single array and walks the array in
' square blocks of CellSizeMax, handing each block to GetXYZ. GetXYZ uses the fields x0, y0, dx,
' dy, Width and Height, which the constructor must set first. It either adds one or two
' representative points for a block or splits the block into four quadrants and recurses. LReg is
' a shared least-squares helper that the import does not call.
Imports System.IO
Imports System.Drawing
Imports devDept.Geometry
Imports OSGeo.GDAL

Public Class mImportGeoTiff

    ''' <summary>
    ''' Output points; W is 1 for corner and border samples, 0 for the centre of a split top-level
    ''' block, and the recursion depth for every leaf point.
    ''' </summary>
    Public PointList As New List(Of Point4D)
    Public Filename As String
    ''' <summary>
    ''' Set to PointList.Count only when the constructor finishes without an exception.
    ''' </summary>
    Public Count As Long
    ''' <summary>
    ''' Height range below which a block counts as flat enough to stop subdividing; half of it is
    ''' the threshold for keeping two points.
    ''' </summary>
    Public Accuracy As Double = 1
    ''' <summary>
    ''' Block width in world units at or below which subdivision stops, whatever the height range.
    ''' </summary>
    Public CellSizeMin As Double = 5
    ''' <summary>
    ''' Size of the top-level blocks in world units, converted to pixel counts in iSize and jSize.
    ''' </summary>
    Public CellSizeMax As Double = 100
    Dim iSize, jSize As Integer

    ''' <summary>
    ''' World coordinates of the raster origin; pixel (i, j) maps to x0 + i * dx, y0 + j * dy.
    ''' </summary>
    Public x0, y0 As Double
    ''' <summary>
    ''' Pixel size from the geotransform, used as it is, so a negative dy makes y fall as the row
    ''' index grows.
    ''' </summary>
    Public dx, dy As Double
    Public Width, Height As Integer
    ''' <summary>
    ''' Set only when the file or its driver cannot be opened; callers check it because no exception
    ''' is raised in that case.
    ''' </summary>
    Public ErrMessage As String = ""

    Public Sub New(Filename As String,
                   xMin As Double,
                   yMin As Double,
                   xMax As Double,
                   yMax As Double,
                   Optional Clip As Boolean = True,
                   Optional CellSizeMin As Double = 5,
                   Optional CellSizeMax As Double = 100,
                   Optional Accuracy As Double = 1)

        Dim i, j As Long
        Dim x, y, z As Double
        Dim c As Color = Color.Red

        Try

            Me.Filename = Filename
            Me.CellSizeMin = CellSizeMin
            Me.CellSizeMax = CellSizeMax
            Me.Accuracy = Accuracy

            Gdal.AllRegister()
            Dim Dataset As Dataset = Gdal.Open(Filename, Access.GA_ReadOnly)

            If IsNothing(Dataset) Then
                ErrMessage = "Cannot open file: " & Filename
                ' Exit Try leaves PointList empty and Count at 0, so ErrMessage is the only sign
                ' of the failure.
                Exit Try
            End If

            ' Seven slots are allocated and GDAL fills six: origin x, pixel width, row rotation,
            ' origin y, column rotation, pixel height. The rotation terms in slots 2 and 4 are
            ' ignored, so the mapping assumes a north-up grid.
            Dim ar(6) As Double
            Dataset.GetGeoTransform(ar)
            x0 = ar(0)
            y0 = ar(3)
            dx = ar(1)
            dy = ar(5)

            ' CInt rounds the ratio, so CellSizeMax 100 with dx 2 gives 50-pixel blocks, and dx
            ' 0.3 gives 333.
            iSize = CInt(Math.Abs(CellSizeMax / dx))
            jSize = CInt(Math.Abs(CellSizeMax / dy))

            Dim Driver As Driver = Dataset.GetDriver()
            If IsNothing(Driver) Then
                ErrMessage = "Cannot get Driver"
                Exit Try
            End If

            Dim RasterCount As Integer = Dataset.RasterCount
            ' GDAL numbers bands from 1; each band overwrites Width and Height and adds its points
            ' to the same PointList.
            For iBand As Integer = 1 To RasterCount
                Dim Band As Band = Dataset.GetRasterBand(iBand)
                Debug.WriteLine("Band " & iBand.ToString & " :")
                Debug.WriteLine("   DataType: " & Band.DataType.ToString)
                Debug.WriteLine("   Size (" & Band.XSize.ToString & "," & Band.YSize.ToString & ")")
                Debug.WriteLine("   PaletteInterp: " & Band.GetRasterColorInterpretation().ToString)

                For iOver As Integer = 0 To Band.GetOverviewCount() - 1
                    Dim Overview As Band = Band.GetOverview(iOver)
                    Debug.WriteLine("      OverView " & iOver.ToString & " :")
                    Debug.WriteLine("         DataType: " & Overview.DataType.ToString)
                    Debug.WriteLine("         Size (" & Overview.XSize.ToString & "," & Overview.YSize.ToString & ")")
                    Debug.WriteLine("         PaletteInterp: " & Overview.GetRasterColorInterpretation().ToString)
                Next

                Width = Band.XSize
                Height = Band.YSize
                ' The VB upper bound gives Width * Height + 1 elements; pixel (i, j) sits at index
                ' i + j * Width, so column 3, row 2 of a raster 1000 pixels wide is index 2003.
                Dim Padfvalues(Width * Height) As Single
                ' Reads the whole band at full resolution as Single; spacing arguments of 0 let
                ' GDAL use its default packing.
                Band.ReadRaster(0, 0, Width, Height, Padfvalues, Width, Height, 0, 0)

                ' Passed by value, so each GetXYZ call increments its own copy and top-level
                ' blocks run at level 1.
                Dim Lod As Integer = 0

                For i = 0 To Width - 1 Step iSize
                    x = x0 + i * dx
                    ' Clipping tests only the block's corner position, so a block that starts
                    ' inside the box may reach past it.
                    If Clip = True AndAlso (x < xMin Or x > xMax) Then Continue For
                    For j = 0 To Height - 1 Step iSize
                        y = y0 + j * dy
                        If Clip = True AndAlso (y < yMin Or y > yMax) Then Continue For
                        ' Only blocks on the first column or first row add their corner sample
                        ' directly, with W = 1.
                        If i = 0 Or j = 0 Then
                            z = Padfvalues(i + j * Width)
                            PointList.Add(New Point4D(x, y, z, 1))
                        End If
                        ' GetXYZ skips pixels at the raster edge, so a block that hangs over the
                        ' last column or row is trimmed rather than read out of range.
                        GetXYZ(Padfvalues, i, i + iSize, j, j + jSize, Lod)
                        ' Past one million points the jump leaves all loops, skipping any
                        ' remaining bands and the border pass below.
                        If PointList.Count > 1000000 Then GoTo EndBands
                    Next
                Next
                ' Without clipping, the last row, the last column and the far corner are sampled
                ' as well, because stepping by iSize usually stops short of them and GetXYZ never
                ' emits edge pixels.
                If Clip = False Then

                    j = Height - 1
                    y = y0 + j * dy

                    For i = 0 To Width - 1 Step iSize
                        x = x0 + i * dx
                        z = Padfvalues(i + j * Width)
                        PointList.Add(New Point4D(x, y, z, 1))
                    Next

                    i = Width - 1
                    x = x0 + i * dx

                    For j = 0 To Height - 1 Step iSize
                        y = y0 + j * dy
                        z = Padfvalues(i + j * Width)
                        PointList.Add(New Point4D(x, y, z, 1))
                    Next

                    i = Width - 1
                    j = Height - 1
                    x = x0 + i * dx
                    y = y0 + j * dy
                    z = Padfvalues(i + j * Width)
                    PointList.Add(New Point4D(x, y, z, 1))

                End If
            Next
EndBands:
            Count = PointList.Count

        Catch ex As Exception

            ' The exception is shown and swallowed; points added so far stay in PointList, but
            ' Count is not updated.
            MsgBox(ex.ToString)

        End Try

    End Sub
    ''' <summary>
    ''' Works on the half-open pixel ranges [il1, il2) by [jl1, jl2). For each interior pixel it
    ''' stores the height and a W value built from its four diagonal neighbours. It then either adds
    ''' a summary of the block to PointList or recurses into four quadrants.
    ''' </summary>
    Private Sub GetXYZ(r() As Single, il1 As Integer, il2 As Integer, jl1 As Integer, jl2 As Integer, Lod As Integer)

        Try

            Lod = Lod + 1
            Dim PList As New List(Of Point4D)
            Dim PListMax As New List(Of Point4D)
            ' Block width in world units, compared with CellSizeMin to end the recursion.
            Dim xl As Double = (il2 - il1) * dx
            Dim x, y, z As Double

            For i1 As Integer = il1 To il2 - 1
                x = x0 + i1 * dx
                Dim i2 As Integer = i1 + 1
                Dim i0 As Integer = i1 - 1
                Dim ii1 As Integer = i0
                Dim ii2 As Integer = i2
                ' Neighbour reads use i1 - 1 and i1 + 1, so column 0 and the last two columns are
                ' skipped; rows are filtered the same way below.
                If i1 <= 0 OrElse i1 >= Width - 2 Then Continue For

                For j1 As Integer = jl1 To jl2 - 1
                    If j1 <= 0 OrElse j1 >= Height - 2 Then Continue For
                    Dim j2 As Integer = j1 + 1
                    Dim jj2 As Integer = j2
                    Dim j0 As Integer = j1 - 1
                    Dim jj1 As Integer = j0

                    y = y0 + j1 * dy
                    z = Convert.ToSingle(r(i1 + j1 * Width))
                    Dim po As New Point3D(x, y, z)

                    ' pn, pn2, pn1 and pn3 are the diagonal neighbours at offsets (+1,+1),
                    ' (-1,+1), (-1,-1) and (+1,-1).
                    Dim xc As Double = x0 + i2 * dx
                    Dim yc As Double = y0 + j2 * dy
                    Dim zc As Double = Convert.ToSingle(r(i2 + j2 * Width))
                    Dim pn As New Point3D(xc, yc, zc)

                    Dim x2 As Double = x0 + i0 * dx
                    Dim y2 As Double = yc
                    Dim z2 As Double = Convert.ToSingle(r(ii1 + jj2 * Width))
                    Dim pn2 As New Point3D(x2, y2, z2)

                    Dim x1 As Double = x2
                    Dim y1 As Double = y0 + j0 * dy
                    Dim z1 As Double = Convert.ToSingle(r(ii1 + jj1 * Width))
                    Dim pn1 As New Point3D(x1, y1, z1)

                    Dim x3 As Double = xc
                    Dim y3 As Double = y1
                    Dim z3 As Double = Convert.ToSingle(r(ii2 + jj1 * Width))
                    Dim pn3 As New Point3D(x3, y3, z3)

                    Dim v1 As New Vector3D(po, pn)
                    Dim v2 As New Vector3D(po, pn2)
                    Dim v3 As New Vector3D(po, pn1)
                    Dim v4 As New Vector3D(po, pn3)

                    Dim a1, a2, a3 As Single
                    ' v1 and v3 point along one diagonal in opposite directions, and v2 and v4
                    ' along the other. The larger sum is kept and scaled by 57.2958 degrees per
                    ' radian, so sums of 0.10 and 0.05 give W = 5.73.
                    a1 = (v1.AngleFromXY + v3.AngleFromXY)
                    a2 = (v2.AngleFromXY + v4.AngleFromXY)
                    If a1 > a2 Then
                        a3 = a1 * 57.2958
                    Else
                        a3 = a2 * 57.2958
                    End If

                    PList.Add(New Point4D(x, y, z, a3))

                Next

            Next

            ' The sentinels assume heights and W values lie within plus or minus 999999.
            Dim pmin As New Point3D
            Dim pmax As New Point3D
            pmin.Z = 999999
            pmax.Z = -999999
            Dim pmin2 As New Point4D
            Dim pmax2 As New Point4D
            pmin2.W = 999999
            pmax2.W = -999999

            Dim SumZ, AvgZ, SumZ2, DifZ, Var As Double
            SumZ = 0
            AvgZ = 0
            SumZ2 = 0
            Var = 0

            ' An empty list, from a block lying wholly on or beyond the raster edge, adds nothing
            ' and does not recurse.
            If PList.Count > 0 Then
                For Each p As Point4D In PList
                    SumZ = SumZ + p.Z
                    SumZ2 = SumZ2 + p.Z * p.Z
                    If p.Z > pmax.Z Then pmax = p
                    If p.Z < pmin.Z Then pmin = p
                    ' The extreme points are picked by W, not by height, and are the ones added
                    ' when the block needs two points.
                    If p.W > pmax2.W Then pmax2 = p
                    If p.W < pmin2.W Then pmin2 = p
                Next
                AvgZ = SumZ / PList.Count
                SumZ2 = SumZ2 / PList.Count
                ' Var becomes the population standard deviation, computed as the mean of squares
                ' minus the squared mean. The check keeps rounding from taking the root of a
                ' negative number.
                If (SumZ2 - AvgZ * AvgZ) > 0 Then
                    Var = Math.Sqrt(SumZ2 - AvgZ * AvgZ)
                Else
                    Var = 0
                End If

                DifZ = pmax.Z - pmin.Z

                ' A block is a leaf when its height range is under Accuracy or it is no wider than
                ' CellSizeMin. With dx 1 and CellSizeMin 5, a 100-pixel block halves to 50, 25,
                ' 12, 6 and then 3 pixels, where it stops.
                If DifZ < Accuracy Or xl <= CellSizeMin Then

                    ' Two points are kept when the block crosses zero height or its range exceeds
                    ' half of Accuracy; Accuracy 1 with heights 10.2 to 10.9 gives DifZ 0.7 and
                    ' two points. Otherwise one centre point is added at the mean height.
                    If (pmin.Z <= 0 AndAlso pmax.Z > 0) OrElse
                                DifZ > 0.5 * Accuracy Then
                        pmin2.W = Lod
                        PointList.Add(pmin2)
                        pmax2.W = Lod
                        PointList.Add(pmax2)
                    Else
                        x = x0 + (il1 * dx + il2 * dx) / 2
                        y = y0 + (jl1 * dy + jl2 * dy) / 2
                        z = AvgZ
                        PointList.Add(New Point4D(x, y, z, Lod))
                    End If
                Else

                    ' A split top-level block also leaves its centre point, marked with W = 0.
                    If Lod = 1 Then
                        x = x0 + (il1 * dx + il2 * dx) / 2
                        y = y0 + (jl1 * dy + jl2 * dy) / 2
                        z = AvgZ
                        PointList.Add(New Point4D(x, y, z, 0))
                    End If
                    ' Int floors the midpoint, so 0 and 25 give 12; the quadrants cover [il1, ic)
                    ' and [ic + 1, il2), and likewise for rows.
                    Dim ic As Integer = Int((il1 + il2) / 2)
                    Dim jc As Integer = Int((jl1 + jl2) / 2)

                    GetXYZ(r, il1, ic, jl1, jc, Lod)
                    GetXYZ(r, il1, ic, jc + 1, jl2, Lod)
                    GetXYZ(r, ic + 1, il2, jl1, jc, Lod)
                    GetXYZ(r, ic + 1, il2, jc + 1, jl2, Lod)
                End If

            End If

        Catch ex As Exception

            ' Each call reports its own exception, so sibling quadrants still run.
            MsgBox(ex.ToString)

        End Try

    End Sub
    Public Function GetPoint3D(PointList As List(Of Point3D)) As Point3D

        Try

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Function
    ''' <summary>
    ''' Fits z linearly against x and, separately, against y, using sums of deviations from the
    ''' means. Returns False when the list is empty or the x or y values have no spread.
    ''' </summary>
    Public Shared Function LReg(PointList As List(Of Point3D),
                             ByRef a0 As Double,
                             ByRef a1 As Double,
                             ByRef rxz As Double) As Boolean

        Dim n As Integer = PointList.Count

        If n = 0 Then

            Return False

        End If

        Dim z, w, x, y, xx, xy, yy, yx As Double

        z = 0
        w = 0
        x = 0
        y = 0
        xx = 0
        xy = 0
        yy = 0
        yx = 0

        For Each p As Point3D In PointList
            x = x + p.X
            y = y + p.Y
            z = z + p.Z
        Next

        Dim Mx, My, Mz As Double

        Mx = x / n
        My = y / n
        Mz = y / n

        For Each p As Point3D In PointList
            xx = xx + (p.X - Mx) * (p.X - Mx)
            xy = xy + (p.X - Mx) * (p.Z - Mz)
            yy = yy + (p.Y - My) * (p.Y - My)
            yx = yx + (p.Y - My) * (p.Z - Mz)
        Next

        ' Stops before dividing when all X values are equal, which includes a single point.
        If xx <= 0 Then Return False

        Dim c0, c1 As Double
        ' The slope is the ratio of the cross-deviation sum to the x-deviation sum.
        c1 = xy / xx
        c0 = Mz - c1 * Mx
        Dim dx, dz, rz As Double
        dx = Math.Sqrt(xx / n)
        dz = Math.Sqrt(w / n)
        If dz = 0 Then
            rz = 1
        Else
            rz = (c1 * dx) / dz
        End If

        If yy <= 0 Then Return False

        Dim b0, b1, ry, dy As Double
        b1 = yx / yy
        b0 = Mz - b1 * My
        dy = Math.Sqrt(yy / n)
        If dz = 0 Then
            ry = 1
        Else
            ry = (b1 * dy) / dz
        End If

        Return True

    End Function
End Class
