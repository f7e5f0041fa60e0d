' Wraps one row of the point data set's rock-classification table as typed properties for a rock
' described within a sample. Load fills the fields from the row with fixed fallbacks, and
' UpdateRow writes them back with the same fallbacks. The Sample-based constructors either wrap an
' existing row or create, key, fill and add a new one. Copy and the two shared predicates support
' duplicating and finding classifications. Exceptions are caught in each method and shown in a
' message box rather than rethrown.
Imports System.Data.SqlClient
Imports DBUtilities
Imports Utilities.Strings

Public Class RockClassification
    Inherits PointObject
    ''' <summary>
    ''' As in the other point objects, the public backing fields and the plain setters change only
    ''' the in-memory values; the row changes only through UpdateRow, UpdateRowKeys or
    ''' SetDataSource.
    ''' </summary>
    Public _SampleId As Guid
    Public Property SampleId As Guid
        Get
            Return _SampleId
        End Get
        Set(value As Guid)
            _SampleId = value
        End Set
    End Property
    Public _RockId As Guid
    Public Property RockId As Guid
        Get
            Return _RockId
        End Get
        Set(value As Guid)
            _RockId = value
        End Set
    End Property
    Public _Distance As Single
    Public Property Distance As Single
        Get
            Return _Distance
        End Get
        Set(value As Single)
            _Distance = value
        End Set
    End Property
    Public _RockNo As Integer
    Public Property RockNo As Integer
        Get
            Return _RockNo
        End Get
        Set(value As Integer)
            _RockNo = value
        End Set
    End Property
    Public _Diameter As Single
    Public Property Diameter As Single
        Get
            Return _Diameter
        End Get
        Set(value As Single)
            _Diameter = value
        End Set
    End Property
    Public _RockType As String
    Public Property RockType As String
        Get
            Return _RockType
        End Get
        Set(value As String)
            _RockType = value
        End Set
    End Property
    Public _Mineralogy As String
    Public Property Mineralogy As String
        Get
            Return _Mineralogy
        End Get
        Set(value As String)
            _Mineralogy = value
        End Set
    End Property
    Public _RockColor As String
    Public Property RockColor As String
        Get
            Return _RockColor
        End Get
        Set(value As String)
            _RockColor = value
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
    Public _DataSourceId As Guid
    Public Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(value As Guid)
            _DataSourceId = value
        End Set
    End Property
    ''' <summary>
    ''' Filled from the sample: Point comes from Sample.Point and Project from Point.Project.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Sample As Sample

    ''' <summary>
    ''' Wraps a row already in the table without adding anything or generating keys.
    ''' </summary>
    Public Sub New(Sample As Sample, DataRow As DataRow)
        Try
            Me.Sample = Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new classification under the sample: a fresh row is loaded for defined starting
    ''' values, keyed with the sample id and a new RockId, and written out.
    ''' </summary>
    Public Sub New(Sample As Sample)
        Try
            Me.Sample = Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            DataRow = Me.Point.PointDataSet.RockClassificationsDataTab.NewRow
            Load(DataRow)
            SampleId = Sample.SampleId
            RockId = Guid.NewGuid
            UpdateRow()
            ' The row joins the table only after UpdateRow has filled it, so it never sits in the
            ' table without its keys.
            Me.Point.PointDataSet.RockClassificationsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the other classification's row data into this row via dbMisc.CopyDataRow and reloads
    ''' the properties from it. With KeepKey, the SampleId and RockId saved beforehand are restored,
    ''' and only those two key columns are rewritten.
    ''' </summary>
    Public Sub Copy(RockClassification As RockClassification, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            Dim svSampleId = SampleId
            Dim svRockId = RockId
            dbMisc.CopyDataRow(RockClassification.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            If KeepKey Then
                SampleId = svSampleId
                RockId = svRockId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Sets both the field and the row column at once, without needing UpdateRow.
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
    ''' Writes only the two key columns, so Copy can restore keys without touching the copied data.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("SampleId") = nulv(SampleId, Guid.Empty)
            DataRow("RockId") = nulv(RockId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Private here, so the properties are refreshed from the row only by the constructors and
    ''' Copy. The fallbacks must match those in UpdateRow.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Try
            SampleId = nz(DataRow("SampleId"), Guid.Empty)
            RockId = nz(DataRow("RockId"), Guid.Empty)
            Distance = nz(DataRow("Distance"), -999)
            ' RockNo is an Integer, so its -999 fallback is stored exactly, unlike the Single
            ' columns.
            RockNo = nz(DataRow("RockNo"), -999)
            Diameter = nz(DataRow("Diameter"), -999)
            RockType = nz(DataRow("RockType"), "")
            Mineralogy = nz(DataRow("Mineralogy"), "")
            RockColor = nz(DataRow("RockColor"), "")
            Description = nz(DataRow("Description"), "")
            DataSourceId = nz(DataRow("DataSourceId"), Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Flushes every property to its column; setter changes are not visible in the data set before
    ''' this call.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("SampleId") = nulv(SampleId, Guid.Empty)
            DataRow("RockId") = nulv(RockId, Guid.Empty)
            DataRow("Distance") = nulv(Distance, -999)
            DataRow("RockNo") = nulv(RockNo, -999)
            DataRow("Diameter") = nulv(Diameter, -999)
            DataRow("RockType") = nulv(RockType, "")
            DataRow("Mineralogy") = nulv(Mineralogy, "")
            DataRow("RockColor") = nulv(RockColor, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("DataSourceId") = nulv(DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Exact integer match on RockNo, usable with List.Find or FindAll.
    ''' </summary>
    Public Shared Function FindByRockNo(RockNo As Integer) As Predicate(Of RockClassification)
        Return Function(RockClassification2) RockNo = RockClassification2.RockNo
    End Function
    ''' <summary>
    ''' Distance is a Single, so it is compared within 0.0001 rather than with equality. For
    ''' example, a stored distance of 2.25 matches a query of 2.25005 (difference 0.00005) but not
    ''' 2.2502 (difference 0.0002). RockNo must still match exactly.
    ''' </summary>
    Public Shared Function FindByDistanceAndRockNo(Distance As Single, RockNo As Integer) As Predicate(Of RockClassification)
        Return Function(RockClassification2) Math.Abs(RockClassification2.Distance - Distance) < 0.0001 And RockClassification2.RockNo = RockNo
    End Function

End Class
