' Reads a spreadsheet into the DataSet DSet and can write DSet back out as a tagged xlsx sheet. On
' load, an .xlsx file is opened through the Telerik format provider. IsXlsxTableFile then decides
' between the tagged reader (LoadXlsxTable) and a plain grid reader (LoadXlsx); any other file is
' read through OleDb (LoadXls). RepairDSet then tidies the result. Save builds a new Workbook
' whose layout LoadXlsxTable can read back, driven by the metaDB table and column metadata, and
' SaveXlsx exports it to Filename. Errors are reported with MsgBox rather than thrown, and Option
' Compare Text makes every "=", "<>" and Select Case string test here ignore case.
Option Compare Text
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing
Imports Telerik
Imports telerik.Windows.Documents.Spreadsheet
Imports telerik.Windows
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports MetaDataUtilities2
Imports MetaDataUtilities2.metaDBTable
Imports MetaDataUtilities2.metaDBColumn
Imports Colors = System.Windows.Media.Colors

Public Class ImportExcel2
    ''' <summary>
    ''' Supplies the table and column metadata used to type loaded columns, order saved columns and
    ''' style them.
    ''' </summary>
    Public MetaDB As metaDB
    ''' <summary>
    ''' Holds one DataTable per sheet or tagged table, named after the sheet or after the #Table
    ''' name.
    ''' </summary>
    Public DSet As New DataSet
    Public Filename As String
    Public Workbook As Workbook
    ''' <summary>
    ''' When True, the first sheet row gives column names for LoadXlsx and LoadXls (HDR=YES); when
    ''' False, columns get generated names.
    ''' </summary>
    Public HeaderRow As Boolean
    ''' <summary>
    ''' Set only by LoadXlsxTable, when a #Column or #Value row appears before any usable #Table
    ''' row; loading stops at that point.
    ''' </summary>
    Public HasError As Boolean
    ''' <summary>
    ''' Prepares for Save without reading anything: the caller's DataSet is used as is and an empty
    ''' Workbook is created.
    ''' </summary>
    Public Sub New(MetaDB As metaDB, Filename As String, DSet As DataSet)
        Try
            Me.MetaDB = MetaDB
            Me.Filename = Filename
            Me.DSet = DSet
            Workbook = New Workbook
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Loads Filename at once, so every public field is filled when construction ends; any failure
    ''' ends in a MsgBox and leaves DSet partly filled or empty.
    ''' </summary>
    Public Sub New(MetaDB As metaDB, Filename As String, Optional HeaderRow As Boolean = True)
        Try
            Me.MetaDB = MetaDB
            Me.Filename = Filename
            Me.HeaderRow = HeaderRow
            ' The extension test ignores case, so ".XLSX" takes the Telerik path too; everything
            ' else, such as .xls, goes to OleDb.
            If InStr(Filename, ".xlsx", CompareMethod.Text) > 0 Then
                ' The provider is registered on every load, so that GetProviderByName finds it by
                ' name on the next line.
                WorkbookFormatProvidersManager.RegisterFormatProvider(New XlsxFormatProvider())
                Workbook = New Workbook()
                Dim provider As IWorkbookFormatProvider = WorkbookFormatProvidersManager.GetProviderByName("XlsxFormatProvider")
                Dim fileStream As New FileStream(Filename, FileMode.Open, IO.FileAccess.Read)
                ' The stream is only read during Import, so it is closed straight afterwards,
                ' before any sheet is parsed.
                Workbook = provider.Import(fileStream)
                fileStream.Close()
                If IsXlsxTableFile() Then
                    LoadXlsxTable()
                Else
                    LoadXlsx()
                End If
            Else
                LoadXls()
            End If
            ' Runs after either loader so that the trailing blank rows that both readers produce
            ' are removed.
            RepairDSet()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Treats each worksheet or named range as an OleDb table and fills DSet with one DataTable per
    ''' table name.
    ''' </summary>
    Public Sub LoadXls()
        Dim Connection As OleDbConnection = Nothing
        Dim Adapter As OleDbDataAdapter
        Dim Schema As DataTable
        Dim R As DataRow
        Dim Name As String
        Dim I As Integer
        Try
            ' The ACE 12.0 provider handles .xlsx and the Jet 4.0 provider handles older .xls
            ' files; HDR mirrors HeaderRow.
            If InStr(Filename, ".xlsx") > 0 Then
                If HeaderRow Then
                    Connection = New OleDbConnection("provider=Microsoft.ACE.OLEDB.12.0; data source='" & Filename & "'; Extended Properties='Excel 12.0 xml;HDR=YES;'")
                Else
                    Connection = New OleDbConnection("provider=Microsoft.ACE.OLEDB.12.0; data source='" & Filename & "'; Extended Properties='Excel 12.0 xml;HDR=NO;'")
                End If
            Else
                If HeaderRow Then
                    Connection = New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source='" & Filename & "'; Extended Properties='Excel 8.0;HDR=YES;'")
                Else
                    Connection = New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source='" & Filename & "'; Extended Properties='Excel 8.0;HDR=NO;'")
                End If
            End If
            Connection.Open()

            ' The restriction array limits the schema rows to TABLE entries, which for Excel are
            ' the sheets and named ranges.
            Schema = Connection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            For I = 0 To Schema.Rows.Count - 1
                R = Schema.Rows(I)
                Name = CStr(R("Table_name"))
                Adapter = New OleDbDataAdapter("select * from [" & Name & "]", Connection)
                Try
                    ' A table that fails to fill is skipped quietly, so one bad range does not
                    ' stop the other sheets from loading.
                    Adapter.Fill(DSet, Name)
                Catch ex As Exception
                End Try
            Next
            For Each D As DataTable In DSet.Tables
                ' Quotes that OleDb puts around names with spaces are removed after filling, e.g.
                ' 'My Sheet$' becomes My Sheet$.
                D.TableName = D.TableName.Replace("'", "")
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            Connection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Copies every worksheet cell by cell into an untyped DataTable named after the sheet, with
    ''' every worksheet column as a DataTable column.
    ''' </summary>
    Public Sub LoadXlsx()
        Dim Table As DataTable
        Dim R As DataRow
        Dim Value As String
        ' Declared but not read anywhere in this method.
        Dim Fields(256) As String
        Dim RowNo, ColNo As Integer
        Try

            For Each W As Worksheet In Workbook.Worksheets
                Table = New DataTable(W.Name)
                If HeaderRow Then
                    For ColNo = 0 To W.Columns.Count - 1
                        ' Header cell text becomes the column name; a repeated name makes
                        ' Columns.Add throw, which the outer Catch reports, and loading stops
                        ' there.
                        Value = W.Cells(0, ColNo).GetValue.Value.ToString
                        If Value = "" Then
                            ' A blank header gets a positional name, e.g. the blank fourth column
                            ' (ColNo 3) becomes "F3".
                            Value = "F" & CStr(ColNo)
                        End If
                        Table.Columns.Add(Value)
                    Next
                    ' Data starts below the header row; without a header, row 0 is data too.
                    RowNo = 1
                Else
                    For ColNo = 0 To W.Columns.Count - 1
                        Value = "F" & CStr(ColNo)
                        Table.Columns.Add(Value)
                    Next
                    RowNo = 0
                End If
                ' RowNo carries its start value (1 or 0) from the branch above into the For.
                For RowNo = RowNo To W.Rows.Count - 1
                    R = Table.NewRow
                    For Col As Integer = 0 To W.Columns.Count - 1
                        R(Col) = W.Cells(RowNo, Col).GetValue.Value
                    Next
                    Table.Rows.Add(R)
                Next
                DSet.Tables.Add(Table)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the tagged layout written by Save. Column 0 of each row holds a tag: #Table names the
    ''' target table, #Column maps sheet columns to DataTable columns, #Caption and #Unit are
    ''' ignored, and each #Value row adds one DataRow. Rows of several tables may follow each other
    ''' on one sheet.
    ''' </summary>
    Public Sub LoadXlsxTable()
        Dim T As metaDBTable = Nothing
        Dim Table As DataTable = Nothing
        Dim R As DataRow
        Dim Tablename As String = ""
        Dim ColName As String
        ' Maps a sheet column index C to a DataTable column name; an empty entry means that sheet
        ' column is not imported. Entries are filled only from C = 1, and at most up to index 301
        ' because of the C > 300 stops.
        Dim Columns(350) As String
        Dim C, RowStart, RowStop As Integer
        Try
            ' Replaces any DataSet given earlier; the DataSet takes its name from FindName applied
            ' to Filename.
            DSet = New DataSet(Utilities.Strings.FindName(Filename))

            For Each W As Worksheet In Workbook.Worksheets
                ' Counts rows tagged "#Empty" since the last #Table row; it is not reset by data
                ' rows.
                RowStart = 0
                For RowStop = 0 To W.Rows.Count - 1
                    ' A cell whose raw value nz replaces with the default is treated as the tag
                    ' "#Empty".
                    Select Case CStr(Utilities.Strings.nz(W.Cells(RowStop, 0).GetValue.Value.RawValue, "#Empty"))
                        Case "#Table"
                            For C = 1 To W.Columns.Count - 1
                                ' The table name is the first non-empty cell to the right of the
                                ' tag.
                                Tablename = W.Cells(RowStop, C).GetValue.Value.RawValue
                                If Tablename <> "" Then Exit For
                            Next
                            ' With no name, or no metadata for it, the rest of this worksheet is
                            ' skipped, because Exit For leaves the row loop.
                            If Tablename = "" Then Exit For
                            T = MetaDB.metaDBTables.Find(FindByDBTable(Tablename))
                            If IsNothing(T) Then Exit For
                            ' Several #Table blocks with the same name on one sheet, or across
                            ' sheets, append rows to one shared DataTable.
                            If DSet.Tables.Contains(Tablename) Then
                                Table = DSet.Tables(Tablename)
                                If IsNothing(Table) Then
                                    HasError = True
                                    Exit Sub
                                End If
                            Else
                                Table = New DataTable(Tablename)
                                DSet.Tables.Add(Table)
                            End If
                            RowStart = 0
                        Case "#Column"
                            If IsNothing(Table) Then
                                HasError = True
                                Exit Sub
                            End If
                            For C = 1 To W.Columns.Count - 1
                                Columns(C) = ""
                                ColName = W.Cells(RowStop, C).GetValue.Value.RawValue
                                If ColName <> "" Then
                                    If Not Table.Columns.Contains(ColName) Then
                                        ' A column known to the metadata is added with its defined
                                        ' type through AddToDataTable; an unknown one becomes a
                                        ' plain string column.
                                        Dim M As metaDBColumn = T.MetaDBColumns.Find(MetaDataUtilities2.metaDBColumn.FindByColumn(ColName))
                                        If IsNothing(M) Then
                                            Table.Columns.Add(ColName)
                                        Else
                                            M.AddToDataTable(Table)
                                        End If
                                    End If
                                    ' Columns already present are still mapped, so a repeated
                                    ' #Column row just updates the map.
                                    Columns(C) = ColName
                                End If
                                If C > 300 Then Exit For
                            Next
                        Case "#Caption", "#Unit"
                        Case "#Value"
                            If IsNothing(Table) Then
                                HasError = True
                                Exit Sub
                            End If
                            R = Table.NewRow
                            For C = 1 To W.Columns.Count - 1
                                If Columns(C) <> "" Then
                                    Dim Value As Object = W.Cells(RowStop, C).GetValue.Value.RawValue
                                    ' Empty cells are skipped and leave the field DBNull.
                                    If Value <> "" Then
                                        Dim Col As DataColumn = Table.Columns(Columns(C))
                                        Try
                                            ' Cell values are converted to the column's type; any
                                            ' conversion that throws is swallowed below, and that
                                            ' field stays DBNull.
                                            If Col.DataType Is GetType(String) Then
                                                R(Col.ColumnName) = Value
                                            ElseIf Col.DataType Is GetType(Short) Then
                                                R(Col.ColumnName) = CInt(Value)
                                            ElseIf Col.DataType Is GetType(Integer) Then
                                                R(Col.ColumnName) = CInt(Value)
                                            ElseIf Col.DataType Is GetType(Long) Then
                                                R(Col.ColumnName) = CLng(Value)
                                            ElseIf Col.DataType Is GetType(Single) OrElse Col.DataType Is GetType(Double) Then
                                                ' Val only accepts "." as the decimal mark, so a
                                                ' comma is swapped first, e.g. "3,5" becomes 3.5.
                                                R(Col.ColumnName) = Val(Value.ToString.Replace(",", "."))
                                            ElseIf Col.DataType Is GetType(Guid) Then
                                                R(Col.ColumnName) = Guid.Parse(CStr(Value))
                                            ElseIf Col.DataType Is GetType(Boolean) Then
                                                R(Col.ColumnName) = Utilities.Strings.bz(Value, False)
                                            ElseIf Col.DataType Is GetType(DateTime) Then
                                                Dim Dt As Date
                                                ' Text that parses as a date is used directly;
                                                ' otherwise a number is read as an OLE Automation
                                                ' date serial, where the fraction .5 is noon. If
                                                ' neither test passes, Dt keeps the default Date
                                                ' value and that is stored.
                                                If IsDate(Value) Then
                                                    Dt = CDate(Value)
                                                ElseIf IsNumeric(Value) Then
                                                    Dim S As String = CStr(Value)
                                                    Utilities.Strings.change(S, ",", ".")
                                                    Value = S
                                                    Dt = DateTime.FromOADate(Val(Value))
                                                End If
                                                R(Col.ColumnName) = Dt
                                            Else
                                                R(Col.ColumnName) = Value
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If
                                If C > 300 Then Exit For
                            Next
                            ' The row is added even if every field stayed DBNull; RepairDSet
                            ' removes such rows afterwards.
                            Table.Rows.Add(R)
                        Case "#Empty"
                            RowStart = RowStart + 1
                    End Select
                    ' After 201 empty rows since the last #Table, the rest of the sheet is treated
                    ' as blank and skipped.
                    If RowStart > 200 Then Exit For
                Next
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True as soon as a text cell in column 0 of any sheet holds #Column, #Caption, #Unit
    ''' or #Value. Only rows 0 to 21 of each sheet are checked, so a tag lower down is not found.
    ''' #Table on its own does not count.
    ''' </summary>
    Private Function IsXlsxTableFile() As Boolean
        For Each W As Worksheet In Workbook.Worksheets
            For R As Integer = 0 To W.Rows.Count - 1
                If W.Cells(R, 0).GetValue.Value.ValueType = CellValueType.Text Then
                    Select Case W.Cells(R, 0).GetValue.Value.RawValue
                        Case "#Column", "#Caption", "#Unit", "#Value"
                            Return True
                    End Select
                End If
                If R > 20 Then Exit For
            Next
        Next
        Return False
    End Function
    ''' <summary>
    ''' Rebuilds Workbook from DSet, one sheet per table, and exports it through SaveXlsx. Row 0
    ''' holds #Table and the table name, rows 1 to 3 hold the column names, captions and units, and
    ''' data starts at row 4 with #Value in column 0. This is the layout LoadXlsxTable reads back.
    ''' </summary>
    Public Sub Save(Optional IncludeEmptyTables As Boolean = False)
        Try

            Workbook = New Workbook
            Dim Table As DataTable
            Dim MetaDBTable As metaDBTable
            Dim OrgTable As Object
            Dim MetaDBColumn As metaDBColumn
            Dim WS As Worksheet
            Dim Row As DataRow
            Dim RowNo, ColNo As Integer
            Dim C1, C2 As Integer
            Dim R As CellRange

            For Each OrgTable In DSet.Tables
                ' An empty table is copied with one blank row, so with IncludeEmptyTables its
                ' headings are still written; DSet itself is not changed.
                If OrgTable.Rows.Count = 0 AndAlso IncludeEmptyTables Then
                    Table = OrgTable.Copy
                    Table.Rows.Add(Table.NewRow)
                Else
                    Table = OrgTable
                End If
                ' Tables that are still empty get no sheet.
                If Table.Rows.Count > 0 Then
                    Workbook.Worksheets.Add()
                    WS = Workbook.Sheets.Last()
                    WS.Name = Table.TableName
                    MetaDBTable = MetaDB.metaDBTables.Find(MetaDataUtilities2.metaDBTable.FindByDBTable(Table.TableName))
                    If IsNothing(MetaDBTable) Then
                        ' With no metadata for the table, a metaDBTable is built from the
                        ' DataTable itself, so every table can be written.
                        MetaDBTable = New metaDBTable(Nothing, Table)
                    End If
                    If IsNothing(MetaDBTable) Then Continue For

                    ' ReOrder fills ColumnSequence, which maps each output position to a DataTable
                    ' column (DataIndex) and a metadata column (MetaIndex); both loops below
                    ' depend on it.
                    MetaDBTable.ReOrder(Table)
                    WS.Columns(0).SetIsWrapped(False)
                    WS.Columns(0).SetFontFamily(New ThemableFontFamily("Segoe UI"))
                    WS.Columns(0).SetFontSize(11)
                    WS.Cells(0, 0).SetValueAsText("#Table")
                    WS.Cells(0, 1).SetValueAsText(MetaDBTable.DBTable)
                    WS.Cells(1, 0).SetValueAsText("#Column")
                    WS.Cells(2, 0).SetValueAsText("#Caption")
                    WS.Cells(3, 0).SetValueAsText("#Unit")
                    ' C1 is the next sheet column and moves only for columns that are not skipped.
                    ' C2 is the last data row, e.g. 5 rows fill sheet rows 4 to 8, so C2 = 8.
                    C1 = 1
                    C2 = Table.Rows.Count + 3
                    For RowNo = 0 To Table.Columns.Count - 1
                        Dim DataColumn As DataColumn = Table.Columns(MetaDBTable.ColumnSequence(RowNo).DataIndex)
                        MetaDBColumn = MetaDBTable.MetaDBColumns(MetaDBTable.ColumnSequence(RowNo).MetaIndex)
                        If Not MetaDBColumn.Skip Then
                            WS.Columns(C1).SetFontFamily(New ThemableFontFamily("Segoe UI"))
                            Debug.WriteLine(Microsoft.VisualBasic.Format(C1, "000"), MetaDBColumn.Column)
                            WS.Cells(1, C1).SetValueAsText(MetaDBColumn.Column)
                            WS.Cells(2, C1).SetValueAsText(MetaDBColumn.Caption)
                            WS.Cells(3, C1).SetValueAsText(Utilities.Strings.nz(MetaDBColumn.Unit, "-"))
                            WS.Columns(C1).SetIsWrapped(False)
                            WS.Columns(C1).SetFontSize(11)
                            ' Invisible columns are hidden, except the first two output columns
                            ' and the identifying names in the list; the list test ignores case.
                            If C1 > 2 AndAlso Not MetaDBColumn.Visible AndAlso
                        InStr(",ProjectNo,PointNo,SampleNo,TestNo,Alignment,Area,Model,IntakeNo,Intake,", MetaDBColumn.Column, CompareMethod.Text) = 0 Then
                                WS.Columns(C1).SetHidden(True)
                            End If
                            R = New CellRange(4, C1, C2, C1)
                            ' The fill colour follows the first flag that matches, in this order:
                            ' Autonumber, then Key or Mandatory, then Required, then Internal,
                            ' else white.
                            If MetaDBColumn.Autonumber Then
                                WS.Cells(R).SetFill(New PatternFill(PatternType.Solid, ThemableColor.FromArgb(255, 255, 220, 150), Colors.Transparent))
                            ElseIf MetaDBColumn.Key Or MetaDBColumn.Mandatory Then
                                WS.Cells(R).SetFill(New PatternFill(PatternType.Solid, ThemableColor.FromArgb(255, 255, 255, 150), Colors.Transparent))
                            ElseIf MetaDBColumn.Required Then
                                WS.Cells(R).SetFill(New PatternFill(PatternType.Solid, ThemableColor.FromArgb(255, 153, 255, 153), Colors.Transparent))
                            ElseIf MetaDBColumn.Internal Then
                                WS.Cells(R).SetFill(New PatternFill(PatternType.Solid, ThemableColor.FromArgb(255, 230, 230, 230), Colors.Transparent))
                            Else
                                WS.Cells(R).SetFill(New PatternFill(PatternType.Solid, ThemableColor.FromArgb(255, 255, 255, 255), Colors.Transparent))
                            End If
                            If MetaDBColumn.Format <> "" Then
                                Dim F = New CellValueFormat(MetaDBColumn.ExcelFormat)
                                WS.Cells(R).SetFormat(F)
                            End If
                            C1 = C1 + 1
                        End If
                    Next
                    ' Column 0 is shaded down to the last data row; the row fills that follow are
                    ' applied after it and override it in rows 0 to 3.
                    R = New CellRange(0, 0, C2, 0)
                    WS.Cells(R).SetFill(New PatternFill(PatternType.Solid, ThemableColor.FromArgb(255, Color.LightGray.R, Color.LightGray.G, Color.LightGray.B), Colors.Transparent))
                    WS.Rows(0).SetFill(New PatternFill(PatternType.Solid, ThemableColor.FromArgb(255, Color.PeachPuff.R, Color.PeachPuff.G, Color.PeachPuff.B), Colors.Transparent))
                    WS.Rows(1).SetFill(New PatternFill(PatternType.Solid, ThemableColor.FromArgb(255, Color.LightGray.R, Color.LightGray.G, Color.LightGray.B), Colors.Transparent))
                    WS.Rows(2).SetFill(New PatternFill(PatternType.Solid, ThemableColor.FromArgb(255, Color.LightGray.R, Color.LightGray.G, Color.LightGray.B), Colors.Transparent))
                    WS.Rows(3).SetFill(New PatternFill(PatternType.Solid, ThemableColor.FromArgb(255, Color.LightGray.R, Color.LightGray.G, Color.LightGray.B), Colors.Transparent))
                    WS.Rows(0).SetFontSize(15)
                    WS.Rows(0).SetIsBold(True)
                    ' The only visible border is a medium line under the #Unit row, which
                    ' separates the headings from the data.
                    WS.Rows(3).SetBorders(New CellBorders(New CellBorder(CellBorderStyle.None, New ThemableColor(Colors.Black)),
                                                      New CellBorder(CellBorderStyle.None, New ThemableColor(Colors.Black)),
                                                      New CellBorder(CellBorderStyle.None, New ThemableColor(Colors.Black)),
                                                      New CellBorder(CellBorderStyle.Medium, New ThemableColor(Colors.Black)),
                                                      New CellBorder(CellBorderStyle.None, New ThemableColor(Colors.Black)),
                                                      New CellBorder(CellBorderStyle.None, New ThemableColor(Colors.Black)),
                                                      New CellBorder(CellBorderStyle.None, New ThemableColor(Colors.Black)),
                                                      New CellBorder(CellBorderStyle.None, New ThemableColor(Colors.Black))))
                    R = New CellRange(0, 0, 2, C1 - 1)
                    Debug.WriteLine("")
                    For RowNo = 0 To Table.Rows.Count - 1
                        Row = Table.Rows(RowNo)
                        WS.Cells(RowNo + 4, 0).SetValueAsText("#Value")
                        C1 = 1
                        For ColNo = 0 To Table.Columns.Count - 1
                            MetaDBColumn = MetaDBTable.MetaDBColumns(MetaDBTable.ColumnSequence(ColNo).MetaIndex)
                            ' Values are read through ColumnSequence, so each value lands under
                            ' the heading written for the same position above.
                            Dim Value As Object = Row(MetaDBTable.ColumnSequence(ColNo).DataIndex)
                            If Not MetaDBColumn.Skip Then
                                If RowNo = 0 Then Debug.WriteLine(Microsoft.VisualBasic.Format(C1, "000"), MetaDBColumn.Column)
                                ' Geom values, nulls and empty strings leave the cell blank; Guids
                                ' are written as text and other values keep their type through
                                ' SetValue.
                                If MetaDBColumn.Column = "Geom" Then
                                ElseIf IsDBNull(Value) OrElse IsNothing(Value) Then
                                ElseIf TypeOf Value Is Guid Then
                                    WS.Cells(RowNo + 4, C1).SetValueAsText(Value.ToString)
                                ElseIf TypeOf Value Is String Then
                                    If Value <> "" Then WS.Cells(RowNo + 4, C1).SetValueAsText(Value.ToString)
                                Else
                                    WS.Cells(RowNo + 4, C1).SetValue(Value)
                                End If
                                C1 = C1 + 1
                            End If
                        Next
                    Next
                End If
            Next
            SaveXlsx()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' FileMode.Create overwrites any existing file at Filename with the current Workbook.
    ''' </summary>
    Public Sub SaveXlsx()
        Try

            WorkbookFormatProvidersManager.RegisterFormatProvider(New XlsxFormatProvider())
            Dim provider As IWorkbookFormatProvider = WorkbookFormatProvidersManager.GetProviderByName("XlsxFormatProvider")
            Dim fileStream As New FileStream(Filename, FileMode.Create, IO.FileAccess.Write)
            provider.Export(Workbook, fileStream)
            fileStream.Close()


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Removes rows in which every field is DBNull, then, for the JupiterXL format, rewrites
    ''' BoreholeNo values.
    ''' </summary>
    Public Sub RepairDSet()
        Try
            Dim Row As DataRow
            Dim RowNo, Col As Integer
            For Each Table As DataTable In DSet.Tables
                ' The walk goes backwards, so RemoveAt does not shift rows that have not been
                ' checked yet.
                For RowNo = Table.Rows.Count - 1 To 0 Step -1
                    Row = Table.Rows(RowNo)
                    For Col = 0 To Table.Columns.Count - 1
                        If Not IsDBNull(Row(Col)) Then
                            Exit For
                        End If
                    Next
                    ' Col equals the column count only when the loop found no non-null field. A
                    ' table with no columns therefore loses all its rows.
                    If Col = Table.Columns.Count Then Table.Rows.RemoveAt(RowNo)
                Next
                If MetaDB.DBFormat = "JupiterXL" And Table.Columns.Contains("BoreholeNo") Then
                    For RowNo = 0 To Table.Rows.Count - 1
                        Row = Table.Rows(RowNo)
                        Dim DGUNr = Row("BoreholeNo")
                        ' Only values that IsDGUNr accepts are replaced, with the result of
                        ' GetDGUNr; other values stay as they are.
                        If Utilities.Strings.IsDGUNr(CStr(DGUNr)) Then Row("BoreholeNo") = Utilities.Strings.GetDGUNr(CStr(DGUNr))
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces DSet with a "PileDriving" DataSet holding two typed, empty tables, Piles and
    ''' PileDriving, that share the PointId Guid column; PointNo is Single in one and String in the
    ''' other.
    ''' </summary>
    Private Sub LoadSheetPiles()
        DSet = New DataSet("PileDriving")
        Dim PileTable As New DataTable("Piles")
        PileTable.Columns.Add(New DataColumn("PointId", GetType(Guid)))
        PileTable.Columns.Add(New DataColumn("PointNo", GetType(Single)))
        PileTable.Columns.Add(New DataColumn("X1", GetType(Double)))
        PileTable.Columns.Add(New DataColumn("Y1", GetType(Double)))
        PileTable.Columns.Add(New DataColumn("Z1", GetType(Single)))
        PileTable.Columns.Add(New DataColumn("Top", GetType(Single)))
        PileTable.Columns.Add(New DataColumn("Bottom", GetType(Single)))
        DSet.Tables.Add(PileTable)
        Dim PileDriving As New DataTable("PileDriving")
        PileDriving.Columns.Add(New DataColumn("PointId", GetType(Guid)))
        PileDriving.Columns.Add(New DataColumn("PointNo", GetType(String)))
        PileDriving.Columns.Add(New DataColumn("Depth", GetType(Single)))
        PileDriving.Columns.Add(New DataColumn("Level1", GetType(Single)))
        PileDriving.Columns.Add(New DataColumn("Level2", GetType(Single)))
        PileDriving.Columns.Add(New DataColumn("Depth1", GetType(Single)))
        PileDriving.Columns.Add(New DataColumn("Depth2", GetType(Single)))
        PileDriving.Columns.Add(New DataColumn("FallHeight", GetType(Single)))
        PileDriving.Columns.Add(New DataColumn("BlowCounts", GetType(Single)))
        PileDriving.Columns.Add(New DataColumn("RDyn", GetType(Single)))
        DSet.Tables.Add(PileDriving)


        For Each W As Worksheet In Workbook.Worksheets
        Next
    End Sub
End Class
