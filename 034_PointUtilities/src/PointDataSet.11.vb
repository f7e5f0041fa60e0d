' Loads one project's data from the database into per-table fields by building dbTable queries,
' then calls BuildDataSet to assemble them. Each LoadDataByProjectId variant loads a different
' slice: models and model files, points and strata inside a coordinate window, points from a saved
' selection, a single point, or one model block with its cells. Every variant runs the same order:
' replace DSet with a new DataSet, report progress to ParentForm and honour its Abort flag, run
' each query, copy its DataTable into the matching DataTab field only when ErrorString is empty,
' and finish with BuildDataSet(AddPrimaryKey). Option Compare Text makes the string comparisons in
' this file compare as text rather than as binary values.
Option Compare Text

Imports DBUtilities
Imports MetadataUtilities2
Imports LogUtilities

Partial Public Class PointDataSet

  'File: PointDataSet.vb
  'Buils a PointDataSet using qryTables

  'Properties

  'Methods

  Public Sub LoadDataByProjectId8b(ProjectId As Guid, Optional AddPrimaryKey As Boolean = False)
    ' Loads the project row, every model of the project and the files of those models, with no
    ' coordinate window; this is the only loader here that fills ModelFilesDataTab.
    Dim SqlSelect As String = ""
    Dim ErrorString As String = ""

    Try

      ' DSet is replaced before the abort check, so a load cancelled through ParentForm leaves
      ' DSet as a new empty DataSet rather than holding the data of an earlier load.
      DSet = New DataSet

      ' ParentForm is optional; without it the load runs with no progress messages and cannot be
      ' cancelled. Exit Sub inside the Try returns before BuildDataSet, so nothing is built on
      ' abort.
      If Not IsNothing(ParentForm) Then
        ParentForm.ProgressIncrement("Loading: Project")
        If ParentForm.Abort Then Exit Sub
      End If

      'qryProjects table
      ProjectsDataTable = New dbTable(ConnectData, "SELECT qryProjects.* FROM qryProjects " &
                                      "WHERE qryProjects.ProjectId = {" & ProjectId.ToString & "} " &
                                      "ORDER BY qryProjects.ProjectNo",
                                      "Projects", True, False,
                                      ErrorString)
      ' ErrorString is passed to the dbTable constructor and checked afterwards; when it is not
      ' empty, ProjectsDataTab is not assigned and keeps whatever it held before this call.
      If ErrorString = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

      If Not IsNothing(ParentForm) Then
        ParentForm.ProgressIncrement("Loading: Models")
        If ParentForm.Abort Then Exit Sub
      End If

      'Models tables
      ModelsDataTable = New dbTable(ConnectData,
                                    "SELECT qryModels.* FROM qryModels " &
                                    "WHERE qryModels.ProjectId = {" & ProjectId.ToString & "} " &
                                    "ORDER BY qryModels.Model",
                                    "Models",
                                     True, False, ErrorString)
      If ErrorString = "" Then ModelsDataTab = ModelsDataTable.DataTable
      ' ModelFiles is reached through an inner join on ModelId, so only files of models whose
      ' ProjectId matches are returned; only ModelFiles columns are selected, ordered by model
      ' name, then Sequence, then File.
      ModelFilesDataTable = New dbTable(ConnectData,
                                  "SELECT ModelFiles.* FROM (Modelfiles INNER JOIN Models " &
                                  "ON (ModelFiles.ModelId = Models.ModelId)) " &
                                  "WHERE (Models.ProjectId = {" & ProjectId.ToString & "}) " &
                                  "ORDER BY Models.Model, ModelFiles.Sequence, ModelFiles.File",
                                  "ModelFiles",
                                  True, False, ErrorString)
      If ErrorString = "" Then ModelFilesDataTab = ModelFilesDataTable.DataTable

      ' BuildDataSet runs only after all the table fields for this loader have been assigned, and
      ' AddPrimaryKey is passed straight through to it.
      BuildDataSet(AddPrimaryKey)

    Catch ex As Exception
      ' ex.ToString gives the exception type, message and stack trace; the exception is not
      ' rethrown, so the caller gets no signal that the load stopped part way.
      MsgBox(ex.ToString)
    End Try

  End Sub
  ''' <summary>
  ''' Loads a project with the points and strata whose x1/y1 columns fall inside the rectangle from
  ''' (x1, y1) to (x2, y2), plus all surfaces, surface layers and data sources of the project and
  ''' the surface values inside the same rectangle. BETWEEN is inclusive and needs the lower bound
  ''' first, so x1 must not exceed x2 and y1 must not exceed y2, or the filtered tables come back
  ''' empty.
  ''' </summary>
  Public Sub LoadDataByProjectId8c(ProjectId As Guid, x1 As Double, y1 As Double, x2 As Double, y2 As Double, Optional Interpretation As String = "", Optional AddPrimaryKey As Boolean = False)
    Dim SqlSelect As String = ""
    Dim ErrorString As String = ""

    Try

      DSet = New DataSet

      If Not IsNothing(ParentForm) Then
        ParentForm.ProgressIncrement("Loading: Project")
        If ParentForm.Abort Then Exit Sub
      End If

      'qryProjects table
      ProjectsDataTable = New dbTable(ConnectData, "SELECT qryProjects.* FROM qryProjects " &
                                      "WHERE qryProjects.ProjectId = {" & ProjectId.ToString & "} " &
                                      "ORDER BY qryProjects.ProjectNo",
                                      "Projects", True, False,
                                      ErrorString)
      If ErrorString = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

      ' Str always writes a period as the decimal separator whatever the current culture, and puts
      ' a leading space before non-negative numbers; for x1 = 100.5, x2 = 200, y1 = -20, y2 = 30
      ' this gives "x1 BETWEEN  100.5 AND  200 AND y1 BETWEEN -20 AND  30". The x1 and y1 inside
      ' the string are query columns, not the parameters.
      SqlSelect = "x1 BETWEEN " & Str(x1) & " AND " & Str(x2) & " AND y1 BETWEEN " & Str(y1) & " AND " & Str(y2)

      'qryPoints table
      PointsDataTable = New dbTable(ConnectData,
                                    "SELECT qryPoints.* FROM qryPoints " &
                                    "WHERE qryPoints.ProjectId = {" & ProjectId.ToString & "} " &
                                    "AND " & SqlSelect & " " &
                                    "ORDER BY qryPoints.ProjectNo, qryPoints.Sequence, qryPoints.PointNo",
                                    "Points", True, False, ErrorString)
      If ErrorString = "" Then PointsDataTab = PointsDataTable.DataTable

      'qryStrata table
      If Interpretation = "" Then
        StrataDataTable = New dbTable(ConnectData,
                                      "SELECT qryStrata.* FROM qryStrata " &
                                      "WHERE qryStrata.ProjectId = {" & ProjectId.ToString & "} " &
                                      "AND " & SqlSelect & " " &
                                      "ORDER BY qryStrata.PointNo, qryStrata.Interpretation, qryStrata.Depth1",
                                      "Strata", True, False, ErrorString)
      Else
        ' Apostrophes in Interpretation are doubled so the value stays inside its SQL string
        ' literal, e.g. Zone'A is sent as 'Zone''A'.
        StrataDataTable = New dbTable(ConnectData,
                                      "SELECT qryStrata.* FROM qryStrata " &
                                      "WHERE qryStrata.ProjectId = {" & ProjectId.ToString & "} " &
                                      "AND " & SqlSelect & " " &
                                      "AND qryStrata.Interpretation = '" & Replace(Interpretation, "'", "''") & "' " &
                                      "ORDER BY qryStrata.PointNo, qryStrata.Interpretation, qryStrata.Depth1",
                                      "Strata", True, False, ErrorString)
      End If
      If ErrorString = "" Then StrataDataTab = StrataDataTable.DataTable

      'qrySurfaces table
      SurfacesDataTable = New dbTable(ConnectData,
                                      "SELECT qrySurfaces.* FROM qrySurfaces " &
                                      "WHERE qrySurfaces.ProjectId = {" & ProjectId.ToString & "} " &
                                      "ORDER BY qrySurfaces.Surface",
                                      "Surfaces", True, False, ErrorString)
      ' Surfaces are loaded for the whole project with no coordinate filter, unlike the points and
      ' strata above.
      If ErrorString = "" Then SurfacesDataTab = SurfacesDataTable.DataTable

      ' SqlSelect is rebuilt for the surface values query, which stores coordinates in columns x
      ' and y; the window is the same, e.g. "x BETWEEN  100.5 AND  200 AND y BETWEEN -20 AND  30".
      SqlSelect = "x BETWEEN " & Str(x1) & " AND " & Str(x2) & " AND y BETWEEN " & Str(y1) & " AND " & Str(y2)

      'qrySurfaceValues table
      SurfaceValuesDataTable = New dbTable(ConnectData,
                                           "SELECT qrySurfaceValues2.* FROM qrySurfaceValues2 " &
                                           "WHERE qrySurfaceValues2.ProjectId = {" & ProjectId.ToString & "} " &
                                           "AND " & SqlSelect & " " &
                                           "ORDER BY qrySurfaceValues2.Surface",
                                           "SurfaceValues",
                                            True, False, ErrorString)
      ' Surface values come ordered only by Surface, so the row order among the values of one
      ' surface is left to the database.
      If ErrorString = "" Then SurfaceValuesDataTab = SurfaceValuesDataTable.DataTable

      'qrySurfaceLayers table
      SurfaceLayersDataTable = New dbTable(ConnectData,
                                               "SELECT qrySurfaceLayers.* FROM qrySurfaceLayers " &
                                               "WHERE qrySurfaceLayers.ProjectId = {" & ProjectId.ToString & "} " &
                                               "ORDER BY qrySurfaceLayers.Sequence",
                                               "SurfaceLayers",
                                               True, False, ErrorString)
      If ErrorString = "" Then SurfaceLayersDataTab = SurfaceLayersDataTable.DataTable

      'qrySurfaceDataSources table
      SurfaceDataSourcesDataTable = New dbTable(ConnectData,
                                               "SELECT qrySurfaceDataSources.* FROM qrySurfaceDataSources " &
                                               "WHERE qrySurfaceDataSources.ProjectId = {" & ProjectId.ToString & "}",
                                               "SurfaceDataSources",
                                               True, False, ErrorString)
      ' Surface layers and data sources cover the whole project; the data sources query has no
      ' ORDER BY, so its row order is whatever the database returns.
      If ErrorString = "" Then SurfaceDataSourcesDataTab = SurfaceDataSourcesDataTable.DataTable

      BuildDataSet(AddPrimaryKey)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
  ''' <summary>
  ''' Overload of LoadDataByProjectId8c that takes points and strata from a saved selection instead
  ''' of the whole project: a row must have its PointId listed in SelectionIds under SelectionId and
  ''' also lie inside the coordinate window. Surfaces and surface values are limited to active ones,
  ''' while surface layers and data sources still cover the whole project.
  ''' </summary>
  Public Sub LoadDataByProjectId8c(ProjectId As Guid, SelectionId As Guid, x1 As Double, y1 As Double, x2 As Double, y2 As Double, Optional Interpretation As String = "", Optional AddPrimaryKey As Boolean = False)
    Dim SqlSelect As String = ""
    Dim ErrorString As String = ""

    Try

      DSet = New DataSet

      If Not IsNothing(ParentForm) Then
        ParentForm.ProgressIncrement("Loading: Project")
        If ParentForm.Abort Then Exit Sub
      End If

      'qryProjects table
      ProjectsDataTable = New dbTable(ConnectData, "SELECT qryProjects.* FROM qryProjects " &
                                      "WHERE qryProjects.ProjectId = {" & ProjectId.ToString & "} " &
                                      "ORDER BY qryProjects.ProjectNo",
                                      "Projects", True, False,
                                      ErrorString)
      If ErrorString = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

      ' The window is applied on top of the selection, so a selected point whose x1/y1 lies
      ' outside the rectangle is left out of Points and Strata.
      SqlSelect = "x1 BETWEEN " & Str(x1) & " AND " & Str(x2) & " AND y1 BETWEEN " & Str(y1) & " AND " & Str(y2)

      'qryPoints table
      PointsDataTable = New dbTable(ConnectData,
                                    "SELECT qryPoints.* FROM qryPoints " &
                                    "WHERE qryPoints.PointId IN (SELECT Id FROM SelectionIds WHERE SelectionId = '{" & SelectionId.ToString & "}') " &
                                    "AND " & SqlSelect & " " &
                                    "ORDER BY qryPoints.ProjectNo, qryPoints.Sequence, qryPoints.PointNo",
                                    "Points", True, False, ErrorString)
      ' In the selection subquery the SelectionId is written as quoted text inside braces, while
      ' ProjectId in the surface queries below is written in braces without quotes.
      If ErrorString = "" Then PointsDataTab = PointsDataTable.DataTable

      'qryStrata table
      If Interpretation = "" Then
        ' Strata use the same selection subquery as the points, so they come only from selected
        ' points, further limited by their own x1/y1 columns.
        StrataDataTable = New dbTable(ConnectData,
                                      "Select qryStrata.* FROM qryStrata " &
                                      "WHERE qryStrata.PointId IN (SELECT Id FROM SelectionIds WHERE SelectionId = '{" & SelectionId.ToString & "}') " &
                                      "AND " & SqlSelect & " " &
                                      "ORDER BY qryStrata.PointNo, qryStrata.Interpretation, qryStrata.Depth1",
                                      "Strata", True, False, ErrorString)
      Else
        StrataDataTable = New dbTable(ConnectData,
                                      "Select qryStrata.* FROM qryStrata " &
                                      "WHERE qryStrata.PointId IN (SELECT Id FROM SelectionIds WHERE SelectionId = '{" & SelectionId.ToString & "}') " &
                                      "AND " & SqlSelect & " " &
                                      "AND qryStrata.Interpretation = '" & Replace(Interpretation, "'", "''") & "' " &
                                      "ORDER BY qryStrata.PointNo, qryStrata.Interpretation, qryStrata.Depth1",
                                      "Strata", True, False, ErrorString)
      End If
      If ErrorString = "" Then StrataDataTab = StrataDataTable.DataTable

      'qrySurfaces table
      SurfacesDataTable = New dbTable(ConnectData,
                                      "SELECT qrySurfaces.* FROM qrySurfaces " &
                                      "WHERE qrySurfaces.ProjectId = {" & ProjectId.ToString & "} " &
                                      "AND qrySurfaces.Active <> 0 " &
                                      "ORDER BY qrySurfaces.Surface",
                                      "Surfaces", True, False, ErrorString)
      ' Only surfaces whose Active value is not zero are loaded, and the surface values query
      ' below applies the matching SurfaceActive filter, so an inactive surface is missing from
      ' both tables.
      If ErrorString = "" Then SurfacesDataTab = SurfacesDataTable.DataTable

      ' The filter switches to columns x and y for surface values; SQL keywords are
      ' case-insensitive, so the mixed-case And behaves the same as AND.
      SqlSelect = "x BETWEEN " & Str(x1) & " And " & Str(x2) & " And y BETWEEN " & Str(y1) & " And " & Str(y2)

      'qrySurfaceValues table
      SurfaceValuesDataTable = New dbTable(ConnectData,
                                           "SELECT qrySurfaceValues2.* FROM qrySurfaceValues2 " &
                                           "WHERE qrySurfaceValues2.ProjectId = {" & ProjectId.ToString & "} " &
                                           "AND qrySurfaceValues2.SurfaceActive <> 0 " &
                                           "AND " & SqlSelect & " " &
                                           "ORDER BY qrySurfaceValues2.Surface",
                                           "SurfaceValues",
                                            True, False, ErrorString)
      If ErrorString = "" Then SurfaceValuesDataTab = SurfaceValuesDataTable.DataTable

      'qrySurfaceLayers table
      SurfaceLayersDataTable = New dbTable(ConnectData,
                                           "SELECT qrySurfaceLayers.* FROM qrySurfaceLayers " &
                                           "WHERE qrySurfaceLayers.ProjectId = {" & ProjectId.ToString & "} " &
                                           "ORDER BY qrySurfaceLayers.Sequence",
                                           "SurfaceLayers",
                                           True, False, ErrorString)
      If ErrorString = "" Then SurfaceLayersDataTab = SurfaceLayersDataTable.DataTable

      'qrySurfaceDataSources table
      SurfaceDataSourcesDataTable = New dbTable(ConnectData,
                                               "SELECT qrySurfaceDataSources.* FROM qrySurfaceDataSources " &
                                               "WHERE qrySurfaceDataSources.ProjectId = {" & ProjectId.ToString & "}",
                                               "SurfaceDataSources",
                                               True, False, ErrorString)
      If ErrorString = "" Then SurfaceDataSourcesDataTab = SurfaceDataSourcesDataTable.DataTable

      ' The surface values keep both the project filter and the active-surface filter, so a value
      ' inside the window but on an inactive surface is not passed on to BuildDataSet.
      BuildDataSet(AddPrimaryKey)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
  ''' <summary>
  ''' Loads one point identified by PointId, with its strata and the project's active surfaces; the
  ''' coordinate window limits only the surface values, not the point or its strata. No surface
  ''' layers or data sources are loaded here, and the project and point queries have no ORDER BY.
  ''' </summary>
  Public Sub LoadDataByProjectId8f(ProjectId As Guid, PointId As Guid, x1 As Double, y1 As Double, x2 As Double, y2 As Double, Optional Interpretation As String = "", Optional AddPrimaryKey As Boolean = False)
    Dim SqlSelect As String = ""
    Dim ErrorString As String = ""

    Try

      DSet = New DataSet

      If Not IsNothing(ParentForm) Then
        ParentForm.ProgressIncrement("Loading: Project")
        If ParentForm.Abort Then Exit Sub
      End If

      'qryProjects table
      ProjectsDataTable = New dbTable(ConnectData, "SELECT qryProjects.* FROM qryProjects " &
                                      "WHERE qryProjects.ProjectId = '{" & ProjectId.ToString & "}'", "Projects", True, False, ErrorString)
      ' Here ProjectId is written as quoted text inside braces, whereas the Surfaces and
      ' SurfaceValues queries further down write it in braces without quotes.
      If ErrorString = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

      'qryPoints table
      PointsDataTable = New dbTable(ConnectData,
                                    "SELECT qryPoints.* FROM qryPoints " &
                                    "WHERE qryPoints.PointId = '{" & PointId.ToString & "}'", "Points", True, False, ErrorString)
      ' Points is filtered by PointId alone, so ProjectId does not restrict which point is loaded.
      If ErrorString = "" Then PointsDataTab = PointsDataTable.DataTable

      'qryStrata table
      If Interpretation = "" Then
        ' Strata are filtered by the single PointId only, with no spatial condition, ordered by
        ' Interpretation and then Depth1.
        StrataDataTable = New dbTable(ConnectData,
                                      "Select qryStrata.* FROM qryStrata " &
                                      "WHERE qryStrata.PointId = '{" & PointId.ToString & "}' " &
                                      "ORDER BY qryStrata.PointNo, qryStrata.Interpretation, qryStrata.Depth1",
                                      "Strata", True, False, ErrorString)
      Else
        StrataDataTable = New dbTable(ConnectData,
                                      "Select qryStrata.* FROM qryStrata " &
                                      "WHERE qryStrata.PointId = '{" & PointId.ToString & "}' " &
                                      "AND qryStrata.Interpretation = '" & Replace(Interpretation, "'", "''") & "' " &
                                      "ORDER BY qryStrata.PointNo, qryStrata.Interpretation, qryStrata.Depth1",
                                      "Strata", True, False, ErrorString)
      End If
      If ErrorString = "" Then StrataDataTab = StrataDataTable.DataTable

      'qrySurfaces table
      SurfacesDataTable = New dbTable(ConnectData,
                                      "SELECT qrySurfaces.* FROM qrySurfaces " &
                                      "WHERE qrySurfaces.ProjectId = {" & ProjectId.ToString & "} " &
                                      "AND qrySurfaces.Active <> 0 " &
                                      "ORDER BY qrySurfaces.Surface",
                                      "Surfaces", True, False, ErrorString)
      If ErrorString = "" Then SurfacesDataTab = SurfacesDataTable.DataTable

      ' The window is used only for surface values; for x1 = 0, x2 = 50, y1 = 10, y2 = 20 the
      ' filter reads "x BETWEEN  0 And  50 And y BETWEEN  10 And  20".
      SqlSelect = "x BETWEEN " & Str(x1) & " And " & Str(x2) & " And y BETWEEN " & Str(y1) & " And " & Str(y2)

      'qrySurfaceValues table
      SurfaceValuesDataTable = New dbTable(ConnectData,
                                           "SELECT qrySurfaceValues2.* FROM qrySurfaceValues2 " &
                                           "WHERE qrySurfaceValues2.ProjectId = {" & ProjectId.ToString & "} " &
                                           "AND qrySurfaceValues2.SurfaceActive <> 0 " &
                                           "AND " & SqlSelect & " " &
                                           "ORDER BY qrySurfaceValues2.Surface",
                                           "SurfaceValues",
                                            True, False, ErrorString)
      If ErrorString = "" Then SurfaceValuesDataTab = SurfaceValuesDataTable.DataTable

      ' Only the project, point, strata, surface and surface value fields are refreshed here; the
      ' other table fields keep whatever they held from an earlier load when BuildDataSet runs.
      BuildDataSet(AddPrimaryKey)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Loads the project's points and strata inside the coordinate window, together with one model
  ''' chosen by ModelId, one model block chosen by BlockId, that block's cells and the layers of
  ''' those cells, plus the project's surfaces, the surface values in the window and the surface
  ''' layers. Each id is queried on its own, so the caller must pass a block that belongs to the
  ''' model and a model that belongs to the project for the tables to fit together.
  ''' </summary>
  Public Overloads Sub LoadDataByProjectId8g(ProjectId As Guid, ModelId As Guid, BlockId As Guid, x1 As Double, y1 As Double, x2 As Double, y2 As Double, Optional Interpretation As String = "", Optional AddPrimaryKey As Boolean = False)
    Dim SqlSelect As String = ""
    Dim ErrorString As String = ""

    Try

      DSet = New DataSet

      If Not IsNothing(ParentForm) Then
        ParentForm.ProgressIncrement("Loading: Project")
        If ParentForm.Abort Then Exit Sub
      End If

      'qryProjects table
      ProjectsDataTable = New dbTable(ConnectData, "SELECT qryProjects.* FROM qryProjects " &
                                      "WHERE qryProjects.ProjectId = {" & ProjectId.ToString & "} " &
                                      "ORDER BY qryProjects.ProjectNo",
                                      "Projects", True, False, ErrorString)
      If ErrorString = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

      ' Points and strata are filtered on their x1/y1 columns, the same as in the first
      ' LoadDataByProjectId8c.
      SqlSelect = "x1 BETWEEN " & Str(x1) & " AND " & Str(x2) & " AND y1 BETWEEN " & Str(y1) & " AND " & Str(y2)

      'qryPoints table
      PointsDataTable = New dbTable(ConnectData,
                                    "SELECT qryPoints.* FROM qryPoints " &
                                    "WHERE qryPoints.ProjectId = {" & ProjectId.ToString & "} " &
                                    "AND " & SqlSelect & " " &
                                    "ORDER BY qryPoints.ProjectNo, qryPoints.Sequence, qryPoints.PointNo",
                                    "Points", True, False, ErrorString)
      If ErrorString = "" Then PointsDataTab = PointsDataTable.DataTable

      'qryStrata table
      If Interpretation = "" Then
        StrataDataTable = New dbTable(ConnectData,
                                      "SELECT qryStrata.* FROM qryStrata " &
                                      "WHERE qryStrata.ProjectId = {" & ProjectId.ToString & "} " &
                                      "AND " & SqlSelect & " " &
                                      "ORDER BY qryStrata.PointNo, qryStrata.Interpretation, qryStrata.Depth1",
                                      "Strata", True, False, ErrorString)
      Else
        StrataDataTable = New dbTable(ConnectData,
                                      "SELECT qryStrata.* FROM qryStrata " &
                                      "WHERE qryStrata.ProjectId = {" & ProjectId.ToString & "} " &
                                      "AND " & SqlSelect & " " &
                                      "AND qryStrata.Interpretation = '" & Replace(Interpretation, "'", "''") & "' " &
                                      "ORDER BY qryStrata.PointNo, qryStrata.Interpretation, qryStrata.Depth1",
                                      "Strata", True, False, ErrorString)
      End If
      If ErrorString = "" Then StrataDataTab = StrataDataTable.DataTable

      ' Models is loaded by ModelId only, so it holds only rows with that ModelId rather than
      ' every model of the project.
      ModelsDataTable = New dbTable(ConnectData,
                                    "SELECT qryModels.* FROM qryModels " &
                                    "WHERE qryModels.ModelId = {" & ModelId.ToString & "} " &
                                    "ORDER BY qryModels.Model",
                                    "Models",
                                     True, False, ErrorString)
      If ErrorString = "" Then ModelsDataTab = ModelsDataTable.DataTable

      ' ModelBlocks is filtered by BlockId alone, so ModelId does not restrict which block is
      ' loaded.
      ModelBlocksDataTable = New dbTable(ConnectData,
                                    "SELECT ModelBlocks.* FROM ModelBlocks " &
                                    "WHERE ModelBlocks.BlockId = {" & BlockId.ToString & "} " &
                                    "ORDER BY ModelBlocks.BlockNo",
                                    "ModelBlocks",
                                     True, False, ErrorString)
      If ErrorString = "" Then ModelBlocksDataTab = ModelBlocksDataTable.DataTable

      ' Cells are ordered by Ix and then Iy, so all cells sharing one Ix value come together
      ' before the next Ix.
      ModelCellsDataTable = New dbTable(ConnectData,
                                        "SELECT ModelCells.* FROM ModelCells " &
                                        "WHERE ModelCells.BlockId = {" & BlockId.ToString & "} " &
                                        "ORDER BY ModelCells.Ix, ModelCells.Iy",
                                        "ModelCells",
                                         True, False, ErrorString)
      If ErrorString = "" Then ModelCellsDataTab = ModelCellsDataTable.DataTable

      ' Cell layers are found through their cell by joining on CellId and keeping cells of the
      ' chosen block; ordering by LayerId first groups each layer's cells together in Ix, Iy
      ' order.
      ModelCellLayersDataTable = New dbTable(ConnectData,
                                        "SELECT ModelCellLayers.* FROM (ModelCellLayers INNER JOIN ModelCells " &
                                        "ON (ModelCellLayers.CellId = ModelCells.CellId)) " &
                                        "WHERE ModelCells.BlockId = {" & BlockId.ToString & "} " &
                                        "ORDER BY ModelCellLayers.LayerId, ModelCells.Ix, ModelCells.Iy",
                                        "ModelCellLayers",
                                         True, False, ErrorString)
      If ErrorString = "" Then ModelCellLayersDataTab = ModelCellLayersDataTable.DataTable

      'qrySurfaces table
      SurfacesDataTable = New dbTable(ConnectData,
                                      "SELECT qrySurfaces.* FROM qrySurfaces " &
                                      "WHERE qrySurfaces.ProjectId = {" & ProjectId.ToString & "} " &
                                      "ORDER BY qrySurfaces.Surface",
                                      "Surfaces", True, False, ErrorString)
      ' Unlike the selection and single-point loaders, surfaces and surface values here are not
      ' limited to active ones.
      If ErrorString = "" Then SurfacesDataTab = SurfacesDataTable.DataTable

      ' SqlSelect switches to the x and y columns used by the surface values query; the rectangle
      ' is the same one used for points and strata.
      SqlSelect = "x BETWEEN " & Str(x1) & " AND " & Str(x2) & " AND y BETWEEN " & Str(y1) & " AND " & Str(y2)

      'qrySurfaceValues table
      SurfaceValuesDataTable = New dbTable(ConnectData,
                                           "SELECT qrySurfaceValues2.* FROM qrySurfaceValues2 " &
                                           "WHERE qrySurfaceValues2.ProjectId = {" & ProjectId.ToString & "} " &
                                           "AND " & SqlSelect & " " &
                                           "ORDER BY qrySurfaceValues2.Surface",
                                           "SurfaceValues",
                                            True, False, ErrorString)
      If ErrorString = "" Then SurfaceValuesDataTab = SurfaceValuesDataTable.DataTable

      'qrySurfaceLayers table
      SurfaceLayersDataTable = New dbTable(ConnectData,
                                               "SELECT qrySurfaceLayers.* FROM qrySurfaceLayers " &
                                               "WHERE qrySurfaceLayers.ProjectId = {" & ProjectId.ToString & "} " &
                                               "ORDER BY qrySurfaceLayers.Sequence",
                                               "SurfaceLayers",
                                               True, False, ErrorString)
      If ErrorString = "" Then SurfaceLayersDataTab = SurfaceLayersDataTable.DataTable

      ' No surface data sources query runs in this loader, so that field keeps its earlier value
      ' when BuildDataSet is called.
      BuildDataSet(AddPrimaryKey)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

End Class
