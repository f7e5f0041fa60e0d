' Loads one project's tables from the database into the shared DSet DataSet, in three variants
' that differ in scope and in which tables they fetch. Each variant first replaces DSet with a new
' DataSet. It then builds a dbTable over ConnectData for each SQL query and keeps the wrapper and
' its DataTable in paired class fields, such as PointsDataTable and PointsDataTab. The broad
' variant passes the finished tables to BuildDataSet. The project-only variants repair each table
' through MetaDB when it is set, add the tables to DSet themselves and link them with
' DataRelations. An exception ends the load with a message box and no error value goes back to the
' caller.
Option Compare Text

Imports System.Data
Imports DBUtilities
Imports LogUtilities
Imports MetaDataUtilities2

Partial Public Class PointDataSet
  'global variables
  ' Global study tables
  'Points
  'Stratigraphy
  'CPT settings
  ' Water Level tables
  'analysis samples
  'Shared objects

  Public Sub LoadDataByProjectId2(ByVal ProjectId As Guid, Optional ByVal AddPrimaryKey As Boolean = False)
    ' load all data tables based on the current ProjectId (including sub projects)
    ' used for display the object state table, so it is not 
    ' updateable
    ' A - Input and validate data
    Dim strmsg As String = ""
    ' strError is passed to every dbTable constructor and tested after each one, and nothing in
    ' this method clears it again. Once it holds text, each later Tab field is left as it was
    ' before this call, and Option Compare Text makes the test case-insensitive.
    Dim strError As String = ""

    ' GetProjectIds returns text that is pasted as-is inside each IN (...) clause. It must
    ' therefore be a list the SQL accepts there, and it covers the selected project and its sub
    ' projects. The loads run in a fixed order and end with BuildDataSet(AddPrimaryKey), which an
    ' exception at any step skips.
    Try
      ' B - Identify Project and Sub Projects
      ' Clear the DataSet
      DSet = New DataSet
      ' Get list of project and subproject ids
      Dim ProjectIds As String = GetProjectIds(ProjectId)
      ' Load Global Data Tables
      ' Load all projects and subproject
      ProjectsDataTable = New dbTable(ConnectData, _
        "SELECT qryProjects.* " & _
        "FROM qryProjects " & _
        "WHERE qryProjects.ProjectId IN (" & ProjectIds & ") " & _
        "ORDER BY qryProjects.ProjectNo", "Projects", True, False, strError, Nothing)
      If strError = "" Then ProjectsDataTab = ProjectsDataTable.DataTable
      ' Load PointTypesTable
      PointTypesDataTable = New dbTable(ConnectData, _
      "SELECT PointTypes.* " & _
      "FROM Projects INNER JOIN PointTypes ON Projects.Setup = PointTypes.Setup " & _
      "WHERE Projects.ProjectId IN (" & ProjectIds & ") " & _
      "ORDER BY PointTypes.PointGroup, PointTypes.PointType", "PointTypes", True, False, strError, Nothing)
      ' PointTypes carry no ProjectId and are reached through each listed project's Setup column.
      ' With no DISTINCT, two listed projects sharing one Setup return each of its point types
      ' twice.
      If strError = "" Then
        PointTypesDataTab = PointTypesDataTable.DataTable
      End If
      ' Load all project phases
      ProjectPhasesDataTable = New dbTable(ConnectData, _
      "SELECT qryProjectPhases.* " & _
      "FROM qryProjectPhases " & _
      "WHERE qryProjectPhases.ProjectId IN (" & ProjectIds & ") " & _
      "ORDER BY qryProjectPhases.ProjectNo, qryProjectPhases.PhaseStart, qryProjectPhases.Phase", "ProjectPhases", True, False, strError, Nothing)
      ' Phases are sorted by ProjectNo first and then by PhaseStart, so one project's phases stay
      ' together in start order, with Phase breaking ties.
      If strError = "" Then ProjectPhasesDataTab = ProjectPhasesDataTable.DataTable
      ' loaad all project and sub project locations
      'Alignments
      AlignmentsDataTable = New dbTable(ConnectData, _
        "SELECT qryAlignments.* " & _
        "FROM qryAlignments " & _
        "WHERE qryAlignments.ProjectId IN (" & ProjectIds & ") AND qryAlignments.Active <> 0 " & _
        "ORDER BY qryAlignments.Alignment", "Alignments", True, False, strError, Nothing)
      ' Most location queries keep only rows whose Active value is nonzero, so any nonzero value,
      ' 1 or -1 alike, counts as active.
      If strError = "" Then AlignmentsDataTab = AlignmentsDataTable.DataTable
      ' Ordering by Alignment, Station and then Sequence keeps each alignment's vertices together
      ' and ordered along it, for code that walks the rows in sequence.
      AlignmentVerticesDataTable = New dbTable(ConnectData, _
      "SELECT qryAlignmentVertices.* " & _
      "FROM qryAlignmentVertices " & _
      "WHERE qryAlignmentVertices.ProjectId IN (" & ProjectIds & ") AND qryAlignmentVertices.Active <> 0 " & _
      "ORDER BY qryAlignmentVertices.Alignment, qryAlignmentVertices.Station, qryAlignmentVertices.Sequence", "AlignmentVertices", True, False, strError, Nothing)
      If strError = "" Then AlignmentVerticesDataTab = AlignmentVerticesDataTable.DataTable
      ' load alignment events
      AlignmentEventsDataTable = New dbTable(ConnectData, _
        "SELECT qryAlignmentEvents.* " & _
        "FROM qryAlignmentEvents " & _
        "WHERE qryAlignmentEvents.ProjectId IN (" & ProjectIds & ") AND qryAlignmentEvents.Active <> 0 " & _
        "ORDER BY qryAlignmentEvents.Alignment, qryAlignmentEvents.EventType, qryAlignmentEvents.Station1", "qryAlignmentEvents", True, False, strError, Nothing)
      ' Events are ordered by Alignment, EventType and then Station1, so events of one type on one
      ' alignment run in increasing Station1.
      If strError = "" Then AlignmentEventsDataTab = AlignmentEventsDataTable.DataTable
      ' load areas
      AreasDataTable = New dbTable(ConnectData, _
      "SELECT qryAreas.* " & _
      "FROM qryAreas " & _
      "WHERE qryAreas.ProjectId IN (" & ProjectIds & ") AND qryAreas.Active <> 0 " & _
      "ORDER BY qryAreas.Area", "Areas", True, False, strError, Nothing)
      ' Areas follow the alignment pattern: the parent list is filtered on Active and sorted by
      ' name, and the vertices come next.
      If strError = "" Then AreasDataTab = AreasDataTable.DataTable
      ' Sorting by Area and then Sequence yields each area's vertices as one block in Sequence
      ' order.
      AreaVerticesDataTable = New dbTable(ConnectData, _
      "SELECT qryAreaVertices.* " & _
      "FROM qryAreaVertices " & _
      "WHERE qryAreaVertices.ProjectId IN (" & ProjectIds & ") AND qryAreaVertices.Active <> 0 " & _
      "ORDER BY qryAreaVertices.Area, qryAreaVertices.Sequence", "AreaVertices", True, False, strError, Nothing)
      If strError = "" Then AreaVerticesDataTab = AreaVerticesDataTable.DataTable
      ' Load Sections
      SectionsDataTable = New dbTable(ConnectData, _
        "SELECT qrySections.* " & _
        "FROM qrySections " & _
        "WHERE qrySections.ProjectId IN (" & ProjectIds & ") AND qrySections.Active <> 0 " & _
        "ORDER BY qrySections.[Section]", "Sections", True, False, strError, Nothing)
      ' Column names such as Section and Surface are written in brackets so the SQL reads them as
      ' identifiers rather than keywords.
      If strError = "" Then SectionsDataTab = SectionsDataTable.DataTable
      ' SectionPoints
      SectionPointsDataTable = New dbTable(ConnectData, _
        "SELECT qrySectionPoints.* " & _
        "FROM qrySectionPoints " & _
        "WHERE qrySectionPoints.SecProjectId IN (" & ProjectIds & ") " & _
        "ORDER BY qrySectionpoints.[Section], qrySectionPoints.Sequence", "SectionPoints", True, False, strError, Nothing)
      ' SectionPoints are filtered on SecProjectId instead of ProjectId and have no Active test,
      ' so every row whose SecProjectId is in the list is kept.
      If strError = "" Then SectionPointsDataTab = SectionPointsDataTable.DataTable
      ' A surface value is kept only when both SectionActive and Active are nonzero. A value with
      ' Active set is still dropped when its section has SectionActive = 0.
      SectionSurfaceValuesDataTable = New dbTable(ConnectData, _
        "SELECT qrySectionSurfaceValues.* " & _
        "FROM qrySectionSurfaceValues " & _
        "WHERE qrySectionSurfaceValues.ProjectId IN (" & ProjectIds & ") AND qrySectionSurfaceValues.SectionActive <> 0 AND qrySectionSurfaceValues.Active <> 0 " & _
        "ORDER BY qrySectionSurfaceValues.[Section], qrySectionSurfaceValues.Surface, qrySectionSurfaceValues.Station", "SectionSurfaceValues", True, False, strError, Nothing)
      If strError = "" Then SectionSurfaceValuesDataTab = SectionSurfaceValuesDataTable.DataTable
      ' Surfaces
      SurfacesDataTable = New dbTable(ConnectData, _
        "SELECT qrySurfaces.* " & _
        "FROM qrySurfaces " & _
        "WHERE qrySurfaces.ProjectId IN (" & ProjectIds & ") AND qrySurfaces.Active <> 0 " & _
        "ORDER BY qrySurfaces.[Surface]", "Surfaces", True, False, strError, Nothing)
      If strError = "" Then SurfacesDataTab = SurfacesDataTable.DataTable
      ' user defined selections and SelectionIds
      SelectionsDataTable = New dbTable(ConnectData, _
        "SELECT qrySelections.* " & _
        "FROM qrySelections " & _
        "WHERE qrySelections.ProjectId IN (" & ProjectIds & ") " & _
        "ORDER BY qrySelections.Selection", "Selections", True, False, strError, Nothing)
      ' Selections and SelectionIds have no Active filter, so every stored selection of the listed
      ' projects is loaded.
      If strError = "" Then SelectionsDataTab = SelectionsDataTable.DataTable
      ' SelectionIds are ordered only by Selection, so the order of rows within one selection is
      ' not fixed by this query.
      SelectionIdsDataTable = New dbTable(ConnectData, _
        "SELECT qrySelectionIds.* " & _
        "FROM qrySelectionIds " & _
        "WHERE qrySelectionIds.ProjectId IN (" & ProjectIds & ") " & _
        "ORDER BY qrySelectionIds.Selection", "SelectionIds", True, False, strError, Nothing)
      If strError = "" Then SelectionIdsDataTab = SelectionIdsDataTable.DataTable
      'Load Points for the selected project
      PointsDataTable = New dbTable(ConnectData, _
        "SELECT qryPoints.* " & _
        "FROM qryPoints " & _
        "WHERE qryPoints.ProjectId = {" & ProjectId.ToString & "} AND qryPoints.Active <> 0 " & _
        "Order By qryPoints.PointNo", "Points", True, False, strError, Nothing)
      ' From the points query onward, the filter is equality with ProjectId, not the IN list.
      ' Points, strata, samples and water data therefore come only from the selected project, and
      ' the braces around the Guid text form the literal that ProjectId is compared with.
      If strError = "" Then PointsDataTab = PointsDataTable.DataTable
      'Load Strata for the selected project
      StrataDataTable = New dbTable(ConnectData, _
        "SELECT qryStrata.* " & _
        "FROM qryStrata " & _
        "WHERE qryStrata.ProjectId = {" & ProjectId.ToString & "} AND qryStrata.Active <> 0 " & _
        "ORDER BY qryStrata.PointNo, qryStrata.Interpretation, qryStrata.Depth1", "Strata", True, False, strError, Nothing)
      ' Strata are grouped per PointNo and then per Interpretation, and each group is listed by
      ' increasing Depth1.
      If strError = "" Then StrataDataTab = StrataDataTable.DataTable
      'Load Samples for the selected project
      SamplesDataTable = New dbTable(ConnectData, _
        "SELECT qrySamples.* " & _
        "FROM qrySamples " & _
        "WHERE qrySamples.ProjectId = {" & ProjectId.ToString & "} AND qrySamples.Active <> 0 " & _
        "ORDER BY qrySamples.PointNo, qrySamples.depth1, qrySamples.length", "Samples", True, False, strError, Nothing)
      ' Samples at the same PointNo and Depth1 are further ordered by length.
      If strError = "" Then SamplesDataTab = SamplesDataTable.DataTable
      'Aquifers
      AquifersDataTable = New dbTable(ConnectData, _
        "SELECT qryAquifers.* " & _
        "FROM qryAquifers " & _
        "WHERE qryAquifers.ProjectId = {" & ProjectId.ToString & "} " & _
        "ORDER BY qryAquifers.AquiferNo, qryAquifers.Aquifer", "Aquifers", True, False, strError, Nothing)
      ' Aquifers have no Active filter and are sorted by AquiferNo before the Aquifer text.
      If strError = "" Then AquifersDataTab = AquifersDataTable.DataTable
      'Intakes
      IntakesDataTable = New dbTable(ConnectData, _
        "SELECT qryIntakes.* " & _
        "FROM qryIntakes " & _
        "WHERE qryIntakes.ProjectId = {" & ProjectId.ToString & "} AND qryIntakes.Active <> 0 " & _
        "ORDER BY qryIntakes.PointNo, qryIntakes.IntakeNo", "Intakes", True, False, strError, Nothing)
      ' Intakes are sorted by PointNo and then IntakeNo.
      If strError = "" Then IntakesDataTab = IntakesDataTable.DataTable
      'WaterLevelMPs
      WaterLevelMPsDataTable = New dbTable(ConnectData, _
        "SELECT qryWaterLevelMPs.* " & _
        "FROM qryWaterLevelMPs " & _
        "WHERE qryWaterLevelMPs.ProjectId = {" & ProjectId.ToString & "} AND qryWaterLevelMPs.Active <> 0 " & _
        "ORDER BY qryWaterLevelMPs.PointNo, qryWaterLevelMPs.IntakeNo", "WaterLevelMPs", True, False, strError, Nothing)
      ' WaterLevelMPs use the same PointNo, IntakeNo order as Intakes, so rows for one intake sit
      ' at matching positions in both sorted lists.
      If strError = "" Then WaterLevelMPsDataTab = WaterLevelMPsDataTable.DataTable
      'WaterLevelAmberValues
      WaterLevelAmberValuesDataTable = New dbTable(ConnectData, _
        "SELECT qryWaterLevelAmberValues.* " & _
        "FROM qryWaterLevelAmberValues " & _
        "WHERE qryWaterLevelAmberValues.ProjectId = {" & ProjectId.ToString & "} " & _
        "ORDER BY qryWaterLevelAmberValues.PointNo, qryWaterLevelAmberValues.IntakeNo", "WaterLevelAmberValues", True, False, strError, Nothing)
      ' WaterLevelAmberValues have no Active filter, so every row of the selected project is
      ' loaded.
      If strError = "" Then WaterLevelAmberValuesDataTab = WaterLevelAmberValuesDataTable.DataTable
      'WaterLevels
      WaterLevelsDataTable = New dbTable(ConnectData, _
        "SELECT qryWaterLevels.* " & _
        "FROM qryWaterLevels " & _
        "WHERE qryWaterLevels.ProjectId = {" & ProjectId.ToString & "} AND (qryWaterlevels.QualityId <> '0' OR qryWaterlevels.QualityId IS NULL) " & _
        "ORDER BY qryWaterLevels.PointNo, qryWaterLevels.IntakeNo, qryWaterLevels.Time DESC", "WaterLevels", True, False, strError, Nothing)
      ' Rows whose QualityId is the text '0' are excluded. The IS NULL branch is needed because a
      ' plain <> test would also drop rows with no QualityId. Time DESC lists the newest reading
      ' of each intake first.
      If strError = "" Then WaterLevelsDataTab = WaterLevelsDataTable.DataTable
      'Analysis samples
      AnalysisSamplesDataTable = New dbTable(ConnectData, _
          "SELECT qryAnalysisSamples.* " & _
          "FROM qryAnalysisSamples " & _
          "WHERE qryAnalysisSamples.ProjectId = {" & ProjectId.ToString & "} AND qryAnalysisSamples.PointActive <> 0 " & _
          "ORDER BY qryAnalysisSamples.PointNo", "AnalysisSamples", True, False, strError, Nothing)
      ' Analysis samples are filtered on PointActive rather than Active and are ordered only by
      ' PointNo.
      If strError = "" Then AnalysisSamplesDataTab = AnalysisSamplesDataTable.DataTable
      ' add primary key if requested
      ' C - Add the primary keys before relationships are defined
      BuildDataSet(AddPrimaryKey)

    Catch ex As Exception
      ' The full exception text is shown and nothing is rethrown. DSet stays the new DataSet, and
      ' the Tab fields hold only what was assigned before the failure.
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Loads only the selected project, reading Projects, Points, Alignments, Areas and Models from
  ''' base tables with no Active filter, so inactive rows are included. It assembles DSet and its
  ''' relations itself instead of calling BuildDataSet.
  ''' </summary>
  Public Sub LoadDataByProjectId3(ByVal ProjectId As Guid, Optional ByVal AddPrimaryKey As Boolean = False)
    ' load all data tables based on the current ProjectId (not including sub projects)
    ' used for display the object state table, so it is not 
    ' updateable
    ' A - Input and validate data
    Dim strmsg As String = ""
    ' Only the PointTypes assignment checks strError. Every other Tab field is taken from its
    ' dbTable whatever strError holds.
    Dim strError As String = ""

    ' A failure anywhere outside the inner model Try ends the whole load at the outer Catch.
    Try
      ' B - Identify Project
      ' Clear the DataSet
      DSet = New DataSet
      ' Load Global Data Tables
      ' Load the project 
      ProjectsDataTable = New dbTable(ConnectData, _
        "SELECT Projects.* " & _
        "FROM Projects " & _
        "WHERE Projects.ProjectId = {" & ProjectId.ToString & "}", "Projects", True, False, strError, Nothing)
      ' Projects becomes the parent of every relation built below, so the later Relations.Add
      ' calls need its ProjectId column.
      ProjectsDataTab = ProjectsDataTable.DataTable
      ' Load PointTypesTable
      PointTypesDataTable = New dbTable(ConnectData, _
      "SELECT PointTypes.* " & _
      "FROM Projects INNER JOIN PointTypes ON Projects.Setup = PointTypes.Setup " & _
      "WHERE Projects.ProjectId = {" & ProjectId.ToString & "} " & _
      "ORDER BY PointTypes.PointGroup, PointTypes.PointType", "PointTypes", True, False, strError, Nothing)
      If strError = "" Then
        ' PointTypesDataTab is loaded and repaired but never added to DSet, so it is reached only
        ' through the field.
        PointTypesDataTab = PointTypesDataTable.DataTable
      End If
      'Load Points for the selected project
      PointsDataTable = New dbTable(ConnectData, _
        "SELECT Points.* " & _
        "FROM Points " & _
        "WHERE Points.ProjectId = {" & ProjectId.ToString & "} " & _
        "Order By Points.PointNo", "Points", True, False, strError, Nothing)
      ' Points are read from the base table ordered by PointNo, with no Active test.
      PointsDataTab = PointsDataTable.DataTable
      'Load Alignments
      AlignmentsDataTable = New dbTable(ConnectData, _
        "SELECT Alignments.* " & _
        "FROM Alignments " & _
        "WHERE Alignments.ProjectId = {" & ProjectId.ToString & "} " & _
        "Order By Alignments.Alignment", "Alignments", True, False, strError, Nothing)
      AlignmentsDataTab = AlignmentsDataTable.DataTable
      ' Vertices here are ordered only by Alignment, so their order within one alignment is not
      ' fixed by this query.
      AlignmentVerticesDataTable = New dbTable(ConnectData, _
        "SELECT qryAlignmentVertices.* " & _
        "FROM qryAlignmentVertices " & _
        "WHERE qryAlignmentVertices.ProjectId = {" & ProjectId.ToString & "} " & _
        "Order By qryAlignmentVertices.Alignment", "AlignmentVertices", True, False, strError, Nothing)
      AlignmentVerticesDataTab = AlignmentVerticesDataTable.DataTable
      'Load Areas
      AreasDataTable = New dbTable(ConnectData, _
        "SELECT Areas.* " & _
        "FROM Areas " & _
        "WHERE Areas.ProjectId = {" & ProjectId.ToString & "} " & _
        "Order By Areas.Area", "Areas", True, False, strError, Nothing)
      AreasDataTab = AreasDataTable.DataTable
      AreaVerticesDataTable = New dbTable(ConnectData, _
        "SELECT qryAreaVertices.* " & _
        "FROM qryAreaVertices " & _
        "WHERE qryAreaVertices.ProjectId = {" & ProjectId.ToString & "} " & _
        "Order By qryAreaVertices.Area", "AreaVertices", True, False, strError, Nothing)
      ' Area vertices are ordered only by Area.
      AreaVerticesDataTab = AreaVerticesDataTable.DataTable
      'Load Models
      Try
        ' The model loads sit in their own Try with an empty Catch. A failure there is ignored and
        ' the load goes on, and a field whose constructor threw keeps its value from before this
        ' call.
        ModelsDataTable = New dbTable(ConnectData, _
          "SELECT Models.* " & _
          "FROM Models " & _
          "WHERE Models.ProjectId = {" & ProjectId.ToString & "} " & _
          "Order By Models.Model", "Models", True, False, strError, Nothing)
        ModelsDataTab = ModelsDataTable.DataTable
        ModelBlocksDataTable = New dbTable(ConnectData, _
          "SELECT qryModelBlocks.* " & _
          "FROM qryModelBlocks " & _
          "WHERE qryModelBlocks.ProjectId = {" & ProjectId.ToString & "} " & _
          "Order By qryModelBlocks.Model, qryModelBlocks.BlockNo", "ModelBlocks", True, False, strError, Nothing)
        ModelBlocksDataTab = ModelBlocksDataTable.DataTable
        ' Model cells are ordered by Model, BlockNo, iX and then iY.
        ModelCellsDataTable = New dbTable(ConnectData, _
          "SELECT qryModelCells.* " & _
          "FROM qryModelCells " & _
          "WHERE qryModelCells.ProjectId = {" & ProjectId.ToString & "} " & _
          "Order By qryModelCells.Model, qryModelCells.BlockNo, qryModelCells.iX, qryModelCells.iY", "ModelCells", True, False, strError, Nothing)
        ModelCellsDataTab = ModelCellsDataTable.DataTable
      Catch ex As Exception
      End Try
      ' Repair Data Tables with Meta DB
      If Not IsNothing(MetaDB) Then
        ' Each table is passed to MetaDB.RepairDataTable only when MetaDB is set and the table is
        ' not Nothing, and this happens before any table joins DSet.
        If Not IsNothing(ProjectsDataTab) Then Call MetaDB.RepairDataTable(ProjectsDataTab, "")
        If Not IsNothing(PointTypesDataTab) Then Call MetaDB.RepairDataTable(PointTypesDataTab, "")
        If Not IsNothing(PointsDataTab) Then Call MetaDB.RepairDataTable(PointsDataTab, "")
        If Not IsNothing(AlignmentsDataTab) Then Call MetaDB.RepairDataTable(AlignmentsDataTab, "")
        If Not IsNothing(AlignmentVerticesDataTab) Then Call MetaDB.RepairDataTable(AlignmentVerticesDataTab, "")
        If Not IsNothing(AreasDataTab) Then Call MetaDB.RepairDataTable(AreasDataTab, "")
        If Not IsNothing(AreaVerticesDataTab) Then Call MetaDB.RepairDataTable(AreaVerticesDataTab, "")
        ' The model tables are checked for Nothing here like the others, since their loads above
        ' may have failed silently.
        If Not IsNothing(ModelsDataTab) Then Call MetaDB.RepairDataTable(ModelsDataTab, "")
        If Not IsNothing(ModelBlocksDataTab) Then Call MetaDB.RepairDataTable(ModelBlocksDataTab, "")
        If Not IsNothing(ModelCellsDataTab) Then Call MetaDB.RepairDataTable(ModelCellsDataTab, "")
      End If

      ' C - Add tables and relationships
      'Add tables to the dataset
      DSet.Tables.Add(ProjectsDataTab)
      ' Every table must already be in DSet before Relations.Add, because a relation needs both of
      ' its tables in the same DataSet.
      DSet.Tables.Add(PointsDataTab)
      DSet.Tables.Add(AlignmentsDataTab)
      DSet.Tables.Add(AlignmentVerticesDataTab)
      DSet.Tables.Add(AreasDataTab)
      DSet.Tables.Add(AreaVerticesDataTab)
      'Add relations to the dataset Project - Point
      DSet.Relations.Add("ProjectPoints", ProjectsDataTab.Columns("ProjectId"), PointsDataTab.Columns("ProjectId"), False)
      ' Passing False as createConstraints adds no unique or foreign key constraints. Child rows
      ' whose key has no parent row are therefore kept instead of raising an error.
      DSet.Relations.Add("ProjectAlignments", ProjectsDataTab.Columns("ProjectId"), AlignmentsDataTab.Columns("ProjectId"), False)
      ' AlignmentVertices hangs off Alignments through AlignmentId, a second level below Projects.
      DSet.Relations.Add("AlignmentVertices", AlignmentsDataTab.Columns("AlignmentId"), AlignmentVerticesDataTab.Columns("AlignmentId"), False)
      DSet.Relations.Add("ProjectAreas", ProjectsDataTab.Columns("ProjectId"), AreasDataTab.Columns("ProjectId"), False)
      DSet.Relations.Add("AreaVertices", AreasDataTab.Columns("AreaId"), AreaVerticesDataTab.Columns("AreaId"), False)
      ' Model tables and relations are added in their own Try. If one Add throws, for instance
      ' because a model DataTable is Nothing, the remaining model steps are skipped and the core
      ' tables above stay in DSet.
      Try
        DSet.Tables.Add(ModelsDataTab)
        DSet.Tables.Add(ModelBlocksDataTab)
        DSet.Tables.Add(ModelCellsDataTab)
        DSet.Relations.Add("ProjectModels", ProjectsDataTab.Columns("ProjectId"), ModelsDataTab.Columns("ProjectId"), False)
        DSet.Relations.Add("ModelBlocks", ModelsDataTab.Columns("ModelId"), ModelBlocksDataTab.Columns("ModelId"), False)
        ' ModelBlockCells links cells to blocks by BlockId, the third level below Projects.
        DSet.Relations.Add("ModelBlockCells", ModelBlocksDataTab.Columns("BlockId"), ModelCellsDataTab.Columns("BlockId"), False)
      Catch ex As Exception
      End Try

    Catch ex As Exception
      ' As in the other loaders, the error is only displayed, and DSet keeps whatever was added
      ' before the failure.
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Loads the selected project together with constants, CPT settings, acceptance criteria, cones
  ''' and points, with no Active filter on points. It assembles DSet and its relations itself.
  ''' </summary>
  Public Sub LoadDataByProjectId3A(ByVal ProjectId As Guid, Optional ByVal AddPrimaryKey As Boolean = False)
    ' load all data tables based on the current ProjectId (not including sub projects)
    ' used for editing CPT data (PointPushInsert)
    ' A - Input and validate data
    Dim strError As String = ""

    Try
      ' B - Identify Project
      ' Clear the DataSet
      DSet = New DataSet
      ' Load Global Data Tables
      ' Load the project 
      ProjectsDataTable = New dbTable(ConnectData, _
        "SELECT Projects.* " & _
        "FROM Projects " & _
        "WHERE Projects.ProjectId = {" & ProjectId.ToString & "}", "Projects", True, False, strError, Nothing)
      ProjectsDataTab = ProjectsDataTable.DataTable
      ' Load PointTypesTable
      PointTypesDataTable = New dbTable(ConnectData, _
      "SELECT PointTypes.* " & _
      "FROM Projects INNER JOIN PointTypes ON Projects.Setup = PointTypes.Setup " & _
      "WHERE Projects.ProjectId = {" & ProjectId.ToString & "} " & _
      "ORDER BY PointTypes.PointGroup, PointTypes.PointType", "PointTypes", True, False, strError, Nothing)
      If strError = "" Then
        PointTypesDataTab = PointTypesDataTable.DataTable
      End If
      'Load the constants table
      ConstantsDataTable = New dbTable(ConnectData, _
        "SELECT Constants.* " & _
        "FROM Constants " & _
        "ORDER BY Constants.Short, Constants.Temperature", "Constants", False, False, strError, Nothing)
      ' Constants are read with no project filter and ordered by Short and then Temperature, so
      ' the same rows load for every project.
      ConstantsDataTab = ConstantsDataTable.DataTable
      'Load CPT settings
      CPTSettingsDataTable = New dbTable(ConnectData, _
        "SELECT CPTSettings.* " & _
        "FROM CPTSettings " & _
        "WHERE CPTSettings.ProjectId = {" & ProjectId.ToString & "}", "CPTSettings", True, False, strError, Nothing)
      CPTSettingsDataTab = CPTSettingsDataTable.DataTable
      CPTGlobalSettingsDataTable = New dbTable(ConnectData, _
        "SELECT Top 1 CPTGlobalSettings.* " & _
        "FROM CPTGlobalSettings", "CPTGlobalSettings", True, False, strError, Nothing)
      ' Top 1 with no ORDER BY gives at most one global settings row, and which row it is is not
      ' fixed by the query.
      CPTGlobalSettingsDataTab = CPTGlobalSettingsDataTable.DataTable
      ' CPTAcceptanceCriteria - first select project created, then paste parent directly
      Dim strSql As String = ""
      ' The criteria query unions two selects. The first takes rows owned by the project. The
      ' second takes rows whose ProjectId equals the project's sProjectId, the parent per the
      ' comment. For a project P with sProjectId Q, rows of P and of Q both load; if sProjectId is
      ' null, the second select adds nothing.
      strSql &= "SELECT CPTAcceptanceCriteria.* " &
        "FROM CPTAcceptanceCriteria " &
        "WHERE CPTAcceptanceCriteria.ProjectId = {" & ProjectId.ToString & "}" & vbCrLf
      strSql &= "UNION" & vbCrLf
      strSql &= "SELECT CPTAcceptanceCriteria.* " &
        "FROM CPTAcceptanceCriteria " &
        "WHERE CPTAcceptanceCriteria.ProjectId IN " &
        "(SELECT sProjectId FROM Projects WHERE Projects.ProjectId = " & "{" & ProjectId.ToString & "})" & vbCrLf
      ' The ORDER BY sorts the combined result, and UNION drops rows that are identical in both
      ' halves.
      strSql &= "ORDER BY CPTAcceptanceCriteria.Interpretation, CPTAcceptanceCriteria.LayerNo, CPTAcceptanceCriteria.Station1" & vbCrLf
      CPTAcceptanceCriteriaDataTable = New dbTable(ConnectData,
        strSql, "CPTAcceptanceCriteria", True, False, strError, Nothing)
      ' Rows taken from the parent carry a ProjectId absent from ProjectsDataTab, which matters
      ' for the relation added below.
      CPTAcceptanceCriteriaDataTab = CPTAcceptanceCriteriaDataTable.DataTable
      'Load CPT cones
      CPTConesDataTable = New dbTable(ConnectData, _
      "SELECT DISTINCT CPTCones.* " & _
      "FROM ((Points INNER JOIN CPTPush ON (CPTPush.PointId = Points.PointId)) INNER JOIN CPTCones ON (CPTPush.Cone = CPTCones.Cone)) " & _
      "WHERE Points.ProjectId = {" & ProjectId.ToString & "} " & _
      "ORDER BY CPTCones.Cone", "CPTCones", True, False, strError, Nothing)
      ' Cones are reached from the project's points through CPTPush.Cone. DISTINCT lists a cone
      ' used by several pushes only once, and cones that no push uses are not loaded.
      CPTConesDataTab = CPTConesDataTable.DataTable
      'Load Points for the selected project
      PointsDataTable = New dbTable(ConnectData, _
        "SELECT Points.* " & _
        "FROM Points " & _
        "WHERE Points.ProjectId = {" & ProjectId.ToString & "} " & _
        "Order By Points.PointNo", "Points", True, False, strError, Nothing)
      ' Points are loaded from the base table with no Active test, as in LoadDataByProjectId3.
      PointsDataTab = PointsDataTable.DataTable
      ' Repair Data Tables with Meta DB
      If Not IsNothing(MetaDB) Then
        ' Repair runs per table only when both MetaDB and that table are set, before the tables
        ' join DSet.
        If Not IsNothing(ProjectsDataTab) Then Call MetaDB.RepairDataTable(ProjectsDataTab, "")
        If Not IsNothing(ConstantsDataTab) Then Call MetaDB.RepairDataTable(ConstantsDataTab, "")
        If Not IsNothing(CPTGlobalSettingsDataTab) Then Call MetaDB.RepairDataTable(CPTGlobalSettingsDataTab, "")
        If Not IsNothing(CPTSettingsDataTab) Then Call MetaDB.RepairDataTable(CPTSettingsDataTab, "")
        If Not IsNothing(CPTAcceptanceCriteriaDataTab) Then Call MetaDB.RepairDataTable(CPTAcceptanceCriteriaDataTab, "")
        If Not IsNothing(CPTConesDataTab) Then Call MetaDB.RepairDataTable(CPTConesDataTab, "")
        If Not IsNothing(PointsDataTab) Then Call MetaDB.RepairDataTable(PointsDataTab, "")
      End If

      ' C - Add tables and relationships
      'Add tables to the dataset
      DSet.Tables.Add(ProjectsDataTab)
      ' Constants, CPTGlobalSettings and CPTCones are added to DSet but get no relation.
      DSet.Tables.Add(ConstantsDataTab)
      DSet.Tables.Add(CPTGlobalSettingsDataTab)
      DSet.Tables.Add(CPTSettingsDataTab)
      DSet.Tables.Add(CPTConesDataTab)
      DSet.Tables.Add(CPTAcceptanceCriteriaDataTab)
      DSet.Tables.Add(PointsDataTab)
      'Add relations to the dataset Project - Point
      If Not IsNothing(CPTSettingsDataTab) Then DSet.Relations.Add("ProjectCPTSettings", ProjectsDataTab.Columns("ProjectId"), CPTSettingsDataTab.Columns("ProjectId"), False)
      ' The criteria relation is created without constraints, so parent-project rows whose
      ' ProjectId has no match in ProjectsDataTab remain in the table. Both CPT relations are
      ' skipped when their table is Nothing.
      If Not IsNothing(CPTAcceptanceCriteriaDataTab) Then DSet.Relations.Add("ProjectCPTAcceptanceCriteria", ProjectsDataTab.Columns("ProjectId"), CPTAcceptanceCriteriaDataTab.Columns("ProjectId"), False)
      ' ProjectPoints has no Nothing check, so a missing Points table raises an exception and ends
      ' at the Catch.
      DSet.Relations.Add("ProjectPoints", ProjectsDataTab.Columns("ProjectId"), PointsDataTab.Columns("ProjectId"), False)

    Catch ex As Exception
      ' Errors are shown to the user and swallowed, so DSet may hold only some of the tables and
      ' relations.
      MsgBox(ex.ToString)
    End Try
  End Sub

End Class
