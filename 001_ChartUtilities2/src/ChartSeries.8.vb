' Rebuilds a series' categories as ranges over one data column, each holding about the same number
' of rows, and offers helpers that restyle categories by their Sequence order or spread colours
' and sizes across them. CreateCategoriesRangeEqualCount sorts the rows and picks boundary values.
' It reads the old first and last categories through GetFirstAndLast before deleting them, so
' their styles can pass to the new ends. It then saves. Errors in every method are shown in a
' message box, not thrown.
Imports System.Drawing
Imports ChartUtilities2.MarkerUtilities
Imports ChartUtilities2.LegendUtilities
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Utilities

Partial Public Class ChartSeries
    Inherits ChartSeriesReference

#Region " Create Categories "

    Public Sub CreateCategoriesRangeEqualCount()

        ' The arrays hold cutoff values, labels and per-range row counts, indexed 0 to 100.
        Const MaxCats As Integer = 100
        Dim V(MaxCats) As Double
        Dim Lbl(MaxCats) As String
        Dim N(MaxCats) As Integer

        Try

            Dim CategoryLegendMask As String = Me.CategoryLegendMask

            ' The mask may wrap the column name in the characters removed here, so only the bare
            ' name is left for the column lookup.
            Change(CategoryLegendMask, "&", "")
            Change(CategoryLegendMask, "@", "")
            Change(CategoryLegendMask, "[", "")
            Change(CategoryLegendMask, "]", "")

            Dim ColIndex As Integer = DTab.Columns.IndexOf(CategoryLegendMask)

            If ColIndex < 0 Then

                Exit Sub

            End If

            Dim CatMaxItems As Integer = Me.CategoryMaxItems

            Dim RowsP As System.Data.DataRow() = DTab.Select("", CategoryLegendMask)
            ' CInt rounds to the nearest value, with halves going to the even number. For example,
            ' 10 rows and 3 items gives 3.33, so each range takes 3 rows.
            Dim RangeItemsCount As Integer = CInt(RowsP.Length / CatMaxItems)
            Dim NextCutoff As Integer
            Dim CurrentItemN As Integer
            Dim RowP As System.Data.DataRow
            Dim Val1 As Double

            NextCutoff = 0

            ' V(0) is the smallest value and becomes the lower bound of the first range.
            RowP = RowsP(0)
            Val1 = CDbl(RowP(ColIndex))
            V(NextCutoff) = Val1

            CurrentItemN = 0

            For i = 0 To RowsP.Length - 1

                RowP = RowsP(i)

                CurrentItemN += 1

                ' When the counter passes the range size, the current row opens a new range. Its
                ' value becomes the cutoff, and the rows counted before it belong to the range
                ' just closed. With 10 rows and a size of 3, this happens at rows 3, 6 and 9.
                If CurrentItemN > RangeItemsCount Then

                    Val1 = CDbl(RowsP(i)(ColIndex))

                    NextCutoff += 1

                    V(NextCutoff) = Val1
                    N(NextCutoff) = CurrentItemN - 1
                    CurrentItemN = 1

                End If

            Next

            'Compute rest

            NextCutoff += 1
            ' The last, largest value closes the final range, which takes the leftover rows. In
            ' the 10-row example these are cutoffs 1 to 4 with counts 3, 3, 3 and 1.
            RowP = RowsP(RowsP.Length - 1)
            Val1 = CDbl(RowP(ColIndex))
            V(NextCutoff) = Val1
            N(NextCutoff) = CurrentItemN

            'Labels

            For i = 0 To NextCutoff

                ' Labels are two-digit sequence numbers, so index 1 becomes "01".
                Lbl(i) = Format(i, "00")

            Next

            'Reset and delete categories

            Dim C1 As ChartCategory = Nothing
            Dim Cn As ChartCategory = Nothing

            ' The old end categories must be captured before the deletion below, because their
            ' styles are reused for the new first and last ranges.
            GetFirstAndLast(C1, Cn)

            For Each ChartCategory As ChartCategory In ChartCategories

                ChartCategory.Delete()

            Next

            ChartCategories.Clear()

            '-----------------------------------------
            'Create new categories

            Dim NewCutoffs As Integer = NextCutoff

            ' Category i spans V(i-1) to V(i), so index 0 only ever serves as a lower bound.
            For i = 1 To NewCutoffs

                Dim ChartCategory As New ChartCategory(Me)

                ChartCategory.Sequence = i
                ChartCategory.Category = Lbl(i)

                ChartCategory.v1 = VFixDbl(V(i - 1), 3)
                ChartCategory.v2 = VFixDbl(V(i), 3)
                ChartCategory.Description = ChartCategory.v1 & " <= " & CategoryLegendMask & " < " & ChartCategory.v2
                ChartCategory.Count = N(i)
                ChartCategory.Active = True

                ' GetFirstAndLast leaves Cn as Nothing when there was only one old category, so in
                ' that case no styles are copied.
                If Not IsNothing(C1) And Not IsNothing(Cn) Then

                    If i = 1 Then

                        ChartCategory.CopyStyles(C1)

                    ElseIf i = NewCutoffs Then

                        ChartCategory.CopyStyles(Cn)

                    End If

                End If

                ChartCategories.Add(ChartCategory)

            Next

            Save()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

#End Region

#Region " Utilities "

    Public Sub ClearColors()

        Try

            Dim Cnt As Integer = 0
            Dim CategoriesN As Integer = Me.ChartCategories.Count

            ' Categories are ranked by Sequence, not by their order in the collection.
            For Each ChartCategory As ChartCategory In From ChartCategory1 In Me.ChartCategories Order By ChartCategory1.Sequence

                Cnt += 1

                ' With a single category only this branch runs, so that category gets the
                ' first-category style.
                If Cnt = 1 Then

                    ChartCategory.PointColor = System.Drawing.Color.White
                    ChartCategory.PointSize = 6
                    ChartCategory.LineColor = System.Drawing.Color.Black
                    ChartCategory.LineWidth = 2
                    ChartCategory.FillColor = System.Drawing.Color.White
                    ChartCategory.OutlineColor = System.Drawing.Color.Black
                    ChartCategory.OutlineWidth = 2
                    ChartCategory.UpdateRow()

                ElseIf Cnt = CategoriesN Then

                    ChartCategory.PointColor = System.Drawing.Color.Black
                    ChartCategory.PointSize = 28
                    ChartCategory.LineColor = System.Drawing.Color.Black
                    ChartCategory.LineWidth = 4
                    ChartCategory.FillColor = System.Drawing.Color.Black
                    ChartCategory.OutlineColor = System.Drawing.Color.White
                    ChartCategory.OutlineWidth = 4
                    ChartCategory.UpdateRow()

                Else

                    ' Middle categories get white colours and the value -999 for every size and
                    ' width.
                    ChartCategory.PointColor = System.Drawing.Color.White
                    ChartCategory.PointSize = -999
                    ChartCategory.LineColor = System.Drawing.Color.White
                    ChartCategory.LineWidth = -999
                    ChartCategory.FillColor = System.Drawing.Color.White
                    ChartCategory.OutlineColor = System.Drawing.Color.White
                    ChartCategory.OutlineWidth = -999
                    ChartCategory.UpdateRow()

                End If

            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Private Sub GetFirstAndLast(ByRef C1 As ChartCategory, ByRef Cn As ChartCategory)

        Try

            Dim Cnt As Integer = 0
            Dim CategoriesN As Integer = Me.ChartCategories.Count

            For Each ChartCategory As ChartCategory In From ChartCategory1 In Me.ChartCategories Order By ChartCategory1.Sequence

                Cnt += 1

                If Cnt = 1 Then

                    C1 = ChartCategory

                ElseIf Cnt = CategoriesN Then

                    Cn = ChartCategory

                End If

            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Each ARGB channel is interpolated linearly, with i running from 1 (Color1) to n (Color2).
    ''' For example, from black to white with n = 3 and i = 2, each colour channel is 0 + 255/2 =
    ''' 127.5, which CInt rounds to 128.
    ''' </summary>
    Private Function SpreadColors(Color1 As Color, Color2 As Color, i As Integer, n As Integer) As Color

        Try

            If n < 2 Then

                ' Leaving early returns the default Color value.
                Exit Function

            End If

            If i = 1 Then

                Return Color1

            ElseIf i = n Then

                Return Color2

            Else

                Dim A1 As Integer = Color1.A
                Dim R1 As Integer = Color1.R
                Dim G1 As Integer = Color1.G
                Dim B1 As Integer = Color1.B

                Dim A2 As Integer = Color2.A
                Dim R2 As Integer = Color2.R
                Dim G2 As Integer = Color2.G
                Dim B2 As Integer = Color2.B

                Return Color.FromArgb(CInt(A1 + ((i - 1) * (A2 - A1)) / (n - 1)), CInt(R1 + ((i - 1) * (R2 - R1)) / (n - 1)), CInt(G1 + ((i - 1) * (G2 - G1)) / (n - 1)), CInt(B1 + ((i - 1) * (B2 - B1)) / (n - 1)))

            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Function

    Private Function SpreadSize(Size1 As Single, Size2 As Single, i As Integer, n As Integer) As Single

        Try

            ' Uses the same linear formula as SpreadColors without its end cases. For example,
            ' from 6 to 28 with n = 3 and i = 2, the result is 17.
            Return Size1 + ((i - 1) * (Size2 - Size1) / (n - 1))

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return 0

        End Try

    End Function

    Private Function RandomColor() As Color

        Try

            ' Each channel is between 0 and 255 and alpha is fixed at 255, so the colour is always
            ' opaque.
            Return Color.FromArgb(255, CInt(Math.Ceiling(Rnd() * 255)), CInt(Math.Ceiling(Rnd() * 255)), CInt(Math.Ceiling(Rnd() * 255)))

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Function

#End Region

End Class
