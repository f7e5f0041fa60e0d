' Lets a user pick a project, point, analysis medium and date, and create, delete or extend
' analysis samples on that point, optionally filled with analysis values copied from the
' parameters of a chosen analysis group. The constructor loads the lookup lists while Loading is
' True, so the selection handlers skip their work, and then calls those handlers once by hand.
' Choosing a project loads its points. Choosing a point or medium rebinds the sample grid.
' Choosing a group loads AnalysisGroup, and choosing a grid row sets the AnalysisSample field that
' Delete and Add act on. Every change saves the Point, rebinds the grid, reselects the affected
' row and refreshes the host FormData when its table has a SampleId column. Option Compare Text
' makes every string "=" here case-insensitive, including sample numbers and column names.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DBUtilities
Imports LogUtilities
Imports PointUtilities
Imports SystemUtilities2
Imports MetaDataUtilities2
Imports Telerik.WinControls.UI.Data

Public Class FormAddAnalysis
    Dim Sys As sysDefinition
    Dim FormData As FormData
    Dim DB As DB
    Dim ConnectData As String
    Dim PointDataSet As PointDataSet
    Dim Project As Project
    Dim Point As Point
    ''' <summary>
    ''' The sample in the current grid row, set by AnalysisSampleList_CurrentRowChanged; bDelete and
    ''' bAdd act on it, and it is Nothing until a row has been selected.
    ''' </summary>
    Dim AnalysisSample As AnalysisSample
    Dim AnalysisGroupDataSet As PointUtilities.AnalysisGroupDataSet
    ''' <summary>
    ''' The group last loaded by AnalysisGroupList_SelectedIndexChanged; it is replaced only when a
    ''' Guid group is selected, and bNew and bAdd copy their parameters from it.
    ''' </summary>
    Dim AnalysisGroup As PointUtilities.AnalysisGroup = Nothing
    ''' <summary>
    ''' While True, PointList_SelectedIndexChanged and AnalysisGroupList_SelectedIndexChanged return
    ''' at once, so events raised while the lists are being bound do no work.
    ''' </summary>
    Dim Loading As Boolean

    Public Sub New(ByVal Sys As sysDefinition)
        ' This call is required by the Windows Form Designer.
        Dim Procedure As String = ""
        Try
            InitializeComponent()
            ' Set before FormLoad binds the lists, because binding raises selection events whose
            ' handlers need Point data that is not yet loaded.
            Loading = True
            ' Add any initialization after the InitializeComponent() call.
            Me.Sys = Sys
            Language()
            FormData = GlobalSettings.cFormData
            DB = FormData.DB
            FormLoad()
            Loading = False
            ' Once Loading is False, the three handlers are run by hand to fill the sample grid,
            ' the parameter grid and the intake controls for the starting selections.
            PointList_SelectedIndexChanged(Nothing, Nothing)
            AnalysisGroupList_SelectedIndexChanged(Nothing, Nothing)
            AnalysisMediaList_SelectedIndexChanged(Nothing, Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Language()
        ' Setup is compared case-insensitively under Option Compare Text, so "dk" also gives the
        ' Danish captions; any other value gives English.
        If Sys.Setup = "DK" Then
            Me.Text = "Tilføj Analyseprøver"
            Me.lblProjectList.Text = "Projekter:"
            Me.lblPointList.Text = "Punkter:"
            Me.LblAnalysisMediaList.Text = "Analysemedie:"
            Me.LblSampleDate.Text = "Analysedato:"
            Me.LblIntakeList.Text = "Indtagsnr.:"
            Me.LblAnalysisSampleList.Text = "Analyseprøver:"
            Me.bRefresh.Text = "Opdater"
            Me.bNew.Text = "Ny"
            Me.bDelete.Text = "Slet"
            Me.lblAnalysisGroupList.Text = "Analysegrupper:"
            Me.LblAnalysisGroupParameterList.Text = "Tilknyttede analyseparametre:"
            Me.bAdd.Text = "Tilføj"
            Me.bExit.Text = "Exit"
        Else
            Me.Text = "Add Analysis Samples"
            Me.lblProjectList.Text = "Projects:"
            Me.lblPointList.Text = "Points:"
            Me.LblAnalysisMediaList.Text = "Analysis medium:"
            Me.LblSampleDate.Text = "Analysis date:"
            Me.LblIntakeList.Text = "Intake No.:"
            Me.LblAnalysisSampleList.Text = "Analysis samples:"
            Me.bRefresh.Text = "Refresh"
            Me.bNew.Text = "New"
            Me.bDelete.Text = "Delete"
            Me.lblAnalysisGroupList.Text = "Analysis groups:"
            Me.LblAnalysisGroupParameterList.Text = "Attached analysis parameters:"
            Me.bAdd.Text = "Add"
            Me.bExit.Text = "Exit"
        End If
    End Sub

    ''' <summary>
    ''' Runs both from the constructor and from bRefresh, and replaces each list's data source with
    ''' freshly queried tables on every call.
    ''' </summary>
    Private Sub FormLoad()
        Dim Procedure As String = ""
        Try

            ConnectData = DB.Connect

            ' Each lookup table gets an extra Display column of the form "key - text", with nz
            ' turning a null field into an empty string, so a project with no title shows as
            ' "number - ".
            Dim DTab As DataTable = New DBUtilities.dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, Procedure, Nothing).DataTable
            DTab.Columns.Add("Display")
            For Each DR As Object In DTab.Rows
                DR("Display") = Utilities.Strings.nz(DR("ProjectNo"), "") + " - " + CType(Utilities.Strings.nz(DR("Title"), ""), String)
            Next
            Me.ProjectList.DataSource = DTab
            Me.ProjectList.ValueMember = "ProjectId"
            Me.ProjectList.DisplayMember = "Display"


            Dim DTab2 As DataTable = New DBUtilities.dbTable(ConnectData, "SELECT * FROM AnalysisMedia ORDER BY MediumId", "AnalysisMedia", True, False, Procedure, Nothing).DataTable
            DTab2.Columns.Add("Display")
            For Each DR2 As Object In DTab2.Rows
                DR2("Display") = CType(Utilities.Strings.nz(DR2("MediumId"), ""), String) + " - " + CType(Utilities.Strings.nz(DR2("Medium"), ""), String)
            Next
            Me.AnalysisMediaList.DataSource = DTab2
            Me.AnalysisMediaList.ValueMember = "MediumId"
            Me.AnalysisMediaList.DisplayMember = "Display"

            ' The custom format includes hours and minutes, but the time picker is hidden and the
            ' value starts at midnight today, so the time stays 00:00 unless it is typed in.
            Me.SampleDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
            Me.SampleDate.CustomFormat = "yyyy.MM.dd HH:mm"
            TryCast(Me.SampleDate.DateTimePickerElement.CurrentBehavior, Telerik.WinControls.UI.RadDateTimePickerCalendar).ShowTimePicker = False
            TryCast(Me.SampleDate.DateTimePickerElement.CurrentBehavior, Telerik.WinControls.UI.RadDateTimePickerCalendar).DropDownMinSize = New Size(220, 170)
            TryCast(Me.SampleDate.DateTimePickerElement.CurrentBehavior, Telerik.WinControls.UI.RadDateTimePickerCalendar).DropDownMaxSize = New Size(220, 170)
            Me.SampleDate.Value = Now.Date

            Dim DTab4 As DataTable = New DBUtilities.dbTable(ConnectData, "SELECT * FROM AnalysisGroups ORDER BY GroupName", "AnalysisGroups", True, False, Procedure, Nothing).DataTable
            DTab4.Columns.Add("Display")
            For Each DR4 As Object In DTab4.Rows
                DR4("Display") = Utilities.Strings.nz(DR4("GroupName"), "") + " - " + CType(Utilities.Strings.nz(DR4("Description"), ""), String)
            Next
            Me.AnalysisGroupList.DataSource = DTab4
            Me.AnalysisGroupList.ValueMember = "GroupId"
            Me.AnalysisGroupList.DisplayMember = "Display"

            Me.AnalysisSampleList.AutoSizeRows = True
            Me.AnalysisSampleList.TableElement.GroupHeaderHeight = 25
            Me.AnalysisSampleList.TableElement.TableHeaderHeight = 25
            Me.AnalysisSampleList.TableElement.RowHeight = 20
            Me.AnalysisSampleList.TableElement.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
            Me.AnalysisSampleList.TableElement.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
            Me.AnalysisSampleList.GridViewElement.BorderColor = Color.LightGray
            Me.AnalysisSampleList.GridViewElement.BorderWidth = 1
            Me.AnalysisSampleList.GridViewElement.DrawBorder = True
            Me.AnalysisSampleList.GridViewElement.TableElement.DrawBorder = False
            Me.AnalysisSampleList.GridViewElement.GroupPanelElement.DrawBorder = False

            Me.AnalysisGroupParameterList.AutoSizeRows = True
            Me.AnalysisGroupParameterList.TableElement.GroupHeaderHeight = 25
            Me.AnalysisGroupParameterList.TableElement.TableHeaderHeight = 25
            Me.AnalysisGroupParameterList.TableElement.RowHeight = 20
            Me.AnalysisGroupParameterList.TableElement.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
            Me.AnalysisGroupParameterList.TableElement.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
            Me.AnalysisGroupParameterList.GridViewElement.BorderColor = Color.LightGray
            Me.AnalysisGroupParameterList.GridViewElement.BorderWidth = 1
            Me.AnalysisGroupParameterList.GridViewElement.DrawBorder = True
            Me.AnalysisGroupParameterList.GridViewElement.TableElement.DrawBorder = False
            Me.AnalysisGroupParameterList.GridViewElement.GroupPanelElement.DrawBorder = False

            ' When the host form's current row carries a ProjectId, that project is preselected.
            ' ProjectList_SelectedValueChanged has no Loading check, so this loads the project's
            ' points at once, and only then can the PointId be matched in PointList.
            If FormData.DTab.Columns.Contains("ProjectId") Then
                Me.ProjectList.SelectedValue = FormData.DataRow("ProjectId")
                If FormData.DTab.Columns.Contains("PointId") Then
                    Me.PointList.SelectedValue = FormData.DataRow("PointId")
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' A form shown on its own is closed directly; otherwise its parent is cast to a docking
        ' HostWindow and that window is closed instead.
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

    Private Sub bNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bNew.Click
        Dim AnalysisSample As AnalysisSample
        ' The suffix letter starts at "A" (code 65) and moves one letter on for each clash.
        Dim n As Integer = Asc("A")
        Try
            Dim SampleNo As String = Format(Me.SampleDate.Value, "yyyyMMdd")
            Dim SampleNo2 As String = SampleNo

' Finds a sample number not yet used on this point, checking samples of every medium. Whenever a
' match is found, the next letter is added to the date string and the scan restarts from the top.
' If "D" and "DA" already exist, the first pass turns "D" into "DA", the second turns "DA" into
' "DB", and the third finds no match.
CheckSampleNo:
            For Each AnalysisSample In Point.AnalysisSamples
                If AnalysisSample.SampleNo = SampleNo2 Then
                    SampleNo2 = SampleNo + Chr(n)
                    n += 1
                    GoTo CheckSampleNo
                End If
            Next

            ' Point must already be set by PointList_SelectedIndexChanged; if it is Nothing, the
            ' exception reaches the Catch and is shown in a message box.
            AnalysisSample = New AnalysisSample(Point)
            AnalysisSample.MediumId = Me.AnalysisMediaList.SelectedValue
            AnalysisSample.SampleDate = Me.SampleDate.Value
            AnalysisSample.SampleNo = SampleNo2

            ' An intake number is stored only for medium 2, the same value for which
            ' AnalysisMediaList_SelectedIndexChanged enables the intake list.
            If AnalysisSample.MediumId = 2 AndAlso Not IsNothing(IntakeList.SelectedItem) Then
                AnalysisSample.IntakeNo = CType(IntakeList.SelectedItem.DataBoundItem, Intake).IntakeNo
            End If

            If Not IsNothing(AnalysisGroup) Then
                AnalysisSample.GroupId = AnalysisGroup.GroupId
            End If

            ' The sample row is written before it is added to the point and before any
            ' AnalysisValue is created against it.
            AnalysisSample.UpdateRow()
            Point.AnalysisSamples.Add(AnalysisSample)

            If Not IsNothing(AnalysisGroup) Then
                ' Each group parameter becomes one new value on the sample, copying its settings
                ' and defaults, with Approved forced to True whatever the parameter holds.
                For Each Parameter In AnalysisGroup.AnalysisGroupParameters
                    Dim AnalysisValue As New AnalysisValue(AnalysisSample)
                    AnalysisValue.Sequence = Parameter.Sequence
                    AnalysisValue.ParameterId = Parameter.ParameterId
                    AnalysisValue.MethodId = Parameter.MethodId
                    AnalysisValue.Value = Parameter.Value
                    AnalysisValue.DetectionLimit = Parameter.DetectionLimit
                    AnalysisValue.Uncertainty = Parameter.Uncertainty
                    AnalysisValue.UnitId = Parameter.UnitId
                    AnalysisValue.LaboratoryId = Parameter.LaboratoryId
                    AnalysisValue.SiteId = Parameter.SiteId
                    AnalysisValue.PreparationId = Parameter.PreparationId
                    AnalysisValue.FiltrationId = Parameter.FiltrationId
                    AnalysisValue.Approved = True
                    AnalysisValue.Accredited = Parameter.Accredited
                    AnalysisValue.UpdateRow()
                    AnalysisSample.AnalysisValues.Add(AnalysisValue)
                Next
            End If


            ' Saves the point with its new sample and values. The grid is then rebound so the new
            ' sample appears in the medium-filtered, newest-first list.
            Point.Save()
            PointList_SelectedIndexChanged(Nothing, Nothing)

            ' Rows are matched by SampleId because the rebind creates a new row set. Making the
            ' row current raises CurrentRowChanged, which points the AnalysisSample field at the
            ' new sample.
            For Each Row As GridViewRowInfo In Me.AnalysisSampleList.Rows
                If CType(Row.DataBoundItem, AnalysisSample).SampleId = AnalysisSample.SampleId Then
                    Me.AnalysisSampleList.CurrentRow = Row
                    Exit For
                End If
            Next

            ' The host's data is refreshed only when its table lists samples, so other host views
            ' are not reloaded.
            If FormData.DTab.Columns.Contains("SampleId") Then
                Me.FormData.RefreshData("", False)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bDelete.Click
        Try
            ' Acts on the sample in the current grid row; with no row selected the field is
            ' Nothing, and the exception is shown by the Catch. The sample is deleted, taken out
            ' of the point's collection, and the point is saved before the grid is rebound.
            AnalysisSample.Delete()
            Point.AnalysisSamples.Remove(AnalysisSample)
            Point.Save()
            PointList_SelectedIndexChanged(Nothing, Nothing)
            If FormData.DTab.Columns.Contains("SampleId") Then
                Me.FormData.RefreshData("", False)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged
        Try
            ' The point list is loaded only when the selected value is a Guid project id; TypeOf
            ' on Nothing gives False, so the non-short-circuit And cannot fail here.
            If Not IsNothing(ProjectList.SelectedValue) And TypeOf (ProjectList.SelectedValue) Is Guid Then
                PointDataSet = New PointDataSet
                PointDataSet.ConnectData = ConnectData
                PointDataSet.MetaDB = DB.DBFormat.MetaDB
                ' Loads the point data for the one project id. Projects(0) then takes the first
                ' project built from it, and an empty result raises an exception that the Catch
                ' shows.
                PointDataSet.LoadDataByProjectId5(CType(ProjectList.SelectedValue, Guid), False)
                Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)

                ' Points are listed in PointNo order, each bound by PointId and shown by PointNo.
                Me.PointList.DataSource = Project.Points.OrderBy(Function(Point As Point) (Point.PointNo))
                Me.PointList.ValueMember = "PointId"
                Me.PointList.DisplayMember = "PointNo"
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Called by the list event and directly by other methods with Nothing arguments. It sets the
    ''' Point field and rebinds both the intake list and the sample grid, so it is the single place
    ''' where the current point is chosen.
    ''' </summary>
    Private Sub PointList_SelectedIndexChanged(ByVal sender As Object, ByVal e As PositionChangedEventArgs) Handles PointList.SelectedIndexChanged
        Try
            If Loading Then Exit Sub
            ' The grid is cleared first, so it stays empty when either the point or the medium is
            ' not selected.
            Me.AnalysisSampleList.DataSource = Nothing
            If Not IsNothing(Me.PointList.SelectedItem) AndAlso Not IsNothing(Me.AnalysisMediaList.SelectedValue) Then
                Point = CType(Me.PointList.SelectedItem.DataBoundItem, Point)
                Me.IntakeList.DataSource = Point.Intakes
                Me.IntakeList.ValueMember = "IntakeId"
                Me.IntakeList.DisplayMember = "IntakeNo"
                ' Only samples of the selected medium are shown, newest SampleDate first; MediumId
                ' is compared late-bound with the list's object value.
                Me.AnalysisSampleList.DataSource = Point.AnalysisSamples.Where(Function(AnalysisSample As AnalysisSample) AnalysisSample.MediumId = Me.AnalysisMediaList.SelectedValue).OrderByDescending(Function(AnalysisSample As AnalysisSample) AnalysisSample.SampleDate)
                FormatColumns(Me.AnalysisSampleList)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A change of medium rebinds the sample grid through the point handler, which does nothing
    ''' while Loading. The intake controls are still switched here during loading.
    ''' </summary>
    Private Sub AnalysisMediaList_SelectedIndexChanged(ByVal sender As Object, ByVal e As PositionChangedEventArgs) Handles AnalysisMediaList.SelectedIndexChanged
        Try
            PointList_SelectedIndexChanged(sender, e)

            ' Intake choice is offered only for medium 2, matching the rule in bNew that stores
            ' IntakeNo only for that medium.
            If Me.AnalysisMediaList.SelectedValue = 2 Then
                Me.LblIntakeList.Enabled = True
                Me.IntakeList.Enabled = True
            Else
                Me.LblIntakeList.Enabled = False
                Me.IntakeList.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds the selected group's parameters to the existing current sample instead of creating a
    ''' new one. Existing values stay in place, so each click appends one value per group parameter.
    ''' </summary>
    Private Sub bAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAdd.Click
        Try
            ' Without a selected row there is nothing to extend, so the method returns before
            ' saving.
            If IsNothing(AnalysisSample) Then Exit Sub
            With AnalysisSample

                ' With no group loaded, nothing is added, but the point is still saved and the
                ' grid is rebound and reselected.
                If Not IsNothing(AnalysisGroup) Then
                    .GroupId = AnalysisGroup.GroupId
                    .UpdateRow()

                    For Each Parameter In AnalysisGroup.AnalysisGroupParameters
                        Dim AnalysisValue As New AnalysisValue(AnalysisSample)
                        AnalysisValue.Sequence = Parameter.Sequence
                        AnalysisValue.ParameterId = Parameter.ParameterId
                        AnalysisValue.MethodId = Parameter.MethodId
                        ' Unlike bNew, this copy also carries the parameter's Attribute over to
                        ' the value.
                        AnalysisValue.Attribute = Parameter.Attribute
                        AnalysisValue.Value = Parameter.Value
                        AnalysisValue.DetectionLimit = Parameter.DetectionLimit
                        AnalysisValue.Uncertainty = Parameter.Uncertainty
                        AnalysisValue.UnitId = Parameter.UnitId
                        AnalysisValue.LaboratoryId = Parameter.LaboratoryId
                        AnalysisValue.SiteId = Parameter.SiteId
                        AnalysisValue.PreparationId = Parameter.PreparationId
                        AnalysisValue.FiltrationId = Parameter.FiltrationId
                        AnalysisValue.Approved = True
                        AnalysisValue.Accredited = Parameter.Accredited
                        AnalysisValue.UpdateRow()
                        .AnalysisValues.Add(AnalysisValue)
                    Next
                End If


                Point.Save()
                PointList_SelectedIndexChanged(Nothing, Nothing)
                ' The rebind replaces the rows, so the sample is found again by SampleId and made
                ' current.
                For Each Row As GridViewRowInfo In AnalysisSampleList.Rows
                    If CType(Row.DataBoundItem, AnalysisSample).SampleId = .SampleId Then
                        AnalysisSampleList.CurrentRow = Row
                        Exit For
                    End If
                Next
            End With

            If FormData.DTab.Columns.Contains("SampleId") Then
                FormData.RefreshData("", False)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the chosen group and its parameters into AnalysisGroup and shows them in the parameter
    ''' grid. It returns early while Loading, and when no Guid is selected it clears the grid but
    ''' leaves AnalysisGroup unchanged.
    ''' </summary>
    Private Sub AnalysisGroupList_SelectedIndexChanged(ByVal sender As Object, ByVal e As PositionChangedEventArgs) Handles AnalysisGroupList.SelectedIndexChanged
        Try
            If Loading Then Exit Sub
            Me.AnalysisGroupParameterList.DataSource = Nothing
            If Not IsNothing(Me.AnalysisGroupList.SelectedValue) AndAlso TypeOf (Me.AnalysisGroupList.SelectedValue) Is Guid Then
                Dim AnalysisGroupId As Guid = CType(Me.AnalysisGroupList.SelectedValue, Guid)
                AnalysisGroupDataSet = New AnalysisGroupDataSet(ConnectData, AnalysisGroupId, Nothing)
                Dim DRow As DataRow
                ' A group object is built for each returned row, and each one replaces
                ' AnalysisGroup, so with several rows the last one is kept.
                For Each DRow In AnalysisGroupDataSet.AnalysisGroupsDataTab.Rows
                    AnalysisGroup = New AnalysisGroup(AnalysisGroupDataSet, DRow)
                    AnalysisGroupParameterList.DataSource = AnalysisGroup.AnalysisGroupParameters
                    FormatColumns(AnalysisGroupParameterList)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRefresh.Click
        ' Loading is False here, so the handlers raised while the lists are rebound run at once
        ' against the new data.
        FormLoad()
    End Sub

    Private Sub AnalysisSampleList_CellFormatting(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles AnalysisSampleList.CellFormatting
        If Not IsNothing(e.CellElement) Then
            ' Cells whose text is -999 in plain form or with two decimals, written with either a
            ' comma or a period as the decimal separator, are shown blank; the bound value itself
            ' is not changed.
            If e.CellElement.Text = "-999,00" Or e.CellElement.Text = "-999.00" Or e.CellElement.Text = "-999" Then e.CellElement.Text = ""
        End If
    End Sub

    Private Sub AnalysisSampleList_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles AnalysisSampleList.CurrentRowChanged
        Try
            If Not IsNothing(Me.AnalysisSampleList.CurrentRow) Then
                ' The bound row object is assigned without a cast to the AnalysisSample field that
                ' bDelete and bAdd use.
                AnalysisSample = Me.AnalysisSampleList.CurrentRow.DataBoundItem
                Try
                    ' Shows the sample's group in the group list. A change of selection there
                    ' raises AnalysisGroupList_SelectedIndexChanged, which reloads AnalysisGroup,
                    ' so bAdd uses this group unless the user picks another. Any failure, such as
                    ' a GroupId that does not fit the list, is ignored.
                    AnalysisGroupList.SelectedValue = AnalysisSample.GroupId
                Catch ex As Exception

                End Try

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Used for both grids with one shared list of column names. A column is shown with a fixed
    ''' width only if its name is on the list, and every other column is hidden, so each grid shows
    ''' only the listed columns it actually has.
    ''' </summary>
    Private Sub FormatColumns(RadGrid As Telerik.WinControls.UI.RadGridView)
        Try
            For Each Column As Telerik.WinControls.UI.GridViewDataColumn In RadGrid.Columns
                If Column.Name = "SampleNo" Then
                    Column.IsVisible = True
                    Column.Width = 80
                ElseIf Column.Name = "SampleDate" Then
                    Column.IsVisible = True
                    Column.Width = 80
                ElseIf Column.Name = "IntakeNo" Then
                    Column.IsVisible = True
                    Column.Width = 80
                ElseIf Column.Name = "Depth1" Then
                    Column.IsVisible = True
                    Column.Width = 60
                ElseIf Column.Name = "ReportNo" Then
                    Column.IsVisible = True
                    Column.Width = 80
                ElseIf Column.Name = "Active" Then
                    Column.IsVisible = True
                    Column.Width = 60
                ElseIf Column.Name = "ParameterId" Then
                    Column.IsVisible = True
                    Column.Width = 60
                ElseIf Column.Name = "Parameter" Then
                    Column.IsVisible = True
                    Column.Width = 200
                ElseIf Column.Name = "MethodId" Then
                    Column.IsVisible = True
                    Column.Width = 60
                ElseIf Column.Name = "Method" Then
                    Column.IsVisible = True
                    Column.Width = 150
                ElseIf Column.Name = "LabRef" Then
                    Column.IsVisible = True
                    Column.Width = 80
                ElseIf Column.Name = "Sequence" Then
                    Column.IsVisible = True
                    Column.Width = 40
                Else
                    Column.IsVisible = False
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same rule as the sample grid: cells whose text is a plain -999 or a two-decimal
    ''' -999 are shown blank.
    ''' </summary>
    Private Sub AnalysisGroupParameterList_CellFormatting(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles AnalysisGroupParameterList.CellFormatting
        If Not IsNothing(e.CellElement) Then
            If e.CellElement.Text = "-999,00" Or e.CellElement.Text = "-999.00" Or e.CellElement.Text = "-999" Then e.CellElement.Text = ""
        End If
    End Sub
End Class
