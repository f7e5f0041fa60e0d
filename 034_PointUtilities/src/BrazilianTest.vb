' Wraps one row of BrazilianTestsDataTab, the table in the owning point's PointDataSet, and ties
' it to a Sample. Both constructors walk Sample to Point to Project, so the sample must already
' link to a point that has a project. Fields and row meet only through Load, UpdateRow,
' UpdateRowKeys and SetDataSource, and Copy pulls another test's row in while optionally keeping
' this test's own keys. Errors in the constructors and Subs are caught and shown in a message box,
' so a failed step leaves the object partly filled rather than throwing.
Imports System.Data.OleDb

Public Class BrazilianTest
    Inherits PointObject

    ''' <summary>
    ''' Public backing fields; the properties below only read and write them, so nothing reaches
    ''' DataRow until one of the row-writing methods runs.
    ''' </summary>
    Public _SampleId As System.Guid
    Public _TestId As System.Guid
    Public _Distance As Single
    Public _Condition As String
    Public _Duration As Date
    Public _StressRate As Single 'kg/cm2
    Public _MC As Single
    Public _TS As Single
    Public _Failure As String
    Public _Description As String
    Public _TestLayerId As System.Guid
    Public _DataSourceId As System.Guid
    ''' <summary>
    ''' Navigation references set by both constructors from the Sample passed in; they are not
    ''' stored in the row.
    ''' </summary>
    Public Project As PointUtilities.Project
    Public Point As PointUtilities.Point
    Public Sample As PointUtilities.Sample

    Public Property SampleId() As System.Guid
        Get
            SampleId = _SampleId
        End Get
        Set(ByVal value As System.Guid)
            _SampleId = value
        End Set
    End Property

    Public Property TestId() As System.Guid
        Get
            TestId = _TestId
        End Get
        Set(ByVal value As System.Guid)
            _TestId = value
        End Set
    End Property

    Public Property Distance() As Single
        Get
            Distance = _Distance
        End Get
        Set(ByVal value As Single)
            _Distance = value
        End Set
    End Property

    Public Property Condition() As String
        Get
            Condition = _Condition
        End Get
        Set(ByVal value As String)
            _Condition = value
        End Set
    End Property

    Public Property Duration() As Date
        Get
            Duration = _Duration
        End Get
        Set(ByVal value As Date)
            _Duration = value
        End Set
    End Property

    Public Property StressRate() As Single
        Get
            StressRate = _StressRate
        End Get
        Set(ByVal value As Single)
            _StressRate = value
        End Set
    End Property

    Public Property MC() As Single
        Get
            MC = _MC
        End Get
        Set(ByVal value As Single)
            _MC = value
        End Set
    End Property

    Public Property TS() As Single
        Get
            TS = _TS
        End Get
        Set(ByVal value As Single)
            _TS = value
        End Set
    End Property

    Public Property Failure() As String
        Get
            Failure = _Failure
        End Get
        Set(ByVal value As String)
            _Failure = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Description = _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public Property TestLayerId() As System.Guid
        Get
            TestLayerId = _TestLayerId
        End Get
        Set(ByVal value As System.Guid)
            _TestLayerId = value
        End Set
    End Property

    Public Property DataSourceId() As System.Guid
        Get
            DataSourceId = _DataSourceId
        End Get
        Set(ByVal value As System.Guid)
            _DataSourceId = value
        End Set
    End Property

    ''' <summary>
    ''' Attaches to an existing row; if Sample.Point or Point.Project is Nothing the chain throws
    ''' before DataRow is set, the error is only shown, and the object is left without a row.
    ''' </summary>
    Public Sub New(ByVal Sample As PointUtilities.Sample, ByVal DataRow As System.Data.DataRow)

        Try

            Me.Sample = Sample
            Me.Point = Sample.Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow
            Load(Me.DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Builds a brand-new test for Sample and adds its row to the point's BrazilianTestsDataTab.
    ''' </summary>
    Public Sub New(ByVal Sample As PointUtilities.Sample)

        Try

            Me.Sample = Sample
            Me.Point = Sample.Point
            Me.Project = Me.Point.Project
            DataRow = Me.Point.PointDataSet.BrazilianTestsDataTab.NewRow
            ' Loading the fresh, still-detached row first gives every field a value from the row's
            ' column defaults or from the nz fallbacks, before the keys are set.
            Load(DataRow)
            SampleId = Me.Sample.SampleId
            ' Each new test gets its own random TestId, while SampleId links it to the owning
            ' sample.
            TestId = Guid.NewGuid
            UpdateRow()
            ' Rows.Add comes last so the row enters the table with SampleId and TestId already
            ' written by UpdateRow.
            Me.Point.PointDataSet.BrazilianTestsDataTab.Rows.Add(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Copies another test's whole row into this one, passing OverwriteIfNull on to CopyDataRow;
    ''' with KeepKey True the data is copied but this test stays under its own SampleId and TestId.
    ''' </summary>
    Public Sub Copy(ByVal BrazilianTest As PointUtilities.BrazilianTest, _
              Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)

        Try

            ' Keys are saved before the copy because CopyDataRow followed by Load overwrites them
            ' with the source test's keys.
            Dim mySampleId As System.Guid = SampleId
            Dim myTestId As System.Guid = TestId
            DBUtilities.dbMisc.CopyDataRow(BrazilianTest.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)

            If KeepKey Then
                SampleId = mySampleId
                TestId = myTestId
                ' Only the two key columns are written back, so the other columns keep the values
                ' just copied from the source row.
                UpdateRowKeys()
            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' UpdateRow and UpdateRowKeys never write DataSourceId, so this method writes it to both the
    ''' field and the row itself.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As System.Guid)

        Try

            Me.DataSourceId = DataSourceId
            DataRow.Item("DataSourceId") = DataSourceId

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Columns go through nz with fallbacks: -999 for the numeric columns, an empty string for the
    ''' text columns, Guid.Empty for the IDs and 1 January 1900 for Duration, the same values
    ''' UpdateRow passes to nulv.
    ''' </summary>
    Public Sub Load(ByVal DataRow As System.Data.DataRow)

        Try

            SampleId = Utilities.Strings.nz(DataRow("SampleId"), System.Guid.Empty)
            TestId = Utilities.Strings.nz(DataRow("TestId"), System.Guid.Empty)
            Distance = Utilities.Strings.nz(DataRow("Distance"), -999)
            Condition = Utilities.Strings.nz(DataRow("Condition"), "")
            Duration = Utilities.Strings.nz(DataRow("Duration"), New Date(1900, 1, 1))
            StressRate = Utilities.Strings.nz(DataRow("StressRate"), -999)
            MC = Utilities.Strings.nz(DataRow("MC"), -999)
            TS = Utilities.Strings.nz(DataRow("TS"), -999)
            Failure = Utilities.Strings.nz(DataRow("Failure"), "")
            Description = Utilities.Strings.nz(DataRow("Description"), "")
            TestLayerId = Utilities.Strings.nz(DataRow("TestLayerId"), System.Guid.Empty)
            DataSourceId = Utilities.Strings.nz(DataRow("DataSourceId"), System.Guid.Empty)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Writes just the two key columns, used by Copy when KeepKey is set so the rest of the row is
    ''' left as it is.
    ''' </summary>
    Public Sub UpdateRowKeys()

        Try

            DataRow("SampleId") = Utilities.Strings.nulv(SampleId, System.Guid.Empty)
            DataRow("TestId") = Utilities.Strings.nulv(TestId, System.Guid.Empty)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Writes every field back except DataSourceId, which only Load reads and SetDataSource writes.
    ''' </summary>
    Public Sub UpdateRow()

        Try

            DataRow("SampleId") = Utilities.Strings.nulv(SampleId, System.Guid.Empty)
            DataRow("TestId") = Utilities.Strings.nulv(TestId, System.Guid.Empty)
            DataRow("Distance") = Utilities.Strings.nulv(Distance, -999)
            DataRow("Condition") = Utilities.Strings.nulv(Condition, "")
            DataRow("Duration") = Utilities.Strings.nulv(Duration, New Date(1900, 1, 1))
            DataRow("StressRate") = Utilities.Strings.nulv(StressRate, -999)
            DataRow("MC") = Utilities.Strings.nulv(MC, -999)
            DataRow("TS") = Utilities.Strings.nulv(TS, -999)
            DataRow("Failure") = Utilities.Strings.nulv(Failure, "")
            DataRow("Description") = Utilities.Strings.nulv(Description, "")
            DataRow("TestLayerId") = Utilities.Strings.nulv(TestLayerId, System.Guid.Empty)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Sub Delete()

        Try

            ' Marks the row deleted in its table; Sample, Point and the fields are left unchanged.
            DataRow.Delete()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Shared Function FindByDistance(ByVal Distance As Single) As System.Predicate(Of PointUtilities.BrazilianTest)

        ' Compares with a 0.0001 tolerance because Distance is a Single: searching for 1.5 matches
        ' a stored 1.50005 (difference 0.00005) but not 1.5002 (difference 0.0002).
        Return New System.Predicate(Of PointUtilities.BrazilianTest)(Function(BrazilianTest2 As PointUtilities.BrazilianTest) System.Math.Abs(BrazilianTest2.Distance - Distance) < 0.0001)

    End Function

End Class
