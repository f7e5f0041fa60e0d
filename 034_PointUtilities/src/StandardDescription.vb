' Wraps one DataRow of syntax descriptions. The constructor copies the row's SyntaxId,
' DescriptionId, Abbreviation and Description columns into properties, and UpdateRow writes those
' property values back into the same row. Property edits reach the row only when UpdateRow is
' called.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Strings
Imports System.Data
Imports JupiterUtilities3
Imports DBUtilities
Imports Utilities

Public Class StandardDescription
    ''' <summary>
    ''' Neither method here changes RowState, so callers must set it themselves.
    ''' </summary>
    Public RowState As System.Data.DataRowState = DataRowState.Unchanged
    Public _SyntaxId As Guid
    Public Property SyntaxId() As Guid
        Get
            Return _SyntaxId
        End Get
        Set(ByVal Value As Guid)
            _SyntaxId = Value
        End Set
    End Property
    Public _DescriptionId As Guid
    Public Property DescriptionId() As Guid
        Get
            Return _DescriptionId
        End Get
        Set(ByVal Value As Guid)
            _DescriptionId = Value
        End Set
    End Property
    Public _Abbreviation As String
    Public Property Abbreviation() As String
        Get
            Return _Abbreviation
        End Get
        Set(ByVal Value As String)
            _Abbreviation = Value
        End Set
    End Property
    Public _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property
    Public Syntax As Syntax
    ''' <summary>
    ''' Both methods read and write this row, so it must stay the one passed in.
    ''' </summary>
    Public DataRow As DataRow
    ''' <summary>
    ''' Any error, such as a missing column, is shown in a message box instead of thrown, so the
    ''' later properties keep their defaults.
    ''' </summary>
    Public Sub New(ByVal Syntax As Syntax, ByVal DataRow As DataRow)
        Try
            Me.Syntax = Syntax
            Me.DataRow = DataRow
            Me.SyntaxId = nz(DataRow("SyntaxId"), Guid.Empty)
            Me.DescriptionId = nz(DataRow("DescriptionId"), Guid.Empty)
            Me.Abbreviation = nz(DataRow("Abbreviation"), "")
            Me.Description = nz(DataRow("Description"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Columns are written one by one, so a failure leaves the earlier ones already changed.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("SyntaxId") = nulv(SyntaxId, Guid.Empty)
            DataRow("DescriptionId") = nulv(DescriptionId, Guid.Empty)
            DataRow("Abbreviation") = nulv(Abbreviation, "")
            DataRow("Description") = nulv(Description, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
