' Builds and restyles the legend categories of a map layer. CreateCategoriesRangeEqualCount sorts
' the feature table by the column named in the legend mask, cuts it into ranges holding about
' equal numbers of rows, replaces the layer's categories with them and saves. SpreadColors,
' ClearColors, IndividualColors and PaletteColors then restyle the existing categories in Sequence
' order and write each one back with UpdateRow. Most of them take their end styles or sizes from
' the lowest- and highest-sequence categories found by GetFirstAndLast. Errors are shown in a
' message box rather than passed to the caller.
Option Compare Text

Imports DBUtilities
Imports Utilities
Imports System.Drawing
Imports System.Linq
Imports SharpMap.Data
Imports SharpMap.Layers
Imports NetTopologySuite.Geometries
Imports System.Windows.Forms
Imports MarkerUtilities
Imports MetaDataUtilities2

Partial Public Class MapLayer

    Public Sub CreateCategoriesRangeEqualCount()

        ' Qs collects range boundaries, with Qs(0) the smallest value; Cs(k) is the row count of
        ' range k; Ds holds the range labels.
        Dim Qs(100) As Double, Ds(100) As String, Cs(100) As Integer

        'build category values based on layer column values and CategoryMaxItems
        Try
            ' Removing the mask markers leaves the bare column name, so "[Depth]" becomes "Depth".
            Dim Mask As String = CategoryLegendMask                  'may contain brackets for category labels
            change(Mask, "&", "")
            change(Mask, "@", "")
            change(Mask, "[", "")
            change(Mask, "]", "")

            ' If no column has that name the method returns and the categories are left unchanged.
            Dim ColIdx As Integer = FeatureDataTable.Columns.IndexOf(Mask)
            If ColIdx < 0 Then Exit Sub

            Dim NoCategs As Integer = CategoryMaxItems    'number of distinct categories
            ' An empty filter with Mask as the sort expression returns every row, ascending by
            ' that column.
            Dim DataRows() As DataRow = FeatureDataTable.Select("", Mask)  'sorted by value
            ' The rows per range are rounded by CInt, so 25 rows and 4 categories give 6. A
            ' CategoryMaxItems of zero makes CInt overflow, and the method ends in the message
            ' box.
            Dim ROCnt As Integer = CInt(DataRows.Length / NoCategs)       'get total number of rows divided by maximum number of categories
            Dim Q1 As Double        'beginning numeric value  
            Dim Qn As Double        'ending numeric value

            ' From here NoCategs is the index of the last boundary written.
            NoCategs = 0
            ' An empty table fails here, and so does a null value in any later CDbl, ending in the
            ' message box.
            Dim Row As DataRow = DataRows(0)        'get first row in column
            Q1 = CDbl(Row(ColIdx))                  'get first value in column
            Qs(NoCategs) = Q1                       'set first value in array
            Dim Cnt As Integer = 0                  'initialize loop count

            ' With 25 rows and ROCnt 6, the counter reaches 7 at rows 6, 12, 18 and 24. Each of
            ' those rows' values becomes a boundary, and the closing range holds only row 24. That
            ' gives 5 ranges counted 6, 6, 6, 6, 1, so the result can exceed CategoryMaxItems.
            For i = 0 To DataRows.Length - 1        'loop for all rows in column
                Row = DataRows(i)                   'get DataRow instance
                Cnt += 1                            'add one to loop count
                If Cnt > ROCnt Then                 'check for new category value
                    Qn = CDbl(DataRows(i)(ColIdx))  'get ending numeric value from column
                    NoCategs += 1                   'add one to number of total categories
                    Qs(NoCategs) = Qn               'set ending value in array
                    ' The current row starts the next range and is counted there, which is why Cnt
                    ' restarts at 1 and this range gets Cnt - 1.
                    Cs(NoCategs) = Cnt - 1          'adjust counter for last change (king kludge)
                    Cnt = 1                         'reset loop count
                End If
            Next i

            ' The closing range ends at the largest value and holds the rows counted since the
            ' last boundary.
            NoCategs += 1                               'increment final category
            Row = DataRows(DataRows.Length - 1)         'get last row in table
            Qn = CDbl(Row(ColIdx))                      'get ending numeric value from column
            Qs(NoCategs) = Qn                           'set last value in array
            Cs(NoCategs) = Cnt                          'set last count

            For i = 0 To NoCategs
                ' Labels are two-digit sequence numbers such as "01" and "02".
                Ds(i) = Format(i, "00")
            Next i

            'set new layer categories values
            Dim C1 As MapCategory = Nothing
            Dim Cn As MapCategory = Nothing
            ' The old first and last categories are captured before deletion so that the new end
            ' categories can inherit their styles.
            GetFirstAndLast(C1, Cn)

            For Each Category As MapCategory In MapCategories
                Category.Delete()  'delete old layer categories 
            Next
            MapCategories.Clear()

            ' Category i spans boundaries Qs(i-1) to Qs(i), so adjacent categories share a bound.
            For i = 1 To NoCategs
                Dim MapCategory As New MapCategory(Me)
                MapCategory.Sequence = i
                MapCategory.Category = Ds(i)
                MapCategory.v1 = VFixDbl(Qs(i - 1), 3)
                MapCategory.v2 = VFixDbl(Qs(i), 3)
                MapCategory.Description = MapCategory.v1 & " <= " & Mask & " < " & MapCategory.v2
                MapCategory.Count = Cs(i)
                MapCategory.Active = True
                ' Categories between the ends keep the styles a new MapCategory starts with.
                If Not IsNothing(C1) And Not IsNothing(Cn) Then
                    If i = 1 Then
                        MapCategory.CopyStyles(C1)
                    ElseIf i = NoCategs Then
                        MapCategory.CopyStyles(Cn)
                    End If
                End If
                MapCategories.Add(MapCategory)
            Next i

            Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Fills each middle category with a straight-line blend between the first and last categories.
    ''' For example, with 5 categories filled black to white, category 3 gets 2*255/4 = 127.5, which
    ''' CInt rounds to 128.
    ''' </summary>
    Public Sub SpreadColors()

        Dim n1, n2 As Integer, C1 As MapCategory = Nothing, Cn As MapCategory = Nothing
        Try
            GetFirstAndLast(C1, Cn)
            n1 = 0
            n2 = MapCategories.Count
            For Each MapCategory In From Cat In MapCategories Order By Cat.Sequence
                n1 += 1
                ' The end categories are skipped, so with fewer than three categories nothing
                ' changes.
                If n1 = 1 Or n1 = n2 Then Continue For
                MapCategory.PointColor = SpreadColors(C1.PointColor, Cn.PointColor, n1, n2)
                MapCategory.PointSize = SpreadSize(C1.PointSize, Cn.PointSize, n1, n2)
                MapCategory.LineColor = SpreadColors(C1.LineColor, Cn.LineColor, n1, n2)
                MapCategory.LineWidth = SpreadSize(C1.LineWidth, Cn.LineWidth, n1, n2)
                MapCategory.FillColor = SpreadColors(C1.FillColor, Cn.FillColor, n1, n2)
                MapCategory.OutlineColor = SpreadColors(C1.OutlineColor, Cn.OutlineColor, n1, n2)
                MapCategory.OutlineWidth = SpreadSize(C1.OutlineWidth, Cn.OutlineWidth, n1, n2)
                MapCategory.UpdateRow()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the first category to white with thin lines and the last to black with thick lines,
    ''' giving SpreadColors two endpoints to blend between. Every middle category gets white and the
    ''' value -999 for its sizes.
    ''' </summary>
    Public Sub ClearColors()

        Dim n1, n2 As Integer
        Try
            n1 = 0
            n2 = MapCategories.Count
            For Each MapCategory In From Cat In MapCategories Order By Cat.Sequence
                n1 += 1
                If n1 = 1 Then
                    MapCategory.PointColor = Color.White
                    MapCategory.PointSize = 6
                    MapCategory.LineColor = Color.Black
                    MapCategory.LineWidth = 2
                    MapCategory.FillColor = Color.White
                    MapCategory.OutlineColor = Color.Black
                    MapCategory.OutlineWidth = 2
                    MapCategory.UpdateRow()
                ElseIf n1 = n2 Then
                    MapCategory.PointColor = Color.Black
                    MapCategory.PointSize = 28
                    MapCategory.LineColor = Color.Black
                    MapCategory.LineWidth = 4
                    MapCategory.FillColor = Color.Black
                    MapCategory.OutlineColor = Color.White
                    MapCategory.OutlineWidth = 4
                    MapCategory.UpdateRow()
                Else
                    MapCategory.PointColor = Color.White
                    MapCategory.PointSize = -999
                    MapCategory.LineColor = Color.White
                    MapCategory.LineWidth = -999
                    MapCategory.FillColor = Color.White
                    MapCategory.OutlineColor = Color.White
                    MapCategory.OutlineWidth = -999
                    MapCategory.UpdateRow()
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Gives each category independent random opaque colors, but copies every size from the first
    ''' category.
    ''' </summary>
    Public Sub IndividualColors()

        Dim C1 As MapCategory = Nothing, Cn As MapCategory = Nothing
        Try
            GetFirstAndLast(C1, Cn)
            For Each MapCategory In From Cat In MapCategories Order By Cat.Sequence
                MapCategory.PointColor = RandomColor()
                MapCategory.PointSize = C1.PointSize
                MapCategory.LineColor = RandomColor()
                MapCategory.LineWidth = C1.LineWidth
                MapCategory.FillColor = RandomColor()
                MapCategory.OutlineColor = RandomColor()
                MapCategory.OutlineWidth = C1.OutlineWidth
                MapCategory.UpdateRow()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Assigns palette items in order to visible categories only. Hidden categories do not use up a
    ''' palette item, and visible categories beyond the palette's length keep their styles. Sizes
    ''' come from the first category even when it is hidden.
    ''' </summary>
    Public Sub PaletteColors(MapPalette As MapPalette)

        Dim n1 As Integer = 0, C1 As MapCategory = Nothing, Cn As MapCategory = Nothing

        Try
            GetFirstAndLast(C1, Cn)
            For Each MapCategory In From Cat In MapCategories Order By Cat.Sequence
                If MapCategory.Visible Then
                    If n1 < MapPalette.MapPaletteItems.Count Then
                        Dim MapPaletteItem As MapPaletteItem = MapPalette.MapPaletteItems(n1)
                        MapCategory.PointColor = MapPaletteItem.PointColor
                        MapCategory.PointSize = C1.PointSize
                        MapCategory.LineColor = MapPaletteItem.LineColor
                        MapCategory.LineWidth = C1.LineWidth
                        MapCategory.FillColor = MapPaletteItem.FillColor
                        MapCategory.OutlineColor = MapPaletteItem.OutlineColor
                        MapCategory.OutlineWidth = C1.OutlineWidth
                        MapCategory.UpdateRow()
                    End If
                    n1 += 1
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns through ByRef the lowest- and highest-sequence categories. With a single category
    ''' only C1 is set, because the first branch takes it, and with none both keep their incoming
    ''' values.
    ''' </summary>
    Private Sub GetFirstAndLast(ByRef C1 As MapCategory, ByRef Cn As MapCategory)

        Dim n1, n2 As Integer
        Try
            n1 = 0
            n2 = MapCategories.Count
            For Each MapCategory In From Cat In MapCategories Order By Cat.Sequence
                n1 += 1
                If n1 = 1 Then
                    C1 = MapCategory
                ElseIf n1 = n2 Then
                    Cn = MapCategory
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Interpolates each ARGB channel separately, so position i of n lies (i-1)/(n-1) of the way
    ''' from Color1 to Color2. When n is below 2 the function exits with the default Color.
    ''' </summary>
    Private Function SpreadColors(Color1 As Color, Color2 As Color, i As Integer, n As Integer) As Color

        Dim A1, R1, G1, B1 As Integer, A2, R2, G2, B2 As Integer

        Try
            If n < 2 Then Exit Function
            If i = 1 Then Return Color1
            If i = n Then Return Color2
            A1 = Color1.A : R1 = Color1.R : G1 = Color1.G : B1 = Color1.B
            A2 = Color2.A : R2 = Color2.R : G2 = Color2.G : B2 = Color2.B
            Return Color.FromArgb(CInt(A1 + ((i - 1) * (A2 - A1)) / (n - 1)), _
                                  CInt(R1 + ((i - 1) * (R2 - R1)) / (n - 1)), _
                                  CInt(G1 + ((i - 1) * (G2 - G1)) / (n - 1)), _
                                  CInt(B1 + ((i - 1) * (B2 - B1)) / (n - 1)))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    Private Function SpreadSize(Size1 As Single, Size2 As Single, i As Integer, n As Integer) As Single

        Try
            ' This is the same linear interpolation as SpreadColors, applied to a size. From 6 to
            ' 28 over 5 steps, step 2 gives 6 + 22/4 = 11.5.
            Return Size1 + ((i - 1) * (Size2 - Size1)) / (n - 1)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Each channel is Rnd's value in [0, 1) scaled by 255 and rounded up, so it falls in 0 to 255,
    ''' and alpha is fully opaque.
    ''' </summary>
    Private Function RandomColor() As Color

        Try
            Return Color.FromArgb(255,
                              CInt(Math.Ceiling(Rnd() * 255)),
                              CInt(Math.Ceiling(Rnd() * 255)),
                              CInt(Math.Ceiling(Rnd() * 255)))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Below 10 it rounds to about two significant digits, so 0.04567 becomes 0.046 and 3.14159
    ''' becomes 3.1. From 10 up to 1E10 it rounds to whole numbers. Negative values and values from
    ''' 1E10 up are returned unchanged.
    ''' </summary>
    Private Function NRnd(v As Double) As Double

        If v < 0 Then Return v
        If v < 0.00001 Then Return Math.Round(v, 7)
        If v < 0.0001 Then Return Math.Round(v, 6)
        If v < 0.001 Then Return Math.Round(v, 5)
        If v < 0.01 Then Return Math.Round(v, 4)
        If v < 0.1 Then Return Math.Round(v, 3)
        If v < 1.0 Then Return Math.Round(v, 2)
        If v < 10.0 Then Return Math.Round(v, 1)  'ok
        If v < 100.0 Then Return Math.Round(v, 0) 'ok
        If v < 1000.0 Then Return Math.Round(v, 0) 'ok
        If v < 10000.0 Then Return Math.Round(v, 0) 'ok
        If v < 100000.0 Then Return Math.Round(v, 0) 'ok
        If v < 1000000.0 Then Return Math.Round(v, 0)
        If v < 10000000.0 Then Return Math.Round(v, 0)
        If v < 100000000.0 Then Return Math.Round(v, 0)
        If v < 1000000000.0 Then Return Math.Round(v, 0)
        If v < 10000000000.0 Then Return Math.Round(v, 0)
        Return v

    End Function

    ''' <summary>
    ''' Values run column by column from left to right and, within each column, from bottom to top,
    ''' so value = 3 * column + row + 1 with column and row counted from 0. For example,
    ''' MiddleCenter is 3 + 1 + 1 = 5.
    ''' </summary>
    Enum Anchor
        None = 0
        BottomLeft = 1
        MiddleLeft = 2
        TopLeft = 3
        BottomCenter = 4
        MiddleCenter = 5
        TopCenter = 6
        BottomRight = 7
        MiddleRight = 8
        TopRight = 9
    End Enum

End Class
