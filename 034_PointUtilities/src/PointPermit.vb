' Wraps one row of a point's permits table as a permit object with typed properties and moves
' values between that row, the object and a Jupiter BoreCatchCond record. The constructors either
' wrap an existing row or create, fill and add a new one. Load copies row columns into the
' properties, and UpdateRow and UpdateRowKeys write them back, so property changes reach the row
' only through those calls. EqualJupiter, LoadFromJupiter and SaveToJupiter compare, import and
' export against a BoreCatchCond. Every method catches exceptions itself and shows them in a
' message box rather than passing them to the caller.
Option Compare Text
Imports System.Windows.Forms
Imports System.Math
Public Class PointPermit
    Inherits PointObject
    ''' <summary>
    ''' Backing fields are public, so code that sets them directly skips the property setters. The
    ''' values still reach the row only through UpdateRow.
    ''' </summary>
    Public _PointId As Guid
    Public _PermitId As Guid
    Public _StartDate As Date
    Public _EndDate As Date
    Public _VolumePerHour As Double
    Public _VolumePerYear As Double
    Public _Remark As String
    Public _Active As Boolean
    Public _JupiterId As Long
    Public _JupiterGuid As Guid
    Public _DataSourceId As Guid
    ''' <summary>
    ''' Taken from the point in both constructors. Nothing else in this class reads it.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Property PointId As Guid
        Set(value As Guid)
            _PointId = value
        End Set
        Get
            Return _PointId
        End Get
    End Property
    Public Property PermitId As Guid
        Set(value As Guid)
            _PermitId = value
        End Set
        Get
            Return _PermitId
        End Get
    End Property
    Public Property StartDate As Date
        Set(value As Date)
            _StartDate = value
        End Set
        Get
            Return _StartDate
        End Get
    End Property
    Public Property EndDate As Date
        Set(value As Date)
            _EndDate = value
        End Set
        Get
            Return _EndDate
        End Get
    End Property
    Public Property VolumePerHour As Double
        Set(value As Double)
            _VolumePerHour = value
        End Set
        Get
            Return _VolumePerHour
        End Get
    End Property
    Public Property VolumePerYear As Double
        Set(value As Double)
            _VolumePerYear = value
        End Set
        Get
            Return _VolumePerYear
        End Get
    End Property
    Public Property Remark As String
        Set(value As String)
            _Remark = value
        End Set
        Get
            Return _Remark
        End Get
    End Property
    Public Property Active As Boolean
        Set(value As Boolean)
            _Active = value
        End Set
        Get
            Return _Active
        End Get
    End Property

    Public Property JupiterId As Long
        Set(value As Long)
            _JupiterId = value
        End Set
        Get
            Return _JupiterId
        End Get
    End Property
    Public Property JupiterGuid As Guid
        Set(value As Guid)
            _JupiterGuid = value
        End Set
        Get
            Return _JupiterGuid
        End Get
    End Property
    Public Property DataSourceId As Guid
        Set(value As Guid)
            _DataSourceId = value
        End Set
        Get
            Return _DataSourceId
        End Get
    End Property
    ''' <summary>
    ''' Wraps an existing row. Load fills the properties from that row, and the row is not written
    ''' back here.
    ''' </summary>
    Public Sub New(Point As Point, DataRow As DataRow)
        Try
            Me.Point = Point
            Project = Me.Point.Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new row. Load first fills the properties from the fresh row's column values, and
    ''' then the keys are set. UpdateRow writes everything before the row is added to the table, so
    ''' the row is complete when it joins the table.
    ''' </summary>
    Public Sub New(Point As Point, Optional PermitId As Guid = Nothing)
        Try
            Me.Point = Point
            Project = Me.Point.Project
            DataRow = Me.Point.PointDataSet.PointPermitsDataTab.NewRow
            Load(DataRow)
            Me.PointId = Point.PointId
            ' The optional PermitId, a freshly generated Guid and Guid.Empty are all passed to nz,
            ' which picks the key.
            Me.PermitId = Utilities.Strings.nz(PermitId, System.Guid.NewGuid, System.Guid.Empty)
            UpdateRow()
            Me.Point.PointDataSet.PointPermitsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the two keys and the two Jupiter identifiers to the row. Copy uses it to put
    ''' back restored keys without touching the copied data columns.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("PointId") = Utilities.Strings.nulv(PointId, Guid.Empty)
            DataRow("PermitId") = Utilities.Strings.nulv(PermitId, Guid.Empty)
            DataRow("JupiterId") = Utilities.Strings.nulv(JupiterId, -999)
            DataRow("JupiterGuid") = Utilities.Strings.nulv(JupiterGuid, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Takes the keys from this object's properties before CopyDataRow overwrites the row. Load
    ''' then refreshes every property from the copied row. With KeepKey, the saved keys are put back
    ''' and written to the row. Without it, the object takes whatever keys the copy left in the row.
    ''' </summary>
    Public Sub Copy(PointPermit As PointPermit, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            Dim PointId As Guid = Me.PointId
            Dim PermitId As Guid = Me.PermitId
            DBUtilities.dbMisc.CopyDataRow(PointPermit.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            If KeepKey = True Then
                Me.PointId = PointId
                Me.PermitId = PermitId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets both the property and the row column directly, so UpdateRow does not need to be called
    ''' afterwards.
    ''' </summary>
    Public Sub SetDataSource(DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Every column goes through nz with a fallback: 1899-12-30 for dates, -999 for numbers and the
    ''' Jupiter id, an empty string for Remark, and Guid.Empty for ids.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim CPS As String = ""
        Try
            PointId = Utilities.Strings.nz(DataRow("PointId"), System.Guid.Empty)
            PermitId = Utilities.Strings.nz(DataRow("PermitId"), System.Guid.Empty)
            StartDate = Utilities.Strings.nz(DataRow("StartDate"), New Date(1899, 12, 30))
            EndDate = Utilities.Strings.nz(DataRow("EndDate"), New Date(1899, 12, 30))
            VolumePerHour = Utilities.Strings.nz(DataRow("VolumePerHour"), -999)
            VolumePerYear = Utilities.Strings.nz(DataRow("VolumePerYear"), -999)
            Remark = Utilities.Strings.nz(DataRow("Remark"), "")
            Active = Utilities.Strings.nz(DataRow("Active"), False)
            JupiterId = Utilities.Strings.nz(DataRow("JupiterId"), -999)
            JupiterGuid = Utilities.Strings.nz(DataRow("JupiterGuid"), Guid.Empty)
            DataSourceId = Utilities.Strings.nz(DataRow("DataSourceId"), Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Dim CPS As String = ""
        Try
            DataRow("PointId") = Utilities.Strings.nulv(PointId, Guid.Empty)
            DataRow("PermitId") = Utilities.Strings.nulv(PermitId, Guid.Empty)
            ' StartDate and Active are written as they are, unlike the other columns, which pass
            ' through nulv with a fallback.
            DataRow("StartDate") = StartDate
            DataRow("EndDate") = Utilities.Strings.nulv(EndDate, New Date(1899, 12, 30))
            DataRow("VolumePerHour") = Utilities.Strings.nulv(VolumePerHour, -999)
            DataRow("VolumePerYear") = Utilities.Strings.nulv(VolumePerYear, -999)
            DataRow("Remark") = Utilities.Strings.nulv(Remark, "")
            DataRow("Active") = Active
            DataRow("JupiterId") = Utilities.Strings.nulv(JupiterId, -999)
            DataRow("JupiterGuid") = Utilities.Strings.nulv(JupiterGuid, Guid.Empty)
            DataRow("DataSourceId") = Utilities.Strings.nulv(DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Matches only when the dates are exactly equal, the volumes are within 0.01, and the
    ''' flattened remarks are equal. For example, 10.005 against 10.0 differs by 0.005 and passes,
    ''' while 10.02 fails.
    ''' </summary>
    Public Function EqualJupiter(BoreCatchCond As JupiterUtilities3.BoreCatchCond) As Boolean
        Try
            If Not StartDate = BoreCatchCond.STARTDATE Then Return False
            If Not EndDate = BoreCatchCond.ENDDATE Then Return False
            If Abs(VolumePerHour - BoreCatchCond.AMOUNTPERHOUR) > 0.01 Then Return False
            If Abs(VolumePerYear - BoreCatchCond.AMOUNTPERYEAR) > 0.01 Then Return False
            ' Option Compare Text makes this string comparison case-insensitive.
            If Not Utilities.Strings.FlatString(Remark) = Utilities.Strings.FlatString(BoreCatchCond.REMARK) Then Return False
            ' On a match, the Jupiter keys are stored in the properties only. The row changes only
            ' when UpdateRow or UpdateRowKeys is called later.
            JupiterId = BoreCatchCond.PERMISSIONID
            JupiterGuid = BoreCatchCond.GUID
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Copies the Jupiter values in and then calls UpdateRow so the row matches. Active and
    ''' DataSourceId keep their current values.
    ''' </summary>
    Public Sub LoadFromJupiter(BoreCatchCond As JupiterUtilities3.BoreCatchCond)
        Try
            StartDate = BoreCatchCond.STARTDATE
            EndDate = BoreCatchCond.ENDDATE
            VolumePerHour = BoreCatchCond.AMOUNTPERHOUR
            VolumePerYear = BoreCatchCond.AMOUNTPERYEAR
            Remark = Utilities.Strings.FlatString(BoreCatchCond.REMARK)
            JupiterId = BoreCatchCond.PERMISSIONID
            JupiterGuid = BoreCatchCond.GUID
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Writes this permit's values into the BoreCatchCond and calls that record's own UpdateRow.
    ''' This object's row is left unchanged.
    ''' </summary>
    Public Sub SaveToJupiter(BoreCatchCond As JupiterUtilities3.BoreCatchCond)
        Try
            BoreCatchCond.STARTDATE = StartDate
            BoreCatchCond.ENDDATE = EndDate
            BoreCatchCond.AMOUNTPERHOUR = VolumePerHour
            BoreCatchCond.AMOUNTPERYEAR = VolumePerYear
            BoreCatchCond.REMARK = Utilities.Strings.FlatString(Remark)

            BoreCatchCond.PERMISSIONID = JupiterId
            BoreCatchCond.GUID = JupiterGuid

            BoreCatchCond.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
