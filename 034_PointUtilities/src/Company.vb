' Holds one row of the PointDataSet's companies table as typed fields: the company's key, names,
' address, type, active flag and reference strings. Load reads the row into the fields, and
' UpdateRow writes them back; Save runs UpdateRow before saving the dataset, so that order is
' needed for edits to persist. Copy pulls another company's row into this row and reloads. Option
' Compare Text makes the string = comparison in FindByCompany case-insensitive. Errors in the
' constructors, Load, UpdateRow, Copy and Delete appear in a message box and are not rethrown.
Option Compare Text

Imports DBUtilities
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Utilities

Public Class Company
    Inherits PointObject

    Public _CompanyId As Guid
    Public _Company As String
    Public _Name As String
    Public _JupiterId As String
    Public _Address As String
    Public _Town As String
    Public _Postalcode As Integer
    Public _CompanyType As String
    Public _Active As Boolean
    Public _FRef As String
    Public _FRefCom As String

    ''' <summary>
    ''' Passed in by both constructors; the new-row constructor and Save use it to reach the
    ''' companies table and the save.
    ''' </summary>
    Public PointDataSet As PointDataSet

    Public Property CompanyId As Guid
        Get
            Return _CompanyId
        End Get
        Set(value As Guid)
            _CompanyId = value
        End Set
    End Property

    Public Property Company As String
        Get
            Return _Company
        End Get
        Set(value As String)
            _Company = value
        End Set
    End Property

    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
        End Set
    End Property

    Public Property JupiterId As String
        Get
            Return _JupiterId
        End Get
        Set(value As String)
            _JupiterId = value
        End Set
    End Property

    Public Property Address As String
        Get
            Return _Address
        End Get
        Set(value As String)
            _Address = value
        End Set
    End Property


    Public Property Town As String
        Get
            Return _Town
        End Get
        Set(value As String)
            _Town = value
        End Set
    End Property

    Public Property Postalcode As Integer
        Get
            Return _Postalcode
        End Get
        Set(value As Integer)
            _Postalcode = value
        End Set
    End Property

    Public Property CompanyType As String
        Get
            Return _CompanyType
        End Get
        Set(value As String)
            _CompanyType = value
        End Set
    End Property

    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property

    Public Property FRef As String
        Get
            Return _FRef
        End Get
        Set(value As String)
            _FRef = value
        End Set
    End Property

    Public Property FRefCom As String
        Get
            Return _FRefCom
        End Get
        Set(value As String)
            _FRefCom = value
        End Set
    End Property


    ''' <summary>
    ''' Wraps an existing row as it stands; Load fills the fields from it, and the row is not
    ''' changed.
    ''' </summary>
    Public Sub New(PointDataSet As PointDataSet, DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' UpdateRow runs before Rows.Add, so the new row goes into the table already filled from the
    ''' fields. At this point those fields still hold their type defaults, such as an empty Guid and
    ''' Active False.
    ''' </summary>
    Public Sub New(PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            DataRow = Me.PointDataSet.CompaniesDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.CompaniesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' OverwriteIfNull is handed to dbMisc.CopyDataRow. The Load afterwards keeps the fields equal
    ''' to the copied row.
    ''' </summary>
    Public Sub Copy(Company As Company, Optional OverwriteIfNull As Boolean = False)
        Try
            dbMisc.CopyDataRow(Company.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each call to nz gets a fallback for its column: Guid.Empty for the key, "" for text, False
    ''' for Active and -999 for Postalcode.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            CompanyId = nz(DataRow.Item("CompanyId"), System.Guid.Empty)
            Company = nz(DataRow.Item("Company"), "")
            Name = nz(DataRow.Item("Name"), "")
            JupiterId = nz(DataRow.Item("JupiterId"), "")
            Address = nz(DataRow.Item("Address"), "")
            Town = nz(DataRow.Item("Town"), "")
            ' -999 is the fallback for Postalcode; UpdateRow passes the same -999 to nulv when
            ' writing the value back.
            Postalcode = nz(DataRow.Item("Postalcode"), -999)
            CompanyType = nz(DataRow.Item("CompanyType"), "")
            Active = nz(DataRow.Item("Active"), False)
            FRef = nz(DataRow.Item("FRef"), "")
            FRefCom = nz(DataRow.Item("FRefCom"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            DataRow.Item("CompanyId") = nulv(CompanyId, System.Guid.Empty)
            DataRow.Item("Company") = nulv(Company, "")
            DataRow.Item("Name") = nulv(Name, "")
            DataRow.Item("JupiterId") = nulv(JupiterId, "")
            DataRow.Item("Address") = nulv(Address, "")
            DataRow.Item("Town") = nulv(Town, "")
            DataRow.Item("Postalcode") = nulv(Postalcode, -999)
            DataRow.Item("CompanyType") = nulv(CompanyType, "")
            ' Active is written directly, with no nulv call, unlike every other column here.
            DataRow.Item("Active") = Active
            DataRow.Item("FRef") = nulv(FRef, "")
            DataRow.Item("FRefCom") = nulv(FRefCom, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' No Try block here, so a failing dataset save throws to the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        PointDataSet.Save(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' DataRow.Delete marks the row for deletion in the table; the fields in this object are left
    ''' as they were.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List.Find and similar searches that matches on the Guid key.
    ''' </summary>
    Public Shared Function FindByCompanyId(CompanyId As System.Guid) As System.Predicate(Of Company)
        Return Function(Company2 As Company) CompanyId = Company2.CompanyId
    End Function

    ''' <summary>
    ''' Because of Option Compare Text, FindByCompany("abc") also matches a company whose Company
    ''' value is "ABC".
    ''' </summary>
    Public Shared Function FindByCompany(Company As String) As System.Predicate(Of Company)
        Return Function(Company2 As Company) Company = Company2.Company
    End Function

End Class
