' Keeps one GIS schema and its display categories in step with a row of
' GISDataSet.GISSchemasDataTab. Load copies the row into the properties and builds the categories,
' UpdateRow writes the properties back, and Save does that before saving the whole dataset.
' Categories can be rebuilt from a GISDefinition's table, either one per distinct value of its
' category column or as numeric ranges of equal width or roughly equal row count. Styling methods
' then set colours and sizes across the categories in Sequence order, with the first and last
' categories as anchors. Option Compare Text makes every string comparison here case-insensitive.
Option Compare Text

Imports DBUtilities
Imports Utilities
Imports ProjectionUtilities
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports System.ComponentModel
Imports LogUtilities.Logging

Public Class GISSchema

  Public _DBFormat As String
  Public _SchemaId As Guid
  Public _Schema As String
  Public _Description As String

  Public GISDataSet As GISDataSet
  ''' <summary>
  ''' The row this object mirrors; values move between it and the properties only through Load and
  ''' UpdateRow.
  ''' </summary>
  Public DataRow As DataRow

  ''' <summary>
  ''' Filled from child rows by Load; the two range methods empty it and build it again.
  ''' </summary>
  Public GISCategories As New List(Of GISCategory)

#Region " Properties "

  Public Property DBFormat As String
    Get
      Return _DBFormat
    End Get
    Set(value As String)
      _DBFormat = value
    End Set
  End Property

  Public Property SchemaId As Guid
    Get
      Return _SchemaId
    End Get
    Set(value As Guid)
      _SchemaId = value
    End Set
  End Property

  Public Property Schema As String
    Get
      Return _Schema
    End Get
    Set(value As String)
      _Schema = value
    End Set
  End Property

  Public Property Description As String
    Get
      Return _Description
    End Get
    Set(value As String)
      _Description = value
    End Set
  End Property

#End Region 'Properties

#Region " New, Load, Save "

  ''' <summary>
  ''' Creates a fresh schema row with a new GUID and the name "New Schema", and adds it to the
  ''' schemas table.
  ''' </summary>
  Public Sub New(ByVal GISDataSet As GISDataSet, ByVal DBFormat As String)
    Try
      Me.GISDataSet = GISDataSet
      Me.DBFormat = DBFormat
      DataRow = Me.GISDataSet.GISSchemasDataTab.NewRow
      SchemaId = Guid.NewGuid
      Schema = "New Schema"
      ' The row is filled before Rows.Add, so it joins the table already holding the new GUID and
      ' name.
      UpdateRow()
      Me.GISDataSet.GISSchemasDataTab.Rows.Add(DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub New(ByVal GISDataSet As GISDataSet, ByVal DataRow As System.Data.DataRow)
    Try
      Me.GISDataSet = GISDataSet
      Me.DataRow = DataRow
      Load(Me.DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub Load(ByVal DataRow As DataRow)
    Try
      DBFormat = Strings.nz(DataRow("DBFormat"), "")
      SchemaId = Strings.nz(DataRow("SchemaId"), Guid.Empty)
      Schema = Strings.nz(DataRow("Schema"), "")
      Description = Strings.nz(DataRow("Description"), "")

      ' Child rows come through the relation named GISCategories, so the row must belong to a
      ' DataSet that defines it; each child becomes a GISCategory owned by this schema.
      For Each CategoryDataRow As DataRow In DataRow.GetChildRows("GISCategories")
        GISCategories.Add(New GISCategory(Me, CategoryDataRow))
      Next
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub UpdateRow()
    Try
      DataRow("DBFormat") = nulv(DBFormat, "")
      DataRow("SchemaId") = nulv(SchemaId, Guid.Empty)
      DataRow("Schema") = nulv(Schema, "")
      DataRow("Description") = nulv(Description, "")
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Builds a new schema row through the first constructor, then overwrites that row's columns with
  ''' this row's values.
  ''' </summary>
  Public Function Copy() As GISSchema
    Dim Stat As String = ""
    Try
      Copy = New GISSchema(GISDataSet, Me.DBFormat)
      ' ItemArray copies column values only; the new object's properties keep the constructor's
      ' values, so Schema becomes "New Schema Copy", and the new SchemaId reaches the row only
      ' when UpdateRow runs, for example through Save.
      Copy.DataRow.ItemArray = Me.DataRow.ItemArray
      Copy.SchemaId = Guid.NewGuid
      Copy.Schema &= " Copy"
      Return Copy
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return Nothing
    End Try
  End Function

  Public Sub Delete()
    Try
      ' ADO.NET marks the row Deleted, or drops it at once if it was added and never accepted;
      ' categories are not touched here.
      DataRow.Delete()
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub Save()
    ' Property changes reach the row before the dataset is saved; category edits must already have
    ' gone through each category's own UpdateRow.
    UpdateRow()
    GISDataSet.Save()
  End Sub

#End Region 'New, Load, Save

  ''' <summary>
  ''' Counts the distinct values of the category column and makes sure each one has an active
  ''' category holding its row count. Values are compared as text, with nulls as "". For example,
  ''' rows A, B, a give the categories A and B with counts 2 and 1. Nothing is saved here.
  ''' </summary>
  Public Sub CreateIndividualCategories(ByVal GISDefinition As GISDefinition)
    Dim Cats(100) As String
    Dim i, j, k As Integer
    Dim CatCount(100) As Integer

    Try
      Dim MaxItems As Integer = GISDefinition.CategoryMaxItems
      k = GISDefinition.DTab.Columns.IndexOf(GISDefinition.CategoryColumn)
      If k < 0 Then
        MsgBox("Category Column Missing", MsgBoxStyle.Exclamation)
        Exit Sub
      End If
      For Each TmpDataRow As DataRow In GISDefinition.DTab.Rows
        For j = 0 To i - 1
          ' Linear search over the values found so far; a match bumps that value's count and jumps
          ' to NextRow, which skips adding it as new.
          If CStr(Strings.nz(TmpDataRow(k), "")) = Cats(j) Then
            CatCount(j) += 1
            GoTo NextRow
          End If
        Next
        ' Once CategoryMaxItems distinct values exist, the scan stops, so counts for rows after
        ' that point are lost; the arrays hold at most 101 values.
        If i >= GISDefinition.CategoryMaxItems Then
          MsgBox("Categoreis exeeds max.")
          Exit For
        End If
        Cats(i) = Strings.nz(TmpDataRow(k), "")
        CatCount(i) = 1
        i += 1
NextRow:
      Next

      ' set all inactive
      For Each GISCategory As GISCategory In GISCategories
        GISCategory.Active = False
      Next

      ' Categories whose value no longer appears stay in the list but remain inactive; existing
      ' matches keep their Sequence and only get a new count.
      For j = 0 To i - 1
        Dim GISCategory As GISCategory = GISCategories.Find(GISCategory.FindByCategory(Cats(j)))
        If IsNothing(GISCategory) Then
          GISCategory = New GISCategory(Me)
          GISCategory.Sequence = j + 1
          GISCategory.Category = Cats(j)
          GISCategory.Description = GISDefinition.CategoryColumn & " = " & GISCategory.Category
          GISCategories.Add(GISCategory)
        End If
        GISCategory.Count = CatCount(j)
        GISCategory.Active = True
      Next

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Splits the range from the column's minimum to its maximum into CategoryMaxItems bins of equal
  ''' width, ignoring nulls. It replaces all categories, carries the styles of the old first and
  ''' last categories over, and saves.
  ''' </summary>
  Public Sub GetCategoriesRangeEqualInterval(ByVal GISDefinition As GISDefinition)
    Dim Cats(100) As String
    Dim CatCount(100) As Integer
    Try
      Dim Category As Integer = GISDefinition.DTab.Columns.IndexOf(GISDefinition.CategoryColumn)
      If Category < 0 Then Exit Sub

      Dim v, Rng, vMin, vMax As Double

      ' Sentinels that any real value replaces; when every value is null they survive and make the
      ' range meaningless.
      vMin = 9000000000.0
      vMax = -9000000000.0
      For Each TmpDataRow As DataRow In GISDefinition.DTab.Rows
        If IsDBNull(TmpDataRow(Category)) Then Continue For
        v = CDbl(TmpDataRow(Category))
        If v > vMax Then vMax = v
        If v < vMin Then vMin = v
      Next
      Dim MaxItems As Integer = GISDefinition.CategoryMaxItems
      ' Bin width. For example, min 0, max 100 and 5 items give Rng 20.
      Rng = (vMax - vMin) / MaxItems
      Dim i As Integer
      ' Labels run "01" upward and fill MaxItems+1 entries, so CategoryMaxItems must not exceed
      ' 100.
      For i = 0 To MaxItems
        Cats(i) = Format((i + 1), "00")
      Next

      Dim n As Integer
      For Each TmpDataRow As DataRow In GISDefinition.DTab.Rows
        If IsDBNull(TmpDataRow(Category)) Then Continue For
        v = CDbl(TmpDataRow(Category))
        ' Without this nudge the maximum would map to index MaxItems, one past the last bin. With
        ' the example above, 100 becomes 99.999999 and lands in bin 4, while 45 lands in bin 2.
        If v = vMax Then v -= 0.000001
        n = Int((v - vMin) / Rng)
        CatCount(n) += 1
      Next

      ' save the first and last category, then delete all categories
      Dim Cat1 As GISCategory = Nothing
      Dim CatN As GISCategory = Nothing
      ' Captured before deletion so their styles can carry over to the new outer bins.
      GetFirstAndLast(Cat1, CatN)
      Dim GISCategory As GISCategory
      For Each GISCategory In GISCategories
        GISCategory.Delete()
      Next
      GISCategories.Clear()

      For i = 0 To MaxItems - 1
        GISCategory = New GISCategory(Me)
        GISCategory.Sequence = i + 1
        GISCategory.Category = Cats(i)
        ' Bin i covers i*Rng+vMin up to (i+1)*Rng+vMin; both bounds pass through VFixDbl with 3.
        GISCategory.v1 = VFixDbl(i * Rng + vMin, 3)
        GISCategory.v2 = VFixDbl((i + 1) * Rng + vMin, 3)
        GISCategory.Description = GISCategory.v1 & " <= " & GISDefinition.CategoryColumn & " < " & GISCategory.v2
        GISCategory.Count = CatCount(i)
        GISCategory.Active = True
        ' Styles are copied only when both ends were found, which needs at least two old
        ' categories, because GetFirstAndLast leaves Cn empty for a single one.
        If Not IsNothing(Cat1) And Not IsNothing(CatN) Then
          If i = 0 Then
            GISCategory.CopyStyles(Cat1)
          ElseIf i = MaxItems - 1 Then
            GISCategory.CopyStyles(CatN)
          End If
        End If
        GISCategories.Add(GISCategory)
      Next

      Save()

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Sorts the rows by the category column and cuts them into consecutive groups of about Rng rows
  ''' each, using the values where cuts fall as range bounds. It replaces all categories, carries
  ''' the outer styles over, and saves. Nulls are not skipped, and CDbl must accept every value.
  ''' </summary>
  Public Sub GetCategoriesRangeEqualCount(ByVal GISDefinition As GISDefinition)
    Try
      Dim Category As Integer = GISDefinition.DTab.Columns.IndexOf(GISDefinition.CategoryColumn)
      If Category < 0 Then Exit Sub

      Dim MaxItems As Integer = GISDefinition.CategoryMaxItems
      ' An empty filter returns every row; the sort expression orders them ascending by the
      ' category column.
      Dim TmpDataRows() As DataRow = GISDefinition.DTab.Select("", GISDefinition.CategoryColumn)

      ' The Double quotient is rounded to Integer, so 10 rows with 4 items give Rng 2, and that
      ' produces 5 groups rather than 4.
      Dim Rng As Integer = TmpDataRows.Length / MaxItems

      Dim i, n, v As Integer
      Dim vx As Double
      Dim TmpDataRow As DataRow
      Dim Breaks(100) As Double
      Dim Cats(100) As String
      Dim CatCount(100) As Integer

      n = 0
      ' The smallest value opens the first range; an empty table fails here and ends in the
      ' exception handler.
      TmpDataRow = TmpDataRows(0)
      vx = CDbl(TmpDataRow(Category))
      Breaks(n) = vx
      v = 0
      For i = 0 To TmpDataRows.Length - 1
        TmpDataRow = TmpDataRows(i)
        v += 1
        ' When the current group would exceed Rng rows, this row's value becomes the next break.
        ' The count of the finished group is stored under that break's index, and the new group
        ' starts at this row.
        If v > Rng Then
          vx = CDbl(TmpDataRows(i)(Category))
          n += 1
          Breaks(n) = vx
          CatCount(n) = v - 1
          v = 1
        End If
      Next
      ' The largest value closes the last range, which holds the rows left over since the last
      ' break.
      n += 1
      TmpDataRow = TmpDataRows(TmpDataRows.Length - 1)
      vx = CDbl(TmpDataRow(Category))
      Breaks(n) = vx
      CatCount(n) = v

      For i = 0 To n
        Cats(i) = Format(i, "00")
      Next

      ' save the first and last category, then delete all categories
      Dim Cat1 As GISCategory = Nothing
      Dim CatN As GISCategory = Nothing
      GetFirstAndLast(Cat1, CatN)
      For Each GISCategory As GISCategory In GISCategories
        GISCategory.Delete()
      Next
      GISCategories.Clear()

      ' Range i runs from Breaks(i-1) to Breaks(i). For example, values 1 to 6 with 3 items give
      ' Rng 2, breaks 1, 3, 5, 6, and three ranges of 2 rows each.
      For i = 1 To n
        Dim GISCategory As New GISCategory(Me)
        GISCategory.Sequence = i
        GISCategory.Category = Cats(i)
        GISCategory.v1 = VFixDbl(Breaks(i - 1), 3)
        GISCategory.v2 = VFixDbl(Breaks(i), 3)
        GISCategory.Description = GISCategory.v1 & " <= " & GISDefinition.CategoryColumn & " < " & GISCategory.v2
        GISCategory.Count = CatCount(i)
        GISCategory.Active = True
        If Not IsNothing(Cat1) And Not IsNothing(CatN) Then
          If i = 1 Then
            GISCategory.CopyStyles(Cat1)
          ElseIf i = n Then
            GISCategory.CopyStyles(CatN)
          End If
        End If
        GISCategories.Add(GISCategory)
      Next

      Save()

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Interpolates every style between the first and last categories in Sequence order, rewrites
  ''' each inner category's row, then saves the dataset. With fewer than three categories it only
  ''' saves.
  ''' </summary>
  Public Sub SpreadColors()
    Try
      Dim C1 As GISCategory = Nothing
      Dim Cn As GISCategory = Nothing
      GetFirstAndLast(C1, Cn)

      Dim i As Integer = 0
      Dim n As Integer = GISCategories.Count
      For Each GISCategory As GISCategory In GISCategories.OrderBy(Function(C) C.Sequence)
        i += 1
        ' The anchors keep their own styles, so the ramp starts and ends exactly on them.
        If i = 1 Or i = n Then
          ' don't touch the first or last
        Else
          GISCategory.PointColor = SpreadColors(C1.PointColor, Cn.PointColor, i, n)
          GISCategory.PointSize = SpreadSize(C1.PointSize, Cn.PointSize, i, n)

          GISCategory.LineColor = SpreadColors(C1.LineColor, Cn.LineColor, i, n)
          GISCategory.LineWidth = SpreadSize(C1.LineWidth, Cn.LineWidth, i, n)

          GISCategory.FillColor = SpreadColors(C1.FillColor, Cn.FillColor, i, n)
          GISCategory.OutlineColor = SpreadColors(C1.OutlineColor, Cn.OutlineColor, i, n)
          GISCategory.OutlineWidth = SpreadSize(C1.OutlineWidth, Cn.OutlineWidth, i, n)

          GISCategory.UpdateRow()
        End If
      Next
      GISDataSet.Save()
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Resets styles for a ramp from white at size 6 to black at size 28, which SpreadColors can then
  ''' fill in. Inner categories get white and -999 sizes; a single category gets only the first
  ''' branch.
  ''' </summary>
  Public Sub ClearColors()
    Try
      Dim i As Integer = 0
      Dim n As Integer = GISCategories.Count
      For Each GISCategory As GISCategory In GISCategories.OrderBy(Function(C) C.Sequence)
        i += 1
        If i = 1 Then
          GISCategory.PointColor = Color.White
          GISCategory.PointSize = 6
          GISCategory.LineColor = Color.Black
          GISCategory.LineWidth = 2
          GISCategory.FillColor = Color.White
          GISCategory.OutlineColor = Color.Black
          GISCategory.OutlineWidth = 2
          GISCategory.UpdateRow()
        ElseIf i = n Then
          GISCategory.PointColor = Color.Black
          GISCategory.PointSize = 28
          GISCategory.LineColor = Color.Black
          GISCategory.LineWidth = 4
          GISCategory.FillColor = Color.Black
          GISCategory.OutlineColor = Color.White
          GISCategory.OutlineWidth = 4
          GISCategory.UpdateRow()
        Else
          GISCategory.PointColor = Color.White
          GISCategory.PointSize = -999
          GISCategory.LineColor = Color.White
          GISCategory.LineWidth = -999
          GISCategory.FillColor = Color.White
          GISCategory.OutlineColor = Color.White
          GISCategory.OutlineWidth = -999
          GISCategory.UpdateRow()
        End If
      Next
      GISDataSet.Save()
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Gives each category independent random opaque colours and -999 sizes, writes each row, then
  ''' saves the dataset.
  ''' </summary>
  Public Sub IndividualColors()
    Try
      For Each GISCategory As GISCategory In GISCategories.OrderBy(Function(C) C.Sequence)
        GISCategory.PointColor = RandomColor()
        GISCategory.PointSize = -999
        GISCategory.LineColor = RandomColor()
        GISCategory.LineWidth = -999
        GISCategory.FillColor = RandomColor()
        GISCategory.OutlineColor = RandomColor()
        GISCategory.OutlineWidth = -999
        GISCategory.UpdateRow()
      Next
      GISDataSet.Save()
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Returns the lowest and highest category by Sequence through the ByRef arguments. With a single
  ''' category only C1 is set, and with none both stay as passed.
  ''' </summary>
  Private Sub GetFirstAndLast(ByRef C1 As GISCategory, ByRef Cn As GISCategory)
    Try
      Dim i As Integer = 0
      Dim n As Integer = GISCategories.Count
      For Each GISCategory As GISCategory In GISCategories.OrderBy(Function(C) C.Sequence)
        i += 1
        If i = 1 Then
          C1 = GISCategory
        ElseIf i = n Then
          Cn = GISCategory
        End If
      Next
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Blends each ARGB channel linearly from Color1 at position 1 to Color2 at position n. For n
  ''' below 2 it returns the default Color value.
  ''' </summary>
  Private Function SpreadColors(ByVal Color1 As Color, ByVal Color2 As Color, ByVal i As Integer, ByVal n As Integer) As Color
    Try
      If n < 2 Then
      ElseIf i = 1 Then
        SpreadColors = Color1
      ElseIf i = n Then
        SpreadColors = Color2
      Else
        Dim c1a, c1r, c1g, c1b As Integer
        Dim c2a, c2r, c2g, c2b As Integer
        c1a = Color1.A : c1r = Color1.R : c1g = Color1.G : c1b = Color1.B
        c2a = Color2.A : c2r = Color2.R : c2g = Color2.G : c2b = Color2.B
        ' The Double results round to Integer channels. For example, red from 0 to 255 at i=2, n=3
        ' gives 127.5, which rounds to 128.
        SpreadColors = Color.FromArgb(c1a + (((i - 1) * (c2a - c1a)) / (n - 1)),
                                      c1r + (((i - 1) * (c2r - c1r)) / (n - 1)),
                                      c1g + (((i - 1) * (c2g - c1g)) / (n - 1)),
                                      c1b + (((i - 1) * (c2b - c1b)) / (n - 1)))
      End If
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Function

  Private Function SpreadSize(ByVal Size1 As Single, ByVal Size2 As Single, ByVal i As Integer, ByVal n As Integer) As Single
    Try
      ' Same linear blend for sizes. For example, 6 to 28 at i=3, n=5 gives 6 + 2*22/4 = 17.
      Return (Size1) + (((i - 1) * (Size2 - Size1)) / (n - 1))
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
      Return 0
    End Try
  End Function

  Private Function RandomColor() As Color
    Try
      ' Rnd lies in [0,1), so each channel is 0 only when Rnd returns exactly 0, and otherwise 1
      ' to 255; alpha stays fully opaque.
      RandomColor = Color.FromArgb(255, Math.Ceiling(Rnd() * 255), Math.Ceiling(Rnd() * 255), Math.Ceiling(Rnd() * 255))
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Function

  ''' <summary>
  ''' Rounds to fewer decimals as magnitude grows: 0.012345 becomes 0.012, 3.14159 becomes 3.1, and
  ''' values from 10 upward lose their decimals. Negatives and values of 1E10 or more are returned
  ''' unchanged.
  ''' </summary>
  Private Function NRnd(ByVal v As Double) As Double
    If v < 0.0 Then
      Return v
    ElseIf v < 0.00001 Then
      Return Math.Round(v, 7)
    ElseIf v < 0.0001 Then
      Return Math.Round(v, 6)
    ElseIf v < 0.001 Then
      Return Math.Round(v, 5)
    ElseIf v < 0.01 Then
      Return Math.Round(v, 4)
    ElseIf v < 0.1 Then
      Return Math.Round(v, 3)
    ElseIf v < 1.0 Then
      Return Math.Round(v, 2)
    ElseIf v < 10.0 Then
      Return Math.Round(v, 1)
    ElseIf v < 100.0 Then
      Return Math.Round(v, 0)
    ElseIf v < 1000.0 Then
      Return Math.Round(v, 0)
    ElseIf v < 10000.0 Then
      Return Math.Round(v, 0)
    ElseIf v < 100000.0 Then
      Return Math.Round(v, 0)
    ElseIf v < 1000000.0 Then
      Return Math.Round(v, 0)
    ElseIf v < 10000000.0 Then
      Return Math.Round(v, 0)
    ElseIf v < 100000000.0 Then
      Return Math.Round(v, 0)
    ElseIf v < 1000000000.0 Then
      Return Math.Round(v, 0)
    ElseIf v < 10000000000.0 Then
      Return Math.Round(v, 0)
    Else
      Return v
    End If
  End Function

End Class
