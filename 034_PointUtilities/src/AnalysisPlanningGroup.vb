' Wraps one row of the project's AnalysisPlanningGroupsDataTab for a parent AnalysisPlanning,
' mirroring its columns in public fields exposed through properties. Load copies row values into
' the fields and then resolves the medium, group and parameter objects from the project list.
' UpdateRow writes the fields back into the same row, and Save and Delete act on that row. Each
' routine catches its own exceptions and shows them in a message box rather than rethrowing.
Imports DBUtilities

Public Class AnalysisPlanningGroup
    Inherits PointObject


    ''' <summary>
    ''' Backing fields are public, so code can bypass the properties; UpdateRow writes back whatever
    ''' they hold at the time.
    ''' </summary>
    Public _PlannedId As Guid
    Public _PlannedGroupId As Guid
    Public _Sequence As Integer
    Public _GroupId As Guid
    Public _GroupName As String
    Public _ParameterId As Integer
    Public _Parameter As String
    Public _MediumId As Integer
    Public _StatusId As Integer
    Public _Remark As String

    Public Project As Project
    Public AnalysisPlanning As AnalysisPlanning
    Public AnalysisMedium As AnalysisMedium
    Public AnalysisGroup As AnalysisGroup
    Public AnalysisParameter As AnalysisParameter

    ''' <summary>
    ''' Stays empty unless Load finds a matching AnalysisMedium; a later failed lookup keeps the
    ''' previous text.
    ''' </summary>
    Public Medium As String = ""

#Region "Properties"

    Public Property PlannedId() As Guid
        Get
            Return _PlannedId
        End Get
        Set(ByVal Value As Guid)
            _PlannedId = Value
        End Set
    End Property

    Public Property PlannedGroupId() As Guid
        Get
            Return _PlannedGroupId
        End Get
        Set(ByVal Value As Guid)
            _PlannedGroupId = Value
        End Set
    End Property

    Public Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal Value As Integer)
            _Sequence = Value
        End Set
    End Property

    Public Property GroupId() As Guid
        Get
            Return _GroupId
        End Get
        Set(ByVal Value As Guid)
            _GroupId = Value
        End Set
    End Property

    Public Property GroupName() As String
        Get
            Return _GroupName
        End Get
        Set(ByVal Value As String)
            _GroupName = Value
        End Set
    End Property

    Public Property ParameterId() As Integer
        Get
            Return _ParameterId
        End Get
        Set(ByVal Value As Integer)
            _ParameterId = Value
        End Set
    End Property

    Public Property Parameter() As String
        Get
            Return _Parameter
        End Get
        Set(ByVal Value As String)
            _Parameter = Value
        End Set
    End Property

    Public Property MediumId() As Integer
        Get
            Return _MediumId
        End Get
        Set(ByVal Value As Integer)
            _MediumId = Value
        End Set
    End Property

    Public Property StatusId() As Integer
        Get
            Return _StatusId
        End Get
        Set(ByVal Value As Integer)
            _StatusId = Value
        End Set
    End Property

    Public Property Remark() As String
        Get
            Return _Remark
        End Get
        Set(ByVal Value As String)
            _Remark = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Wraps an existing row, taking Project from the planning so the lookups in Load can reach the
    ''' project list.
    ''' </summary>
    Sub New(ByVal AnalysisPlanning As AnalysisPlanning, ByVal DataRow As DataRow)

        MyBase.New()

        Try

            Me.AnalysisPlanning = AnalysisPlanning
            Me.Project = AnalysisPlanning.Project
            Me.DataRow = DataRow

            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates and registers a new row under the given planning with a fresh PlannedGroupId.
    ''' </summary>
    Sub New(ByVal AnalysisPlanning As AnalysisPlanning)

        MyBase.New()

        Try

            Me.AnalysisPlanning = AnalysisPlanning
            Me.Project = AnalysisPlanning.Project

            DataRow = Me.Project.PointDataSet.AnalysisPlanningGroupsDataTab.NewRow

            ' Load runs before the keys are assigned, because Load would otherwise overwrite them
            ' with the new row's values.
            Load(DataRow)

            PlannedId = Me.AnalysisPlanning.PlannedId
            PlannedGroupId = System.Guid.NewGuid()

            ' Fields are written into the row before it is added to the table, so it enters the
            ' table already keyed.
            UpdateRow()

            Me.Project.PointDataSet.AnalysisPlanningGroupsDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites this row with the source row's columns (OverwriteIfNull is passed to CopyDataRow)
    ''' and reloads the fields.
    ''' </summary>
    Sub Copy(ByVal AnalysisPlanningGroup As AnalysisPlanningGroup, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)

        Try

            ' The current key is captured before the copy replaces it, so KeepKey can restore it.
            Dim CopyKey As Guid = PlannedGroupId

            dbMisc.CopyDataRow(AnalysisPlanningGroup.DataRow, DataRow, OverwriteIfNull)

            Load(DataRow)

            If KeepKey Then
                PlannedGroupId = CopyKey
                ' Only PlannedGroupId is restored; PlannedId written here is the value just copied
                ' from the source.
                UpdateRowKeys()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub Load(ByVal DataRow As DataRow)

        Try

            ' Each column is read through nz paired with a default: Guid.Empty for keys, -999 for
            ' integer ids and Sequence, an empty string for text.
            PlannedId = Utilities.Strings.nz(DataRow("PlannedId"), Guid.Empty)
            PlannedGroupId = Utilities.Strings.nz(DataRow("PlannedGroupId"), Guid.Empty)
            Sequence = Utilities.Strings.nz(DataRow("Sequence"), -999)
            GroupId = Utilities.Strings.nz(DataRow("GroupId"), Guid.Empty)
            GroupName = Utilities.Strings.nz(DataRow("GroupName"), "")
            ParameterId = Utilities.Strings.nz(DataRow("ParameterId"), -999)
            Parameter = Utilities.Strings.nz(DataRow("Parameter"), "")
            MediumId = Utilities.Strings.nz(DataRow("MediumId"), -999)
            StatusId = Utilities.Strings.nz(DataRow("StatusId"), -999)
            Remark = Utilities.Strings.nz(DataRow("Remark"), "")

            ' Lookups run only when the project has a ProjectList; otherwise the related object
            ' fields keep their earlier values.
            If Not IsNothing(Project.ProjectList) Then AnalysisMedium = Project.ProjectList.AnalysisMedia.Find(AnalysisMedium.FindByMediumId(MediumId))

            If Not IsNothing(Project.ProjectList) Then AnalysisGroup = Project.ProjectList.AnalysisGroups.Find(AnalysisGroup.FindByGroupId(GroupId))

            If Not IsNothing(Project.ProjectList) Then AnalysisParameter = Project.ProjectList.AnalysisParameters.Find(AnalysisParameter.FindByParameterId(ParameterId))

            If Not IsNothing(AnalysisMedium) Then
                Medium = AnalysisMedium.Medium
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub UpdateRowKeys()

        Try

            DataRow("PlannedId") = Utilities.Strings.nulv(PlannedId, Guid.Empty)
            DataRow("PlannedGroupId") = Utilities.Strings.nulv(PlannedGroupId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Writes back every column Load reads except GroupName and Parameter, which are only read.
    ''' </summary>
    Sub UpdateRow()

        Try

            DataRow("PlannedId") = Utilities.Strings.nulv(PlannedId, Guid.Empty)
            DataRow("PlannedGroupId") = Utilities.Strings.nulv(PlannedGroupId, Guid.Empty)
            DataRow("Sequence") = Utilities.Strings.nulv(Sequence, -999)
            DataRow("GroupId") = Utilities.Strings.nulv(GroupId, Guid.Empty)
            DataRow("ParameterId") = Utilities.Strings.nulv(ParameterId, -999)
            DataRow("MediumId") = Utilities.Strings.nulv(MediumId, -999)
            DataRow("StatusId") = Utilities.Strings.nulv(StatusId, -999)
            DataRow("Remark") = Utilities.Strings.nulv(Remark, "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' The fields must be pushed into the row first, or edits made through the properties would not
    ''' reach the saved data set.
    ''' </summary>
    Sub Save()

        UpdateRow()

        Project.PointDataSet.Save()

    End Sub

    Sub Delete()

        Try

            ' A DataRow that was added but never accepted is removed from its table by Delete,
            ' while any other row is only marked Deleted until changes are accepted.
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns a predicate for List.Find and similar calls, matching on GroupId only.
    ''' </summary>
    Shared Function FindByGroupId(ByVal GroupId As Guid) As Predicate(Of AnalysisPlanningGroup)
        Return Function(AnalysisPlanningGroup2 As AnalysisPlanningGroup) AnalysisPlanningGroup2.GroupId = GroupId
    End Function

    ''' <summary>
    ''' Matches on ParameterId only, so several planning groups can satisfy it.
    ''' </summary>
    Shared Function FindByParameterId(ByVal ParameterId As Integer) As Predicate(Of AnalysisPlanningGroup)
        Return Function(AnalysisPlanningGroup2 As AnalysisPlanningGroup) AnalysisPlanningGroup2.ParameterId = ParameterId
    End Function

End Class
