' Sets up a section of a project's points by chaining three lists (database, project, section) and
' copying a section's settings between the controls and the section object. A shared Loading flag
' keeps the lists' change handlers from running while another handler rebinds a list. Each handler
' clears the flag and then calls the next handler directly, so choosing a database cascades
' through projects, alignments and sections. CreateSection reads every control back into the
' section and saves it, then either searches here or hands the section to the map. Option Compare
' Text makes string comparisons in this file case-insensitive, including the DBShort test.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DBUtilities
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Utilities
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormAddSection
    Inherits RadForm

#Region "Form"

    ''' <summary>
    ''' Stores this instance in GlobalSettings so other code can reach the open form.
    ''' </summary>
    Private Sub FormAddSection_Load(sender As Object, e As EventArgs) Handles Me.Load
        GlobalSettings.cFormAddSection = Me
        ' The host window's caption is the form's text when the form is docked.
        If Not IsNothing(Parent) Then Parent.Text = Text
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' When the form is docked its Parent is the HostWindow, and closing that window closes the
        ' form too.
        If IsNothing(Parent) Then Me.Close() Else DirectCast(Parent, HostWindow).Close()
    End Sub

#End Region

#Region "Lists"

    ''' <summary>
    ''' Lists the projects of the chosen database and preselects the map's or the data form's
    ''' project, then loads it.
    ''' </summary>
    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged
        Dim Msg As String = ""
        Try
            ' Loading guards against re-entry: setting the data sources below raises the other
            ' lists' change events, and those handlers return at once while the flag is set.
            If Loading Then Exit Sub
            Loading = True

            ' A new database drops the previous project and section and empties the dependent
            ' lists before the new projects are read.
            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect()
            Project = Nothing
            Section = Nothing
            SectionList.DataSource = Nothing
            AlignmentList.DataSource = Nothing

            Dim Dt As DataTable = New DBUtilities.dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, Msg).DataTable
            Dt.Columns.Add("Display")
            For Each R In Dt.Rows
                ' nz turns a null number or title into an empty string; e.g. number P7 and title
                ' North field show as P7 - North field.
                R("Display") = Utilities.Strings.nz(R("ProjectNo"), "") + " - " + CStr(Utilities.Strings.nz(R("Title"), ""))
            Next
            ProjectList.DataSource = Dt
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"

            ' The map's project comes first. Otherwise the data form's current project is used,
            ' but only when that form shows the same database and its table has a ProjectId column
            ' and a current row.
            If Not IsNothing(FormMap) AndAlso Not IsNothing(FormMap.MapProject) Then
                ProjectList.SelectedValue = FormMap.MapProject.ProjectId
            ElseIf Not IsNothing(GlobalSettings.cFormData) AndAlso GlobalSettings.cFormData.DB.DBShort = DB.DBShort Then
                If GlobalSettings.cFormData.DTab.Columns.Contains("ProjectId") AndAlso Not IsNothing(GlobalSettings.cFormData.DataRow) Then
                    ProjectList.SelectedValue = GlobalSettings.cFormData.DataRow("ProjectId")
                End If
            End If

            ' The selection above ran while Loading was still set, so the project handler returned
            ' at once; the flag is cleared and the handler called directly, and that call is what
            ' loads the project.
            Loading = False
            ProjectList_SelectedValueChanged(sender, e)
        Catch ex As Exception
            Loading = False
        End Try
    End Sub

    ''' <summary>
    ''' Loads the chosen project (the map's copy when the map shows it) and lists its alignments and
    ''' sections.
    ''' </summary>
    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged
        Try
            If Loading Then Exit Sub
            ' An empty or unchosen project list gives a SelectedValue that is not a Guid, and the
            ' handler stops there.
            If Not TypeOf ProjectList.SelectedValue Is Guid Then Exit Sub
            Loading = True

            ProjectId = ProjectList.SelectedValue
            Project = Nothing
            Section = Nothing
            ' A project the map already holds is reused, so this form and the map work on the same
            ' project and section objects; only otherwise is it read from the database.
            If Not IsNothing(Map) AndAlso Not IsNothing(Map.MapProjects) Then
                MapProject = Map.MapProjects.Find(MapUtilities2.MapProject.FindByProjectId(ProjectId))
                If Not IsNothing(MapProject) Then Project = MapProject.Project
            End If
            If IsNothing(Project) Then
                ' Metadata is loaded once per database format and kept on it; DoEvents lets the
                ' status text and cursor show before the load holds the UI thread.
                If IsNothing(DB.DBFormat.MetaDB) Then
                    GlobalSettings.cFormMain.Msg.Text = "Loading metadata ..."
                    Cursor = Cursors.AppStarting
                    Application.DoEvents()
                    DB.DBFormat.MetaDB = New MetaDataUtilities2.metaDB(Sys.ConnectSystem, DB.DBFormat.DBFormat)
                    GlobalSettings.cFormMain.Msg.Text = ""
                    Cursor = Cursors.Default
                End If
                PointDataSet = New PointUtilities.PointDataSet
                PointDataSet.ConnectData = ConnectData
                PointDataSet.MetaDB = DB.DBFormat.MetaDB
                PointDataSet.LoadDataByProjectId2(ProjectId, False)
                PList = New PointUtilities.ProjectList(PointDataSet)
                ' The project is taken as the first entry of the list built from the data set
                ' loaded for this ProjectId.
                Project = PList.Projects(0)
            End If

            Alignments = Project.Alignments
            AlignmentList.DataSource = Alignments
            AlignmentList.ValueMember = "AlignmentId"
            AlignmentList.DisplayMember = "Alignment"

            ' Sections are relisted while Loading is still set, and the section handler is then
            ' called directly, as in the database handler.
            LoadSectionList()

            Loading = False
            SectionList_SelectedValueChanged(sender, e)
        Catch ex As Exception
            Loading = False
        End Try
    End Sub

    Private Sub LoadSectionList()
        SectionList.DataSource = Nothing
        ' A new list sorted by name is bound each time, so the order shown does not follow
        ' Project.Sections; rebinding raises the selection event, which is why callers set Loading
        ' around this call.
        SectionList.DataSource = Project.Sections.OrderBy(Function(S) S.SectionName).ToList
        SectionList.ValueMember = "SectionId"
        SectionList.DisplayMember = "SectionName"
    End Sub

    Private Sub SectionList_SelectedValueChanged(sender As Object, e As EventArgs) Handles SectionList.SelectedValueChanged
        Try
            If Loading Then Exit Sub
            ' An empty selection clears Section, so RefreshSection then only blanks the point
            ' count.
            If IsNothing(SectionList.SelectedItem) Then Section = Nothing Else Section = SectionList.SelectedItem.DataBoundItem
            RefreshSection()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the section's settings in the controls; the map calls it after it has drawn and
    ''' searched a section.
    ''' </summary>
    Public Sub RefreshSection()
        ' The caller's Loading state is restored in Finally rather than cleared, so a handler that
        ' is already loading keeps its guard after this call.
        Dim WasLoading As Boolean = Loading
        Try
            Loading = True
            If IsNothing(Section) Then
                PointCount.Text = ""
                Exit Sub
            End If
            ' A stored value of zero or below counts as unset and leaves the list's current choice
            ' in place; for the increment and overlap only negative values count as unset, so 0 is
            ' shown.
            If Section.SearchMode > 0 Then PointSearchMethodList.SelectedValue = Section.SearchMode
            If Section.AlignmentId <> Guid.Empty Then AlignmentList.SelectedValue = Section.AlignmentId
            If Section.Distance > 0 Then SearchDistanceList.SelectedValue = CInt(Section.Distance)
            SubSectionTypeList.SelectedValue = Section.SubSectionType
            If Section.Distance1 > 0 Then Distance1List.SelectedValue = CInt(Section.Distance1)
            If Section.Distance2 > 0 Then Distance2List.SelectedValue = CInt(Section.Distance2)
            If Section.Distance3 > 0 Then Distance3List.SelectedValue = CInt(Section.Distance3)
            If Section.StationIncrement >= 0 Then StationIncrementList.SelectedValue = CInt(Section.StationIncrement)
            If Section.Overlap >= 0 Then OverlapList.SelectedValue = CInt(Section.Overlap)
            Station1.Text = ValText(Section.Station1)
            Station2.Text = ValText(Section.Station2)
            X1.Text = ValText(Section.x1)
            Y1.Text = ValText(Section.y1)
            X2.Text = ValText(Section.x2)
            Y2.Text = ValText(Section.y2)
            ProjectPointsOnly.Checked = Section.ProjectPointsOnly
            If Section.Coordinates > 0 Then CoordinatesList.SelectedValue = Section.Coordinates
            Overwrite.Checked = Section.Overwrite
            AddZDTM.Checked = Section.AddZDTM
            ' These two lists are set even when the section holds Guid.Empty, which clears an
            ' earlier choice; the section drawing list is only set when the section names one.
            AlternativeDBList.SelectedValue = Section.DBId2
            PointDrawingList.SelectedValue = Section.DrawingId
            If Section.SectionDrawing <> Guid.Empty Then SectionDrawingList.SelectedValue = Section.SectionDrawing
            OpenDrawing.Checked = Section.OpenDrawing
            PointCount.Text = Section.SectionPoints.Count.ToString
        Catch ex As Exception
        Finally
            Loading = WasLoading
        End Try
        ' The sub-section inputs follow the shown type (skipped while loading).
        SubSectionTypeList_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' -999 marks an unset number. A value above it is shown rounded to 2 decimals (e.g. 1234.5678
    ''' shows as 1234.57), and -999 or below shows as an empty box.
    ''' </summary>
    Private Function ValText(Value As Double) As String
        If Value > -999 Then Return Math.Round(Value, 2).ToString Else Return ""
    End Function

    ''' <summary>
    ''' The reverse of ValText: non-numeric text such as 12a becomes the -999 marker instead of
    ''' raising an error.
    ''' </summary>
    Private Function TextVal(Text As String) As Double
        If IsNumeric(Text) Then Return CDbl(Text) Else Return -999
    End Function

    Private Sub AlignmentList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles AlignmentList.SelectedIndexChanged
        Try
            ' Alignment follows the list even while loading; only the write into the section is
            ' skipped then, so showing a section does not rewrite its alignment.
            If IsNothing(AlignmentList.SelectedItem) Then Alignment = Nothing Else Alignment = AlignmentList.SelectedItem.DataBoundItem
            If Loading OrElse IsNothing(Section) OrElse IsNothing(Alignment) Then Exit Sub
            Section.AlignmentId = Alignment.AlignmentId
            Section.Alignment = Alignment
            Section.UpdateRow()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Options"

    Private Sub OpenDrawing_CheckStateChanged(sender As Object, e As EventArgs) Handles OpenDrawing.CheckStateChanged
        If Loading OrElse IsNothing(Section) Then Exit Sub
        ' Only the section object changes here; CreateSection copies this box again and writes the
        ' row with UpdateRow.
        Section.OpenDrawing = OpenDrawing.Checked
    End Sub

    Private Sub Overwrite_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles Overwrite.ToggleStateChanged
        ' The toggles write straight through to the section's row, but not while loading, so
        ' showing a section does not rewrite it.
        If Loading OrElse IsNothing(Section) Then Exit Sub
        Section.Overwrite = Overwrite.Checked
        Section.UpdateRow()
    End Sub

    Private Sub ProjectPointsOnly_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles ProjectPointsOnly.ToggleStateChanged
        If Loading OrElse IsNothing(Section) Then Exit Sub
        Section.ProjectPointsOnly = ProjectPointsOnly.Checked
        Section.UpdateRow()
    End Sub

#End Region

#Region "Section"

    ''' <summary>
    ''' Takes the controls into the section (a new one when none is chosen) and saves it. With
    ''' Search the section's points are searched by its method: method 1 hands the section to the
    ''' map, where three clicks draw and search it; the others search here, add the sub or cross
    ''' sections the type asks for, and open the drawing when asked.
    ''' </summary>
    Private Sub CreateSection(ByVal Search As Boolean)
        Try
            If IsNothing(Project) Then
                MsgBox("Select project", vbCritical + vbOKOnly)
                Exit Sub
            End If
            ' With no chosen section (after bNew, a delete or an empty list), a new one is made on
            ' the project and added to its Sections before the controls are copied into it.
            If IsNothing(Section) Then
                Section = New PointUtilities.Section(Project)
                Project.Sections.Add(Section)
            End If

            ' nz gives a default when a list has no choice: 0 for the numeric lists, Primary for
            ' the coordinates, and Guid.Empty for the database and drawing lists.
            Section.SearchMode = nz(PointSearchMethodList.SelectedValue, 0)
            If Not IsNothing(Alignment) Then
                Section.AlignmentId = Alignment.AlignmentId
                Section.Alignment = Alignment
            End If
            Section.Distance = nz(SearchDistanceList.SelectedValue, 0)
            Section.SubSectionType = nz(SubSectionTypeList.SelectedValue, 0)
            Section.Distance1 = nz(Distance1List.SelectedValue, 0)
            Section.Distance2 = nz(Distance2List.SelectedValue, 0)
            Section.Distance3 = nz(Distance3List.SelectedValue, 0)
            Section.StationIncrement = nz(StationIncrementList.SelectedValue, 0)
            Section.Overlap = nz(OverlapList.SelectedValue, 0)
            ' An empty box leaves the stored value as it is; non-numeric text stores -999, the
            ' unset marker that ValText shows as empty.
            If Station1.Text <> "" Then Section.Station1 = TextVal(Station1.Text)
            If Station2.Text <> "" Then Section.Station2 = TextVal(Station2.Text)
            If X1.Text <> "" Then Section.x1 = TextVal(X1.Text)
            If Y1.Text <> "" Then Section.y1 = TextVal(Y1.Text)
            If X2.Text <> "" Then Section.x2 = TextVal(X2.Text)
            If Y2.Text <> "" Then Section.y2 = TextVal(Y2.Text)
            Section.ProjectPointsOnly = ProjectPointsOnly.Checked
            Section.Coordinates = nz(CoordinatesList.SelectedValue, PointUtilities.Project.CoordinatesType.Primary)
            Section.Overwrite = Overwrite.Checked
            Section.AddZDTM = AddZDTM.Checked
            Section.DBId2 = nz(AlternativeDBList.SelectedValue, Guid.Empty)
            ' DB2 is cleared first and set only when an alternative database is chosen, so
            ' removing that choice also drops the old database object.
            Section.DB1 = DB
            Section.DB2 = Nothing
            If Section.DBId2 <> Guid.Empty AndAlso Not IsNothing(AlternativeDBList.SelectedItem) Then Section.DB2 = AlternativeDBList.SelectedItem.DataBoundItem
            Section.DrawingId = nz(PointDrawingList.SelectedValue, Guid.Empty)
            Section.SectionDrawing = nz(SectionDrawingList.SelectedValue, Guid.Empty)
            Section.OpenDrawing = OpenDrawing.Checked
            Section.Active = True
            Section.UpdateRow()

            If Search Then
                ' Mode 1 saves the section, passes it to the open map, and returns without the
                ' list refresh below; Exit Sub still runs the Finally block, which resets Loading
                ' and the cursor.
                If Section.SearchMode = 1 Then
                    If IsNothing(FormMap) OrElse FormMap.IsDisposed Then
                        MsgBox("This function requires an open map", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                    Section.Save()
                    FormMap.AddSection(DB, Section)
                    Exit Sub
                End If
                Cursor = Cursors.WaitCursor
                ' Mode 20 uses the simple search, and any other mode except 1 uses the full
                ' search.
                If Section.SearchMode = 20 Then
                    Section.SearchSimple(GlobalSettings.cFormMain)
                Else
                    Section.Search(GlobalSettings.cFormMain)
                End If
                ' Type 1 adds sub sections; type 2 adds cross sections along the alignment when
                ' the section has one, otherwise by line; any other type adds nothing.
                If Section.SubSectionType = 1 Then
                    Section.AddSubSections()
                ElseIf Section.SubSectionType = 2 Then
                    If IsNothing(Section.Alignment) Then Section.AddCrossSectionsLine() Else Section.AddCrossSectionsAlignment()
                End If
            End If
            Section.Save()

            ' The id is kept because LoadSectionList binds a new list, and the saved section has
            ' to be selected again by value.
            Dim SectionId As Guid = Section.SectionId
            Loading = True
            LoadSectionList()
            SectionList.SelectedValue = SectionId
            Loading = False
            ' RefreshSection runs after Loading is cleared, so its closing sub-section update is
            ' not skipped.
            RefreshSection()

            ' The drawing opens only after a search, once the saved section is selected and shown
            ' again.
            If Search AndAlso Section.OpenDrawing Then bDisplay_Click(Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Loading = False
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' A new section with the current settings; Search fills it.
    ''' </summary>
    Private Sub bNew_Click(sender As Object, e As EventArgs) Handles bNew.Click
        ' Clearing Section makes CreateSection build a new section from the current control
        ' values, without a search.
        Section = Nothing
        CreateSection(False)
    End Sub

    Private Sub bDelete_Click(sender As Object, e As EventArgs) Handles bDelete.Click
        Try
            If IsNothing(Section) Then Exit Sub
            If MsgBox("Delete Section: " & Section.SectionName, MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            ' The section is deleted through its row and the project's data set is saved before
            ' the section leaves Project.Sections. The list is then rebuilt, and the handler is
            ' called directly to take whatever the rebuilt list has selected.
            Section.Delete()
            Project.PointDataSet.Save()
            Project.Sections.Remove(Section)
            Section = Nothing
            Loading = True
            LoadSectionList()
            Loading = False
            SectionList_SelectedValueChanged(sender, e)
        Catch ex As Exception
        Finally
            Loading = False
        End Try
    End Sub

    ''' <summary>
    ''' Opens the chosen section drawing on the section.
    ''' </summary>
    Private Sub bDisplay_Click(sender As Object, e As EventArgs) Handles bDisplay.Click
        Try
            If IsNothing(Section) Then Exit Sub
            ' A drawing chosen in the list wins, and nz falls back to the section's stored drawing
            ' when none is chosen.
            Dim DrawingId As Guid = nz(SectionDrawingList.SelectedValue, Section.SectionDrawing)
            ' The drawing form opens as a document tab that fills the main dock; its floating size
            ' comes from FormUtilities.FormResize with 800 by 600.
            Dim HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(New FormDraw(Sys, DB, DrawingId, Section.DataRow), DockPosition.Fill, DockType.Document)
            HostWindow.Margin = New Padding(0)
            HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
