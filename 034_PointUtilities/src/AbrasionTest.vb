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

    Public Sub Load(DataRow As DataRow)
        Try
            TestId = nz(DataRow("TestId"), Guid.Empty)
            SampleId = nz(DataRow("SampleId"), Guid.Empty)
            TestNo = nz(DataRow("TestNo"), -999)
            TestDate = nz(DataRow("TestDate"), #1/1/1900#)
            Remark = nz(DataRow("Remark"), "")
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
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Shared Function FindByTestId(TestId As Guid) As Predicate(Of AbrasionTest)
        Return Function(Item As AbrasionTest) Item.TestId = TestId
    End Function

End Class
