' Wraps one row of the builder dataset's categories table as an object tied to a feature, its
' block and its builder, and can turn the category's file into geometry in an Eyeshot model. The
' properties mirror the row's columns: Load copies the row into them and UpdateRow writes them
' back, so edits reach the table only through UpdateRow or Save. The constructors that take only a
' feature create, fill and add a new row, while the DataRow constructor wraps an existing row. Add
' reads elevation points from the category's file, shifts and scales them by the builder's origin
' and vertical scale, and triangulates a surface mesh on the category's layer. Text comparison
' makes every string equality here case-insensitive, including the extension tests and
' FindByCategory.
Option Compare Text

Imports System.Data
Imports System.Drawing

Imports Utilities
Imports MBuilderUtilities.mBuilder

Public Class mCategory
    Property FeatureId As Guid
    Property CategoryId As Guid
    Property Sequence As Integer
    Property Category As String
    Property Description As String
    Property v As String
    Property v1 As Double
    Property v2 As Double
    Property Filename As String
    Property FeatureColor As Color
    Property FeatureMaterial As String
    Property FeatureLineType As String
    Property FeatureLineWeight As Single
    Property LayerName As String
    Property Count As Integer
    Property Active As Boolean
    Property Visible As Boolean
    ''' <summary>
    ''' These three links are set by every constructor except the parameterless one: MBlock comes
    ''' from MFeature.MBlock and MBuilder from MBlock.MBuilder.
    ''' </summary>
    Public MBuilder As mBuilder
    Public MBlock As mBlock
    Public MFeature As mFeature
    ''' <summary>
    ''' This is the table row this object reads and writes. After the parameterless constructor it
    ''' is Nothing, so UpdateRow, Copy and Delete would land in their Catch blocks.
    ''' </summary>
    Public DataRow As DataRow
    Public Mesh As devDept.Eyeshot.Entities.Mesh

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The defaults for a new category are Sequence 0, a fresh CategoryId, the name "New Category",
    ''' and Active and Visible set to True. UpdateRow fills the detached row before Rows.Add, so the
    ''' table receives complete values.
    ''' </summary>
    Public Sub New(ByVal MFeature As mFeature)

        Try
            Me.MFeature = MFeature
            MBlock = Me.MFeature.MBlock
            MBuilder = MBlock.MBuilder

            FeatureId = MFeature.FeatureId
            Sequence = 0
            CategoryId = Guid.NewGuid
            Category = "New Category"
            Active = True
            Visible = True

            DataRow = MBuilder.MBuilderDataSet.MCategoriesTab.NewRow
            UpdateRow()
            MBuilder.MBuilderDataSet.MCategoriesTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Sequence arrives as text and CInt converts it, so "12" becomes 12. Text that is not numeric
    ''' throws before the row is created, and the Catch shows the exception with no row added.
    ''' </summary>
    Public Sub New(ByVal MFeature As mFeature, ByVal Category As String, ByVal Sequence As String, ByVal Filename As String)
        Try
            Me.MFeature = MFeature
            MBlock = Me.MFeature.MBlock
            MBuilder = MBlock.MBuilder

            FeatureId = MFeature.FeatureId
            Me.Sequence = CInt(Sequence)
            CategoryId = Guid.NewGuid
            Me.Category = Category
            Me.Filename = Filename
            Active = True
            Visible = True

            DataRow = MBuilder.MBuilderDataSet.MCategoriesTab.NewRow
            UpdateRow()
            MBuilder.MBuilderDataSet.MCategoriesTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' This wraps a row already in the table and does not add it again. The Sequence of 0 is
    ''' overwritten by Load.
    ''' </summary>
    Public Sub New(ByVal MFeature As mFeature, ByVal DataRow As DataRow)
        Try
            Sequence = 0
            Me.MFeature = MFeature
            MBlock = Me.MFeature.MBlock
            MBuilder = MBlock.MBuilder
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' The second argument of each nz call gives the default for its column: Guid.Empty, -999 for
    ''' numbers, "" for text and False for the flags.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            FeatureId = nz(DataRow("FeatureId"), Guid.Empty)
            CategoryId = nz(DataRow("CategoryId"), Guid.Empty)
            Sequence = nz(DataRow("Sequence"), -999)
            Category = nz(DataRow("Category"), "")
            Description = nz(DataRow("Description"), "")
            v = nz(DataRow("v"), "")
            v1 = nz(DataRow("v1"), -999)
            v2 = nz(DataRow("v2"), -999)
            Filename = nz(DataRow("Filename"), "")
            ' The colour is stored as an ARGB integer, so a stored -16777216 comes back as opaque
            ' black, matching Color.Black.ToArgb in UpdateRow.
            FeatureColor = Color.FromArgb(nz(DataRow("FeatureColor"), 0))
            FeatureMaterial = nz(DataRow("FeatureMaterial"), "")
            FeatureLineType = nz(DataRow("FeatureLineType"), "")
            FeatureLineWeight = nz(DataRow("FeatureLineWeight"), -999)
            LayerName = nz(DataRow("LayerName"), "")
            Count = nz(DataRow("Count"), -999)
            Active = nz(DataRow("Active"), False)
            Visible = nz(DataRow("Visible"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' This is the inverse of Load. The colour is written as ToArgb, and Active and Visible are
    ''' written directly.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("FeatureId") = nulv(FeatureId, Guid.Empty)
            DataRow("CategoryId") = nulv(CategoryId, Guid.Empty)
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("Category") = nulv(Category, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("v") = nulv(v, "")
            DataRow("v1") = nulv(v1, -999)
            DataRow("v2") = nulv(v2, -999)
            DataRow("Filename") = nulv(Filename, "")
            DataRow("FeatureColor") = FeatureColor.ToArgb
            DataRow("FeatureMaterial") = nulv(FeatureMaterial, "")
            DataRow("FeatureLineType") = nulv(FeatureLineType, "")
            DataRow("FeatureLineWeight") = nulv(FeatureLineWeight, -999)
            DataRow("LayerName") = nulv(LayerName, "")
            DataRow("Count") = nulv(Count, -999)
            DataRow("Active") = (Active)
            DataRow("Visible") = (Visible)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' The first constructor creates and adds a new row. That row is then overwritten with all of
    ''' this row's values, including this CategoryId. A fresh Guid and the " Copy" suffix are
    ''' written back, so "Roads" becomes "Roads Copy" and the ids stay distinct. On failure the
    ''' function returns Nothing.
    ''' </summary>
    Public Function Copy() As mCategory
        Dim SQLStr As String = ""

        Try

            Copy = New mCategory(Me.MFeature)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.Load(Copy.DataRow)
            Copy.CategoryId = Guid.NewGuid
            Copy.Category = Category & " Copy"
            Copy.UpdateRow()

            Return Copy

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' DataRow.Delete only marks a saved row for deletion until the dataset is saved. A row that
    ''' was added and never accepted is removed at once.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' UpdateRow must run first so the dataset save sees the current property values. There is no
    ''' Try here, so exceptions reach the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        MBuilder.MBuilderDataSet.Save(Nothing)
    End Sub

    ''' <summary>
    ''' Only the four style properties are copied. The row is unchanged until UpdateRow or Save.
    ''' </summary>
    Public Sub CopyStyles(ByVal C As mCategory)
        Try

            FeatureColor = C.FeatureColor
            FeatureMaterial = C.FeatureMaterial
            FeatureLineType = C.FeatureLineType
            FeatureLineWeight = C.FeatureLineWeight

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub CopyStyles(ByVal F As mFeature)
        Try

            FeatureColor = F.FeatureColor
            FeatureMaterial = F.FeatureMaterial
            FeatureLineType = F.FeatureLineType
            FeatureLineWeight = F.FeatureLineWeight

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' This reads a leading number from Category. For "12 Roads" the first space is at 3, so Seq is
    ''' "12" and Sequence becomes 12. "Roads" has no space and "12345 X" has a five-character
    ''' prefix, so both leave Sequence unchanged. Errors are ignored, and the row is not updated.
    ''' </summary>
    Public Sub UpdateSequence()
        Try


            Dim S As String = Trim(Category)
            Dim Seq As String

            Dim index As Integer = InStr(S, " ")
            If index > 0 Then

                Seq = Mid(S, 1, index - 1)
                If Seq.Length < 5 Then
                    If IsNumeric(Seq) Then
                        Sequence = CInt(Val(Seq))
                    End If
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' These return predicates for use with List.Find and similar calls. Under Option Compare Text,
    ''' FindByCategory("roads") also matches "Roads".
    ''' </summary>
    Shared Function FindByCategoryId(ByVal CategoryId As Guid) As Predicate(Of mCategory)
        Return Function(MCategory2 As mCategory) CategoryId = MCategory2.CategoryId

    End Function

    Shared Function FindByCategory(ByVal Category As String) As Predicate(Of mCategory)
        Return Function(MCategory2 As mCategory) Category = MCategory2.Category

    End Function

    Public Sub Add(ByVal Model As devDept.Eyeshot.Model)
        Dim Layer As String
        Dim Color As Color
        Dim LineType As String
        Dim MaterialString As String
        Dim Material As mMaterial = Nothing
        Dim Mat As devDept.Graphics.Material = Nothing
        Dim msg As String = ""
        Dim fName As String
        Dim ext As String

        Try

            ' The layer is LayerName, with the feature name and category joined by "_" passed to
            ' nz as the alternative. The layer is added with the category's Visible flag.
            Layer = nz(LayerName, MFeature.Feature & "_" & Category)
            AddLayer(Model, Layer, Visible)
            Color = FeatureColor
            LineType = nz(FeatureLineType, "SOLID")
            MaterialString = nz(FeatureMaterial, "")

            fName = FindName(Filename)
            ext = FindExtension(Filename)

            ' These extension tests ignore case, so "asc" or "TIF" also match. Any other extension
            ' adds the layer but no geometry.
            If ext = "Asc" Then

                Dim imp As New mImportAsc(Filename, MBuilder.xMin, MBuilder.yMin, MBuilder.xMax, MBuilder.yMax, MFeature.Clip)
                If imp.Count > 0 Then

                    Dim points As New List(Of devDept.Geometry.Point4D)

                    points = imp.PointList
                    ' Each point is moved into the builder's local frame and its height is scaled.
                    ' With X0 = 1000 and VertScale = 2, a point at X 1250, Z 10 becomes X 250, Z
                    ' 20.
                    For Each pt In points
                        pt.X -= MBuilder.X0
                        pt.Y -= MBuilder.Y0
                        pt.Z *= MBuilder.VertScale
                    Next



                    ' Only Surface features produce a mesh. For other feature types the points are
                    ' read and transformed, but nothing is added to the model.
                    If MFeature.FeatureType = FeatureType.Surface Then
                        Dim mesh As devDept.Eyeshot.Entities.Mesh
                        mesh = devDept.Geometry.UtilityEx.Triangulate(points, 1)
                        mesh.NormalAveragingMode = 0
                        Model.Entities.Add(mesh, Layer, Color)
                    End If
                    points = Nothing
                End If

            ElseIf ext = "tif" Or ext = "tiff" Or ext = "GeoTif" Or ext = "GeoTiff" Then

                ' The GeoTIFF import receives the same builder extent and feature clip as the ASC
                ' import. The points then go through the same shift, scale and Surface-only
                ' triangulation.
                Dim imp As New mImportGeoTiff(Filename, MBuilder.xMin, MBuilder.yMin, MBuilder.xMax, MBuilder.yMax, MFeature.Clip, 5.0, 100.0, 1.0)
                If imp.Count > 0 Then

                    Dim points As New List(Of devDept.Geometry.Point4D)

                    points = imp.PointList
                    For Each pt In points
                        pt.X -= MBuilder.X0
                        pt.Y -= MBuilder.Y0
                        pt.Z *= MBuilder.VertScale
                    Next

                    If MFeature.FeatureType = FeatureType.Surface Then
                        Dim mesh As devDept.Eyeshot.Entities.Mesh
                        mesh = devDept.Geometry.UtilityEx.Triangulate(points, 3)
                        mesh.NormalAveragingMode = 0
                        Model.Entities.Add(mesh, Layer, Color)
                    End If

                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


End Class
