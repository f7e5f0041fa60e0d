' Wraps rows of two tables in a point data set as objects: events placed by station along an
' alignment, and the list of event types. Each object holds a DataRow inherited from PointObject
' and mirrors its columns in properties. Load copies the row into the properties and UpdateRow
' writes them back, so property changes reach the table only after UpdateRow or Save. Constructors
' either wrap an existing row or create, fill and add a new one. Most methods catch errors and
' show them in a message box instead of throwing them.
Option Compare Text
Option Explicit On
Option Strict On

Imports System.Data
Imports DBUtilities
Imports Utilities
Imports ProjectionUtilities

Public Class AlignmentEvent
    Inherits PointObject

    Public _AlignmentId As Guid
    Public Property AlignmentId As Guid
        Get
            Return _AlignmentId
        End Get
        Set(value As Guid)
            _AlignmentId = value
        End Set
    End Property

    Public _EventId As Guid
    Public Property EventId As Guid
        Get
            Return _EventId
        End Get
        Set(value As Guid)
            _EventId = value
        End Set
    End Property

    Public _EventType As String
    Public Property EventType As String
        Get
            Return _EventType
        End Get
        Set(value As String)
            _EventType = value
        End Set
    End Property

    Public _Event As String
    Public Property Evnt As String
        Get
            Return _Event
        End Get
        Set(value As String)
            _Event = value
        End Set
    End Property

    Public _Station1 As Double
    Public Property Station1 As Double
        Get
            Return _Station1
        End Get
        Set(value As Double)
            _Station1 = value
        End Set
    End Property

    Public _Station2 As Double
    Public Property Station2 As Double
        Get
            Return _Station2
        End Get
        Set(value As Double)
            _Station2 = value
        End Set
    End Property

    Public _Description As String
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property

    Public Project As Project
    Public Alignment As Alignment

    ''' <summary>
    ''' Wraps a row that is already in the table. Project is read from the alignment, so a Nothing
    ''' alignment raises an error that is shown in a message box, and the object is left partly set.
    ''' </summary>
    Sub New(Alignment As Alignment, DataRow As DataRow)
        Try
            Me.Alignment = Alignment
            Me.Project = Me.Alignment.Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub New(Alignment As Alignment)
        Try
            Me.Alignment = Alignment
            Me.Project = Me.Alignment.Project

            ' NewRow gives a detached row with the table's schema. Load then reads its empty
            ' columns, so strings become "" and stations become -999.
            DataRow = Me.Project.PointDataSet.AlignmentEventsDataTab.NewRow
            Load(DataRow)

            ' The keys are set after Load so that reading the blank row does not overwrite them.
            ' UpdateRow then writes them, so the row enters the table already carrying its keys.
            AlignmentId = Me.Alignment.AlignmentId
            EventId = Guid.NewGuid
            UpdateRow()

            Me.Project.PointDataSet.AlignmentEventsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the source's row, not its properties, so edits on the source count only if its
    ''' UpdateRow has run. The properties are then reloaded from the changed row.
    ''' </summary>
    Sub Copy(AlignmentEvent As AlignmentEvent, Optional OverwriteIfNull As Boolean = False)

        Try

            dbMisc.CopyDataRow(AlignmentEvent.DataRow, DataRow, OverwriteIfNull)

            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub Load(DataRow As DataRow)

        Try

            AlignmentId = CType(Utilities.Strings.nz(DataRow("AlignmentId"), Guid.Empty), Guid)
            EventId = CType(Utilities.Strings.nz(DataRow("EventId"), Guid.Empty), Guid)
            EventType = CStr(Utilities.Strings.nz(DataRow("EventType"), ""))
            Evnt = CStr(Utilities.Strings.nz(DataRow("Event"), ""))
            ' -999 marks a station whose column is null. UpdateRow writes the same value back.
            Station1 = CDbl(Utilities.Strings.nz(DataRow("Station1"), -999))
            Station2 = CDbl(Utilities.Strings.nz(DataRow("Station2"), -999))
            Description = CStr(Utilities.Strings.nz(DataRow("Description"), ""))

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes only the two key columns and uses Guid.Empty as the fallback, whereas UpdateRow uses
    ''' "" for the same columns.
    ''' </summary>
    Sub UpdateRowKeys()
        Try
            DataRow("AlignmentId") = Utilities.Strings.nulv(AlignmentId, Guid.Empty)
            DataRow("EventId") = Utilities.Strings.nulv(EventId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub UpdateRow()
        Try
            DataRow("AlignmentId") = Utilities.Strings.nulv(AlignmentId, "")
            DataRow("EventId") = Utilities.Strings.nulv(EventId, "")
            DataRow("EventType") = Utilities.Strings.nulv(EventType, "")
            DataRow("Event") = Utilities.Strings.nulv(Evnt, "")
            DataRow("Station1") = Utilities.Strings.nulv(Station1, -999)
            DataRow("Station2") = Utilities.Strings.nulv(Station2, -999)
            DataRow("Description") = Utilities.Strings.nulv(Description, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Save has no Try block, so a failure in UpdateRow is shown in a message box, but a failure in
    ''' the data set's Save goes to the caller.
    ''' </summary>
    Sub Save()
        UpdateRow()
        Project.PointDataSet.Save(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Uses ADO.NET row deletion: a row added since the last AcceptChanges is removed at once, and
    ''' any other row is marked Deleted until changes are accepted.
    ''' </summary>
    Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for List.Find-style searches. Under Option Compare Text the type test
    ''' ignores case, so "Bridge" matches "BRIDGE". Stations match within 0.0001, so 100.00005
    ''' matches 100.0 but 100.0002 does not. The non-short-circuit And evaluates both tests.
    ''' </summary>
    Shared Function FindByStation(EventType As String, Station1 As Double) As Predicate(Of AlignmentEvent)
        Return Function(AlignmentEvent2 As AlignmentEvent) (AlignmentEvent2.EventType = EventType And Math.Abs(AlignmentEvent2.Station1 - Station1) < 0.0001)
    End Function

End Class

''' <summary>
''' A named event type with a Sequence number, kept as a row of the event types table.
''' </summary>
Public Class AlignmentEventType
    Inherits PointObject

    Public _EventType As String
    Public Property EventType As String
        Get
            Return _EventType
        End Get
        Set(value As String)
            _EventType = value
        End Set
    End Property

    Public _Sequence As Integer
    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
        End Set
    End Property

    Public _Description As String
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property

    Public PointDataSet As PointDataSet

    ''' <summary>
    ''' Leaves DataRow and PointDataSet unset, so Load, UpdateRow and Delete fail until a row is
    ''' assigned.
    ''' </summary>
    Sub New()

    End Sub

    Sub New(PointDataSet As PointDataSet, DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub New(PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            ' Unlike the AlignmentEvent constructor, this does not Load the blank row first.
            ' UpdateRow writes the properties as they stand into the new row before it is added.
            DataRow = Me.PointDataSet.AlignmentEventTypesDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.AlignmentEventTypesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub Load(DataRow As DataRow)

        Try

            EventType = CStr(Utilities.Strings.nz(DataRow("EventType"), ""))
            ' -999 stands in for a null Sequence, and UpdateRow writes it back unchanged.
            Sequence = CInt(Utilities.Strings.nz(DataRow("Sequence"), -999))
            Description = CStr(Utilities.Strings.nz(DataRow("Description"), ""))

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub UpdateRow()

        Try

            DataRow("EventType") = Utilities.Strings.nulv(EventType, "")
            DataRow("Sequence") = Utilities.Strings.nulv(Sequence, -999)
            DataRow("Description") = Utilities.Strings.nulv(Description, "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub Copy(AlignmentEventType As AlignmentEventType, Optional OverwriteIfNull As Boolean = False)
        Try
            dbMisc.CopyDataRow(AlignmentEventType.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Compares ordinally, so case matters here, unlike the event-type test in
    ''' AlignmentEvent.FindByStation. A Nothing type on either side is treated as "", so searching
    ''' for Nothing matches a type whose EventType is empty.
    ''' </summary>
    Shared Function FindByEventType(EventType As String) As Predicate(Of AlignmentEventType)
        Return Function(AlignmentEventType2 As AlignmentEventType) (String.CompareOrdinal(If(EventType, ""), If(AlignmentEventType2.EventType, "")) = 0)
    End Function

End Class
