' Mirrors one abrasion-test DataRow in properties. Load reads the cells into the properties
' through nz with fixed fallbacks (Guid.Empty, -999, 1/1/1900, ""), and UpdateRow or UpdateRowKeys
' writes them back. Setting a property alone leaves the row unchanged until UpdateRow runs.
' SetDataSource is the only member that writes DataSourceId; Load and UpdateRow never touch it.
' Each constructor and Sub shows its own exceptions in a message box instead of throwing.
Option Compare Text
Imports Utilities.Strings

''' <summary>
''' An abrasion test on a sample, a row of AbrasionTests (child of the sample through the relation
''' SampleAbrasionTests).
''' </summary>
Public Class AbrasionTest
    Inherits PointObject

    Public Property TestId As Guid
    Public Property SampleId As Guid
    Public Property TestNo As Integer
    Public Property TestDate As Date
    Public Property Remark As String
    Public Property Distance As Single
    Public Property DataSourceId As Guid
    ''' <summary>
    ''' Owning sample; the new-row constructor reaches the AbrasionTests table through it.
    ''' </summary>
    Public Sample As Sample

    Public Sub New(Sample As Sample, DataRow As DataRow)
        Try
            Me.Sample = Sample
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a new row for the sample, with a new TestId.
    ''' </summary>
    Public Sub New(Sample As Sample)
        Try
            Me.Sample = Sample
            DataRow = Sample.Point.PointDataSet.AbrasionTestsDataTab.NewRow
            Load(DataRow)
            SampleId = Sample.SampleId
            TestId = Guid.NewGuid
            UpdateRow()
            ' The row gets its keys through UpdateRow before Rows.Add, so it enters the table with
            ' TestId and SampleId already set.
            Sample.Point.PointDataSet.AbrasionTestsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the other test's row into this one and reloads; with KeepKey this test keeps its own
    ''' SampleId and TestId.
    ''' </summary>
    Public Sub Copy(AbrasionTest As AbrasionTest, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            ' Saved first because CopyDataRow and Load take over the other test's keys; KeepKey
            ' then restores them and rewrites only the key cells, leaving the copied values.
            Dim cSampleId As Guid = SampleId
            Dim cTestId As Guid = TestId
            DBUtilities.dbMisc.CopyDataRow(AbrasionTest.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            If KeepKey Then
                SampleId = cSampleId
                TestId = cTestId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub SetDataSource(DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            ' Written to the row at once, unlike the other properties.
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(DataRow As DataRow)
        Try
            ' These fallbacks match the ones UpdateRow passes to nulv, so the two lists must
            ' change together.
            TestId = nz(DataRow("TestId"), Guid.Empty)
            SampleId = nz(DataRow("SampleId"), Guid.Empty)
            TestNo = nz(DataRow("TestNo"), -999)
            TestDate = nz(DataRow("TestDate"), #1/1/1900#)
            Remark = nz(DataRow("Remark"), "")
            Distance = nz(DataRow("Distance"), -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRowKeys()
        Try
            DataRow("TestId") = nulv(TestId, Guid.Empty)
            DataRow("SampleId") = nulv(SampleId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow("TestId") = nulv(TestId, Guid.Empty)
            DataRow("SampleId") = nulv(SampleId, Guid.Empty)
            DataRow("TestNo") = nulv(TestNo, -999)
            DataRow("TestDate") = nulv(TestDate, #1/1/1900#)
            DataRow("Remark") = nulv(Remark, "")
            DataRow("Distance") = nulv(Distance, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Delete()
        Try
            ' Marks the row Deleted, or removes it outright if it was added since the last
            ' AcceptChanges; this object keeps its property values.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Shared Function FindByTestId(TestId As Guid) As Predicate(Of AbrasionTest)
        Return Function(Item As AbrasionTest) Item.TestId = TestId
    End Function

    ''' <summary>
    ''' Distances are Single, so they match within 1e-4.
    ''' </summary>
    Public Shared Function FindByDistance(Distance As Single) As Predicate(Of AbrasionTest)
        ' E.g. 1.5 and 1.50005 match, while 1.5 and 1.5002 do not.
        Return Function(Item As AbrasionTest) Math.Abs(Item.Distance - Distance) < 0.0001
    End Function

End Class
