' Reads one dBASE file into DSet through the Jet OLE DB provider, using the file's directory as
' the data source and its name as the table queried.
Imports System.Data.OleDb

Imports Utilities

Public Class ImportDbf

    Public DSet As New DataSet

    Public Filename As String

    ''' <summary>
    ''' Import DBF file
    ''' </summary>
    ''' <param name="Filename">String Filename</param>
    ''' <remarks>
    ''' </remarks>
    Sub New(Filename As String)

        Dim cn As New OleDbConnection

        Try

            ' Jet's dBASE driver opens a folder rather than a file and treats each file in it as a
            ' table.
            Dim InputPath As String = FindPath(Filename)
            Dim InputFile As String = FindName(Filename)

            Dim str As String
            Dim cmd As String

            str = "SELECT * FROM [" + InputFile + "]"
            cmd = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + InputPath + ";Extended Properties=dBASE IV;User ID=Admin;Password="

            cn = New OleDbConnection(cmd)
            cn.Open()

            Dim da As New OleDbDataAdapter(str, cn)

            ' Fill adds a table holding every row of the file to DSet.
            da.Fill(DSet)

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally
            ' Runs after both success and failure; closing a connection that never opened does not
            ' throw.
            cn.Close()
        End Try

    End Sub

End Class
