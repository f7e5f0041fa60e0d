' Maps one row of the Pages table to a PageId and a Page name, reading columns in through Load
' with null defaults and writing them back through UpdateRow.
Imports Utilities

Public Class Page
    Public _PageId As Guid
    Property PageId As Guid
        Get
            Return _PageId
        End Get
        Set(value As Guid)
            _PageId = value
        End Set
    End Property
    Public _Page As String
    Property Page As String
        Get
            Return _Page
        End Get
        Set(value As String)
            _Page = value
        End Set
    End Property
    ''' <summary>
    ''' Must be assigned before UpdateRow, Save or Delete is called.
    ''' </summary>
    Public DataRow As DataRow

    Private Sub Load(DataRow As DataRow)
        Dim ErrMsg As String = ""
        Try
            PageId = CType(nz(DataRow("PageId"), Guid.Empty), Guid)
            Page = CStr(nz(DataRow("Page"), ""))

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Public Sub UpdateRow()
        Try
            DataRow("PageId") = nulv(PageId, Guid.Empty)
            DataRow("Page") = nulv(Page, "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Only copies values into the row; the database is written when the LicenseDataSet is saved.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
    End Sub

    Public Sub Delete()
        Try
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
