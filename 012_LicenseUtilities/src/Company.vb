Option Compare Text

Imports Utilities.Strings

''' <summary>
''' One row of the licence database's Companies table with its users. License is not read from the
''' row: Installation sets it from LicenseStart and LicenseEnd.
''' </summary>
Public Class Company
    Public Property CompanyId As Guid
    Public Property Company As String
    Public Property LicenseType As Installation.LicenseType
    Public Property LicenseStart As Date
    Public Property LicenseEnd As Date
    Public Property LicenseConcurrent As Integer
    Public Property License As Boolean

    Public LicenseDataSet As LicenseDataSet
    Public DataRow As DataRow
    Public Users As New List(Of User)

    Public Sub New(LicenseDataSet As LicenseDataSet, DataRow As DataRow)
        Try
            Me.LicenseDataSet = LicenseDataSet
            Me.DataRow = DataRow

            Load(DataRow)

            For Each row As DataRow In DataRow.GetChildRows("CompanyUsers")
                Users.Add(New User(Me, row))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(DataRow As DataRow)
        Try
            CompanyId = nz(DataRow("CompanyId"), Guid.Empty)
            Company = nz(DataRow("Company"), "")
            LicenseType = nz(DataRow("LicenseType"), Installation.LicenseType.SingleUser)
            ' A missing period reads as 1 January 1900, which has ended, so no licence follows.
            LicenseStart = nz(DataRow("LicenseStart"), New DateTime(1900, 1, 1))
            LicenseEnd = nz(DataRow("LicenseEnd"), New DateTime(1900, 1, 1))
            LicenseConcurrent = nz(DataRow("LicenseConcurrent"), 0)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
