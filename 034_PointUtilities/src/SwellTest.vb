' Holds one swell test result for a sample and mirrors it to a row of the point's
' SwellTestsDataTab. The result carries distance, description, the SP, TDS and WI readings, and
' layer and data-source links. Sample supplies Point and, through it, Project, and the creating
' constructor draws its row from Point.PointDataSet rather than from Project. Load and UpdateRow
' move values between row and fields. Copy pulls another test's row into this one and can keep
' this test's own keys, and SetDataSource changes a single column.
Partial Public Class SwellTest
    Inherits PointObject

    Public _SampleId As Guid
    Public _TestId As Guid
    Public _Distance As Single
    Public _Description As String
    Public _SP As Single
    Public _TDS As Single
    Public _WI As Single
    Public _TestLayerId As Guid
    Public _DataSourceId As Guid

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
            Distance = _Distance
        End Get
        Set(value As Single)
            _Distance = value
        End Set
    End Property
    Public Property Description As String
        Get
            Description = _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property
    Public Property SP As Single
        Get
            Return _SP
        End Get
        Set(value As Single)
            _SP = value
        End Set
    End Property
    Public Property TDS As Single
        Get
            Return _TDS
        End Get
        Set(value As Single)
            _TDS = value
        End Set
    End Property
    Public Property WI As Single
        Get
            Return _WI
        End Get
        Set(value As Single)
            _WI = value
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

#Region "Sample Swell Test Constructor"
    Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing row; a Nothing Sample, or a Sample without a Point, throws at the
    ''' navigation lines and the Catch leaves the object partly set.
    ''' </summary>
    Sub New(ByVal Sample As Sample, ByVal DataRow As DataRow)
        Try
            Me.Sample = Sample
            Point = Sample.Point
            Project = Point.Project
            Me.DataRow = DataRow
            Me.Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new test: a fresh row, Load for its initial contents, SampleId and a new TestId
    ''' stamped, and UpdateRow before Rows.Add so the row enters the table with its keys.
    ''' </summary>
    Sub New(ByVal Sample As Sample)
        Try
            Me.Sample = Sample
            Point = Sample.Point
            Project = Point.Project
            DataRow = Point.PointDataSet.SwellTestsDataTab.NewRow
            Load(DataRow)
            Me.SampleId = Sample.SampleId
            Me.TestId = System.Guid.NewGuid
            Me.UpdateRow()
            Point.PointDataSet.SwellTestsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Swell Test Copy Sub"
    Sub Copy(ByVal SwellTest As SwellTest, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            ' The keys are captured first because CopyDataRow may overwrite this row's key columns
            ' and the Load below would then pull those into the fields.
            Dim cSampleID As Guid = SampleId
            Dim cTestId As Guid = TestId
            DBUtilities.dbMisc.CopyDataRow(SwellTest.DataRow, DataRow, OverwriteIfNull)
            ' Load refreshes every field from the row, so the object matches whatever CopyDataRow
            ' wrote.
            Load(DataRow)
            If KeepKey Then
                SampleId = cSampleID
                TestId = cTestId
                ' Only the two key columns are written back, so the copied values in the other
                ' columns stay. If this test's TestId is A and the source's is B, KeepKey True
                ' ends with A in both the field and the row.
                Me.UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Writes the one column directly instead of calling UpdateRow, so other field changes not yet
    ''' written are not pushed to the row.
    ''' </summary>
    Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the fallbacks Guid.Empty for ids, an empty string for Description, and -999 for
    ''' Distance and the three readings.
    ''' </summary>
    Sub Load(ByVal DataRow As DataRow)
        Try
            Me.SampleId = Utilities.Strings.nz(DataRow("SampleId"), System.Guid.Empty)
            Me.TestId = Utilities.Strings.nz(DataRow("TestId"), System.Guid.Empty)
            Me.Distance = Utilities.Strings.nz(DataRow("Distance"), -999)
            Me.Description = Utilities.Strings.nz(DataRow("Description"), "")
            Me.SP = Utilities.Strings.nz(DataRow("SP"), -999)
            Me.TDS = Utilities.Strings.nz(DataRow("TDS"), -999)
            Me.WI = Utilities.Strings.nz(DataRow("WI"), -999)
            Me.TestLayerId = Utilities.Strings.nz(DataRow("TestLayerId"), System.Guid.Empty)
            Me.DataSourceId = Utilities.Strings.nz(DataRow("DataSourceId"), System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' This subset of UpdateRow lets Copy restore the keys without overwriting the copied data
    ''' columns.
    ''' </summary>
    Sub UpdateRowKeys()
        Try
            DataRow("SampleId") = Utilities.Strings.nulv(Me.SampleId, System.Guid.Empty)
            DataRow("TestId") = Utilities.Strings.nulv(Me.TestId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Sub UpdateRow()
        Try
            DataRow("SampleId") = Utilities.Strings.nulv(Me.SampleId, System.Guid.Empty)
            DataRow("TestId") = Utilities.Strings.nulv(Me.TestId, System.Guid.Empty)
            DataRow("Distance") = Utilities.Strings.nulv(Me.Distance, -999)
            DataRow("Description") = Utilities.Strings.nulv(Me.Description, "")
            DataRow("SP") = Utilities.Strings.nulv(Me.SP, -999)
            DataRow("TDS") = Utilities.Strings.nulv(Me.TDS, -999)
            DataRow("WI") = Utilities.Strings.nulv(Me.WI, -999)
            DataRow("TestLayerId") = Utilities.Strings.nulv(Me.TestLayerId, System.Guid.Empty)
            DataRow("DataSourceId") = Utilities.Strings.nulv(Me.DataSourceId, System.Guid.Empty)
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
    ''' The tolerance is 0.0001 in the units of Distance, so a search for 1.5 matches a stored
    ''' 1.50005 but not 1.5002.
    ''' </summary>
    Public Shared Function FindByDistance(ByVal Distance As Single) As Predicate(Of SwellTest)
        Return Function(SwellTest2) Math.Abs(SwellTest2.Distance - Distance) < 0.0001
    End Function
End Class
