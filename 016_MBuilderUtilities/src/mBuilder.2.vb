' Builds a 3D Eyeshot scene from a model-builder definition stored in a database. The constructor
' reads one definition row plus its block, viewport-layout, scene and grid rows, and UpdateRow and
' Save write edited values back. LoadData fills MTab with the "Models" table and DTab with the
' table named by DataTable, both taken from the shared DSet. Add then calls LoadZero to derive the
' origin X0/Y0/Z0 and LoadBoundingBox to derive the local box X1..Z2 from DTab, and draws the box
' or section, clip quad, scene, grid, blocks, project files and FeatureBlocks. Option Compare Text
' makes every = and <> on strings here case-insensitive, including table, layer and key matches.
Option Compare Text

Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Utilities
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Labels
Imports devDept.Graphics
Imports devDept.Geometry

Public Class mBuilder

    ''' <summary>
    ''' Backing fields for the public properties below. Load fills them from the definition row's
    ''' columns of the same names and UpdateRow writes them back, so a new field must be added to
    ''' both methods.
    ''' </summary>
    Public _MBuilderId As Guid
    Public _MBuilder As String
    Public _Description As String
    Public _Sequence As Integer
    Public _HorzScale As Double
    Public _HorzTranslate As Boolean
    Public _VertScaleMode As VertScaleModeType
    Public _VertScale As Double
    Public _ValueScale As Double
    Public _RelativeScale As Boolean
    Public _Projection As Long
    Public _DataTable As String
    Public _PExpr As String
    Public _X0Expr As String
    Public _Y0Expr As String
    Public _D0Expr As String
    Public _Z0Expr As String
    Public _X1Expr As String
    Public _Y1Expr As String
    Public _D1Expr As String
    Public _Z1Expr As String
    Public _X2Expr As String
    Public _Y2Expr As String
    Public _D2Expr As String
    Public _Z2Expr As String
    Public _DistanceExpr As String
    Public _DisplayMode As displayType
    Public _ProjectionMode As projectionType
    Public _IncludeBBox As Boolean
    Public _BBoxColor As Color
    Public _BBoxVisible As Boolean
    Public _VertPlanesColor As Color
    Public _VertPlanesInterval As Double
    Public _VertPlanesVisible As Boolean
    Public _SeedFile As String
    Public _ClearData As Boolean
    Public _FileMask As String

    ''' <summary>
    ''' Load rebuilds this list from the definition row with indexes 1 to 9, and UpdateRow writes
    ''' each entry back. LoadParameters later fills the values from a data row.
    ''' </summary>
    Public Parameters As New List(Of metaParameter)

    ''' <summary>
    ''' Connection string taken from Sys in the constructor and handed to MBuilderDataSet. Load
    ''' reads every child collection from that data set's MSet tables.
    ''' </summary>
    Public ConnectMBuilder As String
    Public Sys As sysDefinition
    Public Setup As String
    Public MBuilderDataSet As MBuilderDataSet
    Public DataRow As DataRow
    Public MMaterials As New List(Of mMaterial)
    Public MBlocks As New List(Of mBlock)
    Public MFeatures As New List(Of mFeature)
    ''' <summary>
    ''' Count of active files plus active features over all active blocks. Add recomputes it only
    ''' when LoadBlocks is True and uses it as the progress-bar maximum.
    ''' </summary>
    Public nMFeatures As Integer = 0
    Public MTables As New List(Of mTable)
    Public MPalettes As New List(Of mPalette)
    Public MViewportLayouts As New List(Of mViewportLayout)
    Public MScenes As New List(Of mScene)
    Public MGrids As New List(Of mGrid)
    Public MetaDB As metaDB
    ''' <summary>
    ''' Declared without a type, so it is Object, and its Msg, Abort, ProgressBegin,
    ''' ProgressIncrement and ProgressEnd members are resolved late at run time. Each use checks it
    ''' for Nothing first.
    ''' </summary>
    Public FormMain
    Public DB As DB
    Public DBList As List(Of DB)
    Public ConnectData As String

    ''' <summary>
    ''' Add resets this to an empty list at its start. Any entries present once the blocks and
    ''' project files have been added become BlockReference entities. The list stays Nothing until
    ''' the first Add, which FindFeatureBlock absorbs through its Catch.
    ''' </summary>
    Public FeatureBlocks As List(Of CustomData)

    Public ProjectList As New PointUtilities.ProjectList

    ''' <summary>
    ''' Shared data set. The constructor and LoadAllData point it at the DSet of a fresh
    ''' ProjectList, LoadData looks tables up in it, and ClearDataSet disposes it and sets it to
    ''' Nothing.
    ''' </summary>
    Public DSet As New DataSet
    ''' <summary>
    ''' MTab caches the "Models" table and DTab the table named by DataTable; LoadData sets both.
    ''' MRow and DRow also act as the For Each loop variables in LoadScaleSettings, LoadZero and
    ''' LoadBoundingBox, so after those run they hold the last row visited.
    ''' </summary>
    Public MTab As DataTable
    Public MRow As DataRow
    Public DTab As DataTable
    Public DRow As DataRow
    ''' <summary>
    ''' X0, Y0 and Z0 are the origin set by LoadZero. X1, Y1, X2 and Y2 are the plan extent relative
    ''' to that origin, and Z1 and Z2 are the top and bottom heights, all set by LoadBoundingBox.
    ''' </summary>
    Public X0 As Double
    Public Y0 As Double
    Public D0 As Double
    Public Z0 As Double
    ''' <summary>
    ''' Starts at the origin in the constructor. LoadBoundingBox moves it to the top centre of the
    ''' box, ((X1+X2)/2, (Y1+Y2)/2, Z1).
    ''' </summary>
    Public Center As Point3D
    Public X1 As Double
    Public Y1 As Double
    Public D1 As Double
    Public Z1 As Double
    Public X2 As Double
    Public Y2 As Double
    Public D2 As Double
    Public Z2 As Double
    ''' <summary>
    ''' Raw corner values read from the data rows, before LoadBoundingBox subtracts the origin and
    ''' rounds to whole units. They are not reset between calls, so a table with no usable values
    ''' keeps the corners from the previous run.
    ''' </summary>
    Public X1G As Double
    Public Y1G As Double
    Public X2G As Double
    Public Y2G As Double
    ''' <summary>
    ''' When DistanceExpr yields a value above zero, Add draws a section strip instead of a
    ''' rectangular box.
    ''' </summary>
    Public Distance As Double

    ''' <summary>
    ''' Corner arrays for the section strip. Add passes them to Lines.MinMax and then draws walls
    ''' between indexes 0, 1, 2 and 3 in turn, wrapping from 3 back to 0.
    ''' </summary>
    Public xa(4) As Double
    Public ya(4) As Double

    'Clip Card
    Public ClipPlane As Quad
    ''' <summary>
    ''' LoadBoundingBox sets this to the longer plan side divided by 500, capped at 1. An 800 by 300
    ''' box gives 1.6, which is capped to 1; a 250 by 100 box gives 0.5.
    ''' </summary>
    Public RScale As Double
    Public MSections As New List(Of mSection)
    Public MSurfaces As New List(Of mSurface)

    Public ModelLayerList As New List(Of String)

    ''' <summary>
    ''' Project whose active models and active files Add turns into mFile entities. When it is
    ''' Nothing, that step is skipped.
    ''' </summary>
    Public Project As PointUtilities.Project
    Public Section As PointUtilities.Section
    Public Construction As PointUtilities.Construction

    ''' <summary>
    ''' These properties are plain wrappers around the underscore fields. Load and LoadScaleSettings
    ''' assign through them.
    ''' </summary>
    Public Property MBuilderId As Guid
        Get
            Return _MBuilderId
        End Get
        Set(value As Guid)
            _MBuilderId = value
        End Set
    End Property
    Public Property MBuilder As String
        Get
            Return _MBuilder
        End Get
        Set(value As String)
            _MBuilder = value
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
    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
        End Set
    End Property
    Public Property HorzScale As Double
        Get
            Return _HorzScale
        End Get
        Set(value As Double)
            _HorzScale = value
        End Set
    End Property
    Public Property HorzTranslate As Boolean
        Get
            Return _HorzTranslate
        End Get
        Set(value As Boolean)
            _HorzTranslate = value
        End Set
    End Property
    Public Property VertScaleMode As VertScaleModeType
        Get
            Return _VertScaleMode
        End Get
        Set(value As VertScaleModeType)
            _VertScaleMode = value
        End Set
    End Property
    Public Property VertScale As Double
        Get
            Return _VertScale
        End Get
        Set(value As Double)
            _VertScale = value
        End Set
    End Property
    ''' <summary>
    ''' Exposed as Single over a Double field. Values assigned through this property, as Load and
    ''' LoadScaleSettings do, arrive as Single, and the getter narrows again with CSng, so only
    ''' Single precision survives.
    ''' </summary>
    Public Property ValueScale As Single
        Get
            Return CSng(_ValueScale)
        End Get
        Set(value As Single)
            _ValueScale = value
        End Set
    End Property
    Public Property RelativeScale As Boolean
        Get
            Return _RelativeScale
        End Get
        Set(value As Boolean)
            _RelativeScale = value
        End Set
    End Property
    Public Property Projection As Long
        Get
            Return _Projection
        End Get
        Set(value As Long)
            _Projection = value
        End Set
    End Property
    Public Property DataTable As String
        Get
            Return _DataTable
        End Get
        Set(value As String)
            _DataTable = value
        End Set
    End Property
    Public Property PExpr As String
        Get
            Return _PExpr
        End Get
        Set(value As String)
            _PExpr = value
        End Set
    End Property
    ''' <summary>
    ''' LoadZero evaluates X0Expr, Y0Expr and Z0Expr against DTab, and only when HorzTranslate is
    ''' True.
    ''' </summary>
    Public Property X0Expr As String
        Get
            Return _X0Expr
        End Get
        Set(value As String)
            _X0Expr = value
        End Set
    End Property
    Public Property Y0Expr As String
        Get
            Return _Y0Expr
        End Get
        Set(value As String)
            _Y0Expr = value
        End Set
    End Property
    Public Property Z0Expr As String
        Get
            Return _Z0Expr
        End Get
        Set(value As String)
            _Z0Expr = value
        End Set
    End Property
    Public Property D0Expr As String
        Get
            Return _D0Expr
        End Get
        Set(value As String)
            _D0Expr = value
        End Set
    End Property
    ''' <summary>
    ''' LoadBoundingBox evaluates the corner expressions X1Expr to Z2Expr against DTab, keeping the
    ''' last row that yields a value.
    ''' </summary>
    Public Property X1Expr As String
        Get
            Return _X1Expr
        End Get
        Set(value As String)
            _X1Expr = value
        End Set
    End Property
    Public Property Y1Expr As String
        Get
            Return _Y1Expr
        End Get
        Set(value As String)
            _Y1Expr = value
        End Set
    End Property
    Public Property D1Expr As String
        Get
            Return _D1Expr
        End Get
        Set(value As String)
            _D1Expr = value
        End Set
    End Property
    Public Property Z1Expr As String
        Get
            Return _Z1Expr
        End Get
        Set(value As String)
            _Z1Expr = value
        End Set
    End Property
    Public Property X2Expr As String
        Get
            Return _X2Expr
        End Get
        Set(value As String)
            _X2Expr = value
        End Set
    End Property
    Public Property Y2Expr As String
        Get
            Return _Y2Expr
        End Get
        Set(value As String)
            _Y2Expr = value
        End Set
    End Property
    Public Property D2Expr As String
        Get
            Return _D2Expr
        End Get
        Set(value As String)
            _D2Expr = value
        End Set
    End Property
    Public Property Z2Expr As String
        Get
            Return _Z2Expr
        End Get
        Set(value As String)
            _Z2Expr = value
        End Set
    End Property
    Public Property DistanceExpr As String
        Get
            Return _DistanceExpr
        End Get
        Set(value As String)
            _DistanceExpr = value
        End Set
    End Property
    Public Property DisplayMode As displayType
        Get
            Return _DisplayMode
        End Get
        Set(value As displayType)
            _DisplayMode = value
        End Set
    End Property
    Public Property ProjectionMode As projectionType
        Get
            Return _ProjectionMode
        End Get
        Set(value As projectionType)
            _ProjectionMode = value
        End Set
    End Property
    Public Property IncludeBBox As Boolean
        Get
            Return _IncludeBBox
        End Get
        Set(value As Boolean)
            _IncludeBBox = value
        End Set
    End Property
    Public Property BBoxColor As Color
        Get
            Return _BBoxColor
        End Get
        Set(value As Color)
            _BBoxColor = value
        End Set
    End Property
    Public Property BBoxVisible As Boolean
        Get
            Return _BBoxVisible
        End Get
        Set(value As Boolean)
            _BBoxVisible = value
        End Set
    End Property
    Public Property VertPlanesColor As Color
        Get
            Return _VertPlanesColor
        End Get
        Set(value As Color)
            _VertPlanesColor = value
        End Set
    End Property
    ''' <summary>
    ''' Step between the level planes Add draws from Z2 up to Z1. The -999 fallback that Load uses
    ''' for a missing value is a negative step, so no planes are drawn whenever Z2 is below Z1.
    ''' </summary>
    Public Property VertPlanesInterval As Double
        Get
            Return _VertPlanesInterval
        End Get
        Set(value As Double)
            _VertPlanesInterval = value
        End Set
    End Property
    Public Property VertPlanesVisible As Boolean
        Get
            Return _VertPlanesVisible
        End Get
        Set(value As Boolean)
            _VertPlanesVisible = value
        End Set
    End Property
    Public Property ClearData As Boolean
        Get
            Return _ClearData
        End Get
        Set(value As Boolean)
            _ClearData = value
        End Set
    End Property
    Public Property SeedFile As String
        Get
            Return _SeedFile
        End Get
        Set(value As String)
            _SeedFile = value
        End Set
    End Property
    Public Property FileMask As String
        Get
            Return _FileMask
        End Get
        Set(value As String)
            _FileMask = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

    End Sub
    ''' <summary>
    ''' Stores the context, loads the definition row for MBuilderId, and then replaces ProjectList
    ''' so that DSet shares its point data set. Failures show a message box instead of being thrown,
    ''' so the caller may get an object whose fields are only partly set.
    ''' </summary>
    Public Sub New(Sys As sysDefinition, DBList As List(Of DB), DB As DB, Project As PointUtilities.Project, MBuilderId As Guid,
                   Optional FormMain As Object = Nothing)
        MyBase.New()

        Try
            Me.Sys = Sys
            ConnectMBuilder = Sys.ConnectMBuilder
            Setup = Sys.Setup
            Me.DBList = DBList
            Me.DB = DB
            Me.Project = Project
            Me.MBuilderId = MBuilderId
            Me.FormMain = FormMain

            Center = New Point3D(0, 0, 0)

            If IsNothing(Me.FormMain) = False Then
                Me.FormMain.Msg.Text = "Loading MBuilder"
                ' Aborting here returns before anything is loaded, which leaves DataRow and
                ' MBuilderDataSet as Nothing.
                If Me.FormMain.Abort Then Exit Sub
            End If

            MBuilderDataSet = New MBuilderDataSet(ConnectMBuilder, MBuilderId, Nothing)
            ' Only the first returned row is used. With no row, the message box is shown and the
            ' properties keep their default values.
            If IsNothing(MBuilderDataSet.MBuildersTab) = False AndAlso MBuilderDataSet.MBuildersTab.Rows.Count > 0 Then
                DataRow = MBuilderDataSet.MBuildersTab.Rows(0)
                Load(DataRow)
            Else
                MsgBox("Error loading MBuilder")
            End If

            ProjectList = New PointUtilities.ProjectList
            ' Me.DB must be set here. If it is Nothing, the access throws and the Catch reports
            ' it, and DSet stays the empty data set created with the field.
            ProjectList.PointDataSet.MetaDB = Me.DB.DBFormat.MetaDB
            DSet = ProjectList.PointDataSet.DSet

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Each column is read through Strings.nz paired with a default: mostly -999 for numbers, an
    ''' empty string for text and False for flags. Colours are stored as ARGB integers and rebuilt
    ''' with Color.FromArgb. Each child list is cleared before refilling, so a second Load does not
    ''' duplicate entries, and each child receives Me as its owner.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim ProjectId As String = ""

        Try

            MBuilderId = Strings.nz(DataRow("MBuilderId"), Guid.Empty)
            MBuilder = Strings.nz(DataRow("MBuilder"), "")
            Description = Strings.nz(DataRow("Description"), "")
            Sequence = Strings.nz(DataRow("Sequence"), -999)

            HorzScale = Strings.nz(DataRow("HorzScale"), -999)
            HorzTranslate = Strings.nz(DataRow("HorzTranslate"), False)
            VertScaleMode = Strings.nz(DataRow("VertScaleMode"), VertScaleModeType.ByLevel)
            VertScale = Strings.nz(DataRow("VertScale"), -999)
            ValueScale = Strings.nz(DataRow("ValueScale"), -999)
            RelativeScale = Strings.nz(DataRow("RelativeScale"), False)
            Projection = Strings.nz(DataRow("Projection"), -999)

            DataTable = Strings.nz(DataRow("DataTable"), "")
            PExpr = Strings.nz(DataRow("PExpr"), "")
            X0Expr = Strings.nz(DataRow("X0Expr"), "")
            Y0Expr = Strings.nz(DataRow("Y0Expr"), "")
            D0Expr = Strings.nz(DataRow("D0Expr"), "")
            Z0Expr = Strings.nz(DataRow("Z0Expr"), "")
            X1Expr = Strings.nz(DataRow("X1Expr"), "")
            Y1Expr = Strings.nz(DataRow("Y1Expr"), "")
            D1Expr = Strings.nz(DataRow("D1Expr"), "")
            Z1Expr = Strings.nz(DataRow("Z1Expr"), "")
            X2Expr = Strings.nz(DataRow("X2Expr"), "")
            Y2Expr = Strings.nz(DataRow("Y2Expr"), "")
            D2Expr = Strings.nz(DataRow("D2Expr"), "")
            Z2Expr = Strings.nz(DataRow("Z2Expr"), "")
            DistanceExpr = Strings.nz(DataRow("DistanceExpr"), "")

            DisplayMode = Strings.nz(DataRow("DisplayMode"), CType(2, displayType))
            ProjectionMode = Strings.nz(DataRow("ProjectionMode"), CType(1, projectionType))
            IncludeBBox = Strings.nz(DataRow("IncludeBBox"), False)
            ' A missing colour falls back to ARGB 0, which has zero alpha and is therefore fully
            ' transparent.
            BBoxColor = Color.FromArgb(Strings.nz(DataRow("BBoxColor"), 0))
            BBoxVisible = Strings.nz(DataRow("BBoxVisible"), False)
            VertPlanesColor = Color.FromArgb(Strings.nz(DataRow("VertPlanesColor"), 0))
            VertPlanesInterval = Strings.nz(DataRow("VertPlanesInterval"), -999)
            VertPlanesVisible = Strings.nz(DataRow("VertPlanesVisible"), False)

            ClearData = Strings.nz(DataRow("ClearData"), False)
            SeedFile = Strings.nz(DataRow("SeedFile"), "")
            FileMask = Strings.nz(DataRow("FileMask"), "")

            'Parameters
            Parameters.Clear()
            ' Builds nine parameters from the same row, passing indexes 1 to 9. UpdateRow later
            ' relies on this list to write them back.
            For i As Integer = 1 To 9
                Parameters.Add(New metaParameter(DataRow, i))
            Next i

            'mBlocks
            MBlocks.Clear()
            ' Each child table is looked up in MSet by exactly these names. An absent name gives
            ' Nothing, so the For Each throws, and the Catch then skips every collection after it.
            For Each DRow As DataRow In MBuilderDataSet.MSet.Tables("mBlocks").Rows
                Dim MBlock As New mBlock(Me, DRow)
                MBlocks.Add(MBlock)
            Next

            MViewportLayouts.Clear()
            For Each MDRow As DataRow In MBuilderDataSet.MSet.Tables("mViewportLayouts").Rows
                MViewportLayouts.Add(New mViewportLayout(Me, MDRow))
            Next

            MScenes.Clear()
            For Each XDRow As DataRow In MBuilderDataSet.MSet.Tables("mScenes").Rows
                MScenes.Add(New mScene(Me, XDRow))
            Next

            MGrids.Clear()
            For Each Drow As DataRow In MBuilderDataSet.MSet.Tables("mGrids").Rows
                MGrids.Add(New mGrid(Me, Drow))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Flattens the features of every block, active or not, into MFeatures in block order. It reads
    ''' each MBlock.MFeatures as it stands, so it must run after those lists are filled.
    ''' </summary>
    Public Sub LoadMFeatures()

        MFeatures.Clear()
        For Each MBlock As mBlock In MBlocks
            For Each MFeature As mFeature In MBlock.MFeatures
                MFeatures.Add(MFeature)
            Next
        Next

    End Sub
    ''' <summary>
    ''' Mirror of Load. Each property is written back to DataRow through nulv with the same
    ''' defaults, while flags and enums are written directly and colours as ToArgb integers. Only
    ''' the in-memory row changes; Save is what persists it. A column missing from the row stops the
    ''' method at that point with a message box, and later columns are left unwritten.
    ''' </summary>
    Public Sub UpdateRow()

        Try
            DataRow("MBuilderId") = nulv(MBuilderId, Guid.Empty)
            DataRow("MBuilder") = nulv(MBuilder, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("Sequence") = nulv(Sequence, -999)

            DataRow("HorzScale") = nulv(HorzScale, -999)
            DataRow("HorzTranslate") = HorzTranslate
            DataRow("VertScaleMode") = VertScaleMode
            DataRow("VertScale") = nulv(VertScale, -999)
            DataRow("ValueScale") = nulv(ValueScale, -999)
            DataRow("RelativeScale") = RelativeScale
            DataRow("Projection") = Projection

            DataRow("DataTable") = nulv(DataTable, "")
            DataRow("PExpr") = nulv(PExpr, "")
            DataRow("X0Expr") = nulv(X0Expr, "")
            DataRow("Y0Expr") = nulv(Y0Expr, "")
            DataRow("D0Expr") = nulv(D0Expr, "")
            DataRow("Z0Expr") = nulv(Z0Expr, "")

            DataRow("X1Expr") = nulv(X1Expr, "")
            DataRow("Y1Expr") = nulv(Y1Expr, "")
            DataRow("D1Expr") = nulv(D1Expr, "")
            DataRow("Z1Expr") = nulv(Z1Expr, "")
            DataRow("X2Expr") = nulv(X2Expr, "")
            DataRow("Y2Expr") = nulv(Y2Expr, "")
            DataRow("D2Expr") = nulv(D2Expr, "")
            DataRow("Z2Expr") = nulv(Z2Expr, "")
            DataRow("DistanceExpr") = nulv(DistanceExpr, "")

            DataRow("DisplayMode") = DisplayMode
            DataRow("ProjectionMode") = ProjectionMode
            DataRow("IncludeBBox") = IncludeBBox
            DataRow("BBoxColor") = BBoxColor.ToArgb
            DataRow("BBoxVisible") = BBoxVisible
            DataRow("VertPlanesColor") = VertPlanesColor.ToArgb
            DataRow("VertPlanesInterval") = nulv(VertPlanesInterval, -999)
            DataRow("VertPlanesVisible") = VertPlanesVisible

            DataRow("ClearData") = ClearData
            DataRow("SeedFile") = nulv(SeedFile, "")
            DataRow("FileMask") = nulv(FileMask, "")

            'Parameters
            For Each Par As metaParameter In Parameters
                Par.Update(DataRow)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies values from a data row into parameters whose non-empty name matches a column of that
    ''' row's table; all other parameters keep their values. Numbers become text through Str, which
    ''' uses a period as the decimal separator and adds a leading space to non-negative values, so
    ''' 2.5 becomes " 2.5". A Guid becomes its text wrapped in braces.
    ''' </summary>
    Public Sub LoadParameters(DRow As DataRow)
        Dim MTab As DataTable

        Try

            If IsNothing(DRow) Then Exit Sub
            MTab = DRow.Table

            For Each Par As metaParameter In Parameters
                If Par.Parameter <> "" Then
                    If MTab.Columns.Contains(Par.Parameter) Then
                        Par.Value = nz(DRow(Par.Parameter), "")
                        If TypeOf (Par.Value) Is Single Then
                            Par.Value = Str(Par.Value)
                        ElseIf TypeOf (Par.Value) Is Double Then
                            Par.Value = Str(Par.Value)
                        ElseIf TypeOf (Par.Value) Is Guid Then
                            Par.Value = "{" & Par.Value.ToString & "}"
                        Else
                            Par.Value = Par.Value.ToString
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Plan extents of the box in local units. Height is top minus bottom, which is not negative
    ''' once LoadBoundingBox has swapped Z1 and Z2 into order.
    ''' </summary>
    Public Function XLength() As Double
        Return X2 - X1
    End Function
    Public Function YLength() As Double
        Return Y2 - Y1
    End Function
    Public Function Height() As Double
        Return Z1 - Z2
    End Function


    ''' <summary>
    ''' UpdateRow must run first so that the property values are in DataRow before the data set is
    ''' written.
    ''' </summary>
    Public Sub Save()

        UpdateRow()

        MBuilderDataSet.Save(Nothing)

    End Sub
    ''' <summary>
    ''' Loads only the first active table, in Sequence order, whose Table name matches DataTable. It
    ''' then caches the "Models" table and the DataTable table from DSet into MTab and DTab. If
    ''' either table is absent, that field keeps its previous value. After ClearDataSet, DSet is
    ''' Nothing, so the lookups throw into the Catch.
    ''' </summary>
    Public Sub LoadData(Optional Reload As Boolean = False)

        Try

            If DataTable <> "" Then
                For Each MTable As mTable In MTables.Where(Function(Itm) Itm.Active).OrderBy(Function(Itm) Itm.Sequence)
                    If MTable.Table = DataTable Then
                        MTable.LoadData(Reload)
                        Exit For
                    End If
                Next
            End If

            If DSet.Tables.Contains("Models") Then MTab = DSet.Tables("Models")
            If DSet.Tables.Contains(DataTable) Then
                DTab = DSet.Tables(DataTable)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Empties and disposes DSet and leaves it Nothing. Until LoadAllData or a new instance assigns
    ''' it again, LoadData can only report an error. Any exception here is discarded.
    ''' </summary>
    Public Sub ClearDataSet()

        'Clear Data
        Try
            DSet.Clear()
            DSet.Dispose()
            DSet = Nothing

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Counts the active tables first to size the progress bar, then loads each one in Sequence
    ''' order, stopping early if the form's Abort is set. The FormMain argument replaces the stored
    ''' one even when omitted, so calling without it also turns off progress reporting in a later
    ''' Add.
    ''' </summary>
    Public Sub LoadAllData(Reload As Boolean, Optional FormMain As Object = Nothing)
        Dim i As Integer = 0

        Try

            Me.FormMain = FormMain

            For Each MTable As mTable In MTables.Where(Function(Itm) Itm.Active).OrderBy(Function(Itm) Itm.Sequence)
                i += 1
            Next
            If IsNothing(FormMain) = False Then
                Me.FormMain.ProgressBegin("Loading Data", 0, i)
            End If

            For Each MTable As mTable In MTables.Where(Function(Itm) Itm.Active).OrderBy(Function(Itm) Itm.Sequence)
                If IsNothing(FormMain) = False Then
                    Me.FormMain.ProgressIncrement("Reading: " & MTable.Table)
                    If Me.FormMain.Abort Then Exit For
                End If
                MTable.LoadData(Reload)
            Next

            ' ProjectList and DSet are replaced after the tables load. Until LoadData runs again,
            ' MTab and DTab still refer to tables of the previous data set.
            ProjectList = New PointUtilities.ProjectList
            ProjectList.PointDataSet.MetaDB = Me.DB.DBFormat.MetaDB
            DSet = ProjectList.PointDataSet.DSet

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If IsNothing(FormMain) = False Then
                Me.FormMain.Msg.Text = "Finished ..."
                Me.FormMain.ProgressEnd()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Walks every row of the Models table, reading each column through nz with the current setting
    ''' as its fallback. With several rows, the last row decides: HorzScale 1 then 2 yields 2.
    ''' Without MTab the method does nothing.
    ''' </summary>
    Public Sub LoadScaleSettings()

        Try

            'Scale
            If IsNothing(MTab) = True Then Exit Sub
            For Each MRow In MTab.Rows
                HorzScale = nz(MRow("HorzScale"), HorzScale)
                HorzTranslate = nz(MRow("HorzTranslate"), HorzTranslate)
                VertScale = nz(MRow("VertScale"), VertScale)
                VertScaleMode = nz(MRow("VertScaleMode"), VertScaleMode)
                ValueScale = nz(MRow("ValueScale"), ValueScale)
                RelativeScale = nz(MRow("RelativeScale"), RelativeScale)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' With HorzTranslate off, the origin is reset to zero. Otherwise a constant numeric expression
    ''' sets its coordinate directly. Each row of DTab is then read in turn, and each value
    ''' overwrites the last, so the final row that has a value decides.
    ''' </summary>
    Public Sub LoadZero()

        Try

            'Zero
            If HorzTranslate = True Then
                Dim X0E = New mValueExpr(DTab, X0Expr)
                Dim Y0E = New mValueExpr(DTab, Y0Expr)
                Dim Z0E = New mValueExpr(DTab, Z0Expr)

                If X0E.IsConstant = True Then
                    If X0E.IsNumeric = True Then
                        X0 = X0E.Value
                    End If
                End If
                If Y0E.IsConstant = True Then
                    If Y0E.IsNumeric = True Then
                        Y0 = Y0E.Value
                    End If
                End If
                If Z0E.IsConstant = True Then
                    If Z0E.IsNumeric = True Then
                        Z0 = Z0E.Value
                    End If
                End If

                If IsNothing(DTab) = False Then
                    For Each DRow In DTab.Rows
                        ' A failed read of any row leaves the method at once, keeping whatever the
                        ' earlier rows set.
                        If X0E.Read(DRow) = False Then Exit Sub
                        If Y0E.Read(DRow) = False Then Exit Sub
                        If Z0E.Read(DRow) = False Then Exit Sub
                        If X0E.HasValue = True Then
                            X0 = X0E.Value
                        End If
                        If Y0E.HasValue = True Then
                            Y0 = Y0E.Value
                        End If
                        If Z0E.HasValue = True Then
                            Z0 = Z0E.Value
                        End If
                    Next
                End If
            Else
                X0 = 0
                Y0 = 0
                Z0 = 0
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Reads the corner and distance expressions from DTab, keeping the last row's value for each.
    ''' It then converts the plan corners to local coordinates rounded outward to whole units, and
    ''' the vertical range outward to multiples of 10. It needs LoadZero first because it subtracts
    ''' X0 and Y0; Add keeps that order.
    ''' </summary>
    Public Sub LoadBoundingBox()

        Try

            'Bounding Box
            Dim X1E = New mValueExpr(DTab, X1Expr)
            Dim Y1E = New mValueExpr(DTab, Y1Expr)
            Dim Z1E = New mValueExpr(DTab, Z1Expr)
            Dim X2E = New mValueExpr(DTab, X2Expr)
            Dim Y2E = New mValueExpr(DTab, Y2Expr)
            Dim Z2E = New mValueExpr(DTab, Z2Expr)
            Dim DistanceE = New mValueExpr(DTab, DistanceExpr)

            If X1E.IsConstant = True Then           'Not Sure if I need this
                If X1E.IsNumeric = True Then
                    X1 = X1E.Value
                End If
            End If
            If Y1E.IsConstant = True Then           'Not Sure if I need this
                If Y1E.IsNumeric = True Then
                    Y1 = Y1E.Value
                End If
            End If
            If Z1E.IsConstant = True Then           'Not Sure if I need this
                If Z1E.IsNumeric = True Then
                    Z1 = Z1E.Value
                End If
            End If
            If X2E.IsConstant = True Then           'Not Sure if I need this
                If X2E.IsNumeric = True Then
                    X2 = X2E.Value
                End If
            End If
            If Y2E.IsConstant = True Then           'Not Sure if I need this
                If Y2E.IsNumeric = True Then
                    Y2 = Y2E.Value
                End If
            End If
            If Z2E.IsConstant = True Then           'Not Sure if I need this
                If Z2E.IsNumeric = True Then
                    Z2 = Z2E.Value
                End If
            End If
            If DistanceE.IsConstant = True Then     'Not Sure if I need this
                Distance = DistanceE.Value
            End If

            ' Plan corners go to the X1G..Y2G fields, while Z1, Z2 and Distance are set directly.
            ' A failed read ends the method before the rounding below, leaving X1..Y2, RScale and
            ' Center from the previous run.
            If IsNothing(DTab) = False Then
                For Each DRow In DTab.Rows
                    If X1E.Read(DRow) = False Then Exit Sub
                    If Y1E.Read(DRow) = False Then Exit Sub
                    If Z1E.Read(DRow) = False Then Exit Sub
                    If X1E.HasValue = True Then
                        If X1E.IsNumeric = True Then
                            X1G = X1E.Value
                        End If
                    End If
                    If Y1E.HasValue = True Then
                        If Y1E.IsNumeric = True Then
                            Y1G = Y1E.Value
                        End If
                    End If
                    If Z1E.HasValue = True Then
                        If Z1E.IsNumeric = True Then
                            Z1 = Z1E.Value
                        End If
                    End If

                    If X2E.Read(DRow) = False Then Exit Sub
                    If Y2E.Read(DRow) = False Then Exit Sub
                    If Z2E.Read(DRow) = False Then Exit Sub
                    If X2E.HasValue = True Then
                        If X2E.IsNumeric = True Then
                            X2G = X2E.Value
                        End If
                    End If
                    If Y2E.HasValue = True Then
                        If Y2E.IsNumeric = True Then
                            Y2G = Y2E.Value
                        End If
                    End If
                    If Z2E.HasValue = True Then
                        If Z2E.IsNumeric = True Then
                            Z2 = Z2E.Value
                        End If
                    End If

                    If DistanceE.Read(DRow) = False Then Exit Sub
                    If DistanceE.HasValue = True Then
                        Distance = DistanceE.Value
                    End If
                Next
            End If

            ' Example with X0 = 1000: X1G = 1234.7 gives X1 = 234. X2G = 1500.5 gives Int(500.49)
            ' + 1 = 501, and X2G = 1500.005 gives Int(499.995) + 1 = 500, so the 0.01 stops a
            ' value barely over a whole number from adding a unit.
            X1 = Int(X1G - X0)
            Y1 = Int(Y1G - Y0)
            X2 = Int(X2G - X0 - 0.01) + 1
            Y2 = Int(Y2G - Y0 - 0.01) + 1

            ' Swaps so that Z1 is the top and Z2 the bottom, which the rounding, Height and the
            ' level-plane loops in Add all expect.
            If Z1 < Z2 Then
                Dim Z3 As Double = Z1
                Z1 = Z2
                Z2 = Z3
            End If
            'Round Bounding Box to the nearest 10 feet (currently Z1)
            Z1 = (Int((Z1 - 0.001) / 10) + 1) * 10
            ' Z1 rounds up: 123.4 gives (12 + 1) * 10 = 130, and 120 stays 120 because the 0.001
            ' first drops it to 119.999. Z2 rounds down with Int, which floors, so 47 gives 40 and
            ' -3 gives -10.
            Z2 = Int(Z2 / 10) * 10

            'ClipPlane
            If XLength() > YLength() Then
                RScale = XLength() / 500
            Else
                RScale = YLength() / 500
            End If
            If RScale > 1 Then RScale = 1

            Center = New Point3D((X1 + X2) / 2, (Y1 + Y2) / 2, Z1)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' These convert the local box back to data coordinates by adding the origin: X1 = 234 with X0
    ''' = 1000 gives an xMin of 1234.
    ''' </summary>
    Public Function xMin() As Double
        Return X1 + X0
    End Function
    Public Function yMin() As Double
        Return Y1 + Y0
    End Function
    Public Function xMax() As Double
        Return X2 + X0
    End Function
    Public Function yMax() As Double
        Return Y2 + Y0
    End Function
    ''' <summary>
    ''' Draws into the model in a fixed order. First come the origin and box, then either a section
    ''' strip (Distance above zero) or, if IncludeBBox, a box with level planes. Then the hidden
    ''' clip quad, the first active scene, the grid, blocks and project files, and finally block
    ''' references for FeatureBlocks. It expects DTab to be set already by LoadData, since the
    ''' origin and box are read from it.
    ''' </summary>
    Public Sub Add(Model As Model, Optional LoadBlocks As Boolean = False)
        Dim MinX As Double, MinY As Double, MaxX As Double, MaxY As Double
        Dim LayerName As String = ""
        Dim n As Integer = 0

        Try

            'Scale
            LoadZero()
            LoadBoundingBox()

            'FeatureBlocks
            FeatureBlocks = New List(Of CustomData)

            ' The section length is the plan diagonal between the corners. A zero length exits,
            ' though the Finally below still runs.
            If Distance > 0 Then    'Section
                Dim length As Double = Math.Pow(X2 - X1, 2) + Math.Pow(Y2 - Y1, 2)
                If length > 0 Then
                    length = Math.Sqrt(length)
                Else
                    Exit Sub
                End If

                'MainClip
                LayerName = "Model_Section"
                AddLayer(Model, LayerName, True)

                ' With IncludeBBox, the strip gets a "Section" label at the top centre, four wall
                ' quads between consecutive corners from Z2 to Z1, and level planes. All heights
                ' are multiplied by VertScale.
                If IncludeBBox = True Then

                    'Label
                    Dim Text As New LeaderAndText(New Point3D((X1 + X2) / 2, (Y1 + Y2) / 2, Z1 * VertScale), "Section",
                                                  New Font("Tahoma", 8.25), Color.White, New Vector2D(0, 20))
                    Text.FillColor = Color.Black
                    Model.Labels.Add(Text)

                    'Clip Region
                    LayerName = "Model_Bounding Box"
                    AddLayer(Model, LayerName, BBoxVisible)

                    ' The strip corners used below are read from xa and ya after this call.
                    Call Lines.MinMax(X1, Y1, X2, Y2, Distance, xa, ya, MinX, MinY, MaxX, MaxY)

                    'Horizontal Lines
                    Model.Entities.Add(New Quad(xa(0), ya(0), Z1 * (VertScale), xa(1), ya(1), Z1 * (VertScale),
                                xa(1), ya(1), Z2 * (VertScale), xa(0), ya(0), Z2 * (VertScale)), LayerName, BBoxColor)
                    Model.Entities.Add(New Quad(xa(1), ya(1), Z1 * (VertScale), xa(2), ya(2), Z1 * (VertScale),
                                xa(2), ya(2), Z2 * (VertScale), xa(1), ya(1), Z2 * (VertScale)), LayerName, BBoxColor)
                    Model.Entities.Add(New Quad(xa(2), ya(2), Z1 * (VertScale), xa(3), ya(3), Z1 * (VertScale),
                                xa(3), ya(3), Z2 * (VertScale), xa(2), ya(2), Z2 * (VertScale)), LayerName, BBoxColor)
                    Model.Entities.Add(New Quad(xa(3), ya(3), Z1 * (VertScale), xa(0), ya(0), Z1 * (VertScale),
                                xa(0), ya(0), Z2 * (VertScale), xa(3), ya(3), Z2 * (VertScale)), LayerName, BBoxColor)
                    'Vertical Lines
                    For i As Double = Z2 To Z1 Step VertPlanesInterval
                        ' Each level gets its own layer named from CInt(i). With an interval of
                        ' 0.5, levels 10 and 10.5 both give "Level 10", because CInt rounds halves
                        ' to even, so both planes share that layer.
                        LayerName = "Model_Bounding Box - Level " & CInt(i)
                        AddLayer(Model, LayerName, VertPlanesVisible)
                        Model.Entities.Add(New Quad(xa(0), ya(0), i * VertScale, xa(1), ya(1), i * VertScale,
                                    xa(2), ya(2), i * VertScale, xa(3), ya(3), i * VertScale), LayerName, VertPlanesColor)

                        'Horizontal Labels
                        Dim Text1 As New LeaderAndText(New Point3D(xa(0), ya(0), i * VertScale), i, New Font("Tahoma", 8.25), Color.White, New Vector2D(0, 20))
                        Text1.FillColor = Color.Black
                        Model.Labels.Add(Text1)
                        Dim Text2 As New LeaderAndText(New Point3D(xa(2), ya(2), i * VertScale), i, New Font("Tahoma", 8.25), Color.White, New Vector2D(0, 20))
                        Text2.FillColor = Color.Black
                        Model.Labels.Add(Text2)

                        ' Caps the planes at 51. With Z2 = 40, Z1 = 130 and an interval of 10, the
                        ' loop makes 10 planes, but an interval of 1 over a 100-unit range stops
                        ' after 51.
                        n += 1
                        If n > 50 Then
                            Exit For
                        End If
                    Next
                End If

            ElseIf IncludeBBox = True Then

                'MainClip
                LayerName = "Model_Bounding Box"
                ' Box case: four vertical walls on the faces Y = Y1, X = X1, Y = Y2 and X = X2.
                ' Then come horizontal planes at each level, labelled at the (X1, Y1) and (X2, Y2)
                ' corners, on layers named "Model_Bounding Box - Z" plus the level.
                AddLayer(Model, LayerName, BBoxVisible)

                'BBox
                Model.Entities.Add(New Quad(X1, Y1, Z1 * (VertScale), X2, Y1, Z1 * (VertScale),
                                  X2, Y1, Z2 * (VertScale), X1, Y1, Z2 * (VertScale)), LayerName, BBoxColor)

                Model.Entities.Add(New Quad(X1, Y1, Z1 * (VertScale), X1, Y2, Z1 * (VertScale),
                                  X1, Y2, Z2 * (VertScale), X1, Y1, Z2 * (VertScale)), LayerName, BBoxColor)

                Model.Entities.Add(New Quad(X1, Y2, Z1 * (VertScale), X2, Y2, Z1 * (VertScale),
                                  X2, Y2, Z2 * (VertScale), X1, Y2, Z2 * (VertScale)), LayerName, BBoxColor)

                Model.Entities.Add(New Quad(X2, Y1, Z1 * (VertScale), X2, Y2, Z1 * (VertScale),
                                  X2, Y2, Z2 * (VertScale), X2, Y1, Z2 * (VertScale)), LayerName, BBoxColor)

                For i As Double = Z2 To Z1 Step VertPlanesInterval
                    LayerName = "Model_Bounding Box - Z " & CInt(i)
                    AddLayer(Model, LayerName, VertPlanesVisible)
                    Model.Entities.Add(New Quad(X1, Y1, i * (VertScale), X2, Y1, i * (VertScale),
                                  X2, Y2, i * (VertScale), X1, Y2, i * (VertScale)), LayerName, VertPlanesColor)


                    Dim Text1 As New LeaderAndText(New Point3D(X1, Y1, i * VertScale), i, New Font("Tahoma", 8.25), Color.White, New Vector2D(0, 20))
                    Text1.FillColor = Color.Black
                    Model.Labels.Add(Text1)

                    Dim Text2 As New LeaderAndText(New Point3D(X2, Y2, i * VertScale), i, New Font("Tahoma", 8.25), Color.White, New Vector2D(0, 20))
                    Text2.FillColor = Color.Black
                    Model.Labels.Add(Text2)

                    n += 1
                    If n > 50 Then
                        Exit For
                    End If
                Next i

            End If

            'ClipPlane
            LayerName = "Model_Clip"
            ' The clip quad is the Y = Y1 wall, placed on a hidden layer and kept in ClipPlane. In
            ' the section case it is still built from X1..Y2, not from the strip corners.
            AddLayer(Model, LayerName, False)
            Dim Q2 As New Quad(X1, Y1, Z1 * (VertScale), X2, Y1, Z1 * (VertScale),
                              X2, Y1, Z2 * (VertScale), X1, Y1, Z2 * (VertScale))
            Q2.Color = BBoxColor
            Q2.ColorMethod = colorMethodType.byEntity
            Q2.LayerName = LayerName
            ClipPlane = Q2
            Model.Entities.Add(Q2, LayerName, BBoxColor)

            'Scene
            For Each MScene As mScene In MScenes
                ' Only the first active scene is added; any later active scenes are ignored.
                If MScene.Active = True Then
                    MScene.Add(Model)
                    Exit For
                End If
            Next

            'Grid
            Model.Grid.AutoSize = False
            Model.Grid.AutoStep = False
            Model.Grid.Min = New Point2D(X1, Y1)
            Model.Grid.Max = New Point2D(X2, Y2)
            ' The step follows the plan size. A 300 by 40 box fails the first test because 300 is
            ' not under 50, and gets 10. When either side reaches 50000, no branch applies and the
            ' grid keeps its previous step.
            If Math.Abs(X2 - X1) < 50 And Math.Abs(Y2 - Y1) < 50 Then
                Model.Grid.Step = 1
            ElseIf Math.Abs(X2 - X1) < 500 And Math.Abs(Y2 - Y1) < 500 Then
                Model.Grid.Step = 10
            ElseIf Math.Abs(X2 - X1) < 5000 And Math.Abs(Y2 - Y1) < 5000 Then
                Model.Grid.Step = 20
            ElseIf Math.Abs(X2 - X1) < 50000 And Math.Abs(Y2 - Y1) < 50000 Then
                Model.Grid.Step = 100
            End If
            Model.Grid.AlwaysBehind = True
            ' Unlike scenes, every active grid is added.
            For Each MGrid As mGrid In MGrids
                If MGrid.Active = True Then
                    MGrid.Add(Model)
                End If
            Next

            'Blocks
            If LoadBlocks = True Then
                ' Sets the progress maximum from the active files and features of the active
                ' blocks. Blocks are then added in Sequence and then BlockName order, the same
                ' order used for counting.
                nMFeatures = 0

                For Each MBlock As mBlock In MBlocks.Where(Function(I) I.Active = True) _
                                            .OrderBy(Function(I) I.Sequence).ThenBy(Function(I) I.BlockName)

                    For Each MFile As mFile In MBlock.MFiles.Where(Function(I) I.Active = True) _
                                .OrderBy(Function(I) I.Sequence)
                        nMFeatures += 1
                    Next
                    For Each MFeature As mFeature In MBlock.MFeatures.Where(Function(I) I.Active = True) _
                                .OrderBy(Function(I) I.Sequence)
                        nMFeatures += 1
                    Next
                Next

                If IsNothing(FormMain) = False Then FormMain.ProgressBegin(MBuilder, 0, nMFeatures)

                For Each MBlock As mBlock In MBlocks.Where(Function(I) I.Active = True) _
                            .OrderBy(Function(I) I.Sequence).ThenBy(Function(I) I.BlockName)
                    MBlock.Add(Model)
                Next

            End If

            'Layer Shapes on Model
            If Not (IsNothing(Project)) Then
                ' Files of active project models are wrapped in mFile objects built from each
                ' file's own sequence, file, name, layer, colour, opacity and visibility. They are
                ' added straight to the model and do not join any block list.
                For Each BlockModel As PointUtilities.Model In Project.Models
                    If BlockModel.Active Then
                        For Each Feature As PointUtilities.ModelFile In BlockModel.ModelFiles
                            If Feature.Active Then
                                Dim MFeature As New mFile(Me, Feature.Sequence, Feature.File, Feature.Filename, Feature.LayerName, Feature.Color,
                                                Feature.Opacity, Feature.Visible)
                                MFeature.Add(Model)
                            End If
                        Next
                    End If
                Next
            End If

            'CustomData
            For Each KeyValue As CustomData In FeatureBlocks
                ' Entries whose key equals the text of Guid.Empty are skipped. Every other entry
                ' becomes a reference to the block named by KeyValue at (X, Y, Z), with Z
                ' multiplied by VertScale only in ByLevel mode; ByDepth and ByTerrain keep Z as
                ' is.
                If KeyValue.KeyValue <> Guid.Empty.ToString Then
                    Dim BR As New BlockReference(KeyValue.KeyValue)
                    BR.EntityData = KeyValue

                    Dim pt As Point3D
                    If VertScaleMode = VertScaleModeType.ByDepth Or VertScaleMode = VertScaleModeType.ByTerrain Then
                        pt = New Point3D(KeyValue.X, KeyValue.Y, KeyValue.Z)
                    Else
                        pt = New Point3D(KeyValue.X, KeyValue.Y, KeyValue.Z * VertScale)
                    End If

                    'Rotate
                    BR.InsertionPoint = pt
                    ' Angles are in degrees. Az = 90 turns the block by -π/2 about the Y axis,
                    ' then Ax turns it about the Z axis, both around the insertion point.
                    BR.Rotate(-1 * KeyValue.Az * Math.PI / 180, New Vector3D(0, 1, 0), pt)
                    BR.Rotate(KeyValue.Ax * Math.PI / 180, New Vector3D(0, 0, 1), pt)

                    BR.Selectable = True
                    Model.Entities.Add(BR)
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If IsNothing(FormMain) = False Then
                Me.FormMain.Msg.Text = "Finished ..."
                Me.FormMain.ProgressEnd()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Records the model's current layout under a name, creating the entry if none matches.
    ''' Viewports are matched by number, with index 0 as viewport 1, and their camera state is
    ''' copied over. Layer entries are added only when missing, taking the layer's current
    ''' visibility with Clip set to True; existing entries keep their stored settings. Ends with
    ''' Save, which also writes the builder row.
    ''' </summary>
    Public Sub SaveViewPortLayout(Model As devDept.Eyeshot.Model, Layout As String)
        Dim n1, n2 As Integer

        Try

            Dim MVPLayout = MViewportLayouts.Find(mViewportLayout.FindByName(Layout))
            If IsNothing(MVPLayout) Then MVPLayout = New mViewportLayout(Me, Layout)
            MVPLayout.LayoutMode = Model.LayoutMode
            MVPLayout.Active = True
            MVPLayout.UpdateRow()

            For n1 = 0 To Model.Viewports.Count - 1
                Dim VP = Model.Viewports(n1)

                Dim MVP = MVPLayout.MViewports.Find(mViewport.FindByNo(n1 + 1))
                If IsNothing(MVP) Then
                    MVP = New mViewport(MVPLayout, n1 + 1)
                    MVPLayout.MViewports.Add(MVP)
                End If
                MVP.ProjectionMode = VP.Camera.ProjectionMode
                MVP.Target = VP.Camera.Target
                MVP.Rotation = VP.Camera.Rotation
                MVP.Distance = VP.Camera.Distance
                MVP.UpdateRow()

                For n2 = 0 To Model.Layers.Count - 1
                    Dim ML = Model.Layers(n2)
                    Dim MVPL = MVP.MViewportLayers.Find(mViewportLayer.FindByName(ML.Name))
                    If IsNothing(MVPL) Then
                        MVPL = New mViewportLayer(MVP, ML.Name)
                        MVPL.Visible = ML.Visible
                        MVPL.Clip = True
                        MVPL.UpdateRow()
                        MVP.MViewportLayers.Add(MVPL)
                    End If
                Next
            Next

            'Save Current Viewport Setup
            Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Restores a named layout; an unknown name changes nothing. It sets the viewport count from
    ''' the stored LayoutMode, then applies stored cameras in ViewportNo order to viewports by
    ''' position, so stored numbers 1 and 3 land on viewports 0 and 1. Stored entries beyond the
    ''' viewport count are skipped.
    ''' </summary>
    Public Sub GetViewPortLayout(Model As devDept.Eyeshot.Model, Layout As String)
        Dim n1 As Integer

        Try


            Dim MVPLayout = MViewportLayouts.Find(mViewportLayout.FindByName(Layout))
            If IsNothing(MVPLayout) Then Exit Sub

            'Set Layout
            SetViewportLayout(Model, MVPLayout.LayoutMode, False)

            n1 = 0
            For Each MViewport As mViewport In MVPLayout.MViewports.OrderBy(Function(I) I.ViewportNo)
                If n1 < Model.Viewports.Count Then
                    Dim VP = Model.Viewports(n1)
                    VP.Camera.ProjectionMode = MViewport.ProjectionMode
                    VP.Camera.Target = MViewport.Target
                    VP.Camera.Rotation = MViewport.Rotation
                    VP.Camera.Distance = MViewport.Distance
                End If
                n1 += 1
            Next


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Maps each layout code to a viewport count: 1 gives 1; 2 and 3 give 2; 4, 5, 6, 7 and 9 give
    ''' 3; 8 gives 4. It then trims extra viewports from the end or appends new ones, applies the
    ''' mode and recalculates sizes. An unlisted code leaves n at 0 and keeps the current count.
    ''' Errors are swallowed without a message.
    ''' </summary>
    Public Sub SetViewportLayout(Model As devDept.Eyeshot.Model, LayoutMode As viewportLayoutType, Optional bDefault As Boolean = False)
        Dim n As Integer

        Try

            'Set Layout
            If LayoutMode = CType(1, viewportLayoutType) Then
                n = 1
            ElseIf LayoutMode = CType(9, viewportLayoutType) Then
                n = 3
            ElseIf LayoutMode = CType(3, viewportLayoutType) Then
                n = 2
            ElseIf LayoutMode = CType(2, viewportLayoutType) Then
                n = 2
            ElseIf LayoutMode = CType(7, viewportLayoutType) Then
                n = 3
            ElseIf LayoutMode = CType(5, viewportLayoutType) Then
                n = 3
            ElseIf LayoutMode = CType(4, viewportLayoutType) Then
                n = 3
            ElseIf LayoutMode = CType(6, viewportLayoutType) Then
                n = 3
            ElseIf LayoutMode = CType(8, viewportLayoutType) Then
                n = 4
            End If

            With Model
                Dim c1 = .Viewports.Count

                If n < 1 Then
                ElseIf .Viewports.Count > n Then
                    While .Viewports.Count > n
                        .Viewports.RemoveAt(.Viewports.Count - 1)
                    End While
                Else
                    While .Viewports.Count < n
                        .Viewports.Add(New Viewport())
                    End While
                End If
                .LayoutMode = LayoutMode
                .UpdateViewportsSizeAndLocation()

                ' With bDefault, two to four viewports each get a preset view followed by ZoomFit.
                ' A single viewport is left as it was.
                If bDefault Then
                    If .Viewports.Count = 1 Then
                    ElseIf .Viewports.Count = 2 Then
                        .Viewports(0).SetView(CType(4, viewType))
                        .Viewports(0).ZoomFit()
                        .Viewports(1).SetView(CType(0, viewType))
                        .Viewports(1).ZoomFit()
                    ElseIf .Viewports.Count = 3 Then
                        .Viewports(0).SetView(CType(4, viewType))
                        .Viewports(0).ZoomFit()
                        .Viewports(1).SetView(CType(0, viewType))
                        .Viewports(1).ZoomFit()
                        .Viewports(2).SetView(CType(3, viewType))
                        .Viewports(2).ZoomFit()
                    ElseIf .Viewports.Count = 4 Then
                        .Viewports(0).SetView(CType(4, viewType))
                        .Viewports(0).ZoomFit()
                        .Viewports(1).SetView(CType(0, viewType))
                        .Viewports(1).ZoomFit()
                        .Viewports(2).SetView(CType(3, viewType))
                        .Viewports(2).ZoomFit()
                        .Viewports(3).SetView(CType(36, viewType))
                        .Viewports(3).ZoomFit()
                    End If
                End If
            End With

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Serializable record of a feature placed as a block. KeyValue names the block and keys
    ''' lookups in FindFeatureBlock, X/Y/Z give the insertion point, and Ax and Az are the rotations
    ''' Add applies, in degrees. As a structure it is copied on assignment and when read from the
    ''' list, so changing a returned value does not change the entry in FeatureBlocks.
    ''' </summary>
    <Serializable>
    Public Structure CustomData
        Public Feature As String
        Public KeyValue As String
        Public Title As String
        Public Value1 As String
        Public Value2 As String
        Public Value3 As String
        Public Value4 As String
        Public Value5 As String
        Public FormRelationId As String

        Public X As Double
        Public Y As Double
        Public Z As Double
        Public Ax As Double
        Public Ay As Double
        Public Az As Double

        ''' <summary>
        ''' The shorter constructors leave the coordinates and angles unset, which for a structure
        ''' means 0. Such entries are therefore inserted at the origin without rotation.
        ''' </summary>
        Public Sub New(Feature As String, KeyValue As String, Title As String,
                       Value1 As String, Value2 As String, Value3 As String, Value4 As String, Value5 As String,
                       FormRelationId As String)

            Me.Feature = Feature
            Me.KeyValue = KeyValue
            Me.Title = Title

            Me.Value1 = Value1
            Me.Value2 = Value2
            Me.Value3 = Value3
            Me.Value4 = Value4
            Me.Value5 = Value5


            Me.FormRelationId = FormRelationId
        End Sub
        Public Sub New(Feature As String, KeyValue As String, Title As String,
                       Value1 As String, Value2 As String, Value3 As String, Value4 As String, Value5 As String,
                       FormRelationId As String, X As Double, Y As Double)
            Me.Feature = Feature
            Me.KeyValue = KeyValue
            Me.Title = Title

            Me.Value1 = Value1
            Me.Value2 = Value2
            Me.Value3 = Value3
            Me.Value4 = Value4
            Me.Value5 = Value5

            Me.FormRelationId = FormRelationId

            Me.X = X
            Me.Y = Y

        End Sub
        Public Sub New(Feature As String, KeyValue As String, Title As String,
                       Value1 As String, Value2 As String, Value3 As String, Value4 As String, Value5 As String,
                       FormRelationId As String, X As Double, Y As Double, Z As Double, Ax As Double, Ay As Double, Az As Double)

            Me.Feature = Feature
            Me.KeyValue = KeyValue
            Me.Title = Title

            Me.Value1 = Value1
            Me.Value2 = Value2
            Me.Value3 = Value3
            Me.Value4 = Value4
            Me.Value5 = Value5

            Me.FormRelationId = FormRelationId

            Me.X = X
            Me.Y = Y
            Me.Z = Z
            Me.Ax = Ax
            Me.Ay = Ay
            Me.Az = Az

        End Sub
    End Structure

    ''' <summary>
    ''' Returns the first entry whose KeyValue matches, compared without regard to case under Option
    ''' Compare Text. With no match, or when FeatureBlocks is still Nothing and the loop throws, it
    ''' returns Nothing. For this structure that is a default value with Nothing strings and zero
    ''' coordinates, so a caller checks KeyValue to detect a miss.
    ''' </summary>
    Public Function FindFeatureBlock(KeyValue As String) As CustomData

        Try

            For Each Scale In FeatureBlocks
                If Scale.KeyValue = KeyValue Then
                    Return Scale
                End If
            Next
            Return Nothing

        Catch
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Replaces the whole model with a fixed demonstration. It builds a triangulated terrain over
    ''' nine points, four coloured boxes, a box-shaped hole and later a cone cut through them, and a
    ''' thin vertical section solid whose intersections with the geology go on their own layer. It
    ''' reads no builder state.
    ''' </summary>
    Public Sub Test(Model As devDept.Eyeshot.Model)

        Model.Entities.Clear()
        Model.Layers.Clear()

        Model.Layers.Add("Terrain1")
        Model.Layers("Terrain1").Color = Color.LightGray
        Model.Layers.Add("Terrain2")
        Model.Layers("Terrain2").Color = Color.LightGray
        Model.Layers.Add("Geology1")
        Model.Layers.Add("Geology2")
        Model.Layers.Add("Geology3")
        Model.Layers.Add("Hole1")
        Model.Layers("Hole1").Color = Color.LightCoral
        Model.Layers.Add("Hole2")
        Model.Layers("Hole2").Color = Color.LightGoldenrodYellow
        Model.Layers.Add("Section")
        Model.Layers("Section").Color = Color.FromArgb(100, Color.LightPink)
        Model.Layers.Add("SectionGeology")

        'Terrain
        Dim boxtrainGrid As New List(Of Point3D)
        boxtrainGrid.Add(New Point3D(0, 0, 1.1))
        boxtrainGrid.Add(New Point3D(1, 1, 1.7))
        boxtrainGrid.Add(New Point3D(2, 2, 1.7))
        boxtrainGrid.Add(New Point3D(1, -1, 1.3))
        boxtrainGrid.Add(New Point3D(2, -2, 1.3))
        boxtrainGrid.Add(New Point3D(-1, -1, 1.5))
        boxtrainGrid.Add(New Point3D(-2, -2, 1.5))
        boxtrainGrid.Add(New Point3D(-1, 1, 1.8))
        boxtrainGrid.Add(New Point3D(-2, 2, 1.8))
        Dim boxtrain As Mesh = UtilityEx.Triangulate(boxtrainGrid, CType(5, Mesh.natureType))
        boxtrain.Color = Color.LightGray
        boxtrain.LayerName = "Terrain1"
        Model.Entities.Add(boxtrain)

        'Geology1
        Dim box1 As Solid = Solid.CreateBox(2, 2, 1.7)
        box1.Translate(0, 0, 0)
        box1.ColorMethod = colorMethodType.byEntity
        box1.Color = Color.Red
        box1.LayerName = "Geology1"
        Model.Entities.Add(box1)

        Dim box2 As Solid = Solid.CreateBox(2, 2, 1.3)
        box2.Translate(0, -2, 0)
        box2.ColorMethod = colorMethodType.byEntity
        box2.Color = Color.Green
        box2.LayerName = "Geology1"
        Model.Entities.Add(box2)

        Dim box3 As Solid = Solid.CreateBox(2, 2, 1.5)
        box3.Translate(-2, -2, 0)
        box3.ColorMethod = colorMethodType.byEntity
        box3.Color = Color.Blue
        box3.LayerName = "Geology1"
        Model.Entities.Add(box3)

        Dim box4 As Solid = Solid.CreateBox(2, 2, 1.8)
        box4.Translate(-2, 0, 0)
        box4.ColorMethod = colorMethodType.byEntity
        box4.Color = Color.Yellow
        box4.LayerName = "Geology1"
        Model.Entities.Add(box4)

        'Boolean with
        Dim Hole1 As Solid = Solid.CreateBox(1, 1, 2)
        Hole1.Translate(-0.5, -0.5, 0.2)
        Hole1.LayerName = "Hole1"
        Model.Entities.Add(Hole1)

        ' The terrain mesh is turned into a solid so it can take part in Boolean differences. The
        ' pieces of the result are merged back into one mesh on Terrain2.
        Dim trainsolid As Solid = boxtrain.ConvertToSolid
        Dim trainhole As Solid() = Solid.Difference(trainsolid, Hole1, 0)

        If Not IsNothing(trainhole) Then
            Dim restrains As Mesh = Nothing
            For Each sld As Solid In trainhole
                If IsNothing(restrains) Then
                    restrains = sld.ConvertToMesh(True)
                Else
                    restrains.MergeWith(sld.ConvertToMesh(True), True, True)
                End If
            Next
            restrains.Color = Color.LightGray
            restrains.LayerName = "Terrain2"
            Model.Entities.Add(restrains)
        End If

        'Boolean without
        trainsolid.FlipNormal()
        ' With the terrain solid's normals flipped, the difference is taken the other way round,
        ' hole minus terrain, and its pieces are merged into one mesh on Hole2.
        trainhole = Solid.Difference(Hole1, trainsolid, 0)
        Dim resplug As Mesh = Nothing
        If Not IsNothing(trainhole) Then
            For Each sld As Solid In trainhole
                If IsNothing(resplug) Then
                    resplug = sld.ConvertToMesh(True)
                Else
                    resplug.MergeWith(sld.ConvertToMesh(True), True, True)
                End If
            Next
            resplug.Color = Color.LightGray
            resplug.LayerName = "Hole2"
            Model.Entities.Add(resplug)
        End If

        'Boolean on Geology1
        For i As Integer = Model.Entities.Count - 1 To 0 Step -1
            Dim ent = Model.Entities(i)

            If ent.LayerName = "Geology1" Then
                If TypeOf ent Is Solid Then

                    Dim sld As Solid = ent
                    ' A hit box is replaced in place by the first solid of its remainder, on the
                    ' same layer. The removed part, the original minus that remainder, is appended
                    ' on Geology2. A box whose difference gives no solid moves to Geology2 whole.
                    trainhole = Solid.Difference(sld, Hole1, 0)

                    If trainhole.Length > 0 Then
                        Dim rsld As Solid = trainhole(0)
                        rsld.Color = sld.Color
                        rsld.ColorMethod = colorMethodType.byEntity
                        rsld.LayerName = sld.LayerName

                        Dim params1 As TraversalParams = New TraversalParams()
                        rsld.UpdateBoundingBox(params1)

                        Model.Entities(i) = rsld

                        'Boolean2
                        Dim trainhole2 As Solid() = Solid.Difference(sld, rsld, 0)
                        If trainhole2.Length > 0 Then
                            Dim rsld2 As Solid = trainhole2(0)
                            rsld2.Color = sld.Color
                            rsld2.ColorMethod = colorMethodType.byEntity
                            rsld2.LayerName = "Geology2"
                            rsld2.UpdateBoundingBox(params1)

                            Model.Entities.Add(rsld2)
                        End If
                    Else
                        sld.LayerName = "Geology2"
                    End If

                End If
            End If
        Next i

        'Boolean on Geoloty2
        Dim Hole2 As Solid = Solid.CreateCone(0.3, 0.9, 2, 32)
        ' The same pass is repeated with a cone over all three geology layers, with cut-out parts
        ' going to Geology3.
        Hole2.Translate(0, 0, 0)

        For i As Integer = Model.Entities.Count - 1 To 0 Step -1
            Dim ent = Model.Entities(i)

            If ent.LayerName = "Geology1" Or ent.LayerName = "Geology2" Or ent.LayerName = "Geology3" Then
                If TypeOf ent Is Solid Then

                    Dim sld As Solid = ent
                    trainhole = Solid.Difference(sld, Hole2, 0)

                    If trainhole.Length > 0 Then
                        Dim rsld As Solid = trainhole(0)
                        rsld.Color = sld.Color
                        rsld.ColorMethod = colorMethodType.byEntity
                        rsld.LayerName = sld.LayerName

                        Dim params1 As TraversalParams = New TraversalParams()
                        rsld.UpdateBoundingBox(params1)

                        Model.Entities(i) = rsld

                        'Boolean2
                        Dim trainhole2 As Solid() = Solid.Difference(sld, rsld, 0)
                        If trainhole2.Length > 0 Then
                            Dim rsld2 As Solid = trainhole2(0)
                            rsld2.Color = sld.Color
                            rsld2.ColorMethod = colorMethodType.byEntity
                            rsld2.LayerName = "Geology3"
                            rsld2.UpdateBoundingBox(params1)

                            Model.Entities.Add(rsld2)
                        End If
                    Else
                        sld.LayerName = "Geology3"
                    End If

                End If
            End If
        Next i

        'Section Quad
        Dim Polona1 As New Quad(-2, -2, 0, 2, 2, 0, 2, 2, 2, -2, -2, 2)
        ' The section is a vertical quad along the diagonal from (-2, -2) to (2, 2), 2 high,
        ' turned into a thin solid on the Section layer.
        Dim SectionRegion = Region.CreatePolygon(Polona1.Vertices)
        Dim SectionBlock As Solid = SectionRegion.ConvertToSolid(0.001)
        SectionBlock.LayerName = "Section"
        Model.Entities.Add(SectionBlock)

        'Intersection
        For i As Integer = Model.Entities.Count - 1 To 0 Step -1
            Dim ent = Model.Entities(i)

            If ent.LayerName = "Geology1" Or ent.LayerName = "Geology2" Or ent.LayerName = "Geology3" Then
                If TypeOf ent Is Solid Then
                    Dim sld As Solid = ent
                    ' Only intersection results with a single portion are kept, on SectionGeology.
                    ' They are appended past the starting index, so they are not intersected
                    ' again.
                    trainhole = Solid.Intersection(sld, SectionBlock, 0)

                    If Not IsNothing(trainhole) Then
                        For Each rsld As Solid In trainhole
                            If rsld.Portions.Count = 1 Then
                                rsld.Color = sld.Color
                                rsld.ColorMethod = colorMethodType.byEntity
                                rsld.LayerName = "SectionGeology"

                                Dim params1 As TraversalParams = New TraversalParams()
                                rsld.UpdateBoundingBox(params1)

                                Model.Entities.Add(rsld)
                            End If
                        Next
                    End If
                End If
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Builds a quad in the given plane: half the width horizontally and half the width times
    ''' VertScale vertically, so Width 100 with VertScale 2 gives 50 and 100. It uses per-entity
    ''' colour and line weight and stores the quad in ClipPlane without adding it to any model.
    ''' Errors are swallowed.
    ''' </summary>
    Public Sub SetClipPlane(Plane As Plane, Width As Single, Color As Color)

        Try

            Dim h As Single = Width / 2
            Dim h2 As Single = (Width / 2 * VertScale)
            Dim pt1 As New Point2D(-1 * h, h2)
            Dim pt2 As New Point2D(h, h2)
            Dim pt3 As New Point2D(h, -1 * h2)
            Dim pt4 As New Point2D(-500 * h, -1 * h2)

            'Quad
            Dim Plane1 As New Quad(Plane, pt1, pt2, pt3, pt4)
            ClipPlane = Plane1
            Plane1.Color = Color
            Plane1.ColorMethod = colorMethodType.byEntity
            Plane1.LineWeight = 1
            Plane1.LineWeightMethod = colorMethodType.byEntity

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Values are grouped in bands: the 100s for view actions, 200s for information, 1000s and
    ''' 1100s for surface and area digitizing, 1200 and 1500s for alignment and section lines, and
    ''' 2000s for construction shapes.
    ''' </summary>
    Public Enum ActionType As Integer
        None = 0
        RotateToFace = 100
        ZoomSelected = 110
        InfoPoint = 200
        InfoSelected = 210
        DigitizeSurfacePoint = 1000
        MoveSurfacePoint = 1010
        DeleteSurfacePoint = 1020
        DigitizeAreaRectangle = 1100
        DigitizeAreaPolygon = 1110
        DigitizeAlignment = 1200
        DigitizeSectionLine = 1500
        DigitizeSectionPolyLine = 1510
        DigitizeConstructionPoint = 2000
        DigitizeConstructionLine = 2010
        DigitizeConstructionPolyLine = 2020
        DigitizeConstructionRectangle = 2030
        DigitizeConstructionQuad = 2040
        DigitizeConstructionPolygon = 2050
        ' Names the section and builder forms use for the same actions.
        Normal = None
        ''' <summary>
        ''' SectionCutLocalLine and SectionCutTwoPoints share 1500 with DigitizeSectionLine, so code
        ''' receiving the value cannot tell which name was used, and ToString gives a single name
        ''' for all three.
        ''' </summary>
        SectionCutLocalLine = DigitizeSectionLine
        SectionCutTwoPoints = DigitizeSectionLine
    End Enum
    Public Enum AxisType As Integer
        X = 0
        Y = 1
        Z = 2
    End Enum
    ''' <summary>
    ''' Values are not contiguous: Automatic is 10, so stored numbers 4 to 9 match no member.
    ''' </summary>
    Public Enum CategoryTypeDef As Integer
        Undefined = 0
        Individual = 1
        RangeEqualIntervals = 2
        RangeEqualCount = 3
        Automatic = 10
    End Enum
    ''' <summary>
    ''' Values leave gaps, such as 4, 6 and 7, so each kind is identified by its number, not its
    ''' position. A new member needs an unused number.
    ''' </summary>
    Public Enum FeatureType As Integer
        Point = 0
        Line = 1
        Rectangle = 2
        Circle = 3
        Polyline = 5
        Shape = 8
        Sphere = 10
        Cylinder = 11
        Cone = 12
        Cube = 13
        Joint = 20
        Bar = 21
        Arrow = 25
        Text = 30
        Measure = 40
        Surface = 50
        PointCloud = 55
        Section = 60
        Construction = 65
        Map = 70
        Curve = 75
        CurveFilled = 76
        BlockReference = 80
        Expression = 100
    End Enum
    Public Enum PlaneType As Integer
        XY = 0
        XZ = 1
        YZ = 2
    End Enum
    Public Enum TextDisplayType As Integer
        NoDisplay = 0
        Text = 1
        TextOnCurve = 3
        Billboard = 5
        Label = 10
    End Enum
    ''' <summary>
    ''' ByLevel, value 0, is the default Load uses for a missing column. Add scales CustomData
    ''' heights by VertScale only in this mode; ByDepth and ByTerrain keep Z unscaled.
    ''' </summary>
    Public Enum VertScaleModeType As Integer
        ByLevel = 0
        ByDepth = 1
        ByTerrain = 2
    End Enum

End Class
