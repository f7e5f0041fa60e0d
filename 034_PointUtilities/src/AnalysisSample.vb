' Wraps one row of a point's analysis-sample table as an object whose properties mirror the
' columns, with sentinel values standing in for nulls. Data moves from the row into the properties
' through Load and back through UpdateRow or UpdateRowKeys, so code that changes a property must
' call UpdateRow for the row to follow. The sample's values feed the limit, threshold and
' completeness checks, and LoadAggregatedValues and RestoreValues bracket a temporary addition of
' computed values. The Jupiter region copies the sample columns to and from Jupiter sample objects
' and web-service structures and compares them, and the shared Find functions build predicates for
' List searches. Most methods catch exceptions and show them in a message box, so callers get no
' exception back from them.
Option Compare Text
Imports Utilities.Strings
Imports DBUtilities
Imports JupiterUtilities3

''' <summary>
''' One analysis sample of a point, bound to a row of the point's AnalysisSamplesDataTab, with the
''' analysis values and remarks under it. Load copies the row into the properties and UpdateRow
''' copies them back. Null columns load as -999, "", Guid.Empty, #1/1/1900# or False.
''' </summary>
Public Class AnalysisSample
    Inherits PointObject

#Region " Properties "

    ''' <summary>
    ''' Guid.Empty stands for no key. FindBySampleId matches on this value.
    ''' </summary>
    Public Property SampleId As Guid
    Public Property PointId As Guid
    ''' <summary>
    ''' Under Option Compare Text, FindBySampleNo matches this number without regard to case.
    ''' </summary>
    Public Property SampleNo As String
    ''' <summary>
    ''' #1/1/1900# stands for no date. EqualJupiter compares this date to the day, and the
    ''' web-service export writes it as yyyy-MM-dd.
    ''' </summary>
    Public Property SampleDate As Date
    Public Property StartDate As Date
    ''' <summary>
    ''' Written to Jupiter only by the air-sample overloads, which also set it in their
    ''' LoadFromJupiter.
    ''' </summary>
    Public Property StopDate As Date
    Public Property AnalysisDate As Date
    ''' <summary>
    ''' -999 stands for an unknown depth. The web-service export clears the matching Specified flag
    ''' for it.
    ''' </summary>
    Public Property Depth1 As Single
    Public Property Depth2 As Single
    ''' <summary>
    ''' Also -999 when unknown. The POI and PLT LoadFromJupiter overloads pass this value back in,
    ''' so those imports leave it unchanged.
    ''' </summary>
    Public Property IntakeNo As Integer
    ''' <summary>
    ''' LoadAggregatedValues filters attached parameters by this value, and every Find predicate
    ''' that takes a medium compares it.
    ''' </summary>
    Public Property MediumId As Integer
    Public Property PurposeId As Integer
    ''' <summary>
    ''' Written to the web service as text, for example 123 becomes "123".
    ''' </summary>
    Public Property LaboratoryId As Integer
    Public Property LaboratoryCVR As String
    ''' <summary>
    ''' JupiterReportNo gives the part after the first colon. EqualJupiter compares the whole text,
    ''' case-insensitively under Option Compare Text.
    ''' </summary>
    Public Property ReportNo As String
    Public Property BarCode As String
    ''' <summary>
    ''' The code of the sample's AnalysisProject (-999 when none); its JupiterId is the Jupiter project.
    ''' </summary>
    Public Property ProjectCode As Integer
    ''' <summary>
    ''' These three keys are read and written like the others but are not used by any other method
    ''' here. FindByMediumAndPlannedId compares PlannedId.
    ''' </summary>
    Public Property PhaseId As Guid
    Public Property PlannedId As Guid
    Public Property GroupId As Guid
    ''' <summary>
    ''' The SampleId of the (soil) sample in Samples that this analysis sample was taken from.
    ''' </summary>
    Public Property sSampleId As Guid
    ''' <summary>
    ''' LoadAggregatedValues compares this with its ActionLimit and leaves the sample alone when
    ''' Action is higher. -999 when null, so such a sample is never skipped.
    ''' </summary>
    Public Property Action As Integer
    ''' <summary>
    ''' Written to the row as they are, without nulv, so these two columns never receive a sentinel.
    ''' </summary>
    Public Property Active As Boolean
    Public Property PrivateSample As Boolean
    ''' <summary>
    ''' Set by LoadFromJupiter. UpdateRowKeys writes it along with the keys, so Copy with KeepKey
    ''' still takes it from the source row.
    ''' </summary>
    Public Property JupiterId As Long
    Public Property JupiterGuid As Guid
    Public Property JupiterDate As Date
    ''' <summary>
    ''' Not read by Load or written by UpdateRow. Only SetDataSource sets it, and it writes the
    ''' column directly.
    ''' </summary>
    Public Property DataSourceId As Guid

#End Region

#Region " Public objects "

    ''' <summary>
    ''' Set by the constructors that take a Point. The parameterless constructor leaves them
    ''' Nothing, so LoadAggregatedValues and StProject return early and JupiterProject gives
    ''' "ANDET".
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public AnalysisPlanning As AnalysisPlanning
    ''' <summary>
    ''' Holds the row-backed values and, between LoadAggregatedValues and RestoreValues, also the
    ''' computed ones. The checks below see both.
    ''' </summary>
    Public AnalysisValues As New List(Of AnalysisValue)
    Public AnalysisRemarks As New List(Of AnalysisRemark)
    ''' <summary>
    ''' The values LoadAggregatedValues added; RestoreValues takes them out again.
    ''' </summary>
    Private AggregatedValues As New List(Of AnalysisValue)

#End Region

    ''' <summary>
    ''' A sample with no row, used to collect the values of several samples for the checks.
    ''' </summary>
    Public Sub New()
        ' Point, Project and DataRow stay Nothing, and the lists start empty.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Wraps an existing row and loads the values and remarks under it.
    ''' </summary>
    Public Sub New(ByVal Point As Point, ByVal DataRow As DataRow)
        MyBase.New()
        Try
            Me.Point = Point
            Me.Project = Point.Project
            ' Kept so that UpdateRow, Delete and SetDataSource later write into this same row.
            Me.DataRow = DataRow
            Load(DataRow)

            ' When the point's data set lacks the values table, the relation lookup is skipped and
            ' the sample keeps an empty list.
            If Not IsNothing(Point.PointDataSet.AnalysisValuesDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("AnalysisSampleAnalysisValues")
                    AnalysisValues.Add(New AnalysisValue(Me, ChildRow))
                Next
            End If
            ' The remarks are loaded the same way as the values, through their own relation.
            If Not IsNothing(Point.PointDataSet.AnalysisRemarksDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("AnalysisSampleAnalysisRemarks")
                    AnalysisRemarks.Add(New AnalysisRemark(Me, ChildRow))
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new row for the point. An omitted SampleId gets a new Guid.
    ''' </summary>
    Public Sub New(ByVal Point As Point, Optional ByVal SampleId As Guid = Nothing)
        MyBase.New()
        Try
            Me.Point = Point
            Me.Project = Point.Project
            ' NewRow gives a detached row with the table's schema. Load then reads its defaults,
            ' mostly nulls, which become the sentinels.
            DataRow = Point.PointDataSet.AnalysisSamplesDataTab.NewRow()
            Load(DataRow)
            PointId = Point.PointId
            Me.SampleId = nz(SampleId, Guid.NewGuid, Guid.Empty)
            ' UpdateRow runs before Rows.Add, so the row enters the table with its key and every
            ' column already written.
            UpdateRow()
            Point.PointDataSet.AnalysisSamplesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new row for the point with the given sample number.
    ''' </summary>
    Public Sub New(ByVal Point As Point, ByVal SampleNo As String)
        ' Guid.Empty selects the Guid constructor, which gives the sample a new SampleId and has
        ' already added the row. UpdateRow then writes SampleNo into it.
        Me.New(Point, Guid.Empty)
        Try
            Me.SampleNo = SampleNo
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces this sample's columns with those of another sample's row and reloads the
    ''' properties. With KeepKey, this sample keeps its own SampleId and PointId.
    ''' </summary>
    Public Sub Copy(ByVal AnalysisSample As AnalysisSample, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            ' The keys are saved before CopyDataRow overwrites them in the row.
            Dim SampleId As Guid = Me.SampleId
            Dim PointId As Guid = Me.PointId
            dbMisc.CopyDataRow(AnalysisSample.DataRow, DataRow, OverwriteIfNull)
            ' Reloading brings the properties in step with the copied row before the keys are put
            ' back.
            Load(DataRow)
            If KeepKey Then
                Me.SampleId = SampleId
                Me.PointId = PointId
                ' Only the key columns are written here. JupiterId and JupiterGuid come back as
                ' the source row's values, because Load has just read them.
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Delete()
        Try
            ' An ADO.NET row that was added and not yet accepted is removed outright; otherwise it
            ' is marked Deleted. The AnalysisValues and AnalysisRemarks lists are left untouched.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each column goes through nz with the same sentinel that UpdateRow passes to nulv, so a Load
    ''' after UpdateRow gives back the same properties.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            SampleId = nz(DataRow("SampleId"), Guid.Empty)
            PointId = nz(DataRow("PointId"), Guid.Empty)
            SampleNo = nz(DataRow("SampleNo"), "")
            SampleDate = nz(DataRow("SampleDate"), #1/1/1900#)
            StartDate = nz(DataRow("StartDate"), #1/1/1900#)
            StopDate = nz(DataRow("StopDate"), #1/1/1900#)
            AnalysisDate = nz(DataRow("AnalysisDate"), #1/1/1900#)
            Depth1 = nz(DataRow("Depth1"), -999)
            Depth2 = nz(DataRow("Depth2"), -999)
            IntakeNo = nz(DataRow("IntakeNo"), -999)
            MediumId = nz(DataRow("MediumId"), -999)
            PurposeId = nz(DataRow("PurposeId"), -999)
            LaboratoryId = nz(DataRow("LaboratoryId"), -999)
            LaboratoryCVR = nz(DataRow("LaboratoryCVR"), "")
            ReportNo = nz(DataRow("ReportNo"), "")
            BarCode = nz(DataRow("BarCode"), "")
            ProjectCode = nz(DataRow("ProjectCode"), -999)
            PhaseId = nz(DataRow("PhaseId"), Guid.Empty)
            PlannedId = nz(DataRow("PlannedId"), Guid.Empty)
            GroupId = nz(DataRow("GroupId"), Guid.Empty)
            sSampleId = nz(DataRow("sSampleId"), Guid.Empty)
            Action = nz(DataRow("Action"), -999)
            Active = nz(DataRow("Active"), False)
            PrivateSample = nz(DataRow("PrivateSample"), False)
            JupiterId = nz(DataRow("JupiterId"), -999)
            JupiterGuid = nz(DataRow("JupiterGuid"), Guid.Empty)
            JupiterDate = nz(DataRow("JupiterDate"), #1/1/1900#)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRowKeys()
        Try
            ' Only the two keys and the two Jupiter identifiers are written, so the other columns
            ' keep what Copy placed in them.
            DataRow("SampleId") = nulv(SampleId, Guid.Empty)
            DataRow("PointId") = nulv(PointId, Guid.Empty)
            DataRow("JupiterId") = nulv(JupiterId, -999)
            DataRow("JupiterGuid") = nulv(JupiterGuid, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow("SampleId") = nulv(SampleId, Guid.Empty)
            DataRow("PointId") = nulv(PointId, Guid.Empty)
            DataRow("SampleNo") = nulv(SampleNo, "")
            DataRow("SampleDate") = nulv(SampleDate, #1/1/1900#)
            DataRow("StartDate") = nulv(StartDate, #1/1/1900#)
            DataRow("StopDate") = nulv(StopDate, #1/1/1900#)
            DataRow("AnalysisDate") = nulv(AnalysisDate, #1/1/1900#)
            DataRow("Depth1") = nulv(Depth1, -999)
            DataRow("Depth2") = nulv(Depth2, -999)
            DataRow("IntakeNo") = nulv(IntakeNo, -999)
            DataRow("MediumId") = nulv(MediumId, -999)
            DataRow("PurposeId") = nulv(PurposeId, -999)
            DataRow("LaboratoryId") = nulv(LaboratoryId, -999)
            DataRow("LaboratoryCVR") = nulv(LaboratoryCVR, "")
            DataRow("ReportNo") = nulv(ReportNo, "")
            DataRow("BarCode") = nulv(BarCode, "")
            DataRow("ProjectCode") = nulv(ProjectCode, -999)
            DataRow("PhaseId") = nulv(PhaseId, Guid.Empty)
            DataRow("PlannedId") = nulv(PlannedId, Guid.Empty)
            DataRow("GroupId") = nulv(GroupId, Guid.Empty)
            DataRow("sSampleId") = nulv(sSampleId, Guid.Empty)
            DataRow("Action") = nulv(Action, -999)
            DataRow("Active") = Active
            DataRow("PrivateSample") = PrivateSample
            DataRow("JupiterId") = nulv(JupiterId, -999)
            DataRow("JupiterGuid") = nulv(JupiterGuid, Guid.Empty)
            DataRow("JupiterDate") = nulv(JupiterDate, #1/1/1900#)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The highest limit weight that any value of the sample exceeds (AnalysisValue.ExeedLimits);
    ''' 0 when none does.
    ''' </summary>
    Public Function ExeedLimits() As Integer
        ' Starts at 0 and keeps the largest weight. For example, values giving 0, 2 and 1 return
        ' 2, and an empty list returns 0.
        Dim Weight As Integer = 0
        Try
            For Each AnalysisValue As AnalysisValue In AnalysisValues
                Weight = Math.Max(Weight, AnalysisValue.ExeedLimits())
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return Weight
    End Function

    ''' <summary>
    ''' The number of values outside their alarm thresholds: the point's threshold, or where the
    ''' point has none for the value, the project's. The parameters go into ErrMessage.
    ''' </summary>
    Public Function ExeedAmberValues(Optional ByRef ErrMessage As String = "") As Integer
        ' ErrMessage is passed on ByRef, so each value's check can add its parameters to the
        ' caller's string.
        Dim Count As Integer = 0
        Try
            For Each AnalysisValue As AnalysisValue In AnalysisValues
                Dim Exceeds As Integer = AnalysisValue.ExeedPointAmberValues(ErrMessage)
                ' The project is consulted only when the point check found nothing. For example,
                ' if one value gives point 1 and another gives point 0 then project 1, the count
                ' is 2.
                If Exceeds = 0 AndAlso Not IsNothing(AnalysisValue.Project) Then Exceeds = AnalysisValue.ExeedProjectAmberValues(ErrMessage)
                Count += Exceeds
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return Count
    End Function

    ''' <summary>
    ''' Adds to ErrorText each planned group that has a parameter with no value in the sample.
    ''' </summary>
    Public Sub CheckGroups(ByVal AnalysisGroups As List(Of AnalysisGroup), ByRef ErrorText As String)
        Try
            If IsNothing(AnalysisGroups) Then Exit Sub
            For Each AnalysisGroup As AnalysisGroup In AnalysisGroups
                For Each AnalysisGroupParameter As AnalysisGroupParameter In AnalysisGroup.AnalysisGroupParameters
                    ' Exit For stops at the first missing parameter, so each group is named at
                    ' most once, however many of its parameters lack values.
                    If Not AnalysisValues.Exists(AnalysisValue.FindByParameterId(AnalysisGroupParameter.ParameterId)) Then
                        AddMissing(ErrorText, AnalysisGroup.GroupName)
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds to ErrorText each planned parameter that has no value in the sample.
    ''' </summary>
    Public Sub CheckParameters(ByVal AnalysisParameters As List(Of AnalysisParameter), ByRef ErrorText As String)
        Try
            ' A Nothing list adds nothing and leaves ErrorText unchanged.
            If IsNothing(AnalysisParameters) Then Exit Sub
            For Each AnalysisParameter As AnalysisParameter In AnalysisParameters
                If Not AnalysisValues.Exists(AnalysisValue.FindByParameterId(AnalysisParameter.ParameterId)) Then
                    AddMissing(ErrorText, AnalysisParameter.Parameter)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' "Missing: A" first, then ", B" for each further name not yet listed.
    ''' </summary>
    Private Shared Sub AddMissing(ByRef ErrorText As String, ByVal Name As String)
        ' For example, "" then Cl then Na gives "Missing: Cl, Na", and "Depth unknown" then Cl
        ' gives "Depth unknown, Missing: Cl".
        If ErrorText = "" Then
            ErrorText = "Missing: " & Name
        ElseIf InStr(ErrorText, "Missing:", CompareMethod.Text) = 0 Then
            ErrorText &= ", Missing: " & Name
        ElseIf InStr(ErrorText, Name, CompareMethod.Text) = 0 Then
            ErrorText &= ", " & Name
        End If
    End Sub

    ''' <summary>
    ''' Adds a value for each aggregated parameter of the project list (a parameter with attached
    ''' parameters) that the sample lacks, computed from the attached parameters' values times
    ''' their Factor: summed where IsSum, else the first one found. The added values have no row
    ''' and carry in AggregationCount how many values they came from. With an ActionLimit above
    ''' -1, samples whose Action is above it are left as they are.
    ''' </summary>
    Public Sub LoadAggregatedValues(Optional ByVal ActionLimit As Integer = -1)
        Try
            ' With the default -1 no sample is skipped. With ActionLimit 9, a sample with Action
            ' 10 (ActionId.Add) returns here.
            If ActionLimit > -1 AndAlso Action > ActionLimit Then Exit Sub
            If IsNothing(Project) OrElse IsNothing(Project.ProjectList) Then Exit Sub

            For Each AnalysisParameter As AnalysisParameter In Project.ProjectList.AnalysisAggregatedParameters
                ' A value the sample already has wins over the computed one. Because computed
                ' values join AnalysisValues, a second call before RestoreValues finds them here
                ' and adds nothing for those parameters.
                If AnalysisValues.Exists(AnalysisValue.FindByParameterId(AnalysisParameter.ParameterId)) Then Continue For

                Dim Sum As Double = 0
                Dim Count As Integer = 0
                Dim UnitId As Integer = -999
                For Each Attached As AnalysisAttachedParameter In AnalysisParameter.AnalysisAttachedParameters
                    ' An attached parameter with MediumId -999 applies to every medium. Otherwise
                    ' it must match the sample's MediumId.
                    If Attached.MediumId <> -999 AndAlso Attached.MediumId <> MediumId Then Continue For
                    ' Takes the first value of that parameter with no attribute and a known value.
                    ' A value computed earlier in this call can also serve as the source.
                    Dim Source As AnalysisValue = AnalysisValues.Find(Function(V As AnalysisValue) V.ParameterId = Attached.AttachedParameterId AndAlso V.Attribute = "" AndAlso V.Value <> -999)
                    If IsNothing(Source) Then Continue For
                    ' The unit of the last source used ends up on the computed value.
                    UnitId = Source.UnitId
                    If Attached.IsSum Then
                        ' For example, with IsSum sources 2.0 at factor 1 and 4.0 at factor 0.5,
                        ' Sum is 4.0 and Count is 2.
                        Sum += Source.Value * Attached.Factor
                        Count += 1
                    ElseIf Count = 0 Then
                        Sum = Source.Value * Attached.Factor
                        Count = 1
                        Exit For
                    End If
                Next

                ' A parameter with no usable source gets no value, rather than a zero.
                If Count > 0 Then
                    Dim Aggregated As New AnalysisValue()
                    Aggregated.AnalysisSample = Me
                    Aggregated.Point = Point
                    Aggregated.Project = Project
                    Aggregated.AnalysisParameter = AnalysisParameter
                    Aggregated.SampleId = SampleId
                    ' A fresh AnalysisId keeps the computed value apart from the stored ones.
                    ' MethodId and Sequence use the -999 sentinel.
                    Aggregated.AnalysisId = Guid.NewGuid
                    Aggregated.ParameterId = AnalysisParameter.ParameterId
                    Aggregated.MethodId = -999
                    Aggregated.Sequence = -999
                    Aggregated.Attribute = ""
                    Aggregated.Value = Sum
                    Aggregated.UnitId = UnitId
                    Aggregated.AggregationCount = Count
                    AnalysisValues.Add(Aggregated)
                    ' Recorded separately so that RestoreValues can remove exactly these objects
                    ' again.
                    AggregatedValues.Add(Aggregated)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the values that LoadAggregatedValues added out of the sample again.
    ''' </summary>
    Public Sub RestoreValues()
        Try
            For Each Aggregated As AnalysisValue In AggregatedValues
                ' Remove matches by reference, so stored values with the same parameter stay in
                ' the list.
                AnalysisValues.Remove(Aggregated)
            Next
            ' Clearing the record makes a second call do nothing and lets LoadAggregatedValues
            ' record afresh.
            AggregatedValues.Clear()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#Region " Jupiter "

    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The ProjectCode of the project list's AnalysisProject whose JupiterId is the given Jupiter
    ''' project; -999 when none is.
    ''' </summary>
    Public Function StProject(ByVal JupiterProject As String) As Integer
        Try
            ' An empty Jupiter project, or a sample without a project list, gives the -999 used
            ' for no project code.
            If IsNothing(Project) OrElse IsNothing(Project.ProjectList) OrElse JupiterProject = "" Then Return -999
            ' Find returns the first AnalysisProject that matches, so if two share a JupiterId,
            ' the earlier one's code is used.
            Dim AnalysisProject As AnalysisProject = Project.ProjectList.AnalysisProjects.Find(AnalysisProject.FindByJupiterId(JupiterProject))
            If IsNothing(AnalysisProject) Then Return -999
            Return AnalysisProject.ProjectCode
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return -999
        End Try
    End Function

    ''' <summary>
    ''' The Jupiter project of the sample's ProjectCode: the AnalysisProject's JupiterId, for samples of
    ''' other points than boreholes its Standat code where it has one; "ANDET" when there is none.
    ''' </summary>
    Public Function JupiterProject(ByVal Borehole As Boolean) As String
        Try
            Dim AnalysisProject As AnalysisProject = Nothing
            If Not IsNothing(Project) AndAlso Not IsNothing(Project.ProjectList) Then AnalysisProject = Project.ProjectList.AnalysisProjects.Find(AnalysisProject.FindByProjectcode(ProjectCode))
            ' A ProjectCode that matches no AnalysisProject, including -999, gives "ANDET".
            If IsNothing(AnalysisProject) Then Return "ANDET"
            ' For example, with Borehole False and Standat "X", the result is "X". With Borehole
            ' True, or with an empty Standat, it is the JupiterId.
            If Not Borehole AndAlso AnalysisProject.Standat <> "" Then Return AnalysisProject.Standat
            Return nz(AnalysisProject.JupiterId, "ANDET")
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return "ANDET"
        End Try
    End Function

    ''' <summary>
    ''' The Jupiter project of the sample's ProjectCode as shown in the trees ("" when none).
    ''' </summary>
    Public Function JupiterProject2() As String
        Dim Text As String = JupiterProject(True)
        ' Only a sample with no project code at all shows as "". A code that matches no project
        ' still shows "ANDET".
        If Text = "ANDET" AndAlso ProjectCode = -999 Then Return ""
        Return Text
    End Function

    ''' <summary>
    ''' The report number as the Jupiter samples give it (their JupiterReportNo): the text after the
    ''' first colon, trimmed.
    ''' </summary>
    Public Function JupiterReportNo() As String
        Dim Ret As String = nz(ReportNo, "")
        ' InStr is 1-based and gives 0 when no colon is found. For example, "Lab: 1234 " becomes
        ' "1234", "ABC:" becomes "", and "1234" stays as it is.
        Dim Index As Integer = InStr(Ret, ":")
        If Index > 0 Then Ret = Mid(Ret, Index + 1)
        Return Trim(Ret)
    End Function

    ''' <summary>
    ''' Takes the keys and the sample columns of a Jupiter sample. Medium is 1 (soil), 2 (water) or 3
    ''' (air); a sample whose MediumId already is of that kind (water 2, 4, 5; air 3, 6) keeps it.
    ''' </summary>
    Private Sub LoadFromJupiter(ByVal SampleId As Long, ByVal Guid As Guid, ByVal SampleDate As Date, ByVal Laboratory As Long, ByVal ReferenceNo As String,
                                ByVal Top As Double, ByVal Bottom As Double, ByVal IntakeNo As Long, ByVal Project As String, ByVal Medium As Integer)
        Try
            JupiterId = SampleId
            JupiterGuid = Guid
            Me.SampleDate = SampleDate
            LaboratoryId = Laboratory
            ReportNo = nz(ReferenceNo, "")
            Depth1 = Top
            Depth2 = Bottom
            Me.IntakeNo = IntakeNo
            ' The Jupiter project text is turned into this program's ProjectCode. An unknown or
            ' empty project gives -999.
            ProjectCode = StProject(nz(Project, ""))
            ' For example, Medium 2 leaves MediumId 4 as it is and turns 1 or -999 into 2. A
            ' Medium other than 1 to 3 leaves MediumId unchanged.
            Select Case Medium
                Case 1 : If MediumId <> 1 Then MediumId = 1
                Case 2 : If MediumId <> 2 AndAlso MediumId <> 4 AndAlso MediumId <> 5 Then MediumId = 2
                Case 3 : If MediumId <> 3 AndAlso MediumId <> 6 Then MediumId = 3
            End Select
            ' The properties set by the public overloads before this call, such as PurposeId or
            ' StopDate, are written to the row here as well.
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub LoadFromJupiter(ByVal S As GRWChemSample)
        ' Set before the shared call, because only that call writes the row.
        PurposeId = S.PURPOSE
        LoadFromJupiter(S.SAMPLEID, S.GUID, S.SAMPLEDATE, S.LABORATORY, S.LABORATORIYREFNO, S.TOP, S.BOTTOM, S.INTAKENO, S.PROJECT, 2)
    End Sub

    Public Sub LoadFromJupiter(ByVal S As GRWAirSample)
        StopDate = S.SAMPLEDATEEND
        LoadFromJupiter(S.SAMPLEID, S.GUID, S.SAMPLEDATE, S.LABORATORY, S.REFERENCENO, S.SAMPLETOP, S.SAMPLEBOTTOM, S.INTAKENO, S.PROJECT, 3)
    End Sub

    Public Sub LoadFromJupiter(ByVal S As GRWSoilSample)
        LoadFromJupiter(S.SAMPLEID, S.GUID, S.SAMPLEDATE, S.LABORATORY, S.REFERENCENO, S.SAMPLETOP, S.SAMPLEBOTTOM, S.INTAKENO, S.PROJECT, 1)
    End Sub

    Public Sub LoadFromJupiter(ByVal S As POIWaterSample)
        PurposeId = S.PURPOSE
        ' POI samples carry no intake number for the sample, so the sample's own IntakeNo is
        ' passed back in.
        LoadFromJupiter(S.SAMPLEID, S.GUID, S.SAMPLEDATE, S.LABORATORY, S.REFERENCENO, S.SAMPLETOP, S.SAMPLEBOTTOM, IntakeNo, S.PROJECT, 2)
    End Sub

    Public Sub LoadFromJupiter(ByVal S As POIAirSample)
        StopDate = S.SAMPLEDATEEND
        LoadFromJupiter(S.SAMPLEID, S.GUID, S.SAMPLEDATE, S.LABORATORY, S.REFERENCENO, S.SAMPLETOP, S.SAMPLEBOTTOM, IntakeNo, S.PROJECT, 3)
    End Sub

    Public Sub LoadFromJupiter(ByVal S As POISoilSample)
        LoadFromJupiter(S.SAMPLEID, S.GUID, S.SAMPLEDATE, S.LABORATORY, S.REFERENCENO, S.SAMPLETOP, S.SAMPLEBOTTOM, IntakeNo, S.PROJECT, 1)
    End Sub

    Public Sub LoadFromJupiter(ByVal S As PLTChemSample)
        PurposeId = S.PURPOSE
        ' PLT chemistry samples give the journal number as the report number. The depths and
        ' intake are passed back unchanged.
        LoadFromJupiter(S.SAMPLEID, S.GUID, S.SAMPLEDATE, S.LABORATORY, S.JOURNALNO, Depth1, Depth2, IntakeNo, S.PROJECT, 2)
    End Sub

    Public Sub LoadFromJupiter(ByVal S As PLTAirSample)
        ' StopDate is set first so that the UpdateRow in the shared call stores it.
        StopDate = S.SAMPLEDATEEND
        LoadFromJupiter(S.SAMPLEID, S.GUID, S.SAMPLEDATE, S.LABORATORY, S.REFERENCENO, Depth1, Depth2, IntakeNo, S.PROJECT, 3)
    End Sub

    ''' <summary>
    ''' Writes the sample into a Jupiter sample (the caller sets its PROJECT) and calls its UpdateRow.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal S As GRWChemSample, ByVal DataOwner As String)
        Try
            S.SAMPLEDATE = SampleDate
            S.LABORATORY = LaboratoryId
            S.LABORATORIYREFNO = ReportNo
            S.TOP = Depth1
            S.BOTTOM = Depth2
            S.INTAKENO = IntakeNo
            ' ProjectCode is not written here. Only the chemistry-type overloads write PurposeId.
            S.PURPOSE = PurposeId
            S.DATAOWNER = DataOwner
            S.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub SaveToJupiter(ByVal S As GRWAirSample, ByVal DataOwner As String)
        Try
            S.SAMPLEDATE = SampleDate
            S.SAMPLEDATEEND = StopDate
            S.LABORATORY = LaboratoryId
            S.REFERENCENO = ReportNo
            S.SAMPLETOP = Depth1
            S.SAMPLEBOTTOM = Depth2
            S.INTAKENO = IntakeNo
            S.DATAOWNER = DataOwner
            S.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Soil samples get no data owner and no purpose. DataOwner is accepted but not written.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal S As GRWSoilSample, ByVal DataOwner As String)
        Try
            S.SAMPLEDATE = SampleDate
            S.LABORATORY = LaboratoryId
            S.REFERENCENO = ReportNo
            S.SAMPLETOP = Depth1
            S.SAMPLEBOTTOM = Depth2
            S.INTAKENO = IntakeNo
            S.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' POI samples get no intake number. DataOwner is not written for this kind.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal S As POIWaterSample, ByVal DataOwner As String)
        Try
            S.SAMPLEDATE = SampleDate
            S.LABORATORY = LaboratoryId
            S.REFERENCENO = ReportNo
            S.SAMPLETOP = Depth1
            S.SAMPLEBOTTOM = Depth2
            S.PURPOSE = PurposeId
            S.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub SaveToJupiter(ByVal S As POIAirSample, ByVal DataOwner As String)
        Try
            S.SAMPLEDATE = SampleDate
            S.SAMPLEDATEEND = StopDate
            S.LABORATORY = LaboratoryId
            S.REFERENCENO = ReportNo
            S.SAMPLETOP = Depth1
            S.SAMPLEBOTTOM = Depth2
            S.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub SaveToJupiter(ByVal S As POISoilSample, ByVal DataOwner As String)
        Try
            S.SAMPLEDATE = SampleDate
            S.LABORATORY = LaboratoryId
            S.REFERENCENO = ReportNo
            S.SAMPLETOP = Depth1
            S.SAMPLEBOTTOM = Depth2
            S.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the sample into the content of a BBoring web-service sample: the sample columns, and the
    ''' point as a borehole (DGU number, intake, depths, data owner) or as a sample site (its Jupiter id).
    ''' </summary>
    Private Sub SaveToJupiter(ByVal Sample As JupiterUtilities2.BBoringProd20.sampleStruktur, ByVal BoreholeId As JupiterUtilities2.BBoringProd20.boreholeIdentifierStruktur,
                              ByVal SampleSiteId As JupiterUtilities2.BBoringProd20.sampleSiteIdentifierStruktur, ByVal Borehole As Boolean, ByVal DataOwner As String)
        Try
            ' The web service takes the date and the laboratory as text, for example 5 March 2020
            ' becomes "2020-03-05".
            Sample.sampleDate = Format(SampleDate, "yyyy-MM-dd")
            Sample.laboratory = LaboratoryId.ToString
            Sample.referenceNo = ReportNo
            If Borehole Then
                ' Uses PublicNo, with nz falling back to PointNo.
                BoreholeId.boreholeNo = nz(Point.PublicNo, Point.PointNo)
                BoreholeId.dataOwner = DataOwner
                BoreholeId.intakeNo = IntakeNo
                ' The Specified flags tell XML serialization whether to send the optional number.
                ' For example, IntakeNo -999 sends no intake number.
                BoreholeId.intakeNoSpecified = IntakeNo > -999
                BoreholeId.sampleTop = Depth1
                BoreholeId.sampleTopSpecified = Depth1 > -999
                BoreholeId.sampleBottom = Depth2
                BoreholeId.sampleBottomSpecified = Depth2 > -999
            Else
                ' A sample site is identified by the point's Jupiter id, with no data owner or
                ' intake.
                SampleSiteId.sampleSiteId = Point.JupiterId
                SampleSiteId.sampleTop = Depth1
                SampleSiteId.sampleTopSpecified = Depth1 > -999
                SampleSiteId.sampleBottom = Depth2
                SampleSiteId.sampleBottomSpecified = Depth2 > -999
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub SaveToJupiter(ByVal Content As JupiterUtilities2.BBoringProd20.soilSampleContentStruktur, ByVal Borehole As Boolean, ByVal DataOwner As String)
        ' Both identifier structures are created when missing, but the shared method fills only
        ' the one that Borehole selects.
        If IsNothing(Content.SampleStruktur) Then Content.SampleStruktur = New JupiterUtilities2.BBoringProd20.sampleStruktur
        If IsNothing(Content.BoreholeIdentifierStruktur) Then Content.BoreholeIdentifierStruktur = New JupiterUtilities2.BBoringProd20.boreholeIdentifierStruktur
        If IsNothing(Content.SampleSiteIdentifierStruktur) Then Content.SampleSiteIdentifierStruktur = New JupiterUtilities2.BBoringProd20.sampleSiteIdentifierStruktur
        SaveToJupiter(Content.SampleStruktur, Content.BoreholeIdentifierStruktur, Content.SampleSiteIdentifierStruktur, Borehole, DataOwner)
    End Sub

    ''' <summary>
    ''' Same as the soil overload, for a water-sample content.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal Content As JupiterUtilities2.BBoringProd20.waterSampleContentStruktur, ByVal Borehole As Boolean, ByVal DataOwner As String)
        If IsNothing(Content.SampleStruktur) Then Content.SampleStruktur = New JupiterUtilities2.BBoringProd20.sampleStruktur
        If IsNothing(Content.BoreholeIdentifierStruktur) Then Content.BoreholeIdentifierStruktur = New JupiterUtilities2.BBoringProd20.boreholeIdentifierStruktur
        If IsNothing(Content.SampleSiteIdentifierStruktur) Then Content.SampleSiteIdentifierStruktur = New JupiterUtilities2.BBoringProd20.sampleSiteIdentifierStruktur
        SaveToJupiter(Content.SampleStruktur, Content.BoreholeIdentifierStruktur, Content.SampleSiteIdentifierStruktur, Borehole, DataOwner)
    End Sub

    ''' <summary>
    ''' Same as the soil overload, for an air-sample content.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal Content As JupiterUtilities2.BBoringProd20.airSampleContentStruktur, ByVal Borehole As Boolean, ByVal DataOwner As String)
        If IsNothing(Content.SampleStruktur) Then Content.SampleStruktur = New JupiterUtilities2.BBoringProd20.sampleStruktur
        If IsNothing(Content.BoreholeIdentifierStruktur) Then Content.BoreholeIdentifierStruktur = New JupiterUtilities2.BBoringProd20.boreholeIdentifierStruktur
        If IsNothing(Content.SampleSiteIdentifierStruktur) Then Content.SampleSiteIdentifierStruktur = New JupiterUtilities2.BBoringProd20.sampleSiteIdentifierStruktur
        SaveToJupiter(Content.SampleStruktur, Content.BoreholeIdentifierStruktur, Content.SampleSiteIdentifierStruktur, Borehole, DataOwner)
    End Sub

    ''' <summary>
    ''' True when the columns SaveToJupiter writes hold the sample's values (dates to the day, depths
    ''' within 0.005); the first difference is logged.
    ''' </summary>
    Private Function EqualJupiter(ByVal SampleDate As Date, ByVal Laboratory As Long, ByVal ReferenceNo As String, ByVal Top As Double, ByVal Project As String,
                                  ByVal LogFile As LogUtilities.LogFile) As Boolean
        Try
            Dim Difference As String = ""
            ' DateDiff by day counts midnights. For example, 10:00 and 23:00 on one day are equal,
            ' but 23:00 and 01:00 the next day differ.
            If Math.Abs(DateDiff(DateInterval.Day, SampleDate, Me.SampleDate)) >= 1 Then
                Difference = "Different Sample Date"
            ElseIf Laboratory <> LaboratoryId Then
                Difference = "Different Laboratory"
            ElseIf nz(ReferenceNo, "") <> nz(ReportNo, "") Then
                Difference = "Different Report No"
            ElseIf Math.Abs(Top - Depth1) > 0.005 Then
                Difference = "Different Depth"
            ElseIf nz(Project, "") <> JupiterProject(True) AndAlso nz(Project, "") <> JupiterProject(False) Then
                Difference = "Different Project"
            End If
            If Difference = "" Then Return True
            ' Without a LogFile the result is still False, but nothing is recorded.
            If Not IsNothing(LogFile) Then LogFile.AddMessage("Check", "PointNo: " & If(IsNothing(Point), "", Point.PointNo), "SampleNo: " & SampleNo, Difference)
            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' DataOwner is not part of any comparison. Each overload passes its own kind's
    ''' reference-number and top-depth columns.
    ''' </summary>
    Public Function EqualJupiter(ByVal S As GRWChemSample, ByVal DataOwner As String, ByVal LogFile As LogUtilities.LogFile) As Boolean
        Return EqualJupiter(S.SAMPLEDATE, S.LABORATORY, S.LABORATORIYREFNO, S.TOP, S.PROJECT, LogFile)
    End Function

    Public Function EqualJupiter(ByVal S As GRWAirSample, ByVal DataOwner As String, ByVal LogFile As LogUtilities.LogFile) As Boolean
        Return EqualJupiter(S.SAMPLEDATE, S.LABORATORY, S.REFERENCENO, S.SAMPLETOP, S.PROJECT, LogFile)
    End Function

    Public Function EqualJupiter(ByVal S As GRWSoilSample, ByVal DataOwner As String, ByVal LogFile As LogUtilities.LogFile) As Boolean
        Return EqualJupiter(S.SAMPLEDATE, S.LABORATORY, S.REFERENCENO, S.SAMPLETOP, S.PROJECT, LogFile)
    End Function

    Public Function EqualJupiter(ByVal S As POIWaterSample, ByVal DataOwner As String, ByVal LogFile As LogUtilities.LogFile) As Boolean
        Return EqualJupiter(S.SAMPLEDATE, S.LABORATORY, S.REFERENCENO, S.SAMPLETOP, S.PROJECT, LogFile)
    End Function

    Public Function EqualJupiter(ByVal S As POIAirSample, ByVal DataOwner As String, ByVal LogFile As LogUtilities.LogFile) As Boolean
        Return EqualJupiter(S.SAMPLEDATE, S.LABORATORY, S.REFERENCENO, S.SAMPLETOP, S.PROJECT, LogFile)
    End Function

    Public Function EqualJupiter(ByVal S As POISoilSample, ByVal DataOwner As String, ByVal LogFile As LogUtilities.LogFile) As Boolean
        Return EqualJupiter(S.SAMPLEDATE, S.LABORATORY, S.REFERENCENO, S.SAMPLETOP, S.PROJECT, LogFile)
    End Function

#End Region

    Public Shared Function FindBySampleId(ByVal SampleId As Guid) As Predicate(Of AnalysisSample)
        ' Used with List.Find or Exists. Guid.Empty matches every sample that has no key.
        Return Function(AnalysisSample As AnalysisSample) SampleId = AnalysisSample.SampleId
    End Function

    Public Shared Function FindBySSampleId(ByVal sSampleId As Guid) As Predicate(Of AnalysisSample)
        ' With Guid.Empty this matches every sample that was not taken from another sample.
        Return Function(AnalysisSample As AnalysisSample) sSampleId = AnalysisSample.sSampleId
    End Function

    Public Shared Function FindByJupiterGuid(ByVal JupiterGuid As Guid) As Predicate(Of AnalysisSample)
        Return Function(AnalysisSample As AnalysisSample) JupiterGuid = AnalysisSample.JupiterGuid
    End Function

    Public Shared Function FindByMediumAndPlannedId(ByVal MediumId As Integer, ByVal PlannedId As Guid) As Predicate(Of AnalysisSample)
        ' Both the medium and the planned id must match. A PlannedId of Guid.Empty matches
        ' unplanned samples of that medium.
        Return Function(AnalysisSample As AnalysisSample) MediumId = AnalysisSample.MediumId AndAlso PlannedId = AnalysisSample.PlannedId
    End Function

    Public Shared Function FindBySampleNo(ByVal MediumId As Integer, ByVal SampleNo As String) As Predicate(Of AnalysisSample)
        ' Under Option Compare Text the sample number compares without regard to case.
        Return Function(AnalysisSample As AnalysisSample) MediumId = AnalysisSample.MediumId AndAlso SampleNo = AnalysisSample.SampleNo
    End Function

    Public Shared Function FindByReportNo(ByVal MediumId As Integer, ByVal LaboratoryId As Integer, ByVal ReportNo As String, ByVal SampleDate As Date) As Predicate(Of AnalysisSample)
        ' The date must match exactly, including any time of day, while ReportNo ignores case.
        Return Function(AnalysisSample As AnalysisSample) MediumId = AnalysisSample.MediumId AndAlso LaboratoryId = AnalysisSample.LaboratoryId AndAlso
                   ReportNo = AnalysisSample.ReportNo AndAlso SampleDate = AnalysisSample.SampleDate
    End Function

    Public Shared Function FindByReportNo(ByVal MediumId As Integer, ByVal LaboratoryId As Integer, ByVal ReportNo As String, ByVal Depth1 As Single) As Predicate(Of AnalysisSample)
        ' The depth is compared exactly as a Single, so 1.2 and 1.2000001 do not match.
        Return Function(AnalysisSample As AnalysisSample) MediumId = AnalysisSample.MediumId AndAlso LaboratoryId = AnalysisSample.LaboratoryId AndAlso
                   ReportNo = AnalysisSample.ReportNo AndAlso Depth1 = AnalysisSample.Depth1
    End Function

End Class

''' <summary>
''' What a sample's Action asks for. 10 and up wait for approval (see FormJupiterApprove).
''' </summary>
Public Enum ActionId
    ''' <summary>
    ''' Any ActionLimit below 10 makes LoadAggregatedValues skip samples with this Action.
    ''' </summary>
    Add = 10
End Enum
