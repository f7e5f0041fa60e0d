' Loads one drawing block and everything linked to it from an OleDb database into
' dbTable/DataTable pairs. It then links those tables in a DataSet through named DataRelations and
' writes changes back table by table. The constructor with arguments runs Load, which fills every
' pair and then calls BuildDataSet. Copy and Delete both rely on the relations BuildDataSet
' creates, and both finish by calling Save. The shared state is the public table fields, the
' DataSet PSet, and the DrawingId and BlockId that every query filters on. Every method shows
' errors in a message box and does not rethrow them, so callers see a failure only through fields
' left Nothing or a Nothing result from Copy.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports DBUtilities
Imports Utilities.Strings
Imports LogUtilities
Imports System.Windows.Forms

''' <summary>
''' Holds one block's rows for a single drawing. Most element kinds have a block-level table
''' (drAreas, drCurves and so on) and a drawing-level table (drDrawingAreas and so on) limited to
''' DrawingId, while drAxis and drTables have only the block-level one. Each ...Table field is the
''' dbTable that ran the query and is used by Save. The matching ...Tab field is its DataTable,
''' which PSet holds and Copy edits.
''' </summary>
Public Class DrawBlockDataSet
#Region "Data Members"
    ''' <summary>
    ''' Connection string passed unchanged to every dbTable built in Load, so it must be set before
    ''' Load runs.
    ''' </summary>
    Public ConnectDrawing As String
    ''' <summary>
    ''' Query wrapper for the drBlocks row whose BlockId matches; Save writes through it, and
    ''' BlocksTab is the DataTable it exposes.
    ''' </summary>
    Public BlocksTable As dbTable
    ''' <summary>
    ''' Copy and Delete use only Rows(0) of this table and skip all their work when it is empty.
    ''' </summary>
    Public BlocksTab As DataTable
    ''' <summary>
    ''' Link rows filtered on both DrawingId and BlockId; Copy reads the Active value of the new
    ''' link from Rows(0) here.
    ''' </summary>
    Public DrawingBlocksTable As dbTable
    ''' <summary>
    ''' Added to PSet, but no relation in BuildDataSet refers to it, so Copy reaches it only
    ''' directly.
    ''' </summary>
    Public DrawingBlocksTab As DataTable
    '
    Public AreasTable As dbTable
    ''' <summary>
    ''' Parent of most relations in PSet. Its AreaId column gets a unique constraint from the
    ''' constraint-creating relations, and its four axis-id columns point into AxisTab.
    ''' </summary>
    Public AreasTab As DataTable
    Public DrawingAreasTable As dbTable
    ''' <summary>
    ''' Per-drawing area rows. Their sAreaid column may name another area of the block, which Copy
    ''' remaps after all areas are copied.
    ''' </summary>
    Public DrawingAreasTab As DataTable
    '
    Public CurvesTable As dbTable
    ''' <summary>
    ''' Curve rows point at axes through PrimaryAxisId, PrimaryAxisId2, DependentAxisId and
    ''' DependentAxisId2, the same four columns that areas use.
    ''' </summary>
    Public CurvesTab As DataTable
    Public DrawingCurvesTable As dbTable
    ''' <summary>
    ''' Drawing-level curve rows; they link to CurvesTab only through the lookup relation
    ''' DrawingCurves, which enforces no constraint.
    ''' </summary>
    Public DrawingCurvesTab As DataTable
    '
    Public GLogsTable As dbTable
    Public GLogsTab As DataTable
    Public DrawingGLogsTable As dbTable
    Public DrawingGLogsTab As DataTable
    '
    Public CirclesTable As dbTable
    Public CirclesTab As DataTable
    Public DrawingCirclesTable As dbTable
    Public DrawingCirclesTab As DataTable
    '
    Public AxisTable As dbTable
    ''' <summary>
    ''' Holds every axis whose BlockId matches. Areas and curves reach their axes here through the
    ''' relations keyed on AxisId, and Copy adds one new axis row for each reference it follows.
    ''' </summary>
    Public AxisTab As DataTable
    '
    Public SymbolsTable As dbTable
    Public SymbolsTab As DataTable
    Public DrawingSymbolsTable As dbTable
    Public DrawingSymbolsTab As DataTable
    '
    Public TextsTable As dbTable
    Public TextsTab As DataTable
    Public DrawingTextsTable As dbTable
    Public DrawingTextsTab As DataTable
    '
    Public SectionsTable As dbTable
    Public SectionsTab As DataTable
    Public DrawingSectionsTable As dbTable
    Public DrawingSectionsTab As DataTable
    '
    Public MapsTable As dbTable
    Public MapsTab As DataTable
    Public DrawingMapsTable As dbTable
    Public DrawingMapsTab As DataTable
    '
    Public ShapesTable As dbTable
    Public ShapesTab As DataTable
    Public DrawingShapesTable As dbTable
    Public DrawingShapesTab As DataTable
    '
    Public TablesTable As dbTable
    ''' <summary>
    ''' Block-level rows loaded in Sequence order and linked to the block through BlockTables; there
    ''' is no drawing-level counterpart.
    ''' </summary>
    Public TablesTab As DataTable
    '
    Public ErrMessage As String = ""
    '
    Public PSet As DataSet
    ''' <summary>
    ''' Every drawing-level query filters on this id, and Copy writes it into the new drawing-block
    ''' link.
    ''' </summary>
    Public DrawingId As Guid
    ''' <summary>
    ''' Copy leaves this unchanged. After a copy, the object still refers to the source block while
    ''' its tables also hold the new rows.
    ''' </summary>
    Public BlockId As Guid
    '
    Public ParentForm As Object
#End Region
#Region "Constructors"
    ''' <summary>
    ''' Leaves every table field Nothing. The caller must set ConnectDrawing, DrawingId and BlockId
    ''' and call Load before Copy or Delete; Save alone skips the tables that are Nothing.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Stores the connection, the ids and the optional progress form, then loads at once. Load has
    ''' its own handler, so this catch is reached only if something escapes it.
    ''' </summary>
    Public Sub New(ConnectDrawing As String, DrawingId As Guid, BlockId As Guid, Optional ParentForm As Object = Nothing)
        Try
            Me.ConnectDrawing = ConnectDrawing
            Me.ParentForm = ParentForm
            Me.DrawingId = DrawingId
            Me.BlockId = BlockId
            Load()
        Catch ex As Exception
            ' The exception is shown and not rethrown, so construction always completes and the
            ' caller must inspect the fields to detect a failed load.
            MsgBox(ex.ToString)

        End Try

    End Sub
#End Region
#Region "Load"
    ''' <summary>
    ''' Runs one query per table, filtered to BlockId and, for drawing-level tables, also DrawingId,
    ''' then builds PSet. Element tables are filtered by joining through drAreas on AreaId and
    ''' testing drAreas.BlockId, and drawing-level tables join one step further through their
    ''' element table. As a result, every child row loaded has its parent in the loaded parent
    ''' table, which lets BuildDataSet add relations that enforce constraints.
    ''' </summary>
    Public Sub Load()
        Try

            ' ParentForm is typed Object, so msg.Text is bound at run time. A form without a msg
            ' member raises an error here, which the catch reports before any table is read.
            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Loading Block Definition ..."
                ' DoEvents lets the form repaint the status text before the queries below hold the
                ' UI thread.
                Application.DoEvents()
            End If

            ' Load Block Information
            '
            BlocksTable = New dbTable(ConnectDrawing, "SELECT drBlocks.* " +
                                "FROM drBlocks " +
                                "WHERE BlockId = {" + BlockId.ToString + "}", "drBlocks", True, False, ErrMessage)

            ' BuildDataSet looks tables up by the names drBlocks, drAreas and so on, which are the
            ' same strings passed as the third dbTable argument in these calls.
            BlocksTab = BlocksTable.DataTable

            ' Filtered on both ids, so this holds only this drawing's links to this block. Each
            ' GUID is wrapped in braces in the SQL text because Guid.ToString returns it without
            ' them.
            DrawingBlocksTable = New dbTable(ConnectDrawing, "SELECT drDrawingBlocks.* " +
                                 "FROM drDrawingBlocks " +
                                 "WHERE DrawingId = {" + DrawingId.ToString + "} AND " +
                                 "BlockId = {" + BlockId.ToString + "}", "drDrawingBlocks", True, False, ErrMessage)
            DrawingBlocksTab = DrawingBlocksTable.DataTable
            '
            ' Load Tables
            '
            TablesTable = New dbTable(ConnectDrawing, "SELECT drTables.* " +
                         "FROM drTables " +
                         "WHERE BlockId = {" + BlockId.ToString + "} Order By Sequence", "drTables", True, False, ErrMessage)
            ' Ordered by Sequence only; the element queries below add the element name as a second
            ' sort key.
            TablesTab = TablesTable.DataTable

            '
            'Load Areas
            '
            AreasTable = New dbTable(ConnectDrawing, "SELECT drAreas.* " +
                                 "FROM drAreas " +
                                 "WHERE BlockId = {" + BlockId.ToString + "}", "drAreas", True, False, ErrMessage)

            AreasTab = AreasTable.DataTable

            ' drDrawingAreas is filtered through an inner join to drAreas on BlockId, so every row
            ' kept has its parent area in AreasTab.
            DrawingAreasTable = New dbTable(ConnectDrawing, "SELECT drDrawingAreas.* " +
                                 "FROM drAreas INNER JOIN drDrawingAreas ON drAreas.AreaId = drDrawingAreas.AreaId " +
                                 "WHERE drDrawingAreas.DrawingId = {" + DrawingId.ToString + "} AND " +
                                 "drAreas.BlockId = {" + BlockId.ToString + "}", "drDrawingAreas", True, False, ErrMessage)

            DrawingAreasTab = DrawingAreasTable.DataTable


            '
            ' Load Symbols
            '
            SymbolsTable = New dbTable(ConnectDrawing, "SELECT drSymbols.* " +
                                     "FROM drAreas inner join drSymbols on drAreas.AreaId = drSymbols.AreaId " +
                                     "WHERE drAreas.BlockId = {" + BlockId.ToString + "} " +
                                     "ORDER BY drSymbols.Sequence, drSymbols.SymbolName", "drSymbols", True, False, ErrMessage)
            ' Only drSymbols columns are selected, so the join filters rows without adding area
            ' columns. Rows are sorted by Sequence, then SymbolName.
            SymbolsTab = SymbolsTable.DataTable

            ' Two-step join: drawing symbol to symbol on SymbolId, then symbol to area on AreaId,
            ' filtered by drawing and block. Texts, curves, circles, GLogs, sections, maps and
            ' shapes repeat the same shape.
            DrawingSymbolsTable = New dbTable(ConnectDrawing, "SELECT drDrawingSymbols.* " +
                                 "FROM drAreas INNER JOIN (drDrawingSymbols INNER JOIN drSymbols ON drDrawingSymbols.SymbolId = drSymbols.SymbolId) ON drAreas.AreaId = drSymbols.AreaId " +
                                 "WHERE drDrawingSymbols.DrawingId = {" + DrawingId.ToString + "} AND " +
                                 "drAreas.BlockId = {" + BlockId.ToString + "}", "drDrawingSymbols", True, False, ErrMessage)

            DrawingSymbolsTab = DrawingSymbolsTable.DataTable
            '
            ' Load Texts
            '
            TextsTable = New dbTable(ConnectDrawing, "SELECT drTexts.* " +
                                     "FROM drAreas inner join drTexts on drAreas.AreaId = drTexts.AreaId " +
                                     "WHERE drAreas.BlockId = {" + BlockId.ToString + "} " +
                                     "ORDER BY drTexts.Sequence, drTexts.TextName", "drTexts", True, False, ErrMessage)
            ' Texts follow the symbol pattern, sorted by Sequence and then TextName.
            TextsTab = TextsTable.DataTable

            ' Drawing text rows reach the block through drTexts and then drAreas, because only
            ' drAreas carries the BlockId filter.
            DrawingTextsTable = New dbTable(ConnectDrawing, "SELECT drDrawingTexts.* " +
                                 "FROM drAreas INNER JOIN (drDrawingTexts INNER JOIN drTexts ON drDrawingTexts.TextId = drTexts.TextId) ON drAreas.AreaId = drTexts.AreaId " +
                                 "WHERE drDrawingTexts.DrawingId = {" + DrawingId.ToString + "} AND " +
                                 "drAreas.BlockId = {" + BlockId.ToString + "}", "drDrawingTexts", True, False, ErrMessage)

            DrawingTextsTab = DrawingTextsTable.DataTable
            '
            'Load Curves
            '
            CurvesTable = New dbTable(ConnectDrawing, "SELECT drCurves.* " +
                                     "FROM drAreas inner join drCurves on drAreas.AreaId = drCurves.AreaId " +
                                     "WHERE drAreas.BlockId = {" + BlockId.ToString + "} " +
                                     "ORDER BY drCurves.Sequence, drCurves.CurveName", "drCurves", True, False, ErrMessage)
            ' CurvesTab is both a child of drAreas and the parent of the four Curve...Axis
            ' relations, because curves carry their own axis ids.
            CurvesTab = CurvesTable.DataTable

            DrawingCurvesTable = New dbTable(ConnectDrawing, "SELECT drDrawingCurves.* " +
                                 "FROM drAreas INNER JOIN (drDrawingCurves INNER JOIN drCurves ON drDrawingCurves.CurveId = drCurves.CurveId) ON drAreas.AreaId = drCurves.AreaId " +
                                 "WHERE drDrawingCurves.DrawingId = {" + DrawingId.ToString + "} AND " +
                                 "drAreas.BlockId = {" + BlockId.ToString + "}", "drDrawingCurves", True, False, ErrMessage)

            DrawingCurvesTab = DrawingCurvesTable.DataTable
            '
            'Load Circles
            '
            CirclesTable = New dbTable(ConnectDrawing, "SELECT drCircles.* " +
                                     "FROM drAreas inner join drCircles on drAreas.AreaId = drCircles.AreaId " +
                                     "WHERE drAreas.BlockId = {" + BlockId.ToString + "} " +
                                     "ORDER BY drCircles.Sequence, drCircles.CircleName", "drCircles", True, False, ErrMessage)
            ' Circles are sorted by Sequence and then CircleName, like the other named element
            ' kinds.
            CirclesTab = CirclesTable.DataTable

            DrawingCirclesTable = New dbTable(ConnectDrawing, "SELECT drDrawingCircles.* " +
                                 "FROM drAreas INNER JOIN (drDrawingCircles INNER JOIN drCircles ON drDrawingCircles.CircleId = drCircles.CircleId) ON drAreas.AreaId = drCircles.AreaId " +
                                 "WHERE drDrawingCircles.DrawingId = {" + DrawingId.ToString + "} AND " +
                                 "drAreas.BlockId = {" + BlockId.ToString + "}", "drDrawingCircles", True, False, ErrMessage)

            DrawingCirclesTab = DrawingCirclesTable.DataTable
            '
            'Load GLogs
            '
            GLogsTable = New dbTable(ConnectDrawing, "SELECT drGLogs.* " +
                                     "FROM drAreas inner join drGLogs on drAreas.AreaId = drGLogs.AreaId " +
                                     "WHERE drAreas.BlockId = {" + BlockId.ToString + "} " +
                                     "ORDER BY drGLogs.Sequence, drGLogs.GLogName", "drGLogs", True, False, ErrMessage)
            ' GLogs are sorted by Sequence and then GLogName.
            GLogsTab = GLogsTable.DataTable

            DrawingGLogsTable = New dbTable(ConnectDrawing, "SELECT drDrawingGLogs.* " +
                                 "FROM drAreas INNER JOIN (drDrawingGLogs INNER JOIN drGLogs ON drDrawingGLogs.GLogId = drGLogs.GLogId) ON drAreas.AreaId = drGLogs.AreaId " +
                                 "WHERE drDrawingGLogs.DrawingId = {" + DrawingId.ToString + "} AND " +
                                 "drAreas.BlockId = {" + BlockId.ToString + "}", "drDrawingGLogs", True, False, ErrMessage)

            DrawingGLogsTab = DrawingGLogsTable.DataTable
            '
            'Load Sections
            '
            SectionsTable = New dbTable(ConnectDrawing, "SELECT drSections.* " +
                                     "FROM drAreas inner join drSections on drAreas.AreaId = drSections.AreaId " +
                                     "WHERE drAreas.BlockId = {" + BlockId.ToString + "}", "drSections", True, False, ErrMessage)
            ' Sections, maps and shapes have no ORDER BY, so their row order is whatever the
            ' provider returns.
            SectionsTab = SectionsTable.DataTable

            DrawingSectionsTable = New dbTable(ConnectDrawing, "SELECT drDrawingSections.* " +
                                 "FROM drAreas INNER JOIN (drDrawingSections INNER JOIN drSections ON drDrawingSections.SectionId = drSections.SectionId) ON drAreas.AreaId = drSections.AreaId " +
                                 "WHERE drDrawingSections.DrawingId = {" + DrawingId.ToString + "} AND " +
                                 "drAreas.BlockId = {" + BlockId.ToString + "}", "drDrawingSections", True, False, ErrMessage)

            DrawingSectionsTab = DrawingSectionsTable.DataTable
            '
            'Load Maps
            '
            MapsTable = New dbTable(ConnectDrawing, "SELECT drMaps.* " +
                                     "FROM drAreas inner join drMaps on drAreas.AreaId = drMaps.AreaId " +
                                     "WHERE drAreas.BlockId = {" + BlockId.ToString + "}", "drMaps", True, False, ErrMessage)
            ' Maps are selected through drAreas exactly like sections.
            MapsTab = MapsTable.DataTable

            DrawingMapsTable = New dbTable(ConnectDrawing, "SELECT drDrawingMaps.* " +
                                 "FROM drAreas INNER JOIN (drDrawingMaps INNER JOIN drMaps ON drDrawingMaps.MapId = drMaps.MapId) ON drAreas.AreaId = drMaps.AreaId " +
                                 "WHERE drDrawingMaps.DrawingId = {" + DrawingId.ToString + "} AND " +
                                 "drAreas.BlockId = {" + BlockId.ToString + "}", "drDrawingMaps", True, False, ErrMessage)

            DrawingMapsTab = DrawingMapsTable.DataTable
            '
            'Load Shapes
            '
            ShapesTable = New dbTable(ConnectDrawing, "SELECT drShapes.* " +
                                     "FROM drAreas inner join drShapes on drAreas.AreaId = drShapes.AreaId " +
                                     "WHERE drAreas.BlockId = {" + BlockId.ToString + "}", "drShapes", True, False, ErrMessage)
            ' Shapes are the last element kind; each has a drawing-level companion loaded next.
            ShapesTab = ShapesTable.DataTable

            DrawingShapesTable = New dbTable(ConnectDrawing, "SELECT drDrawingShapes.* " +
                                 "FROM drAreas INNER JOIN (drDrawingShapes INNER JOIN drShapes ON drDrawingShapes.ShapeId = drShapes.ShapeId) ON drAreas.AreaId = drShapes.AreaId " +
                                 "WHERE drDrawingShapes.DrawingId = {" + DrawingId.ToString + "} AND " +
                                 "drAreas.BlockId = {" + BlockId.ToString + "}", "drDrawingShapes", True, False, ErrMessage)

            DrawingShapesTab = DrawingShapesTable.DataTable
            '
            ' Load Axis
            '
            AxisTable = New dbTable(ConnectDrawing, "SELECT drAxis.* " +
                                     "FROM drAxis " +
                                     "WHERE BlockId = {" + BlockId.ToString + "}", "drAxis", True, False, ErrMessage)
            ' Axes are loaded by BlockId directly, not through areas. An axis that no area or
            ' curve references is still loaded, but Copy duplicates only the axes that are
            ' referenced.
            AxisTab = AxisTable.DataTable

            ' Reached only if every query above succeeded. An exception in any of them skips this
            ' call, leaving PSet as it was and the later table fields Nothing.
            BuildDataSet()

        Catch ex As Exception
            ' The exception is shown and not rethrown, so the constructor returns normally even
            ' after a failed load.
            MsgBox(ex.ToString)
        End Try


    End Sub
#End Region
#Region "BuildDataSet"
    ''' <summary>
    ''' Puts all 22 DataTables into a new DataSet and links them with the named relations that Copy
    ''' walks with GetChildRows. Relations created with a final False argument are lookup-only. The
    ''' rest also add a unique constraint on the parent column and a foreign-key constraint on the
    ''' child column, so new child rows must point at a parent row already present.
    ''' </summary>
    Private Sub BuildDataSet()
        Try

            ' A new DataSet is created each time, because a DataTable can belong to only one
            ' DataSet.
            PSet = New DataSet

            PSet.Tables.Add(BlocksTab)
            PSet.Tables.Add(DrawingBlocksTab)
            PSet.Tables.Add(TablesTab)
            PSet.Tables.Add(AreasTab)
            PSet.Tables.Add(DrawingAreasTab)
            PSet.Tables.Add(SymbolsTab)
            PSet.Tables.Add(DrawingSymbolsTab)
            PSet.Tables.Add(TextsTab)
            PSet.Tables.Add(DrawingTextsTab)
            PSet.Tables.Add(CurvesTab)
            PSet.Tables.Add(DrawingCurvesTab)
            PSet.Tables.Add(CirclesTab)
            PSet.Tables.Add(DrawingCirclesTab)
            PSet.Tables.Add(GLogsTab)
            PSet.Tables.Add(DrawingGLogsTab)
            PSet.Tables.Add(SectionsTab)
            PSet.Tables.Add(DrawingSectionsTab)
            PSet.Tables.Add(MapsTab)
            PSet.Tables.Add(DrawingMapsTab)
            PSet.Tables.Add(ShapesTab)
            PSet.Tables.Add(DrawingShapesTab)
            PSet.Tables.Add(AxisTab)

            ' The links from drBlocks to drAreas, drTables and drAxis use BlockId without
            ' constraints. Deleting the block row therefore does not cascade to its areas, tables
            ' or axes in the DataSet.
            PSet.Relations.Add("BlockAreas", PSet.Tables("drBlocks").Columns("BlockId"), PSet.Tables("drAreas").Columns("BlockId"), False)
            PSet.Relations.Add("BlockTables", PSet.Tables("drBlocks").Columns("BlockId"), PSet.Tables("drTables").Columns("BlockId"), False)
            PSet.Relations.Add("BlockAxis", PSet.Tables("drBlocks").Columns("BlockId"), PSet.Tables("drAxis").Columns("BlockId"), False)
            ' From here the area-to-child relations enforce constraints. They can be created
            ' because Load fetched every child through a join to drAreas, so no child AreaId is
            ' missing from AreasTab. If one cannot be created, the catch below runs and the later
            ' relations are never added.
            PSet.Relations.Add("DrawingAreas", PSet.Tables("drAreas").Columns("AreaId"), PSet.Tables("drDrawingAreas").Columns("AreaId"))
            PSet.Relations.Add("AreaSymbols", PSet.Tables("drAreas").Columns("AreaId"), PSet.Tables("drSymbols").Columns("AreaId"))
            ' The element-to-drawing relations are lookup-only, so adding drawing rows never trips
            ' a constraint on their element rows.
            PSet.Relations.Add("DrawingSymbols", PSet.Tables("drSymbols").Columns("SymbolId"), PSet.Tables("drDrawingSymbols").Columns("SymbolId"), False)
            PSet.Relations.Add("AreaTexts", PSet.Tables("drAreas").Columns("AreaId"), PSet.Tables("drTexts").Columns("AreaId"))
            PSet.Relations.Add("DrawingTexts", PSet.Tables("drTexts").Columns("TextId"), PSet.Tables("drDrawingTexts").Columns("TextId"), False)
            PSet.Relations.Add("AreaCurves", PSet.Tables("drAreas").Columns("AreaId"), PSet.Tables("drCurves").Columns("AreaId"))
            PSet.Relations.Add("DrawingCurves", PSet.Tables("drCurves").Columns("CurveId"), PSet.Tables("drDrawingCurves").Columns("CurveId"), False)
            PSet.Relations.Add("AreaCircles", PSet.Tables("drAreas").Columns("AreaId"), PSet.Tables("drCircles").Columns("AreaId"))
            PSet.Relations.Add("DrawingCircles", PSet.Tables("drCircles").Columns("CircleId"), PSet.Tables("drDrawingCircles").Columns("CircleId"), False)
            PSet.Relations.Add("AreaGLogs", PSet.Tables("drAreas").Columns("AreaId"), PSet.Tables("drGLogs").Columns("AreaId"))
            PSet.Relations.Add("DrawingGLogs", PSet.Tables("drGLogs").Columns("GLogId"), PSet.Tables("drDrawingGLogs").Columns("GLogId"), False)
            PSet.Relations.Add("AreaSections", PSet.Tables("drAreas").Columns("AreaId"), PSet.Tables("drSections").Columns("AreaId"))
            PSet.Relations.Add("DrawingSections", PSet.Tables("drSections").Columns("SectionId"), PSet.Tables("drDrawingSections").Columns("SectionId"), False)
            PSet.Relations.Add("AreaMaps", PSet.Tables("drAreas").Columns("AreaId"), PSet.Tables("drMaps").Columns("AreaId"))
            PSet.Relations.Add("DrawingMaps", PSet.Tables("drMaps").Columns("MapId"), PSet.Tables("drDrawingMaps").Columns("MapId"), False)
            PSet.Relations.Add("AreaShapes", PSet.Tables("drAreas").Columns("AreaId"), PSet.Tables("drShapes").Columns("AreaId"))
            PSet.Relations.Add("DrawingShapes", PSet.Tables("drShapes").Columns("ShapeId"), PSet.Tables("drDrawingShapes").Columns("ShapeId"), False)
            ' These run from an area's axis-id column to drAxis.AxisId. For an area with
            ' PrimaryAxisId = P, GetChildRows("AreaPrimaryAxis") returns the axis rows whose
            ' AxisId is P, and an id with no loaded match yields none.
            PSet.Relations.Add("AreaPrimaryAxis", PSet.Tables("drAreas").Columns("PrimaryAxisId"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("AreaPrimaryAxis2", PSet.Tables("drAreas").Columns("PrimaryAxisId2"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("AreaDependentAxis", PSet.Tables("drAreas").Columns("DependentAxisId"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("AreaDependentAxis2", PSet.Tables("drAreas").Columns("DependentAxisId2"), PSet.Tables("drAxis").Columns("AxisId"), False)
            ' Same pattern for curves, which can reference axes independently of their area.
            PSet.Relations.Add("CurvePrimaryAxis", PSet.Tables("drCurves").Columns("PrimaryAxisId"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("CurvePrimaryAxis2", PSet.Tables("drCurves").Columns("PrimaryAxisId2"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("CurveDependentAxis", PSet.Tables("drCurves").Columns("DependentAxisId"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("CurveDependentAxis2", PSet.Tables("drCurves").Columns("DependentAxisId2"), PSet.Tables("drAxis").Columns("AxisId"), False)

        Catch ex As Exception
            ' If a relation failed, the ones after it are missing, and Copy later fails at the
            ' first missing relation name and reports through its own catch.
            MsgBox(ex.ToString)
        End Try

    End Sub
#End Region
    ''' <summary>
    ''' Copies the loaded block inside the DataSet under fresh GUIDs, saves it, and returns the new
    ''' BlockId. Rows are cloned with ItemArray so every column carries over, then their key and
    ''' parent-key columns are overwritten. Parent rows are added before their children so the area
    ''' constraints from BuildDataSet hold. Returns Nothing when no block row is loaded or when any
    ''' step throws.
    ''' </summary>
    Public Function Copy() As Guid
        Try
            ' Generated first because every copied area, table and axis row is stamped with it.
            Dim newBlockId As Guid = Guid.NewGuid

            If BlocksTab.Rows.Count > 0 Then

                ' Load filtered drBlocks by BlockId, so the first row is the source block.
                Dim Brow As DataRow = BlocksTab.Rows(0)
                '
                Dim newRowBlock As DataRow = BlocksTab.NewRow
                ' ItemArray copies every column, including the old BlockId, which is replaced
                ' before the row is added.
                newRowBlock.ItemArray = Brow.ItemArray
                newRowBlock("BlockId") = newBlockId
                ' For example, a block named Title is saved as Title Copy.
                newRowBlock("BlockName") = nz(Brow("BlockName"), "") + " Copy"
                BlocksTab.Rows.Add(newRowBlock)
                '
                Dim newRowDBlock As DataRow
                ' A link is made only when this drawing already links the source block. It is
                ' built column by column rather than cloned and takes its Active value from that
                ' first link.
                If DrawingBlocksTab.Rows.Count > 0 Then
                    newRowDBlock = DrawingBlocksTab.NewRow
                    newRowDBlock("DrawingId") = DrawingId
                    newRowDBlock("DrawingBlockId") = Guid.NewGuid
                    newRowDBlock("BlockId") = newBlockId
                    newRowDBlock("Active") = DrawingBlocksTab.Rows(0)("Active")
                    DrawingBlocksTab.Rows.Add(newRowDBlock)
                End If

                ' Add Tables
                '
                Dim Trows() As DataRow = Brow.GetChildRows("BlockTables")
                Dim tRow As DataRow
                ' The child rows were gathered before any new rows were added, and the new rows
                ' carry newBlockId, so they never appear in the array being walked.
                For Each tRow In Trows
                    ' Each table row gets its own new TableId; no relation uses TableId, so
                    ' nothing needs remapping afterwards.
                    Dim newTableId As Guid = Guid.NewGuid
                    Dim newRowTable As DataRow = TablesTab.NewRow
                    newRowTable.ItemArray = tRow.ItemArray
                    newRowTable("BlockId") = newBlockId
                    newRowTable("TableId") = newTableId
                    TablesTab.Rows.Add(newRowTable)
                    '
                Next
                '
                ' Add Areas
                '
                Dim drawingAreaRows As New List(Of DataRow)
                ' origAreaIds and newAreaIds are parallel lists: entry i of each holds the old and
                ' new id of the same area. drawingAreaRows collects the copied drawing-area rows,
                ' so their sAreaid can be remapped once every area has a new id.
                Dim origAreaIds As New List(Of Guid)
                Dim newAreaIds As New List(Of Guid)
                Dim Arows() As DataRow = Brow.GetChildRows("BlockAreas")
                Dim aRow, newRowArea As DataRow
                Dim newAreaId As Guid
                '
                ' Copy Area Rows
                For Each aRow In Arows
                    ' Get New Area Id
                    newAreaId = Guid.NewGuid
                    ' Add Area
                    newRowArea = AreasTab.NewRow
                    ' Cloning also keeps the source's axis ids. They are replaced below only when
                    ' a matching axis row is found; otherwise the copy still points at the
                    ' original axes.
                    newRowArea.ItemArray = aRow.ItemArray
                    newRowArea("BlockId") = newBlockId
                    newRowArea("AreaId") = newAreaId
                    ' The area row must be in AreasTab before any symbol, text or drawing-area row
                    ' naming newAreaId is added, because those relations carry foreign-key
                    ' constraints.
                    AreasTab.Rows.Add(newRowArea)
                    ' Recorded together with its new id for the sAreaid remap after the loop.
                    origAreaIds.Add(aRow("AreaId"))
                    newAreaIds.Add(newAreaId)
                    ' Add Drawing Areas
                    Dim daRows() As DataRow = aRow.GetChildRows("DrawingAreas")
                    ' Copied drawing-area rows keep their DrawingId and sAreaid from the source;
                    ' only AreaId and DrawingAreaId change here.
                    For Each daRow As DataRow In daRows
                        Dim newDrawingAreaId As Guid = Guid.NewGuid
                        Dim newRowDrawingArea As DataRow = DrawingAreasTab.NewRow
                        newRowDrawingArea.ItemArray = daRow.ItemArray
                        newRowDrawingArea("AreaId") = newAreaId
                        newRowDrawingArea("DrawingAreaId") = newDrawingAreaId
                        DrawingAreasTab.Rows.Add(newRowDrawingArea)
                        ' Set aside because its sAreaid may name an area of this block that has
                        ' not been copied yet.
                        drawingAreaRows.Add(newRowDrawingArea)
                    Next
                    ' Add Primary Axis
                    Dim pAxisRows() As DataRow = aRow.GetChildRows("AreaPrimaryAxis")
                    ' Each axis the area references is duplicated under newBlockId with a new
                    ' AxisId, and the area is repointed to it. Two areas sharing one axis
                    ' therefore end up with two separate axis copies.
                    For Each pAxisRow As DataRow In pAxisRows
                        Dim newPrimaryAxisId As Guid = Guid.NewGuid
                        Dim newRowPrimaryAxis As DataRow = AxisTab.NewRow
                        newRowPrimaryAxis.ItemArray = pAxisRow.ItemArray
                        newRowPrimaryAxis("BlockId") = newBlockId
                        newRowPrimaryAxis("AxisId") = newPrimaryAxisId
                        AxisTab.Rows.Add(newRowPrimaryAxis)
                        ' The area row is already in the table; the axis relations have no
                        ' constraints, so changing this column is allowed.
                        newRowArea("PrimaryAxisId") = newPrimaryAxisId
                    Next
                    ' The second primary axis follows the same steps through PrimaryAxisId2.
                    Dim pAxisRows2() As DataRow = aRow.GetChildRows("AreaPrimaryAxis2")
                    For Each pAxisRow2 As DataRow In pAxisRows2
                        Dim newPrimaryAxisId2 As Guid = Guid.NewGuid
                        Dim newRowPrimaryAxis2 As DataRow = AxisTab.NewRow
                        newRowPrimaryAxis2.ItemArray = pAxisRow2.ItemArray
                        newRowPrimaryAxis2("BlockId") = newBlockId
                        newRowPrimaryAxis2("AxisId") = newPrimaryAxisId2
                        AxisTab.Rows.Add(newRowPrimaryAxis2)
                        newRowArea("PrimaryAxisId2") = newPrimaryAxisId2
                    Next
                    ' Add Dependent Axis
                    Dim dAxisRows() As DataRow = aRow.GetChildRows("AreaDependentAxis")
                    ' Dependent axes repeat the pattern for DependentAxisId and then
                    ' DependentAxisId2.
                    For Each dAxisRow As DataRow In dAxisRows
                        Dim newDependentAxisId As Guid = Guid.NewGuid
                        Dim newRowDependentAxis As DataRow = AxisTab.NewRow
                        newRowDependentAxis.ItemArray = dAxisRow.ItemArray
                        newRowDependentAxis("BlockId") = newBlockId
                        newRowDependentAxis("AxisId") = newDependentAxisId
                        AxisTab.Rows.Add(newRowDependentAxis)
                        newRowArea("DependentAxisId") = newDependentAxisId
                    Next
                    Dim dAxisRows2() As DataRow = aRow.GetChildRows("AreaDependentAxis2")
                    For Each dAxisRow2 As DataRow In dAxisRows2
                        Dim newDependentAxisId2 As Guid = Guid.NewGuid
                        Dim newRowDependentAxis2 As DataRow = AxisTab.NewRow
                        newRowDependentAxis2.ItemArray = dAxisRow2.ItemArray
                        newRowDependentAxis2("BlockId") = newBlockId
                        newRowDependentAxis2("AxisId") = newDependentAxisId2
                        AxisTab.Rows.Add(newRowDependentAxis2)
                        newRowArea("DependentAxisId2") = newDependentAxisId2
                    Next
                    ' Add Symbols
                    Dim syRows() As DataRow = aRow.GetChildRows("AreaSymbols")
                    ' Each symbol gets a new SymbolId, and its drawing rows are copied inside the
                    ' same loop so they can take that id.
                    For Each syRow As DataRow In syRows
                        Dim newSymbolId As Guid = Guid.NewGuid
                        Dim newRowSymbol As DataRow = SymbolsTab.NewRow
                        newRowSymbol.ItemArray = syRow.ItemArray
                        newRowSymbol("AreaId") = newAreaId
                        newRowSymbol("SymbolId") = newSymbolId
                        SymbolsTab.Rows.Add(newRowSymbol)
                        ' Add DrawingSymbols
                        Dim dsRows() As DataRow = syRow.GetChildRows("DrawingSymbols")
                        ' Drawing symbol rows keep their DrawingId from the source; only the
                        ' symbol link and their own id change.
                        For Each dsRow As DataRow In dsRows
                            Dim newDrawingSymbolId As Guid = Guid.NewGuid
                            Dim newRowDrawingSymbol As DataRow = DrawingSymbolsTab.NewRow
                            newRowDrawingSymbol.ItemArray = dsRow.ItemArray
                            newRowDrawingSymbol("SymbolId") = newSymbolId
                            newRowDrawingSymbol("DrawingSymbolId") = newDrawingSymbolId
                            DrawingSymbolsTab.Rows.Add(newRowDrawingSymbol)
                        Next
                    Next
                    ' Add Texts
                    Dim txtRows() As DataRow = aRow.GetChildRows("AreaTexts")
                    ' Texts copy exactly as symbols do, with TextId and DrawingTextId replaced.
                    For Each txtRow As DataRow In txtRows
                        Dim newTextId As Guid = Guid.NewGuid
                        Dim newRowText As DataRow = TextsTab.NewRow
                        newRowText.ItemArray = txtRow.ItemArray
                        newRowText("AreaId") = newAreaId
                        newRowText("TextId") = newTextId
                        TextsTab.Rows.Add(newRowText)
                        ' Add DrawingText
                        Dim dtRows() As DataRow = txtRow.GetChildRows("DrawingTexts")
                        For Each dtRow As DataRow In dtRows
                            Dim newDrawingTextId As Guid = Guid.NewGuid
                            Dim newRowDrawingText As DataRow = DrawingTextsTab.NewRow
                            newRowDrawingText.ItemArray = dtRow.ItemArray
                            newRowDrawingText("TextId") = newTextId
                            newRowDrawingText("DrawingTextId") = newDrawingTextId
                            DrawingTextsTab.Rows.Add(newRowDrawingText)
                        Next
                    Next
                    ' Add Curves
                    Dim ccRows() As DataRow = aRow.GetChildRows("AreaCurves")
                    ' Curves copy their drawing rows and then their four axis references, cloning
                    ' each referenced axis just as areas do.
                    For Each ccRow As DataRow In ccRows
                        Dim newCurveId As Guid = Guid.NewGuid
                        Dim newRowCurve As DataRow = CurvesTab.NewRow
                        newRowCurve.ItemArray = ccRow.ItemArray
                        newRowCurve("AreaId") = newAreaId
                        newRowCurve("CurveId") = newCurveId
                        CurvesTab.Rows.Add(newRowCurve)
                        ' Add DrawingCurve
                        Dim dcRows() As DataRow = ccRow.GetChildRows("DrawingCurves")
                        For Each dcRow As DataRow In dcRows
                            Dim newDrawingCurveId As Guid = Guid.NewGuid
                            Dim newRowDrawingCurve As DataRow = DrawingCurvesTab.NewRow
                            newRowDrawingCurve.ItemArray = dcRow.ItemArray
                            newRowDrawingCurve("CurveId") = newCurveId
                            newRowDrawingCurve("DrawingCurveId") = newDrawingCurveId
                            DrawingCurvesTab.Rows.Add(newRowDrawingCurve)
                        Next
                        ' Add Primary Axis
                        Dim curvePAxisRows() As DataRow = ccRow.GetChildRows("CurvePrimaryAxis")
                        ' A curve that uses the same axis as its area finds the original axis row
                        ' here and gets a second, separate axis copy.
                        For Each curvePAxisRow As DataRow In curvePAxisRows
                            Dim newPrimaryAxisId As Guid = Guid.NewGuid
                            Dim newRowPrimaryAxis As DataRow = AxisTab.NewRow
                            newRowPrimaryAxis.ItemArray = curvePAxisRow.ItemArray
                            newRowPrimaryAxis("BlockId") = newBlockId
                            newRowPrimaryAxis("AxisId") = newPrimaryAxisId
                            AxisTab.Rows.Add(newRowPrimaryAxis)
                            ' newRowCurve was already added, so this updates a row in CurvesTab in
                            ' place.
                            newRowCurve("PrimaryAxisId") = newPrimaryAxisId
                        Next
                        Dim curvePAxisRows2() As DataRow = ccRow.GetChildRows("CurvePrimaryAxis2")
                        For Each curvePAxisRow2 As DataRow In curvePAxisRows2
                            Dim newPrimaryAxisId2 As Guid = Guid.NewGuid
                            Dim newRowPrimaryAxis2 As DataRow = AxisTab.NewRow
                            newRowPrimaryAxis2.ItemArray = curvePAxisRow2.ItemArray
                            newRowPrimaryAxis2("BlockId") = newBlockId
                            newRowPrimaryAxis2("AxisId") = newPrimaryAxisId2
                            AxisTab.Rows.Add(newRowPrimaryAxis2)
                            newRowCurve("PrimaryAxisId2") = newPrimaryAxisId2
                        Next
                        ' Add Dependent Axis
                        Dim curveDAxisRows() As DataRow = ccRow.GetChildRows("CurveDependentAxis")
                        For Each curveDAxisRow As DataRow In curveDAxisRows
                            Dim newDependentAxisId As Guid = Guid.NewGuid
                            Dim newRowDependentAxis As DataRow = AxisTab.NewRow
                            newRowDependentAxis.ItemArray = curveDAxisRow.ItemArray
                            newRowDependentAxis("BlockId") = newBlockId
                            newRowDependentAxis("AxisId") = newDependentAxisId
                            AxisTab.Rows.Add(newRowDependentAxis)
                            newRowCurve("DependentAxisId") = newDependentAxisId
                        Next
                        Dim curveDAxisRows2() As DataRow = ccRow.GetChildRows("CurveDependentAxis2")
                        For Each curveDAxisRow2 As DataRow In curveDAxisRows2
                            Dim newDependentAxisId2 As Guid = Guid.NewGuid
                            Dim newRowDependentAxis2 As DataRow = AxisTab.NewRow
                            newRowDependentAxis2.ItemArray = curveDAxisRow2.ItemArray
                            newRowDependentAxis2("BlockId") = newBlockId
                            newRowDependentAxis2("AxisId") = newDependentAxisId2
                            AxisTab.Rows.Add(newRowDependentAxis2)
                            newRowCurve("DependentAxisId2") = newDependentAxisId2
                        Next
                        '
                    Next
                    ' Add Circles
                    Dim cirRows() As DataRow = aRow.GetChildRows("AreaCircles")
                    ' Circles, GLogs, sections, maps and shapes follow the symbol pattern: new
                    ' element id, new AreaId, then their drawing rows.
                    For Each cirRow As DataRow In cirRows
                        Dim newCircleId As Guid = Guid.NewGuid
                        Dim newRowCircle As DataRow = CirclesTab.NewRow
                        newRowCircle.ItemArray = cirRow.ItemArray
                        newRowCircle("AreaId") = newAreaId
                        newRowCircle("CircleId") = newCircleId
                        CirclesTab.Rows.Add(newRowCircle)
                        ' Add DrawingCircle
                        Dim dcirRows() As DataRow = cirRow.GetChildRows("DrawingCircles")
                        For Each dcirRow As DataRow In dcirRows
                            Dim newDrawingCircleId As Guid = Guid.NewGuid
                            Dim newRowDrawingCircle As DataRow = DrawingCirclesTab.NewRow
                            newRowDrawingCircle.ItemArray = dcirRow.ItemArray
                            newRowDrawingCircle("CircleId") = newCircleId
                            newRowDrawingCircle("DrawingCircleId") = newDrawingCircleId
                            DrawingCirclesTab.Rows.Add(newRowDrawingCircle)
                        Next
                    Next
                    ' Add GLogs
                    Dim gRows() As DataRow = aRow.GetChildRows("AreaGLogs")
                    ' GLog copies take newAreaId and a new GLogId; their drawing rows follow in
                    ' the inner loop.
                    For Each gRow As DataRow In gRows
                        Dim newGLogId As Guid = Guid.NewGuid
                        Dim newRowGLog As DataRow = GLogsTab.NewRow
                        newRowGLog.ItemArray = gRow.ItemArray
                        newRowGLog("AreaId") = newAreaId
                        newRowGLog("GLogId") = newGLogId
                        GLogsTab.Rows.Add(newRowGLog)
                        ' Add DrawingGLog
                        Dim dgRows() As DataRow = gRow.GetChildRows("DrawingGLogs")
                        For Each dgRow As DataRow In dgRows
                            Dim newDrawingGLogId As Guid = Guid.NewGuid
                            Dim newRowDrawingGLog As DataRow = DrawingGLogsTab.NewRow
                            newRowDrawingGLog.ItemArray = dgRow.ItemArray
                            newRowDrawingGLog("GLogId") = newGLogId
                            newRowDrawingGLog("DrawingGLogId") = newDrawingGLogId
                            DrawingGLogsTab.Rows.Add(newRowDrawingGLog)
                        Next
                    Next
                    ' Add Sections
                    Dim sRows() As DataRow = aRow.GetChildRows("AreaSections")
                    ' Section copies use the same two-level pattern, with SectionId and
                    ' DrawingSectionId replaced.
                    For Each sRow As DataRow In sRows
                        Dim newSectionId As Guid = Guid.NewGuid
                        Dim newRowSection As DataRow = SectionsTab.NewRow
                        newRowSection.ItemArray = sRow.ItemArray
                        newRowSection("AreaId") = newAreaId
                        newRowSection("SectionId") = newSectionId
                        SectionsTab.Rows.Add(newRowSection)
                        ' Add DrawingSection
                        Dim dsRows() As DataRow = sRow.GetChildRows("DrawingSections")
                        For Each dsRow As DataRow In dsRows
                            Dim newDrawingSectionId As Guid = Guid.NewGuid
                            Dim newRowDrawingSection As DataRow = DrawingSectionsTab.NewRow
                            newRowDrawingSection.ItemArray = dsRow.ItemArray
                            newRowDrawingSection("SectionId") = newSectionId
                            newRowDrawingSection("DrawingSectionId") = newDrawingSectionId
                            DrawingSectionsTab.Rows.Add(newRowDrawingSection)
                        Next
                    Next
                    ' Add Maps
                    Dim mRows() As DataRow = aRow.GetChildRows("AreaMaps")
                    ' Map copies replace MapId and DrawingMapId.
                    For Each mRow As DataRow In mRows
                        Dim newMapId As Guid = Guid.NewGuid
                        Dim newRowMap As DataRow = MapsTab.NewRow
                        newRowMap.ItemArray = mRow.ItemArray
                        newRowMap("AreaId") = newAreaId
                        newRowMap("MapId") = newMapId
                        MapsTab.Rows.Add(newRowMap)
                        ' Add DrawingMap
                        Dim dmRows() As DataRow = mRow.GetChildRows("DrawingMaps")
                        For Each dmRow As DataRow In dmRows
                            Dim newDrawingMapId As Guid = Guid.NewGuid
                            Dim newRowDrawingMap As DataRow = DrawingMapsTab.NewRow
                            newRowDrawingMap.ItemArray = dmRow.ItemArray
                            newRowDrawingMap("MapId") = newMapId
                            newRowDrawingMap("DrawingMapId") = newDrawingMapId
                            DrawingMapsTab.Rows.Add(newRowDrawingMap)
                        Next
                    Next
                    ' Add Shapes
                    Dim shRows() As DataRow = aRow.GetChildRows("AreaShapes")
                    ' Shapes are the last element kind copied for each area.
                    For Each shRow As DataRow In shRows
                        Dim newShapeId As Guid = Guid.NewGuid
                        Dim newRowShape As DataRow = ShapesTab.NewRow
                        newRowShape.ItemArray = shRow.ItemArray
                        newRowShape("AreaId") = newAreaId
                        newRowShape("ShapeId") = newShapeId
                        ShapesTab.Rows.Add(newRowShape)
                        ' Add DrawingShape
                        Dim dshRows() As DataRow = shRow.GetChildRows("DrawingShapes")
                        For Each dshRow As DataRow In dshRows
                            Dim newDrawingShapeId As Guid = Guid.NewGuid
                            Dim newRowDrawingShape As DataRow = DrawingShapesTab.NewRow
                            newRowDrawingShape.ItemArray = dshRow.ItemArray
                            newRowDrawingShape("ShapeId") = newShapeId
                            newRowDrawingShape("DrawingShapeId") = newDrawingShapeId
                            DrawingShapesTab.Rows.Add(newRowDrawingShape)
                        Next
                    Next
                Next
                ' Reset Sectional Area Ids
                Dim nrow As DataRow
                ' Runs after every area has been copied: a drawing-area row whose sAreaid names an
                ' original area is pointed at that area's copy. For example, if areas A and B
                ' become A2 and B2, a copied row with sAreaid = B changes to B2. A null sAreaid,
                ' or one naming an area outside this block, is left as it is.
                For Each nrow In drawingAreaRows
                    If Not IsDBNull(nrow("sAreaid")) Then
                        For i As Integer = 0 To origAreaIds.Count - 1
                            ' Linear search over the parallel lists. Exit For stops at the first
                            ' match, since drAreas.AreaId is unique under the relation constraints
                            ' and each original id appears once.
                            If origAreaIds.Item(i) = CType(nrow("sAreaid"), Guid) Then
                                nrow("sAreaid") = newAreaIds.Item(i)
                                Exit For
                            End If
                        Next
                    End If
                Next
                '
                Call Save()

                ' Save handles its own errors, so newBlockId is returned even if writing failed.
                Return newBlockId
            Else
                ' No block row is loaded, so nothing is copied or saved.
                Return Nothing
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
            ' A failure part way leaves the rows added so far unsaved in the tables, and the
            ' caller gets Nothing.
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Marks the loaded block row deleted and saves. Only the drBlocks row is deleted in the
    ''' DataSet, because BlockAreas, BlockTables and BlockAxis have no constraints to cascade.
    ''' </summary>
    Public Sub Delete()
        Try
            If BlocksTab.Rows.Count > 0 Then
                Dim Brow As DataRow = BlocksTab.Rows(0)
                Brow.Delete()
                ' Save writes every table, so any other pending edits in this set are written
                ' along with the deletion.
                Call Save()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes each dbTable back in a fixed order: blocks and their drawing links, axes, areas, then
    ''' each element table followed by its drawing table, and finally tables. Axes and areas come
    ''' before the curves and elements that reference them. A table left Nothing by a failed load is
    ''' skipped, so Save can run after a partial Load.
    ''' </summary>
    Public Sub Save()
        Try

            ' Progress goes through a Message method on ParentForm, while Load writes to msg.Text,
            ' so a form passed in needs both members.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Blocks ...")

            If Not IsNothing(BlocksTable) Then
                ' Every Save call shares ErrMessage. An exception jumps straight to the catch,
                ' leaving the later tables unsaved.
                BlocksTable.Save(ErrMessage)
            End If
            If Not IsNothing(DrawingBlocksTable) Then
                DrawingBlocksTable.Save(ErrMessage)
            End If
            '
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Axis ...")
            ' Axes are saved before areas and curves, whose axis-id columns Copy points at newly
            ' added axis rows.
            If Not IsNothing(AxisTable) Then
                AxisTable.Save(ErrMessage)
            End If
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Areas ...")
            If Not IsNothing(AreasTable) Then
                AreasTable.Save(ErrMessage)
            End If
            If Not IsNothing(DrawingAreasTable) Then
                ' Drawing areas are written after areas, and they carry the remapped sAreaid
                ' values from Copy.
                DrawingAreasTable.Save(ErrMessage)
            End If
            '
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Curves ...")
            If Not IsNothing(CurvesTable) Then
                CurvesTable.Save(ErrMessage)
            End If
            If Not IsNothing(DrawingCurvesTable) Then
                DrawingCurvesTable.Save(ErrMessage)
            End If
            '
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Circles ...")
            If Not IsNothing(CirclesTable) Then
                CirclesTable.Save(ErrMessage)
            End If
            If Not IsNothing(DrawingCirclesTable) Then
                DrawingCirclesTable.Save(ErrMessage)
            End If
            '
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving GLogs ...")
            If Not IsNothing(GLogsTable) Then
                GLogsTable.Save(ErrMessage)
            End If
            If Not IsNothing(DrawingGLogsTable) Then
                DrawingGLogsTable.Save(ErrMessage)
            End If
            '
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Symbols ...")
            If Not IsNothing(SymbolsTable) Then
                SymbolsTable.Save(ErrMessage)
            End If
            If Not IsNothing(DrawingSymbolsTable) Then
                DrawingSymbolsTable.Save(ErrMessage)
            End If
            '
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Texts ...")
            If Not IsNothing(TextsTable) Then
                TextsTable.Save(ErrMessage)
            End If
            If Not IsNothing(DrawingTextsTable) Then
                DrawingTextsTable.Save(ErrMessage)
            End If
            '
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Sections ...")
            If Not IsNothing(SectionsTable) Then
                SectionsTable.Save(ErrMessage)
            End If
            If Not IsNothing(DrawingSectionsTable) Then
                DrawingSectionsTable.Save(ErrMessage)
            End If
            '
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Maps ...")
            If Not IsNothing(MapsTable) Then
                MapsTable.Save(ErrMessage)
            End If
            If Not IsNothing(DrawingMapsTable) Then
                DrawingMapsTable.Save(ErrMessage)
            End If
            '
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Shapes ...")
            If Not IsNothing(ShapesTable) Then
                ShapesTable.Save(ErrMessage)
            End If
            If Not IsNothing(DrawingShapesTable) Then
                DrawingShapesTable.Save(ErrMessage)
            End If
            '
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Tables ...")
            ' drTables rows are saved last; among these tables they depend only on the block row
            ' saved first.
            If Not IsNothing(TablesTable) Then
                TablesTable.Save(ErrMessage)
            End If


            ' Clears the status text once every table is written.
            If Not IsNothing(ParentForm) Then ParentForm.Message("")

        Catch ex As Exception
            ' Errors are shown and not rethrown, so Copy and Delete carry on as though the save
            ' completed.
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
