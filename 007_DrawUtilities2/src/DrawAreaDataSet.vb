' Loads one drawing area and everything attached to it from the drawing database into linked
' in-memory tables, and writes changes back. Load runs one query per table: area-owned tables are
' filtered by AreaId, per-drawing link tables by DrawingId through a join to their parent, and
' axes by BlockId. BuildDataSet then gathers the tables into PSet and joins them with named
' relations. Copy and Delete both start from the first loaded area row, walk those relations and
' finish by calling Save, which writes every dbTable back in a fixed order. Copy and Delete rely
' on the relations, so they only work after Load has run; the full constructor calls Load itself.
Imports Utilities.DataTableUtilities
Imports System.Data.SqlClient
Imports DBUtilities
Imports Utilities.Strings
Imports LogUtilities
Imports MapUtilities2.Coordinates


''' <summary>
''' Load reads DrawingId, BlockId and AreaId from the public fields. A caller can change them and
''' call Load again to refetch for another area; that builds new tables and a new PSet.
''' </summary>
Public Class DrawAreaDataSet

    ''' <summary>
    ''' Connection string handed to every dbTable that Load creates, so all nineteen tables come
    ''' from the same database.
    ''' </summary>
    Public ConnectDrawing As String

    ''' <summary>
    ''' Each element kind is held as a pair. The dbTable owns the query and the Save, and the
    ''' matching DataTable is its DataTable property, which callers edit between Load and Save.
    ''' Area-owned tables and their drDrawing link tables alternate in the list that follows.
    ''' </summary>
    Public DrawingAreasTable As dbTable
    Public DrawingAreasTab As DataTable
    Public AreasTable As dbTable
    Public AreasTab As DataTable
    Public DrawingCurvesTable As dbTable
    Public DrawingCurvesTab As DataTable
    Public CurvesTable As dbTable
    Public CurvesTab As DataTable
    Public DrawingCirclesTable As dbTable
    Public DrawingCirclesTab As DataTable
    Public CirclesTable As dbTable
    Public CirclesTab As DataTable
    Public DrawingGLogsTable As dbTable
    Public DrawingGLogsTab As DataTable
    Public GLogsTable As dbTable
    Public GLogsTab As DataTable
    Public AxisTable As dbTable
    Public AxisTab As DataTable
    Public DrawingSymbolsTable As dbTable
    Public DrawingSymbolsTab As DataTable
    Public SymbolsTable As dbTable
    Public SymbolsTab As DataTable
    Public TextsTable As dbTable
    Public TextsTab As DataTable
    Public DrawingTextsTable As dbTable
    Public DrawingTextsTab As DataTable
    Public DrawingSectionsTable As dbTable
    Public DrawingSectionsTab As DataTable
    Public SectionsTable As dbTable
    Public SectionsTab As DataTable
    Public DrawingMapsTable As dbTable
    Public DrawingMapsTab As DataTable
    Public MapsTable As dbTable
    Public MapsTab As DataTable
    Public DrawingShapesTable As dbTable
    Public DrawingShapesTab As DataTable
    Public ShapesTable As dbTable
    Public ShapesTab As DataTable

    ''' <summary>
    ''' The same field is passed to every dbTable constructor and Save call. After a sequence of
    ''' calls it holds whatever the last call left there, not a collected log.
    ''' </summary>
    Public ErrMessage As String = ""

    ''' <summary>
    ''' Built only by BuildDataSet and stays Nothing until Load gets that far. Copy needs its
    ''' relations for every GetChildRows call.
    ''' </summary>
    Public PSet As DataSet

    ''' <summary>
    ''' DrawingId narrows only the link tables and drDrawingAreas. BlockId is used only for the axis
    ''' query. AreaId filters every area-owned table.
    ''' </summary>
    Public DrawingId As Guid
    Public BlockId As Guid
    Public AreaId As Guid

    ''' <summary>
    ''' Untyped and late bound. Load needs a control named msg with a Text property, and Save needs
    ''' a Message method taking a string. When it is Nothing, all progress reporting is skipped.
    ''' </summary>
    Public ParentForm

    ''' <summary>
    ''' Leaves every table Nothing. Save tolerates that through its IsNothing checks, but Copy and
    ''' Delete read AreasTab directly, so they end in the exception handler's message box until Load
    ''' has been called.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Any exception from Load is shown in a message box and not rethrown, so the caller still gets
    ''' an instance whose tables may be only partly loaded.
    ''' </summary>
    Public Sub New(ConnectDrawing As String, DrawingId As Guid, BlockId As Guid, AreaId As Guid, Optional ParentForm As Object = Nothing)

        Try

            Me.ConnectDrawing = ConnectDrawing

            Me.ParentForm = ParentForm

            Me.DrawingId = DrawingId
            Me.BlockId = BlockId
            Me.AreaId = AreaId

            'ver 1.0.0.269
            Load()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub


    ''' <summary>
    ''' Replaces every table and PSet with fresh ones built from the current id fields. Each query
    ''' is built by inserting the Guid's default hyphenated text between braces in the SQL.
    ''' BuildDataSet runs last because it needs all nineteen DataTables.
    ''' </summary>
    Public Sub Load()

        Dim sql As String

        Try

            ' DoEvents lets the form repaint the new label text before the queries below block the
            ' UI thread.
            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Loading Area Definition ..."
                Application.DoEvents()
            End If

            'PVT
            sql = "SELECT drAreas.* FROM drAreas where AreaId = {" & AreaId.ToString & "}"
            ' Copy and Delete use only the first row returned here.
            AreasTable = New dbTable(ConnectDrawing, sql, "drAreas", True, False, ErrMessage)
            AreasTab = AreasTable.DataTable

            ' Both ids are applied, so only this drawing's link rows to the area are loaded.
            sql = "SELECT drDrawingAreas.* FROM drDrawingAreas WHERE DrawingId = {" & DrawingId.ToString & "} AND AreaId = {" & AreaId.ToString & "}"
            DrawingAreasTable = New dbTable(ConnectDrawing, sql, "drDrawingAreas", True, False, ErrMessage)
            DrawingAreasTab = DrawingAreasTable.DataTable

            ' Symbols, texts, curves, circles and GLogs are ordered by Sequence and then by name.
            ' Sections, maps and shapes below have no ORDER BY.
            sql = "SELECT drSymbols.* FROM drSymbols WHERE AreaId = {" & AreaId.ToString & "} ORDER BY drSymbols.Sequence, drSymbols.SymbolName"
            SymbolsTable = New dbTable(ConnectDrawing, sql, "drSymbols", True, False, ErrMessage)
            SymbolsTab = SymbolsTable.DataTable

            ' The join to drSymbols keeps only links whose symbol belongs to this area. Links from
            ' the same symbols to other drawings are not loaded, so Copy and Delete cannot see
            ' them. The same pattern repeats for every drDrawing table below.
            sql = "SELECT drDrawingSymbols.* FROM drSymbols INNER JOIN drDrawingSymbols ON drSymbols.SymbolId = drDrawingSymbols.SymbolId" &
                  " WHERE DrawingId = {" & DrawingId.ToString & "} AND AreaId = {" & AreaId.ToString & "}"
            DrawingSymbolsTable = New dbTable(ConnectDrawing, sql, "drDrawingSymbols", True, False, ErrMessage)
            DrawingSymbolsTab = DrawingSymbolsTable.DataTable

            sql = "SELECT drTexts.* FROM drTexts WHERE AreaId = {" & AreaId.ToString & "} ORDER by drTexts.Sequence, drTexts.TextName"
            TextsTable = New dbTable(ConnectDrawing, sql, "drTexts", True, False, ErrMessage)
            TextsTab = TextsTable.DataTable

            sql = "SELECT drDrawingTexts.* FROM drTexts INNER JOIN drDrawingTexts ON drTexts.TextId = drDrawingTexts.TextId" &
                  " WHERE DrawingId = {" & DrawingId.ToString & "} AND AreaId = {" & AreaId.ToString & "}"
            DrawingTextsTable = New dbTable(ConnectDrawing, sql, "drDrawingTexts", True, False, ErrMessage)
            DrawingTextsTab = DrawingTextsTable.DataTable

            sql = "SELECT drCurves.* FROM drCurves WHERE AreaId = {" & AreaId.ToString & "} ORDER by drCurves.Sequence, drCurves.CurveName"
            CurvesTable = New dbTable(ConnectDrawing, sql, "drCurves", True, False, ErrMessage)
            CurvesTab = CurvesTable.DataTable

            sql = "SELECT drDrawingCurves.* FROM drCurves INNER JOIN drDrawingCurves ON drCurves.CurveId = drDrawingCurves.CurveId" &
                  " WHERE DrawingId = {" & DrawingId.ToString & "} AND AreaId = {" & AreaId.ToString & "}"
            DrawingCurvesTable = New dbTable(ConnectDrawing, sql, "drDrawingCurves", True, False, ErrMessage)
            DrawingCurvesTab = DrawingCurvesTable.DataTable

            sql = "SELECT drCircles.* FROM drCircles WHERE AreaId = {" & AreaId.ToString & "} ORDER by drCircles.Sequence, drCircles.CircleName"
            CirclesTable = New dbTable(ConnectDrawing, sql, "drCircles", True, False, ErrMessage)
            CirclesTab = CirclesTable.DataTable

            sql = "SELECT drDrawingCircles.* FROM drCircles INNER JOIN drDrawingCircles ON drCircles.CircleId = drDrawingCircles.CircleId" &
                  " WHERE DrawingId = {" & DrawingId.ToString & "} AND AreaId = {" & AreaId.ToString & "}"
            DrawingCirclesTable = New dbTable(ConnectDrawing, sql, "drDrawingCircles", True, False, ErrMessage)
            DrawingCirclesTab = DrawingCirclesTable.DataTable

            sql = "SELECT drGLogs.* FROM drGLogs WHERE AreaId = {" & AreaId.ToString & "} ORDER by drGLogs.Sequence, drGLogs.GLogName"
            GLogsTable = New dbTable(ConnectDrawing, sql, "drGLogs", True, False, ErrMessage)
            GLogsTab = GLogsTable.DataTable

            sql = "SELECT drDrawingGLogs.* FROM drGLogs INNER JOIN drDrawingGLogs ON drGLogs.GLogId = drDrawingGLogs.GLogId" &
                  " WHERE DrawingId = {" & DrawingId.ToString & "} AND AreaId = {" & AreaId.ToString & "}"
            DrawingGLogsTable = New dbTable(ConnectDrawing, sql, "drDrawingGLogs", True, False, ErrMessage)
            DrawingGLogsTab = DrawingGLogsTable.DataTable


            'ver 1.0.9301.40136


            sql = "SELECT drSections.* FROM drSections WHERE AreaId = {" & AreaId.ToString & "}"
            ' Loaded with the same filter as the tables above but with no ordering.
            SectionsTable = New dbTable(ConnectDrawing, sql, "drSections", True, False, ErrMessage)
            SectionsTab = SectionsTable.DataTable

            sql = "SELECT drDrawingSections.* FROM drSections INNER JOIN drDrawingSections ON drSections.SectionId = drDrawingSections.SectionId" &
                  " WHERE DrawingId = {" & DrawingId.ToString & "} AND AreaId = {" & AreaId.ToString & "}"
            DrawingSectionsTable = New dbTable(ConnectDrawing, sql, "drDrawingSections", True, False, ErrMessage)
            DrawingSectionsTab = DrawingSectionsTable.DataTable

            sql = "SELECT drMaps.* FROM drMaps WHERE AreaId = {" & AreaId.ToString & "}"
            MapsTable = New dbTable(ConnectDrawing, sql, "drMaps", True, False, ErrMessage)
            MapsTab = MapsTable.DataTable

            sql = "SELECT drDrawingMaps.* FROM drMaps INNER JOIN drDrawingMaps ON drMaps.MapId = drDrawingMaps.MapId" &
                  " WHERE DrawingId = {" & DrawingId.ToString & "} AND AreaId = {" & AreaId.ToString & "}"
            DrawingMapsTable = New dbTable(ConnectDrawing, sql, "drDrawingMaps", True, False, ErrMessage)
            DrawingMapsTab = DrawingMapsTable.DataTable

            'ver 1.2.4573.41058
            sql = "SELECT drShapes.* FROM drShapes WHERE AreaId = {" & AreaId.ToString & "}"
            ShapesTable = New dbTable(ConnectDrawing, sql, "drShapes", True, False, ErrMessage)
            ShapesTab = ShapesTable.DataTable

            sql = "SELECT drDrawingShapes.* FROM drShapes INNER JOIN drDrawingShapes ON drShapes.ShapeId = drDrawingShapes.ShapeId" &
                  " WHERE DrawingId = {" & DrawingId.ToString & "} AND AreaId = {" & AreaId.ToString & "}"
            DrawingShapesTable = New dbTable(ConnectDrawing, sql, "drDrawingShapes", True, False, ErrMessage)
            DrawingShapesTab = DrawingShapesTable.DataTable


            ' Axes are fetched for the whole block rather than the area. The axis relations in
            ' BuildDataSet pick out the rows that this area's row and its curves actually
            ' reference.
            sql = "SELECT drAxis.* FROM drAxis WHERE BlockId = {" & BlockId.ToString & "}"
            AxisTable = New dbTable(ConnectDrawing, sql, "drAxis", True, False, ErrMessage)
            AxisTab = AxisTable.DataTable

            ' Must follow every query, because BuildDataSet adds each DataTable and looks tables
            ' up by name.
            BuildDataSet()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Gathers the nineteen tables into PSet and adds the named relations that Copy and Delete
    ''' navigate. Any exception, such as a missing column or a constraint that existing rows break,
    ''' is shown in a message box. Relations after the failing one are then never added.
    ''' </summary>
    Private Sub BuildDataSet()

        Try

            ' A DataTable can belong to only one DataSet. Calling this again without a new Load
            ' would therefore throw on the first Add.
            PSet = New DataSet

            ' Tables are found by name in the Relations.Add calls below. The names passed to
            ' dbTable in Load must match these strings exactly, including the "dr" prefix.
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

            ' This overload creates constraints: a unique constraint on drAreas.AreaId and a
            ' foreign key on the child column. With the default cascade delete rule, deleting an
            ' area row also marks its child rows deleted. If a loaded child row had an AreaId with
            ' no drAreas row, this call would throw.
            PSet.Relations.Add("DrawingAreas", PSet.Tables("drAreas").Columns("AreaId"), PSet.Tables("drDrawingAreas").Columns("AreaId"))

            PSet.Relations.Add("AreaSymbols", PSet.Tables("drAreas").Columns("AreaId"), PSet.Tables("drSymbols").Columns("AreaId"))
            ' Passing False creates no constraints. The relation only lets GetChildRows find a
            ' symbol's link rows, and deleting a symbol does not cascade to them.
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

            ' The direction looks reversed on purpose. With drAreas.PrimaryAxisId as parent,
            ' GetChildRows on an area row returns the drAxis rows whose AxisId equals that value.
            ' For example, PrimaryAxisId X gives the axis row X if it was loaded for the block,
            ' and an empty array if it was not.
            PSet.Relations.Add("AreaPrimaryAxis", PSet.Tables("drAreas").Columns("PrimaryAxisId"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("AreaPrimaryAxis2", PSet.Tables("drAreas").Columns("PrimaryAxisId2"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("AreaDependentAxis", PSet.Tables("drAreas").Columns("DependentAxisId"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("AreaDependentAxis2", PSet.Tables("drAreas").Columns("DependentAxisId2"), PSet.Tables("drAxis").Columns("AxisId"), False)

            ' Without constraints, several curves may share an axis id, or leave it null, without
            ' a unique-constraint error on these columns.
            PSet.Relations.Add("CurvePrimaryAxis", PSet.Tables("drCurves").Columns("PrimaryAxisId"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("CurvePrimaryAxis2", PSet.Tables("drCurves").Columns("PrimaryAxisId2"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("CurveDependentAxis", PSet.Tables("drCurves").Columns("DependentAxisId"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("CurveDependentAxis2", PSet.Tables("drCurves").Columns("DependentAxisId2"), PSet.Tables("drAxis").Columns("AxisId"), False)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Duplicates the first area row and every row reachable from it through PSet's relations under
    ''' new Guids, then saves. Returns the new AreaId, or Nothing when no area is loaded or
    ''' something fails.
    ''' </summary>
    Public Function Copy() As Guid

        Try

            'ver 1.0.9301.40136
            Dim AreaId As Guid = Guid.NewGuid()

            ' With no area row there is nothing to copy and nothing is saved.
            If AreasTab.Rows.Count > 0 Then

                Dim Adr As DataRow = AreasTab.Rows(0)

                Dim CnAdr As DataRow = AreasTab.NewRow
                ' ItemArray copies every column value, including axis ids. Only the key and the
                ' columns set afterwards differ from the source.
                CnAdr.ItemArray = Adr.ItemArray
                CnAdr("AreaId") = AreaId
                ' For example, an area named "Pump" becomes "Pump Copy", and "Pump" is written to
                ' DesignTitle.
                CnAdr("AreaName") = nz(Adr("AreaName"), "") + " Copy"
                CnAdr("DesignTitle") = Adr("AreaName")

                ' The new area row is added before any child row. The foreign keys from the Area
                ' relations reject a child whose new AreaId has no parent row yet.
                AreasTab.Rows.Add(CnAdr)

                ' Only link rows for the current DrawingId were loaded, so the copy is linked to
                ' this drawing alone.
                For Each DrdAdr As DataRow In Adr.GetChildRows("DrawingAreas")

                    Dim DAreaId As Guid = Guid.NewGuid()

                    Dim CnDrdAdr As DataRow = DrawingAreasTab.NewRow
                    CnDrdAdr.ItemArray = DrdAdr.ItemArray
                    CnDrdAdr("AreaId") = AreaId
                    CnDrdAdr("DrawingAreaId") = DAreaId

                    DrawingAreasTab.Rows.Add(CnDrdAdr)

                Next

                ' Each referenced axis is cloned under a new AxisId, and the copied area is
                ' pointed at the clone. If no axis row matches, the copy keeps the original id
                ' from ItemArray and shares that axis. If several match, the last one assigned
                ' wins.
                For Each AxisRow1 As DataRow In Adr.GetChildRows("AreaPrimaryAxis")

                    Dim PxId As Guid = Guid.NewGuid()

                    Dim CnAxisRow1 As DataRow = AxisTab.NewRow
                    CnAxisRow1.ItemArray = AxisRow1.ItemArray
                    CnAxisRow1("AxisId") = PxId

                    AxisTab.Rows.Add(CnAxisRow1)

                    CnAdr("PrimaryAxisId") = PxId

                Next

                For Each AxisRow1 As DataRow In Adr.GetChildRows("AreaPrimaryAxis2")

                    Dim PxId As Guid = Guid.NewGuid()

                    Dim CnAxisRow1 As DataRow = AxisTab.NewRow
                    CnAxisRow1.ItemArray = AxisRow1.ItemArray
                    CnAxisRow1("AxisId") = PxId

                    AxisTab.Rows.Add(CnAxisRow1)

                    CnAdr("PrimaryAxisId2") = PxId

                Next

                For Each AxisRow1 As DataRow In Adr.GetChildRows("AreaDependentAxis")

                    Dim PxId As Guid = Guid.NewGuid()

                    Dim CnAxisRow1 As DataRow = AxisTab.NewRow
                    CnAxisRow1.ItemArray = AxisRow1.ItemArray
                    CnAxisRow1("AxisId") = PxId

                    AxisTab.Rows.Add(CnAxisRow1)

                    CnAdr("DependentAxisId") = PxId

                Next

                For Each AxisRow1 As DataRow In Adr.GetChildRows("AreaDependentAxis2")

                    Dim PxId As Guid = Guid.NewGuid()

                    Dim CnAxisRow1 As DataRow = AxisTab.NewRow
                    CnAxisRow1.ItemArray = AxisRow1.ItemArray
                    CnAxisRow1("AxisId") = PxId

                    AxisTab.Rows.Add(CnAxisRow1)

                    CnAdr("DependentAxisId2") = PxId

                Next

                ' GetChildRows returns an array, so adding rows to SymbolsTab inside the loop does
                ' not disturb it. The new rows carry the new AreaId, so they never appear as
                ' children of Adr.
                For Each SymRow As DataRow In Adr.GetChildRows("AreaSymbols")

                    Dim SymbolId As Guid = Guid.NewGuid()

                    Dim CnSymRow As DataRow = SymbolsTab.NewRow
                    CnSymRow.ItemArray = SymRow.ItemArray
                    CnSymRow("AreaId") = AreaId
                    CnSymRow("SymbolId") = SymbolId

                    SymbolsTab.Rows.Add(CnSymRow)

                    ' Link rows keep their DrawingId and other values and only receive new link
                    ' and parent ids. Texts, curves, circles, GLogs, sections, maps and shapes
                    ' below follow the same two-level pattern.
                    For Each DSymRow As DataRow In SymRow.GetChildRows("DrawingSymbols")

                        Dim DSymbolId As Guid = Guid.NewGuid()

                        Dim CnDSymRow As DataRow = DrawingSymbolsTab.NewRow
                        CnDSymRow.ItemArray = DSymRow.ItemArray
                        CnDSymRow("SymbolId") = SymbolId
                        CnDSymRow("DrawingSymbolId") = DSymbolId

                        DrawingSymbolsTab.Rows.Add(CnDSymRow)

                    Next

                Next

                For Each TextRow As DataRow In Adr.GetChildRows("AreaTexts")

                    Dim TextId As Guid = Guid.NewGuid()

                    Dim CnTextRow As DataRow = TextsTab.NewRow
                    CnTextRow.ItemArray = TextRow.ItemArray
                    CnTextRow("AreaId") = AreaId
                    CnTextRow("TextId") = TextId

                    TextsTab.Rows.Add(CnTextRow)

                    For Each DTextRow As DataRow In TextRow.GetChildRows("DrawingTexts")

                        Dim DTextId As Guid = Guid.NewGuid()

                        Dim CnDTextRow As DataRow = DrawingTextsTab.NewRow
                        CnDTextRow.ItemArray = DTextRow.ItemArray
                        CnDTextRow("TextId") = TextId
                        CnDTextRow("DrawingTextId") = DTextId

                        DrawingTextsTab.Rows.Add(CnDTextRow)

                    Next

                Next

                ' Curves are the only elements with their own axes, so each copied curve also gets
                ' cloned axis rows.
                For Each CurveRow As DataRow In Adr.GetChildRows("AreaCurves")

                    Dim CurveId As Guid = Guid.NewGuid()

                    Dim CnCurveRow As DataRow = CurvesTab.NewRow
                    CnCurveRow.ItemArray = CurveRow.ItemArray
                    CnCurveRow("AreaId") = AreaId
                    CnCurveRow("CurveId") = CurveId

                    CurvesTab.Rows.Add(CnCurveRow)

                    For Each DCurveRow As DataRow In CurveRow.GetChildRows("DrawingCurves")

                        Dim DCurveId As Guid = Guid.NewGuid()

                        Dim CnDCurveRow As DataRow = DrawingCurvesTab.NewRow
                        CnDCurveRow.ItemArray = DCurveRow.ItemArray
                        CnDCurveRow("CurveId") = CurveId
                        CnDCurveRow("DrawingCurveId") = DCurveId

                        DrawingCurvesTab.Rows.Add(CnDCurveRow)

                    Next

                    ' The column is set on a row already added to CurvesTab. Axes are cloned per
                    ' curve, so two source curves that share one axis end up with two separate
                    ' axis copies.
                    For Each AxisRow1 As DataRow In CurveRow.GetChildRows("CurvePrimaryAxis")

                        Dim PxId As Guid = Guid.NewGuid()

                        Dim CnAxisRow1 As DataRow = AxisTab.NewRow
                        CnAxisRow1.ItemArray = AxisRow1.ItemArray
                        CnAxisRow1("AxisId") = PxId

                        AxisTab.Rows.Add(CnAxisRow1)

                        CnCurveRow("PrimaryAxisId") = PxId

                    Next

                    For Each AxisRow1 As DataRow In CurveRow.GetChildRows("CurvePrimaryAxis2")

                        Dim PxId As Guid = Guid.NewGuid()

                        Dim CnAxisRow1 As DataRow = AxisTab.NewRow
                        CnAxisRow1.ItemArray = AxisRow1.ItemArray
                        CnAxisRow1("AxisId") = PxId

                        AxisTab.Rows.Add(CnAxisRow1)

                        CnCurveRow("PrimaryAxisId2") = PxId

                    Next

                    For Each AxisRow1 As DataRow In CurveRow.GetChildRows("CurveDependentAxis")

                        Dim PxId As Guid = Guid.NewGuid()

                        Dim CnAxisRow1 As DataRow = AxisTab.NewRow
                        CnAxisRow1.ItemArray = AxisRow1.ItemArray
                        CnAxisRow1("AxisId") = PxId

                        AxisTab.Rows.Add(CnAxisRow1)

                        CnCurveRow("DependentAxisId") = PxId

                    Next

                    For Each AxisRow1 As DataRow In CurveRow.GetChildRows("CurveDependentAxis2")

                        Dim PxId As Guid = Guid.NewGuid()

                        Dim CnAxisRow1 As DataRow = AxisTab.NewRow
                        CnAxisRow1.ItemArray = AxisRow1.ItemArray
                        CnAxisRow1("AxisId") = PxId

                        AxisTab.Rows.Add(CnAxisRow1)

                        CnCurveRow("DependentAxisId2") = PxId

                    Next

                Next

                For Each CircleRow As DataRow In Adr.GetChildRows("AreaCircles")

                    Dim CircleId As Guid = Guid.NewGuid()

                    Dim CnCircleRow As DataRow = CirclesTab.NewRow
                    CnCircleRow.ItemArray = CircleRow.ItemArray
                    CnCircleRow("AreaId") = AreaId
                    CnCircleRow("CircleId") = CircleId

                    CirclesTab.Rows.Add(CnCircleRow)

                    For Each DCircleRow As DataRow In CircleRow.GetChildRows("DrawingCircles")

                        Dim DCircleId As Guid = Guid.NewGuid()

                        Dim CnDCircleRow As DataRow = DrawingCirclesTab.NewRow
                        CnDCircleRow.ItemArray = DCircleRow.ItemArray
                        CnDCircleRow("CircleId") = CircleId
                        CnDCircleRow("DrawingCircleId") = DCircleId

                        DrawingCirclesTab.Rows.Add(CnDCircleRow)

                    Next

                Next

                For Each GLogRow As DataRow In Adr.GetChildRows("AreaGLogs")

                    Dim GLogId As Guid = Guid.NewGuid()

                    Dim CnGLogRow As DataRow = GLogsTab.NewRow
                    CnGLogRow.ItemArray = GLogRow.ItemArray
                    CnGLogRow("AreaId") = AreaId
                    CnGLogRow("GLogId") = GLogId

                    GLogsTab.Rows.Add(CnGLogRow)

                    For Each DGLogRow As DataRow In GLogRow.GetChildRows("DrawingGLogs")

                        Dim DGLogId As Guid = Guid.NewGuid()

                        Dim CnDGLogRow As DataRow = DrawingGLogsTab.NewRow
                        CnDGLogRow.ItemArray = DGLogRow.ItemArray
                        CnDGLogRow("GLogId") = GLogId
                        CnDGLogRow("DrawingGLogId") = DGLogId

                        DrawingGLogsTab.Rows.Add(CnDGLogRow)

                    Next

                Next

                For Each SectionRow As DataRow In Adr.GetChildRows("AreaSections")

                    Dim SectionId As Guid = Guid.NewGuid()

                    Dim CnSectionRow As DataRow = SectionsTab.NewRow
                    CnSectionRow.ItemArray = SectionRow.ItemArray
                    CnSectionRow("AreaId") = AreaId
                    CnSectionRow("SectionId") = SectionId

                    SectionsTab.Rows.Add(CnSectionRow)

                    For Each DSectionRow As DataRow In SectionRow.GetChildRows("DrawingSections")

                        Dim DSectionId As Guid = Guid.NewGuid()

                        Dim CnDSectionRow As DataRow = DrawingSectionsTab.NewRow
                        CnDSectionRow.ItemArray = DSectionRow.ItemArray
                        CnDSectionRow("SectionId") = SectionId
                        CnDSectionRow("DrawingSectionId") = DSectionId

                        DrawingSectionsTab.Rows.Add(CnDSectionRow)

                    Next

                Next

                For Each MapRow As DataRow In Adr.GetChildRows("AreaMaps")

                    Dim MapId As Guid = Guid.NewGuid()

                    Dim CnMapRow As DataRow = MapsTab.NewRow
                    CnMapRow.ItemArray = MapRow.ItemArray
                    CnMapRow("AreaId") = AreaId
                    CnMapRow("MapId") = MapId

                    MapsTab.Rows.Add(CnMapRow)

                    For Each DMapRow As DataRow In MapRow.GetChildRows("DrawingMaps")

                        Dim DMapId As Guid = Guid.NewGuid()

                        Dim CnDMapRow As DataRow = DrawingMapsTab.NewRow
                        CnDMapRow.ItemArray = DMapRow.ItemArray
                        CnDMapRow("MapId") = MapId
                        CnDMapRow("DrawingMapId") = DMapId

                        DrawingMapsTab.Rows.Add(CnDMapRow)

                    Next

                Next

                For Each ShapeRow As DataRow In Adr.GetChildRows("AreaShapes")

                    Dim ShapeId As Guid = Guid.NewGuid()

                    Dim CnShapeRow As DataRow = ShapesTab.NewRow
                    CnShapeRow.ItemArray = ShapeRow.ItemArray
                    CnShapeRow("AreaId") = AreaId
                    CnShapeRow("ShapeId") = ShapeId

                    ShapesTab.Rows.Add(CnShapeRow)

                    For Each DShapeRow As DataRow In ShapeRow.GetChildRows("DrawingShapes")

                        Dim DShapeId As Guid = Guid.NewGuid()

                        Dim CnDShapeRow As DataRow = DrawingShapesTab.NewRow
                        CnDShapeRow.ItemArray = DShapeRow.ItemArray
                        CnDShapeRow("ShapeId") = ShapeId
                        CnDShapeRow("DrawingShapeId") = DShapeId

                        DrawingShapesTab.Rows.Add(CnDShapeRow)

                    Next

                Next

                ' Save writes every table, so any other unsaved edits in these tables are written
                ' along with the copy.
                Save()

                Return AreaId

            End If

            ' Reached only when AreasTab has no rows.
            Return Nothing

        Catch ex As Exception

            ' Rows added before the exception stay in the in-memory tables and are written by a
            ' later Save.
            MsgBox(ex.ToString)

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Marks the loaded area row deleted and saves. Nothing happens when no area row was loaded.
    ''' </summary>
    Public Sub Delete()

        Try

            'ver 1.0.1.269 ****************************

            If AreasTab.Rows.Count > 0 Then

                Dim AreaRow As DataRow = AreasTab.Rows(0)

                ' The cascade rule of the constrained relations also marks deleted the area's
                ' drawing-area, symbol, text, curve, circle, GLog, section, map and shape rows.
                ' Link rows of those elements and axis rows are left as they are, because their
                ' relations were created without constraints.
                AreaRow.Delete()

                ' The deletions exist only in memory until Save pushes each table.
                Save()

            End If

            'ver 1.0.1.269 ****************************

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Calls Save on every loaded dbTable in a fixed order: axes, areas, drawing areas, then each
    ''' element table followed by its link table. New parent rows are thus written before the rows
    ''' that refer to them. The IsNothing checks let it run on a partly loaded or empty instance.
    ''' </summary>
    Public Sub Save()

        Try

            If Not IsNothing(ParentForm) Then
                ' Late-bound call. ParentForm must expose a Message method, unlike Load, which
                ' writes to msg.Text.
                ParentForm.Message("Saving Axis ...")
            End If
            ' Axes are written first because Copy points new area and curve rows at newly cloned
            ' axis ids.
            If Not IsNothing(AxisTable) Then AxisTable.Save(ErrMessage)

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving Areas ...")
            End If
            ' Areas go before drawing areas and before every element table, since all of them
            ' carry an AreaId.
            If Not IsNothing(AreasTable) Then AreasTable.Save(ErrMessage)

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving DrawingAreas ...")
            End If
            If Not IsNothing(DrawingAreasTable) Then DrawingAreasTable.Save(ErrMessage)

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving Curves ...")
            End If
            ' Each element table is saved before its link table, which carries that element's id.
            If Not IsNothing(CurvesTable) Then CurvesTable.Save(ErrMessage)
            If Not IsNothing(DrawingCurvesTable) Then DrawingCurvesTable.Save(ErrMessage)

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving Circles ...")
            End If
            If Not IsNothing(CirclesTable) Then CirclesTable.Save(ErrMessage)
            If Not IsNothing(DrawingCirclesTable) Then DrawingCirclesTable.Save(ErrMessage)

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving GLogs ...")
            End If
            If Not IsNothing(GLogsTable) Then GLogsTable.Save(ErrMessage)
            If Not IsNothing(DrawingGLogsTable) Then DrawingGLogsTable.Save(ErrMessage)

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving Symbols ...")
            End If
            If Not IsNothing(SymbolsTable) Then SymbolsTable.Save(ErrMessage)
            If Not IsNothing(DrawingSymbolsTable) Then DrawingSymbolsTable.Save(ErrMessage)

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving Texts ...")
            End If
            If Not IsNothing(TextsTable) Then TextsTable.Save(ErrMessage)
            If Not IsNothing(DrawingTextsTable) Then DrawingTextsTable.Save(ErrMessage)

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving Sections ...")
            End If
            If Not IsNothing(SectionsTable) Then SectionsTable.Save(ErrMessage)
            If Not IsNothing(DrawingSectionsTable) Then DrawingSectionsTable.Save(ErrMessage)

            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving Maps ...")
            End If
            If Not IsNothing(MapsTable) Then MapsTable.Save(ErrMessage)
            If Not IsNothing(DrawingMapsTable) Then DrawingMapsTable.Save(ErrMessage)

            'ver 1.2.4687.25617
            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Saving Shapes ...")
            End If
            ' Shapes are the last pair, matching their place at the end of Load and BuildDataSet.
            If Not IsNothing(ShapesTable) Then ShapesTable.Save(ErrMessage)
            If Not IsNothing(DrawingShapesTable) Then DrawingShapesTable.Save(ErrMessage)

            If Not IsNothing(ParentForm) Then
                ' Clears the progress text once every table has been saved.
                ParentForm.Message("")
            End If

        Catch ex As Exception

            ' An exception stops the sequence, so tables after the failing one are not written
            ' during this call.
            MsgBox(ex.ToString)

        End Try

    End Sub

End Class
