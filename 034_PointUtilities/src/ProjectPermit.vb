' Keeps one permit of a project as typed fields mirrored onto a row of the project's
' ProjectPermitsDataTab, and moves the same values to and from a Jupiter CatchPerm record. Load
' copies row to fields and UpdateRow copies fields back, so property changes reach the row only
' after UpdateRow, UpdateRowKeys or SetDataSource runs. Every method catches its own exceptions
' and shows them in a message box instead of throwing. Option Compare Text makes the string
' comparison in EqualJupiter ignore case.
Option Compare Text

Imports Utilities
Imports DBUtilities
Imports JupiterUtilities3

Public Class ProjectPermit
  Inherits PointObject

  Public _ProjectId As Guid
  Public _PermitId As Guid
  Public _StartDate As Date
  Public _EndDate As Date
  Public _Description As String
  Public _VolumePerHour As Double
  Public _VolumePerYear As Double
  Public _Remark As String
  Public _Active As Boolean
  Public _JupiterId As Long
  Public _JupiterGuid As Guid
  Public _DataSourceId As Guid
  ''' <summary>
  ''' Owning project; its PointDataSet holds the table that new rows are added to.
  ''' </summary>
  Public Project As Project
  Public Property ProjectId() As Guid
    Get
      Return _ProjectId
    End Get
    Set(ByVal Value As Guid)
      _ProjectId = Value
    End Set
  End Property
  Public Property PermitId() As Guid
    Get
      Return _PermitId
    End Get
    Set(ByVal Value As Guid)
      _PermitId = Value
    End Set
  End Property
  Public Property StartDate() As Date
    Get
      Return _StartDate
    End Get
    Set(ByVal Value As Date)
      _StartDate = Value
    End Set
  End Property
  Public Property EndDate() As Date
    Get
      Return _EndDate
    End Get
    Set(ByVal Value As Date)
      _EndDate = Value
    End Set
  End Property
  Public Property Description() As String
    Get
      Return _Description
    End Get
    Set(ByVal Value As String)
      _Description = Value
    End Set
  End Property
  Public Property VolumePerHour() As Double
    Get
      Return _VolumePerHour
    End Get
    Set(ByVal Value As Double)
      _VolumePerHour = Value
    End Set
  End Property
  Public Property VolumePerYear() As Double
    Get
      Return _VolumePerYear
    End Get
    Set(ByVal Value As Double)
      _VolumePerYear = Value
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
  Public Property Active() As Boolean
    Get
      Return _Active
    End Get
    Set(ByVal Value As Boolean)
      _Active = Value
    End Set
  End Property
  Public Property JupiterId() As Long
    Get
      Return _JupiterId
    End Get
    Set(ByVal Value As Long)
      _JupiterId = Value
    End Set
  End Property
  Public Property JupiterGuid() As Guid
    Get
      Return _JupiterGuid
    End Get
    Set(ByVal Value As Guid)
      _JupiterGuid = Value
    End Set
  End Property
  Public Property DataSourceId() As Guid
    Get
      Return _DataSourceId
    End Get
    Set(ByVal Value As Guid)
      _DataSourceId = Value
    End Set
  End Property
  ' This constructor links to an existing permit
  Public Sub New(ByVal Project As Project, ByVal DataRow As DataRow)
    Try
      Me.Project = Project
      ' DataRow is inherited from PointObject; every later Load or UpdateRow works on this row.
      Me.DataRow = DataRow
      Load(DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ' This constructor creates a new permit
  Public Sub New(ByVal Project As Project, Optional ByVal PermitId As Guid = Nothing)
    Try
      Me.Project = Project
      ' Load runs on the fresh row first so every field starts from the same defaults Load uses;
      ' the keys are set next, UpdateRow writes all fields back, and only then is the row added to
      ' the table.
      DataRow = Me.Project.PointDataSet.ProjectPermitsDataTab.NewRow
      Load(DataRow)
      ProjectId = Me.Project.ProjectId
      ' Guid.NewGuid is evaluated on every call, whether or not its result ends up in PermitId.
      Me.PermitId = Nz(PermitId, Guid.NewGuid, Guid.Empty)
      UpdateRow()
      Me.Project.PointDataSet.ProjectPermitsDataTab.Rows.Add(DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Writes only the four key columns, so other edited fields stay out of the row until UpdateRow
  ''' is called.
  ''' </summary>
  Public Sub UpdateRowKeys()
    Try
      ' Update nullable keys
      DataRow("ProjectId") = Nulv(ProjectId, Guid.Empty)
      DataRow("PermitId") = Nulv(PermitId, Guid.Empty)
      ' -999 is the same value Load pairs with JupiterId, so a missing Jupiter link survives a
      ' load and save round trip.
      DataRow("JupiterId") = Nulv(JupiterId, -999)
      DataRow("JupiterGuid") = Nulv(JupiterGuid, Guid.Empty)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  Public Sub Copy(ByVal ProjectPermit As ProjectPermit, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
    ' These locals shadow the properties of the same names, which is why the restore below must
    ' use Me.
    Dim ProjectId As Guid
    Dim PermitId As Guid

    Try
      ' Copy
      ProjectId = Me.ProjectId
      PermitId = Me.PermitId
      dbMisc.CopyDataRow(ProjectPermit.DataRow, DataRow, OverwriteIfNull)
      ' Reloads the fields so they match the row the copy just changed.
      Load(DataRow)
      ' Restore the keys
      If KeepKey Then
        Me.ProjectId = ProjectId
        Me.PermitId = PermitId
        UpdateRowKeys()
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  Public Sub SetDataSource(ByVal DataSourceId As Guid)
    Try
      Me.DataSourceId = DataSourceId
      ' Sets both the field and the column, so no UpdateRow call is needed afterwards.
      DataRow("DataSourceId") = DataSourceId
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  Private Sub Load(ByVal DataRow As DataRow)
    Dim Caption As String = ""

    Try
      ' Load the data
      ProjectId = Nz(DataRow("ProjectId"), Guid.Empty)
      PermitId = Nz(DataRow("PermitId"), Guid.Empty)
      StartDate = Nz(DataRow("StartDate"), #1/1/1900#)
      EndDate = Nz(DataRow("EndDate"), #1/1/1900#)
      Description = Nz(DataRow("Description"), "")
      VolumePerHour = Nz(DataRow("VolumePerHour"), -999)
      VolumePerYear = Nz(DataRow("VolumePerYear"), -999)
      Remark = Nz(DataRow("Remark"), "")
      Active = Nz(DataRow("Active"), False)
      JupiterId = Nz(DataRow("JupiterId"), -999)
      JupiterGuid = Nz(DataRow("JupiterGuid"), Guid.Empty)
      DataSourceId = Nz(DataRow("DataSourceId"), Guid.Empty)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
  Public Sub UpdateRow()
    Dim Caption As String = ""

    Try
      ' Update nullable keys
      DataRow("ProjectId") = Nulv(ProjectId, Guid.Empty)
      DataRow("PermitId") = Nulv(PermitId, Guid.Empty)
      ' StartDate and Active are written as they are, while every other column goes through Nulv.
      DataRow("StartDate") = StartDate
      DataRow("EndDate") = Nulv(EndDate, #1/1/1900#)
      DataRow("Description") = Nulv(Description, "")
      DataRow("VolumePerHour") = Nulv(VolumePerHour, -999)
      DataRow("VolumePerYear") = Nulv(VolumePerYear, -999)
      DataRow("Remark") = Nulv(Remark, "")
      DataRow("Active") = Active
      DataRow("JupiterId") = Nulv(JupiterId, -999)
      DataRow("JupiterGuid") = Nulv(JupiterGuid, Guid.Empty)
      DataRow("DataSourceId") = Nulv(DataSourceId, Guid.Empty)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
  Public Function EqualJupiter(ByVal CatchPerm As CatchPerm) As Boolean

    Try
      ' Do a non-exhaustive test to see if this permit has changed
      If StartDate <> CatchPerm.STARTDATE Then Return False
      If EndDate <> CatchPerm.ENDDATE Then Return False
      If Math.Abs(VolumePerHour - CatchPerm.AMOUNTPERHOUR) > 0.01 Then Return False
      If Math.Abs(VolumePerYear - CatchPerm.AMOUNTPERYEAR) > 0.01 Then Return False
      ' FlatString is applied to both sides, and Option Compare Text makes the comparison
      ' case-insensitive.
      If FlatString(Remark) <> FlatString(CatchPerm.REMARK) Then Return False
      Return True
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return False
    End Try

  End Function
  Public Sub LoadFromJupiter(ByVal CatchPerm As CatchPerm)

    Try
      ' Update the database from Jupiter
      StartDate = CatchPerm.STARTDATE
      EndDate = CatchPerm.ENDDATE
      VolumePerHour = CatchPerm.AMOUNTPERHOUR
      VolumePerYear = CatchPerm.AMOUNTPERYEAR
      Remark = FlatString(CatchPerm.REMARK)
      JupiterId = CatchPerm.PERMISSIONID
      JupiterGuid = CatchPerm.GUID
      UpdateRow()
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
  Public Sub SaveToJupiter(ByVal CatchPerm As CatchPerm)

    Try
      ' Update Jupiter from the database
      CatchPerm.STARTDATE = StartDate
      CatchPerm.ENDDATE = EndDate
      CatchPerm.AMOUNTPERHOUR = VolumePerHour
      CatchPerm.AMOUNTPERYEAR = VolumePerYear
      CatchPerm.REMARK = FlatString(Remark)
      CatchPerm.PERMISSIONID = JupiterId
      CatchPerm.GUID = JupiterGuid
      CatchPerm.UpdateRow()
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

End Class
