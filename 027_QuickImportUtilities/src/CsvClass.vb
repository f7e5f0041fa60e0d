' Reads tabular data into DataSets from three sources: delimited text files, workbook files, and a
' database that holds import definitions. ImportCSV parses a text file line by line in its
' constructor into one table named "Data". ImportExcel2's constructor picks a loader by file
' extension and content, either a Telerik import followed by a marker-driven or plain sheet copy,
' or an OLE DB read, and then runs RepairDSet. ImportDataSet loads the Imports and ImportColumns
' tables through dbTable, relates them on ImportId, and writes them back with Save. Option Compare
' Text makes string = and Select Case comparisons case-insensitive, so a marker such as "#value"
' also matches.
Option Compare Text
Imports System.Data
Imports System.Text
Imports System.IO
Imports Telerik.Windows.Documents
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports System.Data.OleDb
Imports DBUtilities
Imports MetaDataUtilities2
Imports Utilities
''' <summary>
''' Parses the whole file in the constructor; afterwards DSet holds a single table named "Data"
''' whose values are all strings.
''' </summary>
Public Class ImportCSV
Public DSet As New DataSet
Public Filename As String
''' <summary>
''' Holds the delimiter as passed in; auto-detection only changes the local parameter, so this stays
''' "" when the delimiter was detected.
''' </summary>
Public Delimiter As String

Public Sub New(ByVal Filename As String,
                Optional Delimiter As String = "",
                Optional HeaderRow As Boolean = False,
                Optional MaxColumns As Integer = -1)
    ' Opened before the Try, so a missing or locked file raises to the caller instead of showing a
    ' message box.
    Dim ts As StreamReader = New StreamReader(Filename, System.Text.Encoding.Default)
	Dim Line As String
	Dim DTable As DataTable = Nothing
    Dim DRow As DataRow = Nothing
    Dim TableName = "Data"
    Dim i, n, ColumnCount As Integer
    Dim ParsedInfo As List(Of String) = New List(Of String)
	Try
            Me.Filename = Filename
            Me.Delimiter = Delimiter
            DTable = New DataTable(TableName)
			n = 0
            Do
                ' Trim drops leading and trailing blanks, and blank lines are skipped without
                ' counting toward n, so the first non-blank line is the one that defines the
                ' columns.
                Line = Trim(ts.ReadLine())
                If Line = "" Then
                Else
                    ' Detection runs on the first non-blank line and then sticks, with priority
                    ' comma, then semicolon, then space; "a;b c" picks ";". If none is found it
                    ' stays "" and is tried again on the next line.
                    If Delimiter = "" Then
                        If InStr(Line, ",") <> 0 Then
                            Delimiter = ","
                        ElseIf InStr(Line, ";") <> 0 Then
                            Delimiter = ";"
                        ElseIf InStr(Line, " ") <> 0 Then
                            Delimiter = " "
                        End If
                    End If
                    If Delimiter = " " Then
                        change(Line, "  ", " ")
                        change(Line, "  ", " ")
                        change(Line, "  ", " ")
                    End If
                    ParsedInfo.Clear()
                    ' ColumnCount is still 0 while the first line is read, so that line always
                    ' goes through LineSplit. Later lines in one-column files keep the whole line,
                    ' and two-column files split at the first delimiter only, so "a,b,c" gives "a"
                    ' and "b,c".
                    If ColumnCount = 1 Then
                        ParsedInfo.Add(Line)
                    ElseIf ColumnCount = 2 Then
                        i = InStr(Line, Delimiter)
                        ParsedInfo.Add(Mid(Line, 1, i - 1))
                        ParsedInfo.Add(Mid(Line, i + 1))
                    Else
                        ParsedInfo = LineSplit(Line, Delimiter)
                    End If

                    ' The first row fixes the column count, capped at MaxColumns when it is
                    ' positive; later rows never add columns.
                    If n = 0 AndAlso HeaderRow Then
                        If MaxColumns > 0 AndAlso ParsedInfo.Count > MaxColumns Then
                            ColumnCount = MaxColumns
                        Else
                            ColumnCount = ParsedInfo.Count
                        End If
                        ' After the warning the table gets two columns, and every following line
                        ' then takes the two-column split.
                        If ColumnCount > 255 Then 'Excel Limit
                            MsgBox("Cannot parse file data - Too many columns", vbExclamation)
                            ColumnCount = 2
                        End If
                        For i = 0 To ColumnCount - 1 'Add Columns to DataTable
                            ' Header text becomes the column names; the format gives fallbacks
                            ' like Column001. A repeated header name makes Columns.Add throw,
                            ' which ends parsing in the Catch.
                            DTable.Columns.Add(nz(ParsedInfo(i), "Column" & Format(i + 1, "000")))
                        Next
                    ElseIf n = 0 AndAlso Not HeaderRow Then
                        If MaxColumns > 0 AndAlso ParsedInfo.Count > MaxColumns Then
                            ColumnCount = MaxColumns
                        Else
                            ColumnCount = ParsedInfo.Count
                        End If
                        If ColumnCount > 255 Then 'Excel Limit
                            MsgBox("Cannot parse file data - Too many columns", vbExclamation)
                            ColumnCount = 2
                        End If
                        ' Without a header row the columns are named Column001, Column002, and so
                        ' on, and the first line is kept as data.
                        For i = 0 To ColumnCount - 1 'Add Columns to DataTable
                            DTable.Columns.Add("Column" & Format(i + 1, "000"))
                        Next
                        DRow = DTable.NewRow()
                        For i = 0 To ParsedInfo.Count - 1
                            ' Fields beyond ColumnCount are dropped; a short line leaves its
                            ' trailing cells DBNull.
                            If i > ColumnCount - 1 Then Exit For
                            DRow(i) = ParsedInfo(i)
                        Next
                        DTable.Rows.Add(DRow)
                    Else
                        DRow = DTable.NewRow()
                        For i = 0 To ParsedInfo.Count - 1
                            If i > ColumnCount - 1 Then Exit For
                            DRow(i) = ParsedInfo(i)
                        Next
                        DTable.Rows.Add(DRow)
                    End If
				' Counts only non-blank lines, so n = 0 always means the first line with content.
				n = n + 1
				End If
		Loop Until ts.Peek = -1
			DSet.Tables.Add(DTable)
			' Marks every row Unchanged, so the table does not report the parsed rows as pending
			' additions.
			DTable.AcceptChanges()
		Catch ex As Exception
			MsgBox(ex.ToString)
		Finally
			' Runs on success and on failure, so the reader is released either way.
			ts.Close()
		End Try
	End Sub
End Class
''' <summary>
''' Loads the import definitions (Imports as parent, ImportColumns as child) into DSet and saves
''' edits back through the dbTable wrappers.
''' </summary>
Public Class ImportDataSet
Public ConnectQuickImport As String
Public DSet As New DataSet
''' <summary>
''' Each dbTable is paired with the DataTable it exposes; the DataTable goes into DSet for editing,
''' while Save goes through the dbTable.
''' </summary>
Public ImportsDataTable As dbTable
Public ImportsDataTab As DataTable
Public ImportColumnsDataTable As dbTable
Public ImportColumnsDataTab As DataTable

''' <summary>
''' Leaves everything empty; LoadAll or LoadByFormat has to run before Save can be used.
''' </summary>
Public Sub New()
End Sub
Public Sub New(ConnectQuickImport As String)
	Try
		Me.ConnectQuickImport = ConnectQuickImport
		LoadAll
	Catch ex As Exception
		MsgBox(ex.ToString)
	End Try
End Sub
Public Sub New(ByVal ConnectQuickImport As String, ByVal DBFormat As String)
	Try
		Me.ConnectQuickImport = ConnectQuickImport
        LoadByFormat(DBFormat)
        Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' Replaces DSet on every call, so references to the previous DataSet no longer see reloaded
	''' data.
	''' </summary>
	Public Sub LoadAll
		Dim ErrMsg As String = ""
		Try
			DSet = New DataSet
            ImportsDataTable = New dbTable(ConnectQuickImport, "SELECT Imports.* FROM Imports ORDER BY Imports.Import", "Imports", True, False, ErrMsg, Nothing)
            ' A non-empty ErrMsg ends the load early, leaving DSet without tables and without the
            ' relation.
            If ErrMsg <> "" Then : Exit Sub : End If
            ImportsDataTab = ImportsDataTable.DataTable

            ' Ordering by ImportId and then Sequence keeps each import's columns together and in
            ' their defined order.
            ImportColumnsDataTable = New dbTable(ConnectQuickImport, "SELECT ImportColumns.* FROM ImportColumns ORDER BY ImportColumns.ImportId, ImportColumns.Sequence", "ImportColumns", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then : Exit Sub : End If
            ImportColumnsDataTab = ImportColumnsDataTable.DataTable

            DSet.Tables.Add(ImportsDataTab)
			DSet.Tables.Add(ImportColumnsDataTab)

            ' With createConstraints False no foreign key is created, so ImportColumns rows
            ' without a matching Imports row are still accepted.
            DSet.Relations.Add("ImportColumns", ImportsDataTab.Columns("ImportId"), ImportColumnsDataTab.Columns("ImportId"), False)
        Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	Public Sub LoadByFormat(ByVal DBFormat As String)
		Dim ErrMsg As String = ""
		Try
			DSet = New DataSet
            ' Doubling single quotes keeps the format inside the SQL string literal; "A'B" becomes
            ' 'A''B'.
            ImportsDataTable = New dbTable(ConnectQuickImport, "SELECT Imports.* FROM Imports WHERE Imports.DBFormat = '" & Replace(DBFormat, "'", "''") & "' ORDER BY Imports.Import", "Imports", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then : Exit Sub : End If
            ImportsDataTab = ImportsDataTable.DataTable

            ' The join limits the columns to imports of the same format, so every child row has
            ' its parent in ImportsDataTab for the relation.
            ImportColumnsDataTable = New dbTable(ConnectQuickImport, "SELECT ImportColumns.* FROM Imports INNER JOIN ImportColumns ON Imports.ImportId = ImportColumns.ImportId WHERE Imports.DBFormat = '" & Replace(DBFormat, "'", "''") & "' ORDER BY ImportColumns.ImportId, ImportColumns.Sequence", "ImportColumns", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then : Exit Sub : End If
            ImportColumnsDataTab = ImportColumnsDataTable.DataTable

            DSet.Tables.Add(ImportsDataTab)
			DSet.Tables.Add(ImportColumnsDataTab)
            DSet.Relations.Add("ImportColumns", ImportsDataTab.Columns("ImportId"), ImportColumnsDataTab.Columns("ImportId"), False)
        Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' Imports is saved before ImportColumns, putting the parent table ahead of the rows that refer
	''' to it by ImportId.
	''' </summary>
	Public Sub Save
		Dim ErrMsg As String = ""
		Try
            ImportsDataTable.Save(ErrMsg)
            ImportColumnsDataTable.Save(ErrMsg)
        Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
End Class
Public Class ImportExcel2
Public MetaDB As metaDB
Public DSet As New DataSet
Public Filename As String
Public Workbook As Workbook
Public HeaderRow As Boolean
''' <summary>
''' Set only by LoadXlsxTable when the marker layout cannot be mapped; the load then stops and keeps
''' the tables built so far.
''' </summary>
Public HasError As Boolean

''' <summary>
''' Wraps an existing DataSet with an empty workbook; nothing is loaded and RepairDSet is not run.
''' </summary>
Public Sub New(ByVal MetaDB As metaDB,
                   ByVal Filename As String,
                   ByVal DSet As DataSet)
    Try
        Me.MetaDB = MetaDB
        Me.Filename = Filename
        Me.DSet = DSet
        Workbook = New Workbook
    Catch ex As Exception
        MsgBox(ex.ToString)
    End Try
End Sub

Public Sub New(ByVal MetaDB As metaDB,
                ByVal Filename As String,
                Optional HeaderRow As Boolean = True)
    Try
        Me.MetaDB = MetaDB
        Me.Filename = Filename
        Me.HeaderRow = HeaderRow

        ' This is a case-insensitive substring test, so any name containing ".xlsx" takes the
        ' Telerik path and every other file goes to LoadXls through OLE DB.
        If InStr(Filename, ".xlsx", vbTextCompare) > 0 Then
            Dim fp As IWorkbookFormatProvider
            ' The provider is registered on each construction and then looked up by name to read
            ' the file stream.
            WorkbookFormatProvidersManager.RegisterFormatProvider(New XlsxFormatProvider)
            Workbook = New Workbook
            fp = WorkbookFormatProvidersManager.GetProviderByName("XlsxFormatProvider")
            Dim fs = New FileStream(Filename, FileMode.Open, FileAccess.Read)
            ' Import replaces the empty workbook created just above, and the stream is closed
            ' right after.
            Workbook = fp.Import(fs)
            fs.Close()
            'WorkBook is Now Ready
            If IsXlsxTableFile() Then
                LoadXlsxTable()
            Else
                LoadXlsx()
            End If
        Else
            LoadXls()
        End If

        ' Runs after whichever loader was chosen, removing all-empty rows and adjusting BoreholeNo
        ' values.
        RepairDSet()

    Catch ex As Exception
        MsgBox(ex.ToString)
    End Try

End Sub

''' <summary>
''' The HDR setting decides whether the first sheet row supplies column names; the ACE branch for
''' .xlsx is kept even though the constructor only calls this for other files.
''' </summary>
Public Sub LoadXls
    Dim con As OleDbConnection = Nothing
    Dim da As OleDbDataAdapter
    Dim dTable As DataTable
    Dim DRow As DataRow
    Dim TableName As String
    Dim i, n As Integer
    Try
        If InStr(Filename, ".xlsx", vbTextCompare) > 0 Then
            If HeaderRow Then
                con = New OleDbConnection("provider=Microsoft.ACE.OLEDB.12.0; data source='" & Filename & "'; Extended Properties='Excel 12.0 xml;HDR=YES;'")
            Else
                con = New OleDbConnection("provider=Microsoft.ACE.OLEDB.12.0; data source='" & Filename & "'; Extended Properties='Excel 12.0 xml;HDR=NO;'")
            End If
        Else
            If HeaderRow Then
                con = New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source='" & Filename & "'; Extended Properties='Excel 8.0;HDR=YES;'")
            Else
                con = New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source='" & Filename & "'; Extended Properties='Excel 8.0;HDR=NO;'")
            End If
        End If
        con.Open()
        ' The restriction to type "TABLE" returns worksheets and named ranges, one schema row
        ' each, and each becomes a DataSet table.
        dTable = con.GetOleDbSchemaTable(Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        For i = 0 To dTable.Rows.Count - 1
            DRow = dTable.Rows(i)
            TableName = DRow("Table_name")
            da = New OleDbDataAdapter("select * from [" & TableName & "]", con)
            Try
                ' A sheet that cannot be read is skipped silently and the other sheets still load.
                da.Fill(DSet, TableName)
            Catch ex As Exception
            End Try
        Next

        'Remove ' from Table Names
        For Each dTable In DSet.Tables
            ' Names with spaces come back quoted, so 'My Sheet$' becomes My Sheet$.
            dTable.TableName = dTable.TableName.Replace("'", "")
        Next
    Catch ex As Exception
        MsgBox(ex.ToString)
    Finally
        con.Close()
        End Try
End Sub
Public Sub LoadXlsx()
    Dim dTable As DataTable
    Dim dRow As DataRow
    Dim ColumnName As String
    Dim ColumnList(256) As String
    Dim Row1, n, c, r, i As Integer

    Try
        'Load Data By Sheet
        For Each sheet In Workbook.Worksheets
            'Create DataTable
            dTable = New DataTable(sheet.Name)
            ' At most 255 columns and 10000 rows are copied per sheet.
            c = sheet.Columns.Count
            If c > 255 Then c = 255
            r = sheet.Rows.Count
            If r > 10000 Then r = 10000 'Limit rows returned
            'Add Columns
            If HeaderRow Then
                For n = 0 To c - 1
                    ' With a header row, column names come from row 0; a blank name falls back to
                    ' F plus the zero-based index, so the third column becomes F2.
                    ColumnName = sheet.Cells(0, n).GetValue().Value.RawValue 'Get Column Name From First Row
                    If ColumnName = "" Then ColumnName = "F" & n
                    dTable.Columns.Add(ColumnName)
                Next
                Row1 = 1
            Else
                For n = 0 To c - 1
                    ColumnName = "F" & n
                    dTable.Columns.Add(ColumnName)
                Next
                Row1 = 0
            End If
            'Add Rows
            For n = Row1 To r - 1
                dRow = dTable.NewRow()
                For i = 0 To c - 1
                    ' Copies the cell value into untyped columns; a row of empty cells is removed
                    ' later by RepairDSet.
                    dRow(i) = sheet.Cells(n, i).GetValue.Value
                Next
                dTable.Rows.Add(dRow)
            Next
            'Add Table To DatatSet
            DSet.Tables.Add(dTable)
        Next
    Catch ex As Exception
        MsgBox(ex.ToString)
    End Try
End Sub
''' <summary>
''' Reads sheets laid out with markers in column 0: "#Table" names a table in the next non-blank
''' cell, "#Column" maps sheet columns to table columns, each "#Value" row becomes a data row, and
''' "#Caption" and "#Unit" rows are ignored.
''' </summary>
Public Sub LoadXlsxTable()
    Dim metaTable As metaDBTable = Nothing
    Dim dTable As DataTable = Nothing
    Dim dRow As DataRow
    Dim TableName As String = ""
    Dim DataType As String
    Dim ColumnList(350) As String
    Dim row1, n, c, r, DelimiterCount As Integer
    Dim Value As String
    Dim ParsedInfo As DateTime
    Try
        'Load Data By Sheet
        DSet = New DataSet(FindName(Filename))
        For Each sheet In Workbook.Worksheets
            ' Counts rows whose first cell maps to "#Empty"; the counter restarts per sheet and at
            ' each "#Table".
            DelimiterCount = 0
            'Find/Create First Table
            For n = 0 To sheet.Rows.Count - 1
                ' A first cell that nz maps to "#Empty" takes that branch and counts toward the
                ' stop limit.
                Value = nz(sheet.Cells(n, 0).GetValue().Value.RawValue, "#Empty")
                Select Case Value
                    Case "#Table"
                        ' Takes the first non-blank cell to the right of the marker as the table
                        ' name.
                        For i = 1 To sheet.Columns.Count - 1
                            TableName = sheet.Cells(n, i).GetValue().Value.RawValue
                            If TableName <> "" Then Exit For
                        Next i
                        If TableName = "" Then
                            HasError = True
                            Exit Sub
                        End If
                        ' A name that repeats, on the same or a later sheet, appends rows to the
                        ' existing table instead of creating a second one.
                        If DSet.Tables.Contains(TableName) Then
                            dTable = DSet.Tables(TableName)
                            If IsNothing(dTable) Then
                                HasError = True
                                Exit Sub
                            End If
                        Else
                            dTable = New DataTable(TableName)
                            DSet.Tables.Add(dTable)
                        End If
                        ' Every table must be defined in MetaDB; otherwise HasError is set and the
                        ' whole load stops.
                        metaTable = MetaDB.metaDBTables.Find(metaDBTable.FindByDBTable(TableName))
                        If IsNothing(metaTable) Then
                            HasError = True
                            Exit Sub
                        End If
                        DelimiterCount = 0
                    Case "#Column"
                        If IsNothing(dTable) Then
                            HasError = True
                            Exit Sub
                        End If
                        ' ColumnList is indexed by sheet column, so later "#Value" rows know which
                        ' table column each cell feeds. Columns known to the metadata are added
                        ' through AddToDataTable, and unknown names are added as plain columns.
                        For i = 1 To sheet.Columns.Count - 1
                            ColumnList(i) = ""
                            Value = sheet.Cells(n, i).GetValue().Value.RawValue
                            If Value <> "" Then
                                If Not dTable.Columns.Contains(Value) Then
                                    Dim metaColumn As metaDBColumn = metaTable.MetaDBColumns.Find(metaDBColumn.FindByColumn(Value))
                                    If IsNothing(metaColumn) Then
                                        dTable.Columns.Add(Value)
                                    Else
                                        metaColumn.AddToDataTable(dTable)
                                    End If
                                End If
                                ColumnList(i) = Value
                            End If
                            ' Stops at sheet column 301, which stays inside the 351-slot
                            ' ColumnList.
                            If i > 300 Then Exit For 'Something Not Right
                        Next
                    Case "#Caption", "#Unit"
                    Case "#Value"
                        If IsNothing(dTable) Then
                            HasError = True
                            Exit Sub
                        End If
                        dRow = dTable.NewRow()
                        For i = 1 To sheet.Columns.Count - 1
                            If ColumnList(i) <> "" Then
                                Dim RawValue As Object = sheet.Cells(n, i).GetValue().Value.RawValue
                                ' Blank cells leave the field DBNull.
                                If RawValue = "" Then
                                Else
                                    Dim column = dTable.Columns(ColumnList(i))
                                    ' Conversions follow the column's DataType; a value that fails
                                    ' to convert is swallowed and the field stays DBNull, while
                                    ' the rest of the row still loads.
                                    Try
                                        If column.DataType Is GetType(String) Then
                                            dRow(column.ColumnName) = RawValue
                                        ElseIf column.DataType Is GetType(Short) Then
                                            dRow(column.ColumnName) = CInt(RawValue)
                                        ElseIf column.DataType Is GetType(Integer) Then
                                            dRow(column.ColumnName) = CInt(RawValue)
                                        ElseIf column.DataType Is GetType(Long) Then
                                            dRow(column.ColumnName) = CLng(RawValue)
                                        ElseIf column.DataType Is GetType(Single) Then
                                            dRow(column.ColumnName) = CSng(RawValue)
                                        ElseIf column.DataType Is GetType(Double) Then
                                            dRow(column.ColumnName) = CDbl(RawValue)
                                        ElseIf column.DataType Is GetType(Guid) Then
                                            dRow(column.ColumnName) = Guid.Parse(CStr(RawValue))
                                        ElseIf column.DataType Is GetType(Boolean) Then
                                            dRow(column.ColumnName) = bz(RawValue, False)
                                        ElseIf column.DataType Is GetType(DateTime) Then
                                            ' Accepts a date string, or a number read as an OLE
                                            ' Automation serial. Commas become dots first because
                                            ' Val only reads a period as the decimal mark, so
                                            ' "45000,5" gives 45000.5, half a day past serial
                                            ' 45000. If neither applies, ParsedInfo keeps its last
                                            ' assigned value, initially DateTime.MinValue.
                                            If IsDate(RawValue) Then
                                                ParsedInfo = CDate(RawValue)
                                            Else
                                                If IsNumeric(RawValue) Then
                                                    Dim sRawValue = CStr(RawValue)
                                                    change(sRawValue, ",", ".")
                                                    RawValue = sRawValue
                                                    ParsedInfo = DateTime.FromOADate(Val(RawValue))
                                                End If
                                            End If
                                            dRow(column.ColumnName) = ParsedInfo
                                        Else
                                            dRow(column.ColumnName) = RawValue
                                        End If
                                    Catch ex As Exception
                                    End Try
                                End If
                            End If
                            If i > 300 Then Exit For 'Something Not Right
                        Next
                        dTable.Rows.Add(dRow)
                    Case "#Empty"
                        DelimiterCount += 1
                    Case Else
                    End Select
                    ' More than 200 empty first-column rows since the last "#Table" end the scan
                    ' of that sheet.
                    If DelimiterCount > 200 Then Exit For
                Next
        Next
    Catch ex As Exception
        MsgBox(ex.ToString)
    End Try
End Sub
	''' <summary>
	''' Returns True as soon as a text cell in column 0 within the first 22 rows of any sheet holds
	''' "#Column", "#Caption", "#Unit" or "#Value"; "#Table" alone does not qualify.
	''' </summary>
	Private Function IsXlsxTableFile() As Boolean
		'if a row in the first column is a table marker
		For Each sheet In Workbook.Worksheets
			For n = 0 To sheet.Rows.Count - 1
				If sheet.Cells(n, 0).GetValue().Value.ValueType = CellValueType.Text Then
                    Select Case sheet.Cells(n, 0).GetValue.Value.RawValue
                        Case "#Column", "#Caption", "#Unit", "#Value"
                            Return True
                        Case Else
					End Select
				End If
                If n > 20 Then Exit For
            Next
		Next
		Return False
	End Function
''' <summary>
''' For each table, removes rows whose every field is DBNull, then rewrites BoreholeNo values for
''' one metadata format.
''' </summary>
Public Sub RepairDSet()
    Try
        Dim dRow As DataRow
            Dim i, n As Integer
            For Each dTable As DataTable In DSet.Tables
                'Delete Empty Rows
                For n = dTable.Rows.Count - 1 To 0 Step -1
                    dRow = dTable.Rows(n)
                    Dim RowIsEmpty As Boolean = True
                    For i = 0 To dTable.Columns.Count - 1
                        If Not IsDBNull(dRow(i)) Then
                            RowIsEmpty = False
                            Exit For
                        End If
                    Next
                    If RowIsEmpty Then dTable.Rows.RemoveAt(n)
                Next
                'Repair DG Location Nr
                If MetaDB.DBFormat = "JupiterXL" And dTable.Columns.Contains("BoreholeNo") Then
                    ' Runs only when MetaDB.DBFormat matches that value and the table has a
                    ' BoreholeNo column; values accepted by IsDGUNr are replaced with the GetDGUNr
                    ' result.
                    For n = 0 To dTable.Rows.Count - 1
                        dRow = dTable.Rows(n)
                        If IsDGUNr(dRow("BoreholeNo")) Then
                            dRow("BoreholeNo") = GetDGUNr(dRow("BoreholeNo"))
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
	End Sub
End Class
