' Builds a feature's category list from its data table and colours those categories. It can group
' rows by each distinct value of CategoryMask, or split one numeric column into ranges of equal
' width or equal row count; the range routines replace all existing categories. The colour
' routines work over the categories in Sequence order: they blend between the first and last,
' reset to white and black, pick random colours, or take colours from a palette. GetFirstAndLast
' is shared by these routines to find the end categories, whose styles or colours anchor the rest.
' GetC and GetCB turn expression values into model-space points or boxes, depending on the
' builder's vertical scale mode. Option Compare Text makes the string equality and ordering used
' to match and sort categories case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Eyeshot.Entities
Imports MetaDataUtilities2

Partial Public Class mFeature
    Inherits MBuilderFeature

    ''' <summary>
    ''' Counts rows for each distinct value of CategoryMask and sorts the values. It reuses a
    ''' category that FindByCategory already finds or creates a new one, and it leaves hidden any
    ''' existing category whose value no longer occurs.
    ''' </summary>
    Public Sub CreateIndividualCategories()

        Dim Cat(100) As String
        Dim i As Integer
        Dim n(100) As Integer
        Dim j, iCat As Integer
        Dim s As String
        Dim Catdesc(100) As String

        Try

            ' jj stays -1 when the mask contains & or @, so each row is evaluated with Substitute.
            ' Otherwise the mask is a single column name, and if that column is missing the
            ' routine ends without changing anything.
            Dim jj As Integer = -1
            If InStr(CategoryMask, "&") = 0 And InStr(CategoryMask, "@") = 0 Then
                jj = DTab.Columns.IndexOf(CategoryMask) 'single field
                If jj < 0 Then Exit Sub
            End If

            For Each drw As DataRow In DTab.Rows
                If jj > -1 Then
                    s = Utilities.Strings.nz(drw.Item(jj), "")
                Else 'substitute
                    s = metaMisc.Substitute(CategoryMask, drw, False, "Is Null")
                End If
                ' Linear search over the values found so far; a match bumps the count and jumps
                ' past the add step. Rows A, B, A give Cat = A, B with n = 2, 1.
                For i = 0 To iCat - 1
                    If s = Cat(i) Then
                        n(i) = n(i) + 1
                        GoTo NextRow
                    End If
                Next
                ' Exit For leaves the whole row loop, so rows after the limit are not counted even
                ' when they hold a value already found.
                If iCat >= CategoryMaxItems Then
                    MsgBox("Categories exeeds max.")
                    Exit For
                End If
                Cat(iCat) = s
                n(iCat) = 1
                ' The description comes from the first row carrying the value, and is always
                ' produced by Substitute even for a single-field mask.
                Catdesc(iCat) = metaMisc.Substitute(CategoryMask, drw, False, "Is Null")
                iCat = iCat + 1
NextRow:
            Next

            ' Everything is hidden first so that only the categories found in this pass are made
            ' visible again below.
            For Each mCat As mCategory In MCategories
                mCat.Visible = False
            Next

' Bubble sort that restarts from the top after every swap and moves Cat, n and Catdesc together so
' they stay aligned; B, A becomes A, B after one swap.
sort:
            For i = 0 To iCat - 2

                If Cat(i) > Cat(i + 1) Then
                    s = Cat(i)
                    j = n(i)
                    Dim d As String = Catdesc(i)
                    Cat(i) = Cat(i + 1)
                    n(i) = n(i + 1)
                    Catdesc(i) = Catdesc(i + 1)
                    Cat(i + 1) = s
                    n(i + 1) = j
                    Catdesc(i + 1) = d
                    GoTo sort
                End If
            Next

            For i = 0 To iCat - 1

                ' An existing category keeps its sequence, colour and description; only its count
                ' and visibility are refreshed.
                Dim mCat As mCategory = MCategories.Find(mCategory.FindByCategory(Cat(i)))
                If IsNothing(mCat) Then
                    mCat = New mCategory(Me)
                    mCat.Sequence = i + 1
                    mCat.Category = Cat(i)
                    mCat.Description = Utilities.Strings.nz(Catdesc(i), mCat.Category)
                    ' The palette is indexed by Sequence (i + 1), so the category at sorted
                    ' position 0 takes palette item 1. When the palette has too few items, the
                    ' feature's own colour is used.
                    If Not IsNothing(MPalette) AndAlso mCat.Sequence < MPalette.MPaletteItems.Count Then
                        mCat.FeatureColor = MPalette.MPaletteItems(mCat.Sequence).FeatureColor
                    Else
                        mCat.FeatureColor = Me.FeatureColor
                    End If
                    MCategories.Add(mCat)
                End If
                mCat.Count = n(i)
                mCat.Visible = True
                mCat.UpdateRow()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub 'CreateIndividualCategores

    ''' <summary>
    ''' Strips &amp;, @, [ and ] from the mask to get a column name. It then finds the minimum and
    ''' maximum of the non-null values, cuts that span into CategoryMaxItems bins of equal width,
    ''' and replaces all categories with one per bin.
    ''' </summary>
    Public Sub CreateCategoriesRangeEqualInterval()

        Try

            Dim cc As String = CategoryMask
            Utilities.Strings.change(cc, "&", "")
            Utilities.Strings.change(cc, "@", "")
            Utilities.Strings.change(cc, "[", "")
            Utilities.Strings.change(cc, "]", "")

            Dim iCat = DTab.Columns.IndexOf(cc)
            If iCat < 0 Then Exit Sub

            Dim vv As Double
            Dim v1, v2, d, dintv As Double
            ' Sentinel extremes ensure that the first non-null value sets both v1 and v2.
            v1 = 9000000000.0
            v2 = -v1
            For Each drw As DataRow In DTab.Rows
                If Not IsDBNull(drw.Item(iCat)) Then
                    vv = drw.Item(iCat)
                    If vv > v2 Then v2 = vv
                    If vv < v1 Then v1 = vv
                End If
            Next

            Dim n As Integer = CategoryMaxItems
            ' Values from 0 to 100 with CategoryMaxItems = 4 give dintv = 25.
            dintv = (v2 - v1) / n
            Dim categ(100) As String
            For i As Integer = 0 To n
                categ(i) = Format(i + 1, "00")
            Next
            Dim ndintv(100) As Integer
            Dim k As Integer

            For Each drw As DataRow In DTab.Rows
                If Not IsDBNull(drw.Item(iCat)) Then
                    vv = drw.Item(iCat)
                    ' The maximum is nudged down so it lands in the last bin rather than one past
                    ' it: 100 becomes 99.999999, and Int(99.999999 / 25) = 3.
                    If vv = v2 Then vv = vv - 0.000001
                    k = Int((vv - v1) / dintv)
                    ndintv(k) = ndintv(k) + 1
                End If
            Next

            ' The current first and last categories are captured before deletion so that their
            ' styles can carry over to the new first and last ranges.
            Dim c1 As mCategory = Nothing
            Dim cn As mCategory = Nothing
            GetFirstAndLast(c1, cn)

            For Each mCat In MCategories
                mCat.Delete()
            Next
            MCategories.Clear()

            Dim mCat2 As mCategory
            For i As Integer = 0 To n - 1
                mCat2 = New mCategory(Me)
                mCat2.Sequence = i + 1
                mCat2.Category = categ(i)
                mCat2.v1 = Utilities.Strings.VFixDbl(i * dintv + v1, 3)
                mCat2.v2 = Utilities.Strings.VFixDbl((i + 1) * dintv + v1, 3)
                ' The description reads like "0 <= column < 25", using the stripped column name.
                mCat2.Description = mCat2.v1 & " <= " & cc & " < " & mCat2.v2
                mCat2.Count = ndintv(i)
                mCat2.Active = True
                ' Only the end ranges copy styles; the ranges in between keep the defaults of a
                ' new mCategory.
                If Not IsNothing(c1) And Not IsNothing(cn) Then
                    If i = 0 Then
                        mCat2.CopyStyles(c1)
                    ElseIf i = n - 1 Then
                        mCat2.CopyStyles(cn)
                    End If
                End If
                MCategories.Add(mCat2)
            Next
            Me.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub 'CreateCategoriesInterval

    ''' <summary>
    ''' Sorts the rows ascending by the column and cuts them into groups of about j rows. Each
    ''' boundary is the value of the first row in the next group, and the closing boundary is the
    ''' largest value.
    ''' </summary>
    Public Sub CreateCategoriesRangeEqualCount()

        Try

            Dim cc As String = CategoryMask
            Utilities.Strings.change(cc, "&", "")
            Utilities.Strings.change(cc, "@", "")
            Utilities.Strings.change(cc, "[", "")
            Utilities.Strings.change(cc, "]", "")

            Dim iCat = DTab.Columns.IndexOf(cc)
            If iCat < 0 Then Exit Sub

            Dim v1, x0 As Double
            Dim drw0 As DataRow
            Dim v(100) As Double
            Dim ct(100) As String
            Dim n(100) As Integer
            Dim ip, j, k, i As Integer

            k = CategoryMaxItems
            Dim dr() As DataRow = DTab.Select("", cc)
            ' CInt rounds half to even. With 10 rows and 4 items, j = CInt(2.5) = 2, so the loop
            ' below produces 5 groups of 2 rather than 4.
            j = CInt(dr.Length / k)
            k = 0
            ' An empty table makes dr(0) throw, and the handler reports it; nothing is deleted in
            ' that case.
            drw0 = dr(0)
            v1 = drw0.Item(iCat)
            v(k) = v1
            ip = 0
            For i = 0 To dr.Length - 1
                drw0 = dr(i)
                ip = ip + 1
                ' When a group is full, the current row's value becomes boundary v(k), n(k)
                ' records the finished group's size, and ip restarts at 1 for the current row.
                If ip > j Then
                    v1 = dr(i).Item(iCat)
                    k = k + 1
                    v(k) = v1
                    n(k) = ip - 1
                    ip = 1
                End If
            Next

            ' Closes the last group: its upper bound is the final sorted value and its size is
            ' whatever ip has reached.
            k = k + 1
            drw0 = dr(dr.Length - 1)
            v1 = drw0.Item(iCat)
            v(k) = v1
            n(k) = ip

            For i = 0 To k
                ct(i) = Format(i, "00")
            Next

            Dim c1 As mCategory = Nothing
            Dim cn As mCategory = Nothing
            GetFirstAndLast(c1, cn)

            For Each mCat In MCategories
                mCat.Delete()
            Next
            MCategories.Clear()

            Dim mCat2 As mCategory
            ' Category i spans v(i - 1) to v(i), holds n(i) rows, and is labelled ct(i), so the
            ' first label is "01".
            For i = 1 To k
                mCat2 = New mCategory(Me)
                mCat2.Sequence = i
                mCat2.Category = ct(i)
                mCat2.v1 = Utilities.Strings.VFixDbl(v(i - 1), 3)
                mCat2.v2 = Utilities.Strings.VFixDbl(v(i), 3)
                mCat2.Description = mCat2.v1 & " <= " & cc & " < " & mCat2.v2
                mCat2.Count = n(i)
                mCat2.Active = True
                If Not IsNothing(c1) And Not IsNothing(cn) Then
                    If i = 1 Then
                        mCat2.CopyStyles(c1)
                    ElseIf i = k Then
                        mCat2.CopyStyles(cn)
                    End If
                End If
                MCategories.Add(mCat2)
            Next
            Me.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub 'CreateCategoriesRangeEqualCount

    ''' <summary>
    ''' Keeps the colours of the first and last categories by Sequence and blends every category in
    ''' between linearly. With three categories from black to white, the middle one gets grey 128.
    ''' </summary>
    Public Sub SpreadColors()

        Dim c1 As mCategory = Nothing
        Dim cn As mCategory = Nothing
        Dim i, n As Integer

        Try
            GetFirstAndLast(c1, cn)
            i = 0
            n = MCategories.Count
            For Each MCat As mCategory In MCategories.OrderBy(Function(MCategory) MCategory.Sequence)
                i = i + 1
                ' The ends are skipped, so with a single category Cn (which stays Nothing) is
                ' never used.
                If i = 1 Or i = n Then
                Else
                    MCat.FeatureColor = SpreadColors(c1.FeatureColor, cn.FeatureColor, i, n)
                    MCat.UpdateRow()
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub 'SpreadColors

    ''' <summary>
    ''' The first and middle categories become white and the last becomes black; a single category
    ''' counts as first and turns white.
    ''' </summary>
    Public Sub ClearColors()

        Dim i, n As Integer

        Try
            i = 0
            n = MCategories.Count
            For Each MCat As mCategory In MCategories.OrderBy(Function(MCategory) MCategory.Sequence)
                i = i + 1
                If i = 1 Then
                    MCat.FeatureColor = Color.White
                    MCat.UpdateRow()
                ElseIf i = n Then
                    MCat.FeatureColor = Color.Black
                    MCat.UpdateRow()
                Else
                    MCat.FeatureColor = Color.White
                    MCat.UpdateRow()
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub 'ClearColors

    Public Sub IndividualColors()

        Dim c1 As mCategory = Nothing
        Dim cn As mCategory = Nothing

        Try

            GetFirstAndLast(c1, cn)

            For Each MCat As mCategory In MCategories.OrderBy(Function(MCategory) MCategory.Sequence)
                ' Each category gets an opaque colour; Math.Ceiling on Rnd() * 255 gives channel
                ' values from 0 to 255.
                MCat.FeatureColor = RandomColor()
                MCat.UpdateRow()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub 'IndividualColors

    ''' <summary>
    ''' The parameter shares its name with the MPalette member that CreateIndividualCategories uses,
    ''' and VB names ignore case, so the parameter hides that member here.
    ''' </summary>
    Public Sub PaletteColors(MPalette As mPalette)

        Dim i As Integer = 0
        Dim paletteitem As mPaletteItem
        Dim c1 As mCategory = Nothing
        Dim cn As mCategory = Nothing

        Try

            GetFirstAndLast(c1, cn)

            For Each mCat As mCategory In MCategories.OrderBy(Function(MCategory) MCategory.Sequence)
                ' Hidden categories are skipped without using up a palette item, and visible
                ' categories beyond the palette's length keep their colours.
                If mCat.Visible Then
                    If i < MPalette.MPaletteItems.Count Then
                        paletteitem = MPalette.MPaletteItems(i)
                        mCat.FeatureColor = paletteitem.FeatureColor
                        mCat.UpdateRow()
                    End If
                    i = i + 1
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub 'PaletteColors

    ''' <summary>
    ''' Returns, through the ByRef arguments, the categories with the lowest and highest Sequence.
    ''' With one category only C1 is set; with none, both arguments keep what the caller passed.
    ''' </summary>
    Private Sub GetFirstAndLast(ByRef C1 As mCategory, ByRef Cn As mCategory)

        Dim i, n As Integer

        Try
            i = 0
            n = MCategories.Count
            For Each MCat As mCategory In MCategories.OrderBy(Function(MCategory) MCategory.Sequence)
                i = i + 1
                If i = 1 Then
                    C1 = MCat
                ElseIf i = n Then
                    Cn = MCat
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub 'GetFirstAndLast

    ''' <summary>
    ''' Interpolates each ARGB channel linearly for position i of n. Black to white with i = 2 and n
    ''' = 3 gives 0 + 255 / 2 = 127.5, which rounds to 128 on conversion. For n below 2 it returns
    ''' the default Color.
    ''' </summary>
    Private Function SpreadColors(Color1 As Color, Color2 As Color, i As Integer, n As Integer) As Color

        Try
            If n < 2 Then Return Nothing
            If i = 1 Then
                Return Color1
            ElseIf i = n Then
                Return Color2
            End If
            Dim a1 As Integer = Color1.A
            Dim r1 As Integer = Color1.R
            Dim g1 As Integer = Color1.G
            Dim b1 As Integer = Color1.B
            Dim a2 As Integer = Color2.A
            Dim r2 As Integer = Color2.R
            Dim g2 As Integer = Color2.G
            Dim b2 As Integer = Color2.B
            Return Color.FromArgb(a1 + (i - 1) * (a2 - a1) / (n - 1), r1 + (i - 1) * (r2 - r1) / (n - 1), g1 + (i - 1) * (g2 - g1) / (n - 1), b1 + (i - 1) * (b2 - b1) / (n - 1))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function 'SpreadColors

    ''' <summary>
    ''' Same linear formula applied to sizes: Size1 = 2, Size2 = 8, i = 2 and n = 3 give 5.
    ''' </summary>
    Private Function SpreadSize(Size1 As Single, Size2 As Single, i As Integer, n As Integer) As Single

        Try
            Return Size1 + (i - 1) * (Size2 - Size1) / (n - 1)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 0
        End Try

    End Function 'SpreadSize

    Private Function RandomColor() As Color

        Try
            RandomColor = Color.FromArgb(255,
                                         Math.Ceiling(Rnd() * 255),
                                         Math.Ceiling(Rnd() * 255),
                                         Math.Ceiling(Rnd() * 255))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function 'RandomColor

    ''' <summary>
    ''' Builds a model point from the XE and YE expression values plus a depth or an elevation, and
    ''' returns False when X or Y is missing. The point is shifted by the builder and block origins
    ''' and by the member offsets dx, dy and dz.
    ''' </summary>
    Private Function GetC(DNv As Object, ZNv As Object, ByRef x As Double, ByRef y As Double, ByRef z As Double) As Boolean

        'CoordinatesExpressions relative to mBuilder

        Dim dep, dx0, dy0 As Double
        dx0 = 0.0
        dy0 = 0.0
        Try
            If XE.HasValue And YE.HasValue Then
                x = XE.Value
                y = YE.Value
                ' In depth modes, z is the negative scaled depth. DE is preferred over the DNv
                ' argument, and a depth of zero is used when neither is available.
                If MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByDepth Or MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByTerrain Then
                    If DE.HasValue Then
                        dep = DE.Value * MBuilder.VertScale
                    ElseIf Not IsNothing(DNv) Then
                        dep = DNv * MBuilder.VertScale
                    Else
                        dep = 0.0
                    End If
                    z = -dep
                    ' ByTerrain puts the depth below the terrain: TE = 100, DE = 5 and VertScale =
                    ' 2 give z = 100 - 10 = 90. Without TE, an available ZE replaces z unscaled.
                    If MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByTerrain Then
                        If TE.HasValue Then
                            z = TE.Value + z
                        ElseIf ZE.HasValue Then
                            z = ZE.Value 'not changed
                        End If
                    End If
                Else
                    ' In elevation mode, z is measured from BlockZ0 and scaled, with ZE preferred
                    ' over ZNv; with neither, no point is produced.
                    If ZE.HasValue Then
                        z = (ZE.Value - BlockZ0) * MBuilder.VertScale
                    ElseIf Not IsNothing(ZNv) Then
                        z = (ZNv - BlockZ0) * MBuilder.VertScale
                    Else
                        Return False
                    End If
                End If
                ' Only z is scaled by VertScale; x and y are only translated.
                x = (x + dx - MBuilder.X0 - BlockX0)
                y = (y + dy - MBuilder.Y0 - BlockY0)
                z = z + dz
                Return True
            End If
            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function 'GetC


    ''' <summary>
    ''' Builds a box for an interval. It returns the footprint dx and dy (10 when empty), the base
    ''' corner x, y and z, and the height h. In this routine dx and dy are output parameters that
    ''' hide the member offsets GetC adds, and no offset is added to z.
    ''' </summary>
    Private Function GetCB(ByRef x As Double, ByRef y As Double, ByRef z As Double, ByRef dx As Double, ByRef dy As Double, ByRef h As Double) As Boolean

        Dim d1, d2 As Double
        Dim d, dep As Double

        Try

            dx = Utilities.Strings.nz(dXE.Value, 10)
            dy = Utilities.Strings.nz(dYE.Value, 10)

            If XE.HasValue And YE.HasValue Then

                x = XE.Value - MBuilder.X0 - BlockX0
                y = YE.Value - MBuilder.Y0 - BlockY0

                If MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByDepth Or MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByTerrain Then
                    If D1E.HasValue AndAlso D2E.HasValue Then
                        ' The deeper of the two depths is used, paired with its own elevation. D1E
                        ' = 3 and D2E = 7 with VertScale 1 give d1 = 7, z = Z2E.Value and h = 4; h
                        ' is never less than 0.01.
                        If D1E.Value > D2E.Value Then d1 = D1E.Value : z = Z1E.Value Else d1 = D2E.Value : z = Z2E.Value
                        h = Math.Abs(D2E.Value - D1E.Value) * MBuilder.VertScale
                        If h < 0.01 Then h = 0.01
                    ElseIf D1E.HasValue Then
                        d1 = D1E.Value : z = Z1E.Value : h = 0.01
                    ElseIf D2E.HasValue Then
                        d1 = D2E.Value : z = Z2E.Value : h = 0.01
                    Else
                        Return False
                    End If
                    d = d1 * MBuilder.VertScale
                    ' ByTerrain adds the unscaled depth to the elevation and then subtracts the
                    ' scaled depth. For Z2E = 100, d1 = 7 and VertScale 2: dep = 107 and z = 107 -
                    ' 14 = 93.
                    If MBuilder.VertScaleMode = mBuilder.VertScaleModeType.ByTerrain Then
                        dep = z + d1
                        z = (-d) + dep
                    Else
                        z = -d
                    End If
                    Return True
                Else
                    ' In elevation mode the base is the lower of Z1E and Z2E, measured from
                    ' BlockZ0 and scaled, and h is the scaled span, which here has no minimum.
                    If Z1E.HasValue AndAlso Z2E.HasValue Then
                        If Z1E.Value > Z2E.Value Then
                            z = (Z2E.Value - BlockZ0) * MBuilder.VertScale
                        Else
                            z = (Z1E.Value - BlockZ0) * MBuilder.VertScale
                        End If
                        h = Math.Abs(Z1E.Value - Z2E.Value) * MBuilder.VertScale
                        Return True
                    ElseIf ZE.HasValue Then
                        z = (ZE.Value - BlockZ0) * MBuilder.VertScale
                        h = 0.01
                        Return True
                    Else
                        Return False
                    End If
                End If
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function 'GetCB


End Class
