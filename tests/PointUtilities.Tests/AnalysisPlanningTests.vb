' Builds an in-memory point whose analysis tables have untyped columns. It adds samples with
' analysis values and a planning entry with parameter groups, calls
' AnalysisPlanning.UpdateSampleInfo, and checks the sample it picks, the error text and the action
' code. The constructor wires one PointDataSet into both the Project and the Point, so every
' sample, value and parameter the helpers create lands in the same tables. Parameter rows are
' created before the planning entries that refer to them.
Imports PointUtilities
Imports Xunit

''' <summary>
''' AnalysisPlanning.UpdateSampleInfo matches a point's analysis samples to a planned month and
''' checks them against the planned groups (AnalysisSample's limit, alarm and parameter checks).
''' </summary>
Public Class AnalysisPlanningTests

    ''' <summary>
    ''' Column names are separated by spaces. Table makes each one an Object column, so any value
    ''' type can be stored.
    ''' </summary>
    Friend Const AnalysisSampleColumns As String = "Action Active AnalysisDate BarCode Depth1 Depth2 GroupId IntakeNo JupiterDate JupiterGuid JupiterId LaboratoryCVR LaboratoryId MediumId PhaseId PlannedId PointId PrivateSample ProjectCode PurposeId ReportNo SampleDate SampleId SampleNo StartDate StopDate sSampleId"
    Friend Const AnalysisValueColumns As String = "Accredited AggregationCount AnalysisDate AnalysisId Approved Attribute DetectionLimit Distance FRef FiltrationId FractionId InsertDate InsertUserId JupiterId JupiterId2 LaboratoryId MethodId OrgDetectionLimit OrgParameterId OrgQuantificationLimit OrgUncertainty OrgUnitId OrgValue PackagingId ParameterId PreparationId PreservationId QualityId QuantificationLimit Remark Retest SampleId Sequence SiteId Uncertainty UncertaintyPct UnitId UpdateDate UpdateUserId Value ValueText"

    Friend Shared Function Table(Name As String, Columns As String) As DataTable
        Dim T As New DataTable(Name)
        ' RemoveEmptyEntries keeps doubled spaces from producing empty column names.
        For Each C In Columns.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            T.Columns.Add(C, GetType(Object))
        Next
        Return T
    End Function

    Private ReadOnly PointDataSet As New PointDataSet()
    Private ReadOnly Point As New Point()
    ''' <summary>
    ''' GroupsTable only supplies new rows; NewRow creates them detached, and none is ever added to
    ''' the table.
    ''' </summary>
    Private ReadOnly GroupsTable As DataTable = Table("AnalysisPlanningGroups", "GroupId GroupName MediumId Parameter ParameterId PlannedGroupId PlannedId Remark Sequence StatusId")

    Public Sub New()
        PointDataSet.AnalysisSamplesDataTab = Table("AnalysisSamples", AnalysisSampleColumns)
        PointDataSet.AnalysisValuesDataTab = Table("AnalysisValues", AnalysisValueColumns)
        PointDataSet.AnalysisPlanningDataTab = Table("AnalysisPlanning", "AnalysisDate ErrorText ExceedsAmberValues ExceedsLimits IntakeNo Planned PlannedDate PlannedGroups PlannedId PlanningYear PointId Remark SampleDate SampleId WaterSounding WaterSoundingPlanned")
        PointDataSet.AnalysisParametersDataTab = Table("AnalysisParameters", "Active AggregationId AggregationMin CASNo CommonName Divisor EUNo ExpiredDate Factor Formula GroupId GroupNo IonType JupiterValid LabRef LongName MainIon Parameter ParameterId Remark ReplacedById ScCode StandatId StartDate Status UnitId ValidDate")
        Dim Project As New Project()
        Project.PointDataSet = PointDataSet
        Point.Project = Project
        Point.PointDataSet = PointDataSet
        Point.PointId = Guid.NewGuid
    End Sub

    Private Function Parameter(ParameterId As Integer, Name As String) As AnalysisParameter
        Dim Row = PointDataSet.AnalysisParametersDataTab.NewRow
        Row("ParameterId") = ParameterId
        Row("Parameter") = Name
        PointDataSet.AnalysisParametersDataTab.Rows.Add(Row)
        ' The row is added to the shared parameters table before it is wrapped, so it is present
        ' there with its name.
        Return New AnalysisParameter(PointDataSet, Row)
    End Function

    Private Function Sample(SampleDate As Date, ParameterIds As Integer()) As AnalysisSample
        ' Sample numbers run S1, S2 and so on, from the count of samples already on the point.
        Dim S As New AnalysisSample(Point, "S" & (Point.AnalysisSamples.Count + 1))
        S.SampleDate = SampleDate
        S.IntakeNo = 1
        S.MediumId = 2
        S.Action = 0
        S.UpdateRow()
        For Each Id In ParameterIds
            Dim V As New AnalysisValue(S)
            V.ParameterId = Id
            V.Value = 10
            V.UpdateRow()
            S.AnalysisValues.Add(V)
        Next
        Point.AnalysisSamples.Add(S)
        Return S
    End Function

    Private Function Planning(PlannedDate As Date, ParamArray Parameters As AnalysisParameter()) As AnalysisPlanning
        ' Each planned parameter becomes one AnalysisPlanningGroup that holds it.
        Dim P As New AnalysisPlanning(Point, 1, PlannedDate)
        P.Planned = True
        For Each AP In Parameters
            Dim G As New AnalysisPlanningGroup(P, GroupsTable.NewRow)
            G.AnalysisParameter = AP
            P.AnalysisPlanningGroups.Add(G)
        Next
        Return P
    End Function

    <Fact>
    Public Sub PlannedMonthTakesItsFirstSampleAndNamesMissingParameters()
        Dim Nitrate = Parameter(1001, "Nitrate")
        Dim Sulfate = Parameter(1002, "Sulfate")
        ' Two March samples carry Nitrate, and one April sample carries Sulfate. The 15 March plan
        ' is expected to take the 5 March sample, the first of that month, and to name Sulfate as
        ' missing, since it appears only in April.
        Dim First = Sample(New Date(2024, 3, 5), {1001})
        Sample(New Date(2024, 3, 20), {1001})
        Sample(New Date(2024, 4, 2), {1002})
        Dim P = Planning(New Date(2024, 3, 15), Nitrate, Sulfate)

        ' UpdateSampleInfo returns its results through ByRef arguments, so they are declared and
        ' initialised first.
        Dim SampleDate As Date, Limits, Amber, Action As Integer, ErrorText As String = "", Remark As String = ""
        P.UpdateSampleInfo(SampleDate, Limits, Amber, ErrorText, Remark, Action)

        Assert.Equal(First.SampleId, P.SampleId)
        Assert.Equal(New Date(2024, 3, 5), SampleDate)
        Assert.Equal("Missing: Sulfate", ErrorText)
        Assert.Equal(0, Limits)
        Assert.Equal(0, Action)
        ' The chosen SampleId is also written into the planning's DataRow.
        Assert.Equal(First.SampleId, P.DataRow("SampleId"))
    End Sub

    <Fact>
    Public Sub PastMonthWithoutSampleIsReportedMissing()
        Dim Nitrate = Parameter(1001, "Nitrate")
        ' The only sample is from February, so the January 2020 plan has no sample. The plan is
        ' expected to report Sample Missing, an empty SampleId and action -999.
        Sample(New Date(2020, 2, 10), {1001})
        Dim P = Planning(New Date(2020, 1, 15), Nitrate)

        Dim SampleDate As Date, Limits, Amber, Action As Integer, ErrorText As String = "", Remark As String = ""
        P.UpdateSampleInfo(SampleDate, Limits, Amber, ErrorText, Remark, Action)

        Assert.Equal("Sample Missing", ErrorText)
        Assert.Equal(Guid.Empty, P.SampleId)
        Assert.Equal(-999, Action)
    End Sub

End Class
