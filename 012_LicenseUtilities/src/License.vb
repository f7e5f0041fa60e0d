''' <summary>
''' Holds one license row tying a company to a page with an active flag: the constructor loads the
''' row into the properties, UpdateRow writes them back, and Save persists through the owning
''' company's LicenseDataSet, so Company must be set before Save.
''' </summary>
Public Class License
    Public _CompanyId As Guid
    Public Property CompanyId As Guid
        Get
            Return Me._CompanyId
        End Get
        Set(ByVal Value As Guid)
            Me._CompanyId = Value
        End Set
    End Property
    Public _LicenseId As Guid
    Public Property LicenseId As Guid
        Get
            Return Me._LicenseId
        End Get
        Set(ByVal Value As Guid)
            Me._LicenseId = Value
        End Set
    End Property
    Public _PageId As Guid
    Public Property PageId As Guid
        Get
            Return Me._PageId
        End Get
        Set(ByVal Value As Guid)
            Me._PageId = Value
        End Set
    End Property
    Public _Active As Boolean
    Public Property Active As Boolean
        Get
            Return Me._Active
        End Get
        Set(ByVal Value As Boolean)
            Me._Active = Value
        End Set
    End Property

    Public DataRow As DataRow
    Public Company As Company


    Public Sub New(Company As Company, DataRow As DataRow)
        Try
            Me.Company = Company
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Each column is read through Utilities.Strings.nz with a typed default; an error shows a
    ''' message box and leaves later properties unset.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim Notes As String = ""

        Try

            CompanyId = Utilities.Strings.nz(DataRow("CompanyId"), Guid.Empty)
            LicenseId = Utilities.Strings.nz(DataRow("LicenseId"), Guid.Empty)
            PageId = Utilities.Strings.nz(DataRow("PageId"), Guid.Empty)
            Active = Utilities.Strings.nz(DataRow("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow("CompanyId") = Utilities.Strings.nulv(CompanyId, Guid.Empty)
            DataRow("LicenseId") = Utilities.Strings.nulv(LicenseId, Guid.Empty)
            DataRow("PageId") = Utilities.Strings.nulv(PageId, Guid.Empty)
            ' Written directly, without the nulv wrapper the Guid columns use.
            DataRow("Active") = Active

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Persists the whole company dataset, not only this row, and has no Try, so save errors reach
    ''' the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Company.LicenseDataSet.Save()
    End Sub

    ''' <summary>
    ''' Only marks the row deleted; it leaves storage on the next LicenseDataSet.Save.
    ''' </summary>
    Public Sub Delete()

        Try
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
