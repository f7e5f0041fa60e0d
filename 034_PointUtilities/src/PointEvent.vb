' Represents one event record of a point, such as a dated status entry, held in a row of the
' point's PointDataSet.PointEventsDataTab. Each instance wraps the DataRow inherited from
' PointObject and mirrors its columns in fields. Load copies row values into the fields and
' replaces missing ones with sentinels; UpdateRow and UpdateRowKeys write the fields back. The row
' is the stored state, so field changes reach it only when UpdateRow is called afterwards.
' Constructors either wrap an existing row or create, fill and append a new one.
Imports ProjectionUtilities.Wgs84
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports JupiterUtilities3
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports ProjectionUtilities
Imports LogUtilities
Imports DBUtilities
Imports JupiterUtilities3.PointExt
Imports Utilities

Partial Public Class PointEvent
    Inherits PointObject

#Region " Members "

    ''' <summary>
    ''' Owning point and its project. The constructors and LoadNew set both, and new rows are
    ''' created in this point's data set.
    ''' </summary>
    Public Point As Point
    Public Project As Project

#End Region

#Region " Fields "

    ''' <summary>
    ''' Backing fields for the properties below. Being public, they can be written directly, but the
    ''' values still reach the row only through UpdateRow.
    ''' </summary>
    Public _PointId As System.Guid
    Public _EventId As System.Guid
    Public _EventDate As System.DateTime
    Public _Status As Integer
    Public _Remark As String

#End Region

#Region " Properties "

    Public Property PointId() As System.Guid
        Get
            PointId = _PointId
        End Get
        Set(ByVal Value As System.Guid)
            _PointId = Value
        End Set
    End Property
    Public Property EventId() As System.Guid
        Get
            EventId = _EventId
        End Get
        Set(ByVal Value As System.Guid)
            _EventId = Value
        End Set
    End Property
    Public Property EventDate() As System.DateTime
        Get
            EventDate = _EventDate
        End Get
        Set(ByVal Value As System.DateTime)
            _EventDate = Value
        End Set
    End Property
    Public Property Status() As Integer
        Get
            Status = _Status
        End Get
        Set(ByVal Value As Integer)
            _Status = Value
        End Set
    End Property
    Public Property Remark() As String
        Get
            Remark = _Remark
        End Get
        Set(ByVal Value As String)
            _Remark = Value
        End Set
    End Property
    
#End Region

#Region " Constructors "

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Wraps a row that already exists in the table; no row is created or added.
    ''' </summary>
    Public Sub New(ByVal Point As Point, ByVal DataRow As DataRow)

        Try

            Me.Point = Point
            Me.Project = Point.Project
            Me.DataRow = DataRow

            Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub New(ByVal Point As Point)

        Try

            Me.Point = Point
            Me.Project = Point.Project

            ' With no events table there is nowhere to put a row, so the object keeps Point and
            ' Project but has no DataRow.
            If IsNothing(Me.Point.PointDataSet.PointEventsDataTab) Then
                Exit Sub
            End If

            DataRow = Me.Point.PointDataSet.PointEventsDataTab.NewRow
            ' Load runs first so that every field takes its value from the blank row, or its
            ' sentinel where the column is DBNull. The keys are set afterwards so Load cannot
            ' overwrite them.
            Load(DataRow)
            Me.PointId = Point.PointId
            Me.EventId = System.Guid.NewGuid

            ' The row is filled before Rows.Add, so it enters the table already carrying its keys
            ' and values.
            UpdateRow()

            Me.Point.PointDataSet.PointEventsDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates and appends a status event stamped with the current local time; Remark defaults to
    ''' an empty string.
    ''' </summary>
    Public Sub New(ByVal Point As Point, ByVal Status As Integer, Optional ByVal Remark As String = "")

        Try

            Me.Point = Point
            Me.Project = Point.Project

            If IsNothing(Me.Point.PointDataSet.PointEventsDataTab) Then
                Exit Sub
            End If

            DataRow = Me.Point.PointDataSet.PointEventsDataTab.NewRow
            Load(DataRow)
            Me.PointId = Point.PointId
            Me.EventId = System.Guid.NewGuid
            Me.Status = Status
            Me.EventDate = Now
            Me.Remark = Remark

            UpdateRow()

            Me.Point.PointDataSet.PointEventsDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region " Utilities "

    ''' <summary>
    ''' Repeats the New(Point) steps on an existing instance, binding it to a fresh row in the given
    ''' point's events table.
    ''' </summary>
    Public Sub LoadNew(ByVal Point As Point)

        Try

            Me.Point = Point
            Me.Project = Point.Project
            DataRow = Me.Point.PointDataSet.PointEventsDataTab.NewRow
            Load(DataRow)

            Me.PointId = Point.PointId
            Me.EventId = System.Guid.NewGuid

            UpdateRow()

            Me.Point.PointDataSet.PointEventsDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies column values from another event's row into this one, then reloads the fields, and
    ''' OverwriteIfNull is handed on to CopyDataRow. With KeepKey the original PointId and EventId
    ''' are restored, so the row takes the other event's data but keeps its own identity and owner.
    ''' </summary>
    Public Sub Copy(ByVal PointEvent As PointEvent, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)

        Try

            If IsNothing(DataRow) Then
                Exit Sub
            End If

            ' The keys are saved before the copy because CopyDataRow and the Load after it replace
            ' them with the source's keys.
            Dim TempPointId As System.Guid = PointId
            Dim TempEventId As System.Guid = EventId

            DBUtilities.dbMisc.CopyDataRow(PointEvent.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)

            If KeepKey = True Then
                Me.PointId = TempPointId
                Me.EventId = TempEventId
                UpdateRowKeys()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Under ADO.NET rules, a row still in the Added state leaves its table at once. A loaded row
    ''' is only marked Deleted until changes are accepted or saved.
    ''' </summary>
    Public Sub Delete()

        Try

            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Missing values become sentinels: Guid.Empty for the keys, 1 January 1900 for the date, -999
    ''' for Status and an empty Remark. UpdateRow passes the same values to nulv, so loading and
    ''' writing back keeps them aligned.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)

        Try

            Me.PointId = Strings.nz(DataRow("PointId"), System.Guid.Empty)
            Me.EventId = Strings.nz(DataRow("EventId"), System.Guid.Empty)
            Me.EventDate = Strings.nz(DataRow("EventDate"), New Date(1900, 1, 1))
            Me.Status = Strings.nz(DataRow("Status"), -999)
            Me.Remark = Strings.nz(DataRow("Remark"), "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes only the two key columns and leaves the others untouched; Copy uses this to restore
    ''' the keys after copying.
    ''' </summary>
    Public Sub UpdateRowKeys()

        Try
            DataRow("PointId") = Strings.nulv(Me.PointId, System.Guid.Empty)
            DataRow("EventId") = Strings.nulv(Me.EventId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub UpdateRow()

        Try
            DataRow("PointId") = Strings.nulv(Me.PointId, System.Guid.Empty)
            DataRow("EventId") = Strings.nulv(Me.EventId, System.Guid.Empty)
            DataRow("EventDate") = Strings.nulv(Me.EventDate, New Date(1900, 1, 1))
            DataRow("Status") = Strings.nulv(Me.Status, -999)
            DataRow("Remark") = Strings.nulv(Me.Remark, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region " Shared Methods "

    ''' <summary>
    ''' Builds a predicate for List.Find and similar calls. And evaluates both sides, and EventDate
    ''' must match exactly, including time of day. So an event stamped with Now is found only with
    ''' that same timestamp.
    ''' </summary>
    Public Shared Function FindByStatus(ByVal Status As Integer, ByVal EventDate As DateTime) As Predicate(Of PointEvent)
        Return Function(PointEvent2 As PointEvent) Status = PointEvent2.Status And PointEvent2.EventDate = EventDate
    End Function

#End Region

End Class
