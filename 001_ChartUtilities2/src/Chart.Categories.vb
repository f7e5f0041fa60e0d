' Chart categories are kept as objects that mirror rows of the chart dataset's categories table:
' Load copies a row's fields into properties, and UpdateRow writes the properties back into the
' same DataRow, so edits reach the table only after UpdateRow or Save runs. ChartPointListList
' groups point lists under a break value. ChartShapeReference mirrors one reference row in the
' same load and write-back way. Option Compare Text makes the string equality tests in the Find
' predicates case-insensitive.
Option Compare Text
Imports System.Drawing
Imports System.Windows.Forms
imports MetaDataUtilities2.Functions
imports utilities
imports CollectionUtilities
''' <summary>
''' One category of a ChartSeries. The public DataRow is the backing record that both Load and
''' UpdateRow work against.
''' </summary>
Public Class ChartCategory
    Property SeriesId As Guid
    Property CategoryId As Guid
    Property Sequence As Integer
    Property Category As String
    Property Description As String
    Property v As String
    Property v1 As Double
    Property v2 As Double
    Property Marker As String
    Property PointColor As Color
    Property PointSize As Single
    Property LineColor As Color
    Property LineWidth As Single
    Property FillColor As Color
    Property EnableOutline As Boolean
    Property OutlineColor As Color
    Property OutlineWidth As Single
    Property Count As Integer
    Property Visible As Boolean
    Property Active As Boolean

    Public DataRow As DataRow
    Public Chart As Chart
    Public ChartArea As ChartArea
    Public ChartSeries As ChartSeries

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Builds a brand-new category. DataRow must be assigned before UpdateRow, which writes into
    ''' Me.DataRow, and the row is added to the table only after it is filled. Any failure is shown
    ''' in a message box and leaves the object partly set up.
    ''' </summary>
    Public Sub New(ChartSeries As ChartSeries)
        Try
            Me.ChartSeries = ChartSeries
            Me.Chart = Me.ChartSeries.Chart
            Me.DataRow = Me.Chart.ChartDataSet.ChartCategoriesDataTab.NewRow
            Me.SeriesId = Me.ChartSeries.SeriesId
            Me.CategoryId = Guid.NewGuid
            Me.Category = "New Category"
            UpdateRow()
            Me.Chart.ChartDataSet.ChartCategoriesDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps an existing row. It keeps a reference to that row, so later UpdateRow calls write into
    ''' it in place.
    ''' </summary>
    Public Sub New(ChartSeries As ChartSeries, DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            Me.ChartSeries = ChartSeries
            Me.Chart = Me.ChartSeries.Chart
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Colours are stored as ARGB integers and rebuilt with Color.FromArgb. If a column is missing,
    ''' the exception is shown, and properties read before the failure keep their new values.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            Me.SeriesId = nz(DataRow!SeriesId, System.Guid.Empty)
            Me.CategoryId = nz(DataRow!CategoryId, System.Guid.Empty)
            Me.Sequence = nz(DataRow!Sequence, -999)
            Me.Category = nz(DataRow!Category, "")
            Me.Description = nz(DataRow!Description, "")
            Me.v = nz(DataRow!v, "")
            Me.v1 = nz(DataRow!v1, -999)
            Me.v2 = nz(DataRow!v2, -999)
            Me.Marker = nz(DataRow!Marker, "Circle")
            Me.PointColor = Drawing.Color.FromArgb(nz(DataRow!PointColor, Drawing.Color.Red.ToArgb))
            Me.PointSize = nz(DataRow!PointSize, 9)
            Me.LineColor = Drawing.Color.FromArgb(nz(DataRow!LineColor, Drawing.Color.Red.ToArgb))
            Me.LineWidth = nz(DataRow!LineWidth, 2)
            Me.FillColor = Drawing.Color.FromArgb(nz(DataRow!FillColor, Drawing.Color.Red.ToArgb))
            Me.EnableOutline = nz(DataRow!EnableOutline, False)
            Me.OutlineColor = Drawing.Color.FromArgb(nz(DataRow!OutlineColor, Drawing.Color.Red.ToArgb))
            Me.OutlineWidth = nz(DataRow!OutlineWidth, 2)
            Me.Count = nz(DataRow!Count, -999)
            Me.Visible = nz(DataRow!Visible, False)
            Me.Active = nz(DataRow!Active, False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' This is the inverse of Load. Colours go back through ToArgb and booleans are written as is,
    ''' so a Load followed by UpdateRow round-trips the colours unchanged.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            Me.DataRow!SeriesId = nulv(Me.SeriesId, System.Guid.Empty)
            Me.DataRow!CategoryId = nulv(Me.CategoryId, System.Guid.Empty)
            Me.DataRow!Sequence = nulv(Me.Sequence, -999)
            Me.DataRow!Category = nulv(Me.Category, "")
            Me.DataRow!Description = nulv(Me.Description, "")
            Me.DataRow!v = nulv(Me.v, "")
            Me.DataRow!v1 = nulv(Me.v1, -999)
            Me.DataRow!v2 = nulv(Me.v2, -999)
            Me.DataRow!Marker = nulv(Me.Marker, "")
            Me.DataRow!PointColor = Me.PointColor.ToArgb
            Me.DataRow!PointSize = nulv(Me.PointSize, -999)
            Me.DataRow!LineColor = Me.LineColor.ToArgb
            Me.DataRow!LineWidth = nulv(Me.LineWidth, -999)
            Me.DataRow!FillColor = Me.FillColor.ToArgb
            Me.DataRow!EnableOutline = Me.EnableOutline
            Me.DataRow!OutlineColor = Me.OutlineColor.ToArgb
            Me.DataRow!OutlineWidth = nulv(Me.OutlineWidth, -999)
            Me.DataRow!Count = nulv(Me.Count, -999)
            Me.DataRow!Visible = Me.Visible
            Me.DataRow!Active = Me.Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The constructor has already added a fresh row to the table, and its values are then
    ''' overwritten with the source row's values. The properties are not reloaded from that copied
    ''' row, and the new CategoryId and name reach the row only when UpdateRow or Save runs. On
    ''' failure the function returns Nothing.
    ''' </summary>
    Public Function Copy() As ChartCategory
        Dim C As System.String = ""
        Try
            Copy = New ChartCategory(Me.ChartSeries)
            Copy.DataRow.ItemArray = Me.DataRow.ItemArray
            Copy.CategoryId = Guid.NewGuid
            Copy.Category = Copy.Category & " Copy"
        Catch ex As Exception
            MsgBox(ex.ToString)
            Copy = Nothing
        End Try
    End Function

    ''' <summary>
    ''' DataRow.Delete only marks the row as deleted, or drops it at once if it was never saved; the
    ''' object itself stays usable.
    ''' </summary>
    Public Sub Delete()

        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Save()
        ' UpdateRow must run first, or property edits would not be in the dataset when it saves.
        UpdateRow() : Me.Chart.ChartDataSet.Save(Nothing)
    End Sub

    ''' <summary>
    ''' Copies only the appearance settings. Identity, text and values stay as they are, and the row
    ''' is unchanged until UpdateRow.
    ''' </summary>
    Public Sub CopyStyles(C As ChartCategory)

        Try
            Me.PointColor = C.PointColor
            Me.PointSize = C.PointSize
            Me.LineColor = C.LineColor
            Me.LineWidth = C.LineWidth
            Me.FillColor = C.FillColor
            Me.OutlineColor = C.OutlineColor
            Me.OutlineWidth = C.OutlineWidth
            Me.EnableOutline = C.EnableOutline
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same set of appearance fields as the other overload, taken from the series instead.
    ''' </summary>
    Public Sub CopyStyles(S As ChartSeries)

        Try
            Me.PointColor = S.PointColor
            Me.PointSize = S.PointSize
            Me.LineColor = S.LineColor
            Me.LineWidth = S.LineWidth
            Me.FillColor = S.FillColor
            Me.OutlineColor = S.OutlineColor
            Me.OutlineWidth = S.OutlineWidth
            Me.EnableOutline = S.EnableOutline
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Takes a leading number from the category text as its sequence. For example, "12 Apples"
    ''' gives E = "12" and Sequence = 12. "12345 X" is too long and "Apples" has no space, so in
    ''' both cases Sequence is left unchanged. Errors are ignored silently.
    ''' </summary>
    Public Sub UpdateSequence()
        Dim J As Integer

        Dim C, E As String
        Try
            C = Trim(Me.Category)
            J = InStr(C, " ")

            If J > 0 Then
                E = Mid(C, 1, J - 1)
                ' Val returns a Double, and the implicit conversion to Integer rounds half to
                ' even, so "2.5 X" sets Sequence to 2.
                If E.Length < 5 AndAlso IsNumeric(E) Then Me.Sequence = Val(E)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List.Find and similar calls. Under Option Compare Text, "apples"
    ''' matches "Apples".
    ''' </summary>
    Public Shared Function FindByCategory(Category As String) As Predicate(Of ChartCategory)

        Return Function(ChartCategory2) Category = ChartCategory2.Category
    End Function
End Class

''' <summary>
''' Holds the point lists that share one break value.
''' </summary>
Public Class ChartPointListList
Public ChartPointLists As List(Of ChartPointList)
Public BreakValue As String
Public LegendText As String

Public DataTable As DataTable
Public Sub New()
    Me.ChartPointLists = New List(Of ChartPointList)
End Sub
Public Sub New(BreakValue As String)
    Me.ChartPointLists = New List(Of ChartPointList)
    Try
        Me.BreakValue = BreakValue
    Catch ex As Exception
        MsgBox(ex.ToString)
    End Try
End Sub


''' <summary>
''' Break values also match case-insensitively because of Option Compare Text.
''' </summary>
Public Shared Function FindByBreakValue(BreakValue As String) As Predicate(Of ChartPointListList)

    Return Function(ChartPointListList2) BreakValue = ChartPointListList2.BreakValue
End Function
End Class


Public Class ChartShapeReference
Property ChartId() As Guid
Property ChartShapeId() As Guid
Property ShapeId() As Guid
Property Active As Boolean
Public RRow As DataRow
Public Chart As Chart
Public Sub New()
End Sub
Public Sub New(RRow As DataRow)
    Try
        LoadReference(RRow)
    Catch ex As Exception
        MsgBox(ex.ToString)
    End Try
End Sub

''' <summary>
''' RRow is stored first so that UpdateReferenceRow writes back to the same row that was read.
''' </summary>
Public Sub LoadReference(RRow As DataRow)

    Try
        Me.RRow = RRow
        Me.ChartId = nz(RRow!ChartId, System.Guid.Empty)
        Me.ChartShapeId = nz(RRow!ChartShapeId, System.Guid.Empty)
        Me.ShapeId = nz(RRow!ShapeId, System.Guid.Empty)
        Me.Active = nz(RRow!Active, False)
    Catch ex As Exception
        MsgBox(ex.ToString)
    End Try
End Sub

''' <summary>
''' When the object was made with the parameterless constructor, RRow is Nothing, so this raises an
''' error that is caught and shown.
''' </summary>
Public Sub UpdateReferenceRow()

    Try
        Me.RRow!ChartId = nulv(Me.ChartId, System.Guid.Empty)
        Me.RRow!ChartShapeId = nulv(Me.ChartShapeId, System.Guid.Empty)
        Me.RRow!ShapeId = nulv(Me.ShapeId, System.Guid.Empty)
        Me.RRow!Active = Me.Active
    Catch ex As Exception
        MsgBox(ex.ToString)
    End Try
End Sub

End Class
