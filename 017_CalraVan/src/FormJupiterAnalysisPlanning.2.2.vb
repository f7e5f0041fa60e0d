' Option Compare Text makes every string comparison in this file case-insensitive. The form class
' here handles three actions. The update action loads datasets for the chosen company, clears each
' planning group's derived fields, runs every sample of the plan through UpdateLimits and
' UpdateGroup, flags groups that have started but have too few samples, and saves once at the end.
' The create and copy actions read rows by GUID through AConnectData, add group and parameter rows
' to AGrTab and AGPTab, save them, and then call LoadAGR so later work sees the new groups.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI.Docking
Imports DBUtilities
Imports MetaDataUtilities2

Partial Public Class FormJupiterAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

#Region "Update Samples"
    Private Sub bUpdateSamples_Click(sender As Object, e As EventArgs)
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim CompanyId As Integer
            Dim CompanyType As String
            Dim YearStart, YearEnd As DateTime

            ' The bound objects of both list selections supply the connection data kept in
            ' JConnectData and AConnectData, which the group actions below also use.
            JDB = JDBList.SelectedItem.DataBoundItem
            JConnectData = JDB.Connect

            ADB = ADBList.SelectedItem.DataBoundItem
            AConnectData = ADB.Connect

            CompanyId = MunicipalitiesList.SelectedValue
            CompanyType = CompanyTypesList.SelectedValue
            ' With Year1 at 2018 and Year2 at 2020, the range is 2018-01-01 through 2020-12-31.
            YearStart = DateSerial(Year1.SelectedValue, 1, 1)
            YearEnd = DateSerial(Year2.SelectedValue, 12, 31)

            cFormMain.Msg.Text = "Loading DataSets"
            ' DoEvents lets the status text repaint before the long load blocks the UI thread.
            System.Windows.Forms.Application.DoEvents()

            LoadAGR()
            ADSetLoad(CompanyId, CompanyType)

            ' Return inside Try still runs Finally, so the cursor is restored even though nothing
            ' is processed or saved.
            If AGrTab.Rows.Count = 0 Then
                MsgBox("Ingen analysegrupper er defineret")
                Return
            End If

            cFormMain.ProgressBegin("Updating samples:", 0, APLTable.RowCount)
            For Each JPlanningRow As DataRow In APLTab.Rows
                ' The label joins only the non-null parts. For example, PlantId "P1", PlantName
                ' "North", a null BoreholeNo and station, and Description "Weekly" give "P1 -
                ' North - Weekly".
                Dim PlanningName As String = JPlanningRow("PlantId")
                If Not IsDBNull(JPlanningRow("PlantName")) Then PlanningName = PlanningName + " - " + JPlanningRow("PlantName")
                If Not IsDBNull(JPlanningRow("BoreholeNo")) Then PlanningName = PlanningName + " - " + JPlanningRow("BoreholeNo")
                If Not IsDBNull(JPlanningRow("MeasuringStationId")) Then PlanningName += " - " & CStr(JPlanningRow("MeasuringStationId"))
                If Not IsDBNull(JPlanningRow("Description")) Then PlanningName = PlanningName + " - " + JPlanningRow("Description")

                Debug.WriteLine(PlanningName)
                cFormMain.ProgressIncrement("Reading: " & PlanningName, 1)
                ' Exit For leaves the outer loop but still reaches ProgressEnd and ADSetSave, so
                ' plans handled before the abort are saved.
                If cFormMain.Abort Then Exit For

                ' Each group's count, lists and status are cleared before any sample of this plan
                ' is processed, so values from an earlier run do not remain.
                For Each JGroup As DataRow In JPlanningRow.GetChildRows("AnalysisPlanningGroups")
                    JGroup("ACount") = 0
                    JGroup("Remark") = DBNull.Value
                    JGroup("Match") = DBNull.Value
                    JGroup("SampleIdList") = DBNull.Value
                    JGroup("Parameters") = DBNull.Value
                    JGroup("StatusId") = 0

                    UpdatePlanningGroupParameterList(JGroup)
                Next

                ' Samples are handled only after every group of the plan has been reset, so
                ' UpdateGroup always sees the cleared state.
                For Each JSample As DataRow In JPlanningRow.GetChildRows("AnalysisSamples")
                    UpdateLimits(JPlanningRow, JSample)
                    UpdateGroup(JPlanningRow, JSample)
                Next

                'update samples
                Dim StartDate, EndDate As DateTime
                ' This pass runs after all samples are applied, so ACount is final. Only groups
                ' whose StartDate is before now are checked. ACount 2 with RCount 4 sets StatusId
                ' 3, while ACount 4 keeps the 0 set during the reset.
                For Each JGroup As DataRow In JPlanningRow.GetChildRows("AnalysisPlanningGroups")
                    StartDate = Utilities.Strings.nz(JGroup.Item("StartDate"), New DateTime(2100, 1, 1))
                    EndDate = Utilities.Strings.nz(JGroup.Item("EndDate"), DateAdd(DateInterval.Day, 1, StartDate))

                    If StartDate < Now() Then
                        If Utilities.Strings.nz(JGroup("ACount"), 0) < Utilities.Strings.nz(JGroup("RCount"), 0) Then
                            JGroup("StatusId") = 3
                        End If
                    End If


                Next
            Next

            cFormMain.ProgressEnd()

            cFormMain.Msg.Text = "Saving DataSet"
            System.Windows.Forms.Application.DoEvents()
            ' All row changes from the loop are written in this single save after progress ends.
            ADSetSave()
            cFormMain.Msg.Text = ""
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            ' Any failure, including one during the save, is shown as full exception text, and
            ' Finally still resets the cursor.
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub MunicipalitiesList_SelectedValueChanged(sender As Object, e As EventArgs)
        Try
            ' While Loading is set, selection changes do not overwrite the period and year
            ' controls.
            If Loading Then Return
            If Not IsNothing(MunicipalitiesList.SelectedItem) Then
                ' Only items bound to a DataRowView are used. The row's PeriodTypeId and the years
                ' of its StartDate and EndDate drive the period and year selectors.
                If TypeOf MunicipalitiesList.SelectedItem.DataBoundItem Is DataRowView Then
                    Dim JPlanningRow As DataRow = CType(MunicipalitiesList.SelectedItem.DataBoundItem, DataRowView).Row
                    PeriodTypesList.SelectedValue = Utilities.Strings.nz(JPlanningRow.Item("PeriodTypeId"), "Q")
                    Year1.SelectedValue = CDate(Utilities.Strings.nz(JPlanningRow.Item("StartDate"), New DateTime(2015, 1, 1))).Year
                    Year2.SelectedValue = CDate(Utilities.Strings.nz(JPlanningRow.Item("EndDate"), New DateTime(2020, 12, 31))).Year
                    PeriodTypesList.SelectedValue = Utilities.Strings.nz(JPlanningRow.Item("PeriodTypeId"), "Q")
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region
#Region "Analysis Group"
    Private Sub bCreateAnalysisGroup_Click(sender As Object, e As EventArgs)
        Try
            ' The active data form must expose a SampleId column and have a current row. Otherwise
            ' the message below is shown.
            If cFormData.DTab.Columns.Contains("SampleId") AndAlso Not IsNothing(cFormData.DataRow) Then
                Dim SampleId As Guid = cFormData.DataRow("SampleId")
                ' The GUID is wrapped in braces inside the SQL text to select the sample rows and
                ' all of that sample's value rows.
                Dim JDTab As DataTable = New dbTable(AConnectData, "SELECT AnalysisSamples.* FROM AnalysisSamples WHERE AnalysisSamples.SampleId = '{" & SampleId.ToString & "}'", "AnalysisSamples", False, False, ErrMessage, Nothing).DataTable
                Dim JDValue As DataTable = New dbTable(AConnectData, "SELECT AnalysisValues.* FROM AnalysisValues WHERE AnalysisValues.SampleId = '{" & SampleId.ToString & "}'", "AnalysisValues", False, False, ErrMessage, Nothing).DataTable

                For Each JDRow In JDTab.Rows()
                    ' The group name comes from the extent text matching the sample's ExtentId.
                    Dim ExtentName As String = Utilities.Strings.nz(dbExecuteScalar.ExecuteScalar(AConnectData, "SELECT AnalysisExtents.Extent FROM AnalysisExtents WHERE AnalysisExtents.ExtentId = " & CStr(JDRow("ExtentId")), ErrMessage, Nothing), "New Group")
                    Dim JGRow As DataRow = AGrTab.NewRow
                    Dim NewGroupId As Guid = Guid.NewGuid()
                    JGRow("GroupId") = NewGroupId
                    JGRow("Type") = 2
                    ' Mid keeps at most the first 40 characters before trimming, so a 45-character
                    ' extent name is cut to 40.
                    JGRow("GroupName") = Trim(Mid(ExtentName, 1, 40))
                    JGRow("MediumId") = JDRow("MediumId")
                    AGrTab.Rows.Add(JGRow)
                    ' The group row is saved before its parameter rows are added, so it already
                    ' exists when they reference NewGroupId.
                    AGrTable.Save(ErrMessage)

                    ' One group parameter is created for each value row of the sample, and each
                    ' gets its own new AnalysisId.
                    For Each JGrpRow In JDValue.Rows()
                        Dim JGrpParRow As DataRow = AGPTab.NewRow
                        JGrpParRow("GroupId") = NewGroupId
                        JGrpParRow("AnalysisId") = Guid.NewGuid
                        JGrpParRow("ParameterId") = JGrpRow("ParameterId")
                        AGPTab.Rows.Add(JGrpParRow)
                    Next
                    AGPTable.Save(ErrMessage)
                    LoadAGR()

                    Try
                        ' A failure opening the docked page is caught here on its own, so the
                        ' group and parameters already saved stay in place.
                        Dim Host As HostWindow = cFormMain.DockMain.DockControl(New FormPage3(sys, cFormData.DB, cFormData.FormPage.PageId, Guid.Parse("8986EE47-ADAE-45AD-B54E-C6B07BA75374"), "GroupId='{" & NewGroupId.ToString & "}'", False), DockPosition.Fill, DockType.Document)
                        Host.Margin = New Padding(0)
                        Host.DefaultFloatingSize = New Size(800, 600)
                        Host.Select()

                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try

                Next

            Else
                MsgBox("Vælg Anlyseprøve i Skærmbillede")
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub bCopyAnalysisGroup_Click(sender As Object, e As EventArgs)
        Try
            If cFormData.DTab.Columns.Contains("GroupId") AndAlso Not IsNothing(cFormData.DataRow) Then
                Dim GroupId As Guid = cFormData.DataRow("GroupId")
                Dim JDTab As DataTable = New dbTable(AConnectData, "SELECT AnalysisGroups.* FROM AnalysisGroups WHERE AnalysisGroups.GroupId = '{" & GroupId.ToString & "}'", "AnalysisGroups", False, False, ErrMessage, Nothing).DataTable
                Dim JGrpParTab As DataTable = New dbTable(AConnectData, "SELECT AnalysisGroupParameters.* FROM AnalysisGroupParameters WHERE AnalysisGroupParameters.GroupId = '{" & GroupId.ToString & "}'", "AnalysisGroupParameters", False, False, ErrMessage, Nothing).DataTable

                For Each JG As DataRow In JDTab.Rows()
                    Dim JGRow As DataRow = AGrTab.NewRow
                    Dim NewGroupId As Guid = Guid.NewGuid()
                    ' ItemArray copies every column of the source group. Only GroupId is then
                    ' replaced and the name extended, so "Metals" becomes "Metals Copy".
                    JGRow.ItemArray = JG.ItemArray
                    JGRow("GroupId") = NewGroupId
                    JGRow("GroupName") += " Copy"
                    AGrTab.Rows.Add(JGRow)
                    AGrTable.Save(ErrMessage)

                    For Each JGP As DataRow In JGrpParTab.Rows()
                        Dim JGrpParRow As DataRow = AGPTab.NewRow
                        ' Parameter rows keep their values but point to the new group and get
                        ' fresh AnalysisId values, so the source group's parameters stay
                        ' unchanged.
                        JGrpParRow.ItemArray = JGP.ItemArray
                        JGrpParRow("GroupId") = NewGroupId
                        JGrpParRow("AnalysisId") = Guid.NewGuid
                        AGPTab.Rows.Add(JGrpParRow)
                    Next
                    AGPTable.Save(ErrMessage)
                    LoadAGR()
                    ' The data form is refreshed after each copy so the new group appears on
                    ' screen.
                    cFormData.RefreshData("", False)
                Next

            Else
                MsgBox("Vælg Anlysegruppe i Skærmbillede")
            End If

        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
