' Lets the user attach DWG or DXF drawing files to a model, picked by cascading database, project
' and model lists. The constructor binds the active databases of the CalraVan format and then
' calls the database handler directly. That handler fills the projects and calls the project
' handler, which loads the project's point data set and fills the model list. The shared Loading
' flag keeps the change events raised by each rebinding from re-entering this chain. The attach
' button then creates or updates model file rows and saves the data set once.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI

Imports MetaDataUtilities2
Imports PointUtilities
Imports System.IO
Imports DBUtilities
Imports Utilities

Public Class FormModelAddFile
    Public FormData As FormData
    Public DB As MetaDataUtilities2.DB
    Public ConnectData As String
    ''' <summary>
    ''' Starts True so that change events raised during designer setup and list binding do nothing
    ''' until the constructor has finished.
    ''' </summary>
    Public Loading As Boolean = True

    Private Project As Project
    Private Model As Model
    Private PointDataSet As PointDataSet

    Private ProjectId, ModelId As Guid

    Public Sub New(FormData As FormData)

        ' This call is required by the designer.
        Dim sProc As String = ""
        Dim sError As String = ""

        Try

            InitializeComponent()

            Language()

            ' Add any initialization after the InitializeComponent() call.
            Me.FormData = FormData

            ' If there is no CalraVan format, Loading stays True and the list handlers never fill
            ' anything.
            Dim SelectedFormat As MetaDataUtilities2.DBFormat = GlobalSettings.DBFormats.Find(Function(DBFormat) DBFormat.DBFormat = "CalraVan")
            If IsNothing(SelectedFormat) Then Return
            ' Only active databases are offered, sorted by short name.
            DBList.DataSource = SelectedFormat.DBList.Where(Function(DB) DB.DBActive = True).OrderBy(Function(DB) DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"

            If Not IsNothing(FormData) Then
                Me.DB = FormData.DB
                DBList.SelectedValue = Me.DB.DBShort
            End If

            Loading = False
            ' A direct call with Nothing arguments is needed because the Loading guard suppressed
            ' every change event raised while the lists were being bound.
            Call DBList_SelectedValueChanged(Nothing, Nothing)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' With Setup "DK" the captions are Danish. Otherwise they are English, and the attach and exit
    ''' buttons keep their designer text.
    ''' </summary>
    Private Sub Language()

        Try
            If GlobalSettings.sys.Setup = "DK" Then
                Me.Text = "Tilknyt CAD Filer til Model"
                Me.LblDB.Text = "Database:"
                Me.LblProject.Text = "Projekt:"
                Me.LblModel.Text = "Model:"
                Me.LblFilename.Text = "Fil(er):"
                Me.bAttach.Text = "Tilknyt"
                Me.bExit.Text = "Exit"
            Else
                Me.Text = "Attach Cad Files to Model"
                Me.LblDB.Text = "Database:"
                Me.LblProject.Text = "Project:"
                Me.LblModel.Text = "Model:"
                Me.LblFilename.Text = "File(s):"
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged

        Dim sError As String = ""

        Try

            If Loading Then Return
            ' Set True while rebinding, so the project event raised by assigning DataSource and
            ' SelectedValue returns at once.
            Loading = True

            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect

            Dim dTab As DataTable = New DBUtilities.dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, sError, Nothing).DataTable
            dTab.Columns.Add("Display")
            ' Builds the shown text, for example ProjectNo "P12" and Title "Bridge" give "P12 -
            ' Bridge".
            For Each dRow In dTab.Rows
                dRow("Display") = nz(dRow("ProjectNo"), "") + " - " + CStr(nz(dRow("Title"), ""))
            Next

            ProjectList.DataSource = dTab
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"
            Try
                ' Preselects the project of the globally current record when its table has a
                ' ProjectId column. Any failure here keeps the default selection.
                If Not IsNothing(GlobalSettings.cFormData) AndAlso Not IsNothing(GlobalSettings.cFormData.DataRow) Then
                    If GlobalSettings.cFormData.DTab.Columns.Contains("ProjectId") Then
                        ProjectList.SelectedValue = GlobalSettings.cFormData.DataRow("ProjectId")
                    End If
                End If
            Catch ex As Exception
            End Try

            Loading = False
            ' Loading is cleared first, or the project handler would return without filling the
            ' models.
            Call ProjectList_SelectedValueChanged(sender, e)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged

        Dim sError As String = ""

        Try

            If Loading Then Return
            Loading = True

            ' An empty project table leaves no selection. The guard is reset and the model list
            ' keeps its old contents.
            If IsNothing(ProjectList.SelectedValue) Then
                Loading = False
                Return
            End If
            ProjectId = ProjectList.SelectedValue
            Project = Nothing

            If IsNothing(Project) Then

                ' Metadata is built once per database format and cached on that format object, so
                ' later selections reuse it.
                If IsNothing(DB.DBFormat.MetaDB) Then
                    GlobalSettings.cFormMain.Msg.Text = "Loading metadata ..."
                    Me.Cursor = Cursors.AppStarting
                    ' Lets the status text and cursor repaint before the blocking metadata load.
                    Application.DoEvents()
                    DB.DBFormat.MetaDB = New MetaDataUtilities2.metaDB(GlobalSettings.sys.ConnectSystem, DB.DBFormat.DBFormat)
                    GlobalSettings.cFormMain.Msg.Text = ""
                    Me.Cursor = Cursors.Default
                End If

                PointDataSet = New PointUtilities.PointDataSet
                PointDataSet.ConnectData = Me.ConnectData
                PointDataSet.MetaDB = DB.DBFormat.MetaDB
                PointDataSet.LoadDataByProjectId8b(ProjectList.SelectedValue, False)
                ' The data set is loaded for the one selected project, so the first project in the
                ' list is taken as that project.
                Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)

            End If

            ModelList.Text = ""
            ' Only active models are listed, sorted by name.
            ModelList.DataSource = Project.Models.Where(Function(Model) Model.Active = True).OrderBy(Function(Model) Model.Model)
            ModelList.ValueMember = "ModelId"
            ModelList.DisplayMember = "Model"

            ' The model is preselected only when the global record comes from the same database.
            ' Option Compare Text makes this short-name match case-insensitive.
            If Not IsNothing(GlobalSettings.cFormData) AndAlso GlobalSettings.cFormData.DB.DBShort = DB.DBShort AndAlso GlobalSettings.cFormData.DTab.Columns.Contains("ModelId") Then
                ModelList.SelectedValue = GlobalSettings.cFormData.DataRow("ModelId")
            End If

            Loading = False

        Catch ex As Exception
        End Try

    End Sub

    Private Sub bFilename_Click(sender As Object, e As EventArgs) Handles bFilename.Click

        Dim sFile As String = ""

        Try

            OpenFileDialog.CheckFileExists = True
            OpenFileDialog.Multiselect = True
            OpenFileDialog.Filter = "DWG (*.dwg)|*.dwg|DXF (*.dxf)|*.dxf"
            ' Seeds the dialog with the current text. Several chosen files are joined with ";",
            ' for example "C:\a.dwg;C:\b.dxf", and bAttach splits on the same separator.
            OpenFileDialog.FileName = Filename.Text
            If OpenFileDialog.ShowDialog = DialogResult.OK Then
                For Each sFilename As String In OpenFileDialog.FileNames
                    If sFile <> "" Then sFile += ";"
                    sFile += sFilename
                Next
                Filename.Text = sFile
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' This handler has no Loading guard, so binding and preselection also update Model.
    ''' </summary>
    Private Sub ModelList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ModelList.SelectedValueChanged

        Try

            If Not IsNothing(ModelList.SelectedItem) AndAlso Not IsNothing(ModelList.SelectedItem.DataBoundItem) Then
                Model = ModelList.SelectedItem.DataBoundItem
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub bAttach_Click(sender As Object, e As EventArgs) Handles bAttach.Click

        Dim aFilename() As String
        Dim Sequence As Integer = 0

        Try

            ' An empty file box is a no-op.
            If Filename.Text = "" Then Return

            aFilename = Filename.Text.Split(";")

            For Each sFilename In aFilename
                Dim sFile As String = Utilities.Strings.FindName(sFilename)
                ' A file already attached to the model is looked up by its derived name and
                ' updated, so attaching it again makes no second row.
                Dim ModelFile As ModelFile = Model.ModelFiles.Find(PointUtilities.ModelFile.FindByFile(sFile))
                If IsNothing(ModelFile) Then

                    ModelFile = New ModelFile(Model)

                End If

                ' The sequence restarts at 1 on each click and follows the order in the text.
                ' Attaching "b;a" sets b to 1 and a to 2, and files not named keep their numbers.
                Sequence += 1
                ModelFile.Sequence = Sequence
                ModelFile.File = sFile
                ModelFile.Filename = sFilename
                ModelFile.Visible = True
                ModelFile.Active = True
                ModelFile.UpdateRow()
            Next

            ' UpdateRow only changes the data set in memory, so this single save after the loop
            ' stores every attached file.
            PointDataSet.Save(GlobalSettings.cFormMain, Nothing)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click

        ' The form may run on its own or docked, and when docked the hosting window must be closed
        ' to remove it.
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If

    End Sub
End Class
