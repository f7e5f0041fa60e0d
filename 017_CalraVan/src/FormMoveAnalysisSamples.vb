' Moves analysis samples from one point to another, optionally in another project. On the source
' side, choosing a project loads a PointDataSet and fills the point list from its Project. The
' chosen point and the chosen analysis medium then filter the sample grid. On the target side,
' choosing a project queries the Points table directly to fill the target point list. The Move
' button moves the selected grid rows to the target point and saves the source point; Point,
' Project and ConnectData carry the source state between these handlers. Option Compare Text makes
' string comparisons, such as the "DK" language check, case-insensitive.
Option Compare Text
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports MetaDataUtilities2
Imports DBUtilities
Imports PointUtilities
Public Class FormMoveAnalysisSamples

    ''' <summary>
    ''' Supplies DB, the metaDB used by FormatColumns, and an optional starting row (DTab/DataRow)
    ''' whose ProjectId and PointId preselect both sides in FormLoad.
    ''' </summary>
    Private FormData As FormData
    Private DB As MetaDataUtilities2.DB
    ''' <summary>
    ''' Connection string read once in FormLoad; reused for every dbTable query and given to each
    ''' new PointDataSet.
    ''' </summary>
    Private ConnectData As String
    ''' <summary>
    ''' True while the constructor runs FormLoad, so PointList_SelectedIndexChanged ignores the
    ''' selection changes FormLoad causes.
    ''' </summary>
    Private Loading As Boolean
    Private PointDataSet As PointDataSet
    Private Project As Project
    ''' <summary>
    ''' Current source point: the grid shows its samples, and bMove edits and saves it.
    ''' </summary>
    Private Point As Point
    Private AnalysisSample As AnalysisSample
    Private ProjectId As Guid

    ''' <summary>
    ''' Language only reads GlobalSettings, so it can run before FormData is assigned; any exception
    ''' during construction is swallowed.
    ''' </summary>
    Sub New(ByVal FormData As FormData)

        Dim Err As String = ""
        Dim ErrLog As String = ""

        Try


            ' Dette kald er påkrævet af Windows Form-designeren.
            InitializeComponent()

            Loading = True

            ' Opsætning af sprog
            Language()

            ' Tilføj eventuelle initialiseringer efter InitializeComponent().
            Me.FormData = FormData
            Me.DB = Me.FormData.DB

            FormLoad()

            Loading = False

            ' Loading is now False, so this builds the sample grid once for the point and medium
            ' that FormLoad preselected.
            PointList_SelectedIndexChanged(Nothing, Nothing)

            AnalysisMediaList_SelectedIndexChanged(Nothing, Nothing)

            ' Fills the target point list for whichever target project is selected after FormLoad.
            ToProjectList_SelectedIndexChanged(Nothing, Nothing)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub Language()

        ' Any Setup value other than "DK" (or "dk") gets the English captions.
        If GlobalSettings.sys.Setup = "DK" Then

            Me.Text = "Flyt Analyseprøver"

            Me.LblProjectList.Text = "Fra - Projekt:"
            Me.LblPointList.Text = "Fra - Punkter:"
            Me.LblAnalysisMediaList.Text = "Fra - Analysemedie:"
            Me.LblAnalysisSampleList.Text = "Fra - Analyseprøver:"

            Me.LblToProjectList.Text = "Til - Projekt:"
            Me.LblToPointList.Text = "Til - Punkter:"

            Me.bRefresh.Text = "Genlæs"

            Me.bMove.Text = "Flyt"

            Me.bExit.Text = "Exit"

        Else

            Me.Text = "Add Section"

            Me.LblProjectList.Text = "From - Project:"
            Me.LblPointList.Text = "From - Points:"
            Me.LblAnalysisMediaList.Text = "From - Analysis medium:"
            Me.LblAnalysisSampleList.Text = "From - Analysis samples:"

            Me.LblToProjectList.Text = "To - Projects:"
            Me.LblToPointList.Text = "To - Points:"

            Me.bRefresh.Text = "Refresh"

            Me.bMove.Text = "Move"

            Me.bExit.Text = "Exit"

        End If

    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click

        ' A docked form has a HostWindow parent; closing that dock window removes the whole docked
        ' tab, while a free-standing form closes itself.
        If IsNothing(Me.Parent) Then ' Test OK
            Me.Close()
        Else
            CType((CType(Me.Parent, HostWindow)), DockWindow).Close()
        End If

    End Sub

    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged

        Try

            ' Only a Guid value reloads the source project; any other value leaves the point list
            ' as it was.
            If Not IsNothing(Me.ProjectList.SelectedValue) And TypeOf Me.ProjectList.SelectedValue Is Guid Then

                Me.PointDataSet = New PointDataSet
                Me.PointDataSet.ConnectData = Me.ConnectData
                Me.PointDataSet.MetaDB = Me.DB.DBFormat.MetaDB

                ' Loads the point data for this one project; Projects(0) is the project built from
                ' that load.
                Me.PointDataSet.LoadDataByProjectId5(CType(Me.ProjectList.SelectedValue, Guid), False)

                Me.Project = (New ProjectList(Me.PointDataSet)).Projects(0)

                ' Points are listed by PointNo, and each entry's value is its PointId.
                Me.PointList.DataSource = (From Point As Point In Me.Project.Points Order By Point.PointNo)
                Me.PointList.ValueMember = "PointId"
                Me.PointList.DisplayMember = "PointNo"

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub PointList_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            Me.Point = CType(Me.PointList.SelectedItem.DataBoundItem, Point)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub bAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Function GetVal(ByVal s As String) As Double

        Try
            s = Trim(s)

            If s = "" Then
                Return -999
            End If

            If IsNumeric(s) Then
                Utilities.Strings.change(s, ",", ".")
                GetVal = Val(s)
            Else
                GetVal = -999
            End If

        Catch ex As Exception
            Return -999
        End Try

    End Function

    Private Sub bDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            ' The point is deleted and saved through its project's data set first, then removed
            ' from Project.Points so the rebound list no longer shows it.
            Me.Point.Delete()
            Me.Point.Project.PointDataSet.Save(Nothing, Nothing)
            Me.Project.Points.Remove(Me.Point)

            Me.PointList.Text = ""
            Me.PointList.DataSource = (From Point As Point In Me.Project.Points Order By Point.PointNo)
            Me.PointList.ValueMember = "PointId"
            Me.PointList.DisplayMember = "PointNo"

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ClearPoint()

        Try

            Me.PointList.Text = ""

        Catch ex As Exception

        End Try

    End Sub

    Private Sub bMove_Click(sender As Object, e As EventArgs) Handles bMove.Click

        Try

            ' Without a target point nothing is moved.
            If IsNothing(Me.ToPointList.SelectedValue) Then
                Exit Sub
            End If

            ' Each selected grid row is bound to an AnalysisSample from the current source point.
            For Each Row As GridViewRowInfo In Me.AnalysisSampleList.SelectedRows

                Me.AnalysisSample = CType(Row.DataBoundItem, AnalysisSample)

                Me.AnalysisSample.PointId = CType(Me.ToPointList.SelectedValue, Guid)

                ' The sample keeps no phase after moving to the new point.
                Me.AnalysisSample.PhaseId = Guid.Empty

                ' UpdateRow writes the changed PointId and PhaseId back to the sample's row before
                ' the point is saved.
                Me.AnalysisSample.UpdateRow()

                ' Dropping the sample from the source point keeps it out of the rebuilt grid.
                Me.Point.AnalysisSamples.Remove(Me.AnalysisSample)

            Next

            ' One save after the loop stores all the moved samples together.
            Me.Point.Save()

            ' Clearing DataSource first makes the grid fully rebind; the final source is the same
            ' medium filter and date-descending order as PointList_SelectedIndexChanged.
            Me.AnalysisSampleList.DataSource = Nothing
            Me.AnalysisSampleList.DataSource = Me.Point.AnalysisSamples
            Me.AnalysisSampleList.DataSource = (From AnalysisSample As AnalysisSample In Me.Point.AnalysisSamples Where AnalysisSample.MediumId = Me.AnalysisMediaList.SelectedValue Order By AnalysisSample.SampleDate Descending)

            ' Rebinding regenerates the grid columns, so captions, widths and hidden columns are
            ' applied again.
            Me.FormatColumns(Me.AnalysisSampleList, "AnalysisSamples")

        Catch ex As Exception

        End Try

    End Sub

    Private Sub FormLoad()

        Dim Err As String = ""
        Dim ErrLog As String = ""

        Dim DTabProjectsList As DataTable
        Dim DTabAnalysisMediaList As DataTable

        Try

            Me.ConnectData = Me.DB.Connect

            ' Load Projekter
            DTabProjectsList = (New DBUtilities.dbTable(Me.ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, Err, Nothing)).DataTable

            ' Display joins number and title with nulls as empty, e.g. ProjectNo "P1" and a null
            ' Title give "P1 - ".
            DTabProjectsList.Columns.Add("Display")

            For Each Row In DTabProjectsList.Rows
                Row("Display") = Utilities.Strings.nz(Row("ProjectNo"), "") + " - " + CStr(Utilities.Strings.nz(Row("Title"), ""))
            Next

            Me.ProjectList.DataSource = DTabProjectsList
            Me.ProjectList.ValueMember = "ProjectId"
            Me.ProjectList.DisplayMember = "Display"

            DTabAnalysisMediaList = (New DBUtilities.dbTable(Me.ConnectData, "SELECT * FROM AnalysisMedia ORDER BY MediumId", "AnalysisMedia", True, False, Err, Nothing)).DataTable

            DTabAnalysisMediaList.Columns.Add("Display")

            For Each Row In DTabAnalysisMediaList.Rows
                ' Media show as "MediumId - Medium"; the value used for filtering samples is
                ' MediumId.
                Row("Display") = CStr(Utilities.Strings.nz(Row("MediumId"), "")) + " - " + CStr(Utilities.Strings.nz(Row("Medium"), ""))
            Next

            Me.AnalysisMediaList.DataSource = DTabAnalysisMediaList
            Me.AnalysisMediaList.ValueMember = "MediumId"
            Me.AnalysisMediaList.DisplayMember = "Display"

            ' Grid layout is set once here; later rebinding only changes data and columns.
            Me.AnalysisSampleList.AutoSizeRows = True

            Me.AnalysisSampleList.TableElement.GroupHeaderHeight = 25
            Me.AnalysisSampleList.TableElement.TableHeaderHeight = 25
            Me.AnalysisSampleList.TableElement.RowHeight = 20

            Me.AnalysisSampleList.TableElement.Margin = New Padding(0, 1, 0, 0)
            Me.AnalysisSampleList.TableElement.Padding = New Padding(0, 1, 0, 0)

            Me.AnalysisSampleList.GridViewElement.BorderColor = Color.LightGray
            Me.AnalysisSampleList.GridViewElement.BorderWidth = 1

            Me.AnalysisSampleList.GridViewElement.DrawBorder = True
            Me.AnalysisSampleList.GridViewElement.TableElement.DrawBorder = False
            Me.AnalysisSampleList.GridViewElement.GroupPanelElement.DrawBorder = False

            ' The target list gets its own copy of the projects table, so selecting in one project
            ' list does not move the other.
            Me.ToProjectList.DataSource = DTabProjectsList.Copy
            Me.ToProjectList.ValueMember = "ProjectId"
            Me.ToProjectList.DisplayMember = "Display"

            ' A PointId in the starting row is used only when a ProjectId column is also present.
            If Me.FormData.DTab.Columns.Contains("ProjectId") Then

                ' Setting ProjectList.SelectedValue raises ProjectList_SelectedValueChanged, which
                ' fills PointList, so the PointList selection below can find its point.
                Me.ProjectList.SelectedValue = Me.FormData.DataRow("ProjectId")
                Me.ToProjectList.SelectedValue = Me.FormData.DataRow("ProjectId")

                If Me.FormData.DTab.Columns.Contains("PointId") Then

                    Me.PointList.SelectedValue = Me.FormData.DataRow("PointId")
                    Me.ToPointList.SelectedValue = Me.FormData.DataRow("PointId")

                End If

            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Changing the medium reruns the point handler so the grid is filtered again for the new
    ''' medium.
    ''' </summary>
    Private Sub AnalysisMediaList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles AnalysisMediaList.SelectedIndexChanged

        Try

            PointList_SelectedIndexChanged(sender, e)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub PointList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles PointList.SelectedIndexChanged

        Try

            If Loading Then Exit Sub

            Me.AnalysisSampleList.DataSource = Nothing

            ' A point and a medium are both needed; otherwise the grid stays empty because its
            ' DataSource was cleared above.
            If Not IsNothing(Me.PointList.SelectedItem) AndAlso Not IsNothing(Me.AnalysisMediaList.SelectedValue) Then

                Me.Point = CType(Me.PointList.SelectedItem.DataBoundItem, Point)

                ' Shows only the point's samples whose MediumId matches the chosen medium, newest
                ' SampleDate first.
                Me.AnalysisSampleList.DataSource = (From AnalysisSample As AnalysisSample In Me.Point.AnalysisSamples Where AnalysisSample.MediumId = Me.AnalysisMediaList.SelectedValue Order By AnalysisSample.SampleDate Descending)

                FormatColumns(Me.AnalysisSampleList, "AnalysisSamples")

            End If


        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Looks up metadata for DBTable by name. Columns without metadata, or marked not visible, are
    ''' hidden; the rest take the metadata caption and width. If no metadata table is found, the
    ''' columns are left unchanged.
    ''' </summary>
    Private Sub FormatColumns(RadGrid As RadGridView, DBTable As String)

        Dim metaDBTable As MetaDataUtilities2.metaDBTable

        Try

            metaDBTable = Me.FormData.metaDB.metaDBTables.Find(MetaDataUtilities2.metaDBTable.FindByDBTable(DBTable))

            If Not IsNothing((metaDBTable)) Then

                For Each Column As Telerik.WinControls.UI.GridViewDataColumn In RadGrid.Columns

                    Dim metaDBColumn As MetaDataUtilities2.metaDBColumn = metaDBTable.MetaDBColumns.Find(MetaDataUtilities2.metaDBColumn.FindByColumn(Column.Name))

                    If IsNothing(metaDBColumn) OrElse Not metaDBColumn.Visible Then
                        Column.IsVisible = False
                    Else
                        Column.HeaderText = metaDBColumn.Caption
                        Column.Width = CInt(metaDBColumn.Width)
                    End If
                Next

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    Private Sub ToProjectList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ToProjectList.SelectedIndexChanged

        Dim Err As String = ""
        Dim ErrLog As String = ""

        Dim DTabPointList As DataTable

        Try

            ' Unlike the source side, target points come straight from the Points table, not from
            ' a PointDataSet.
            If Not IsNothing(Me.ToProjectList.SelectedValue) And TypeOf Me.ToProjectList.SelectedValue Is Guid Then

                ' Points of the chosen project are ordered by Sequence, then PointNo; the Guid is
                ' put in braces inside the SQL literal.
                DTabPointList = (New DBUtilities.dbTable(Me.ConnectData, "SELECT ProjectId, PointId, PointNo, PublicNo, Synonym FROM Points WHERE ProjectId = '{" + Me.ToProjectList.SelectedValue.ToString + "}' ORDER BY Sequence, PointNo", "Points", True, False, Err, Nothing)).DataTable

                DTabPointList.Columns.Add("Display")

                ' Display is built from PointNo, PublicNo and Synonym, leaving out null parts,
                ' e.g. "B1", "123", "X" gives "B1 - 123 (X)" and "B1", null, null gives "B1".
                For Each Row In DTabPointList.Rows
                    Row("Display") = Utilities.Strings.nz(Row("PointNo"), "")
                    If Not IsDBNull(Row("PublicNo")) Then Row("Display") = Row("Display") + " - " + CStr(Utilities.Strings.nz(Row("PublicNo"), ""))
                    If Not IsDBNull(Row("Synonym")) Then Row("Display") = Row("Display") + " (" + CStr(Utilities.Strings.nz(Row("Synonym"), "")) + ")"
                Next

                Me.ToPointList.DataSource = DTabPointList
                Me.ToPointList.ValueMember = "PointId"
                Me.ToPointList.DisplayMember = "Display"

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the source project from the database and rebuilds the point list, so changes made
    ''' elsewhere become visible.
    ''' </summary>
    Private Sub bRefresh_Click(sender As Object, e As EventArgs) Handles bRefresh.Click

        Dim PointId As Guid

        Try

            If Not IsNothing(Me.ProjectList.SelectedValue) And TypeOf Me.ProjectList.SelectedValue Is Guid Then

                ' The point id is kept before rebinding because a new DataSource drops the
                ' selection; it is selected again at the end.
                PointId = Me.PointList.SelectedValue

                Me.PointDataSet = New PointDataSet
                Me.PointDataSet.ConnectData = Me.ConnectData
                Me.PointDataSet.MetaDB = Me.DB.DBFormat.MetaDB

                Me.PointDataSet.LoadDataByProjectId5(CType(Me.ProjectList.SelectedValue, Guid), False)

                Me.Project = (New ProjectList(Me.PointDataSet)).Projects(0)

                Me.PointList.DataSource = (From Point As Point In Me.Project.Points Order By Point.PointNo)
                Me.PointList.ValueMember = "PointId"
                Me.PointList.DisplayMember = "PointNo"

                Me.PointList.SelectedValue = PointId

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


End Class
