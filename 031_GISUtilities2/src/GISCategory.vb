' Wraps one row of the schema's categories table as a styled category with typed properties. Load
' copies the row's columns into the properties, and UpdateRow writes them back. Edits to the
' properties stay in memory until UpdateRow or Save runs. Copy, Delete and Save all work on the
' shared GISDataSet that the owning GISSchema points to. Option Compare Text makes string equality
' here case-insensitive.
Option Compare Text

Imports System.Drawing
Imports MetaDataUtilities2
Imports LogUtilities
Imports Utilities
Imports SystemUtilities2
Imports DbfFile

Public Class GISCategory
    Public Property SchemaId As Guid
    Public Property CategoryId As Guid
    Public Property Sequence As Integer
    Public Property Category As String
    Public Property Description As String
    Public Property v As String
    Public Property v1 As Double
    Public Property v2 As Double
    Public Property Symbol As String
    Public Property PointColor As Color
    Public Property PointSize As Single
    Public Property LineColor As Color
    Public Property LineWidth As Single
    Public Property FillColor As Color
    Public Property OutlineColor As Color
    Public Property OutlineWidth As Single
    Public Property Count As Integer
    Public Property Active As Boolean

    ''' <summary>
    ''' Owning schema, which supplies the SchemaId and the dataset whose categories table holds
    ''' DataRow.
    ''' </summary>
    Public GISSchema As GISSchema

    Public DataRow As DataRow

    ''' <summary>
    ''' Creates a brand-new category with a fresh CategoryId and the name "New Category". UpdateRow
    ''' fills the detached row before it is added, so the table never sees an empty row. Any
    ''' exception is swallowed.
    ''' </summary>
    Public Sub New(GISSchema As GISSchema)
        Try

            Me.GISSchema = GISSchema
            DataRow = Me.GISSchema.GISDataSet.GISCategoriesDataTab.NewRow

            SchemaId = GISSchema.SchemaId
            CategoryId = Guid.NewGuid
            Category = "New Category"
            UpdateRow()

            Me.GISSchema.GISDataSet.GISCategoriesDataTab.Rows.Add(DataRow)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Wraps an existing row rather than creating one, and fills the properties from it through
    ''' Load.
    ''' </summary>
    Public Sub New(GISSchema As GISSchema, DataRow As DataRow)
        Try
            Me.GISSchema = GISSchema
            Me.DataRow = DataRow

            Load(Me.DataRow)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub Load(DataRow As DataRow)
        Try
            Me.DataRow = DataRow

            ' Each column goes through nz with a fallback of the matching type, such as
            ' Guid.Empty, -999, an empty string or 9.
            SchemaId = nz(DataRow("SchemaId"), Guid.Empty)
            CategoryId = nz(DataRow("CategoryId"), Guid.Empty)
            Sequence = nz(DataRow("Sequence"), -999)
            Category = nz(DataRow("Category"), "")
            Description = nz(DataRow("Description"), "")

            v = nz(DataRow("v"), "")
            v1 = nz(DataRow("v1"), -999)
            v2 = nz(DataRow("v2"), -999)

            ' Colours are stored as ARGB integers. FromArgb here and ToArgb in UpdateRow
            ' round-trip them, with Color.Red.ToArgb as the fallback.
            PointColor = Color.FromArgb(nz(DataRow("PointColor"), Color.Red.ToArgb))
            PointSize = nz(DataRow("PointSize"), 9)
            LineColor = Color.FromArgb(nz(DataRow("LineColor"), Color.Red.ToArgb))
            LineWidth = nz(DataRow("LineWidth"), 2)
            FillColor = Color.FromArgb(nz(DataRow("FillColor"), Color.Red.ToArgb))
            OutlineColor = Color.FromArgb(nz(DataRow("OutlineColor"), Color.Red.ToArgb))
            OutlineWidth = nz(DataRow("OutlineWidth"), 2)

            Count = nz(DataRow("Count"), -999)
            Active = nz(DataRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes every property into DataRow. The DataRow field must already be set, which both
    ''' constructors and Load do.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("SchemaId") = nulv(SchemaId, Guid.Empty)
            DataRow("CategoryId") = nulv(CategoryId, Guid.Empty)
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("Category") = nulv(Category, "")
            DataRow("Description") = nulv(Description, "")

            DataRow("v") = nulv(v, "")
            DataRow("v1") = nulv(v1, -999)
            DataRow("v2") = nulv(v2, -999)

            DataRow("PointColor") = PointColor.ToArgb
            DataRow("PointSize") = nulv(PointSize, -999)
            DataRow("LineColor") = LineColor.ToArgb
            DataRow("LineWidth") = nulv(LineWidth, -999)
            DataRow("FillColor") = FillColor.ToArgb
            DataRow("OutlineColor") = OutlineColor.ToArgb
            DataRow("OutlineWidth") = nulv(OutlineWidth, -999)

            DataRow("Count") = nulv(Count, -999)
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function Copy() As GISCategory
        Dim Category As String = ""
        Try

            ' The constructor adds a new row to the table. Its ItemArray is then overwritten with
            ' this row's values and reloaded into the properties.
            Copy = New GISCategory(GISSchema)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.Load(Copy.DataRow)
            ' A new id is needed after Load, because the copied ItemArray carries the source's
            ' CategoryId. The name also gets a suffix, so "Roads" becomes "Roads Copy", before
            ' UpdateRow stores both in the new row.
            Copy.CategoryId = Guid.NewGuid

            Copy.Category = Copy.Category & " Copy"
            Copy.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies only the seven style properties from C; the name, values and ids are left alone. The
    ''' row is not touched until UpdateRow or Save is called.
    ''' </summary>
    Public Sub CopyStyles(C As GISCategory)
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

    Public Sub Delete()
        Try

            ' Acts on the ADO.NET row state. An added row is removed from the table, while a
            ' loaded row is marked Deleted until the dataset is saved.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save()
        ' Properties are written into the row first, so the dataset save includes the latest
        ' edits.
        UpdateRow()
        GISSchema.GISDataSet.Save(Nothing)
    End Sub

    ''' <summary>
    ''' Returns a predicate for List.Find and similar calls. Because of Option Compare Text, "roads"
    ''' matches a category named "Roads".
    ''' </summary>
    Public Shared Function FindByCategory(ByVal Category As String) As Predicate(Of GISCategory)
        Return Function(GISCategory2 As GISCategory) Category = GISCategory2.Category
    End Function

End Class
