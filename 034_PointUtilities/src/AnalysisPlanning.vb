' Keeps one planned analysis of a point (intake, planned month, planned groups, outcome) in step
' with a row of the project's point data set, and checks that plan against the samples and water
' levels recorded for the point. Load reads each column into a field with a fallback (-999,
' 1/1/1900, empty Guid, ""), and UpdateRow writes the fields back with the same fallbacks, so
' constructors and update methods end with UpdateRow. Child rows become AnalysisPlanningGroup
' objects, which GroupList, AnalysisGroups and AnalysisParameters read. Option Compare Text makes
' the string comparisons below case-insensitive, and errors are shown in a message box, not
' rethrown.
Option Compare Text
Imports System.Runtime.CompilerServices
Imports DBUtilities.dbMisc
Imports Utilities

Partial Public Class AnalysisPlanning
    Inherits PointObject

    ''' <summary>
    ''' Backing fields are public, so callers can change them directly. Only Load and UpdateRow move
    ''' values between them and DataRow.
    ''' </summary>
    Public _PointId As Guid
    Public _PlannedId As Guid
    Public _IntakeNo As Integer
    Public _Planned As Boolean
    Public _PlannedDate As Date
    Public _PlanningYear As Integer
    Public _PlannedGroups As String
    Public _SampleId As Guid
    Public _SampleDate As Date
    Public _AnalysisDate As Date
    Public _ExceedsLimits As Integer
    Public _ExceedsAmberValues As Integer
    Public _WaterSoundingPlanned As Boolean
    Public _WaterSounding As Boolean
    Public _ErrorText As String
    Public _Remark As String
    Public Project As Project
    Public Point As Point
    ''' <summary>
    ''' Set by UpdateSampleInfo to the earliest sample found in the planned month.
    ''' </summary>
    Public AnalysisSample As AnalysisSample
    ''' <summary>
    ''' Set by UpdateWaterLevelInfo when it looks up the intake matching IntakeNo.
    ''' </summary>
    Public Intake As Intake
    ''' <summary>
    ''' Filled by Load from the child rows of DataRow under the "AnalysisPlanningGroups" relation.
    ''' </summary>
    Public AnalysisPlanningGroups As New List(Of AnalysisPlanningGroup)
    Public Used As Boolean = False

    Property PointId() As Guid
        Get
            Return _PointId
        End Get
        Set(ByVal Value As Guid)
            _PointId = Value
        End Set
    End Property

    Property PlannedId() As Guid
        Get
            Return _PlannedId
        End Get
        Set(ByVal Value As Guid)
            _PlannedId = Value
        End Set
    End Property

    Property IntakeNo() As Integer
        Get
            Return _IntakeNo
        End Get
        Set(ByVal Value As Integer)
            _IntakeNo = Value
        End Set
    End Property

    Public Property Planned() As Boolean
        Get
            Return _Planned
        End Get
        Set(ByVal value As Boolean)
            _Planned = value
        End Set
    End Property

    Public Property PlannedDate() As Date
        Get
            Return _PlannedDate
        End Get
        Set(ByVal value As Date)
            _PlannedDate = value
        End Set
    End Property

    Public Property PlanningYear() As Integer
        Get
            Return _PlanningYear
        End Get
        Set(ByVal value As Integer)
            _PlanningYear = value
        End Set
    End Property

    Public Property PlannedGroups() As String
        Get
            Return _PlannedGroups
        End Get
        Set(ByVal value As String)
            _PlannedGroups = value
        End Set
    End Property

    Public Property SampleId() As Guid
        Get
            Return _SampleId
        End Get
        Set(ByVal value As Guid)
            _SampleId = value
        End Set
    End Property

    Public Property SampleDate() As Date
        Get
            Return _SampleDate
        End Get
        Set(ByVal value As Date)
            _SampleDate = value
        End Set
    End Property

    Public Property AnalysisDate() As Date
        Get
            Return _AnalysisDate
        End Get
        Set(ByVal value As Date)
            _AnalysisDate = value
        End Set
    End Property

    Public Property ExceedsLimits() As Integer
        Get
            Return _ExceedsLimits
        End Get
        Set(ByVal value As Integer)
            _ExceedsLimits = value
        End Set
    End Property

    Public Property ExceedsAmberValues() As Integer
        Get
            Return _ExceedsAmberValues
        End Get
        Set(ByVal value As Integer)
            _ExceedsAmberValues = value
        End Set
    End Property

    Public Property WaterSoundingPlanned() As Boolean
        Get
            Return _WaterSoundingPlanned
        End Get
        Set(ByVal value As Boolean)
            _WaterSoundingPlanned = value
        End Set
    End Property

    Public Property WaterSounding() As Boolean
        Get
            Return _WaterSounding
        End Get
        Set(ByVal value As Boolean)
            _WaterSounding = value
        End Set
    End Property

    Public Property ErrorText() As String
        Get
            Return _ErrorText
        End Get
        Set(ByVal value As String)
            _ErrorText = value
        End Set
    End Property

    Public Property Remark() As String
        Get
            Return _Remark
        End Get
        Set(ByVal value As String)
            _Remark = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps a row that is already in the table. Nothing is added, only the fields are loaded from
    ''' it.
    ''' </summary>
    Public Sub New(ByVal Point As Point, ByVal DataRow As DataRow)
        Try
            Me.Point = Point
            Project = Point.Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Builds a new planning row. Load on the fresh row sets the fields to their fallbacks, then
    ''' the keys are set and written before the row is added, so it joins the table with its PointId
    ''' and a new PlannedId already filled.
    ''' </summary>
    Public Sub New(ByVal Point As Point)
        Try
            Me.Point = Point
            Project = Point.Project
            DataRow = Project.PointDataSet.AnalysisPlanningDataTab.NewRow
            Load(DataRow)
            PointId = Point.PointId
            PlannedId = Guid.NewGuid
            UpdateRow()
            Project.PointDataSet.AnalysisPlanningDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Like the single-argument constructor, but also sets the intake and date. PlanningYear is
    ''' taken from PlannedDate, so a date in a given year always yields that year here.
    ''' </summary>
    Public Sub New(ByVal Point As Point, ByVal IntakeNo As Integer, ByVal PlannedDate As Date)
        Try
            Me.Point = Point
            Project = Point.Project
            DataRow = Project.PointDataSet.AnalysisPlanningDataTab.NewRow
            Load(DataRow)
            PointId = Point.PointId
            PlannedId = Guid.NewGuid
            Me.IntakeNo = IntakeNo
            PlanningYear = PlannedDate.Year
            Me.PlannedDate = PlannedDate
            UpdateRow()
            Project.PointDataSet.AnalysisPlanningDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Overwrites this row's columns with those of another planning (OverwriteIfNull is passed on
    ''' to CopyDataRow) and reloads the fields. With KeepKey the previous PlannedId is put back and
    ''' written, so this row keeps its own identity; PointId stays as copied.
    ''' </summary>
    Public Sub Copy(ByVal AnalysisPlanning As AnalysisPlanning, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            Dim OldPlannedId As Guid = PlannedId
            CopyDataRow(AnalysisPlanning.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            If KeepKey Then
                PlannedId = OldPlannedId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Each column goes through nz, so DBNull turns into a fallback: -999 for integers, 1/1/1900
    ''' for dates, empty Guid, False or "". Later code tests these fallbacks, for example IntakeNo
    ''' &gt; 0.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            PointId = nz(DataRow!PointId, System.Guid.Empty)
            PlannedId = nz(DataRow!PlannedId, System.Guid.Empty)
            IntakeNo = nz(DataRow!IntakeNo, -999)
            Planned = nz(DataRow!Planned, False)
            PlannedDate = nz(DataRow!PlannedDate, #1/1/1900#)
            PlanningYear = nz(DataRow!PlanningYear, -999)
            PlannedGroups = nz(DataRow!PlannedGroups, "")
            SampleId = nz(DataRow!SampleId, System.Guid.Empty)
            SampleDate = nz(DataRow!SampleDate, #1/1/1900#)
            AnalysisDate = nz(DataRow!AnalysisDate, #1/1/1900#)
            ExceedsLimits = nz(DataRow!ExceedsLimits, -999)
            ExceedsAmberValues = nz(DataRow!ExceedsAmberValues, -999)
            WaterSoundingPlanned = nz(DataRow!WaterSoundingPlanned, False)
            WaterSounding = nz(DataRow!WaterSounding, False)
            ErrorText = nz(DataRow!ErrorText, "")
            Remark = nz(DataRow!Remark, "")
            ' Child rows are read only when the point's data set has a groups table.
            If Not IsNothing(Point.PointDataSet.AnalysisPlanningGroupsDataTab) Then
                For Each Row As DataRow In DataRow.GetChildRows("AnalysisPlanningGroups")
                    AnalysisPlanningGroups.Add(New AnalysisPlanningGroup(Me, Row))
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the two key columns and leaves all other columns as they are.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow!PointId = nulv(PointId, System.Guid.Empty)
            DataRow!PlannedId = nulv(PlannedId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of Load that writes every field back through nulv with the same fallbacks. The two
    ''' water sounding flags and Planned are written as they are.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow!PointId = nulv(PointId, System.Guid.Empty)
            DataRow!PlannedId = nulv(PlannedId, System.Guid.Empty)
            DataRow!IntakeNo = nulv(IntakeNo, -999)
            DataRow!Planned = Planned
            DataRow!PlannedDate = nulv(PlannedDate, #1/1/1900#)
            DataRow!PlanningYear = nulv(PlanningYear, -999)
            DataRow!PlannedGroups = nulv(PlannedGroups, "")
            DataRow!SampleId = nulv(SampleId, System.Guid.Empty)
            DataRow!SampleDate = nulv(SampleDate, #1/1/1900#)
            DataRow!AnalysisDate = nulv(AnalysisDate, #1/1/1900#)
            DataRow!ExceedsLimits = nulv(ExceedsLimits, -999)
            DataRow!ExceedsAmberValues = nulv(ExceedsAmberValues, -999)
            DataRow!WaterSoundingPlanned = WaterSoundingPlanned
            DataRow!WaterSounding = WaterSounding
            ' Only the first 255 characters of the error text are stored.
            DataRow!ErrorText = nulv(Mid(ErrorText, 1, 255), "")
            DataRow!Remark = nulv(Remark, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the display text of what is planned, stores it in PlannedGroups and returns it
    ''' trimmed. Returns "" at once when nothing is planned.
    ''' </summary>
    Public Function GroupList() As String
        Try
            Dim PrevMedium As String = ""
            Dim PlannedParameters As String = ""
            Dim PlannedGroupNames As String = ""
            Dim PlannedGroupLabRefs As String = ""

            If Not Planned Then
                Return ""
            End If

            ' Groups are walked by Sequence, so the medium headers come out in that order.
            For Each AnalysisPlanningGroup In AnalysisPlanningGroups.OrderBy(Function(PlanningGroup) PlanningGroup.Sequence)
                If AnalysisPlanningGroup.GroupName <> "" Then
                    If PlannedGroupNames <> "" Then PlannedGroupNames &= ";"
                    PlannedGroupNames &= AnalysisPlanningGroup.GroupName
                End If
                If Not IsNothing(AnalysisPlanningGroup.AnalysisGroup) Then
                    If AnalysisPlanningGroup.AnalysisGroup.LabRef <> "" Then
                        If PlannedGroupLabRefs <> "" Then PlannedGroupLabRefs &= ";"
                        PlannedGroupLabRefs &= AnalysisPlanningGroup.AnalysisGroup.LabRef
                    End If
                End If

                ' A header is added each time the medium changes. For example, groups (Water, pH),
                ' (Water, EC), (Soil, Pb) give " Water: pH;EC Soil: Pb". A first group with an
                ' empty medium gets no header.
                If AnalysisPlanningGroup.Medium <> PrevMedium Then
                    PrevMedium = AnalysisPlanningGroup.Medium
                    PlannedParameters &= " " & PrevMedium & ": "
                End If

                If AnalysisPlanningGroup.Parameter <> "" Then
                    ' A semicolon is added only between parameters, not right after a medium
                    ' header that ends in ": ".
                    If PlannedParameters <> "" AndAlso Right(PlannedParameters, 2) <> ": " Then PlannedParameters &= ";"
                    ' Parameters longer than 50 characters are cut to 50 and marked with " ...".
                    If AnalysisPlanningGroup.Parameter.Length > 50 Then
                        PlannedParameters &= Mid(AnalysisPlanningGroup.Parameter, 1, 50) & " ..."
                    Else
                        PlannedParameters &= AnalysisPlanningGroup.Parameter
                    End If
                End If
            Next

            ' Layout: group names joined by ";", then a new line with the lab references in
            ' brackets, then a new line with " + " and the parameter text.
            If PlannedGroupNames <> "" Then PlannedGroups = PlannedGroupNames
            If PlannedGroupLabRefs <> "" Then PlannedGroups &= vbCrLf & "[" & PlannedGroupLabRefs & "]"
            If PlannedParameters <> "" Then
                If PlannedGroups <> "" Then PlannedGroups &= vbCrLf & " + "
                PlannedGroups &= PlannedParameters
            End If

            ' The stored PlannedGroups keeps its leading space. Only the return value is trimmed.
            Return PlannedGroups.Trim
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Writes the fields into the row, then saves the project's whole point data set. There is no
    ''' Try here, so save errors reach the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Marks the row as deleted in its table. AnalysisPlanningGroups and the other object links are
    ''' left as they are.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the samples taken in the planned month, stores the result in the fields and row, and
    ''' returns it through the ByRef arguments.
    ''' </summary>
    Public Sub UpdateSampleInfo(ByRef SampleDate As Date, ByRef ExceedsLimits As Integer, ByRef ExceedsAmberValues As Integer, ByRef ErrorText As String, ByRef Remark As String, ByRef Action As Integer)
        Dim AnalysisSamples As New List(Of AnalysisSample)
        Dim AnalysisSample As AnalysisSample = Nothing
        Dim PlannedMonth As New Date(PlannedDate.Year, PlannedDate.Month, 1, 1, 0, 0)
        Dim PlannedNextMonth As Date
        Try
            ' The month window starts 4 hours before 01:00 on the 1st. For a planned date in
            ' March, it runs from 21:00 on the last day of February up to, but not including,
            ' 21:00 on the last day of March.
            PlannedMonth = PlannedMonth.AddHours(-4)
            ' December rolls over to 1 January of the next year.
            If PlannedDate.Month < 12 Then PlannedNextMonth = New Date(PlannedDate.Year, PlannedDate.Month + 1, 1, 1, 0, 0) Else PlannedNextMonth = New Date(PlannedDate.Year + 1, 1, 1, 1, 0, 0)
            PlannedNextMonth = PlannedNextMonth.AddHours(-4)

            ' Samples are ordered by date, so index 0 below is the earliest match in the window.
            For Each AnalysisSample In Point.AnalysisSamples.OrderBy(Function(Sample) Sample.SampleDate)
                ' With a positive IntakeNo, only samples of that intake count. Otherwise (0 or
                ' -999) only samples whose IntakeNo is negative count.
                If IntakeNo > 0 Then
                    If AnalysisSample.IntakeNo = IntakeNo AndAlso AnalysisSample.SampleDate >= PlannedMonth AndAlso AnalysisSample.SampleDate < PlannedNextMonth Then AnalysisSamples.Add(AnalysisSample)
                Else
                    If AnalysisSample.SampleDate >= PlannedMonth AndAlso AnalysisSample.SampleDate < PlannedNextMonth AndAlso AnalysisSample.IntakeNo < 0 Then AnalysisSamples.Add(AnalysisSample)
                End If
            Next

            ' The earliest match becomes Me.AnalysisSample. A new combined sample takes its
            ' SampleId and this planning's current dates, and collects the values of every match,
            ' so later checks see all values from the month.
            For j = 0 To AnalysisSamples.Count - 1
                If j = 0 Then
                    Me.AnalysisSample = AnalysisSamples(0)
                    AnalysisSample = New AnalysisSample
                    AnalysisSample.SampleId = Me.AnalysisSample.SampleId
                    AnalysisSample.SampleDate = Me.SampleDate
                    AnalysisSample.AnalysisDate = AnalysisDate
                End If
                For Each AnalysisValue In AnalysisSamples(j).AnalysisValues
                    AnalysisSample.AnalysisValues.Add(AnalysisValue)
                Next
            Next

            ' No sample was matched. The fields get the fallback values, but the ByRef exceed
            ' counts get 0 instead of -999.
            If IsNothing(Me.AnalysisSample) Then
                Me.AnalysisSample = Nothing
                SampleId = System.Guid.Empty
                Me.SampleDate = #1/1/1900#
                AnalysisDate = #1/1/1900#
                Me.ExceedsLimits = -999
                Me.ExceedsAmberValues = -999
                SampleDate = #1/1/1900#
                ExceedsLimits = 0
                ExceedsAmberValues = 0
                ' "Sample Missing" is set only for a plan that has groups and whose window has
                ' already ended.
                If Planned AndAlso AnalysisPlanningGroups.Count > 0 AndAlso PlannedNextMonth < Now Then
                    Me.ErrorText = "Sample Missing"
                Else
                    Me.ErrorText = ""
                End If
                Remark = ""
                ' -999 in Action means no sample was found.
                Action = -999
            Else
                Me.ErrorText = ""
                Me.AnalysisSample.AnalysisPlanning = Me
                SampleId = Me.AnalysisSample.SampleId
                Me.SampleDate = Me.AnalysisSample.SampleDate
                AnalysisDate = Me.AnalysisSample.AnalysisDate
                ' Exceed counts and the group and parameter checks run on the combined sample. The
                ' amber and check calls get ErrorText and may add to it. Action comes from the
                ' earliest sample.
                Me.ExceedsLimits = AnalysisSample.ExeedLimits()
                Me.ExceedsAmberValues = AnalysisSample.ExeedAmberValues(Me.ErrorText)
                AnalysisSample.CheckGroups(AnalysisGroups(), Me.ErrorText)
                AnalysisSample.CheckParameters(AnalysisParameters(), Me.ErrorText)
                SampleDate = Me.SampleDate
                ExceedsLimits = Me.ExceedsLimits
                ExceedsAmberValues = Me.ExceedsAmberValues
                Action = Me.AnalysisSample.Action
            End If
            ErrorText = Me.ErrorText
            ' Remark is not changed here. The caller simply receives the stored remark.
            Remark = Me.Remark
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets WaterSounding to whether the intake has a water level near the planned month. When a
    ''' planned sounding is missing, it adds a note to ErrorText. UpdateSampleInfo rewrites
    ''' ErrorText, so this note is kept only if this method runs after it.
    ''' </summary>
    Public Sub UpdateWaterLevelInfo(ByRef WaterSounding As Boolean, ByRef ErrorText As String)
        Try
            ' Reset first, so it stays False when there is no intake number or no matching intake.
            Me.WaterSounding = False
            ' Unlike UpdateSampleInfo, intake 0 is looked up here too. Only negative numbers such
            ' as -999 are skipped.
            If IntakeNo > -1 Then
                Intake = Point.Intakes.Find(PointUtilities.Intake.FindByIntakeNo(IntakeNo))
                If Not IsNothing(Intake) Then
                    Dim PrevStart = New Date(PlannedDate.Year, PlannedDate.Month, 1, 1, 0, 0)
                    ' The end is taken before the start is moved back. For March, the interval
                    ' given to FindByDateInterval runs from 21:00 on the last day of February to
                    ' 01:00 on 1 April.
                    Dim PrevEnd As Date = DateAdd(DateInterval.Month, 1, PrevStart)
                    PrevStart = PrevStart.AddHours(-4)
                    Me.WaterSounding = Intake.WaterLevels.Exists(PointUtilities.WaterLevel.FindByDateInterval(PrevStart, PrevEnd))
                    ' This compares against PlannedDate itself, not the end of the month window.
                    If WaterSoundingPlanned AndAlso Not Me.WaterSounding AndAlso PlannedDate < Now Then
                        If Me.ErrorText = "" Then
                            Me.ErrorText = "Missing: Water Level"
                        ElseIf InStr(Me.ErrorText, "Water Level", CompareMethod.Text) = 0 Then
                            Me.ErrorText &= ", Water Level"
                        End If
                    End If
                End If
            End If
            ErrorText = Me.ErrorText
            WaterSounding = Me.WaterSounding
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the AnalysisGroup of each planning group that has one, for CheckGroups in
    ''' UpdateSampleInfo. Returns Nothing if building the list fails.
    ''' </summary>
    Public Function AnalysisGroups() As List(Of AnalysisGroup)
        Try
            AnalysisGroups = New List(Of AnalysisGroup)
            For Each AnalysisPlanningGroup In AnalysisPlanningGroups
                If Not IsNothing(AnalysisPlanningGroup.AnalysisGroup) Then
                    AnalysisGroups.Add(AnalysisPlanningGroup.AnalysisGroup)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
            AnalysisGroups = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Collects the AnalysisParameter of each planning group that has one, for CheckParameters.
    ''' Returns Nothing if building the list fails.
    ''' </summary>
    Public Function AnalysisParameters() As List(Of AnalysisParameter)
        Try
            AnalysisParameters = New List(Of AnalysisParameter)
            For Each AnalysisPlanningGroup In AnalysisPlanningGroups
                If Not IsNothing(AnalysisPlanningGroup.AnalysisParameter) Then
                    AnalysisParameters.Add(AnalysisPlanningGroup.AnalysisParameter)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
            AnalysisParameters = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Predicate for List.Find or Exists that matches on the planning key.
    ''' </summary>
    Public Shared Function FindByPlannedId(ByVal PlannedId As Guid) As Predicate(Of AnalysisPlanning)
        Return Function(AnalysisPlanning2 As AnalysisPlanning) PlannedId = AnalysisPlanning2.PlannedId
    End Function

    ''' <summary>
    ''' DateDiff in days counts calendar-day boundaries, so "&lt; 1" means the same calendar date at
    ''' any time of day. Both parts are always evaluated because And is used.
    ''' </summary>
    Public Shared Function FindByIntakeNoAndDate(ByVal IntakeNo As Integer, ByVal PlannedDate As Date) As Predicate(Of AnalysisPlanning)
        Return Function(AnalysisPlanning2 As AnalysisPlanning) IntakeNo = AnalysisPlanning2.IntakeNo And Math.Abs(DateAndTime.DateDiff(DateInterval.Day, PlannedDate, AnalysisPlanning2.PlannedDate)) < 1
    End Function

    ''' <summary>
    ''' Same as FindByIntakeNoAndDate, but also requires the point to match, for lists that mix
    ''' points.
    ''' </summary>
    Public Shared Function FindByPointIdAndIntakeNoAndDate(ByVal PointId As Guid, ByVal IntakeNo As Integer, ByVal PlannedDate As Date) As Predicate(Of AnalysisPlanning)
        Return Function(AnalysisPlanning2 As AnalysisPlanning) PointId = AnalysisPlanning2.PointId And IntakeNo = AnalysisPlanning2.IntakeNo And Math.Abs(DateAndTime.DateDiff(DateInterval.Day, PlannedDate, AnalysisPlanning2.PlannedDate)) < 1
    End Function
End Class
