' Loads a delimited text file into one DataTable named "Data" inside DSet, with all the work done
' in the constructor. Each non-empty trimmed line is split into fields. The first such line either
' names the columns or only fixes the column count, using F1, F2 and so on as names while also
' becoming a data row. When no delimiter is given, the first line that contains a comma, a
' semicolon or a space decides it, in that order of priority.
Option Compare Text
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports Utilities.Strings

Public Class ImportCSV

    Sub New(ByVal Filename As String, Optional ByVal DecimalSymbol As String = ".", Optional ByVal Delimiter As String = "", Optional ByVal HeaderRow As Boolean = False)
        Dim FileReader As StreamReader
        Dim RowStr As String
        Dim SeqNum As Integer
        Dim Sequence As Integer
        Dim RowList As List(Of String)
        Dim DTable As DataTable = Nothing
        Dim DRow As DataRow = Nothing
        Dim DataTableName As String = "Data"
        Dim I4 As Integer
        Dim ColumnCount As Integer

        FileReader = New StreamReader(Filename, System.Text.Encoding.Default)
        Try
            If DecimalSymbol = "" Then DecimalSymbol = "."
            Me.Filename = Filename
            Me.DecimalSymbol = DecimalSymbol
            ' This is set before detection, so the field keeps the delimiter as passed in and not
            ' the one detected below.
            Me.Delimiter = Delimiter
            DTable = New DataTable(DataTableName)

            Sequence = 0
            ' Loop Until checks Peek after each line, so Continue Do on a blank line still tests
            ' for end of file. An empty file ends after one pass and adds a table with no columns.
            Do
                RowStr = Trim(FileReader.ReadLine)
                If RowStr = "" Then
                    Continue Do
                End If
                ' Detection repeats on each line until one contains a separator. A comma wins over
                ' the others, so "1,5 2,5" is split on commas.
                If Delimiter = "" Then
                    If InStr(RowStr, ",") <> 0 Then
                        Delimiter = ","
                    ElseIf InStr(RowStr, ";") <> 0 Then
                        Delimiter = ";"
                    ElseIf InStr(RowStr, " ") <> 0 Then
                        Delimiter = " "
                    End If
                End If
                If Delimiter = " " Then
                    change(RowStr, "  ", " ")
                    change(RowStr, "  ", " ")
                    change(RowStr, "  ", " ")
                End If
                RowList = LineSplit(RowStr, Delimiter)
                ' Sequence counts only non-empty lines, so the header is the first non-blank line.
                ' A blank header cell at position 3 becomes "Field003".
                If Sequence = 0 AndAlso HeaderRow Then
                    For I4 = 0 To RowList.Count - 1
                        DTable.Columns.Add(nz(RowList(I4), "Field" & Format(I4 + 1, "000")))
                    Next
                    ColumnCount = RowList.Count
                Else
                    If Sequence = 0 AndAlso HeaderRow = False Then
                        For I4 = 0 To RowList.Count - 1
                            DTable.Columns.Add("F" & I4 + 1)
                        Next
                        ColumnCount = RowList.Count
                    End If
                    DRow = DTable.NewRow
                    For I4 = 0 To RowList.Count - 1
                        ' Fields past the first line's count are dropped. Shorter lines leave the
                        ' remaining cells DBNull.
                        If I4 > ColumnCount - 1 Then Exit For
                        DRow(I4) = RowList(I4)
                    Next
                    DTable.Rows.Add(DRow)
                End If
                Sequence += 1
            Loop Until FileReader.Peek = -1
            ' The table reaches DSet only if the whole file is read without an exception.
            ' Otherwise the error is shown and DSet stays empty. AcceptChanges marks the loaded
            ' rows Unchanged.
            DSet.Tables.Add(DTable)
            DTable.AcceptChanges()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            FileReader.Close()
        End Try
    End Sub

    Public DSet As New DataSet
    Public Filename As String
    Public DecimalSymbol As String
    Public Delimiter As String
End Class
