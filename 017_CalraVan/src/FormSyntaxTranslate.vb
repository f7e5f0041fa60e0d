' Translates the geological point descriptions of one project from one syntax to another. The
' constructor sets the labels' language, binds the database list to the databases of the
' "CalraVan" format and then calls the database handler, which loads projects and syntaxes and
' chains into the project handler that loads the points. The Loading flag keeps the project
' handler idle until setup is done, and cFormData can preselect the database, project and point.
' Translate reloads the project, attaches a Syntax built from the two chosen ids, formats either
' every point or one point, and saves.
Option Compare Text
Imports PointUtilities
Imports SystemUtilities2
Imports MetaDataUtilities2
Imports DBUtilities
Imports System.Windows.Forms
Imports System.ComponentModel
Public Class FormSyntaxTranslate
    Private Sys As sysDefinition
    Private DB As MetaDataUtilities2.DB
    Private ConnectData As String
    ''' <summary>
    ''' While True, ProjectList_SelectedValueChanged returns at once, so the binding changes made
    ''' during construction do not load points.
    ''' </summary>
    Private Loading As Boolean
    Private PointDataSet As PointDataSet
    Private PList As ProjectList
    Private Project As Project


    Public Sub New(Sys As sysDefinition)

        ' This call is required by the designer.
        Try
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Loading = True
            Me.Sys = Sys

            Call Language()

            ' Because of Option Compare Text, this match ignores case, so "calravan" would also be
            ' found.
            Dim DBFormatItem As DBFormat = GlobalSettings.DBFormats.Find(Function(DBFormat As DBFormat) DBFormat.DBFormat = "CalraVan")
            ' If no "CalraVan" format exists, the constructor exits with Loading still True, so
            ' later project changes never load points.
            If IsNothing(DBFormatItem) Then Exit Sub

            DBList.DataSource = DBFormatItem.DBList
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"


            If Not IsNothing(cFormData) Then
                DB = cFormData.DB
                DBList.SelectedValue = DB.DBShort
            End If

            TranslateAll.Checked = True

            ' Cleared before the explicit handler call below, so the chained project handler
            ' actually loads points for the first time.
            Loading = False

            Call DBList_SelectedValueChanged(Nothing, Nothing)

            ' Setting ProjectList.SelectedValue raises SelectedValueChanged again, which reloads
            ' the points for the preselected project.
            If Not IsNothing(cFormData) AndAlso Not IsNothing(cFormData.DataRow) Then
                If cFormData.DTab.Columns.Contains("ProjectId") Then
                    ProjectList.SelectedValue = cFormData.DataRow.Item("ProjectId")
                End If
            End If


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' The "DK" test ignores case under Option Compare Text, and any other Setup value gets
    ''' English. The point picker starts disabled because translating all points is the default.
    ''' </summary>
    Private Sub Language()

        Try
            If Sys.Setup = "DK" Then
                Text = "Oversættelse af prøvebeskrivelser"
                lblDB.Text = "Database:"
                lblProject.Text = "Projekt:"
                lblTranslateAll.Text = "Oversæt alle punkter?"
                lblPoint.Text = "Punkt:"

                lblFromSyntax.Text = "Fra syntaks:"
                lblToSyntax.Text = "Til syntaks"

                bTranslate.Text = "Oversæt"
                bExit.Text = "Exit"

            Else
                Text = "Translation of geological descriptions"
                lblDB.Text = "Database:"
                lblProject.Text = "Project:"
                lblTranslateAll.Text = "Translate all points?"
                lblPoint.Text = "Point:"

                lblFromSyntax.Text = "From Syntax:"
                lblToSyntax.Text = "To Syntax:"

                bTranslate.Text = "Translate"
                bExit.Text = "Exit"

            End If

            TranslateAll.Checked = True
            lblPoint.Enabled = False
            PointList.Enabled = False

        Catch ex As Exception

        End Try

    End Sub
    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' When the form is docked it has a parent, and the hosting Telerik HostWindow is closed
        ' instead of the form.
        If IsNothing(Parent) Then
            Me.Close()
        Else

            CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()

        End If
    End Sub

    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged
        Dim Message As String = ""
        Dim ProjectTable As DataTable
        Dim SyntaxTable As DataTable

        Try
            ' The selected item is a DB object from the format's DBList. Its connect string is
            ' cached in ConnectData for the Syntax built in bTranslate_Click.
            DB = DBList.SelectedItem.DataBoundItem
            ConnectData = DB.Connect

            ProjectTable = New DBUtilities.dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, Message, Nothing).DataTable
            ProjectTable.Columns.Add("Display")
            For Each Row In ProjectTable.Rows
                ' The display text joins ProjectNo and Title, so project "1024" titled "Harbour"
                ' shows as "1024 - Harbour".
                Row("Display") = nz(Row("ProjectNo"), "") + " - " + CStr(nz(Row("Title"), ""))
            Next
            ProjectList.DataSource = ProjectTable
            ProjectList.ValueMember = "ProjectId"
            ProjectList.DisplayMember = "Display"

            SyntaxTable = New DBUtilities.dbTable(ConnectData, "SELECT * FROM Syntaxes ORDER BY Syntax", "Syntaxes", True, False, Message, Nothing).DataTable
            SyntaxTable.Columns.Add("Display")
            For Each Row In SyntaxTable.Rows
                Row("Display") = nz(Row("Syntax"), "") + " - " + CStr(nz(Row("Description"), ""))
            Next
            ' Each combo gets its own BindingContext because both bind the same SyntaxTable. With
            ' a shared context, picking a syntax in one list would move the other list too.
            FromSyntaxList.BindingContext = New BindingContext
            FromSyntaxList.DataSource = SyntaxTable
            FromSyntaxList.ValueMember = "SyntaxId"
            FromSyntaxList.DisplayMember = "Display"

            ToSyntaxList.BindingContext = New BindingContext
            ToSyntaxList.DataSource = SyntaxTable
            ToSyntaxList.ValueMember = "SyntaxId"
            ToSyntaxList.DisplayMember = "Display"

            Call ProjectList_SelectedValueChanged(sender, e)

        Catch ex As Exception

        End Try

    End Sub


    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged

        Dim Message As String = ""
        Dim ProjectId As Guid
        Try
            If Loading Then Exit Sub

            ' If no project is selected, this cast throws and the catch leaves the point list
            ' unchanged.
            ProjectId = CType(ProjectList.SelectedValue, Guid)

            PointDataSet = New PointUtilities.PointDataSet()
            PointDataSet.ConnectData = DB.Connect
            PointDataSet.MetaDB = DB.DBFormat.MetaDB
            PointDataSet.LoadDataByProjectId0(ProjectId)
            PList = New ProjectList(PointDataSet)

            ' When no project is loaded, Project keeps whatever it held before.
            If PList.Projects.Count > 0 Then
                Project = PList.Projects.Item(0)
            End If

            ' The "from" syntax defaults to the syntax the project currently uses.
            FromSyntaxList.SelectedValue = Project.SyntaxId

            ' Points are listed in PointNo order, and their PointId is what bTranslate_Click
            ' compares against.
            PointList.DataSource = Project.Points.OrderBy(Function(Point As PointUtilities.Point) Point.PointNo)
            PointList.ValueMember = "PointId"
            PointList.DisplayMember = "PointNo"

            If Not IsNothing(cFormData) AndAlso Not IsNothing(cFormData.DataRow) Then
                If cFormData.DTab.Columns.Contains("PointId") Then
                    PointList.SelectedValue = cFormData.DataRow.Item("PointId")
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' The point picker is enabled only when a single point will be translated.
    ''' </summary>
    Private Sub TranslateAll_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles TranslateAll.ToggleStateChanged
        Try
            If TranslateAll.Checked Then
                lblPoint.Enabled = False
                PointList.Enabled = False
            Else
                lblPoint.Enabled = True
                PointList.Enabled = True
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub bTranslate_Click(sender As Object, e As EventArgs) Handles bTranslate.Click
        Dim FromSyntaxId As Guid
        Dim ToSyntaxId As Guid
        Dim ProjectId As Guid
        Try
            FromSyntaxId = CType(FromSyntaxList.SelectedValue, Guid)
            ToSyntaxId = CType(ToSyntaxList.SelectedValue, Guid)

            ' Identical ids are rejected before any data is loaded, so nothing is changed or
            ' saved.
            If FromSyntaxId = ToSyntaxId Then
                MsgBox("Identical syntaxes selected", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            ProjectId = CType(ProjectList.SelectedValue, Guid)
            ' A fresh data set is loaded here instead of reusing the one behind the point list, so
            ' translation and saving work on data read at click time.
            PointDataSet = New PointUtilities.PointDataSet()
            PointDataSet.ConnectData = DB.Connect
            PointDataSet.MetaDB = DB.DBFormat.MetaDB
            PointDataSet.LoadDataByProjectId4(ProjectId, False)

            Project = New Project(PointDataSet, 0)
            Project.Syntax = New Syntax(ConnectData, FromSyntaxId, ToSyntaxId, DB.DBFormat.MetaDB)

            ' Only the whole-project mode switches the project's stored SyntaxId to the target and
            ' writes its row. Single-point mode leaves the project's syntax as it was.
            If TranslateAll.Checked Then
                Project.SyntaxId = ToSyntaxId
                Project.UpdateRow()

                Project.FormatGeology(cFormMain)

            Else
                For Each Point As PointUtilities.Point In Project.Points
                    If Point.PointId = CType(PointList.SelectedValue, Guid) Then
                        Point.FormatGeology()
                    End If
                Next
            End If

            ' Save runs in both modes. On any exception it is skipped along with the status
            ' message, and Finally still restores the cursor.
            Project.Save()

            cFormMain.Msg.Text = "Finished ..."

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
