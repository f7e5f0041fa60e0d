' Duplicates a project row and all its related rows inside the dataset, giving each copy a new
' Guid key. The copies point to their new parents instead of the source rows. Rows are cloned
' column by column through ItemArray, then the key and parent-link columns are overwritten before
' the row is added. Parents are added before their children, so each new parent id is already in
' its table when the rows that refer to it arrive. Point rows are handed to CopyPoint.
Partial Public Class PointDataSet

  ''' <summary>
  ''' DataRow must be a row of ProjectsDataTab that takes part in the Project* relations, since
  ''' every child lookup goes through its GetChildRows.
  ''' </summary>
  Public Sub CopyProject(ByVal DataRow As DataRow)
    Try
      ' This id is generated once and reused as the parent id for every first-level child copied
      ' below.
      Dim newProjectId As Guid = Guid.NewGuid()
      Dim newProject As DataRow = ProjectsDataTab.NewRow()
      ' ItemArray copies every column, including the source's ProjectId, which is overwritten on
      ' the next line before the row is added.
      newProject.ItemArray = DataRow.ItemArray
      newProject("ProjectId") = newProjectId
      ' A source ProjectNo of "P-100" becomes "P-100 Copy". A DBNull ProjectNo makes this
      ' concatenation throw, which ends in the Catch below.
      newProject("ProjectNo") = DataRow("ProjectNo") + " Copy"
      ' These columns are cleared to DBNull so the copy carries none of the source's values in
      ' them.
      newProject("JupiterId") = DBNull.Value
      newProject("JupiterGuid") = DBNull.Value
      ' The new project is added first, so its id exists before any child row references it.
      ProjectsDataTab.Rows.Add(newProject)

      ' GetChildRows returns an array taken before the loop, and the source's child set does not
      ' change. New rows added to AreasDataTab are therefore never picked up and copied again.
      For Each areaRow As DataRow In DataRow.GetChildRows("ProjectAreas")
        Dim newAreaId As Guid = Guid.NewGuid()
        Dim newArea As DataRow = AreasDataTab.NewRow()
        ' Each area gets a fresh AreaId, which is kept in newAreaId so the vertex loop can
        ' re-parent its copies.
        newArea.ItemArray = areaRow.ItemArray
        newArea("ProjectId") = newProjectId
        newArea("AreaId") = newAreaId
        AreasDataTab.Rows.Add(newArea)
        ' Vertices are read from the source area but attached to the new area through newAreaId.
        ' Each vertex also gets its own new VertexId.
        For Each vertexRow As DataRow In areaRow.GetChildRows("AreaVertices")
          Dim newVertex As DataRow = AreaVerticesDataTab.NewRow()
          newVertex.ItemArray = vertexRow.ItemArray
          newVertex("AreaId") = newAreaId
          newVertex("VertexId") = Guid.NewGuid()
          AreaVerticesDataTab.Rows.Add(newVertex)
        Next
      Next

      ' Alignments follow the same pattern as areas, but each has two child sets, vertices and
      ' events, and both are re-parented to newAlignmentId.
      For Each alignmentRow As DataRow In DataRow.GetChildRows("ProjectAlignments")
        Dim newAlignmentId As Guid = Guid.NewGuid()
        Dim newAlignment As DataRow = AlignmentsDataTab.NewRow()
        newAlignment.ItemArray = alignmentRow.ItemArray
        newAlignment("ProjectId") = newProjectId
        newAlignment("AlignmentId") = newAlignmentId
        AlignmentsDataTab.Rows.Add(newAlignment)
        For Each vertexRow As DataRow In alignmentRow.GetChildRows("AlignmentVertices")
          Dim newVertex As DataRow = AlignmentVerticesDataTab.NewRow()
          newVertex.ItemArray = vertexRow.ItemArray
          newVertex("AlignmentId") = newAlignmentId
          newVertex("VertexId") = Guid.NewGuid()
          AlignmentVerticesDataTab.Rows.Add(newVertex)
        Next
        ' Events are copied after the alignment row is added, so the new AlignmentId is already
        ' present.
        For Each eventRow As DataRow In alignmentRow.GetChildRows("AlignmentEvents")
          Dim newEvent As DataRow = AlignmentEventsDataTab.NewRow()
          newEvent.ItemArray = eventRow.ItemArray
          newEvent("AlignmentId") = newAlignmentId
          newEvent("EventId") = Guid.NewGuid()
          AlignmentEventsDataTab.Rows.Add(newEvent)
        Next
      Next

      ' Constructions and their vertices are copied with the same new-id and re-parent steps as
      ' areas.
      For Each constructionRow As DataRow In DataRow.GetChildRows("ProjectConstructions")
        Dim newConstructionId As Guid = Guid.NewGuid()
        Dim newConstruction As DataRow = ConstructionsDataTab.NewRow()
        newConstruction.ItemArray = constructionRow.ItemArray
        newConstruction("ProjectId") = newProjectId
        newConstruction("ConstructionId") = newConstructionId
        ConstructionsDataTab.Rows.Add(newConstruction)
        For Each vertexRow As DataRow In constructionRow.GetChildRows("ConstructionVertices")
          Dim newVertex As DataRow = ConstructionVerticesDataTab.NewRow()
          newVertex.ItemArray = vertexRow.ItemArray
          newVertex("ConstructionId") = newConstructionId
          newVertex("VertexId") = Guid.NewGuid()
          ConstructionVerticesDataTab.Rows.Add(newVertex)
        Next
      Next

      ' Each surface has two child sets. Layers and values are both tied to newSurfaceId, and each
      ' gets a new ValueId.
      For Each surfaceRow As DataRow In DataRow.GetChildRows("ProjectSurfaces")
        Dim newSurfaceId As Guid = Guid.NewGuid()
        Dim newSurface As DataRow = SurfacesDataTab.NewRow()
        newSurface.ItemArray = surfaceRow.ItemArray
        newSurface("ProjectId") = newProjectId
        newSurface("SurfaceId") = newSurfaceId
        SurfacesDataTab.Rows.Add(newSurface)
        For Each layerRow As DataRow In surfaceRow.GetChildRows("SurfaceLayers")
          Dim newLayer As DataRow = SurfaceLayersDataTab.NewRow()
          newLayer.ItemArray = layerRow.ItemArray
          newLayer("SurfaceLayerId") = newSurfaceId
          newLayer("ValueId") = Guid.NewGuid()
          SurfaceLayersDataTab.Rows.Add(newLayer)
        Next
        ' Surface values are re-parented through their SurfaceId column to the new surface.
        For Each valueRow As DataRow In surfaceRow.GetChildRows("SurfaceValues")
          Dim newValue As DataRow = SurfaceValuesDataTab.NewRow()
          newValue.ItemArray = valueRow.ItemArray
          newValue("SurfaceId") = newSurfaceId
          newValue("ValueId") = Guid.NewGuid()
          SurfaceValuesDataTab.Rows.Add(newValue)
        Next
      Next

      ' Sections copy both their points and their surface values, and every child row gets a new
      ' key.
      For Each sectionRow As DataRow In DataRow.GetChildRows("ProjectSections")
        Dim newSectionId As Guid = Guid.NewGuid()
        Dim newSection As DataRow = SectionsDataTab.NewRow()
        newSection.ItemArray = sectionRow.ItemArray
        newSection("ProjectId") = newProjectId
        newSection("SectionId") = newSectionId
        SectionsDataTab.Rows.Add(newSection)
        For Each pointRow As DataRow In sectionRow.GetChildRows("SectionPoints")
          Dim newPoint As DataRow = SectionPointsDataTab.NewRow()
          newPoint.ItemArray = pointRow.ItemArray
          newPoint("SectionId") = newSectionId
          newPoint("SectionPointId") = Guid.NewGuid()
          SectionPointsDataTab.Rows.Add(newPoint)
        Next
        For Each valueRow As DataRow In sectionRow.GetChildRows("SectionSurfaceValues")
          Dim newValue As DataRow = SectionSurfaceValuesDataTab.NewRow()
          newValue.ItemArray = valueRow.ItemArray
          newValue("SectionId") = newSectionId
          newValue("ValueId") = Guid.NewGuid()
          SectionSurfaceValuesDataTab.Rows.Add(newValue)
        Next
      Next

      ' Phases have no child rows here, so each is copied in one step with a new PhaseId.
      For Each phaseRow As DataRow In DataRow.GetChildRows("ProjectPhases")
        Dim newPhase As DataRow = ProjectPhasesDataTab.NewRow()
        newPhase.ItemArray = phaseRow.ItemArray
        newPhase("ProjectId") = newProjectId
        newPhase("PhaseId") = Guid.NewGuid()
        ' As with the project row, these columns are cleared on each copied phase.
        newPhase("JupiterId") = DBNull.Value
        newPhase("JupiterGuid") = DBNull.Value
        ProjectPhasesDataTab.Rows.Add(newPhase)
      Next

      ' Conditions, documents, aquifers and summaries are flat children, each re-parented to
      ' newProjectId with a new key.
      For Each conditionRow As DataRow In DataRow.GetChildRows("ProjectConditions")
        Dim newCondition As DataRow = ProjectConditionsDataTab.NewRow()
        newCondition.ItemArray = conditionRow.ItemArray
        newCondition("ProjectId") = newProjectId
        newCondition("ConditionId") = Guid.NewGuid()
        ProjectConditionsDataTab.Rows.Add(newCondition)
      Next

      For Each documentRow As DataRow In DataRow.GetChildRows("ProjectDocuments")
        Dim newDocument As DataRow = ProjectDocumentsDataTab.NewRow()
        newDocument.ItemArray = documentRow.ItemArray
        newDocument("ProjectId") = newProjectId
        newDocument("DocumentId") = Guid.NewGuid()
        ProjectDocumentsDataTab.Rows.Add(newDocument)
      Next

      For Each aquiferRow As DataRow In DataRow.GetChildRows("ProjectAquifers")
        Dim newAquifer As DataRow = AquifersDataTab.NewRow()
        newAquifer.ItemArray = aquiferRow.ItemArray
        newAquifer("ProjectId") = newProjectId
        newAquifer("AquiferId") = Guid.NewGuid()
        AquifersDataTab.Rows.Add(newAquifer)
      Next

      For Each summaryRow As DataRow In DataRow.GetChildRows("ProjectSummaries")
        Dim newSummary As DataRow = ProjectSummaryDataTab.NewRow()
        newSummary.ItemArray = summaryRow.ItemArray
        newSummary("ProjectId") = newProjectId
        newSummary("SummaryId") = Guid.NewGuid()
        ProjectSummaryDataTab.Rows.Add(newSummary)
      Next

      ' Points are copied last through CopyPoint, with the new project id and Nothing and "" as
      ' its last two arguments.
      For Each pointRow As DataRow In DataRow.GetChildRows("ProjectPoints")
        CopyPoint(pointRow, newProjectId, Nothing, "")
      Next
    Catch ex As Exception
      ' Any exception is only shown in a message box. Rows added before the failure stay in their
      ' tables, so a partial copy can remain.
      MsgBox(ex.ToString(), MsgBoxStyle.OkOnly, Nothing)
    End Try
  End Sub

End Class
