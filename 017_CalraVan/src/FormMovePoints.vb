' Lets the user move points from one project to another, using Telerik grid and combo controls.
' The constructor sets the captions and keeps the form data's DB, then FormLoad connects and fills
' the source and target project lists from one Projects query. Picking a source project loads its
' points into the grid through a PointDataSet. The Move button gives each selected point the
' target ProjectId, removes it from the in-memory project, saves that project and rebinds the
' grid. Option Compare Text makes string comparisons case-insensitive, so a Setup of "dk" also
' selects the Danish captions.
Option Compare Text

Public Class FormMovePoints

    Private FormData As FormData
    Private DB As MetaDataUtilities2.DB
    Private ConnectData As String
    Private Loading As Boolean
    Private PointDataSet As PointUtilities.PointDataSet
    Private Project As PointUtilities.Project
    Private Point As PointUtilities.Point
    Private AnalysisSample As PointUtilities.AnalysisSample
    Private ProjectId As Guid

#Region "Events"

    Public Sub New(ByVal FormData As FormData)
        Dim Msg As String = ""
        Dim Context As String = ""

        Try

            InitializeComponent()

            ' Loading is True only while the constructor runs, so it spans the Language and
            ' FormLoad calls and any change events they raise.
            Loading = True

            Call Language()

            Me.FormData = FormData
            Me.DB = FormData.DB

            Call FormLoad()

            Loading = False

        Catch ex As Exception

        End Try
    End Sub

    Private Sub Language()

        ' Any Setup other than "DK" falls back to the English captions.
        If GlobalSettings.sys.Setup = "DK" Then
            Me.Text = "Flyt Punkter"
            Me.lblProjectList.Text = "Fra - Projekt:"
            Me.LblPointList.Text = "Fra - Punkter:"
            Me.LblToProjectList.Text = "Til - Projekt:"
            Me.bMove.Text = "Flyt"
            Me.bExit.Text = "Exit"
        Else
            Me.Text = "Move Points"
            Me.lblProjectList.Text = "From - Project:"
            Me.LblPointList.Text = "From - Points:"
            Me.LblToProjectList.Text = "To - Project:"
            Me.bMove.Text = "Move"
            Me.bExit.Text = "Exit"
        End If

    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click

        ' A free-standing form closes itself; when docked, the Telerik host window is closed
        ' instead, and that also disposes of this form.
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            Dim ParentDock As Telerik.WinControls.UI.Docking.DockWindow = CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow)
            ParentDock.Close()
        End If

    End Sub

    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged
        Try

            ' During data binding SelectedValue can be Nothing or a non-Guid value, and only a
            ' Guid project id goes on to load points.
            If Not IsNothing(Me.ProjectList.SelectedValue) And TypeOf Me.ProjectList.SelectedValue Is Guid Then

                Me.PointDataSet = New PointUtilities.PointDataSet
                Me.PointDataSet.ConnectData = Me.ConnectData
                Me.PointDataSet.MetaDB = Me.DB.DBFormat.MetaDB

                Me.PointDataSet.LoadDataByProjectId5(Me.ProjectList.SelectedValue, False)

                ' The dataset was loaded for a single project id, so the first project in the list
                ' built from it is taken as the source project.
                Me.Project = New PointUtilities.ProjectList(Me.PointDataSet).Projects(0)

                ' The grid is bound to a PointNo-sorted query over Project.Points rather than to
                ' the list itself, so later changes to the list show only after a rebind.
                Me.PointList.DataSource = Me.Project.Points.OrderBy(Function(Point) Point.PointNo)
                Call FormatColumns(Me.PointList, "Points")

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Function GetVal(ByVal s As String) As Double
        Try

            ' Blank or non-numeric text gives the sentinel -999, as does any exception. Commas are
            ' passed to Utilities.Strings.change before Val, which reads only '.' as a decimal
            ' point.
            s = Trim(s)

            If s = "" Then
                Return -999
            End If

            If IsNumeric(s) Then
                Call Utilities.Strings.change(s, ",", ".")
                Return Val(s)
            End If

            Return -999

        Catch ex As Exception
            Return -999
        End Try
    End Function

    Private Sub ClearPoint()
        Try

            Me.PointList.Text = ""

        Catch ex As Exception

        End Try
    End Sub

    Private Sub bMove_Click(sender As Object, e As EventArgs) Handles bMove.Click
        Try
            ' Without a target project nothing is moved.
            If IsNothing(Me.ToProjectList.SelectedValue) Then Exit Sub

            ' Each selected row's DataBoundItem is a Point object from Project.Points. It gets the
            ' target id and UpdateRow, then leaves the source project's list, and all of these
            ' changes are written by the single Save after the loop.
            For Each selectedRow As Telerik.WinControls.UI.GridViewRowInfo In Me.PointList.SelectedRows
                Me.Point = selectedRow.DataBoundItem
                Me.Point.ProjectId = Me.ToProjectList.SelectedValue
                Me.Point.UpdateRow()
                Me.Project.Points.Remove(Me.Point)
            Next

            Me.Project.Save()

            ' Clearing DataSource first makes the grid drop its old binding and re-run the sorted
            ' query, which now leaves out the moved points.
            Me.PointList.DataSource = Nothing
            Me.PointList.DataSource = Me.Project.Points.OrderBy(Function(Point) Point.PointNo)
            Call FormatColumns(Me.PointList, "Points")

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Functions"

    Private Sub FormLoad()
        Dim Msg As String = ""

        Try

            Me.ConnectData = Me.DB.Connect()


            '***** Projects *****

            Dim ProjectsData As DataTable = New DBUtilities.dbTable(Me.ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo",
                "Projects", True, False, Msg, Nothing).DataTable
            ' Display joins number and title; for example, ProjectNo "P12" and Title "Bridge" give
            ' "P12 - Bridge", with "" given to nz as the fallback for each part.
            ProjectsData.Columns.Add("Display")
            For Each Row In ProjectsData.Rows
                Row("Display") = Utilities.Strings.nz(Row("ProjectNo"), "") + " - " + CStr(Utilities.Strings.nz(Row("Title"), ""))
            Next
            Me.ProjectList.DataSource = ProjectsData
            Me.ProjectList.ValueMember = "ProjectId"
            Me.ProjectList.DisplayMember = "Display"


            '***** Media *****

            Dim MediaData As DataTable = New DBUtilities.dbTable(Me.ConnectData, "SELECT * FROM AnalysisMedia ORDER BY MediumId",
                "AnalysisMedia", True, False, Msg, Nothing).DataTable
            MediaData.Columns.Add("Display")
            For Each Row In MediaData.Rows
                Row("Display") = CStr(Utilities.Strings.nz(Row("MediumId"), "")) + " - " + CStr(Utilities.Strings.nz(Row("Medium"), ""))
            Next


            '***** Grid *****

            Me.PointList.AutoSizeRows = True

            Me.PointList.TableElement.GroupHeaderHeight = 25
            Me.PointList.TableElement.TableHeaderHeight = 25
            Me.PointList.TableElement.RowHeight = 20

            Me.PointList.TableElement.Margin = New Padding(0, 1, 0, 0)
            Me.PointList.TableElement.Padding = New Padding(0, 1, 0, 0)
            Me.PointList.GridViewElement.BorderColor = Color.LightGray
            Me.PointList.GridViewElement.BorderWidth = 1
            Me.PointList.GridViewElement.DrawBorder = True
            Me.PointList.GridViewElement.TableElement.DrawBorder = False
            Me.PointList.GridViewElement.GroupPanelElement.DrawBorder = False


            ' The target combo gets its own copy of the table, so the two combos don't share one
            ' binding position and can select different projects.
            Me.ToProjectList.DataSource = ProjectsData.Copy
            Me.ToProjectList.ValueMember = "ProjectId"
            Me.ToProjectList.DisplayMember = "Display"

            '**** Selected Data


            If Me.FormData.DTab.Columns.Contains("ProjectId") Then
                Me.ProjectList.SelectedValue = Me.FormData.DataRow("ProjectId")
                Me.ToProjectList.SelectedValue = Me.FormData.DataRow("ProjectId")
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub FormatColumns(RadGrid As Telerik.WinControls.UI.RadGridView, ByVal DBTable As String)
        Try

            Dim metaDBTable As MetaDataUtilities2.metaDBTable
            ' The column captions and widths come from the "Points" metadata table; if no metadata
            ' is found, the grid keeps its generated columns.
            metaDBTable = Me.FormData.metaDB.metaDBTables.Find(MetaDataUtilities2.metaDBTable.FindByDBTable(DBTable))
            If IsNothing(metaDBTable) Then Exit Sub

            For Each Col As Telerik.WinControls.UI.GridViewColumn In RadGrid.Columns

                Dim metaDBColumn As MetaDataUtilities2.metaDBColumn
                metaDBColumn = metaDBTable.MetaDBColumns.Find(MetaDataUtilities2.metaDBColumn.FindByColumn(Col.Name))

                ' Columns that have no metadata entry, or whose entry is marked not visible, are
                ' hidden rather than removed.
                If IsNothing(metaDBColumn) OrElse Not metaDBColumn.Visible Then
                    Col.IsVisible = False
                Else
                    Col.HeaderText = metaDBColumn.Caption
                    Col.Width = metaDBColumn.Width
                End If

            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub ToProjectList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ToProjectList.SelectedIndexChanged
        Dim Msg As String = ""

        Try

            If TypeOf Me.ToProjectList.SelectedValue Is Guid Then

                ' This reads the target project's points in Sequence order, then PointNo, with the
                ' id in braces as a GUID literal.
                Dim PointData As DataTable = New DBUtilities.dbTable(Me.ConnectData, "SELECT ProjectId, PointId, PointNo, PublicNo, Synonym FROM Points WHERE ProjectId = '{" +
                    Me.ToProjectList.SelectedValue.ToString + "}' ORDER BY Sequence, PointNo", "Points",
                    True, False, Msg, Nothing).DataTable

                ' Display starts as the PointNo. When PublicNo is not null, both " - PublicNo" and
                ' " (Synonym)" are appended; for example, 7, "A7" and "North" give "7 - A7
                ' (North)".
                PointData.Columns.Add("Display")
                For Each Row In PointData.Rows
                    Row("Display") = Utilities.Strings.nz(Row("PointNo"), "")
                    If Not IsDBNull(Row("PublicNo")) Then Row("Display") = Row("Display") + " - " + CStr(Utilities.Strings.nz(Row("PublicNo"), ""))
                    If Not IsDBNull(Row("PublicNo")) Then Row("Display") = Row("Display") + " (" + CStr(Utilities.Strings.nz(Row("Synonym"), "")) + ")"
                Next

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
