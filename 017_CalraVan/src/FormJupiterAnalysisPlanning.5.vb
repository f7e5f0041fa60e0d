' Assigns an analysis sample to the best-fitting analysis group, credits the sample to its
' planning row's groups, flags values outside limit and amber ranges, and preselects the form's
' municipality, company-type and year lists. UpdateGroup relies on SampleMatch, which scores a
' sample against a group by the share of the group's parameters the sample has values for.
' SampleMatch also returns, through ByRef strings, the group parameters the sample lacks and the
' extra parameters it has. UpdateGroup overwrites the Match column of every AGrTab row on each
' call, so those scores describe only the most recent sample. Text comparison makes string
' equality tests in this file case-insensitive.
Option Compare Text
Imports Telerik.WinControls.UI
Imports Utilities.Strings
Partial Public Class FormJupiterAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub UpdateGroup(ByVal APLRow As DataRow, ByVal ASRow As DataRow)

        Try
            Dim AGRow As DataRow = Nothing
            Dim AGRows() As DataRow = Nothing
            Dim Matchf As Single
            Dim StartDate As DateTime
            Dim EndDate As DateTime
            Dim ParameterMissing As String = ""
            Dim ParameterPlus As String = ""

            Debug.WriteLine("Planning: " + Nz(APLRow("PlantName"), "") + " - " + Nz(APLRow("BOREHOLENO"), "") + " - " + Nz(APLRow("MeasuringStationID"), "").ToString)
            Debug.WriteLine("Sample: " + Format(ASRow("SampleDate"), "yyyyMMdd"))

            ' The group is cleared first, so a sample that no group fits above 0.9 ends with null
            ' GroupId and GroupName.
            ASRow("GroupId") = System.DBNull.Value
            ASRow("GroupName") = System.DBNull.Value

            ' Literal empty strings go to the ByRef parameters, so the missing and extra lists
            ' from this scoring pass are thrown away; only the score is kept.
            For Each GRow In AGrTab.Select("", "Sequence")
                GRow.Item("Match") = SampleMatch(GRow, ASRow, "", "")
            Next

            ' Highest score wins, and ties go to the lowest Sequence, because only the first row
            ' of this ordering is kept.
            For Each GRow In AGrTab.Select("", "Match DESC, Sequence")
                AGRow = GRow
                Exit For
            Next

            If AGRow.Item("Match") > 0.9 Then

                Debug.WriteLine("Match: " + AGRow("GroupName"))

                ' Scoring again with variables collects the missing and extra parameter lists for
                ' the chosen group, e.g. a GroupName of "Metals (+)Zinc (-)Lead".
                AGRow.Item("Match") = SampleMatch(AGRow, ASRow, ParameterMissing, ParameterPlus)

                ASRow("GroupId") = AGRow("GroupId")
                ASRow("GroupName") = AGRow("GRoupName")
                If ParameterPlus <> "" Then ASRow("GroupName") += " (+)" + ParameterPlus
                If ParameterMissing <> "" Then ASRow("GroupName") += " (-)" + ParameterMissing

            End If

            For Each APGRow In APLRow.GetChildRows("AnalysisPlanningGroups")
                If Nz(APGRow("Active"), False) Then

                    ' The 1900-01-01 defaults are only seen in the debug line for periodic or
                    ' undated rows, which get no date filtering.
                    StartDate = Nz(APGRow("StartDate"), #1900/1/1#)
                    EndDate = Nz(APGRow("EndDate"), #1900/1/1#)

                    ' A single-sample row accepts only samples dated inside StartDate..EndDate,
                    ' bounds included; with no EndDate the window is one day after StartDate.
                    If Not Nz(APGRow("Periodic"), False) AndAlso Not IsDBNull(APGRow("StartDate")) Then  ' Enkeltpr√∏ve
                        StartDate = APGRow("StartDate")
                        EndDate = Nz(APGRow("EndDate"), DateAdd(DateInterval.Day, 1, StartDate))
                        If ASRow("SampleDate") < StartDate OrElse ASRow("SampleDate") > EndDate Then Continue For
                    End If

                    Debug.WriteLine("Planning Group: " + Format(StartDate, "yyyyMMdd") + " - " + Format(EndDate, "yyyyMMdd"))

                    CheckPlanningGroupParameterList(APGRow, ASRow)

                    ' A direct GroupId match counts the sample and appends it to a comma-separated
                    ' list such as "{12},{15}"; the comma is added only when the list already has
                    ' content.
                    If Not IsDBNull(APGRow("GroupId")) AndAlso Not IsDBNull(ASRow("GroupId")) AndAlso APGRow("GroupId") = ASRow("GroupId") Then

                        APGRow("ACount") = Nz(APGRow("ACount"), 0) + 1
                        If Not IsDBNull(APGRow("SampleIdList")) Then APGRow("SampleIdList") += ","
                        APGRow("SampleIdList") += "{" + ASRow("SampleId").ToString + "}"
                        Debug.WriteLine("Match vha. GroupId: " + APGRow("ACount").ToString)

                    ElseIf Not IsDBNull(APGRow("GroupId")) Then

                        AGRows = AGrTab.Select("GroupId = '" + APGRow("GroupId").ToString + "'")
                        For Each AGRow In AGRows

                            Matchf = SampleMatch(AGRow, ASRow, ParameterMissing, ParameterPlus)
                            Debug.WriteLine("Group: " + Nz(AGRow("GroupName"), ""))

                            ' APGRow("Match") keeps the best score any sample has reached against
                            ' this group, not the latest one.
                            If Matchf > Nz(APGRow("Match"), 0) Then
                                APGRow("Match") = Matchf
                            End If

                            If Matchf > 0.9 Then

                                APGRow("ACount") = Nz(APGRow("ACount"), 0) + 1
                                If Not IsDBNull(APGRow("SampleIdList")) Then APGRow("SampleIdList") += ","
                                APGRow("SampleIdList") += "{" + ASRow("SampleId").ToString + "}"

                                ' Missing parameters are added to Remark as a "yyyyMMdd -A,B"
                                ' line, with CRLF between lines when Remark already holds text.
                                If ParameterMissing <> "" Then
                                    If IsDBNull(APGRow("Remark")) Then
                                        APGRow("Remark") = Format(AGRow("SampleDate"), "yyyyMMdd") + " -" + ParameterMissing
                                    Else
                                        APGRow("Remark") += vbCrLf + Format(AGRow("SampleDate"), "yyyyMMdd") + " -" + ParameterMissing
                                    End If

                                End If

                                Debug.WriteLine("Match vha. GroupId: " + APGRow("ACount").ToString)

                                ' A fit above 0.9 but below 1 (some group parameters without
                                ' values) sets status 4 on the group row.
                                If Matchf < 1 Then
                                    AGRow("StatusId") = 4
                                End If

                            End If

                        Next

                    ElseIf Not IsDBNull(APGRow("ParameterId")) Then

                        For Each AVRow In ASRow.GetChildRows("AnalysisValues")
                            If AVRow("ParameterId") = APGRow("ParameterId") Then
                                AGRow.Item("Match") = 1
                                APGRow("ACount") = Nz(APGRow("ACount"), 0) + 1
                                If Not IsDBNull(APGRow("SampleIdList")) Then APGRow("SampleIdList") += ","
                                APGRow("SampleIdList") += "{" + ASRow("SampleId").ToString + "}"
                                Debug.WriteLine("Enkelt parameter match: " + APGRow("ACount").ToString)
                                Exit For
                            End If
                        Next

                    End If

                End If
            Next

        Catch ex As Exception
            ' Changes already written to the rows before an exception are kept; the error is only
            ' shown.
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Returns ACount/PCount when the sample's medium equals the group's, else 0, and -1 if an
    ''' exception occurs. Example: a group of 11 parameters with 10 present gives 0.909, which fits;
    ''' 9 of 10 gives 0.9, which does not, since the test is strictly greater than 0.9.
    ''' </summary>
    Private Function SampleMatch(ByVal GRow As DataRow, ByVal ASRow As DataRow, ByRef ParameterM As String, ByRef ParameterP As String) As Single

        Try
            Dim ACount As Integer
            Dim PCount As Integer
            Dim Matchf As Single = 0.0
            Dim ParameterName As String = ""
            Dim Found As Boolean


            ParameterM = "" : ParameterP = ""

            ' Different Nz defaults (-1 and -2) keep two rows with null MediumId from counting as
            ' the same medium.
            If Nz(ASRow("MediumId"), -1) = Nz(GRow("MediumId"), -2) Then
                ACount = 0
                PCount = 0

                For Each AGPRow In GRow.GetChildRows("AnalysisGroupParameters")
                    PCount += 1
                    For Each AVRow In ASRow.GetChildRows("AnalysisValues")
                        If AGPRow("ParameterId") = AVRow("ParameterId") Then
                            ACount += 1
                            Exit For
                        End If
                    Next
                Next

                ' A group with no parameters scores 0 rather than dividing by zero.
                If PCount = 0 Then
                    Matchf = 0
                Else
                    Matchf = ACount / PCount
                End If

            End If

            ' The missing and extra lists are built only for fitting groups; otherwise both ByRef
            ' strings stay empty as reset above.
            If Matchf > 0.9 Then

                For Each AGPRow In GRow.GetChildRows("AnalysisGroupParameters")
                    Found = False
                    For Each AVRow In ASRow.GetChildRows("AnalysisValues")
                        If AGPRow("ParameterId") = AVRow("ParameterId") Then
                            Found = True
                            Exit For
                        End If
                    Next
                    If Found Then Continue For
                    ' The length check happens before appending, so a list stops growing once it
                    ' passes 120 characters but can end somewhat longer.
                    If Len(ParameterM) > 120 Then Continue For
                    If ParameterM <> "" Then ParameterM += ","
                    ParameterName = Nz(AGPRow("Parameter"), "")
                    ' Names of 22 characters or more are cut to their first 22 characters plus
                    ' "..".
                    If Len(ParameterName) < 22 Then
                        ParameterM += ParameterName
                    Else
                        ParameterM += Mid(ParameterName, 1, 22) + ".."
                    End If

                Next

                ' Mirror of the loop above: sample values whose parameter is not in the group
                ' become the extra list.
                For Each AVRow In ASRow.GetChildRows("AnalysisValues")
                    Found = False
                    For Each AGPRow In GRow.GetChildRows("AnalysisGroupParameters")
                        If AGPRow("ParameterId") = AVRow("ParameterId") Then
                            Found = True
                            Exit For
                        End If
                    Next
                    If Found Then Continue For
                    If Len(ParameterP) > 120 Then Continue For
                    If ParameterP <> "" Then ParameterP += ","
                    ParameterName = Nz(AVRow("Parameter"), "")
                    If Len(ParameterName) < 22 Then
                        ParameterP += ParameterName
                    Else
                        ParameterP += Mid(ParameterName, 1, 22) + ".."
                    End If

                Next
            End If

            Return Matchf

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return -1
        End Try

    End Function
    ''' <summary>
    ''' Flags are reset and then set again from current data, so repeated calls reflect only the
    ''' latest values. Only values with no Attribute and a non-null Value are checked. Bounds are
    ''' exclusive: with ValueMax 50, a value of 50 passes and 50.1 exceeds. A null bound is not
    ''' checked.
    ''' </summary>
    Private Sub UpdateLimits(ByVal APRow As DataRow, ByVal ASRow As DataRow)

        Try

            ' The sample-level flags end up true if any one of its values sets them.
            ASRow("ExceedsLimits") = False
            ASRow("ExceedsAmberValues") = False

            For Each AVRow In ASRow.GetChildRows("AnalysisValues")
                AVRow("ExceedsLimits") = False
                AVRow("ExceedsAmberValues") = False

                If IsDBNull(AVRow("Attribute")) AndAlso Not IsDBNull(AVRow("Value")) Then

                    Dim Value As Single = AVRow("Value")

                    ' Limits come from every ALTab row of the sample's medium; within each such
                    ' row only the first limit entry for the parameter is used.
                    For Each ALRow As DataRow In ALTab.Rows
                        If Nz(ALRow("MediumId"), -1) = ASRow("MediumId") Then
                            For Each ALVRow In ALRow.GetChildRows("AnalysisLimitValues")
                                If AVRow("ParameterId") = ALVRow("ParameterId") Then
                                    If Not IsDBNull(ALVRow("ValueMin")) AndAlso Value < ALVRow("ValueMin") Then
                                        AVRow("ExceedsLimits") = True
                                        ASRow("ExceedsLimits") = True
                                    ElseIf Not IsDBNull(ALVRow("ValueMax")) AndAlso Value > ALVRow("ValueMax") Then
                                        AVRow("ExceedsLimits") = True
                                        ASRow("ExceedsLimits") = True
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    Next

                    ' Amber ranges come from the planning row passed in, not from the medium, and
                    ' only the first entry for the parameter is used.
                    For Each AAVRow In APRow.GetChildRows("AnalysisAmberValues")

                        If AVRow("ParameterId") = AAVRow("ParameterId") Then
                            If Not IsDBNull(AAVRow("ValueMin")) AndAlso Value < AAVRow("ValueMin") Then
                                AVRow("ExceedsAmberValues") = True
                                ASRow("ExceedsAmberValues") = True
                            ElseIf Not IsDBNull(AAVRow("ValueMax")) AndAlso Value > AAVRow("ValueMax") Then
                                AVRow("ExceedsAmberValues") = True
                                ASRow("ExceedsAmberValues") = True
                            End If
                            Exit For
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub FormJupiterAnalysisPlanning_Load(sender As Object, e As EventArgs)

        Try
            ' MUNICIPALITYNO2007 is preferred over MUNICIPALITYNO, and only the former is
            ' converted with CInt; any error here is ignored.
            If FormData.DTab.Columns.Contains("MUNICIPALITYNO2007") Then
                MunicipalitiesList.Tag = "InActive"
                MunicipalitiesList.SelectedValue = CInt(cFormData.DataRow("MUNICIPALITYNO2007"))
                MunicipalitiesList.Tag = "Active"
            ElseIf cFormData.DTab.Columns.Contains("MUNICIPALITYNO") Then
                MunicipalitiesList.Tag = "InActive"
                MunicipalitiesList.SelectedValue = cFormData.DataRow("MUNICIPALITYNO")
                MunicipalitiesList.Tag = "Active"
            End If

        Catch ex As Exception
        End Try

        ' Fallback chain: the row's MunicipalityNo, then MunicipalityNo2007, then the parent row's
        ' MunicipalityNo. A missing column or a null value leaves -1, which means no municipality
        ' is selected.
        Dim IMun As Integer = -1
        Try
            IMun = Nz(FormData.DataRow("MunicipalityNo"), -1)
        Catch ex As Exception

        End Try
        If IMun < 0 Then
            Try
                IMun = Nz(FormData.DataRow("MunicipalityNo2007"), -1)
            Catch ex As Exception

            End Try
        End If
        If IMun < 0 Then
            Try
                IMun = Nz(FormData.ParentRow("MunicipalityNo"), -1)
            Catch ex As Exception

            End Try
        End If

        MunicipalitiesList.DataSource = MunicipalitiesTab
        MunicipalitiesList.ValueMember = "MunicipalityNo"
        MunicipalitiesList.DisplayMember = "Display"

        If IMun > -1 Then
            ' The item is found by comparing the bound row's MunicipalityNo with IMun, and the
            ' first match is selected.
            For Each LI As RadListDataItem In MunicipalitiesList.Items
                If CType(LI.DataBoundItem, DataRowView)("MunicipalityNo") = IMun Then
                    LI.Selected = True
                    Exit For
                End If
            Next
        End If

        Try
            If FormData.DTab.Columns.Contains("COMPANYTYPE") Then
                CompanyTypesList.Tag = "InActive"
                CompanyTypesList.SelectedValue = cFormData.DataRow("COMPANYTYPE")
                CompanyTypesList.Tag = "Active"
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub Year1_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs)
        Try
            ' The second year follows the first by four, e.g. 2020 gives 2024; any exception from
            ' the late-bound addition is ignored.
            Year2.SelectedValue = Year1.SelectedValue + 4
        Catch ex As Exception
        End Try
    End Sub

End Class
