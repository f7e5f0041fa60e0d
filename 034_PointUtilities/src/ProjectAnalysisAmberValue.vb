' Represents one project-level range of analysis values, with a medium, parameter, minimum,
' maximum and unit, stored as a row in the project's amber-values table. The constructors either
' wrap an existing row or create, key and add a new one. Load and UpdateRow move values between
' the row and the properties. Save writes the properties back and saves the project data set, and
' Delete marks the row for deletion. A shared predicate factory finds entries by medium and
' parameter.
Imports System.Windows.Forms

Public Class ProjectAnalysisAmberValue
    Inherits PointObject
    Public _ProjectId As System.Guid
    Public _ValueId As System.Guid
    Public _MediumId As Integer
    Public _ParameterId As Long
    Public _ValueMin As Double
    Public _ValueMax As Double
    Public _UnitId As Integer
    Public _Description As String
    Public _Active As Boolean

    Public Project As Project
    Public Property ProjectId() As System.Guid
        Set(ByVal value As System.Guid)
            _ProjectId = value
        End Set
        Get
            Return _ProjectId
        End Get
    End Property

    Public Property ValueId() As System.Guid
        Set(ByVal value As System.Guid)
            _ValueId = value
        End Set
        Get
            Return _ValueId
        End Get
    End Property

    Public Property MediumId() As Integer
        Set(ByVal value As Integer)
            _MediumId = value
        End Set
        Get
            Return _MediumId
        End Get
    End Property

    Public Property ParameterId() As Long
        Set(ByVal value As Long)
            _ParameterId = value
        End Set
        Get
            Return _ParameterId
        End Get
    End Property

    Public Property ValueMin() As Double
        Set(ByVal value As Double)
            _ValueMin = value
        End Set
        Get
            Return _ValueMin
        End Get
    End Property

    Public Property ValueMax() As Double
        Set(ByVal value As Double)
            _ValueMax = value
        End Set
        Get
            Return _ValueMax
        End Get
    End Property

    Public Property UnitId() As Integer
        Set(ByVal value As Integer)
            _UnitId = value
        End Set
        Get
            Return _UnitId
        End Get
    End Property

    Public Property Description() As String
        Set(ByVal value As String)
            _Description = value
        End Set
        Get
            Return _Description
        End Get
    End Property

    Public Property Active() As Boolean
        Set(ByVal value As Boolean)
            _Active = value
        End Set
        Get
            Return _Active
        End Get
    End Property
    Public Sub New(Project As Project, DataRow As DataRow)
        Try
            Me.Project = Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Builds a new row: Load takes defaults from the fresh row, then ProjectId and a new ValueId
    ''' are set. UpdateRow fills the row before it is added to the table.
    ''' </summary>
    Public Sub New(Project As Project)
        Try
            Me.Project = Project
            DataRow = Project.PointDataSet.ProjectAnalysisAmberValuesDataTab.NewRow
            Load(DataRow)
            ProjectId = Project.ProjectId
            ValueId = System.Guid.NewGuid()
            UpdateRow()
            Project.PointDataSet.ProjectAnalysisAmberValuesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Only ValueId is saved and restored. ProjectId takes whatever value the copy left in the row,
    ''' and UpdateRowKeys then writes both keys back.
    ''' </summary>
    Public Sub Copy(ProjectAnalysisAmberValue As ProjectAnalysisAmberValue, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            Dim ValueId As Guid = Me.ValueId
            DBUtilities.dbMisc.CopyDataRow(ProjectAnalysisAmberValue.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            If KeepKey = True Then
                Me.ValueId = ValueId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Public here, so callers can reload the properties from any row. Missing values fall back to
    ''' -999, an empty string, False or Guid.Empty.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            ProjectId = Utilities.Strings.nz(DataRow("ProjectId"), Guid.Empty)
            ValueId = Utilities.Strings.nz(DataRow("ValueId"), System.Guid.Empty)
            MediumId = Utilities.Strings.nz(DataRow("MediumId"), -999)
            ParameterId = Utilities.Strings.nz(DataRow("ParameterId"), -999)
            ValueMin = Utilities.Strings.nz(DataRow("ValueMin"), -999)
            ValueMax = Utilities.Strings.nz(DataRow("ValueMax"), -999)
            UnitId = Utilities.Strings.nz(DataRow("UnitId"), -999)
            Description = Utilities.Strings.nz(DataRow("Description"), "")
            Active = Utilities.Strings.nz(DataRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Public Sub UpdateRowKeys()
        Try
            DataRow("ProjectId") = Utilities.Strings.nulv(ProjectId, Guid.Empty)
            DataRow("ValueId") = Utilities.Strings.nulv(ValueId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Public Sub UpdateRow()
        Try
            DataRow("ProjectId") = Utilities.Strings.nulv(ProjectId, Guid.Empty)
            DataRow("ValueId") = Utilities.Strings.nulv(ValueId, Guid.Empty)
            DataRow("MediumId") = Utilities.Strings.nulv(MediumId, -999)
            DataRow("ParameterId") = Utilities.Strings.nulv(ParameterId, -999)
            DataRow("ValueMin") = Utilities.Strings.nulv(ValueMin, -999)
            DataRow("ValueMax") = Utilities.Strings.nulv(ValueMax, -999)
            DataRow("UnitId") = Utilities.Strings.nulv(UnitId, -999)
            DataRow("Description") = Utilities.Strings.nulv(Description, "")
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Has no error handler, so exceptions from UpdateRow's row writes or from the data set save
    ''' reach the caller. The whole project data set is saved, not just this row.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' DataRow.Delete marks a row that is already in the table as deleted until changes are saved.
    ''' A row that was only added and never accepted is removed at once.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


#Region "FindById"
    ''' <summary>
    ''' Returns a predicate for use with methods such as List.Find. The And operator evaluates both
    ''' comparisons, and the Integer ParameterId argument is compared against the Long property.
    ''' </summary>
    Public Shared Function FindByParameterId(MediumId As Integer, ParameterId As Integer) As Predicate(Of ProjectAnalysisAmberValue)

        Return Function(ProjectAnalysisAmberValue2 As ProjectAnalysisAmberValue) ProjectAnalysisAmberValue2.MediumId = MediumId And ProjectAnalysisAmberValue2.ParameterId = ParameterId

    End Function




#End Region
End Class
