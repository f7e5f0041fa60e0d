' Wraps the MBuilder dataset tables and an Eyeshot Model in in-memory classes. mFile mirrors a row
' of MFilesTab plus a reference row in MBuilderFilesTab. mAlignment holds a polyline of stationed
' vertices, and mContours draws elevation contours of a feature mesh. Column values are copied
' into fields by Load and written back by UpdateRow or Save, so edits reach the dataset only after
' one of those calls. mAlignment.Recalc must run before Section, because Section walks the
' segments that Recalc builds. Many methods catch exceptions and show them in a message box
' instead of passing them to the caller.
Option Compare Text
Option Strict Off
Imports System.Data

Imports System.Collections.Generic
Imports System.Drawing
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics

Imports Utilities.DataTableUtilities
Imports Utilities.DBUtilities
Imports Utilities.Geometry
Imports Utilities.Metadata
Imports Utilities.Shapefiles
Imports Utilities.Strings
Imports Utilities.Delimited

Imports Utilities.Points

''' <summary>
''' Holds the result of cutting an alignment through a surface: mAlignment.Section clears both lists
''' and refills them from MSurface.Mesh, so MSurface must be set before that call.
''' </summary>
Public Class mSurfaceSection
    Public MSurface As mSurface
    Public MVertices As List(Of mVertex)
    Public MSegments As List(Of mSegment)

    Public Sub New()
        MVertices = New List(Of mVertex)
        MSegments = New List(Of mSegment)
    End Sub
End Class

''' <summary>
''' Ties one MFilesTab row and one MBuilderFilesTab reference row to a drawable file. The fields
''' hold working values between Load and UpdateRow.
''' </summary>
Public Class mFile
    Inherits MBuilderFile

    ' Propertys

    Public _BlockId As Guid
    Public Property BlockId() As Guid
        Get
            Return _BlockId
        End Get
        Set(ByVal value As Guid)
            _BlockId = value
        End Set
    End Property

    Public _File As String
    Public Property File() As String
        Get
            Return _File
        End Get
        Set(ByVal value As String)
            _File = value
        End Set
    End Property

    Public _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public _FileName As String
    Public Property FileName() As String
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            _FileName = value
        End Set
    End Property

    Public _MergeIntoLayer As Boolean
    Public Property MergeIntoLayer() As Boolean
        Get
            Return _MergeIntoLayer
        End Get
        Set(ByVal value As Boolean)
            _MergeIntoLayer = value
        End Set
    End Property

    Public _LayerName As String
    Public Property LayerName() As String
        Get
            Return _LayerName
        End Get
        Set(ByVal value As String)
            _LayerName = value
        End Set
    End Property

    Public _Color As Color
    Public Property Color() As Color
        Get
            Return _Color
        End Get
        Set(ByVal value As Color)
            _Color = value
        End Set
    End Property

    Public _Opacity As Integer
    Public Property Opacity() As Integer
        Get
            Return _Opacity
        End Get
        Set(ByVal value As Integer)
            _Opacity = value
        End Set
    End Property

    Public _Visible As Boolean
    Public Property Visible() As Boolean
        Get
            Return _Visible
        End Get
        Set(ByVal value As Boolean)
            _Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Owning block; the row-creating constructors copy its BlockId and its MBuilder.
    ''' </summary>
    Public MBlock As mBlock

    ''' <summary>
    ''' Row in MFilesTab that Load reads and UpdateRow writes; RRow is the matching MBuilderFilesTab
    ''' row handled by UpdateReferenceRow.
    ''' </summary>
    Public DataRow As DataRow

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Creates a brand-new file record with a fresh FileId, sequence 0 and the name "New File", and
    ''' appends rows to both tables.
    ''' </summary>
    Public Sub New(MBlock As mBlock)

        Try

            Me.MBlock = MBlock
            MBuilder = MBlock.MBuilder

            BlockId = MBlock.BlockId
            Sequence = 0
            FileId = Guid.NewGuid
            File = "New File"

            ' NewRow gives detached rows; UpdateRow fills them before Rows.Add, so they enter the
            ' tables with values already set.
            DataRow = MBuilder.MBuilderDataSet.MFilesTab.NewRow
            RRow = MBuilder.MBuilderDataSet.MBuilderFilesTab.NewRow

            UpdateRow()

            MBuilder.MBuilderDataSet.MFilesTab.Rows.Add(DataRow)
            MBuilder.MBuilderDataSet.MBuilderFilesTab.Rows.Add(RRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub New(MBlock As mBlock, File As String, ByVal Sequence As String, Filename As String)

        Try

            Me.MBlock = MBlock
            MBuilder = MBlock.MBuilder

            BlockId = MBlock.BlockId
            Me.Sequence = Sequence
            FileId = Guid.NewGuid
            Me.File = File
            Me.FileName = Filename

            DataRow = MBuilder.MBuilderDataSet.MFilesTab.NewRow
            RRow = MBuilder.MBuilderDataSet.MBuilderFilesTab.NewRow

            UpdateRow()

            MBuilder.MBuilderDataSet.MFilesTab.Rows.Add(DataRow)
            MBuilder.MBuilderDataSet.MBuilderFilesTab.Rows.Add(RRow)


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Unlike the other constructors, this one creates and loads no DataRow, so DataRow stays
    ''' Nothing until Load supplies one; UpdateRow or Save before then ends in the message box.
    ''' </summary>
    Public Sub New(ByVal MBuilder As mBuilder, ByVal Sequence As String, ByVal File As String, ByVal Filename As String, ByVal LayerName As String, ByVal Color As Color, ByVal Opacity As Integer, ByVal Visible As Boolean)
        Try

            Me.MBuilder = MBuilder

            Me.Sequence = Sequence
            FileId = FileId
            Me.File = File
            Me.FileName = Filename
            Me.LayerName = LayerName
            Me.Color = Color
            Me.Opacity = Opacity
            Me.Visible = Visible

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds an existing record from a stored row instead of adding new rows.
    ''' </summary>
    Public Sub New(MBlock As mBlock, DataRow As DataRow)

        Try

            Me.MBlock = MBlock
            MBuilder = MBlock.MBuilder
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub Load(DataRow As DataRow)

        Try

            Me.DataRow = DataRow

            ' Each column is passed through nz with the value the class uses when nothing is
            ' stored, for example -999 for Sequence and True for Visible.
            BlockId = nz(DataRow("BlockId"), Guid.Empty)

            FileId = nz(DataRow("FileId"), Guid.Empty)
            Sequence = nz(DataRow("Sequence"), -999)

            File = nz(DataRow("File"), "")
            Description = nz(DataRow("Description"), "")
            FileName = nz(DataRow("Filename"), "")

            Visible = nz(DataRow("Visible"), True)
            Active = nz(DataRow("Active"), False)

            MergeIntoLayer = nz(DataRow("MergeIntoLayer"), False)
            LayerName = nz(DataRow("LayerName"), "")

            ' Color is stored as a 32-bit ARGB integer; a DBNull column becomes Color.Empty.
            If IsDBNull(DataRow("Color")) Then
                Color = Color.Empty
            Else

                Color = Color.FromArgb(DataRow("Color"))
            End If

            Opacity = nz(DataRow("Opacity"), 0)

            ' Child rows reached through the "MBuilderFiles" relation are handed one by one to
            ' LoadReference.
            For Each MBuilderFilesRow As DataRow In DataRow.GetChildRows("MBuilderFiles")
                LoadReference(MBuilderFilesRow)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes every field back into DataRow, then the reference row, the reverse of Load; a color
    ''' is written as its ToArgb integer.
    ''' </summary>
    Public Sub UpdateRow()
        Try

            DataRow("BlockId") = nulv(BlockId, Guid.Empty)
            DataRow("FileId") = nulv(FileId, Guid.Empty)
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("File") = nulv(File, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("Filename") = nulv(FileName, "")
            DataRow("Visible") = Visible
            DataRow("Active") = Active
            DataRow("MergeIntoLayer") = MergeIntoLayer
            DataRow("LayerName") = nulv(LayerName, "")
            DataRow("Color") = Color.ToArgb
            DataRow("Opacity") = nulv(Opacity, "")

            UpdateReferenceRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Duplicates this record: the new mFile already has its own fresh rows in both tables, and
    ''' then it takes all column values from this row.
    ''' </summary>
    Public Function Copy() As mFile
        Try

            Dim sFile As String = ""

            Copy = New mFile(MBlock)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            ' Reloading after the ItemArray copy syncs the copy's fields with the copied columns,
            ' before the new FileId and name replace the copied ones.
            Copy.Load(Copy.DataRow)
            Copy.FileId = Guid.NewGuid()

            ' For example, a file named "Roads" gives a copy named "Roads Copy".
            Copy.File = File & " Copy"
            Copy.UpdateRow()

            Return Copy

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Marks only DataRow as deleted; the change reaches storage on the next dataset save.
    ''' </summary>
    Public Sub Delete()
        Try

            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' No Try here, so a failure in the dataset Save reaches the caller.
    ''' </summary>
    Public Sub Save()

        Me.UpdateRow()
        MBuilder.MBuilderDataSet.Save(Nothing)

    End Sub

    ''' <summary>
    ''' Builds a predicate for List.Find or FindAll that matches on the FileId captured here.
    ''' </summary>
    Public Shared Function FindByFileId(ByVal FileId As Guid) As Predicate(Of mFile)

        Return Function(ByVal MFile2 As mFile) FileId = MFile2.FileId

    End Function

    ''' <summary>
    ''' With Option Compare Text in force, this "=" ignores case, so "roads" matches a file named
    ''' "Roads".
    ''' </summary>
    Public Shared Function FindByFile(ByVal File As String) As Predicate(Of mFile)

        Return Function(ByVal MFile2 As mFile) File = MFile2.File

    End Function

    ''' <summary>
    ''' Loads the file into the model on LayerName, with the layer created first with this record's
    ''' visibility.
    ''' </summary>
    Public Sub Add(ByVal Model As Model)

        Try

            Dim Color As Color
            Dim Path As String = FindPath(FileName)
            Dim Name As String = FindName(FileName)
            Dim Ext As String = FindExtension(FileName)
            Dim sFile As String = ""

            ' A FileName with no folder is resolved against the library path; for example
            ' "terrain.dwg" becomes LibPath\terrain.dwg.
            If Path = "" Or Path = "\" Then
                sFile = MBuilder.Sys.LibPath & "\" & Name & "." & Ext
            Else
                sFile = FileName
            End If

            AddLayer(Model, LayerName, Visible)

            ' A tint is applied only when merging: Opacity above 0 becomes the alpha of Me.Color
            ' (128 gives half-transparent), and an empty Me.Color means no tint.
            If MergeIntoLayer Then
                If Opacity > 0 Then
                    Color = Color.FromArgb(Opacity, Me.Color)
                Else
                    Color = Me.Color
                End If
                If Me.Color = Drawing.Color.Empty Then
                    ' Nothing on the Color structure gives its default value, which equals
                    ' Color.Empty.
                    Color = Nothing
                End If
            Else
                Color = Nothing
            End If

            OpenFile(Model, sFile, LayerName, Color)

            Model.Invalidate()

        Catch ex As Exception
        End Try

    End Sub

End Class

''' <summary>
''' A point on an alignment with its distance along the alignment in Station.
''' </summary>
Public Class mVertex

    Public Station As Double
    Public P As Point3D

    Public Sub New()
    End Sub

    Public Sub New(ByVal Station As Double, P As Point3D)

        Try

            Me.P = P

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub New(ByVal Station As Double, ByVal x As Double, ByVal y As Double, ByVal z As Double)

        Try

            P = New Point3D(x, y, z)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Shared Function FindByStation(ByVal Station As Double) As Predicate(Of mVertex)

        ' Matches within 0.0001, so a vertex at station 100.00005 is found when searching for 100.
        Return Function(ByVal mVertex2 As mVertex) Math.Abs(mVertex2.Station - Station) < 0.0001

    End Function

End Class

''' <summary>
''' An ordered list of vertices, the stationing and segments that Recalc derives from them, and
''' drawing and sectioning over them.
''' </summary>
Public Class mAlignment

    Public Alignment As String

    Public Station1 As Double
    Public Station2 As Double

    Public MVertices As New List(Of mVertex)
    Public MSegments As New List(Of mSegment)

    Public Prefix As String
    Public MBuilder As mBuilder
    Public MFeature As mFeature
    Public LayerName As String
    Public LayerIndex As Integer = 0

    Public Sub New()
    End Sub

    Public Sub New(MFeature As mFeature, Alignment As String)

        Try

            Me.MFeature = MFeature
            MBuilder = MFeature.MBuilder
            Me.Alignment = Alignment

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes stations cumulatively from Station1 and rebuilds MSegments; with no vertices it
    ''' returns leaving MSegments empty.
    ''' </summary>
    Public Sub Recalc()

        Try

            Dim i As Integer

            MSegments.Clear()

            If MVertices.Count < 1 Then Return

            MVertices(0).Station = Station1

            For i = 1 To MVertices.Count - 1

                Dim MVertex0 As mVertex = MVertices(i - 1)
                Dim MVertex1 As mVertex = MVertices(i)
                Dim FMSegment As New mSegment(MVertex0, MVertex1)
                Dim Length As Double = FMSegment.Line().Length
                ' The station still advances across a dropped short segment. For example, Station1
                ' 0 with points (0,0), (3,4), (3,4.005) gives stations 0, 5 and 5.005, and only
                ' the first segment is kept.
                MVertex1.Station = MVertex0.Station + Length

                If Length > 0.01 Then
                    MSegments.Add(FMSegment)

                End If

            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the vertex points in list order for building the polyline.
    ''' </summary>
    Public Function PointList() As List(Of Point3D)
        PointList = New List(Of Point3D)
        For Each Vertex As mVertex In MVertices
            PointList.Add(Vertex.P)
        Next


    End Function

    ''' <summary>
    ''' Draws the vertices as one LinearPath on the given layer, styled by SetStyle.
    ''' </summary>
    Public Sub Add(Model As Model, LayerName As String, FColor As Color, FLineType As String, FLineWeight As Single)
        Try

            Dim LinearPath As New LinearPath(PointList)
            SetStyle(LinearPath, FColor, FLineType, FLineWeight)
            Model.Entities.Add(LinearPath, LayerName)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each segment kept by Recalc appends its crossings with the surface mesh to the section's
    ''' vertex and segment lists.
    ''' </summary>
    Public Sub Section(MSurfaceSection As mSurfaceSection)

        Try

            MSurfaceSection.MSegments.Clear()
            MSurfaceSection.MVertices.Clear()

            For Each FMSegment As mSegment In MSegments
                FMSegment.Section(MSurfaceSection.MSurface.Mesh, MSurfaceSection.MVertices, MSurfaceSection.MSegments)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class

''' <summary>
''' Contour settings for one feature, read from DataRow columns whose names start with Prefix, and
''' the routine that draws them.
''' </summary>
Public Class mContours

    ' Propertys

    Public _Active As Boolean
    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property

    Public _Interval As Double
    Public Property Interval() As Double
        Get
            Return _Interval
        End Get
        Set(ByVal value As Double)
            _Interval = value
        End Set
    End Property

    Public _Color As Color
    Public Property Color() As Color
        Get
            Return _Color
        End Get
        Set(ByVal value As Color)
            _Color = value
        End Set
    End Property

    Public _LineType As String
    Public Property LineType() As String
        Get
            Return _LineType
        End Get
        Set(ByVal value As String)
            _LineType = value
        End Set
    End Property

    Public _LineWeight As Single
    Public Property LineWeight() As Single
        Get
            Return _LineWeight
        End Get
        Set(ByVal value As Single)
            _LineWeight = value
        End Set
    End Property

    Public _DisplayZ As Double
    Public Property DisplayZ() As Double
        Get
            Return _DisplayZ
        End Get
        Set(ByVal value As Double)
            _DisplayZ = value
        End Set
    End Property

    Public Prefix As String
    Public MBuilder As mBuilder
    Public MFeature As mFeature

    Public LayerName As String
    Public LayerTextName As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Prefix picks the column family; for example "MajorContours" reads "MajorContoursInterval"
    ''' and "MajorContoursColor".
    ''' </summary>
    Public Sub New(MFeature As mFeature, FRow As DataRow, Prefix As String)

        Me.MFeature = MFeature
        MBuilder = MFeature.MBuilder
        Me.Prefix = Prefix
        Load(FRow)

    End Sub

    Public Sub Load(FRow As DataRow)

        Try

            ' Unset columns fall back to inactive, interval 1, black, no line type, weight 0.1 and
            ' DisplayZ -999.
            Active = nz(FRow.Item(Prefix & "Active"), False)

            Interval = nz(FRow.Item(Prefix & "Interval"), 1)

            Color = Color.FromArgb(nz(FRow.Item(Prefix & "Color"), System.Drawing.Color.Black.ToArgb))

            LineType = nz(FRow.Item(Prefix & "LineType"), "")

            LineWeight = nz(FRow.Item(Prefix & "LineWeight"), 0.1)

            DisplayZ = nz(FRow.Item(Prefix & "DisplayZ"), -999)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the fields back to the same prefixed columns that Load reads.
    ''' </summary>
    Public Sub Save(FRow As DataRow)

        Try

            FRow(Prefix & "Active") = Active

            FRow(Prefix & "Interval") = nulv(Interval, -999)

            FRow(Prefix & "Color") = Color.ToArgb

            FRow(Prefix & "LineType") = nulv(LineType, "")

            FRow(Prefix & "LineWeight") = nulv(LineWeight, -999)

            FRow(Prefix & "DisplayZ") = nulv(DisplayZ, -999)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub Add(Model As Model)

        Dim Z As Double
        Dim LowerZ As Double
        Dim UpperZ As Double
        Dim i As Integer = 0
        Dim IgnoreZ As Double = -999

        Try

            ' Contours go on the layer "<LayerFinalName>_<Prefix>", and their labels on that name
            ' plus "_Text".
            LayerName = MFeature.LayerFinalName & "_" & Prefix
            AddLayer(Model, LayerName, MFeature.Visible, Color, LineType, LineWeight)
            LayerTextName = LayerName & "_Text"
            AddLayer(Model, LayerTextName, MFeature.Visible, Color, LineType, LineWeight)

            ' When majors are active, minor contours skip elevations that fall on the major
            ' interval; with minor 1 and major 5, Z 10 is skipped.
            If Prefix = "MinorContours" AndAlso MFeature.MajorContours.Active Then
                IgnoreZ = MFeature.MajorContours.Interval
            End If

            ' Z bounds are in display units: mesh heights divided by VertScale, then snapped with
            ' Int to a multiple of Interval. With VertScale 1, interval 2 and a box from 12.3 to
            ' 47.8, LowerZ goes 12 to 14 and UpperZ becomes 46.
            LowerZ = MFeature.Mesh.BoxMin.Z / MBuilder.VertScale
            UpperZ = MFeature.Mesh.BoxMax.Z / MBuilder.VertScale

            LowerZ = Int(LowerZ / Interval) * Interval
            If LowerZ < MFeature.Mesh.BoxMin.Z Then LowerZ += Interval

            UpperZ = Int(UpperZ / Interval) * Interval
            If UpperZ > MFeature.Mesh.BoxMax.Z Then UpperZ -= Interval

            Z = LowerZ

            Do While Z <= UpperZ

                If IgnoreZ > -999 And Z Mod IgnoreZ = 0 Then
                    Z += Interval
                    Continue Do
                End If

                ' Stops after 1000 drawn levels, whatever range remains.
                i += 1
                If i > 1000 Then Return

                ' Each level is cut with a horizontal plane at Z scaled back into model units.
                Dim Plane As New Plane(New Point3D(0, 0, Z * MBuilder.VertScale), New Vector3D(0, 0, 1))

                Dim ContourCurves As ICurve() = MFeature.Mesh.Section(Plane, 0.01)

                For Each ContourCurve As Entity In ContourCurves

                    ContourCurve.Color = Color
                    ContourCurve.LineWeight = nz(LineWeight, 1, -999)

                    ' A DisplayZ of -1 or lower, such as the default -999, keeps the true heights;
                    ' any higher value flattens every contour vertex to DisplayZ times VertScale.
                    If DisplayZ > -1 Then
                        For Each Point3D As Point3D In ContourCurve.Vertices
                            Point3D.Z = DisplayZ * MBuilder.VertScale
                        Next
                    End If

                    Model.Entities.Add(ContourCurve, LayerName, Color)

                    If MFeature.TextDisplayType <> mBuilder.TextDisplayType.NoDisplay Then
                        ' Labels sit at a middle vertex of each curve and show the unscaled Z,
                        ' using Text1 for major and Text2 for minor contours.
                        Dim Point As Point3D = ContourCurve.Vertices(ContourCurve.Vertices.Count / 2)
                        If Prefix = "MajorContours" Then
                            MFeature.Text1.TextFormat("", Z)
                            MFeature.Text1.Add(Model, Nothing, Point.X, Point.Y, Point.Z, LayerTextName)
                        ElseIf Prefix = "MinorContours" Then
                            MFeature.Text2.TextFormat("", Z)
                            MFeature.Text2.Add(Model, Nothing, Point.X, Point.Y, Point.Z, LayerTextName)
                        End If
                    End If

                Next

                ' An exception anywhere in the loop ends it, so contours above that level are not
                ' drawn.
                Z += Interval

            Loop

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
