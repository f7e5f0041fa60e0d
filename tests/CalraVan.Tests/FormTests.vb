' Each test builds one form and reaches its non-public controls and flags by name through
' GetMember and SetMember. It then triggers a single handler, either by setting a control's state
' or by calling the control's On… method through Raise, and checks the state that follows or the
' message-box texts that MessageBoxes collected. xUnit creates a new instance for each test, so
' the constructor's globals and cleared message list are in place for every test. Two tests set a
' check box Off before clearing the form's loading flag, so that the later switch to On is a real
' change of state.
Imports System.Windows.Forms
Imports Telerik.WinControls.UI
Imports Xunit
Imports CalraVan

''' <summary>
''' One event a form's handler is joined to, raised through the form's own controls, and its
''' effect on the form's state (issue 14).
''' </summary>
Public Class FormTests

    Public Sub New()
        MessageBoxes.Watch()
        SetGlobal("sys", New SystemUtilities2.sysDefinition With {.Setup = "UK", .WrkPath = IO.Path.GetTempPath})
        SetGlobal("cFormMain", New FormMain)
        ' No data form from another test: the forms take their database and rows from it.
        SetGlobal("cFormData", Nothing)
    End Sub

    <Fact>
    Public Sub AnalysisPlanning_Planned01TickMarksTheShownPlan()
        ' Seven fixed columns plus eleven per month over twelve months make 139 columns.
        ' m.ToString("00") turns month 1 into the suffix of Planned01 and month 12 into that of
        ' Planned12.
        Dim Columns As New List(Of String) From {"IntakeNo", "PlannedSamples", "PlanningYear", "PlanningYearId", "PointId", "ProjectId", "Remark"}
        For m As Integer = 1 To 12
            For Each Name In {"Action", "ErrorText", "ExceedsAmberValues", "ExceedsLimits", "Planned", "PlannedGroups", "PlannedId", "Remark", "SampleDate", "WaterSounding", "WaterSoundingPlanned"}
                Columns.Add(Name & m.ToString("00"))
            Next
        Next
        Dim PointDataSet As New PointUtilities.PointDataSet
        ' Table types every column as Object, so any value the form writes will fit.
        PointDataSet.AnalysisPlanningYearsDataTab = Table("AnalysisPlanningYear", Columns)
        Dim Project As New PointUtilities.Project
        Project.PointDataSet = PointDataSet

        Using F As New FormAnalysisPlanning(Nothing)
            F.AnalysisPlanningYear = New PointUtilities.AnalysisPlanningYear(Project, Guid.NewGuid, 1, 2024)
            Dim Box As RadCheckBox = CType(GetMember(F, "Planned01"), RadCheckBox)
            ' Mono raises CheckStateChanged (and so ToggleStateChanged) only when the check state
            ' itself is set, as a click does.
            Box.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
            SetMember(F, "bLoading", False)
            Box.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
            ' Planned02 must stay False: the handler should write only the month of the ticked
            ' box, both to the object and to its row.
            Assert.True(CBool(GetMember(F, "IsDirty")))
            Assert.True(F.AnalysisPlanningYear.Planned01)
            Assert.Equal(True, F.AnalysisPlanningYear.DataRow("Planned01"))
            Assert.False(F.AnalysisPlanningYear.Planned02)
        End Using
    End Sub

    <Fact>
    Public Sub Data_SelectionChangedTakesTheSelectedRow()
        Dim DTab As New DataTable("Points")
        DTab.Columns.Add("PointNo", GetType(String))
        DTab.Rows.Add("B1")
        DTab.Rows.Add("B2")
        Using F As New FormData(New SystemUtilities2.sysDefinition With {.Setup = "UK"}, DTab)
            F.Show()
            SetMember(F, "bLoading", False)
            Dim Grid As RadGridView = CType(GetMember(F, "RadGrid"), RadGridView)
            ' A table without metadata gets generated columns.
            Grid.DataSource = Nothing
            Grid.AutoGenerateColumns = True
            Grid.DataSource = DTab
            Grid.CurrentRow = Grid.Rows(1)
            ' DataRow is cleared so that only the handler can set it. Grid row 1 is the second
            ' table row, "B2".
            F.DataRow = Nothing
            Raise(Grid, "OnSelectionChanged", EventArgs.Empty)
            Assert.Same(DTab.Rows(1), F.DataRow)
        End Using
    End Sub

    <Fact>
    Public Sub AddSection_OpenDrawingTickIsTakenByTheSection()
        Dim DSet As New DataSet
        ' Split with no delimiter splits on spaces, giving one Object column for each name.
        Dim Sections = Table("Sections", Split("Active AddZDTM AlignmentId ApprovedBy ApprovedDate AutoArrange AutoArrangeDistance CheckedBy CheckedDate Coordinates DBId2 Description1 Description2 Description3 Distance Distance1 Distance2 Distance3 DrawingId Enclosure ExecutedBy ExecutedDate HorzMajorGridInterval HorzMinorGridInterval HorzScale Interpretation1 Interpretation2 Interpretation3 Interpretation4 Interpretation5 Interval Level1 Level2 MultiPageView Overlap Overwrite ProjectId ProjectPointsOnly Projection Report Revision RevisionDate SearchMode Section SectionId Station Station1 Station2 StationIncrement SubSectionType VertMajorGridInterval VertMinorGridInterval VertScale WKT sSectionId x1 x2 y1 y2"))
        Dim Points = Table("SectionPoints", {"SectionId"})
        Dim Values = Table("SectionSurfaceValues", {"SectionId"})
        DSet.Tables.AddRange({Sections, Points, Values})
        ' The False argument adds the relations without constraints, so no unique-key or
        ' foreign-key rules are placed on the SectionId columns.
        DSet.Relations.Add("SectionPoints", Sections.Columns("SectionId"), Points.Columns("SectionId"), False)
        DSet.Relations.Add("SectionSurfaceValues", Sections.Columns("SectionId"), Values.Columns("SectionId"), False)
        Dim Row = Sections.NewRow
        Row("SectionId") = Guid.NewGuid
        Sections.Rows.Add(Row)
        Dim Section As New PointUtilities.Section(New PointUtilities.Project, Row)

        Using F As New FormAddSection(New SystemUtilities2.sysDefinition With {.Setup = "UK"})
            Dim Box As RadCheckBox = CType(GetMember(F, "OpenDrawing"), RadCheckBox)
            Box.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
            ' Loading and Section are set only after the Off step, so that step runs against the
            ' form as it was constructed.
            SetMember(F, "Loading", False)
            SetMember(F, "Section", Section)
            Box.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
            Assert.True(Section.OpenDrawing)
        End Using
    End Sub

    <Fact>
    Public Sub Synchronize2_WithoutASearchAsksForOne()
        Using F As New FormSynchronize2(-1)
            ' Boxes shown while the form was built are dropped, so the assertion sees only those
            ' from the click.
            MessageBoxes.Shown.Clear()
            Raise(GetMember(F, "bSynchronize"), "OnClick", EventArgs.Empty)
            Assert.Contains(MessageBoxes.Shown, Function(Text) Text.Contains("search in the two databases"))
        End Using
    End Sub

    <Fact>
    Public Sub MBuilderModel_WritingModelValuesNeedsASection()
        Using F As New FormMBuilderModel
            ' The lists may have chosen the demo database's section: none is chosen here.
            SetMember(F, "Section", Nothing)
            MessageBoxes.Shown.Clear()
            Raise(GetMember(F, "bWriteModelValuesToSection"), "OnClick", EventArgs.Empty)
            ' Unlike the previous test, this one needs a box whose text is exactly "Select
            ' Section".
            Assert.Contains("Select Section", MessageBoxes.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub GSearch_ExitClosesTheForm()
        Dim F As New FormGSearch(New SystemUtilities2.sysDefinition With {.Setup = "UK"}, New MetaDataUtilities2.DB)
        Dim Closed As Boolean = False
        AddHandler F.FormClosed, Sub() Closed = True
        ' The form is shown first, so Close acts on a live window and raises FormClosed.
        F.Show()
        Raise(GetMember(F, "bExit"), "OnClick", EventArgs.Empty)
        Assert.True(Closed)
        F.Dispose()
    End Sub

    <Fact>
    Public Sub Main_ClickOnAnImportGroupShowsTheImportTab()
        Using F As New FormMain
            Dim Group As New RadTreeNode("Group") With {.Tag = "Group", .Value = Guid.NewGuid}
            Dim List As RadTreeView = F.ImportList
            List.Nodes.Add(Group)
            Dim ImportTab = GetMember(F, "ImportTab")
            ' Deselecting the tab first means the assertion can only pass if the click selected
            ' it.
            ImportTab.IsSelected = False
            Raise(List, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(Group, MouseButtons.Left, 1, 0, 0))
            Assert.True(ImportTab.IsSelected)
        End Using
    End Sub

    <Fact>
    Public Sub MBuilder_ClickOnAnEntityShowsItsLayer()
        Using F As New FormMBuilder(New SystemUtilities2.sysDefinition With {.Setup = "DK", .WrkPath = IO.Path.GetTempPath})
            Dim Viewport As devDept.Eyeshot.Model = CType(GetMember(F, "ViewportLayout1"), devDept.Eyeshot.Model)
            Dim Layers As RadTreeView = CType(GetMember(F, "LayerTreeView"), RadTreeView)
            Layers.Nodes.Add(New RadTreeNode("Clay") With {.Value = "Clay"})
            Viewport.Entities.Add(New devDept.Eyeshot.Entities.Line(0, 0, 10, 10) With {.LayerName = "Clay"})
            ' ZoomFit brings the whole line into view, so the projection of its midpoint (5, 5)
            ' lands on the drawn line.
            Viewport.ZoomFit()
            Dim Centre = Viewport.WorldToScreen(New devDept.Geometry.Point3D(5, 5, 0))
            ' The click's Y is Viewport.Height minus the projected Y, turning a bottom-up screen Y
            ' into the top-down one that MouseEventArgs uses. With a height of 400, a projected Y
            ' of 150 becomes 250.
            Raise(Viewport, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, CInt(Centre.X), Viewport.Height - CInt(Centre.Y), 0))
            ' The null-conditional ?. turns an empty selection into Nothing, so the test fails on
            ' the assertion rather than with an exception.
            Assert.Equal("Clay", Layers.SelectedNode?.Text)
        End Using
    End Sub

End Class
