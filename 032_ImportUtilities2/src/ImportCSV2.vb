' Reads a delimited text file into a DataTable named Data inside a DataSet, and writes every table
' of a DataSet back out as delimited text. One constructor only stores settings around a DataSet
' supplied by the caller, for a later Save. The other parses the file at once: it reads line by
' line, builds columns from the first non-blank line, and adds each later line as a row of
' strings, the first line too when there is no header. Save walks the DataSet's tables, picks one
' output file per table and formats each cell by its runtime type. Errors inside the Try blocks
' are shown in a message box rather than raised.
Option Compare Text
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.IO
Imports Utilities

Public Class ImportCSV2

    Public MetaDB As MetaDataUtilities2.metaDB
    ''' <summary>
    ''' Holds the tables read or to be saved; the parsing constructor adds its Data table here, and
    ''' Save writes every table it contains.
    ''' </summary>
    Public DSet As New DataSet
    Public Filename As String
    Public Delimiter As String
    Public DecimalSymbol As String
    Public HeaderRow As Boolean
    Public HasError As Boolean

    ''' <summary>
    ''' Wraps an existing DataSet for a later Save; nothing is read from disk here.
    ''' </summary>
    Public Sub New(Filename As String, DSet As DataSet, Optional Delimiter As String = ";", Optional DecimalSymbol As String = ".", Optional HeaderRow As Boolean = False)
        Try
            Me.MetaDB = MetaDB
            Me.Filename = Filename
            Me.DSet = DSet
            Me.Delimiter = Delimiter
            Me.DecimalSymbol = DecimalSymbol
            Me.HeaderRow = HeaderRow
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Parses Filename immediately; an empty Delimiter asks for the separator to be detected from
    ''' the first non-blank line.
    ''' </summary>
    Public Sub New(Filename As String, Optional Delimiter As String = ";", Optional DecimalSymbol As String = ".", Optional HeaderRow As Boolean = False)
        Dim Line As String
        ' Opened with the system default encoding outside the Try, and closed in the Finally block
        ' even when parsing fails.
        Dim SR As StreamReader = New StreamReader(Filename, System.Text.Encoding.Default)
        Dim DT As DataTable = Nothing
        Dim DR As DataRow = Nothing
        Dim T_Name As String = "Data"
        Dim i As Integer
        Dim n As Integer
        Dim FieldCount As Integer
        Try
            Me.Filename = Filename
            Me.Delimiter = Delimiter
            Me.DecimalSymbol = DecimalSymbol
            DT = New DataTable(T_Name)
            n = 0
            Do
                ' ReadLine returns Nothing at end of stream and Trim turns that into an empty
                ' string, so blank lines are skipped and control goes straight to the Peek test.
                Line = Trim(SR.ReadLine)
                If Line = "" Then
                    Continue Do
                End If
                If Delimiter = "" Then
                    ' Checked in the order comma, semicolon, space, so a line such as a;b,c picks
                    ' the comma; once set, the local Delimiter is no longer empty and later lines
                    ' are not examined.
                    If InStr(Line, ",") Then
                        Delimiter = ","
                    ElseIf InStr(Line, ";") Then
                        Delimiter = ";"
                    ElseIf InStr(Line, " ") Then
                        Delimiter = " "
                    End If
                End If
                If Delimiter = " " Then
                    Line.change("  ", " ")
                    Line.change("  ", " ")
                    Line.change("  ", " ")
                End If
                Dim S As List(Of String) = Line.LineSplit(Delimiter)
                ' Only the first non-blank line can be a header, because n counts only lines that
                ' reached the split.
                If n = 0 AndAlso HeaderRow Then
                    For i = 0 To S.Count - 1
                        ' Format pads the position to three digits, so the third field's fallback
                        ' name is Field003.
                        DT.Columns.Add(S(i).nz("Field" & Format(i + 1, "000")))
                    Next
                    ' FieldCount fixes the width: later lines with more fields are cut at this
                    ' count, and shorter ones leave the trailing cells DBNull.
                    FieldCount = S.Count
                Else
                    ' Without a header, columns are named F1, F2 and so on, and the same first
                    ' line is still stored as a data row below.
                    If n = 0 AndAlso Not HeaderRow Then
                        For i = 0 To S.Count - 1
                            DT.Columns.Add("F" & (i + 1))
                        Next
                        FieldCount = S.Count
                    End If
                    DR = DT.NewRow
                    For i = 0 To S.Count - 1
                        If i > FieldCount - 1 Then
                            Exit For
                        End If
                        DR(i) = S(i)
                    Next
                    DT.Rows.Add(DR)
                End If
                n += 1
            Loop Until SR.Peek() = -1
            Me.DSet.Tables.Add(DT)
            ' Marks the loaded rows Unchanged, so later edits show up as Modified rather than
            ' Added.
            DT.AcceptChanges()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            SR.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes each table of DSet to its own file, overwriting any existing file, with Me.Delimiter
    ''' between cells and a header line only when HeaderRow is set.
    ''' </summary>
    Public Sub Save()
        Dim DT As DataTable
        Dim DR As DataRow
        Dim Header As String
        Dim Line As String
        Dim CellStr As String
        Dim i As Integer
        Dim j As Integer
        Dim FieldCount As Integer
        Dim Filename As String
        Dim SW As StreamWriter
        Try
            ' Despite its name, FieldCount holds the last table index here.
            FieldCount = DSet.Tables.Count - 1
            For j = 0 To FieldCount
                DT = DSet.Tables(j)
                ' With a single table the file is Filename itself; with several, the table name is
                ' added after an underscore so each table gets its own file.
                If DSet.Tables.Count = 1 Then
                    Filename = Me.Filename
                Else
                    Dim Path As String = FindPath(Me.Filename)
                    Dim Name As String = FindName(Me.Filename)
                    Dim Ext As String = FindExtension(Me.Filename)
                    Filename = Path & "\" & Name & "_" & DT.TableName & "." & Ext
                End If
                SW = New StreamWriter(Filename, False, System.Text.Encoding.Default)
                If Me.HeaderRow Then
                    Header = ""
                    For i = 0 To DT.Columns.Count - 1
                        If Header <> "" Then
                            Header += Me.Delimiter
                        End If
                        Header += DT.Columns(i).ColumnName
                    Next
                    SW.WriteLine(Header)
                End If
                For Each DR In DT.Rows
                    Line = ""
                    For i = 0 To DT.Columns.Count - 1
                        If i > 0 Then
                            Line += Me.Delimiter
                        End If
                        ' DBNull cells become empty text, so an empty string and a missing value
                        ' look the same in the output.
                        If IsDBNull(DR(i)) Then
                            CellStr = ""
                        ElseIf DR(i).GetType Is System.Type.GetType("System.Boolean") Then
                            CellStr = DR(i)
                        ElseIf DR(i).GetType Is System.Type.GetType("System.Byte") Then
                            CellStr = DR(i)
                        ElseIf DR(i).GetType Is System.Type.GetType("System.DateTime") Then
                            ' Dates are written as plain digits in the form yyyyMMdd HHmmss.
                            CellStr = Format(DR(i), "yyyyMMdd HHmmss")
                        ElseIf DR(i).GetType Is System.Type.GetType("System.Double") Then
                            ' Str always uses a period and puts a leading space before
                            ' non-negative numbers, so 2.5 becomes " 2.5" before DecimalSymbol is
                            ' applied.
                            CellStr = Str(DR(i))
                            CellStr.change(".", Me.DecimalSymbol)
                        ElseIf DR(i).GetType Is System.Type.GetType("System.Int16") Then
                            CellStr = DR(i)
                        ElseIf DR(i).GetType Is System.Type.GetType("System.Int32") Then
                            CellStr = DR(i)
                        ElseIf DR(i).GetType Is System.Type.GetType("System.Int64") Then
                            CellStr = DR(i)
                        ElseIf DR(i).GetType Is System.Type.GetType("System.Integer") Then
                            CellStr = DR(i)
                        ElseIf DR(i).GetType Is System.Type.GetType("System.Long") Then
                            CellStr = DR(i)
                        ElseIf DR(i).GetType Is System.Type.GetType("System.Text") Then
                            CellStr = DR(i)
                        ElseIf DR(i).GetType Is System.Type.GetType("System.String") Then
                            CellStr = DR(i)
                        ElseIf DR(i).GetType Is System.Type.GetType("System.Single") Then
                            CellStr = Str(DR(i))
                            CellStr.change(".", Me.DecimalSymbol)
                        ElseIf DR(i).GetType Is System.Type.GetType("System.Guid") Then
                            CellStr = DR(i).ToString
                        ElseIf DR(i).GetType.Name = "SqlGeometry" Then
                            CellStr = ""
                        Else
                            CellStr = DR(i).ToString
                        End If
                        Line += CellStr
                    Next
                    Line.change(vbCrLf, " ")
                    SW.WriteLine(Line)
                Next
                SW.Close()
            Next
        Catch ex As Exception
            ' An exception ends the whole save, so tables after the failing one are not written.
            MsgBox(ex.ToString)
        Finally
        End Try
    End Sub

End Class
