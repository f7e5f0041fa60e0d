' Holds the link row that ties a report to a block and mirrors its four columns as properties.
' LoadReference reads them out of a row, and UpdateReferenceRow writes them back into that same
' row.
Imports Utilities.Strings

Public Class ReportBlockReference

    Property ReportId As Guid
    Property ReportBlockId As Guid
    Property BlockId As Guid
    Property Active As Boolean

    Public RRow As DataRow
    Public Report As Report
    Sub New()
    End Sub
    Sub New(Report As Report, RRow As DataRow)
        Try
            Me.Report = Report
            LoadReference(RRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The row is kept in RRow so that later UpdateReferenceRow calls write to it. Guid.Empty and
    ''' False are the defaults passed to nz here.
    ''' </summary>
    Sub LoadReference(RRow As DataRow)

        Try
            Me.RRow = RRow
            ReportId = nz(RRow("ReportId"), Guid.Empty)
            ReportBlockId = nz(RRow("ReportBlockId"), Guid.Empty)
            BlockId = nz(RRow("BlockId"), Guid.Empty)
            Active = nz(RRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub UpdateReferenceRow()

        Try
            RRow("ReportId") = nulv(ReportId, Guid.Empty)
            RRow("ReportBlockId") = nulv(ReportBlockId, Guid.Empty)
            RRow("BlockId") = nulv(BlockId, Guid.Empty)
            RRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


End Class
