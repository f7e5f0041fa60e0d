' Wraps one row of a point data set's field-log table as typed fields and keeps the two in step.
' Load reads every column into the fields, and UpdateRow writes them back, so a change made
' through a property reaches the row only after UpdateRow or Save. The constructors either wrap an
' existing row or create, fill and add a new row to the project's FieldLogsDataTab, while Copy,
' SetDataSource and LoadFromJupiter change both sides. EqualJupiter and the two shared predicate
' builders match records, and Option Compare Text makes their string tests case-insensitive. Every
' Sub and Function except Save and the shared builders catches exceptions and shows them in a
' message box instead of rethrowing.
Option Compare Text

Imports System.Data
Imports System.Guid
Imports System
Imports System.Math


Imports Utilities
Imports JupiterUtilities3
Public Class FieldLog
    Inherits PointObject

    ''' <summary>
    ''' Public backing fields can be set directly, bypassing the properties; either way, nothing
    ''' reaches DataRow until UpdateRow or UpdateRowKeys runs.
    ''' </summary>
    Public _PointId As System.Guid
    Public _RemarkId As System.Guid
    Public _Type As String
    Public _Sequence As Integer
    Public _Date As DateTime
    Public _Driller As String
    Public _Depth1 As Single
    Public _Depth2 As Single
    Public _Casing As Single
    Public _Water As String

    Public _Method As String
    Public _Diameter As String

    Public _Diametermm As Single
    Public _Tool As String
    Public _SpeedIndex As String
    Public _StoneIndex As String
    Public _Description As String
    Public _Remark As String

    Public _JupiterId As Long
    Public _JupiterGuid As System.Guid
    Public _DataSourceId As System.Guid

    ''' <summary>
    ''' Set by both constructors; Project always comes from Point.Project, and new rows are created
    ''' in that project's PointDataSet.
    ''' </summary>
    Public Project As Project
    Public Point As Point


    ''' <summary>
    ''' Each property below is a plain pass-through to its backing field; the CType, CStr, CSng and
    ''' similar casts convert a value to the type it already has.
    ''' </summary>
    Public Property PointId As System.Guid
        Get
            PointId = CType(_PointId, System.Guid)
        End Get
        Set(ByVal Value As System.Guid)
            _PointId = CType(Value, System.Guid)
        End Set
    End Property
    Public Property RemarkId As System.Guid
        Get
            RemarkId = CType(_RemarkId, System.Guid)
        End Get
        Set(ByVal Value As System.Guid)
            _RemarkId = CType(Value, System.Guid)
        End Set
    End Property
    Public Property Type As String
        Get
            Type = CStr(_Type)
        End Get
        Set(ByVal Value As String)
            _Type = CStr(Value)
        End Set
    End Property
    Public Property Sequence As Integer
        Get
            Sequence = CInt(_Sequence)
        End Get
        Set(ByVal Value As Integer)
            _Sequence = CInt(Value)
        End Set
    End Property
    Public Property LogDate As DateTime
        Get
            LogDate = CDate(_Date)
        End Get
        Set(ByVal Value As DateTime)
            _Date = CDate(Value)
        End Set
    End Property
    Public Property Driller As String
        Get
            Driller = CStr(_Driller)
        End Get
        Set(ByVal Value As String)
            _Driller = CStr(Value)
        End Set
    End Property
    Public Property Depth1 As Single
        Get
            Depth1 = CSng(_Depth1)
        End Get
        Set(ByVal Value As Single)
            _Depth1 = CSng(Value)
        End Set
    End Property
    Public Property Depth2 As Single
        Get
            Depth2 = CSng(_Depth2)
        End Get
        Set(ByVal Value As Single)
            _Depth2 = CSng(Value)
        End Set
    End Property
    Public Property Casing As Single
        Get
            Casing = CSng(_Casing)
        End Get
        Set(ByVal Value As Single)
            _Casing = CSng(Value)
        End Set
    End Property
    Public Property Water As String
        Get
            Water = CStr(_Water)
        End Get
        Set(ByVal Value As String)
            _Water = CStr(Value)
        End Set
    End Property

    Public Property Method As String
        Get
            Method = CStr(_Method)
        End Get
        Set(ByVal Value As String)
            _Method = CStr(Value)
        End Set
    End Property

    Public Property Diameter As String
        Get
            Diameter = CStr(_Diameter)
        End Get
        Set(ByVal Value As String)
            _Diameter = CStr(Value)
        End Set
    End Property
    Public Property Diametermm As Single
        Get
            Diametermm = CSng(_Diametermm)
        End Get
        Set(ByVal Value As Single)
            _Diametermm = CSng(Value)
        End Set
    End Property
    Public Property Tool As String
        Get
            Tool = CStr(_Tool)
        End Get
        Set(ByVal Value As String)
            _Tool = CStr(Value)
        End Set
    End Property
    Public Property SpeedIndex As String
        Get
            SpeedIndex = CStr(_SpeedIndex)
        End Get
        Set(ByVal Value As String)
            _SpeedIndex = CStr(Value)
        End Set
    End Property
    Public Property StoneIndex As String
        Get
            StoneIndex = CStr(_StoneIndex)
        End Get
        Set(ByVal Value As String)
            _StoneIndex = CStr(Value)
        End Set
    End Property
    Public Property Description As String
        Get
            Description = CStr(_Description)
        End Get
        Set(ByVal Value As String)
            _Description = CStr(Value)
        End Set
    End Property
    Public Property Remark As String
        Get
            Remark = CStr(_Remark)
        End Get
        Set(ByVal Value As String)
            _Remark = CStr(Value)
        End Set
    End Property

    Public Property JupiterId As Long
        Get
            JupiterId = CLng(_JupiterId)
        End Get
        Set(ByVal Value As Long)
            _JupiterId = CLng(Value)
        End Set
    End Property
    Public Property JupiterGuid As System.Guid
        Get
            JupiterGuid = CType(_JupiterGuid, System.Guid)
        End Get
        Set(ByVal Value As System.Guid)
            _JupiterGuid = CType(Value, System.Guid)
        End Set
    End Property

    Public Property DataSourceId As System.Guid
        Get
            DataSourceId = CType(_DataSourceId, System.Guid)
        End Get
        Set(ByVal Value As System.Guid)
            _DataSourceId = CType(Value, System.Guid)
        End Set
    End Property
    ''' <summary>
    ''' Wraps a row that already exists and fills the fields from it; the row is not added to any
    ''' table here.
    ''' </summary>
    Public Sub New(ByVal Point As Point, ByVal DataRow As DataRow)

        Try

            Me.Point = Point
            Me.Project = Me.Point.Project

            Me.DataRow = DataRow
            Load(DataRow)


        Catch excpt As Exception


            ' On failure the object is still returned, with only the fields set before the
            ' exception filled in.
            MsgBox(excpt.ToString)


        End Try


    End Sub


    Public Sub New(ByVal Point As Point,
                   Optional ByVal RemarkId As System.Guid = Nothing)

        Try

            Me.Point = Point
            Me.Project = Me.Point.Project

            ' The new row is detached at this point; Load then copies its column values, whatever
            ' NewRow gave them, into the fields.
            Me.DataRow = Me.Project.PointDataSet.FieldLogsDataTab.NewRow

            Load(Me.DataRow)

            Me.PointId = Point.PointId
            ' An omitted RemarkId arrives as Nothing, and the key is resolved through the
            ' three-argument Nz before UpdateRow copies it into the row.
            Me.RemarkId = CType(Nz(RemarkId, System.Guid.NewGuid, System.Guid.Empty), Guid)

            ' Writing the fields before Rows.Add means the row enters FieldLogsDataTab already
            ' carrying this point's PointId and the chosen RemarkId.
            UpdateRow()

            Me.Project.PointDataSet.FieldLogsDataTab.Rows.Add(Me.DataRow)


        Catch excpt As Exception


            MsgBox(excpt.ToString)


        End Try


    End Sub


    ''' <summary>
    ''' Copies another field log's row into this one through CopyDataRow, passing OverwriteIfNull
    ''' through, then reloads the fields so they match the row.
    ''' </summary>
    Public Sub Copy(ByVal FieldLog As FieldLog,
                    Optional ByVal OverwriteIfNull As Boolean = False,
                    Optional ByVal KeepKey As Boolean = False)

        Try

            Dim KeepPointId As System.Guid = Me.PointId
            Dim KeepRemarkId As System.Guid = Me.RemarkId

            DBUtilities.dbMisc.CopyDataRow(FieldLog.DataRow, Me.DataRow, OverwriteIfNull)
            Load(Me.DataRow)

            ' With KeepKey, PointId and RemarkId return to this log's own values, but
            ' UpdateRowKeys also writes JupiterId and JupiterGuid, which now hold the source's
            ' copied values. For example, copying from another point's log keeps this log's point
            ' key but takes the other log's Jupiter identifiers.
            If KeepKey = True Then

                Me.PointId = KeepPointId
                Me.RemarkId = KeepRemarkId
                UpdateRowKeys()

            Else


            End If


        Catch excpt As Exception


            MsgBox(excpt.ToString)


        End Try


    End Sub


    ''' <summary>
    ''' Updates only the field and the one DataSourceId column, leaving every other column as it
    ''' was.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)

        Try

            Me.DataSourceId = DataSourceId
            Me.DataRow("DataSourceId") = DataSourceId

        Catch excpt As Exception


            MsgBox(excpt.ToString)


        End Try

    End Sub

    ''' <summary>
    ''' Each column goes through Nz with a default matching its type: -999 for numbers, an empty
    ''' string for text, Guid.Empty for ids and 1/1/1900 for the date. The column "Date" feeds the
    ''' LogDate property.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)


        Try

            Me.PointId = CType(Nz(DataRow("PointId"), System.Guid.Empty), Guid)
            Me.RemarkId = CType(Nz(DataRow("RemarkId"), System.Guid.Empty), Guid)

            Me.Type = CStr(Nz(DataRow("Type"), ""))

            Me.Sequence = CInt(Nz(DataRow("Sequence"), -999))
            Me.LogDate = CDate(Nz(DataRow("Date"), #1/1/1900#))

            Me.Driller = CStr(Nz(DataRow("Driller"), ""))

            Me.Depth1 = CSng(Nz(DataRow("Depth1"), -999))
            Me.Depth2 = CSng(Nz(DataRow("Depth2"), -999))
            Me.Casing = CSng(Nz(DataRow("Casing"), -999))
            Me.Water = CStr(Nz(DataRow("Water"), ""))

            Me.Method = CStr(Nz(DataRow("Method"), ""))

            Me.Diameter = CStr(Nz(DataRow("Diameter"), ""))
            Me.Diametermm = CSng(Nz(DataRow("Diametermm"), -999))

            Me.Tool = CStr(Nz(DataRow("Tool"), ""))
            Me.SpeedIndex = CStr(Nz(DataRow("SpeedIndex"), ""))
            Me.StoneIndex = CStr(Nz(DataRow("StoneIndex"), ""))
            Me.Description = CStr(Nz(DataRow("Description"), ""))
            Me.Remark = CStr(Nz(DataRow("Remark"), ""))

            Me.JupiterId = CLng(Nz(DataRow("JupiterId"), -999))
            Me.JupiterGuid = CType(Nz(DataRow("JupiterGuid"), System.Guid.Empty), Guid)

            Me.DataSourceId = CType(Nz(DataRow("DataSourceId"), System.Guid.Empty), Guid)

        Catch excpt As Exception

            MsgBox(excpt.ToString)


        End Try


    End Sub

    ''' <summary>
    ''' Writes only the four key columns, so any other field changed since the last Load stays out
    ''' of the row.
    ''' </summary>
    Public Sub UpdateRowKeys()

        Try

            Me.DataRow("PointId") = Nulv(Me.PointId, System.Guid.Empty)
            Me.DataRow("RemarkId") = Nulv(Me.RemarkId, System.Guid.Empty)

            Me.DataRow("JupiterId") = Nulv(Me.JupiterId, -999)
            Me.DataRow("JupiterGuid") = Nulv(Me.JupiterGuid, System.Guid.Empty)

        Catch excpt As Exception
            MsgBox(excpt.ToString)

        End Try

    End Sub


    ''' <summary>
    ''' Mirrors Load column for column with the same defaults, so a Load followed by UpdateRow
    ''' leaves an unchanged row with the same values.
    ''' </summary>
    Public Sub UpdateRow()


        Try

            Me.DataRow("PointId") = Nulv(Me.PointId, System.Guid.Empty)
            Me.DataRow("RemarkId") = Nulv(Me.RemarkId, System.Guid.Empty)

            Me.DataRow("Type") = Nulv(Me.Type, "")

            Me.DataRow("Sequence") = Nulv(Me.Sequence, -999)
            Me.DataRow("Date") = Nulv(Me.LogDate, #1/1/1900#)

            Me.DataRow("Driller") = Nulv(Me.Driller, "")

            Me.DataRow("Depth1") = Nulv(Me.Depth1, -999)
            Me.DataRow("Depth2") = Nulv(Me.Depth2, -999)
            Me.DataRow("Casing") = Nulv(Me.Casing, -999)
            Me.DataRow("Water") = Nulv(Me.Water, "")

            Me.DataRow("Method") = Nulv(Me.Method, "")

            Me.DataRow("Diameter") = Nulv(Me.Diameter, "")
            Me.DataRow("Diametermm") = Nulv(Me.Diametermm, -999)

            Me.DataRow("Tool") = Nulv(Me.Tool, "")
            Me.DataRow("SpeedIndex") = Nulv(Me.SpeedIndex, "")
            Me.DataRow("StoneIndex") = Nulv(Me.StoneIndex, "")
            Me.DataRow("Description") = Nulv(Me.Description, "")
            Me.DataRow("Remark") = Nulv(Me.Remark, "")
            Me.DataRow("JupiterId") = Nulv(Me.JupiterId, -999)
            Me.DataRow("JupiterGuid") = Nulv(Me.JupiterGuid, System.Guid.Empty)

            Me.DataRow("DataSourceId") = Nulv(Me.DataSourceId, System.Guid.Empty)


        Catch excpt As Exception


            MsgBox(excpt.ToString)


        End Try


    End Sub

    ''' <summary>
    ''' Unlike the other methods there is no Try block here, so an error raised while saving reaches
    ''' the caller.
    ''' </summary>
    Public Sub Save()

        UpdateRow()
        Me.Project.PointDataSet.Save(Nothing, Nothing)

    End Sub


    Public Sub Delete()

        Try

            ' Delete only marks a committed row as deleted in its table; under ADO.NET a row still
            ' in the Added state is removed from the table at once.
            Me.DataRow.Delete()


        Catch excpt As Exception


            MsgBox(excpt.ToString)


        End Try

    End Sub

    ''' <summary>
    ''' Maps one remark record onto this log: REMARKNO fills both JupiterId and Sequence, so a
    ''' remark numbered 3 gets JupiterId 3 and Sequence 3, which is what EqualJupiter and
    ''' FindBySequence compare. Depth1 is set to 0 and the result is written to the row.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal BorhRema As JupiterUtilities3.BorhRema)

        Try

            Me.JupiterId = BorhRema.REMARKNO
            Me.JupiterGuid = BorhRema.GUID
            Me.Sequence = CInt(BorhRema.REMARKNO)
            Me.Depth1 = 0.0F
            Me.Type = BorhRema.REMARKTYPE
            Me.Remark = BorhRema.REMARK

            UpdateRow()


        Catch excpt As Exception


            MsgBox(excpt.ToString)


        End Try

    End Sub

    ''' <summary>
    ''' Compares only Sequence, Type and Remark; JupiterGuid, Depth1 and the other fields are
    ''' ignored. Under Option Compare Text, a type of "note" equals "NOTE".
    ''' </summary>
    Public Function EqualJupiter(ByVal BorhRema As JupiterUtilities3.BorhRema) As Boolean


        Try


            If Me.Sequence <> BorhRema.REMARKNO Then

                Return False

            End If

            If Me.Type <> BorhRema.REMARKTYPE Then

                Return False

            End If

            If Me.Remark <> BorhRema.REMARK Then

                Return False

            End If

            Return True

        Catch excpt As Exception


            MsgBox(excpt.ToString)

            ' An exception during comparison counts as a mismatch.
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Builds a List(Of FieldLog).Find-style predicate around the given values. And is not
    ''' short-circuiting, so all three tests run on every candidate. LogDate must match exactly,
    ''' including the time part, while depths count as equal within 0.0001, so 12.5 matches 12.50005
    ''' but not 12.5002.
    ''' </summary>
    Public Shared Function FindByDepth(ByVal Type As String,
                                       ByVal LogDate As Date,
                                       ByVal Depth1 As Single) _
                                       As Predicate(Of FieldLog)

        Return Function(FieldLog2 As FieldLog) Type = FieldLog2.Type _
           And LogDate = FieldLog2.LogDate _
           And Math.Abs(FieldLog2.Depth1 - Depth1) < 0.0001

    End Function


    ''' <summary>
    ''' Matches on Type, compared case-insensitively under Option Compare Text, and exact Sequence.
    ''' With Type "bem" and Sequence 2, a log of type "BEM" numbered 2 matches.
    ''' </summary>
    Public Shared Function FindBySequence(ByVal Type As String,
                                      ByVal Sequence As Integer) _
                                      As Predicate(Of FieldLog)

        Return Function(FieldLog2 As FieldLog) Type = FieldLog2.Type _
           And Sequence = FieldLog2.Sequence

    End Function

End Class
