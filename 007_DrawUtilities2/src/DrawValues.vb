' Keeps a block of semicolon-separated text that is loaded from and saved back to a row's "Values"
' column, and parses that text into a DataTable. The constructor fills Text, Save writes it back,
' and DataTable turns the first line into column names and each later line into a row.
Option Compare Text
Imports Utilities
Imports Utilities.DataTableUtilities
Public Class DrawValues
    Public TableName As String
    Public Text As String
    Public Sub New()
    End Sub
    Public Sub New(ByVal VRow As DataRow, Optional ByVal TableName As String = "")
        Try
            Me.TableName = TableName
            Text = Trim(Utilities.Strings.nz(VRow("Values"), ""))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Save(ByVal VRow As DataRow)
        Try
            VRow("Values") = Utilities.Strings.nulv(Trim(Text), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Function DataTable() As DataTable
        Dim Table As New DataTable
        Dim Row As DataRow
        Dim c As Integer = 0
        Dim i As Integer = 0
        Try
            If TableName <> "" Then Table.TableName = TableName
            Text = Trim(Text)
            ' Lines are split on carriage return only, so the line feed of a CR LF pair stays at
            ' the start of the next line until the per-value cleanup removes it.
            Dim Lines As String() = Text.Split(ControlChars.Cr)
            For Each l As String In Lines
                Row = Table.NewRow
                c = 0
                Dim Values As String() = l.Split(";"c)
                For Each s As String In Values
                    s = Trim(s)
                    Utilities.Strings.change(s, ",", ".")
                    Utilities.Strings.change(s, ControlChars.Cr, "")
                    Utilities.Strings.change(s, ControlChars.Lf, "")
                    Utilities.Strings.change(s, ControlChars.Tab, " ")
                    ' The first line (i = 0) only creates columns. Later lines fill cells by
                    ' position, so a data line with more fields than the header has fails and ends
                    ' in the Catch. For example, "A;B" then "1;2" gives columns A and B and one
                    ' row holding 1 and 2.
                    If i = 0 Then
                        Table.Columns.Add(s)
                    Else
                        Row(c) = s
                    End If
                    c = c + 1
                Next
                ' The header line is never added as a data row.
                If i > 0 Then Table.Rows.Add(Row)
                i = i + 1
            Next
            Return Table
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Any parse error shows a message and returns Nothing instead of a partial table.
            Return Nothing
        End Try
    End Function
End Class
