' Lets the user pick a database and project, then list, edit and process that project's alignments
' through the PointUtilities types. Control cascades from the database list to the project list to
' the alignment list. Each step rebinds the next list and fills the state that later steps read:
' DB, ConnectData, PointDataSet, PList, Project and finally Alignment, which every action button
' works on. The Loading flag holds back these handlers while controls are first bound. Each action
' button runs an Alignment operation, saves, and asks FormData to refresh its view. With Option
' Compare Text, the "=" string tests here ignore case.
Option Compare Text

Imports MetaDataUtilities2
Imports PointUtilities
Imports SystemUtilities2

''' <summary>
''' Edits alignments of one project, starting from the database and row that the FormData passed in
''' refer to, and writes changes back through the PointUtilities objects it loads.
''' </summary>
Public Class FormAlignmentHelper
    Private FormData As FormData
    Private Sys As sysDefinition
    Private DB As DB
    Private ConnectData As String
    ''' <summary>
    ''' True while the constructor binds lists; the SelectedValueChanged handlers exit at once while
    ''' it is set, so binding a DataSource does not trigger a half-built reload.
    ''' </summary>
    Private Loading As Boolean
    ''' <summary>
    ''' Rebuilt on every project change from the freshly loaded PointDataSet; GetALignments reads
    ''' its Projects.
    ''' </summary>
    Private PList As PointUtilities.ProjectList
    Private Project As Project
    ''' <summary>
    ''' The alignment currently selected in AlignmentList; set only by
    ''' AlignmentList_SelectedValueChanged and used by every action button.
    ''' </summary>
    Private Alignment As Alignment
    ''' <summary>
    ''' Flat list of the alignments of every project in PList, the source for both AlignmentList and
    ''' sAlignmentId.
    ''' </summary>
    Private Alignments As List(Of Alignment)
    Private PointDataSet As PointDataSet
    Private ProjectId As Guid


    Public Sub New(ByVal FormData As FormData)

        ' This call is required by the designer.
        Dim Err As String = ""
        Dim Command As String = ""

        ' An exception anywhere below ends the constructor silently, leaving the later controls
        ' unbound.
        Try
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.

            Loading = True

            Me.FormData = FormData
            Sys = FormData.Sys
            Language()

            ' Station intervals offered to the insert-stations buttons; 100 is preselected, so
            ' AddStations gets 100 unless the user changes it.
            IntervalList.DataSource = New Double() {0.25, 0.5, 1, 5, 10, 20, 25, 30, 40, 50, 60, 75, 80, 90, 100, 200, 250, 300, 400, 500, 600, 750, 800, 900, 1000, 2000, 2500, 3000, 4000, 5000}
            IntervalList.SelectedValue = 100

            Dim DBFormat1 As DBFormat = GlobalSettings.DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
            ' Without a "CalraVan" format the constructor returns here with Loading still True, so
            ' the list handlers do nothing.
            If IsNothing(DBFormat1) Then Exit Sub

            ' Only active databases of the format are listed, sorted by short name, and each
            ' item's bound object is the DB itself, which the DB list handler reads back.
            DBList.DataSource = (From DB1 In DBFormat1.DBList Where DB1.DBActive Order By DB1.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"

            If Not IsNothing(FormData) Then
                DB = FormData.DB
                ' Preselects the database the calling form already shows; with Loading still True
                ' this does not trigger a reload yet.
                DBList.SelectedValue = DB.DBShort
            End If

            Loading = False

            ' Called directly so the project list is filled even when setting SelectedValue above
            ' raised no change event.
            DBList_SelectedValueChanged(Nothing, Nothing)

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Language()

        If Sys.Setup = "DK" Then
            ' Opretter
            Me.Text = "Opret Linieføring"
            lblDB.Text = "Database:"
            lblProject.Text = "Projekt:"
            lblAlignment.Text = "Linieføring - Liste:"
            lblAlignmentName.Text = "Linieføring:"

            bNew.Text = "Ny Linief."
            bDelete.Text = "Slet Linef."
            bUpdate.Text = "Opdater"
            bExit.Text = "Exit"
        Else
            Me.Text = "Add Alignment"
            lblDB.Text = "Database:"
            lblProject.Text = "Project:"
            lblAlignment.Text = "Alignment - List:"
            lblAlignmentName.Text = "Alignment:"

            bNew.Text = "New Alignm."
            bDelete.Text = "Delete Alignm."
            bUpdate.Text = "Update"
            bExit.Text = "Exit"
        End If


    End Sub
    ''' <summary>
    ''' Loads the project list for the chosen database and passes control to the project handler.
    ''' </summary>
    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged

        Dim Err As String = ""

        Try

            If Loading Then Exit Sub

            ' The selected item's DataBoundItem is the DB object bound in the constructor, so its
            ' connection string drives the project query.
            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect

            Dim DTab As DataTable = New DBUtilities.dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, Err, Nothing).DataTable
            ' Extra column combining number and title for display; nz turns a null into "", so
            ' ProjectNo "P12" with a null Title shows "P12 - ".
            DTab.Columns.Add("Display")
            For Each Row In DTab.Rows
                Row("Display") = Utilities.Strings.nz(Row("ProjectNo"), "") + " - " + CStr(Utilities.Strings.nz(Row("Title"), ""))
            Next

            ProjectList.DataSource = DTab
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"

            ' The calling form's project is preselected only when it comes from the same database
            ' and its table has a ProjectId column; otherwise the list keeps its default
            ' selection.
            If FormData.DB.DBShort = DB.DBShort AndAlso FormData.DTab.Columns.Contains("ProjectId") Then
                ProjectList.SelectedValue = FormData.DataRow("ProjectId")
            End If

            Loading = False

            ' Called directly for the same reason as in the constructor, so alignments load even
            ' without a selection change.
            ProjectList_SelectedValueChanged(sender, e)

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Loads the selected project's point data and rebuilds both alignment lists from it.
    ''' </summary>
    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged

        Dim Err As String = ""

        Try

            If Loading Then Exit Sub

            If IsNothing(ProjectList.SelectedValue) Then Exit Sub

            ProjectId = ProjectList.SelectedValue

            ' Project is cleared just before the test, so the block below always runs and the
            ' project is reloaded from the database each time.
            Project = Nothing
            If IsNothing(Project) Then

                ' Metadata is loaded once per DB format and kept on DB.DBFormat, so later project
                ' switches reuse it; DoEvents lets the status text and cursor appear before the
                ' slow load.
                If IsNothing(DB.DBFormat.MetaDB) Then
                    GlobalSettings.cFormMain.Msg.Text = "Loading metadata ..."
                    Me.Cursor = Cursors.AppStarting
                    Application.DoEvents()
                    DB.DBFormat.MetaDB = New metaDB(Sys.ConnectSystem, DB.DBFormat.DBFormat)
                    GlobalSettings.cFormMain.Msg.Text = ""
                    Me.Cursor = Cursors.Default
                End If

                PointDataSet = New PointDataSet
                PointDataSet.ConnectData = ConnectData
                PointDataSet.MetaDB = DB.DBFormat.MetaDB

                ' Only the selected project's data is loaded into the new PointDataSet, and PList
                ' is built from that set.
                PointDataSet.LoadDataByProjectId2(ProjectList.SelectedValue, False)

                PList = New PointUtilities.ProjectList(PointDataSet)
                Project = PList.Projects.Find(PointUtilities.Project.FindByProjectId(ProjectId))

            End If

            GetALignments()

            AlignmentList.DataSource = (From Alignment In Alignments Order By Alignment.Alignment)
            AlignmentList.ValueMember = "AlignmentId"
            AlignmentList.DisplayMember = "Alignment"

            ' sAlignmentId lists the same alignments and supplies the master alignment for
            ' bUpdateToMasterStations_Click.
            sAlignmentId.DataSource = (From Alignment In Alignments Order By Alignment.Alignment)
            sAlignmentId.ValueMember = "AlignmentId"
            sAlignmentId.DisplayMember = "Alignment"

            ' Same rule as for projects: the calling form's alignment is preselected only for the
            ' same database and when its table has an AlignmentId column.
            If FormData.DB.DBShort = DB.DBShort AndAlso FormData.DTab.Columns.Contains("AlignmentId") Then
                AlignmentList.SelectedValue = FormData.DataRow("AlignmentId")
            End If

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Rebuilds Alignments from scratch so additions and removals in the project's collections show
    ''' up after a rebind.
    ''' </summary>
    Private Sub GetALignments()

        Alignments = New List(Of Alignment)
        For Each Proj As PointUtilities.Project In PList.Projects
            For Each Align As PointUtilities.Alignment In Proj.Alignments
                Alignments.Add(Align)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Parses a numeric text box, returning -999 for blank, non-numeric or failing input;
    ''' bUpdate_Click stores that -999 unchanged, so an empty Station1 box saves Station1 as -999.
    ''' </summary>
    Private Function GetVal(s As String) As Double

        Try

            s = Trim(s)
            If s = "" Then Return -999
            If IsNumeric(s) Then
                ' Val reads only a period as the decimal separator and stops at the first other
                ' character, so "12,5" left unchanged would give 12.
                Utilities.Strings.change(s, ",", ".")
                Return Val(s)
            End If
            Return -999
        Catch ex As Exception
            Return -999
        End Try

    End Function
    ''' <summary>
    ''' Creates and saves a blank alignment under the current project, then rebinds the list and
    ''' selects it so its fields load for editing.
    ''' </summary>
    Private Sub bNew_Click(sender As Object, e As EventArgs) Handles bNew.Click

        Try

            Dim NewAlignment As New Alignment(Project)
            Project.Alignments.Add(NewAlignment)
            NewAlignment.Save()

            GetALignments()
            AlignmentList.DataSource = (From Alignment In Alignments Order By Alignment.Alignment)
            AlignmentList.ValueMember = "AlignmentId"
            AlignmentList.DisplayMember = "Alignment"
            ' Selecting the new id fires AlignmentList_SelectedValueChanged, which makes the new
            ' alignment the one later buttons act on.
            AlignmentList.SelectedValue = NewAlignment.AlignmentId


        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected alignment, persists the deletion through its project's PointDataSet,
    ''' then drops it from the in-memory list.
    ''' </summary>
    Private Sub bDelete_Click(sender As Object, e As EventArgs) Handles bDelete.Click

        Try

            Alignment.Delete()
            Alignment.Project.PointDataSet.Save(Nothing, Nothing)

            ' Removed from Project only after Delete and Save, while Alignment still reaches its
            ' Project and data set.
            Project.Alignments.Remove(Alignment)

            GetALignments()
            ' Clears the visible text before the rebind so the deleted name does not stay in the
            ' box.
            AlignmentList.Text = ""
            AlignmentList.DataSource = (From Alignment In Alignments Order By Alignment.Alignment)
            AlignmentList.ValueMember = "AlignmentId"
            AlignmentList.DisplayMember = "Alignment"

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Copies the selected alignment into the edit fields; any failure, such as no item selected,
    ''' leaves the fields as they were.
    ''' </summary>
    Private Sub AlignmentList_SelectedValueChanged(sender As Object, e As EventArgs) Handles AlignmentList.SelectedValueChanged

        Try

            Alignment = AlignmentList.SelectedItem.DataBoundItem
            AlignmentName.Text = Alignment.Alignment

            sAlignmentId.SelectedValue = Alignment.sAlignmentId
            ' Stations and offset show with two decimals, so 100 appears as "100.00".
            Station1.Text = Format(Alignment.Station1, "0.00")
            Station2.Text = Format(Alignment.Station2, "0.00")
            Offset.Text = Format(Alignment.Offset, "0.00")

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes the edit fields back into the selected alignment and saves; blank or non-numeric
    ''' numbers become -999 through GetVal.
    ''' </summary>
    Private Sub bUpdate_Click(sender As Object, e As EventArgs) Handles bUpdate.Click

        Try

            Alignment.Alignment = AlignmentName.Text

            Alignment.sAlignmentId = sAlignmentId.SelectedValue

            Alignment.Station1 = GetVal(Station1.Text)
            Alignment.Station2 = GetVal(Station2.Text)
            Alignment.Offset = GetVal(Offset.Text)

            Alignment.Save()

            ' Lets the calling form reload so its grid shows the saved values.
            FormData.RefreshData("", False)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' When the form is docked inside a Telerik HostWindow the host is closed, which closes the
    ''' form with it; a form without a parent closes itself.
    ''' </summary>
    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click

        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If


    End Sub

    ''' <summary>
    ''' Copies the selected alignment under a fresh id, saves, and tries to select the copy by that
    ''' id.
    ''' </summary>
    Private Sub bCopy_Click(sender As Object, e As EventArgs) Handles bCopy.Click

        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            ' The id is created here rather than inside CopyMe so this handler knows which value
            ' to select afterwards.
            Dim AlignId As Guid = Guid.NewGuid
            Alignment.CopyMe(AlignId)

            Alignment.Save()
            AlignmentList.SelectedValue = AlignId

            FormData.RefreshData("", False)

        Catch ex As Exception
            ' Unlike the load and edit handlers, the action buttons show any exception; Finally
            ' resets the status text and cursor whether or not it succeeds.
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Re-stations the selected alignment against the master chosen in sAlignmentId, then
    ''' recomputes its start and end stations before saving.
    ''' </summary>
    Private Sub bUpdateToMasterStations_Click(sender As Object, e As EventArgs) Handles bUpdateToMasterStations.Click
        Dim Err As String = ""
        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            ' The master is the bound Alignment object behind sAlignmentId's selection, not just
            ' its id.
            Dim MasterAlignment As PointUtilities.Alignment = sAlignmentId.SelectedItem.DataBoundItem

            Alignment.UpdateToMasterStations(MasterAlignment)
            Alignment.UpdateStationsAtStartAndEnd()
            Alignment.Save()

            FormData.RefreshData("", False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes the alignment's sequence values from its current stations and saves.
    ''' </summary>
    Private Sub bUpdateSequencesFromStations_Click(sender As Object, e As EventArgs) Handles bUpdateSequencesFromStations.Click
        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            Alignment.UpdateSequences()
            Alignment.Save()

            FormData.RefreshData("", False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Inserts stations along the selected alignment at the interval chosen in IntervalList, 100
    ''' unless changed.
    ''' </summary>
    Private Sub bInsertStations_Click(sender As Object, e As EventArgs) Handles bInsertStations.Click

        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            Alignment.AddStations(IntervalList.SelectedValue)

            Dim IncludePoints As Boolean = False
            Alignment.Save()

            FormData.RefreshData("", False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Passes the raw text of the ImportData box to the alignment's Import, then saves.
    ''' </summary>
    Private Sub bImportData_Click(sender As Object, e As EventArgs) Handles bImportData.Click
        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            Alignment.Import(ImportData.Text)
            Alignment.Save()

            FormData.RefreshData("", False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes stations from the alignment's coordinates, the reverse of the two coordinate
    ''' buttons below.
    ''' </summary>
    Private Sub bUpdateStationsFromCoordinates_Click(sender As Object, e As EventArgs) Handles bUpdateStationsFromCoordinates.Click

        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            Alignment.UpdateStations()
            Alignment.Save()

            FormData.RefreshData("", False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes the alignment's coordinates from its stations via UpdateXYCoordinates; the next
    ''' handler uses UpdateCoordinates for the XYZ variant.
    ''' </summary>
    Private Sub bUpdateXYCoordinatesFromStations_Click(sender As Object, e As EventArgs) Handles bUpdateXYCoordinatesFromStations.Click

        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            Alignment.UpdateXYCoordinates()
            Alignment.Save()

            FormData.RefreshData("", False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub bUpdateXYZCoordinatesFromStations_Click(sender As Object, e As EventArgs) Handles bUpdateXYZCoordinatesFromStations.Click
        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            Alignment.UpdateCoordinates()
            Alignment.Save()

            FormData.RefreshData("", False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes start and end stations; saves through Project rather than through the alignment.
    ''' </summary>
    Private Sub bUpdateStationStartAndEnd_Click(sender As Object, e As EventArgs) Handles bUpdateStationsAtStartAndEnd.Click

        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            Alignment.UpdateStationsAtStartAndEnd()
            Project.Save()

            FormData.RefreshData("", False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Updates coordinates of the project's points from the selected alignment, which receives
    ''' Project so it can reach those points, then saves the whole project.
    ''' </summary>
    Private Sub bPointsUpdateCoordinates_Click(sender As Object, e As EventArgs) Handles bPointsUpdateCoordinates.Click

        Dim Err As String = ""
        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            Alignment.UpdatePointCoordinates(Project)
            Project.Save()

            FormData.RefreshData("", False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Computes station and offset of the project's points relative to the selected alignment and
    ''' saves the project.
    ''' </summary>
    Private Sub bPointsUpdateStationAndOffset_Click(sender As Object, e As EventArgs) Handles bPointsUpdateStationAndOffset.Click

        Dim Err As String = ""
        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            Alignment.UpdatePointStationAndOffset(Project)
            Project.Save()

            FormData.RefreshData("", False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Adds the selected alignment's levels to the project's points and saves the project.
    ''' </summary>
    Private Sub bPointsAddLevelsToStrata_Click(sender As Object, e As EventArgs) Handles bPointsAddAlignmentLevelsToStrata.Click

        Dim Err As String = ""
        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            Alignment.AddLevelsToPoints(Project)
            Project.Save()

            FormData.RefreshData("", False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Uses the Offset box as the distance; a blank or non-numeric box passes -999 from GetVal.
    ''' </summary>
    Private Sub bCopyAndOffsetAlignment_Click(sender As Object, e As EventArgs) Handles bCopyAndOffsetAlignment.Click

        Dim Err As String = ""
        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            Alignment.CopyOffset(GetVal(Offset.Text))
            Project.Save()

            FormData.RefreshData("", False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes the vertical alignment and saves the project; no RefreshData call follows here.
    ''' </summary>
    Private Sub bUpdateVerticalAlignment_Click(sender As Object, e As EventArgs) Handles bUpdateVerticalAlignment.Click

        Dim Err As String = ""
        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            Alignment.UpdateVerticalAlignment()
            Project.Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Batch run over the project's active alignments in name order, each saved on its own so
    ''' earlier ones stay saved if a later one throws.
    ''' </summary>
    Private Sub bInsertStationsActive_Click(sender As Object, e As EventArgs) Handles bInsertStationsActive.Click

        Try

            GlobalSettings.cFormMain.Message("Working ...")
            Me.Cursor = Cursors.WaitCursor

            For Each ActiveAlignment As PointUtilities.Alignment In (From Alignment In Project.Alignments Where Alignment.Active Order By Alignment.Alignment)

                ' Shows the alignment name as progress while its work runs.
                GlobalSettings.cFormMain.Message(ActiveAlignment.Alignment)

                ' Only names containing "Cross", in any case, are processed: "Cross 10" is, "Main"
                ' is not; each gets stations at the chosen interval and then a vertical update.
                If InStr(ActiveAlignment.Alignment, "Cross", CompareMethod.Text) > 0 Then
                    ActiveAlignment.AddStations(IntervalList.SelectedValue)
                    ActiveAlignment.UpdateVerticalAlignment()
                    ActiveAlignment.Save()
                End If

            Next

            FormData.RefreshData("", False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.Message("Finished ...")
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
