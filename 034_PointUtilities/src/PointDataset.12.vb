' Reloads the PointDataSet tables from the database for three contexts: a project with one model
' block and the surface values inside it, a project with a section, alignment and model, and a
' project's analysis planning for one year or a fixed date range. Each loader replaces DSet with
' an empty DataSet, runs dbTable queries built from the given GUIDs, stores each resulting
' DataTable in its matching DataTab field and ends with BuildDataSet. Most assignments happen only
' while the shared dbErrorMessage is still empty. The planning loader also writes to the database
' before it reads. Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports DBUtilities
Imports Utilities
Imports MDIForm
Imports LogUtilities.LogFile
Imports PointUtilities.PointDataSet.clsPointsDataRow
Imports PointUtilities.PointDataSet.clsPointsDataTable
Imports PointUtilities.PointDataSet.clsIntakesDataRow
Imports PointUtilities.PointDataSet.clsIntakesDataTable
Imports PointUtilities.PointDataSet.clsSubstancesDataRow
Imports PointUtilities.PointDataSet.clsSubstancesDataTable
Imports PointUtilities.PointDataSet.clsSubstancesIUPACDataRow
Imports PointUtilities.PointDataSet.clsSubstancesIUPACDataTable
Imports PointUtilities.PointDataSet.clsAnalysisSamplesDataRow
Imports PointUtilities.PointDataSet.clsAnalysisSamplesDataTable
Imports PointUtilities.PointDataSet.clsAnalysisValuesDataRow
Imports PointUtilities.PointDataSet.clsAnalysisValuesDataTable
Imports PointUtilities.PointDataSet.clsAnalysisProjectValuesDataRow
Imports PointUtilities.PointDataSet.clsAnalysisProjectValuesDataTable
Imports PointUtilities.PointDataSet.clsAnalysisParametersDataTable
Imports PointUtilities.PointDataSet.clsAnalysisParametersDataRow
Imports PointUtilities.PointDataSet.ModelCellLayersDataTableDataTable
Imports PointUtilities.PointDataSet.clsAnalysisRequestsDataRow
Imports PointUtilities.PointDataSet.AlignmentsDataTable
Imports PointUtilities.PointDataSet.AlignmentVerticesDataTable
Imports PointUtilities.PointDataSet.SectionsDataTable

Partial Public Class PointDataSet

    ''' <summary>
    ''' Loads one project, model and model block with the block's cells and cell layers, the
    ''' project's active surfaces, and the surface values that fall inside the block's x and y
    ''' extents. It then builds the dataset with False as the primary-key argument. Any exception is
    ''' shown in a message box and ends the load before BuildDataSet runs.
    ''' </summary>
    Public Sub LoadDataByProjectId8ms(ByVal ProjectId As Guid,
                                      ByVal ModelId As Guid,
                                      ByVal BlockId As Guid,
                                      Optional ByVal AddPrimaryKey As Boolean = False)

        ' Shared by every query below and never cleared between them, so once a query leaves a
        ' message in it, each later If check in this method also skips its assignment and that
        ' DataTab keeps its previous value.
        Dim dbErrorMessage As String = ""

        Try

            ' Starts from an empty DataSet before any table is read, so nothing from an earlier
            ' load remains in DSet itself.
            DSet = New DataSet

            ' The progress step and abort check run once, before the first query; aborting here
            ' returns with DSet empty and no table reloaded.
            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Project")
                If ParentForm.Abort Then Exit Sub
            End If

            ' GUIDs are written between braces inside the SQL text, the literal form these queries
            ' use for GUID columns; here the project filter keeps only rows of the given project.
            ProjectsDataTable = New dbTable(ConnectData, "SELECT qryProjects.* " &
                                                    "FROM qryProjects " &
                                                    "WHERE qryProjects.ProjectId = {" & ProjectId.ToString & "} " &
                                                    "ORDER BY qryProjects.ProjectNo", "Projects", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

            ModelsDataTable = New dbTable(ConnectData, "SELECT Models.* " &
                                                    "FROM Models " &
                                                    "WHERE Models.ModelId = {" & ModelId.ToString & "} " &
                                                    "ORDER BY Models.Model", "Models", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then ModelsDataTab = ModelsDataTable.DataTable

            ModelBlocksDataTable = New dbTable(ConnectData, "SELECT ModelBlocks.* " &
                                                    "FROM ModelBlocks " &
                                                    "WHERE ModelBlocks.BlockId = {" & BlockId.ToString & "} " &
                                                    "ORDER BY ModelBlocks.BlockNo", "ModelBlocks", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then ModelBlocksDataTab = ModelBlocksDataTable.DataTable

            ' Cells are ordered by Ix and then Iy, so all cells sharing an Ix value come together,
            ' ordered by Iy within that group.
            ModelCellsDataTable = New dbTable(ConnectData, "SELECT ModelCells.* " &
                                                    "FROM ModelCells " &
                                                    "WHERE ModelCells.BlockId = {" & BlockId.ToString & "} " &
                                                    "ORDER BY ModelCells.Ix, ModelCells.Iy", "ModelCells", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then ModelCellsDataTab = ModelCellsDataTable.DataTable

            ' Layers are selected through a join on CellId so that only layers of cells in this
            ' block are kept; ordering by LayerId first keeps each layer's cells together in Ix,
            ' Iy order.
            ModelCellLayersDataTable = New dbTable(ConnectData, "SELECT ModelCellLayers.* " &
                                                    "FROM (ModelCellLayers INNER JOIN ModelCells ON (ModelCellLayers.CellId = ModelCells.CellId)) " &
                                                    "WHERE ModelCells.BlockId = {" & BlockId.ToString & "} " &
                                                    "ORDER BY ModelCellLayers.LayerId, ModelCells.Ix, ModelCells.Iy", "ModelCellLayers", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then ModelCellLayersDataTab = ModelCellLayersDataTable.DataTable

            ' Only surfaces whose Active value is non-zero are kept.
            SurfacesDataTable = New dbTable(ConnectData, "SELECT qrySurfaces.* " &
                                                    "FROM qrySurfaces " &
                                                    "WHERE qrySurfaces.ProjectId = {" & ProjectId.ToString & "} " &
                                                    "AND qrySurfaces.Active <> 0 " &
                                                    "ORDER BY qrySurfaces.Surface", "Surfaces", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then SurfacesDataTab = SurfacesDataTable.DataTable

            ' Surface values are read only when the block query returned a row; with no block row,
            ' SurfaceValuesDataTab is left as it was.
            If ModelBlocksDataTab.Rows.Count > 0 Then
                With ModelBlocksDataTab.Rows(0)
                    ' The four bounds come from the block's first row, each computed with Nz from
                    ' an xo/yo column and an xi/yi column; xx1 to xx2 and yy1 to yy2 become the
                    ' two ranges of the filter below.
                    Dim xx1 As Double = Nz(.Item("xo1"), .Item("xi1"))
                    Dim xx2 As Double = Nz(.Item("xo2"), .Item("xi2"))
                    Dim yy1 As Double = Nz(.Item("yo1"), .Item("yi1"))
                    Dim yy2 As Double = Nz(.Item("yo2"), .Item("yi2"))

                    ' Str always writes a period as the decimal separator whatever the current
                    ' culture, and puts a leading space before non-negative numbers, so the SQL
                    ' stays valid. For example xx1 = 1200.5, xx2 = 1300, yy1 = 400, yy2 = 450
                    ' gives 'x BETWEEN  1200.5 And  1300 And y BETWEEN  400 And  450'. BETWEEN
                    ' includes both ends and matches nothing if a lower bound exceeds its upper
                    ' one.
                    Dim sFilter As String = "x BETWEEN " & Str(xx1) & " And " & Str(xx2) & " And y BETWEEN " & Str(yy1) & " And " & Str(yy2)

                    ' Surface values are limited to this project, to active surfaces and to points
                    ' inside the block rectangle, so values outside the block are not loaded.
                    SurfaceValuesDataTable = New dbTable(ConnectData, "SELECT qrySurfaceValues2.* " &
                                                            "FROM qrySurfaceValues2 " &
                                                            "WHERE qrySurfaceValues2.ProjectId = {" & ProjectId.ToString & "} " &
                                                            "AND SurfaceActive <> 0 " &
                                                            "AND " & sFilter, "SurfaceValues", True, False, dbErrorMessage)
                    If dbErrorMessage = "" Then SurfaceValuesDataTab = SurfaceValuesDataTable.DataTable
                End With
            End If

            BuildDataSet(False)

        Catch ex As Exception
            ' Any failure in a query or in BuildDataSet is reported as the full exception text in
            ' a message box, and the method returns normally with whatever tables were assigned
            ' before the failure.
            MsgBox(ex.ToString)
        End Try


    End Sub
    ''' <summary>
    ''' Loads the data for a section context: the alignment with its vertices ordered by station,
    ''' the section with its surface values, the project's active surfaces and surface layers, the
    ''' model, and either one block or every active block with their cells and layers. Unlike the
    ''' first overload it passes AddPrimaryKey on to BuildDataSet and reads no surface values by
    ''' block extent.
    ''' </summary>
    Public Sub LoadDataByProjectId8ms(ByVal ProjectId As Guid,
                                      ByVal SectionId As Guid,
                                      ByVal AlignmentId As Guid,
                                      ByVal ModelId As Guid,
                                      ByVal BlockId As Guid,
                                      Optional ByVal AddPrimaryKey As Boolean = False)

        ' As in the other overload, the message is not cleared, so a message left by one query
        ' also stops every DataTab assignment that follows it.
        Dim dbErrorMessage As String = ""

        Try

            DSet = New DataSet

            ' Progress and abort are checked once before any query; aborting leaves DSet empty.
            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Project")
                If ParentForm.Abort Then Exit Sub
            End If

            ProjectsDataTable = New dbTable(ConnectData, "SELECT qryProjects.* " &
                                                    "FROM qryProjects " &
                                                    "WHERE qryProjects.ProjectId = {" & ProjectId.ToString & "} " &
                                                    "ORDER BY qryProjects.ProjectNo", "Projects", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

            AlignmentsDataTable = New dbTable(ConnectData, "SELECT Alignments.* " &
                                                    "FROM Alignments " &
                                                    "WHERE Alignments.AlignmentId = {" & AlignmentId.ToString & "}", "Alignments", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then AlignmentsDataTab = AlignmentsDataTable.DataTable

            ' Vertices are ordered by Station so the rows follow the alignment from its lowest
            ' station to its highest.
            AlignmentVerticesDataTable = New dbTable(ConnectData, "SELECT AlignmentVertices.* " &
                                                 "FROM AlignmentVertices " &
                                                 "WHERE AlignmentVertices.AlignmentId = {" & AlignmentId.ToString & "} " &
                                                 "ORDER BY AlignmentVertices.Station", "AlignmentVertices", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then AlignmentVerticesDataTab = AlignmentVerticesDataTable.DataTable

            SectionsDataTable = New dbTable(ConnectData, "SELECT Sections.* " &
                                                 "FROM Sections " &
                                                 "WHERE Sections.SectionId = {" & SectionId.ToString & "}", "Sections", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then SectionsDataTab = SectionsDataTable.DataTable

            ' Values are grouped by SurfaceId and ordered by Station within each surface, giving
            ' each surface's values as one station-ordered run.
            SectionSurfaceValuesDataTable = New dbTable(ConnectData, "SELECT SectionSurfaceValues.* " &
                                                        "FROM SectionSurfaceValues " &
                                                        "WHERE SectionSurfaceValues.SectionId = {" & SectionId.ToString & "} " &
                                                        "ORDER BY SectionSurfaceValues.SurfaceId, SectionSurfaceValues.Station", "SectionSurfaceValues", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then SectionSurfaceValuesDataTab = SectionSurfaceValuesDataTable.DataTable

            SurfacesDataTable = New dbTable(ConnectData, "SELECT qrySurfaces.* " &
                                                    "FROM qrySurfaces " &
                                                    "WHERE qrySurfaces.ProjectId = {" & ProjectId.ToString & "} " &
                                                    "AND qrySurfaces.Active <> 0 " &
                                                    "ORDER BY qrySurfaces.Surface", "Surfaces", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then SurfacesDataTab = SurfacesDataTable.DataTable

            ' Surface layers of the project are ordered by Sequence; unlike the surfaces above
            ' they are not filtered on an Active flag.
            SurfaceLayersDataTable = New dbTable(ConnectData, "SELECT qrySurfaceLayers.* " &
                                                    "FROM qrySurfaceLayers " &
                                                    "WHERE qrySurfaceLayers.ProjectId = {" & ProjectId.ToString & "} " &
                                                    "ORDER BY qrySurfaceLayers.Sequence", "SurfaceLayers", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then SurfaceLayersDataTab = SurfaceLayersDataTable.DataTable

            ModelsDataTable = New dbTable(ConnectData, "SELECT Models.* " &
                                                    "FROM Models " &
                                                    "WHERE Models.ModelId = {" & ModelId.ToString & "} " &
                                                    "ORDER BY Models.Model", "Models", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then ModelsDataTab = ModelsDataTable.DataTable

            ' Guid.Empty selects every active block, with its cells and layers, instead of one
            ' block; these three queries filter only on ModelBlocks.Active and not on ModelId or
            ' ProjectId.
            If BlockId = Guid.Empty Then

                ModelBlocksDataTable = New dbTable(ConnectData, "SELECT ModelBlocks.* " &
                                                        "FROM ModelBlocks " &
                                                        "WHERE ModelBlocks.Active <> 0 " &
                                                        "ORDER BY ModelBlocks.BlockNo", "ModelBlocks", True, False, dbErrorMessage)
                If dbErrorMessage = "" Then ModelBlocksDataTab = ModelBlocksDataTable.DataTable

                ' Cells of all active blocks are read through a join with ModelBlocks and ordered
                ' by BlockNo first, so each block's cells stay together in Ix, Iy order.
                ModelCellsDataTable = New dbTable(ConnectData, "SELECT ModelCells.* " &
                                                        "FROM ModelBlocks INNER JOIN ModelCells ON ModelBlocks.BlockId = ModelCells.BlockId " &
                                                        "WHERE ModelBlocks.Active <> 0 " &
                                                        "ORDER BY ModelBlocks.BlockNo, ModelCells.Ix, ModelCells.Iy", "ModelCells", True, False, dbErrorMessage)
                If dbErrorMessage = "" Then ModelCellsDataTab = ModelCellsDataTable.DataTable

                ' Layers join through ModelCells to ModelBlocks to reach the Active flag; the
                ' order BlockNo, LayerId, Ix, Iy keeps each block's layers together.
                ModelCellLayersDataTable = New dbTable(ConnectData, "SELECT ModelCellLayers.* " &
                                                        "FROM (ModelBlocks INNER JOIN ModelCells ON ModelBlocks.BlockId = ModelCells.BlockId) INNER JOIN ModelCellLayers ON ModelCells.CellId = ModelCellLayers.CellId " &
                                                        "WHERE ModelBlocks.Active <>0 " &
                                                        "ORDER BY ModelBlocks.BlockNo, ModelCellLayers.LayerId, ModelCells.Ix, ModelCells.Iy", "ModelCellLayers", True, False, dbErrorMessage)
                If dbErrorMessage = "" Then ModelCellLayersDataTab = ModelCellLayersDataTable.DataTable

            Else

                ' With a specific BlockId the same three queries as the first overload are used,
                ' restricted to that block; the Active flag is not checked on this path.
                ModelBlocksDataTable = New dbTable(ConnectData, "SELECT ModelBlocks.* " &
                                                        "FROM ModelBlocks " &
                                                        "WHERE ModelBlocks.BlockId = {" & BlockId.ToString & "} " &
                                                        "ORDER BY ModelBlocks.BlockNo", "ModelBlocks", True, False, dbErrorMessage)
                If dbErrorMessage = "" Then ModelBlocksDataTab = ModelBlocksDataTable.DataTable

                ModelCellsDataTable = New dbTable(ConnectData, "SELECT ModelCells.* " &
                                                        "FROM ModelCells " &
                                                        "WHERE ModelCells.BlockId = {" & BlockId.ToString & "} " &
                                                        "ORDER BY ModelCells.Ix, ModelCells.Iy", "ModelCells", True, False, dbErrorMessage)
                If dbErrorMessage = "" Then ModelCellsDataTab = ModelCellsDataTable.DataTable

                ModelCellLayersDataTable = New dbTable(ConnectData, "SELECT ModelCellLayers.* " &
                                                        "FROM (ModelCellLayers INNER JOIN ModelCells ON (ModelCellLayers.CellId = ModelCells.CellId)) " &
                                                        "WHERE ModelCells.BlockId = {" & BlockId.ToString & "} " &
                                                        "ORDER BY ModelCellLayers.LayerId, ModelCells.Ix, ModelCells.Iy", "ModelCellLayers", True, False, dbErrorMessage)
                If dbErrorMessage = "" Then ModelCellLayersDataTab = ModelCellLayersDataTable.DataTable

            End If

            ' AddPrimaryKey is passed through to BuildDataSet here.
            BuildDataSet(AddPrimaryKey)

        Catch ex As Exception
            ' Failures are shown as the full exception text and the method returns without
            ' building the dataset.
            MsgBox(ex.ToString)
        End Try


    End Sub
    ''' <summary>
    ''' Loads a project's sampling and analysis planning data for one planning year, or for a fixed
    ''' wide range when Year is negative. Before reading it writes to the database twice: points
    ''' named in AnalysisPlanningYear but missing from AnalysisPlanningList are added to the list,
    ''' and AnalysisPlanning rows with a PlannedDate but no PlanningYear above 2000 get the year of
    ''' that date. The points in the list then drive every point-based query, and codes and groups
    ''' are loaded on every path that reaches the end.
    ''' </summary>
    Public Sub LoadDataByProjectId9(ByVal ProjectId As Guid, ByVal Year As Integer, Optional ByVal AddPrimaryKey As Boolean = False)

        ' PointsString collects the quoted point GUIDs for the IN lists below; TimeFilter holds
        ' the two bounds for the date BETWEEN clauses.
        Dim PointsId As String = ""
        Dim PointsString As String = ""
        Dim TimeFilter As String = ""
        Dim dbErrorMessage As String = ""

        Try

            DSet = New DataSet

            ' The bounds depend on the database: a connection string containing .mdb or .accdb
            ' gets Access #date# literals, any other gets quoted yyyymmdd strings. A negative Year
            ' uses the fixed range written in these two lines.
            If Year < 0 Then
                ' The second InStr result is used directly as a Boolean, so any non-zero position
                ' also counts as a match.
                If InStr(ConnectData, ".mdb", CompareMethod.Text) > 0 OrElse InStr(ConnectData, ".accdb", CompareMethod.Text) Then
                    TimeFilter = "#1-1-2000# And #12-31-2050#"
                Else
                    TimeFilter = "'20000101' AND '20501231'"
                End If
            Else
                If InStr(ConnectData, ".mdb", CompareMethod.Text) > 0 OrElse InStr(ConnectData, ".accdb", CompareMethod.Text) Then
                    ' For Year = Y the Access form runs from 1 January of Y to 30 March of Y+1;
                    ' the text form below runs from 31 December of Y-1 to 30 March of Y+1.
                    TimeFilter = "#1-1-" & Year.ToString & "# And #03-30-" & (Year + 1).ToString & "#"
                Else
                    TimeFilter = "'" & (Year - 1).ToString & "1231' AND '" & (Year + 1).ToString & "0330'"
                End If
            End If

            'Vul de AnalysisPlanningList
            PointsString = ""
            ' Reads the project's current planning list first, ordered by PointId, so it can be
            ' compared with the points planned in AnalysisPlanningYear and extended before it is
            ' saved.
            AnalysisPlanningListDataTable = New dbTable(ConnectData, "SELECT AnalysisPlanningList.* " &
                                                        "FROM AnalysisPlanningList " &
                                                        "WHERE AnalysisPlanningList.ProjectId = {" & ProjectId.ToString & "} " &
                                                        "ORDER BY AnalysisPlanningList.PointId", "AnalysisPlanningList", True, False, dbErrorMessage)
            AnalysisPlanningListDataTab = AnalysisPlanningListDataTable.DataTable

            ' Here the GUID is wrapped in quotes as well as braces, so ProjectId is compared as
            ' text; DISTINCT returns each planned point once however many rows it has in
            ' AnalysisPlanningYear.
            Dim PointsDBTable As New dbTable(ConnectData, "SELECT DISTINCT PointId " &
                                                "FROM AnalysisPlanningYear " &
                                                "WHERE AnalysisPlanningYear.ProjectId = '{" & ProjectId.ToString & "}'", "Points", True, False, dbErrorMessage)
            Dim PointsTable As DataTable = PointsDBTable.DataTable

            If PointsDBTable.RowCount > 0 Then
                For Each PointRow As Object In PointsTable.Rows

                    ' A linear search of the list for this PointId; a match jumps to nextPoint so
                    ' the point is not added twice. Rows added in earlier passes are in the same
                    ' table and are found too. With Option Compare Text, string values compare
                    ' without regard to case.
                    For Each APLRow As DataRow In AnalysisPlanningListDataTab.Rows
                        If PointRow("PointId") = APLRow("PointId") Then GoTo nextPoint
                    Next

                    ' A point missing from the list gets a new row carrying only ProjectId and
                    ' PointId; other columns keep the table's defaults.
                    Dim NewAPLRow = AnalysisPlanningListDataTab.NewRow
                    NewAPLRow("ProjectId") = ProjectId
                    NewAPLRow("PointId") = PointRow("PointId")
                    AnalysisPlanningListDataTab.Rows.Add(NewAPLRow)
nextPoint:
                Next

            End If

            ' Writes the added rows back before PointsString is built, so the list read again
            ' further down contains them.
            AnalysisPlanningListDataTable.Save(dbErrorMessage)

            ' Every list row, old or new, becomes one quoted, braced GUID in a comma-separated
            ' list; for two points P1 and P2 the result is '{P1}','{P2}'. An empty list leaves the
            ' string empty.
            For Each APLRow As DataRow In AnalysisPlanningListDataTab.Rows
                If PointsString <> "" Then PointsString &= ","
                PointsString &= "'{" & APLRow("PointId").ToString & "}'"
            Next

            ' Selects every AnalysisPlanning row, for any project, that has a PlannedDate but a
            ' PlanningYear that is null or at most 2000.
            Dim AnalysisPLanningDBTable = New dbTable(ConnectData, "SELECT * " &
                                                      "FROM AnalysisPlanning " &
                                                      "WHERE AnalysisPlanning.PlannedDate IS NOT NULL " &
                                                      "AND (AnalysisPlanning.PlanningYear IS NULL or AnalysisPlanning.PlanningYear <= 2000)", "AnalysisPlanning", True, False, dbErrorMessage)

            Dim AnalysisPlanningTable = AnalysisPLanningDBTable.DataTable

            If AnalysisPLanningDBTable.RowCount > 0 Then
                For Each AnalysisPLanningRow As DataRow In AnalysisPlanningTable.Rows
                    ' PlanningYear is set to the calendar year of PlannedDate; a date anywhere in
                    ' year Y gives Y.
                    AnalysisPLanningRow("PlanningYear") = CDate(AnalysisPLanningRow("PlannedDate")).Year
                Next
                ' The save runs between SetHistory calls with False and then True on the same
                ' connection; if Save throws, the True call is skipped and control goes to the
                ' catch block.
                dbMisc.SetHistory(ConnectData, False)

                AnalysisPLanningDBTable.Save(dbErrorMessage)

                dbMisc.SetHistory(ConnectData, True)
            End If

            'Vul de Projects
            ProjectsDataTable = New dbTable(ConnectData, "SELECT Projects.* FROM Projects " &
                                                      "WHERE Projects.ProjectId = {" & ProjectId.ToString & "}", "Projects", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

            'Vul de Selections
            SelectionsDataTable = New dbTable(ConnectData, "SELECT Selections.* FROM Selections " &
                                                      "WHERE Selections.ProjectId = {" & ProjectId.ToString & "}", "Selections", True, False, dbErrorMessage)
            If dbErrorMessage = "" Then SelectionsDataTab = SelectionsDataTable.DataTable

            'Vul de AnalysisPlanningList
            AnalysisPlanningListDataTable = New dbTable(ConnectData, "SELECT AnalysisPlanningList.* " &
                                                      "FROM AnalysisPlanningList " &
                                                      "WHERE AnalysisPlanningList.ProjectId = {" & ProjectId.ToString & "}", "AnalysisPlanningList", True, False, dbErrorMessage)
            ' The list is read again after the save so AnalysisPlanningListDataTab reflects the
            ' stored rows rather than the in-memory copy used above; this read has no ORDER BY.
            If dbErrorMessage = "" Then AnalysisPlanningListDataTab = AnalysisPlanningListDataTable.DataTable

            ' A project with no listed points skips every point-based table and goes straight to
            ' the code and group loading; those DataTab fields are not refreshed by this call.
            If PointsString = "" Then
                GoTo Analysis_Codes_Groups
            End If

            'Vul de Points
            PointsDataTable = New dbTable(ConnectData, "SELECT Points.* FROM Points " &
                                          "WHERE Points.PointId IN (" & PointsString & ") " &
                                          "Order By Sequence, PointNo", "Points", True, False, dbErrorMessage)
            ' Points are read through the IN list and ordered by Sequence and then PointNo.
            If dbErrorMessage = "" Then PointsDataTab = PointsDataTable.DataTable

            'Vul ProjectId bij Points.
            For Each PointRow In PointsDataTab.Rows
                ' ProjectId is set on every loaded point in memory only; AcceptChanges then marks
                ' these rows unchanged, so the assignments no longer count as row changes.
                PointRow("ProjectId") = ProjectId
            Next
            PointsDataTab.AcceptChanges()

            'Vul de intakes
            IntakesDataTable = New dbTable(ConnectData, "SELECT Intakes.* FROM Intakes " &
                                           "WHERE Intakes.PointId IN (" & PointsString & ") " &
                                           "ORDER BY Intakes.PointId, Intakes.IntakeNo", "Intakes", True, False, dbErrorMessage)
            ' Intakes are ordered by PointId and then IntakeNo; from here on each DataTab is
            ' assigned without checking dbErrorMessage.
            IntakesDataTab = IntakesDataTable.DataTable

            'Vul de waterlevels
            WaterLevelsDataTable = New dbTable(ConnectData, "SELECT WaterLevels.* FROM Intakes INNER JOIN WaterLevels ON Intakes.IntakeId = WaterLevels.IntakeId " &
                                               "WHERE Intakes.PointId IN (" & PointsString & ") " &
                                               "AND (Waterlevels.QualityId <> '0' OR Waterlevels.QualityId IS NULL) " &
                                               "ORDER BY Intakes.IntakeNo, WaterLevels.Time", "WaterLevels", True, False, dbErrorMessage)
            ' Water levels come through a join on IntakeId; rows with QualityId '0' are left out
            ' while a null QualityId is kept, since the <> comparison alone would also drop null
            ' rows.
            WaterLevelsDataTab = WaterLevelsDataTable.DataTable

            'Vul de ProjectAnalysisAmberValues
            ProjectAnalysisAmberValuesDataTable = New dbTable(ConnectData, "SELECT ProjectAnalysisAmberValues.* FROM ProjectAnalysisAmberValues " &
                                                      "WHERE ProjectAnalysisAmberValues.ProjectId = {" & ProjectId.ToString & "} " &
                                                      "ORDER BY ProjectAnalysisAmberValues.MediumId, ProjectAnalysisAmberValues.ParameterId", "ProjectAnalysisAmberValues",
                                                      True, False, dbErrorMessage)
            ' Amber values are read once for the project here and once per point below, each
            ' ordered by MediumId and ParameterId.
            ProjectAnalysisAmberValuesDataTab = ProjectAnalysisAmberValuesDataTable.DataTable

            'Vul de AnalysisAmberValues
            AnalysisAmberValuesDataTable = New dbTable(ConnectData, "SELECT AnalysisAmberValues.* FROM AnalysisAmberValues " &
                                                       "WHERE AnalysisAmberValues.PointId IN (" & PointsString & ") " &
                                                       "ORDER BY AnalysisAmberValues.PointId, AnalysisAmberValues.MediumId, AnalysisAmberValues.ParameterId", "AnalysisAmberValues", True, False, dbErrorMessage)
            AnalysisAmberValuesDataTab = AnalysisAmberValuesDataTable.DataTable

            'Vul de AnalysisSamples
            AnalysisSamplesDataTable = New dbTable(ConnectData, "SELECT AnalysisSamples.* FROM AnalysisSamples " &
                                                   "WHERE AnalysisSamples.PointId IN (" & PointsString & ") " &
                                                   "ORDER BY AnalysisSamples.PointId, AnalysisSamples.SampleDate, AnalysisSamples.SampleNo", "AnalysisSamples", True, False, dbErrorMessage)
            ' Samples are read for all dates; only the analysis values and planning below are
            ' limited to TimeFilter.
            AnalysisSamplesDataTab = AnalysisSamplesDataTable.DataTable

            'Vul de AnalysisRequests
            AnalysisRequestsDataTable = New dbTable(ConnectData, "SELECT AnalysisRequests.* FROM (AnalysisRequests INNER JOIN AnalysisSamples " &
                                                   "ON (AnalysisRequests.SampleId = AnalysisSamples.SampleId)) " &
                                                   "WHERE (AnalysisSamples.PointId IN (" & PointsString & ")) " &
                                                   "ORDER BY AnalysisSamples.PointId, AnalysisSamples.SampleNo, AnalysisRequests.RequestDate", "AnalysisRequests", True, False, dbErrorMessage)
            ' Requests are filtered by point through a join with AnalysisSamples on SampleId, as
            ' are the remarks below.
            AnalysisRequestsDataTab = AnalysisRequestsDataTable.DataTable

            'Vul de AnalysisRemarks
            AnalysisRemarksDataTable = New dbTable(ConnectData, "SELECT Analysisremarks.* FROM (AnalysisRemarks INNER JOIN AnalysisSamples " &
                                                   "ON (AnalysisRemarks.SampleId = AnalysisSamples.SampleId)) " &
                                                   "WHERE (AnalysisSamples.PointId IN (" & PointsString & ")) " &
                                                   "ORDER BY AnalysisSamples.PointId, AnalysisSamples.SampleNo, Analysisremarks.[LineNo]", "AnalysisRemarks", True, False, dbErrorMessage)
            ' LineNo is bracketed so the database reads it as a column name; remarks are listed
            ' per sample in LineNo order.
            AnalysisRemarksDataTab = AnalysisRemarksDataTable.DataTable

            'Vul de AnalysisValues
            AnalysisValuesDataTable = New dbTable(ConnectData, "SELECT AnalysisValues.* FROM (AnalysisValues INNER JOIN AnalysisSamples " &
                                                   "ON (AnalysisValues.SampleId = AnalysisSamples.SampleId)) " &
                                                   "WHERE (AnalysisSamples.PointId IN (" & PointsString & ") AND AnalysisSamples.SampleDate BETWEEN " & TimeFilter & ") " &
                                                   "ORDER BY AnalysisSamples.PointId, AnalysisSamples.SampleNo, AnalysisValues.ParameterId", "AnalysisValues", True, False, dbErrorMessage)
            ' Values are limited to samples whose SampleDate lies in the TimeFilter range, so a
            ' sample loaded above can have no values in this table.
            AnalysisValuesDataTab = AnalysisValuesDataTable.DataTable


            'Vul de AnalysisPlanningYear
            If Year < 0 Then
                ' A negative Year loads all planning years of the project; otherwise only rows
                ' whose PlanningYear equals Year.
                AnalysisPlanningYearsDataTable = New dbTable(ConnectData, "SELECT AnalysisPlanningYear.* FROM AnalysisPlanningYear " &
                                                                          "WHERE AnalysisPlanningYear.ProjectId = {" & ProjectId.ToString & "} " &
                                                                          "ORDER BY AnalysisPlanningYear.PointId, AnalysisPlanningYear.IntakeNo", "AnalysisPlanningYear", True, False, dbErrorMessage)

            Else
                AnalysisPlanningYearsDataTable = New dbTable(ConnectData, "SELECT AnalysisPlanningYear.* FROM AnalysisPlanningYear " &
                                                                          "WHERE AnalysisPlanningYear.ProjectId = {" & ProjectId.ToString & "}" &
                                                                          " AND  AnalysisPlanningYear.PlanningYear = " & Year.ToString &
                                                                          " ORDER BY AnalysisPlanningYear.PointId, AnalysisPlanningYear.IntakeNo", "AnalysisPlanningYear", True, False, dbErrorMessage)
            End If

            AnalysisPlanningYearsDataTab = AnalysisPlanningYearsDataTable.DataTable

            'Vul de AnalysisPlanning
            AnalysisPlanningDataTable = New dbTable(ConnectData, "SELECT AnalysisPlanning.* FROM AnalysisPlanning " &
                                                   "WHERE AnalysisPlanning.PointId IN (" & PointsString & ") AND AnalysisPlanning.PlannedDate BETWEEN " & TimeFilter & " " &
                                                   "ORDER BY AnalysisPlanning.PointId, AnalysisPlanning.IntakeNo, AnalysisPlanning.PlannedDate", "AnalysisPlanning", True, False, dbErrorMessage)
            ' Planned entries use the same point list and date window as the analysis values,
            ' applied to PlannedDate.
            AnalysisPlanningDataTab = AnalysisPlanningDataTable.DataTable

            'Vul de AnalysisPlanningGroups
            AnalysisPlanningGroupsDataTable = New dbTable(ConnectData, "SELECT AnalysisPlanningGroups.*, AnalysisGroups.GroupName, AnalysisParameters.Parameter FROM AnalysisPlanning INNER JOIN (AnalysisGroups RIGHT JOIN (AnalysisPlanningGroups LEFT JOIN AnalysisParameters " &
                                                          "ON AnalysisPlanningGroups.ParameterId = AnalysisParameters.ParameterId) ON AnalysisGroups.GroupId = AnalysisPlanningGroups.GroupId) " &
                                                          "ON AnalysisPlanning.PlannedId = AnalysisPlanningGroups.PlannedId " &
                                                          "WHERE Analysisplanning.PointId IN (" & PointsString & ") AND AnalysisPlanning.PlannedDate BETWEEN " & TimeFilter & "", "AnalysisPlanningGroups", True, False, dbErrorMessage)
            ' The joins keep every planning group of a planned entry in range, adding GroupName
            ' and Parameter where a matching group or parameter exists; the RIGHT and LEFT JOINs
            ' leave them null otherwise.
            AnalysisPlanningGroupsDataTab = AnalysisPlanningGroupsDataTable.DataTable

' Reached both after the planning tables and directly from the empty-point-list jump, so codes,
' groups and the final build run in either case.
Analysis_Codes_Groups:
            LoadDataAnalysisCodes()
            LoadDataAnalysisGroups()

            ' AddPrimaryKey is passed through to BuildDataSet.
            BuildDataSet(AddPrimaryKey)

        Catch ex As Exception
            ' As in the other loaders, a failure anywhere, including a save, is shown as the full
            ' exception text and the method returns without building the dataset.
            MsgBox(ex.ToString)
        End Try


    End Sub

End Class
