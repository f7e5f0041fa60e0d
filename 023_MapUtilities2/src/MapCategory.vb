' Each instance mirrors one row of the map's categories table. Load copies the row's columns into
' properties, and UpdateRow writes them back, so property edits reach the table only after
' UpdateRow or Save. One constructor creates and appends a new row, and the other wraps an
' existing one. Colors are kept in the row as ARGB integers and rebuilt with Color.FromArgb. Every
' method that catches an exception shows it in a message box and carries on instead of rethrowing,
' and Option Compare Text makes string equality here ignore case.
Option Compare Text

Imports Utilities
Imports DBUtilities
Imports System.Data.DataTableExtensions

Public Class MapCategory
    Public Map As Map
    Public MapLayer As MapLayer
    Public MapGroup As MapGroup
    Public Property LayerId As Guid
    Public Property CategoryId As Guid
    Public Property Sequence As Integer
    Public Property Category As String
    Public Property Description As String
    Public Property v As String
    Public Property v1 As Double
    Public Property v2 As Double
    Public Property MinScale As Integer
    Public Property MaxScale As Integer
    Public Property Marker As String

    'properties
    Public Property PointColor As Color
    Public Property PointSize As Single

    Public Property LineColor As Color
    Public Property LineWidth As Single

    Public Property FillColor As Color
    Public Property EnableOutline As Boolean
    Public Property OutlineColor As Color
    Public Property OutlineWidth As Single

    Public Property Count As Integer
    Public Property Active As Boolean
    Public Property Visible As Boolean

    ''' <summary>
    ''' Returns a predicate for Find-style list searches; because of Option Compare Text, "roads"
    ''' matches a category named "Roads".
    ''' </summary>
    Public Shared Function FindByCategory(Category As String) As Predicate(Of MapCategory)
        Return Function(MapCategory2 As MapCategory) Category = MapCategory2.Category
    End Function

    ''' <summary>
    ''' Matches a half-open range: with v1 = 10 and v2 = 20, a value of 10 matches but 20 does not,
    ''' so two ranges that share a bound never both match the same value.
    ''' </summary>
    Public Shared Function FindByInterval(Value As Double) As Predicate(Of MapCategory)
        Return Function(MapCategory2 As MapCategory) Value >= MapCategory2.v1 And Value < MapCategory2.v2
    End Function


    ''' <summary>
    ''' Creates a brand-new category for the layer, with a fresh CategoryId and the name "New
    ''' Category".
    ''' </summary>
    Public Sub New(MapLayer As MapLayer)
        Try
            Me.MapLayer = MapLayer
            Me.Map = Me.MapLayer.Map
            DataRow = Map.MapDataSet.MapCategoriesDataTab.NewRow
            LayerId = Me.MapLayer.LayerId
            CategoryId = Guid.NewGuid
            Category = "New Category"
            ' The row is filled before Rows.Add, so it enters the table already holding the
            ' property values.
            UpdateRow()
            Me.Map.MapDataSet.MapCategoriesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps a row already in the table; here the map is reached through the layer's group.
    ''' </summary>
    Public Sub New(MapLayer As MapLayer, DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            Me.MapLayer = MapLayer
            Me.MapGroup = Me.MapLayer.MapGroup
            Me.Map = Me.MapGroup.Map
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(DataRow As DataRow)
        Try
            'Data
            LayerId = nz(DataRow("LayerId"), Guid.Empty)
            CategoryId = nz(DataRow("CategoryId"), Guid.Empty)
            ' -999 is the second argument given to nz for most numeric columns, and UpdateRow
            ' gives the same value to nulv.
            Sequence = nz(DataRow("Sequence"), -999)
            Category = nz(DataRow("Category"), "")
            Description = nz(DataRow("Description"), "")
            v = nz(DataRow("v"), "")
            v1 = nz(DataRow("v1"), -999)
            v2 = nz(DataRow("v2"), -999)
            MinScale = nz(DataRow("MinScale"), -999)
            MaxScale = nz(DataRow("MaxScale"), -999)
            Marker = nz(DataRow("Marker"), "Circle")

            ' The color columns hold ARGB integers, as written by UpdateRow; Color.Red.ToArgb is
            ' the second argument given to nz for each of them.
            PointColor = Color.FromArgb(nz(DataRow("PointColor"), Color.Red.ToArgb))
            PointSize = nz(DataRow("PointSize"), 9)
            LineColor = Color.FromArgb((nz(DataRow("LineColor"), Color.Red.ToArgb)))
            LineWidth = nz(DataRow("LineWidth"), 2)
            FillColor = Color.FromArgb((nz(DataRow("FillColor"), Color.Red.ToArgb)))
            EnableOutline = nz(DataRow("EnableOutline"), False)
            OutlineColor = Color.FromArgb((nz(DataRow("OutlineColor"), Color.Red.ToArgb)))
            OutlineWidth = nz(DataRow("OutlineWidth"), 2)

            Count = nz(DataRow("Count"), -999)
            Active = nz(DataRow("Active"), False)
            Visible = nz(DataRow("Visible"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            'Data
            DataRow("LayerId") = nulv(LayerId, Guid.Empty)
            DataRow("CategoryId") = nulv(CategoryId, Guid.Empty)
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("Category") = nulv(Category, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("v") = nulv(v, "")
            DataRow("v1") = nulv(v1, -999)
            DataRow("v2") = nulv(v2, -999)
            DataRow("MinScale") = nulv(MinScale, -999)
            DataRow("MaxScale") = nulv(MaxScale, -999)
            DataRow("Marker") = nulv(Marker, "")

            ' Colors are stored as ARGB integers so that Load can rebuild them with
            ' Color.FromArgb.
            DataRow("PointColor") = PointColor.ToArgb
            DataRow("PointSize") = nulv(PointSize, -999)
            DataRow("LineColor") = LineColor.ToArgb
            DataRow("LineWidth") = nulv(LineWidth, -999)
            DataRow("FillColor") = FillColor.ToArgb
            DataRow("EnableOutline") = EnableOutline
            DataRow("OutlineColor") = OutlineColor.ToArgb
            DataRow("OutlineWidth") = nulv(OutlineWidth, -999)

            DataRow("Count") = nulv(Count, -999)
            DataRow("Active") = Active
            DataRow("Visible") = Visible

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The row this category reads from in Load and writes to in UpdateRow; Delete and Save also
    ''' act on it.
    ''' </summary>
    Public DataRow As DataRow

    Public Function Copy() As MapCategory
        Dim Method As String = ""
        Try
            ' The constructor already adds a new row to the table, and the source row's values
            ' then overwrite it. That also copies the source CategoryId, so a new Guid is assigned
            ' and written back by UpdateRow. A category named "Roads" yields a copy named "Roads
            ' Copy".
            Dim C As New MapCategory(Me.MapLayer)
            C.DataRow.ItemArray = Me.DataRow.ItemArray
            C.Load(C.DataRow)
            C.CategoryId = Guid.NewGuid
            C.Category = C.Category & " Copy"
            C.UpdateRow()
            Return C
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On any error the caller gets Nothing, after the message box.
            Return Nothing
        End Try
    End Function

    Public Sub Delete()
        Try
            ' DataRow.Delete marks the row as deleted in its table; this object's properties are
            ' left as they are.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save()
        ' Writes the current property values into the row first, so the dataset save sees them.
        UpdateRow()
        Map.MapDataSet.Save(Nothing)
    End Sub

    ''' <summary>
    ''' Copies colors and widths only; Marker and EnableOutline keep their values, and the row is
    ''' not changed until UpdateRow or Save runs.
    ''' </summary>
    Public Sub CopyStyles(C As MapCategory)
        Try
            PointColor = C.PointColor
            PointSize = C.PointSize
            LineColor = C.LineColor
            LineWidth = C.LineWidth
            FillColor = C.FillColor
            OutlineColor = C.OutlineColor
            OutlineWidth = C.OutlineWidth
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
