' Recomputes the per-period summaries of the analysis planning data from its samples and campaign
' groups, then saves them. It also rebuilds a planning group's parameter rows and its
' comma-separated Parameters text from the analysis group definitions, and tallies which planned
' parameters a sample's values cover. The refresh handler loads the data set and sets AConnectData
' before UpdatePeriods runs, because the per-sample extent lookups run through that connection.
' Option Compare Text makes the plain string comparisons here case-insensitive.
Option Compare Text

Imports System.Math
Imports devDept.Graphics
Imports Telerik.WinControls.UI
Imports DBUtilities
Imports GeoAPI.Geometries
Imports CalraVan.MainMapFunctions
Imports GISUtilities2
Imports GISUtilities2.GISPoint
Imports GISUtilities2.BasicGIS
Imports GISUtilities2.GISline
Imports GISUtilities2.GISShapeReader
Imports GISUtilities2.GISpolygon
Imports GISUtilities2.CoordinateConverters
Imports ImportUtilities2
Imports KortforsyningenUtilities.KortforsyningenClient
Imports KortforsyningenUtilities.KortforsyningenResponse
Imports LogUtilities.LogFile
Imports MapUtilities2.MapUtils
Imports MapUtilities2.MapUtils.MapFilter
Imports MapUtilities2.XMLUtils
Imports MetaDataUtilities2.DB
Imports MetaDataUtilities2.DB.DB
Imports PointUtilities.XMLUtils
Imports ProjectionUtilities.CoordinateConverters
Imports ProjectionUtilities.Projection
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.Utilities
Imports Utilities.Strings


Partial Public Class FormJupiterAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Walks APTab down to AnalysisPlanning and its AnalysisPlanningPeriods. For each period it
    ''' counts the matching AnalysisSamples, builds a Remark and raises the limit flags. It then
    ''' lets overlapping continuous campaign groups set the period status, and finally saves the
    ''' data set once.
    ''' </summary>
    Private Sub UpdatePeriods()
        Try
            ' With no table loaded there is nothing to recompute, and the save is skipped too.
            If IsNothing(APTab) Then Exit Sub
            For Each APRow As DataRow In APTab.Rows
                For Each AnalysisPlanningRow In APRow.GetChildRows("AnalysisPlanning")
                    For Each APPRow As DataRow In AnalysisPlanningRow.GetChildRows("AnalysisPlanningPeriods")
                        ' Every period is cleared first so the totals come only from this run;
                        ' without the reset, repeated refreshes would add to the old counts and
                        ' remarks.
                        APPRow("Samples") = DBNull.Value
                        APPRow("Remark") = DBNull.Value
                        APPRow("ExceedsLimits") = False
                        APPRow("ExceedsAmberValues") = False

                        Dim StartDate As Date
                        Dim EndDate As Date
                        Dim Extent As String
                        For Each ASRow In AnalysisPlanningRow.GetChildRows("AnalysisSamples")
                            ' The period is half-open, so a sample dated exactly on EndDate
                            ' belongs to the next period. For a period from 1 Jan to 1 Feb, a
                            ' sample dated 1 Feb is not counted here.
                            If ASRow("SampleDate") >= APPRow("StartDate") AndAlso ASRow("SampleDate") < APPRow("EndDate") Then
                                ' A null Samples value counts as 0, so the first matching sample
                                ' sets it to 1.
                                APPRow("Samples") = nz(APPRow("Samples"), 0) + 1
                                ' A group name takes precedence over an extent. Group names are
                                ' appended without a duplicate check, while extents are only added
                                ' when not already present.
                                If nz(ASRow("GroupName"), "") <> "" Then
                                    If nz(APPRow("Remark"), "") = "" Then
                                        APPRow("Remark") = ASRow("GroupName")
                                    Else
                                        APPRow("Remark") = nz(APPRow("Remark"), "") + ", " + ASRow("GroupName")
                                    End If
                                ElseIf nz(ASRow("ExtentId"), "") <> "" Then
                                    ' Fetches the extent text for this sample with a single-row
                                    ' query, doubling quotes in the id. A missing row or null
                                    ' yields an empty string, and then nothing is added to the
                                    ' remark.
                                    Extent = nz(dbExecuteScalar.ExecuteScalar(AConnectData, "SELECT AnalysisExtents.Extent FROM AnalysisExtents WHERE AnalysisExtents.ExtentÍd = '" + Replace(ASRow("ExtentId").ToString, "'", "''") + "'", ErrMessage, Nothing), "")
                                    If Extent <> "" Then
                                        ' Long extents are shortened to keep the remark compact. A
                                        ' 25-character extent becomes its first 20 characters,
                                        ' trimmed, plus "..", so at most 22 characters.
                                        If Len(Extent) > 20 Then
                                            Extent = Trim(Mid(Extent, 1, 20)) + ".."
                                        End If
                                        If nz(APPRow("Remark"), "") = "" Then
                                            APPRow("Remark") = Extent
                                        Else
                                            ' The substring test runs on the shortened text and
                                            ' ignores case. An extent already contained anywhere
                                            ' in the remark is not appended again.
                                            If InStr(APPRow("Remark"), Extent, CompareMethod.Text) = 0 Then
                                                APPRow("Remark") = nz(APPRow("Remark"), "") + ", " + Extent
                                            End If
                                        End If
                                    End If
                                End If

                                ' Both flags only ever go from False to True, so one exceeding
                                ' sample in the period is enough to mark it.
                                If nz(ASRow("ExceedsLimits"), False) Then
                                    APPRow("ExceedsLimits") = True
                                End If
                                If nz(ASRow("ExceedsAmberValues"), False) Then
                                    APPRow("ExceedsAmberValues") = True
                                End If
                            End If
                        Next

                        'Check for sampling campaigns which are run continuously or periodically
                        For Each APGRow In AnalysisPlanningRow.GetChildRows("AnalysisPlanningGroups")
                            ' Only active, non-periodic groups with a StartDate take part;
                            ' periodic groups are ignored in this pass.
                            If nz(APGRow("Active"), False) Then
                                If Not nz(APGRow("Periodic"), False) AndAlso Not IsDBNull(APGRow("StartDate")) Then
                                    StartDate = APGRow("StartDate")
                                    ' A missing EndDate gives a one-day window starting at
                                    ' StartDate.
                                    EndDate = nz(APGRow("EndDate"), DateAdd(DateInterval.Day, 1, StartDate))
                                    ' Strict overlap test. A group from 10 Mar to 11 Mar overlaps
                                    ' a period from 1 Mar to 1 Apr, but a group ending exactly on
                                    ' the period's start does not.
                                    If APPRow("StartDate") < EndDate AndAlso APPRow("EndDate") > StartDate Then
                                        ' A null or zero StatusId leaves the period status
                                        ' unchanged. When several groups match, the last one in
                                        ' child-row order wins.
                                        If nz(APGRow("StatusId"), 0) > 0 Then
                                            APPRow("StatusId") = APGRow("StatusId")
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Next
                Next
            Next
            ' Runs only after every row is processed; any exception skips the save and shows the
            ' message instead.
            ADSetSave()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The selected database must be assigned to ADB and AConnectData before loading, since both
    ''' the load and the extent queries in UpdatePeriods depend on that connection.
    ''' </summary>
    Private Sub bUpdatePeriods_Click(sender As Object, e As EventArgs)
        Try
            ' The wait cursor is restored in Finally even when loading or updating fails.
            Cursor = Cursors.WaitCursor
            ADB = ADBList.SelectedItem.DataBoundItem
            AConnectData = ADB.Connect
            ADSetLoad(CInt(MunicipalitiesList.SelectedValue), CStr(CompanyTypesList.SelectedValue))
            UpdatePeriods()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Copies the parameters of the analysis group referenced by GroupId into new
    ''' AnalysisPlanningParameters rows and appends their ids to the group's Parameters text. A
    ''' directly assigned ParameterId is handled as well.
    ''' </summary>
    Private Sub UpdatePlanningGroupParameterList(APGRow As DataRow)
        Dim AGRow As DataRow = Nothing
        Dim AGRows() As DataRow = Nothing

        Try
            If Not IsDBNull(APGRow("GroupId")) Then
                ' The filter is built from the GroupId text, and each matching analysis group is
                ' processed in turn.
                AGRows = AGrTab.Select("GroupId = '" + APGRow("GroupId").ToString + "'")
                For Each AGRow In AGRows
                    ' GetChildRows returns an array, so deleting the existing planning parameters
                    ' while looping over it does not disturb the loop.
                    For Each APPRow In APGRow.GetChildRows("AnalysisPlanningParameters")
                        APPRow.Delete()
                    Next
                    For Each AGPRow In AGRow.GetChildRows("AnalysisGroupParameters")
                        Dim APGPRow As DataRow
                        APGPRow = APGPTab.NewRow
                        APGPRow("PlanningGroupId") = APGRow("PlanningGroupId")
                        APGPRow("PlanningParameterId") = Guid.NewGuid
                        APGPRow("Sequence") = AGPRow("Sequence")
                        APGPRow("ParameterId") = AGPRow("ParameterId")
                        APGPRow("ParameterId2") = AGPRow("ParameterId2")
                        APGPRow("ParameterId3") = AGPRow("ParameterId3")
                        APGPRow("ParameterId4") = AGPRow("ParameterId4")
                        ' ACount starts at zero here and is increased later by
                        ' CheckPlanningGroupParameterList.
                        APGPRow("ACount") = 0
                        APGPTab.Rows.Add(APGPRow)

                        ' Each non-null id is formatted to four digits and comma-joined. Ids 12
                        ' and 305 give "0012,0305". The existing Parameters text is extended, not
                        ' cleared.
                        If Not IsDBNull(AGPRow("ParameterId")) Then
                            If nz(APGRow("Parameters"), "") <> "" Then
                                APGRow("Parameters") += ","
                            End If
                            APGRow("Parameters") += Format(AGPRow("ParameterId"), "0000")
                        End If
                        If Not IsDBNull(AGPRow("ParameterId2")) Then
                            If nz(APGRow("Parameters"), "") <> "" Then
                                APGRow("Parameters") += ","
                            End If
                            APGRow("Parameters") += Format(AGPRow("ParameterId2"), "0000")
                        End If
                        If Not IsDBNull(AGPRow("ParameterId3")) Then
                            If nz(APGRow("Parameters"), "") <> "" Then
                                APGRow("Parameters") += ","
                            End If
                            APGRow("Parameters") += Format(AGPRow("ParameterId3"), "0000")
                        End If
                        If Not IsDBNull(AGPRow("ParameterId4")) Then
                            If nz(APGRow("Parameters"), "") <> "" Then
                                APGRow("Parameters") += ","
                            End If
                            APGRow("Parameters") += Format(AGPRow("ParameterId4"), "0000")
                        End If
                    Next
                Next


            End If
            ' A group's own ParameterId becomes one more row with Sequence 1. It is appended with
            ' ToString, so 12 appears as "12", not "0012".
            If Not IsDBNull(APGRow("ParameterId")) Then
                Dim APGPRow As DataRow
                APGPRow = APGPTab.NewRow
                APGPRow("PlanningGroupId") = APGRow("PlanningGroupId")
                APGPRow("PlanningParameterId") = Guid.NewGuid
                APGPRow("Sequence") = 1
                APGPRow("ParameterId") = APGRow("ParameterId")
                APGPRow("ACount") = 0
                APGPTab.Rows.Add(APGPRow)

                If nz(APGRow("Parameters"), "") <> "" Then
                    APGRow("Parameters") += ","
                End If
                APGRow("Parameters") += APGRow("ParameterId").ToString
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' For each value of the sample, drops its four-digit code from the group's Parameters through
    ''' change. It also counts the value against the first planning parameter row that lists its id
    ''' in any of the four id columns.
    ''' </summary>
    Private Sub CheckPlanningGroupParameterList(APGRow As DataRow, ASRow As DataRow)
        Try
            Dim Parameters As String

            ' The membership test below uses this snapshot, taken before any removal.
            Parameters = (nz(APGRow("Parameters"), ""))

            For Each AVRow In ASRow.GetChildRows("AnalysisValues")
                If InStr(Parameters, Format(AVRow("ParameterId"), "0000"), CompareMethod.Text) <> 0 Then
                    change(APGRow("Parameters"), Format(AVRow("ParameterId"), "0000"), "")
                End If

                For Each APPRow In APGRow.GetChildRows("AnalysisPlanningParameters")
                    ' The different defaults, -1 and -2, keep two null ids from ever counting as a
                    ' match.
                    If nz(APPRow("ParameterId"), -1) = nz(AVRow("ParameterId"), -2) OrElse
                       nz(APPRow("ParameterId2"), -1) = nz(AVRow("ParameterId"), -2) OrElse
                       nz(APPRow("ParameterId3"), -1) = nz(AVRow("ParameterId"), -2) OrElse
                       nz(APPRow("ParameterId4"), -1) = nz(AVRow("ParameterId"), -2) Then
                        APPRow("ACount") = nz(APPRow("ACount"), 0) + 1
                        ' A value is counted against at most one planning parameter row, the first
                        ' matching one in child-row order.
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
