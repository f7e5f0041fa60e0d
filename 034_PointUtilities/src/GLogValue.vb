' Wraps one row of GLogValuesDataTab, in the data set of the Point that owns the given GLog, keyed
' by LogId and ValueId. Properties and the inherited DataRow are kept in step only through
' explicit calls. Load fills the properties from the row, UpdateRow and UpdateRowKeys write them
' back, and setters change just their fields. Exceptions are caught inside each method and shown
' in a message box.
Imports System.Data.DataSet
Imports System.Math
Imports DBUtilities.dbSQLServerUtilities
Imports DBUtilities.dbMisc
Imports Utilities
Imports Utilities.Strings
Imports Utilities.DateAndTime
Imports Utilities.Shapefiles
Imports Utilities.Statistics
Imports Utilities.GIS

Public Class GLogValue
    Inherits PointObject

#Region " Class GLogValue "
#Region " Class GLogValue data properties "

    Public _LogId As Guid
    Public Property LogId() As Guid
        Get
            Return _LogId
        End Get
        Set(ByVal NewLogId As Guid)
            _LogId = NewLogId
        End Set
    End Property

    Public _ValueId As Guid
    Public Property ValueId() As Guid
        Get
            Return _ValueId
        End Get
        Set(ByVal NewValueId As Guid)
            _ValueId = NewValueId
        End Set
    End Property

    Public _Depth As Single
    Public Property Depth() As Single
        Get
            Return _Depth
        End Get
        Set(ByVal NewDepth As Single)
            _Depth = NewDepth
        End Set
    End Property

    ''' <summary>
    ''' V, A and S are read and written like Depth, with -999 as the default handed to nz and nulv.
    ''' </summary>
    Public _V As Single
    Public Property V() As Single
        Get
            Return _V
        End Get
        Set(ByVal NewV As Single)
            _V = NewV
        End Set
    End Property

    Public _A As Single
    Public Property A() As Single
        Get
            Return _A
        End Get
        Set(ByVal NewA As Single)
            _A = NewA
        End Set
    End Property

    Public _S As Single
    Public Property S() As Single
        Get
            Return _S
        End Get
        Set(ByVal NewS As Single)
            _S = NewS
        End Set
    End Property

    Public _AData As String
    Public Property AData() As String
        Get
            Return _AData
        End Get
        Set(ByVal NewAData As String)
            _AData = NewAData
        End Set
    End Property
    Public _Remark As String
    Public Property Remark() As String
        Get
            Return _Remark
        End Get
        Set(ByVal NewRemark As String)
            _Remark = NewRemark
        End Set
    End Property

#End Region

    Public Project As Project
    Public Point As Point
    Public GLog As GLog

    ''' <summary>
    ''' Builds a new value row. Defaults come from loading the empty row, and then the parent's
    ''' LogId and a fresh ValueId are set and flushed with UpdateRow. The row is added to
    ''' GLogValuesDataTab only after that, so it arrives with both keys.
    ''' </summary>
    Public Sub New(ByVal GLog As GLog)
        Try
            Me.GLog = GLog
            Point = Me.GLog.Point
            Project = Point.Project
            DataRow = Point.PointDataSet.GLogValuesDataTab.NewRow()
            Load(DataRow)
            LogId = Me.GLog.LogId
            ValueId = Guid.NewGuid()
            UpdateRow()
            Point.PointDataSet.GLogValuesDataTab.Rows.Add(DataRow)
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps an existing row as it is, generating no keys and writing nothing back.
    ''' </summary>
    Public Sub New(ByVal GLog As GLog, ByVal DataRow As DataRow)
        Try
            Me.GLog = GLog
            Point = Me.GLog.Point
            Project = Point.Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads every column through nz; a column name absent from the table makes the indexer throw,
    ''' leaving the properties after it unchanged.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim CallersName As String = ""
        Try
            LogId = DirectCast(nz(DataRow("LogId"), Guid.Empty), Guid)
            ValueId = DirectCast(nz(DataRow("ValueId"), Guid.Empty), Guid)
            Depth = CSng(nz(DataRow("Depth"), -999))
            V = CSng(nz(DataRow("V"), -999))
            A = CSng(nz(DataRow("A"), -999))
            S = CSng(nz(DataRow("S"), -999))
            AData = CStr(nz(DataRow("AData"), ""))
            Remark = CStr(nz(DataRow("Remark"), ""))
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes all eight properties back with the same defaults Load uses; call it after changing
    ''' properties.
    ''' </summary>
    Public Sub UpdateRow()
        Dim CallersName As String = ""
        Try
            DataRow("LogId") = nulv(LogId, Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, Guid.Empty)
            DataRow("Depth") = nulv(Depth, -999)
            DataRow("V") = nulv(V, -999)
            DataRow("A") = nulv(A, -999)
            DataRow("S") = nulv(S, -999)
            DataRow("AData") = nulv(AData, "")
            DataRow("Remark") = nulv(Remark, "")
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites this row from the other value's row, passing OverwriteIfNull through, and reloads
    ''' the properties. KeepKey restores the LogId and ValueId captured before the copy and writes
    ''' just those two columns, so the row keeps its own identity.
    ''' </summary>
    Public Sub Copy(ByVal GLogValue As GLogValue, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            Dim TempLogId As Guid = LogId
            Dim TempValueId As Guid = ValueId

            CopyDataRow(GLogValue.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)

            If KeepKey Then
                LogId = TempLogId
                ValueId = TempValueId
                UpdateRowKeys()
            End If
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

    Public Sub UpdateRowKeys()
        Try
            DataRow("LogId") = LogId
            DataRow("ValueId") = ValueId
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the row deleted, or removes it outright if it was only added and never accepted; the
    ''' object keeps its values.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub

#End Region

End Class
