' Holds a setup name and description read from one data row, linked to its owning Draw.
Imports DBUtilities
Imports DBUtilities.SQL_Statements
Imports Utilities
Public Class DrawSetup
    Public _Setup As String
    Public Property Setup As String
        Get
            Return _Setup
        End Get
        Set(value As String)
            _Setup = value
        End Set
    End Property
    Public _Description As String
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property

    Public Draw As Draw
    Public Sub New(Draw As Draw, SRow As DataRow)
        Me.Draw = Draw
        ' Fills the properties as soon as the object is constructed, from the row the caller
        ' supplies.
        Call Load(SRow)
    End Sub
    Public Sub Load(SRow As DataRow)
        ' A missing Setup or Description column is reported in a message box instead of being
        ' passed to the caller.
        Try
            Setup = nz(SRow("Setup"), "")
            Description = nz(SRow("Description"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
