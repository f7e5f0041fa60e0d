Imports PointUtilities
Imports Xunit

''' <summary>
''' A selection built in a project's workspace (as FormAddArea and FormMBuilderModel do): its
''' row and the ids of the selected items go into the project's tables, and after
''' PointDataSet.BuildDataSet a selection loaded from its row holds the same items.
''' </summary>
Public Class SelectionTests

    <Fact>
    Public Sub SelectionWithItemsIsBuiltAndLoadedBack()
        MessageBoxes.Watch()
        Dim DS As New PointDataSet()
        DS.ProjectsDataTab = AnalysisPlanningTests.Table("Projects", "ProjectId")
        DS.SelectionsDataTab = AnalysisPlanningTests.Table("Selections", "Active Description FormRelationId ProjectId Selection SelectionId")
        DS.SelectionIdsDataTab = AnalysisPlanningTests.Table("SelectionIds", "Id SelectionId")
        Dim Project As New Project()
        Project.PointDataSet = DS
        Project.ProjectId = Guid.NewGuid
        DS.ProjectsDataTab.Rows.Add(Project.ProjectId)

        Dim Area As New Selection(Project, "Area 1")
        Project.Selections.Add(Area)
        Dim P1 As Guid = Guid.NewGuid, P2 As Guid = Guid.NewGuid
        Area.SelectionIds.Add(New SelectionId(Area, P1))
        Area.SelectionIds.Add(New SelectionId(Area, P2))
        ' An unnamed selection takes the first free numbered name.
        Project.Selections.Add(New Selection(Project))
        Dim Second As New Selection(Project)

        DS.BuildDataSet()
        Dim Loaded As New Selection(Project, DS.SelectionsDataTab.Select("Selection = 'Area 1'").Single())

        Assert.Empty(MessageBoxes.Shown)
        Assert.Equal(Project.ProjectId, Loaded.ProjectId)
        Assert.True(Loaded.Active)
        Assert.Equal({P1, P2}, Loaded.SelectionIds.Select(Function(I) I.Id).OrderBy(Function(G) G = P2).ToArray)
        Assert.Equal(Area.SelectionId, Loaded.SelectionIds(0).SelectionId)
        Assert.Equal("Seclection 02", Second.Selection)
    End Sub

End Class
