' Represents one entry of the point-status lookup data, matched by a Setup name and a Status code
' and carrying a type, description, remark, JupiterId and active flag. The entry is stored in
' PointDataSet.PointStatusDataTab. Load fills the fields from the inherited DataRow, UpdateRow
' writes them back, and Copy pulls values from another entry's row. Option Compare Text makes
' every string comparison in this file case-insensitive, which affects the Setup match in
' FindByPointStatus.
Option Compare Text

Imports ProjectionUtilities.Wgs84
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports JupiterUtilities3
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports ProjectionUtilities
Imports LogUtilities
Imports DBUtilities
Imports JupiterUtilities3.PointExt
Imports Utilities

Partial Public Class PointStatus
    Inherits PointObject

#Region " Members "

    ''' <summary>
    ''' Data set whose PointStatusDataTab holds this entry's row; the second constructor appends new
    ''' rows there.
    ''' </summary>
    Public PointDataSet As PointDataSet

#End Region

#Region " Fields "

    ''' <summary>
    ''' Public backing fields; their values reach the row only through UpdateRow.
    ''' </summary>
    Public _Setup As String
    Public _Status As Integer
    Public _Type As Integer
    Public _Description As String
    Public _Remark As String
    Public _JupiterId As String
    Public _Active As Boolean

#End Region

#Region " Properties "

    Public Property Setup() As String
        Get
            Setup = _Setup
        End Get
        Set(ByVal Value As String)
            _Setup = Value
        End Set
    End Property
    Public Property Status() As Integer
        Get
            Status = _Status
        End Get
        Set(ByVal Value As Integer)
            _Status = Value
        End Set
    End Property
    Public Property Type() As Integer
        Get
            Type = _Type
        End Get
        Set(ByVal Value As Integer)
            _Type = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Description = _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property
    Public Property Remark() As String
        Get
            Remark = _Remark
        End Get
        Set(ByVal Value As String)
            _Remark = Value
        End Set
    End Property
    Public Property JupiterId() As String
        Get
            JupiterId = _JupiterId
        End Get
        Set(ByVal Value As String)
            _JupiterId = Value
        End Set
    End Property
    Public Property Active() As Boolean
        Get
            Active = _Active
        End Get
        Set(ByVal Value As Boolean)
            _Active = Value
        End Set
    End Property
    
#End Region

#Region " Constructors "

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Wraps an existing status row and loads its values into the fields.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)

        Try

            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow

            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new status row. Load is not called first, so UpdateRow writes the fields' type
    ''' defaults before the row is added. Those defaults are Status and Type 0, Active False, and
    ''' string fields Nothing, which are handed to nulv with an empty-string fallback.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)

        Try

            Me.PointDataSet = PointDataSet
            DataRow = Me.PointDataSet.PointStatusDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.PointStatusDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region " Utilities "

    Public Sub Load(ByVal DataRow As DataRow)

        Try

            Me.Setup = Strings.nz(DataRow("Setup"), "")
            ' A DBNull Status or Type loads as -999 and a DBNull Active as False, matching the
            ' fallbacks UpdateRow uses.
            Me.Status = Strings.nz(DataRow("Status"), -999)
            Me.Type = Strings.nz(DataRow("Type"), -999)
            Me.Description = Strings.nz(DataRow("Description"), "")
            Me.Remark = Strings.nz(DataRow("Remark"), "")
            Me.JupiterId = Strings.nz(DataRow("JupiterId"), "")
            Me.Active = Strings.nz(DataRow("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub UpdateRow()

        Try

            DataRow("Setup") = Strings.nulv(Me.Setup, "")
            DataRow("Status") = Strings.nulv(Me.Status, -999)
            DataRow("Type") = Strings.nulv(Me.Type, -999)
            DataRow("Description") = Strings.nulv(Me.Description, "")
            DataRow("Remark") = Strings.nulv(Me.Remark, "")
            DataRow("JupiterId") = Strings.nulv(Me.JupiterId, "")
            ' Active is a non-nullable Boolean, so it is written directly without a fallback.
            DataRow("Active") = Me.Active

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies another entry's column values into this row, then reloads the fields so they match.
    ''' Unlike PointEvent.Copy, there is no option to keep the original Setup and Status.
    ''' </summary>
    Public Sub Copy(ByVal PointStatus As PointStatus, Optional ByVal OverwriteIfNull As Boolean = False)

        Try

            DBUtilities.dbMisc.CopyDataRow(PointStatus.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Uses DataRow.Delete: an Added row leaves the table immediately, and an existing one is
    ''' marked Deleted.
    ''' </summary>
    Public Sub Delete()

        Try

            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region " Shared Methods "

    ''' <summary>
    ''' Predicate matching both Setup and Status; And evaluates both comparisons. Under Option
    ''' Compare Text, a Setup of 'Main' also matches 'MAIN'.
    ''' </summary>
    Public Shared Function FindByPointStatus(ByVal Setup As String, ByVal Status As Integer) As Predicate(Of PointStatus)
        Return Function(PointStatus2 As PointStatus) Setup = PointStatus2.Setup And Status = PointStatus2.Status
    End Function

    ''' <summary>
    ''' Status is a String here, compared with the Integer property, so Visual Basic converts the
    ''' string to a number. '3' matches a Status of 3, and a non-numeric string makes the comparison
    ''' throw.
    ''' </summary>
    Public Shared Function FindByPointStatus(ByVal Status As String) As Predicate(Of PointStatus)
        Return Function(PointStatus2 As PointStatus) Status = PointStatus2.Status
    End Function

#End Region

End Class
