' Keeps one project condition in sync with a row of the project's ProjectConditionsDataTab. Load
' copies the row's columns into the fields, and UpdateRow writes the fields back to the row. Save
' calls UpdateRow and then saves the whole data set. Property setters change only the fields, so
' edits reach the row only through UpdateRow, Save or SetDataSource. Option Compare Text makes the
' string comparisons in this file case-insensitive.
Option Compare Text

Imports Utilities
Imports DBUtilities
Imports JupiterUtilities3
Imports System.Guid

''' <summary>
''' Class carrying condition of a project
''' </summary>
Partial Public Class ProjectCondition
    Inherits PointObject

    ''' <summary>
    ''' Id of project containing this condition
    ''' </summary>
    Public _ProjectId As Guid
    ''' <summary>
    ''' Unique ID of condition
    ''' </summary>
    Public _ConditionId As Guid
    ''' <summary>Type of condition</summary>
    Public _Type As String
    ''' <summary>Sorting sequence of condition</summary>
    Public _Sequence As Integer
    ''' <summary>String containing condition to be applied</summary>
    Public _Condition As String
    ''' <summary>Remark describing condition</summary>
    Public _Remark As String
    ''' <summary>True if condition is active, false if not</summary>
    Public _Active As Boolean
    ''' <summary>Data source ID associated with condition</summary>
    Public _DataSourceId As Guid
    
    ''' <summary>The project which holds this condition</summary>
    Public Project As Project
    
    ''' <summary>
    ''' Id of project containing this condition
    ''' </summary>
    Public Property ProjectId() As Guid
        Get
            Return _ProjectId
        End Get
        Set(ByVal value As Guid)
            _ProjectId = value
        End Set
    End Property
    ''' <summary>
    ''' Unique ID of condition
    ''' </summary>
    Public Property ConditionId() As Guid
        Get
            Return _ConditionId
        End Get
        Set(ByVal value As Guid)
            _ConditionId = value
        End Set
    End Property
    ''' <summary>Type of condition</summary>
    Public Property Type() As String
        Get
            Return _Type
        End Get
        Set(ByVal value As String)
            _Type = value
        End Set
    End Property
    ''' <summary>Sorting sequence of condition</summary>
    Public Property Sequence() As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal value As Integer)
            _Sequence = value
        End Set
    End Property
    ''' <summary>String containing condition to be applied</summary>
    Public Property Condition() As String
        Get
            Return _Condition
        End Get
        Set(ByVal value As String)
            _Condition = value
        End Set
    End Property
    ''' <summary>Remark describing condition</summary>
    Public Property Remark() As String
        Get
            Return _Remark
        End Get
        Set(ByVal value As String)
            _Remark = value
        End Set
    End Property
    ''' <summary>True if condition is active, false if not</summary>
    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property
    ''' <summary>Data source ID associated with condition</summary>
    Public Property DataSourceId() As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal value As Guid)
            _DataSourceId = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps an existing row and reads its values into the fields. Any exception is shown in a
    ''' message box and not rethrown, so the caller still receives the object.
    ''' </summary>
    Public Sub New(ByVal Project As Project, ByVal DataRow As DataRow)
        Try
            Me.Project = Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new condition row and attaches it to the project's table. Load runs first so every
    ''' field takes whatever the blank row yields. The keys are then set, the row is filled, and
    ''' only after that is it added to the table.
    ''' </summary>
    Public Sub New(ByVal Project As Project)
        Try
            Me.Project = Project
            DataRow = Me.Project.PointDataSet.ProjectConditionsDataTab.NewRow
            Load(DataRow)
            ProjectId = Me.Project.ProjectId
            ' A fresh Guid gives each new condition its own key, even when several are created for
            ' the same project.
            ConditionId = NewGuid()
            ' Fills the row before Rows.Add, so the row enters the table already carrying its
            ' keys.
            UpdateRow()
            Me.Project.PointDataSet.ProjectConditionsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the other condition's row into this one through dbMisc.CopyDataRow. OverwriteIfNull
    ''' is passed straight through to that call.
    ''' </summary>
    Public Sub Copy(ByVal ProjectCondition As ProjectCondition, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            dbMisc.CopyDataRow(ProjectCondition.DataRow, DataRow, OverwriteIfNull)
            ' The row has just changed underneath the fields, so they are reloaded to match it.
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets both the field and the row column, so the change is in the row without a call to
    ''' UpdateRow.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each assignment overwrites its field from the column of the same name. If one of them
    ''' throws, the fields after it keep their earlier values.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim Tables As String = ""
        Try
            ProjectId = nz(DataRow("ProjectId"), Guid.Empty)
            ConditionId = nz(DataRow("ConditionId"), Guid.Empty)
            Type = nz(DataRow("Type"), "")
            Sequence = nz(DataRow("Sequence"), -999)
            Condition = nz(DataRow("Condition"), "")
            Remark = nz(DataRow("Remark"), "")
            Active = nz(DataRow("Active"), False)
            DataSourceId = nz(DataRow("DataSourceId"), Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRowKeys()
        Try
            ' Update unique row keys to allow move of ProjectCondition to another project
            DataRow("ProjectId") = nulv(ProjectId, Guid.Empty)
            DataRow("ConditionId") = nulv(ConditionId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every field into its column, the inverse of Load. Call it before saving, or the edits
    ''' made through the properties are not in the row.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("ProjectId") = nulv(ProjectId, Guid.Empty)
            DataRow("ConditionId") = nulv(ConditionId, Guid.Empty)
            DataRow("Type") = nulv(Type, "")
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("Condition") = nulv(Condition, "")
            DataRow("Remark") = nulv(Remark, "")
            DataRow("Active") = Active
            DataRow("DataSourceId") = nulv(DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' This method has no Try block, so an exception thrown while saving the data set reaches the
    ''' caller. Exceptions inside UpdateRow are still caught there.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Only marks the row deleted in the data set. The removal is stored once the data set is
    ''' saved, for example through Save on any condition of the project.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a predicate that captures ConditionId, for use with list searches such as List.Find.
    ''' </summary>
    Public Shared Function FindByConditionId(ByVal ConditionId As Guid) As Predicate(Of ProjectCondition)
        Return Function(ProjectCondition2 As ProjectCondition)
                   Return (ConditionId = ProjectCondition2.ConditionId)
               End Function
    End Function
    ''' <summary>
    ''' The comparison is case-insensitive because of Option Compare Text. For example, a search for
    ''' "a &gt; 1" also matches a condition stored as "A &gt; 1".
    ''' </summary>
    Public Shared Function FindByCondition(ByVal Condition As String) As Predicate(Of ProjectCondition)
        Return Function(ProjectCondition2 As ProjectCondition)
                   Return (Condition = ProjectCondition2.Condition)
               End Function
    End Function
End Class
