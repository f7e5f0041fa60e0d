' Holds a file name field and a DataSet that starts empty.
Imports Microsoft.VisualBasic.FileIO

Public Class ImportDatabase

    Sub New(ByVal Filename As String)
    End Sub

    Public DSet As DataSet = New DataSet
    Public Filename As String

End Class
