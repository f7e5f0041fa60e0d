' Wraps one row of the PointLoadTestsDataTab table as a typed object tied to its Sample, that
' sample's Point and the point's Project. Data moves between row and properties only through Load
' (row to properties) and UpdateRow or UpdateRowKeys (properties to row). Changing a property
' therefore does not touch the row until UpdateRow is called. One constructor wraps an existing
' row. The other creates a row for the sample with a new TestId and adds it to the table.
' FindByDistance builds a predicate for searching a list of tests by distance.
Imports Utilities.Strings
Imports DBUtilities

Public Class PointLoadTest
    Inherits PointObject
    ''' <summary>
    ''' Each backing field is public and is read and written by its matching property, so setting
    ''' either changes the same value.
    ''' </summary>
    Public _SampleId As Guid
    Public _TestId As Guid
    Public _Distance As Single
    Public _Direction As String
    Public _PLS As Single
    Public _PLSI As Single
    Public _N As Integer
    Public _MC As Single
    Public _Description As String
    Public _TestLayerId As Guid
    Public _DataSourceId As Guid

    ''' <summary>
    ''' These links come from the Sample given to a constructor: Point is the sample's Point, and
    ''' Project is that point's Project.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Sample As Sample

    Public Property SampleId As Guid
        Get
            Return _SampleId
        End Get
        Set(value As Guid)
            _SampleId = value
        End Set
    End Property
    Public Property TestId As Guid
        Get
            Return _TestId
        End Get
        Set(value As Guid)
            _TestId = value
        End Set
    End Property
    Public Property Distance As Single
        Get
            Return _Distance
        End Get
        Set(value As Single)
            _Distance = value
        End Set
    End Property
    Public Property Direction As String
        Get
            Return _Direction
        End Get
        Set(value As String)
            _Direction = value
        End Set
    End Property
    Public Property PLS As Single
        Get
            Return _PLS
        End Get
        Set(value As Single)
            _PLS = value
        End Set
    End Property
    Public Property PLSI As Single
        Get
            Return _PLSI
        End Get
        Set(value As Single)
            _PLSI = value
        End Set
    End Property
    Public Property N As Integer
        Get
            Return _N
        End Get
        Set(value As Integer)
            _N = value
        End Set
    End Property
    Public Property MC As Single
        Get
            Return _MC
        End Get
        Set(value As Single)
            _MC = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property
    Public Property TestLayerId As Guid
        Get
            Return _TestLayerId
        End Get
        Set(value As Guid)
            _TestLayerId = value
        End Set
    End Property
    Public Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(value As Guid)
            _DataSourceId = value
        End Set
    End Property

    Public Sub New(Sample As Sample, DataRow As DataRow)
        Try
            Me.Sample = Sample
            Me.Point = Sample.Point
            ' The order matters: Point is taken from the Sample, and Project from that Point. A
            ' sample without a Point fails here, and the Catch leaves DataRow unset.
            Me.Project = Point.Project
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub New(Sample As Sample)
        Try
            Me.Sample = Sample
            Me.Point = Sample.Point
            Me.Project = Point.Project
            ' Loading the fresh row first gives every property the value Load derives from an
            ' empty row. Only the two keys are then overwritten.
            Me.DataRow = Me.Point.PointDataSet.PointLoadTestsDataTab.NewRow()
            Load(DataRow)
            ' The keys are set after Load so they are not replaced. UpdateRow writes them and all
            ' other values into the row before Rows.Add, so the row enters the table already
            ' holding its SampleId and TestId.
            SampleId = Me.Sample.SampleId
            TestId = System.Guid.NewGuid
            UpdateRow()
            Me.Point.PointDataSet.PointLoadTestsDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Copy(PointLoadTest As PointLoadTest, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            ' The object's own keys are saved because CopyDataRow brings the source row's values
            ' into this row, which can include its SampleId and TestId. Without KeepKey, this
            ' object takes on the copied keys.
            Dim SampleId As Guid = Me.SampleId
            Dim TestId As Guid = Me.TestId
            dbMisc.CopyDataRow(PointLoadTest.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            If KeepKey Then
                Me.TestId = TestId
                Me.SampleId = SampleId
                ' Only the two key columns are written back. The other copied values are already
                ' in the row and were just loaded.
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub SetDataSource(DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            ' Unlike the other setters, this writes both the property and the row, so no UpdateRow
            ' call is needed afterwards.
            Me.DataRow.Item("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Load(DataRow As DataRow)
        Try
            ' Each column goes through nz with a per-type value: -999 for the numeric columns, ""
            ' for text and Guid.Empty for ids. UpdateRow passes the same values to nulv, so a new
            ' column needs matching entries in both methods.
            SampleId = nz(DataRow.Item("SampleId"), Guid.Empty)
            TestId = nz(DataRow.Item("TestId"), Guid.Empty)
            Distance = nz(DataRow.Item("Distance"), -999)
            Direction = nz(DataRow.Item("Direction"), "")
            PLS = nz(DataRow.Item("PLS"), -999)
            PLSI = nz(DataRow.Item("PLSI"), -999)
            ' N is an Integer while the other numeric values are Single. -999 is used for both.
            N = nz(DataRow.Item("N"), -999)
            MC = nz(DataRow.Item("MC"), -999)
            Description = nz(DataRow.Item("Description"), "")
            TestLayerId = nz(DataRow.Item("TestLayerId"), Guid.Empty)
            DataSourceId = nz(DataRow.Item("DataSourceId"), Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRowKeys()
        Try
            DataRow.Item("SampleId") = nulv(SampleId, Guid.Empty)
            DataRow.Item("TestId") = nulv(TestId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRow()
        Try
            ' Every column is written, including the keys, so calling UpdateRowKeys as well is
            ' only needed when the other values must stay as they are.
            DataRow.Item("SampleId") = nulv(SampleId, Guid.Empty)
            DataRow.Item("TestId") = nulv(TestId, Guid.Empty)
            DataRow.Item("Distance") = nulv(Distance, -999)
            DataRow.Item("Direction") = nulv(Direction, "")
            DataRow.Item("PLS") = nulv(PLS, -999)
            DataRow.Item("PLSI") = nulv(PLSI, -999)
            DataRow.Item("N") = nulv(N, -999)
            DataRow.Item("MC") = nulv(MC, -999)
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("TestLayerId") = nulv(TestLayerId, Guid.Empty)
            DataRow.Item("DataSourceId") = nulv(DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Delete()
        Try
            ' In ADO.NET, a row that was added and never accepted is removed from the table by
            ' Delete. Any other row is only marked Deleted until AcceptChanges. This object keeps
            ' its reference to the row either way.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Shared Function FindByDistance(Distance As Single) As Predicate(Of PointLoadTest)
        Return Function(PointLoadTest2 As PointLoadTest)
                   ' Distances are Single, so they match within 0.0001 rather than by exact
                   ' equality. For a target of 1.5, a test at 1.50005 (difference 0.00005)
                   ' matches, but one at 1.5002 does not.
                   Return Math.Abs(PointLoadTest2.Distance - Distance) < 0.0001
               End Function
    End Function

End Class
