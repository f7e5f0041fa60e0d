' Wraps one row of a point's casings table as a typed object and keeps its public fields and the
' underlying DataRow in step. Load copies the row's columns into the fields, and UpdateRow or
' UpdateRowKeys write them back, so code that changes a property must call one of these before the
' row reflects the change. A casing is built on an existing row or on a new row added to the
' point's dataset, can be copied from another casing, and maps to and from a
' JupiterUtilities3.Casing. Each routine shows errors in a message box and does not rethrow them.
' Option Compare Text makes string comparisons here, such as Material in EqualJupiter,
' case-insensitive.
Option Compare Text

Imports Utilities
Imports DBUtilities

Public Class Casing
    Inherits PointObject

    ''' <summary>
    ''' The properties below only read and write these fields and never touch the DataRow, so the
    ''' fields and the row can differ until UpdateRow or Load runs.
    ''' </summary>
    Public _PointId As Guid
    Public _CasingId As Guid
    Public _CasingNo As Integer
    Public _DateStart As Date
    Public _DateEnd As Date
    Public _Depth1 As Single
    Public _Depth2 As Single
    Public _Diameter As String
    Public _Diametermm As Single
    Public _Material As String
    Public _Description As String

    Public _JupiterId As Long
    Public _JupiterGuid As Guid

    Public _DataSourceId As Guid

    Public Property PointId() As Guid
        Get
            Return Me._PointId
        End Get
        Set(ByVal Value As Guid)
            Me._PointId = Value
        End Set
    End Property

    Public Property CasingId() As Guid
        Get
            Return Me._CasingId
        End Get
        Set(ByVal Value As Guid)
            Me._CasingId = Value
        End Set
    End Property

    Public Property CasingNo() As Integer
        Get
            Return Me._CasingNo
        End Get
        Set(ByVal Value As Integer)
            Me._CasingNo = Value
        End Set
    End Property

    Public Property DateStart() As Date
        Get
            Return Me._DateStart
        End Get
        Set(ByVal Value As Date)
            Me._DateStart = Value
        End Set
    End Property

    Public Property DateEnd() As Date
        Get
            Return Me._DateEnd
        End Get
        Set(ByVal Value As Date)
            Me._DateEnd = Value
        End Set
    End Property

    Public Property Depth1() As Single
        Get
            Return Me._Depth1
        End Get
        Set(ByVal Value As Single)
            Me._Depth1 = Value
        End Set
    End Property

    Public Property Depth2() As Single
        Get
            Return Me._Depth2
        End Get
        Set(ByVal Value As Single)
            Me._Depth2 = Value
        End Set
    End Property

    Public Property Diameter() As String
        Get
            Return Me._Diameter
        End Get
        Set(ByVal Value As String)
            Me._Diameter = Value
        End Set
    End Property

    Public Property Diametermm() As Single
        Get
            Return Me._Diametermm
        End Get
        Set(ByVal Value As Single)
            Me._Diametermm = Value
        End Set
    End Property

    Public Property Material() As String
        Get
            Return Me._Material
        End Get
        Set(ByVal Value As String)
            Me._Material = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return Me._Description
        End Get
        Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property

    Public Property JupiterId() As Long
        Get
            Return Me._JupiterId
        End Get
        Set(ByVal Value As Long)
            Me._JupiterId = Value
        End Set
    End Property

    Public Property JupiterGuid() As Guid
        Get
            Return Me._JupiterGuid
        End Get
        Set(ByVal Value As Guid)
            Me._JupiterGuid = Value
        End Set
    End Property

    Public Property DataSourceId() As Guid
        Get
            Return Me._DataSourceId
        End Get
        Set(ByVal Value As Guid)
            Me._DataSourceId = Value
        End Set
    End Property

    ''' <summary>
    ''' Project is taken from Point in both constructors, so Point must not be Nothing when either
    ''' constructor runs.
    ''' </summary>
    Public Project As Project
    Public Point As Point

    ''' <summary>
    ''' Wraps a row that already exists, so nothing is added to any table; Load fills the fields
    ''' from the row's current values.
    ''' </summary>
    Public Sub New(Point As Point, DataRow As DataRow)

        Try
            Me.Point = Point
            Me.Project = Me.Point.Project

            Me.DataRow = DataRow
            Me.Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new row and fills it in an order that matters: Load first gives every field its
    ''' default, then the keys and Depth1 are set, then UpdateRow writes all fields into the row
    ''' before the row is added to CasingsDataTab.
    ''' </summary>
    Public Sub New(Point As Point, Optional CasingId As Guid = Nothing)

        Try
            Me.Point = Point
            Me.Project = Point.Project

            DataRow = Me.Point.PointDataSet.CasingsDataTab.NewRow
            Me.Load(Me.DataRow)

            Me.PointId = Me.Point.PointId

            ' The three-argument nz call picks between the given id and a freshly generated Guid,
            ' with Guid.Empty as the third argument.
            Me.CasingId = nz(CasingId, System.Guid.NewGuid, System.Guid.Empty)
            Me.Depth1 = 0
            Me.UpdateRow()

            ' The row is added only after UpdateRow, so it enters the table with PointId and
            ' CasingId already set.
            Me.Point.PointDataSet.CasingsDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies every column from the other casing's row through dbMisc.CopyDataRow, honouring
    ''' OverwriteIfNull, then reloads the fields from the copied row.
    ''' </summary>
    Public Sub Copy(Casing As Casing, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)

        Try
            Dim OldPointId = Me.PointId
            Dim OldCasingId = Me.CasingId
            dbMisc.CopyDataRow(Casing.DataRow, Me.DataRow, OverwriteIfNull)

            Me.Load(Me.DataRow)
            ' KeepKey restores only PointId and CasingId. UpdateRowKeys also writes JupiterId and
            ' JupiterGuid, which now hold the values copied from the source casing.
            If KeepKey Then
                Me.PointId = OldPointId
                Me.CasingId = OldCasingId
                Me.UpdateRowKeys()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the field and the row column together, so no UpdateRow call is needed for this value.
    ''' </summary>
    Public Sub SetDataSource(DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            Me.DataRow.Item("DataSourceId") = DataSourceId

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each column is read through nz with a per-type default: -999 for numbers, 1/1/1900 for
    ''' dates, an empty string for text, and Guid.Empty for ids. UpdateRow writes through nulv with
    ''' the same defaults, so the two stay symmetric.
    ''' </summary>
    Public Sub Load(DataRow As System.Data.DataRow)

        Try
            Me.PointId = nz(DataRow.Item("PointId"), System.Guid.Empty)
            Me.CasingId = nz(DataRow.Item("CasingId"), System.Guid.Empty)
            Me.CasingNo = nz(DataRow.Item("CasingNo"), -999)
            Me.DateStart = nz(DataRow.Item("DateStart"), #1/1/1900#)
            Me.DateEnd = nz(DataRow.Item("DateEnd"), #1/1/1900#)
            Me.Depth1 = nz(DataRow.Item("Depth1"), -999)
            Me.Depth2 = nz(DataRow.Item("Depth2"), -999)
            Me.Diameter = nz(DataRow.Item("Diameter"), "")
            Me.Diametermm = nz(DataRow.Item("Diametermm"), -999)
            Me.Material = nz(DataRow.Item("Material"), "")
            Me.Description = nz(DataRow.Item("Description"), "")

            Me.JupiterId = nz(DataRow.Item("JupiterId"), -999)
            Me.JupiterGuid = nz(DataRow.Item("JupiterGuid"), System.GUID.Empty)
            Me.DataSourceId = nz(DataRow.Item("DataSourceId"), System.GUID.Empty)


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of Casing).Find-style searches that matches on an exact
    ''' CasingId.
    ''' </summary>
    Public Shared Function FindByCasingId(ByVal CasingId As System.Guid) As System.Predicate(Of Casing)
        Dim TempCasingId As System.Guid = CasingId

        Return Function(Casing2 As Casing) TempCasingId = Casing2.CasingId

    End Function

    ''' <summary>
    ''' Matches on an equal CasingNo and a Depth1 within 0.0001. For example, casing 1 at 12.5
    ''' matches a stored 12.50005, but not a stored 12.5002.
    ''' </summary>
    Public Shared Function FindByDepth(ByVal CasingNo As Integer, ByVal Depth1 As Single) As System.Predicate(Of PointUtilities.Casing)
        Dim TempCasingNo As Integer = CasingNo
        Dim TempDepth1 As Single = Depth1

        Return Function(Casing2 As Casing) (((TempCasingNo = Casing2.CasingNo) And (Math.Abs(Casing2.Depth1 - TempDepth1) < 0.0001)))

    End Function

    ''' <summary>
    ''' Writes only the four key and Jupiter id columns and leaves every data column in the row
    ''' unchanged.
    ''' </summary>
    Public Sub UpdateRowKeys()

        Try
            Me.DataRow.Item("PointId") = nulv(Me.PointId, System.Guid.Empty)
            Me.DataRow.Item("CasingId") = nulv(Me.CasingId, System.Guid.Empty)
            Me.DataRow.Item("JupiterId") = nulv(Me.JupiterId, -999)
            Me.DataRow.Item("JupiterGuid") = nulv(Me.JupiterGuid, System.Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes every field back to the row, overwriting each column, including the keys.
    ''' </summary>
    Public Sub UpdateRow()

        Try
            Me.DataRow.Item("PointId") = nulv(Me.PointId, System.Guid.Empty)
            Me.DataRow.Item("CasingId") = nulv(Me.CasingId, System.Guid.Empty)
            Me.DataRow.Item("CasingNo") = nulv(Me.CasingNo, -999)
            Me.DataRow.Item("DateStart") = nulv(Me.DateStart, #1/1/1900#)
            Me.DataRow.Item("DateEnd") = nulv(Me.DateEnd, #1/1/1900#)
            Me.DataRow.Item("Depth1") = nulv(Me.Depth1, -999)
            Me.DataRow.Item("Depth2") = nulv(Me.Depth2, -999)
            Me.DataRow.Item("Diameter") = nulv(Me.Diameter, "")
            Me.DataRow.Item("Diametermm") = nulv(Me.Diametermm, -999)
            Me.DataRow.Item("Material") = nulv(Me.Material, "")
            Me.DataRow.Item("Description") = nulv(Me.Description, "")

            Me.DataRow.Item("JupiterId") = nulv(Me.JupiterId, -999)
            Me.DataRow.Item("JupiterGuid") = nulv(Me.JupiterGuid, System.Guid.Empty)
            Me.DataRow.Item("DataSourceId") = nulv(Me.DataSourceId, System.Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' A positive JupiterId argument replaces the stored one and is persisted with UpdateRow.
    ''' Otherwise the existing JupiterId, possibly the -999 default, is sent.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal Casing As JupiterUtilities3.Casing, Optional ByVal JupiterId As Integer = 0)

        Try
            If JupiterId > 0 Then
                Me.JupiterId = JupiterId
                Me.UpdateRow()
            End If
            Casing.CASINGID = Me.JupiterId
            Casing.CASINGNO = Me.CasingNo
            ' Depth1 maps to TOP and Depth2 maps to BOTTOM. DateStart, DateEnd, the Diameter text
            ' and Description are not sent.
            Casing.TOP = Nz(Me.Depth1, 0, -999)
            Casing.BOTTOM = Me.Depth2
            Casing.DIAMETERMM = Me.Diametermm
            Casing.MATERIAL = Me.Material
            Casing.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors SaveToJupiter and also takes the Jupiter GUID, then calls UpdateRow so the DataRow
    ''' holds the loaded values.
    ''' </summary>
    Public Sub LoadFromJupiter(ByVal Casing As JupiterUtilities3.Casing)

        Try
            Me.JupiterId = Casing.CASINGID
            Me.JupiterGuid = Casing.GUID
            Me.CasingNo = Casing.CASINGNO
            Me.Depth1 = Nz(Casing.TOP, 0, -999)
            Me.Depth2 = Casing.BOTTOM
            Me.Diametermm = Casing.DIAMETERMM
            Me.Material = Casing.MATERIAL
            Me.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Compares only the five fields that SaveToJupiter sends. Numbers may differ by up to 0.01:
    ''' for example, Depth1 2.000 against TOP 2.005 counts as equal. Material "Steel" equals "STEEL"
    ''' under Option Compare Text.
    ''' </summary>
    Public Function EqualJupiter(ByVal Casing As JupiterUtilities3.Casing) As Boolean

        Try
            If Me.CasingNo <> Casing.CASINGNO Then Return (False)
            If Math.Abs(Me.Depth1 - Nz(Casing.TOP, 0, -999)) > 0.01 Then Return (False)
            If Math.Abs(Me.Depth2 - Casing.BOTTOM) > 0.01 Then Return (False)
            If Math.Abs(Me.Diametermm - Casing.DIAMETERMM) > 0.01 Then Return (False)
            If Me.Material <> Casing.MATERIAL Then Return (False)

            Return (True)

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' An exception during the comparison reports the casings as different.
            Return (False)
        End Try

    End Function

End Class
