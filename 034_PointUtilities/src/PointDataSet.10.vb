' Loads project, point, analysis sample, model and surface records from the database into shared
' table fields of PointDataSet, in several variants that differ in how rows are filtered. Each
' variant starts a new DSet, runs one query per table through dbTable, and copies the resulting
' DataTable into the matching ...DataTab field. When ParentForm is set, it reports progress
' between steps and can stop the load early. Each variant ends by calling BuildDataSet with the
' caller's AddPrimaryKey flag. Text comparison mode makes string comparisons in this file, such as
' the ErrorMessage = "" checks, ignore case.
Option Compare Text

Imports DBUtilities

Partial Public Class PointDataSet

    ''' <summary>
    ''' Loads every project, point, sample and value that has at least one analysis sample whose
    ''' Action is at least the given value. With the default Action of -1, each query's filter reads
    ''' "WHERE AnalysisSamples.Action &gt;= -1". With Action = 2 it reads "&gt;= 2", so projects and
    ''' points with no sample at Action 2 or above are left out.
    ''' </summary>
    Public Sub LoadDataByProjectId7(Optional ByVal Action As Integer = -1, Optional ByVal AddPrimaryKey As Boolean = False)

        Dim Query As String = ""
        Dim ErrorMessage As String = ""
        Try
            ' A new DataSet replaces any earlier one before loading starts. If the load is aborted
            ' or fails, DSet is left as this fresh DataSet and BuildDataSet is not called.
            DSet = New DataSet

            ' Progress is reported only when a ParentForm is attached. Abort is checked after each
            ' increment, and Exit Sub leaves the table fields that were already assigned in place.
            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Project")
                If ParentForm.Abort Then Exit Sub
            End If
            ' The join to AnalysisSamples only filters projects by sample Action, so DISTINCT is
            ' needed. For example, a project with 3 points of 4 qualifying samples each yields 12
            ' joined rows, and DISTINCT reduces them to one.
            Query = "SELECT DISTINCT Projects.* " & _
                    "FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN AnalysisSamples ON Points.PointId = AnalysisSamples.PointId " & _
                    "WHERE AnalysisSamples.Action >= " & CStr(Action) & " " & _
                    "ORDER BY Projects.ProjectNo"
            ' Action is an Integer, so CStr gives a plain number such as "-1" or "2" for the query
            ' text.
            ProjectsDataTable = New dbTable(ConnectData, Query, "Projects", True, False, ErrorMessage, Nothing)
            ' The DataTable is copied into the shared field only when ErrorMessage is still empty
            ' afterwards.
            If ErrorMessage = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Points")
                If ParentForm.Abort Then Exit Sub
            End If
            ' ProjectNo is added to each point row so points can be sorted and shown by project
            ' without a lookup. DISTINCT collapses the one-row-per-sample join, so a point with 4
            ' qualifying samples appears once.
            Query = "SELECT DISTINCT Points.*, Projects.ProjectNo " & _
                    "FROM Projects INNER JOIN (Points INNER JOIN AnalysisSamples ON Points.PointId = AnalysisSamples.PointId) " & _
                            "ON Projects.ProjectId = Points.ProjectId " & _
                    "WHERE AnalysisSamples.Action >= " & CStr(Action) & " " & _
                    "ORDER BY Projects.ProjectNo, Points.PointNo"
            PointsDataTable = New dbTable(ConnectData, Query, "Points", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then PointsDataTab = PointsDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisSamples")
                If ParentForm.Abort Then Exit Sub
            End If
            ' ProjectNo and PointNo are carried into each sample row. Rows are sorted by project,
            ' point, date and then sample number.
            Query = "SELECT DISTINCT Projects.ProjectNo, Points.PointNo, AnalysisSamples.* " & _
                    "FROM Projects INNER JOIN (Points INNER JOIN AnalysisSamples ON Points.PointId = AnalysisSamples.PointId) " & _
                            "ON Projects.ProjectId = Points.ProjectId " & _
                    "WHERE AnalysisSamples.Action >= " & CStr(Action) & " " & _
                    "ORDER BY Projects.ProjectNo, Points.PointNo, AnalysisSamples.SampleDate, AnalysisSamples.SampleNo"
            ' Unlike the project and point steps, the samples and values steps below assign their
            ' DataTab fields without checking ErrorMessage.
            AnalysisSamplesDataTable = New dbTable(ConnectData, Query, "AnalysisSamples", True, False, ErrorMessage, Nothing)
            AnalysisSamplesDataTab = AnalysisSamplesDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisValues")
                If ParentForm.Abort Then Exit Sub
            End If
            ' There is no DISTINCT here. Each value row is returned once for every join row that
            ' matches it and is labelled with its project, point, sample date and sample number.
            ' Values within a sample are sorted by Sequence and then ParameterId.
            Query = "SELECT Projects.ProjectNo, Points.PointNo, AnalysisSamples.SampleDate, AnalysisSamples.SampleNo, AnalysisValues.* " & _
                    "FROM (Projects INNER JOIN (Points INNER JOIN AnalysisSamples ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId) " & _
                            "INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId " & _
                    "WHERE AnalysisSamples.Action >= " & CStr(Action) & " " & _
                    "ORDER BY Projects.ProjectNo, Points.PointNo, AnalysisSamples.SampleDate, AnalysisSamples.SampleNo, AnalysisValues.Sequence, AnalysisValues.ParameterId"
            AnalysisValuesDataTable = New dbTable(ConnectData, Query, "AnalysisValues", True, False, ErrorMessage, Nothing)
            AnalysisValuesDataTab = AnalysisValuesDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Analysis Codes")
                If ParentForm.Abort Then Exit Sub
            End If
            ' Analysis codes are loaded after the sample and value tables, and before BuildDataSet
            ' runs.
            LoadDataAnalysisCodes()

            ' BuildDataSet is reached only when no abort or exception happened in the steps above.
            BuildDataSet(AddPrimaryKey)

        Catch ex As Exception
            ' Exceptions are shown to the user in full and not rethrown, so the caller returns
            ' normally whether or not the load succeeded.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Loads only the project row and its points for a single ProjectId, read through the
    ''' qryProjects and qryPoints queries. No other DataTab field is assigned here, so any sample,
    ''' value or model tables in the class keep whatever an earlier load left.
    ''' </summary>
    Public Sub LoadDataByProjectId8(ByVal ProjectId As Guid, Optional ByVal AddPrimaryKey As Boolean = False)

        Dim Query As String = ""
        Dim ErrorMessage As String = ""
        Try
            ' DSet is replaced before any query runs, so BuildDataSet works with a new DataSet
            ' that holds only what this call loads.
            DSet = New DataSet

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Project")
                If ParentForm.Abort Then Exit Sub
            End If
            ' ProjectId.ToString gives the hyphenated 32-hex-digit form, which is wrapped in
            ' braces to make a GUID literal, such as "{xxxxxxxx-xxxx-xxxx-xxxx-xxxxxxxxxxxx}".
            ProjectsDataTable = New dbTable(ConnectData, "SELECT qryProjects.* " & _
                                                             "FROM qryProjects " & _
                                                             "WHERE qryProjects.ProjectId = {" & ProjectId.ToString & "} " & _
                                                             "ORDER BY qryProjects.ProjectNo", _
                                            "Projects", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Points")
                If ParentForm.Abort Then Exit Sub
            End If
            ' Points are sorted by PointNo alone. The project-wide load further down sorts by
            ' ProjectNo, Sequence and PointNo instead.
            PointsDataTable = New dbTable(ConnectData, "SELECT qryPoints.* " & _
                                                           "FROM qryPoints " & _
                                                           "WHERE qryPoints.ProjectId = {" & ProjectId.ToString & "} " & _
                                                           "Order By qryPoints.PointNo", _
                                          "Points", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then PointsDataTab = PointsDataTable.DataTable

            ' BuildDataSet receives the caller's AddPrimaryKey flag after both tables are set.
            BuildDataSet(AddPrimaryKey)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Loads one analysis sample with its values, plus its project and point rows. Each table is
    ''' filtered by its own id argument, and the queries do not check that the three ids belong
    ''' together. A PointId from another project would still load that point next to the given
    ''' project.
    ''' </summary>
    Public Sub LoadDataByAnalysisSample(ByVal ProjectId As Guid, ByVal PointId As Guid, ByVal SampleId As Guid, Optional ByVal AddPrimaryKey As Boolean = False)

        Dim Query As String = ""
        Dim ErrorMessage As String = ""
        Try
            DSet = New DataSet

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Project")
                If ParentForm.Abort Then Exit Sub
            End If
            ' The project is read straight from the Projects table rather than through
            ' qryProjects, as the other variants do.
            Query = "SELECT DISTINCT Projects.* " &
                    "FROM Projects " &
                    "WHERE Projects.ProjectId = {" & ProjectId.ToString & "}"
            ProjectsDataTable = New dbTable(ConnectData, Query, "Projects", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Points")
                If ParentForm.Abort Then Exit Sub
            End If
            Query = "SELECT Points.* " &
                    "FROM Points " &
                    "WHERE Points.PointId = {" & PointId.ToString & "}"
            PointsDataTable = New dbTable(ConnectData, Query, "Points", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then PointsDataTab = PointsDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisSamples")
                If ParentForm.Abort Then Exit Sub
            End If
            ' The sample is found by SampleId alone and is labelled with ProjectNo and PointNo
            ' through the joins. If a sample has no matching point or project, the inner joins
            ' drop it.
            Query = "SELECT Projects.ProjectNo, Points.PointNo, AnalysisSamples.* " &
                    "FROM Projects INNER JOIN (Points INNER JOIN AnalysisSamples ON Points.PointId = AnalysisSamples.PointId) " &
                            "ON Projects.ProjectId = Points.ProjectId " &
                    "WHERE AnalysisSamples.SampleId = {" & SampleId.ToString & "}"
            AnalysisSamplesDataTable = New dbTable(ConnectData, Query, "AnalysisSamples", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then AnalysisSamplesDataTab = AnalysisSamplesDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisValues")
                If ParentForm.Abort Then Exit Sub
            End If
            ' The joins add project, point and sample labels to each value row. Only the values of
            ' the given sample are kept, sorted by Sequence and then ParameterId.
            Query = "SELECT Projects.ProjectNo, Points.PointNo, AnalysisSamples.SampleDate, AnalysisSamples.SampleNo, AnalysisValues.* " &
                    "FROM (Projects INNER JOIN (Points INNER JOIN AnalysisSamples ON Points.PointId = AnalysisSamples.PointId) " &
                            "ON Projects.ProjectId = Points.ProjectId) " &
                            "INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId " &
                    "WHERE AnalysisSamples.SampleId = {" & SampleId.ToString & "} " &
                    "ORDER BY Projects.ProjectNo, Points.PointNo, AnalysisSamples.SampleDate, AnalysisSamples.SampleNo, AnalysisValues.Sequence, AnalysisValues.ParameterId"
            AnalysisValuesDataTable = New dbTable(ConnectData, Query, "AnalysisValues", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then AnalysisValuesDataTab = AnalysisValuesDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Analysis Codes")
                If ParentForm.Abort Then Exit Sub
            End If
            ' Analysis codes are loaded as in the Action-filtered variant, so code that reads them
            ' sees the same tables from either sample load.
            LoadDataAnalysisCodes()

            BuildDataSet(AddPrimaryKey)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Loads a whole project: its project row, points, alignments, areas, sections, selections,
    ''' models and surfaces, each filtered by ProjectId. Progress and abort are checked only before
    ''' the project step and the models step. An abort requested during the other steps takes effect
    ''' only at the next check.
    ''' </summary>
    Public Sub LoadDataByProjectId8a(ByVal ProjectId As Guid, Optional ByVal AddPrimaryKey As Boolean = False)

        Dim Query As String = ""
        Dim ErrorMessage As String = ""
        Try
            DSet = New DataSet

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Project")
                If ParentForm.Abort Then Exit Sub
            End If
            ProjectsDataTable = New dbTable(ConnectData, "SELECT qryProjects.* " & _
                                                             "FROM qryProjects " & _
                                                             "WHERE qryProjects.ProjectId = {" & ProjectId.ToString & "} " & _
                                                             "ORDER BY qryProjects.ProjectNo", _
                                            "Projects", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

            ' Points are sorted by ProjectNo, then Sequence, then PointNo, so the Sequence column
            ' decides the order of points within the project.
            PointsDataTable = New dbTable(ConnectData, "SELECT qryPoints.* " & _
                                                           "FROM qryPoints " & _
                                                           "WHERE qryPoints.ProjectId = {" & ProjectId.ToString & "} " & _
                                                           "ORDER BY qryPoints.ProjectNo, qryPoints.Sequence, qryPoints.PointNo", _
                                          "Points", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then PointsDataTab = PointsDataTable.DataTable

            ' Strata are not filtered by ProjectId but by System.Guid.Empty, and TOP 1 limits the
            ' result to at most one row. The contents of this table therefore do not depend on the
            ' requested project.
            StrataDataTable = New dbTable(ConnectData, "SELECT Top 1 qryStrata.* " & _
                                                           "FROM qryStrata " & _
                                                           "WHERE qryStrata.ProjectId = {" & System.Guid.Empty.ToString & "} " & _
                                                           "ORDER BY qryStrata.PointNo, qryStrata.Interpretation, qryStrata.Depth1", _
                                          "Strata", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then StrataDataTab = StrataDataTable.DataTable

            AlignmentsDataTable = New dbTable(ConnectData, "SELECT qryAlignments.* " & _
                                                               "FROM qryAlignments " & _
                                                               "WHERE qryAlignments.ProjectId = {" & ProjectId.ToString & "} " & _
                                                               "ORDER BY qryAlignments.Alignment", _
                                              "Alignments", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then AlignmentsDataTab = AlignmentsDataTable.DataTable

            ' Vertices are sorted by alignment and then by Station, which keeps each alignment's
            ' vertices together in station order.
            AlignmentVerticesDataTable = New dbTable(ConnectData, "SELECT qryAlignmentVertices.* " & _
                                                                      "FROM qryAlignmentVertices " & _
                                                                      "WHERE qryAlignmentVertices.ProjectId = {" & ProjectId.ToString & "} " & _
                                                                      "ORDER BY qryAlignmentVertices.Alignment, qryAlignmentVertices.Station", _
                                                     "AlignmentVertices", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then AlignmentVerticesDataTab = AlignmentVerticesDataTable.DataTable

            ' This DataTable is named "qryAlignmentEvents", unlike the other tables, which use the
            ' bare name. Code that looks the table up by name must use that exact string.
            AlignmentEventsDataTable = New dbTable(ConnectData, "SELECT qryAlignmentEvents.* " & _
                                                                     "FROM qryAlignmentEvents " & _
                                                                     "WHERE qryAlignmentEvents.ProjectId = {" & ProjectId.ToString & "} " & _
                                                                     "ORDER BY qryAlignmentEvents.Alignment, qryAlignmentEvents.EventType, qryAlignmentEvents.Station1", _
                                                    "qryAlignmentEvents", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then AlignmentEventsDataTab = AlignmentEventsDataTable.DataTable

            AreasDataTable = New dbTable(ConnectData, "SELECT qryAreas.* " & _
                                                           "FROM qryAreas " & _
                                                           "WHERE qryAreas.ProjectId = {" & ProjectId.ToString & "} " & _
                                                           "ORDER BY qryAreas.Area", _
                                          "Areas", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then AreasDataTab = AreasDataTable.DataTable

            ' Area vertices are sorted by Area and then Sequence, so each area's vertices stay
            ' grouped in their stored order.
            AreaVerticesDataTable = New dbTable(ConnectData, "SELECT qryAreaVertices.* " & _
                                                                  "FROM qryAreaVertices " & _
                                                                  "WHERE qryAreaVertices.ProjectId = {" & ProjectId.ToString & "} " & _
                                                                  "ORDER BY qryAreaVertices.Area, qryAreaVertices.Sequence", _
                                                 "AreaVertices", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then AreaVerticesDataTab = AreaVerticesDataTable.DataTable

            ' The brackets around Section make the database read it as a column name.
            SectionsDataTable = New dbTable(ConnectData, "SELECT qrySections.* " & _
                                                               "FROM qrySections " & _
                                                               "WHERE qrySections.ProjectId = {" & ProjectId.ToString & "} " & _
                                                               "ORDER BY qrySections.[Section]", _
                                              "Sections", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then SectionsDataTab = SectionsDataTable.DataTable

            ' The brackets around Selection make the database read it as a column name.
            SelectionsDataTable = New dbTable(ConnectData, "SELECT qrySelections.* " & _
                                                                "FROM qrySelections " & _
                                                                "WHERE qrySelections.ProjectId = {" & ProjectId.ToString & "} " & _
                                                                "ORDER BY qrySelections.[Selection]", _
                                               "Selections", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then SelectionsDataTab = SelectionsDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Models")
                If ParentForm.Abort Then Exit Sub
            End If
            ' Models, along with all the model and surface tables below, is loaded after this
            ' second and last progress step.
            ModelsDataTable = New dbTable(ConnectData, "SELECT qryModels.* " & _
                                                           "FROM qryModels " & _
                                                           "WHERE qryModels.ProjectId = {" & ProjectId.ToString & "} " & _
                                                           "ORDER BY qryModels.Model", _
                                          "Models", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then ModelsDataTab = ModelsDataTable.DataTable

            ' ModelBlocks is filtered through its parent Models row, joined on ModelId, so only
            ' blocks of this project's models are loaded. Rows are sorted by model name and then
            ' BlockNo.
            ModelBlocksDataTable = New dbTable(ConnectData, "SELECT ModelBlocks.* " & _
                                                                "FROM (ModelBlocks INNER JOIN Models ON (ModelBlocks.ModelId = Models.ModelId)) " & _
                                                                "WHERE (Models.ProjectId = {" & ProjectId.ToString & "}) " & _
                                                                "ORDER BY Models.Model, ModelBlocks.BlockNo", _
                                               "ModelBlocks", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then ModelBlocksDataTab = ModelBlocksDataTable.DataTable

            ' Cells are filtered by System.Guid.Empty instead of a project or model, and TOP 1
            ' allows at most one row. This table's contents do not depend on ProjectId.
            ModelCellsDataTable = New dbTable(ConnectData, "SELECT TOP 1 ModelCells.* " & _
                                                               "FROM ModelCells " & _
                                                               "WHERE ModelCells.CellId = {" & System.Guid.Empty.ToString & "}", _
                                              "ModelCells", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then ModelCellsDataTab = ModelCellsDataTable.DataTable

            ' Cell layers are loaded the same way as cells: TOP 1 with a Guid.Empty filter, so the
            ' requested project plays no part.
            ModelCellLayersDataTable = New dbTable(ConnectData, "SELECT TOP 1 ModelCellLayers.* " & _
                                                                    "FROM ModelCellLayers " & _
                                                                    "WHERE ModelCellLayers.CellLayerId = {" & System.Guid.Empty.ToString & "}", _
                                                   "ModelCellLayers", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then ModelCellLayersDataTab = ModelCellLayersDataTable.DataTable

            ' Model files are also filtered through Models.ProjectId and are sorted by model, then
            ' Sequence, then file name.
            ModelFilesDataTable = New dbTable(ConnectData, "SELECT ModelFiles.* " & _
                                                               "FROM (Modelfiles INNER JOIN Models ON (ModelFiles.ModelId = Models.ModelId)) " & _
                                                               "WHERE (Models.ProjectId = {" & ProjectId.ToString & "}) " & _
                                                               "ORDER BY Models.Model, ModelFiles.Sequence, ModelFiles.File", _
                                              "ModelFiles", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then ModelFilesDataTab = ModelFilesDataTable.DataTable

            SurfacesDataTable = New dbTable(ConnectData, "SELECT qrySurfaces.* " & _
                                                               "FROM qrySurfaces " & _
                                                               "WHERE qrySurfaces.ProjectId = {" & ProjectId.ToString & "} " & _
                                                               "ORDER BY qrySurfaces.Surface", _
                                              "Surfaces", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then SurfacesDataTab = SurfacesDataTable.DataTable


            ' Surface values use TOP 1 with a Guid.Empty project filter, like strata. The
            ' requested project does not affect this table.
            SurfaceValuesDataTable = New dbTable(ConnectData, "SELECT TOP 1 qrySurfaceValues.* " & _
                                                                   "FROM qrySurfaceValues " & _
                                                                   "WHERE qrySurfaceValues.ProjectId = {" & System.Guid.Empty.ToString & "}", _
                                                  "SurfaceValues", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then SurfaceValuesDataTab = SurfaceValuesDataTable.DataTable

            ' Surface layers are sorted only by Sequence across the whole project, not grouped by
            ' surface.
            SurfaceLayersDataTable = New dbTable(ConnectData, "SELECT qrySurfaceLayers.* " & _
                                                                   "FROM qrySurfaceLayers " & _
                                                                   "WHERE qrySurfaceLayers.ProjectId = {" & ProjectId.ToString & "} " & _
                                                                   "ORDER BY qrySurfaceLayers.Sequence", _
                                                  "SurfaceLayers", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then SurfaceLayersDataTab = SurfaceLayersDataTable.DataTable

            ' There is no ORDER BY here, so the row order of surface data sources is left to the
            ' database.
            SurfaceDataSourcesDataTable = New dbTable(ConnectData,
                                                      "SELECT qrySurfaceDataSources.* " &
                                                      "FROM qrySurfaceDataSources " &
                                                      "WHERE qrySurfaceDataSources.ProjectId = {" & ProjectId.ToString & "}",
                                                      "SurfaceDataSources", True, False, ErrorMessage, Nothing)
            If ErrorMessage = "" Then SurfaceDataSourcesDataTab = SurfaceDataSourcesDataTable.DataTable

            ' BuildDataSet runs once, after all twenty table steps. An exception in any of them
            ' jumps to the Catch, and BuildDataSet is skipped.
            BuildDataSet(AddPrimaryKey)

        Catch ex As Exception
            ' The exception text is shown to the user, and the method then returns without
            ' rethrowing.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
