' Loads the analysis planning data for one municipality, optionally narrowed to one company type,
' into a single DataSet. It also generates planning group rows from default rules over a chosen
' span of years, and writes the tables back through their dbTable wrappers. bLoadGroups_Click sets
' the connection from the selected database item and calls ADSetLoad. It then walks the freshly
' loaded tables and saves only the group table. All three methods share form-level fields: the
' connection, each dbTable, its DataTable, the DataSet and ErrMessage. So ADSetLoad must run
' before anything that reads those tables or calls ADSetSave. Each method catches its own
' exceptions and shows them in a message box instead of passing them to the caller.
Option Compare Text

Imports Telerik.WinControls.UI
Imports DBUtilities
Imports LogUtilities
Imports Utilities

Partial Public Class FormJupiterAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Accepts a string, which is parsed, or an already boxed Guid, which is unboxed; any other
    ''' type, including Nothing, yields Guid.Empty. If parsing a malformed string throws, the error
    ''' is shown and the function returns its default value, which for a Guid is Guid.Empty.
    ''' </summary>
    Private Function GuidParse(ByVal Value As Object) As Guid
        Try
            If TypeOf Value Is String Then
                GuidParse = Guid.Parse(Value)
            ElseIf TypeOf Value Is Guid Then
                GuidParse = Value
            Else
                GuidParse = Guid.Empty
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Builds group rows for every active plant's planning records by matching them against the
    ''' municipality's default rules, then persists the new rows.
    ''' </summary>
    Private Sub bLoadGroups_Click(sender As Object, e As EventArgs)
        Try

            ' The selected item's connection becomes AConnectData, which every query in ADSetLoad
            ' uses, so it has to be set before that call.
            ADB = ADBList.SelectedItem.DataBoundItem
            AConnectData = ADB.Connect

            Dim Municipalityno2007 As Integer = MunicipalitiesList.SelectedValue
            ' An empty company type selection makes ADSetLoad skip the company filter.
            Dim CompanyType As String = CompanyTypesList.SelectedValue

            Dim Year1_ As Integer = Year1.SelectedValue
            Dim Year2_ As Integer = Year2.SelectedValue

            ' Reloading replaces APGTab and APGTable, so the rows added below go into the table
            ' that is saved at the end. Existing group rows loaded into APGTab are not consulted,
            ' so each click appends a new set.
            ADSetLoad(Municipalityno2007, CompanyType)

            For Each ADBRow As DataRow In APTab.Rows
                ' The "AnalysisPlanning" relation built in ADSetLoad links plants to planning rows
                ' by PlantGuid, so this walks each plant's own planning records.
                For Each APLRow As DataRow In ADBRow.GetChildRows("AnalysisPlanning")
                    For Each APDRow As DataRow In APDTab.Rows
                        ' Station and medium must agree, and the plant's permit amount must fall
                        ' in the half-open band from PermitAmount1 up to but excluding
                        ' PermitAmount2. With a band of 1000 to 10000, a plant at 5000 matches,
                        ' while 10000 and 999 do not. An amount on a boundary therefore falls into
                        ' only one of two adjacent bands.
                        If Strings.nz(APLRow.Item("MeasuringStationID"), -1) = Strings.nz(APDRow.Item("MeasuringStationID"), -1) AndAlso
                            Strings.nz(APLRow.Item("MediumId"), -1) = Strings.nz(APDRow.Item("MediumId"), -2) AndAlso
                            Strings.nz(ADBRow.Item("PermitAmount"), 0) >= Strings.nz(APDRow.Item("PermitAmount1"), 0) AndAlso
                            Strings.nz(ADBRow.Item("PermitAmount"), 0) < Strings.nz(APDRow.Item("PermitAmount2"), 1000000000.0) Then
                            ' Sequence restarts for each matching default rule, so the numbering
                            ' runs 1..N within the rows one rule produces.
                            Dim Sequence As Integer = 0
                            ' A periodic rule yields one row per calendar year from Year1_ to
                            ' Year2_ inclusive. A three-year span gives three rows with Sequence
                            ' 1, 2 and 3. If Year1_ is greater than Year2_, the loop body never
                            ' runs and no rows are added.
                            If Strings.nz(APDRow.Item("Periodic"), False) Then
                                For APERow_ = Year1_ To Year2_
                                    Sequence += 1
                                    Dim APGRow As DataRow = APGTab.NewRow
                                    APGRow.Item("PlanningId") = APLRow.Item("PlanningId")
                                    ' A fresh Guid per row gives each group a unique
                                    ' PlanningGroupId, the parent key that the
                                    ' "AnalysisPlanningParameters" relation uses.
                                    APGRow.Item("PlanningGroupId") = Guid.NewGuid
                                    APGRow.Item("Sequence") = Sequence
                                    APGRow.Item("GroupId") = APDRow.Item("GroupId")
                                    APGRow.Item("ParameterId") = APDRow.Item("ParameterId")
                                    ' Each generated row already covers a single year, so it is
                                    ' stored as not periodic, even when the rule it came from is.
                                    APGRow.Item("Periodic") = False
                                    ' The row spans the whole calendar year, 1 January to 31
                                    ' December of the loop year.
                                    APGRow.Item("StartDate") = DateSerial(APERow_, 1, 1)
                                    APGRow.Item("EndDate") = DateSerial(APERow_, 12, 31)
                                    ' Per-year rows take their count from CountYear, while the
                                    ' single row in the other branch uses Count.
                                    APGRow.Item("RCount") = APDRow.Item("CountYear")
                                    APGRow.Item("Active") = True
                                    APGTab.Rows.Add(APGRow)
                                Next
                            Else
                                ' A non-periodic rule yields exactly one row, so its Sequence is
                                ' fixed at 1.
                                Dim APGRow As DataRow = APGTab.NewRow
                                APGRow.Item("PlanningId") = APLRow.Item("PlanningId")
                                APGRow.Item("PlanningGroupId") = Guid.NewGuid
                                APGRow.Item("Sequence") = 1
                                APGRow.Item("GroupId") = APDRow.Item("GroupId")
                                APGRow.Item("Periodic") = False
                                ' The second arguments cover the full selected span, from 1
                                ' January of Year1_ to 31 December of Year2_.
                                APGRow.Item("StartDate") = Strings.nz(APDRow.Item("StartDate"), DateSerial(Year1_, 1, 1))
                                APGRow.Item("EndDate") = Strings.nz(APDRow.Item("EndDate"), DateSerial(Year2_, 12, 31))
                                APGRow.Item("RCount") = APDRow.Item("Count")
                                APGRow.Item("Active") = True
                                APGTab.Rows.Add(APGRow)

                            End If
                        End If
                    Next
                Next
            Next

            ' Only the group table is written here. APGTab is APGTable's own DataTable, assigned
            ' in ADSetLoad, so rows added to it are the ones saved.
            APGTable.Save(ErrMessage)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds every table for the municipality and joins them in ADSet through named relations.
    ''' Callers rely on the resulting fields.
    ''' </summary>
    Private Sub ADSetLoad(ByVal Municipalityno2007 As Integer, ByVal CompanyType As String)

        Try

            ADSet = New DataSet
            ' An empty company type loads all active plants of the municipality. Otherwise each
            ' plant-based query adds a CompanyTypeId condition; apart from that, the two branches
            ' issue the same queries.
            If CompanyType = "" Then

                ' Every plant-based query repeats the municipality and Active <> 0 filter, so
                ' child tables hold only rows whose plant is also loaded.
                APTable = New dbTable(AConnectData, "SELECT Drwplant.* FROM Drwplant WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId", "Drwplant", False, False, ErrMessage)
                APTab = APTable.DataTable

                APLTable = New dbTable(AConnectData, "SELECT AnalysisPlanning.*, DRWPlant.PlantId, DRWPlant.PlantName FROM DRWPlant INNER JOIN AnalysisPlanning ON DRWPlant.PlantGuid = AnalysisPlanning.PlantGuid WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId", "AnalysisPlanning", False, False, ErrMessage)
                APLTab = APLTable.DataTable

                ' Periods are filtered by municipality alone and do not depend on plants or
                ' company type.
                APETable = New dbTable(AConnectData, "SELECT AnalysisPeriods.* FROM AnalysisPeriods WHERE AnalysisPeriods.Municipalityno2007 = " & Municipalityno2007 & " ORDER BY AnalysisPeriods.StartDate", "AnalysisPeriods", False, False, ErrMessage)
                APETab = APETable.DataTable

                ' PeriodNo, StartDate and EndDate are joined in from AnalysisPeriods so each
                ' planning period row carries its period's number and dates.
                APPTable = New dbTable(AConnectData, "SELECT AnalysisPlanningPeriods.*, Analysisperiods.PeriodNo, AnalysisPeriods.StartDate, AnalysisPeriods.EndDate FROM ((AnalysisPeriods INNER JOIN AnalysisPlanningPeriods ON (AnalysisPlanningPeriods.PeriodId = AnalysisPeriods.PeriodId)) INNER JOIN (Drwplant INNER JOIN Analysisplanning ON (Analysisplanning.PlantGuid = Drwplant.PlantGuid)) ON (Analysisplanningperiods.PlanningId = Analysisplanning.PlanningId)) WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId, Analysisplanning.[Sequence], Analysisperiods.PeriodNo", "AnalysisPlanningPeriods", False, False, ErrMessage)
                APPTab = APPTable.DataTable

                APGTable = New dbTable(AConnectData, "SELECT AnalysisPlanningGroups.* FROM (Analysisplanninggroups INNER JOIN (Drwplant INNER JOIN Analysisplanning ON (Analysisplanning.PlantGuid = Drwplant.PlantGuid)) ON (Analysisplanninggroups.PlanningId = Analysisplanning.PlanningId)) WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId, AnalysisPlanningGroups.Sequence, AnalysisPlanningGroups.StartDate", "AnalysisPlanningGroups", False, False, ErrMessage)
                APGTab = APGTable.DataTable

                APGPTable = New dbTable(AConnectData, "SELECT AnalysisPlanningParameters.* FROM DRWPlant INNER JOIN (AnalysisPlanning INNER JOIN (AnalysisPlanningGroups INNER JOIN AnalysisPlanningParameters ON AnalysisPlanningGroups.PlanningGroupId = AnalysisPlanningParameters.PlanningGroupId) ON AnalysisPlanning.PlanningId = AnalysisPlanningGroups.PlanningId) ON DRWPlant.PlantGuid = AnalysisPlanning.PlantGuid WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId", "AnalysisPlanningParameters", False, False, ErrMessage)
                APGPTab = APGPTable.DataTable

                APATable = New dbTable(AConnectData, "SELECT AnalysisAmberValues.* FROM DRWPlant INNER JOIN (AnalysisPlanning INNER JOIN AnalysisAmberValues ON AnalysisPlanning.PlanningId = AnalysisAmberValues.PlanningId) ON DRWPlant.PlantGuid = AnalysisPlanning.PlantGuid WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId, AnalysisAmberValues.PlanningId, AnalysisAmberValues.ParameterId", "AnalysisAmberValues", False, False, ErrMessage)
                APATab = APATable.DataTable

                APSTable = New dbTable(AConnectData, "SELECT AnalysisSamples.* FROM DRWPlant INNER JOIN (AnalysisPlanning INNER JOIN AnalysisSamples ON AnalysisPlanning.PlanningId = AnalysisSamples.PlanningId) ON DRWPlant.PlantGuid = AnalysisPlanning.PlantGuid WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId, AnalysisSamples.SampleDate", "AnalysisSamples", False, False, ErrMessage)
                APSTab = APSTable.DataTable

                APSATable = New dbTable(AConnectData, "SELECT AnalysisValues.*, AnalysisParameters.Parameter FROM (Drwplant INNER JOIN ((Analysisplanning INNER JOIN AnalysisSamples ON Analysisplanning.PlanningId = AnalysisSamples.PlanningId) INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Drwplant.PlantGuid = Analysisplanning.PlantGuid) INNER JOIN AnalysisParameters ON AnalysisValues.ParameterId = AnalysisParameters.ParameterId WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId, AnalysisSamples.SampleDate, AnalysisValues.Sequence", "AnalysisValues", False, False, ErrMessage)
                APSATab = APSATable.DataTable

                ' Limits and limit values are loaded without any municipality or plant filter.
                ALTable = New dbTable(AConnectData, "SELECT AnalysisLimits.* FROM AnalysisLimits ORDER BY AnalysisLimits.Weight", "AnalysisLimits", False, False, ErrMessage)
                ALTab = ALTable.DataTable

                ALVTable = New dbTable(AConnectData, "SELECT AnalysisLimitValues.* FROM AnalysisLimitValues ORDER BY AnalysisLimitValues.ParameterId", "AnalysisLimitValues", False, False, ErrMessage)
                ALVTab = ALVTable.DataTable

            Else

                ' Single quotes are doubled so that a quote inside the company type stays part of
                ' the string literal rather than ending it.
                Dim CompanyTypeSql As String = CompanyType.Replace("'", "''")

                APTable = New dbTable(AConnectData, "SELECT Drwplant.* FROM Drwplant WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.CompanyTypeId = '" & CompanyTypeSql & "' AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId", "Drwplant", False, False, ErrMessage)
                APTab = APTable.DataTable

                APLTable = New dbTable(AConnectData, "SELECT AnalysisPlanning.*, DRWPlant.PlantId, DRWPlant.PlantName FROM DRWPlant INNER JOIN AnalysisPlanning ON DRWPlant.PlantGuid = AnalysisPlanning.PlantGuid WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.CompanyTypeId = '" & CompanyTypeSql & "' AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId", "AnalysisPlanning", False, False, ErrMessage)
                APLTab = APLTable.DataTable

                APETable = New dbTable(AConnectData, "SELECT AnalysisPeriods.* FROM AnalysisPeriods WHERE AnalysisPeriods.Municipalityno2007 = " & Municipalityno2007 & " ORDER BY AnalysisPeriods.StartDate", "AnalysisPeriods", False, False, ErrMessage)
                APETab = APETable.DataTable

                APPTable = New dbTable(AConnectData, "SELECT Analysisplanningperiods.*, Analysisperiods.PeriodNo, Analysisperiods.StartDate, Analysisperiods.EndDate FROM ((Analysisperiods INNER JOIN Analysisplanningperiods ON (Analysisplanningperiods.PeriodId = Analysisperiods.PeriodId)) INNER JOIN (Drwplant INNER JOIN Analysisplanning ON (Analysisplanning.PlantGuid = Drwplant.PlantGuid)) ON (Analysisplanningperiods.PlanningId = Analysisplanning.PlanningId)) WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.CompanyTypeId = '" & CompanyTypeSql & "' AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId, Analysisplanning.[Sequence], Analysisperiods.PeriodNo", "AnalysisPlanningPeriods", False, False, ErrMessage)
                APPTab = APPTable.DataTable

                APGTable = New dbTable(AConnectData, "SELECT AnalysisPlanningGroups.* FROM (Analysisplanninggroups INNER JOIN (Drwplant INNER JOIN Analysisplanning ON (Analysisplanning.PlantGuid = Drwplant.PlantGuid)) ON (Analysisplanninggroups.PlanningId = Analysisplanning.PlanningId)) WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.CompanyTypeId = '" & CompanyTypeSql & "' AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId, AnalysisPlanningGroups.Sequence, AnalysisPlanningGroups.StartDate", "AnalysisPlanningGroups", False, False, ErrMessage)
                APGTab = APGTable.DataTable

                APGPTable = New dbTable(AConnectData, "SELECT AnalysisPlanningParameters.* FROM DRWPlant INNER JOIN (AnalysisPlanning INNER JOIN (AnalysisPlanningGroups INNER JOIN AnalysisPlanningParameters ON AnalysisPlanningGroups.PlanningGroupId = AnalysisPlanningParameters.PlanningGroupId) ON AnalysisPlanning.PlanningId = AnalysisPlanningGroups.PlanningId) ON DRWPlant.PlantGuid = AnalysisPlanning.PlantGuid WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.CompanyTypeId = '" & CompanyTypeSql & "' AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId", "AnalysisPlanningParameters", False, False, ErrMessage)
                APGPTab = APGPTable.DataTable

                APATable = New dbTable(AConnectData, "SELECT AnalysisAmberValues.* FROM DRWPlant INNER JOIN (AnalysisPlanning INNER JOIN AnalysisAmberValues ON AnalysisPlanning.PlanningId = AnalysisAmberValues.PlanningId) ON DRWPlant.PlantGuid = AnalysisPlanning.PlantGuid WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.CompanyTypeId = '" & CompanyTypeSql & "' AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId, AnalysisAmberValues.PlanningId, AnalysisAmberValues.ParameterId", "AnalysisAmberValues", False, False, ErrMessage)
                APATab = APATable.DataTable

                APSTable = New dbTable(AConnectData, "SELECT AnalysisSamples.* FROM DRWPlant INNER JOIN (AnalysisPlanning INNER JOIN AnalysisSamples ON AnalysisPlanning.PlanningId = AnalysisSamples.PlanningId) ON DRWPlant.PlantGuid = AnalysisPlanning.PlantGuid WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.CompanyTypeId = '" & CompanyTypeSql & "' AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId, AnalysisSamples.SampleDate", "AnalysisSamples", False, False, ErrMessage)
                APSTab = APSTable.DataTable

                APSATable = New dbTable(AConnectData, "SELECT AnalysisValues.*, AnalysisParameters.Parameter FROM (Drwplant INNER JOIN ((Analysisplanning INNER JOIN AnalysisSamples ON Analysisplanning.PlanningId = AnalysisSamples.PlanningId) INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Drwplant.PlantGuid = Analysisplanning.PlantGuid) INNER JOIN AnalysisParameters ON AnalysisValues.ParameterId = AnalysisParameters.ParameterId WHERE Drwplant.Municipalityno2007 = " & Municipalityno2007 & " AND Drwplant.CompanyTypeId = '" & CompanyTypeSql & "' AND Drwplant.Active <> 0 ORDER BY Drwplant.PlantId, AnalysisSamples.SampleDate, AnalysisValues.Sequence", "AnalysisValues", False, False, ErrMessage)
                APSATab = APSATable.DataTable

                ALTable = New dbTable(AConnectData, "SELECT AnalysisLimits.* FROM AnalysisLimits ORDER BY AnalysisLimits.Weight", "AnalysisLimits", False, False, ErrMessage)
                ALTab = ALTable.DataTable

                ALVTable = New dbTable(AConnectData, "SELECT AnalysisLimitValues.* FROM AnalysisLimitValues ORDER BY AnalysisLimitValues.ParameterId", "AnalysisLimitValues", False, False, ErrMessage)
                ALVTab = ALVTable.DataTable

            End If

            ' Defaults, purposes and extents keep only the DataTable, not a dbTable, so ADSetSave
            ' never writes them back. The defaults are the rules bLoadGroups_Click matches
            ' against.
            APDTab = New dbTable(AConnectData, "SELECT AnalysisPlanningDefaults.* FROM AnalysisPlanningDefaults WHERE AnalysisPlanningDefaults.Municipalityno2007 = " & Municipalityno2007 & " ORDER BY AnalysisPlanningDefaults.Sequence", "AnalysisPlanningDefaults", False, False, ErrMessage).DataTable

            APUTab = New dbTable(AConnectData, "SELECT AnalysisPurposes.* FROM AnalysisPurposes ORDER BY AnalysisPurposes.PurposeId", "AnalysisPurposes", False, False, ErrMessage).DataTable
            AEXTab = New dbTable(AConnectData, "SELECT AnalysisExtents.* FROM AnalysisExtents ORDER BY AnalysisExtents.ExtentId", "AnalysisExtents", False, False, ErrMessage).DataTable

            ' DataSet.Tables.Add throws if a table already belongs to another DataSet.
            ADSet = New DataSet
            ADSet.Tables.Add(APTab)
            ADSet.Tables.Add(APLTab)
            ADSet.Tables.Add(APETab)
            ADSet.Tables.Add(APPTab)
            ADSet.Tables.Add(APGTab)
            ADSet.Tables.Add(APGPTab)
            ADSet.Tables.Add(APATab)
            ADSet.Tables.Add(APSTab)
            ADSet.Tables.Add(APSATab)
            ADSet.Tables.Add(ALTab)
            ADSet.Tables.Add(ALVTab)
            ADSet.Tables.Add(APDTab)
            ADSet.Tables.Add(APUTab)
            ADSet.Tables.Add(AEXTab)
            ' Every relation is added with constraint creation off. Duplicate parent keys or child
            ' rows without a parent therefore do not throw; the relations serve navigation through
            ' GetChildRows.
            ADSet.Relations.Add("AnalysisPlanning", APTab.Columns("PlantGuid"), APLTab.Columns("PlantGuid"), False)
            ADSet.Relations.Add("AnalysisPlanningPeriods", APLTab.Columns("PlanningId"), APPTab.Columns("PlanningId"), False)
            ADSet.Relations.Add("AnalysisPlanningGroups", APLTab.Columns("PlanningId"), APGTab.Columns("PlanningId"), False)
            ' Groups link to their parameters through PlanningGroupId, the key that
            ' bLoadGroups_Click generates with Guid.NewGuid.
            ADSet.Relations.Add("AnalysisPlanningParameters", APGTab.Columns("PlanningGroupId"), APGPTab.Columns("PlanningGroupId"), False)
            ADSet.Relations.Add("AnalysisAmberValues", APLTab.Columns("PlanningId"), APATab.Columns("PlanningId"), False)
            ADSet.Relations.Add("AnalysisSamples", APLTab.Columns("PlanningId"), APSTab.Columns("PlanningId"), False)

            ' Making SampleId the key requires it to be unique and non-null in the loaded rows;
            ' assigning it throws otherwise. It also enables Rows.Find by SampleId.
            APSTab.PrimaryKey = New DataColumn() {APSTab.Columns("SampleId")}
            ADSet.Relations.Add("AnalysisValues", APSTab.Columns("SampleId"), APSATab.Columns("SampleId"), False)

            ' AnalysisId is the unique key of the analysis values, under the same rule as
            ' SampleId.
            APSATab.PrimaryKey = New DataColumn() {APSATab.Columns("AnalysisId")}
            ' Limit values hang off their limit by LimitId. Both tables are unfiltered, so every
            ' limit is linked.
            ADSet.Relations.Add("AnalysisLimitValues", ALTab.Columns("LimitId"), ALVTab.Columns("LimitId"), False)

        Catch ex As Exception
            ' A failure part-way leaves the earlier fields already replaced and the later ones
            ' still holding the previous load.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each loaded dbTable back with the shared ErrMessage. The order runs from plants
    ''' through planning, periods, groups and parameters to samples, values and limits.
    ''' </summary>
    Private Sub ADSetSave()
        Try

            APTable.Save(ErrMessage)
            APLTable.Save(ErrMessage)
            APETable.Save(ErrMessage)
            APPTable.Save(ErrMessage)
            APGTable.Save(ErrMessage)
            APGPTable.Save(ErrMessage)
            APGPTable.Save(ErrMessage)
            APATable.Save(ErrMessage)
            APSTable.Save(ErrMessage)
            APSATable.Save(ErrMessage)
            ALTable.Save(ErrMessage)
            ALVTable.Save(ErrMessage)
        Catch ex As Exception
            ' An exception stops the remaining saves, while tables saved before it stay written.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
