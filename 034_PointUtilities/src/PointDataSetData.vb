' Loads database rows for projects, models, blocks, points, strata, surfaces, alignments and
' sections into this class's table fields, then hands them to BuildDataSet. Each loader first
' replaces DSet with a new DataSet, reports progress to ParentForm and returns early if the user
' has aborted, then builds one dbTable per query and copies its DataTable into the matching field
' only while Message is still empty. The last method instead collects the surface points that lie
' within a band around an alignment or section line into Surface.SurfaceValues. Option Compare
' Text makes the string comparisons in this file case-insensitive.
Option Compare Text

Imports DBUtilities
Imports Utilities
Imports Utilities.Strings

Partial Public Class PointDataSet

  ''' <summary>
  ''' Loads only the model side for one block: the project, the model, the block itself, its cells
  ''' and their layers, then calls BuildDataSet.
  ''' </summary>
  Public Overloads Sub LoadDataByProjectId8g(ProjectId As Guid, ModelId As Guid, BlockId As Guid, Optional AddPrimaryKey As Boolean = False)

    Dim Key As String = ""
    Dim Message As String = ""

    ' Any exception is shown in a message box and swallowed, so callers get no error signal, and
    ' DSet may be left holding an empty or partly built set.
    Try

      'Create DataSet
      DSet = New DataSet

      'Progress
      If Not IsNothing(ParentForm) Then
        ParentForm.ProgressIncrement("Loading: Project")
        ' The abort check comes after DSet is replaced, so an abort leaves an empty DataSet rather
        ' than the previous one.
        If ParentForm.Abort Then Exit Sub
      End If

      'Build Project Table
      ProjectsDataTable = New dbTable(ConnectData, "SELECT qryProjects.* FROM qryProjects WHERE qryProjects.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryProjects.ProjectNo", "Projects", True, False, Message, Nothing)
      ' Message is not cleared between queries, so once any query sets it, none of the later table
      ' fields in this method is reassigned and they keep whatever they held before.
      If Message = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

      'Build Model Table
      ModelsDataTable = New dbTable(ConnectData, "SELECT qryModels.* FROM qryModels WHERE qryModels.ModelId = {" & ModelId.ToString & "} ORDER BY qryModels.Model", "Models", True, False, Message, Nothing)
      If Message = "" Then ModelsDataTab = ModelsDataTable.DataTable

      'Build Model Blocks Table
      ModelBlocksDataTable = New dbTable(ConnectData, "SELECT ModelBlocks.* FROM ModelBlocks WHERE ModelBlocks.BlockId = {" & BlockId.ToString & "} ORDER BY ModelBlocks.BlockNo", "ModelBlocks", True, False, Message, Nothing)
      If Message = "" Then ModelBlocksDataTab = ModelBlocksDataTable.DataTable

      'Build Model Cells Table
      ModelCellsDataTable = New dbTable(ConnectData, "SELECT ModelCells.* FROM ModelCells WHERE ModelCells.BlockId = {" & BlockId.ToString & "} ORDER BY ModelCells.Ix, ModelCells.Iy", "ModelCells", True, False, Message, Nothing)
      ' Cells come back in grid order, Ix first and then Iy.
      If Message = "" Then ModelCellsDataTab = ModelCellsDataTable.DataTable

      'Build Model Cell Layers Table
      ModelCellLayersDataTable = New dbTable(ConnectData, "SELECT ModelCellLayers.* FROM (ModelCellLayers INNER JOIN ModelCells ON (ModelCellLayers.CellId = ModelCells.CellId)) WHERE ModelCells.BlockId = {" & BlockId.ToString & "} ORDER BY ModelCellLayers.LayerId, ModelCells.Ix, ModelCells.Iy", "ModelCellLayers", True, False, Message, Nothing)
      ' Layers carry no BlockId of their own, so they are joined to ModelCells to filter by block,
      ' and they are ordered by layer and then by cell position.
      If Message = "" Then ModelCellLayersDataTab = ModelCellLayersDataTable.DataTable

      ' Called last so that every table field assigned above is already in place; AddPrimaryKey is
      ' passed straight through.
      BuildDataSet(AddPrimaryKey)


    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Loads everything the block loader does, plus points and strata from a saved selection limited
  ''' to the rectangle x1..x2 by y1..y2, and the project's active surfaces with their values inside
  ''' that same rectangle.
  ''' </summary>
  Public Overloads Sub LoadDataByProjectId8g(ProjectId As Guid, SelectionId As Guid, ModelId As Guid, BlockId As Guid, x1 As Double, y1 As Double, x2 As Double, y2 As Double, Optional Interpretation As String = "", Optional AddPrimaryKey As Boolean = False)

    Dim LowerClause As String = ""
    Dim Message As String = ""

    Try

      'Create DataSet
      DSet = New DataSet

      'Progress
      If Not IsNothing(ParentForm) Then
        ParentForm.ProgressIncrement("Loading: Project")
        If ParentForm.Abort Then Exit Sub
      End If

      'Build Project Table
      ProjectsDataTable = New dbTable(ConnectData, "SELECT qryProjects.* FROM qryProjects WHERE qryProjects.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryProjects.ProjectNo", "Projects", True, False, Message, Nothing)
      If Message = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

      'Build Points Table
      LowerClause = "x1 BETWEEN " & Str(x1) & " AND " & Str(x2) & " AND y1 BETWEEN " & Str(y1) & " AND " & Str(y2)
      ' LowerClause filters the x1 and y1 columns; Str always writes a period as the decimal
      ' separator, so the SQL text does not depend on the current culture. The selection's ids are
      ' matched as a quoted text value inside braces, unlike the unquoted GUID literals used for
      ' the other ids.
      PointsDataTable = New dbTable(ConnectData, "SELECT qryPoints.* FROM qryPoints WHERE qryPoints.PointId IN (SELECT Id FROM SelectionIds WHERE SelectionId = '{" & SelectionId.ToString & "}') AND " & LowerClause & " ORDER BY qryPoints.ProjectNo, qryPoints.Sequence, qryPoints.PointNo", "Points", True, False, Message, Nothing)
      If Message = "" Then PointsDataTab = PointsDataTable.DataTable

      'Build Strata Table
      If Interpretation = "" Then
        ' With no interpretation given, strata of every interpretation within the selection and
        ' rectangle are loaded.
        StrataDataTable = New dbTable(ConnectData, "Select qryStrata.* FROM qryStrata WHERE qryStrata.PointId IN (SELECT Id FROM SelectionIds WHERE SelectionId = '{" & SelectionId.ToString & "}') AND " & LowerClause & " ORDER BY qryStrata.PointNo, qryStrata.Interpretation, qryStrata.Depth1", "Strata", True, False, Message, Nothing)
      Else
        ' Single quotes are doubled so that the value stays inside the SQL string literal; for
        ' example a'b is sent as a''b.
        StrataDataTable = New dbTable(ConnectData, "Select qryStrata.* FROM qryStrata WHERE qryStrata.PointId IN (SELECT Id FROM SelectionIds WHERE SelectionId = '{" & SelectionId.ToString & "}') AND " & LowerClause & " AND qryStrata.Interpretation = '" & Replace(Interpretation, "'", "''") & "' ORDER BY qryStrata.PointNo, qryStrata.Interpretation, qryStrata.Depth1", "Strata", True, False, Message, Nothing)
      End If
      If Message = "" Then StrataDataTab = StrataDataTable.DataTable

      'Build Model Table
      ModelsDataTable = New dbTable(ConnectData, "SELECT Models.* FROM Models WHERE Models.ModelId = {" & ModelId.ToString & "} ORDER BY Models.Model", "Models", True, False, Message, Nothing)
      ' This overload reads the Models table directly, whereas the block-only overload reads
      ' qryModels.
      If Message = "" Then ModelsDataTab = ModelsDataTable.DataTable

      'Build Model Blocks Table
      ModelBlocksDataTable = New dbTable(ConnectData, "SELECT ModelBlocks.* FROM ModelBlocks WHERE ModelBlocks.BlockId = {" & BlockId.ToString & "} ORDER BY ModelBlocks.BlockNo", "ModelBlocks", True, False, Message, Nothing)
      If Message = "" Then ModelBlocksDataTab = ModelBlocksDataTable.DataTable

      'Build Model Cells Table
      ModelCellsDataTable = New dbTable(ConnectData, "SELECT ModelCells.* FROM ModelCells WHERE ModelCells.BlockId = {" & BlockId.ToString & "} ORDER BY ModelCells.Ix, ModelCells.Iy", "ModelCells", True, False, Message, Nothing)
      If Message = "" Then ModelCellsDataTab = ModelCellsDataTable.DataTable

      'Build Model Cell Layers Table
      ModelCellLayersDataTable = New dbTable(ConnectData, "SELECT ModelCellLayers.* FROM (ModelCellLayers INNER JOIN ModelCells ON (ModelCellLayers.CellId = ModelCells.CellId)) WHERE ModelCells.BlockId = {" & BlockId.ToString & "} ORDER BY ModelCellLayers.LayerId, ModelCells.Ix, ModelCells.Iy", "ModelCellLayers", True, False, Message, Nothing)
      If Message = "" Then ModelCellLayersDataTab = ModelCellLayersDataTable.DataTable

      'Build Surface List Table
      SurfacesDataTable = New dbTable(ConnectData, "SELECT qrySurfaces.* FROM qrySurfaces WHERE qrySurfaces.ProjectId = {" & ProjectId.ToString & "} AND qrySurfaces.Active <> 0 ORDER BY qrySurfaces.Surface", "Surfaces", True, False, Message, Nothing)
      ' Only surfaces whose Active flag is nonzero are loaded.
      If Message = "" Then SurfacesDataTab = SurfacesDataTable.DataTable

      'Build Surface Values Table
      LowerClause = "x BETWEEN " & Str(x1) & " And " & Str(x2) & " And y BETWEEN " & Str(y1) & " And " & Str(y2)
      SurfaceValuesDataTable = New dbTable(ConnectData, "SELECT qrySurfaceValues2.* FROM qrySurfaceValues2 WHERE qrySurfaceValues2.ProjectId = {" & ProjectId.ToString & "} AND qrySurfaceValues2.SurfaceActive <> 0 AND " & LowerClause & " ORDER BY qrySurfaceValues2.Surface", "SurfaceValues", True, False, Message, Nothing)
      ' LowerClause is rebuilt here for the x and y columns of the surface values, using the same
      ' rectangle as the points above.
      If Message = "" Then SurfaceValuesDataTab = SurfaceValuesDataTable.DataTable

      'Build Surface Layers Table
      SurfaceLayersDataTable = New dbTable(ConnectData, "SELECT qrySurfaceLayers.* FROM qrySurfaceLayers WHERE qrySurfaceLayers.ProjectId = {" & ProjectId.ToString & "} ORDER BY qrySurfaceLayers.Sequence", "SurfaceLayers", True, False, Message, Nothing)
      If Message = "" Then SurfaceLayersDataTab = SurfaceLayersDataTable.DataTable

      'Build Surface Data Sources Table
      SurfaceDataSourcesDataTable = New dbTable(ConnectData, "SELECT qrySurfaceDataSources.* FROM qrySurfaceDataSources WHERE qrySurfaceDataSources.ProjectId = {" & ProjectId.ToString & "}", "SurfaceDataSources", True, False, Message, Nothing)
      If Message = "" Then SurfaceDataSourcesDataTab = SurfaceDataSourcesDataTable.DataTable

      ' The primary key choice is passed through to BuildDataSet just as in the block-only
      ' overload.
      BuildDataSet(AddPrimaryKey)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  'Load by project id for section
  Public Overloads Sub LoadDataByProjectId8s(ProjectId As Guid, SectionId As Guid, AlignmentId As Guid, Stat1 As Double, Stat2 As Double)

    ' Holds the original Stat1 while the two stations are swapped below.
    Dim temp As Double
    Dim Message As String = ""

    Try

      'Create DataSet
      DSet = New DataSet

      'Progress
      If Not IsNothing(ParentForm) Then
        ParentForm.ProgressIncrement("Loading: Project")
        If ParentForm.Abort Then Exit Sub
      End If

      'Build Project Table
      ProjectsDataTable = New dbTable(ConnectData, "SELECT qryProjects.* FROM qryProjects WHERE qryProjects.ProjectId = {" & ProjectId.ToString & "} ORDER BY qryProjects.ProjectNo", "Projects", True, False, Message, Nothing)
      If Message = "" Then ProjectsDataTab = ProjectsDataTable.DataTable

      'Reset Stations
      If Stat1 < Stat2 Then
        ' The station window is widened by 100 at each end, with the smaller station first. For
        ' example Stat1 = 500 and Stat2 = 200 take the else branch and become 100 and 600; equal
        ' stations also go there, so 300 and 300 become 200 and 400.
        Stat1 -= 100R
        Stat2 += 100R
      Else
        temp = Stat1
        Stat1 = Stat2 - 100R
        Stat2 = temp + 100R
      End If

      'Build Alignments Table
      AlignmentsDataTable = New dbTable(ConnectData, "SELECT Alignments.* FROM Alignments WHERE Alignments.AlignmentId = {" & AlignmentId.ToString & "}", "Alignments", True, False, Message, Nothing)
      If Message = "" Then AlignmentsDataTab = AlignmentsDataTable.DataTable

      'Build Alignment Vertices Table
      AlignmentVerticesDataTable = New dbTable(ConnectData, "SELECT AlignmentVertices.* FROM AlignmentVertices WHERE AlignmentVertices.AlignmentId = {" & AlignmentId.ToString & "} AND AlignmentVertices.Station BETWEEN " & Stat1.ToString & " AND " & Stat2.ToString & " ORDER BY AlignmentVertices.Station", "AlignmentVertices", True, False, Message, Nothing)
      ' Only the alignment vertices inside the widened station window are loaded, in station
      ' order.
      If Message = "" Then AlignmentVerticesDataTab = AlignmentVerticesDataTable.DataTable

      'Build Surface List Table
      SurfacesDataTable = New dbTable(ConnectData, "SELECT qrySurfaces.* FROM qrySurfaces WHERE qrySurfaces.ProjectId = {" & ProjectId.ToString & "} AND qrySurfaces.Active <> 0 ORDER BY qrySurfaces.Surface", "Surfaces", True, False, Message, Nothing)
      If Message = "" Then SurfacesDataTab = SurfacesDataTable.DataTable

      'Build Surface Values Table
      SurfaceValuesDataTable = New dbTable(ConnectData, "SELECT qrySurfaceValues2.* FROM qrySurfaceValues2 WHERE qrySurfaceValues2.ProjectId = {" & Guid.Empty.ToString & "}", "SurfaceValues", True, False, Message, Nothing)
      If Message = "" Then SurfaceValuesDataTab = SurfaceValuesDataTable.DataTable

      'Build Surface Layers Table
      SurfaceLayersDataTable = New dbTable(ConnectData, "SELECT qrySurfaceLayers.* FROM qrySurfaceLayers WHERE qrySurfaceLayers.ProjectId = {" & ProjectId.ToString & "} ORDER BY qrySurfaceLayers.Sequence", "SurfaceLayers", True, False, Message, Nothing)
      If Message = "" Then SurfaceLayersDataTab = SurfaceLayersDataTable.DataTable

      'Build Surface Data Sources Table
      SurfaceDataSourcesDataTable = New dbTable(ConnectData, "SELECT qrySurfaceDataSources.* FROM qrySurfaceDataSources WHERE qrySurfaceDataSources.ProjectId = {" & ProjectId.ToString & "}", "SurfaceDataSources", True, False, Message, Nothing)
      If Message = "" Then SurfaceDataSourcesDataTab = SurfaceDataSourcesDataTable.DataTable

      'Load Sections
      SectionsDataTable = New dbTable(ConnectData, "SELECT Sections.* FROM Sections WHERE Sections.SectionId = {" & SectionId.ToString & "}", "Sections", True, False, Message, Nothing)
      If Message = "" Then SectionsDataTab = SectionsDataTable.DataTable

      'Load Section Surface Values
      SectionSurfaceValuesDataTable = New dbTable(ConnectData, "SELECT SectionSurfaceValues.* FROM SectionSurfaceValues WHERE SectionSurfaceValues.SectionId = {" & SectionId.ToString & "} ORDER BY SectionSurfaceValues.SurfaceId, SectionSurfaceValues.Station", "SectionSurfaceValues", True, False, Message, Nothing)
      ' Section surface values are ordered by surface and then by station along the section.
      If Message = "" Then SectionSurfaceValuesDataTab = SectionSurfaceValuesDataTable.DataTable

      ' Called with False, so this load never asks BuildDataSet for primary keys.
      BuildDataSet(False)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Replaces the contents of Surface.SurfaceValues with the surface points lying near the
  ''' alignment, or near the section line when the alignment has at most one vertex.
  ''' </summary>
  Public Overloads Sub LoadDataByProjectId8s(Surface As Surface, Section As Section, Alignment As Alignment)

    Dim Clause As String = ""
    Dim xs, ys, zs As Double
    Dim x1, y1, x2, y2 As Double
    Dim Dist1, Dist, Dist2, Offset As Double
    Dim stat1, stat2 As Double
    Dim Message As String = ""
    Dim count1, count2, VertexCount As Integer
    Dim x1Block, x2Block, y1Block, y2Block As Double

    Try

      If Not IsNothing(ParentForm) Then
        ParentForm.ProgressIncrement("Loading Surface: " & Surface.bag)
        If ParentForm.Abort Then Exit Sub
      End If

      'Set Station Range
      If Section.Station1 < Section.Station2 Then
        stat1 = Section.Station1 - 100R
        stat2 = Section.Station2 + 100R
      Else
        stat1 = Section.Station2 - 100R
        stat2 = Section.Station1 + 100R
      End If

      'Set X1,Y1 to the lowest value
      If Section.x1 < Section.x2 Then
        ' x1 receives the smaller of the section's two x values and x2 the larger.
        x1 = Section.x1
        x2 = Section.x2
      Else
        x1 = Section.x2
        x2 = Section.x1
      End If
      If Section.y1 < Section.y2 Then
        y1 = Section.y1
        y2 = Section.y2
      Else
        y2 = Section.y2
        y1 = Section.y1
      End If

      'Reinitialize to null clause
      Clause = ""

      'Reinitialize surface values collection
      Surface.SurfaceValues.Clear()

      ' Dist1 is the half-width of the band around each segment and also the padding added to each
      ' segment's query box.
      Dist1 = nz(Surface.Distance, 10, -999)
      ' With at least two vertices the band follows the alignment segment by segment; otherwise
      ' one query covers the section rectangle.
      If Alignment.AlignmentVertices.Count > 1 Then

        count1 = 0
        count2 = 0
        VertexCount = Alignment.AlignmentVertices.Count

        ' Vertices with X or Y at or below -998 are left out, and the rest are walked in station
        ' order.
        For Each Vertex As AlignmentVertex In (From AlignmentVertex In Alignment.AlignmentVertices Where AlignmentVertex.X > -998 AndAlso AlignmentVertex.Y > -998 Order By AlignmentVertex.Station)

          ' count2 counts only vertices that passed the filter, while VertexCount includes the
          ' excluded ones, so count2 = VertexCount is reached only when no vertex was excluded.
          count2 += 1

          ' A vertex is used if it is not Internal, is the first one, or is the last by count. For
          ' example, with vertices A (not internal), B (internal) and C (internal, last), A and C
          ' are used, giving a single segment from A to C.
          If Not (Vertex.Internal AndAlso count2 <> 1) OrElse count2 = VertexCount Then

            'Increment Dataset record count
            count1 += 1

            'Set 2nd coordinate
            x2 = Vertex.X
            ' On the first used vertex count1 is 1, so no segment is processed; x1 and y1 are then
            ' set from this vertex and become the start of the first segment.
            y2 = Vertex.Y

            'Populate fields for non-initial records
            If count1 > 1 Then

              'Perform initial calculations
              If x1 < x2 Then
                ' The segment's bounding box is padded by Dist1 on each side. For example x1 = 10,
                ' x2 = 50 and Dist1 = 5 give an x range from 5 to 55.
                x1Block = x1 - Dist1
                x2Block = x2 + Dist1
              Else
                x1Block = x2 - Dist1
                x2Block = x1 + Dist1
              End If
              If y1 < y2 Then
                y1Block = y1 - Dist1
                y2Block = y2 + Dist1
              Else
                y1Block = y2 - Dist1
                y2Block = y1 + Dist1
              End If

              'Query to find surface values points within the segment's block
              Clause = "(x BETWEEN " & Str(x1Block) & " And " & Str(x2Block) & " And y BETWEEN " & Str(y1Block) & " And " & Str(y2Block) & ")"

              'Bulk process the block subset of the surface
              SurfaceValuesDataTable = New dbTable(ConnectData, "SELECT SurfaceValues.x, SurfaceValues.y, SurfaceValues.z FROM SurfaceValues WHERE SurfaceValues.SurfaceId = {" & Surface.SurfaceId.ToString & "} AND " & Clause, "SurfaceValues", True, False, Message, Nothing)
              ' One query runs per segment, and each replaces SurfaceValuesDataTable; a point near
              ' a shared vertex can pass the test for both adjacent segments and is then added
              ' once for each.
              If Message = "" Then
                SurfaceValuesDataTab = SurfaceValuesDataTable.DataTable

                'Loop through the surface values in the bulk table 
                For Each r1 As DataRow In SurfaceValuesDataTab.Rows

                  ' The x, y and z columns are read into Double variables.
                  xs = r1("x")
                  ys = r1("y")
                  zs = r1("z")

                  'CheckPointProximity->Iterative offset distance search method for the current point
                  Dist = Lines.DistanceBetweenPoints(x1, y1, x2, y2)
                  ' As the test below uses them, Offset measures the point's distance off the
                  ' segment and Dist2 its position along it from (x1, y1). For example, with Dist1
                  ' = 10 and a segment 100 long, a point is kept when its offset magnitude is
                  ' under 10 and Dist2 lies strictly between -10 and 110.
                  Lines.LDist(x1, y1, x2, y2, xs, ys, Offset, Dist2)

                  'Is this point within the offset cutoff distance
                  If Math.Abs(Offset) < Dist1 AndAlso Dist2 > -1 * Dist1 AndAlso Dist2 < Dist + Dist1 Then

                    'Add the surface value object
                    Surface.SurfaceValues.Add(New SurfaceValue(Surface, xs, ys, zs))

                  End If

                Next

              Else
                ' A failed query stops the whole load, leaving SurfaceValues with whatever the
                ' earlier segments added.
                MsgBox(Message)
                Exit Sub
              End If

            End If

            'Set for next set
            x1 = x2
            ' The end of this segment becomes the start of the next used segment.
            y1 = y2

          End If

        Next

      Else

        'Query to find surface values points within the segment's block
        Clause = "x BETWEEN " & Str(x1) & " And " & Str(x2) & " And y BETWEEN " & Str(y1) & " And " & Str(y2)

        'Bulk process the block subset of the surface
        SurfaceValuesDataTable = New dbTable(ConnectData, "SELECT qrySurfaceValues2.* FROM qrySurfaceValues2 WHERE qrySurfaceValues2.SurfaceId = {" & Surface.SurfaceId.ToString & "} AND " & Clause, "SurfaceValues", True, False, Message, Nothing)
        ' This branch queries qrySurfaceValues2 over the section rectangle itself, with no
        ' padding, and builds each SurfaceValue from the whole row instead of from x, y and z.
        If Message = "" Then
          SurfaceValuesDataTab = SurfaceValuesDataTable.DataTable

          'Loop through the surface values in the bulk table 
          For Each r As DataRow In SurfaceValuesDataTab.Rows

            xs = r("x")
            ys = r("y")

            'CheckPointProximity->Iterative offset distance search method for the current point
            Dist = Lines.DistanceBetweenPoints(x1, y1, x2, y2)
            ' The band here is fixed at 10 on each side rather than Dist1, measured against the
            ' line from (x1, y1) to (x2, y2).
            Lines.LDist(x1, y1, x2, y2, xs, ys, Offset, Dist2)

            'Is this point within the offset cutoff distance
            If Math.Abs(Offset) < 10 AndAlso Dist2 > -10 AndAlso Dist2 < Dist + 10 Then

              'Add the surface value object
              Surface.SurfaceValues.Add(New SurfaceValue(Surface, r))

            End If

          Next

        Else
          ' As in the segment branch, a query error is shown and the method returns without adding
          ' any value.
          MsgBox(Message)
          Exit Sub
        End If

      End If

    Catch ex As Exception
      ' Exceptions, including failed casts from the row columns, are shown in a message box;
      ' values added before the failure stay in the collection.
      MsgBox(ex.ToString)
    End Try

  End Sub

End Class
