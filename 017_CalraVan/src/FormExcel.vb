' Exports a grid-backed form to an .xlsx file using one of three paths: a table-format export
' through ImportExcel2, an in-memory Telerik spread export for two pivot forms, or a streaming
' spread export for every other form. The dialog builds a default file path on load, and Export
' checks and prepares the target file before choosing a path. For the two pivot forms,
' ExportRenderer_WorkbookCreated edits the finished workbook to style the header block, merge
' repeated labels across columns and down rows, and draw borders. Option Compare Text makes the
' plain string comparisons here case-insensitive, so "C000" and "c000" both match.
Option Compare Text
Imports System.IO
Imports System.Web
Imports ImportUtilities2
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Export
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.PropertySystem

Public Class FormExcel
    ''' <summary>
    ''' System settings supplied by the caller; Setup selects the dialog language and WrkPath is the
    ''' default folder for the file.
    ''' </summary>
    Dim Sys As SystemUtilities2.sysDefinition
    Dim FormData As FormData
    ''' <summary>
    ''' PivotA and PivotB are set once in the constructor and never change afterwards. Export uses
    ''' them to choose the in-memory path, and the workbook handler uses them to choose its label
    ''' lists.
    ''' </summary>
    Dim PivotA As Boolean = False
    Dim PivotB As Boolean = False

    ''' <summary>
    ''' Sys must be assigned before Language runs because Language reads Sys.Setup. Any exception is
    ''' shown in a message box rather than thrown, so the form can still come back half-initialised.
    ''' </summary>
    Sub New(Sys As SystemUtilities2.sysDefinition, FormData As FormData)
        Try
            InitializeComponent()
            Me.Sys = Sys
            Language() 'Set language DK/ENG
            Me.FormData = FormData
            ' Each flag is true only when the form's id equals one fixed id. At most one of the
            ' two flags can be true.
            PivotA = Me.FormData.metaForm.FormId = Guid.Parse("b86c3fb5-f573-4fb1-99cc-358ee5509524")
            PivotB = Me.FormData.metaForm.FormId = Guid.Parse("b62d1a5b-cce3-4449-8e77-9c794430fe82")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' When Setup is "DK", the captions are set to Danish. Any other value, including an empty one,
    ''' gives the English captions.
    ''' </summary>
    Private Sub Language()
        Try


            If Sys.Setup = "DK" Then
                Text = "Excel Eksport"
                LblExcelFile.Text = "Excel Fil:"
                LblUseTableFormat.Text = "Benyt Excel tabel format?"
                lblIncludeHiddenFields.Text = "Inkluder skjulte felter?"
                lblExportVisualSettings.Text = "Eksporter visuel opsætning?"
                LblOverwrite.Text = "Overskriv eksisterende fil?"
                LblOpenFileAfterExport.Text = "Åben fil efter eksport?"
                bCreate.Text = "Eksporter"
                bCancel.Text = "Fortryd"
            Else
                Text = "Excel Export"
                LblExcelFile.Text = "Excel File:"
                LblUseTableFormat.Text = "Use Excel table format?"
                lblIncludeHiddenFields.Text = "Inklude hidden fields?"
                lblExportVisualSettings.Text = "Export visual settings?"
                LblOverwrite.Text = "Overwrite existing file?"
                LblOpenFileAfterExport.Text = "Open file after export?"
                bCreate.Text = "Export"
                bCancel.Text = "Cancel"
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the file was written, and also opened if that option is ticked.
    ''' bCreate_Click closes the dialog only on True. Because of the Finally block, the status text
    ''' is set to "Finished ..." on every exit, including the early returns for an empty name or an
    ''' existing file.
    ''' </summary>
    Public Function Export() As Boolean
        Dim ShowGroupHeaders As Boolean
        Try
            Dim ExportFileName As String = Trim(ExcelFile.Text)

            ' Trim means a name made only of spaces also counts as missing.
            If ExportFileName = "" Then
                RadMessageBox.SetThemeName(FormData.ThemeName)
                RadMessageBox.Show("Please enter a file name.")
                Return False
            End If
            Application.UseWaitCursor = True
            GlobalSettings.cFormMain.Msg.Text = "Exporting file: " & ExportFileName
            ' DoEvents lets the wait cursor and the status text repaint before the export blocks
            ' the UI thread.
            Application.DoEvents()

            ' Dir returns a non-empty string when the file exists. The existing file is deleted
            ' only if Overwrite is ticked; otherwise nothing is written and the method returns
            ' False.
            If Dir(ExportFileName) <> "" Then
                If Overwrite.Checked Then
                    Kill(ExportFileName)
                Else
                    RadMessageBox.SetThemeName(FormData.ThemeName)
                    RadMessageBox.Show("Excel file already exists. Export failed.")
                    Return False
                End If
            End If

            ' The table-format path hands the form's DataSet to ImportExcel2 and ignores the
            ' hidden-field and visual-settings options, which is why the toggle handler disables
            ' those two boxes.
            If UseTableFormat.Checked Then
                Dim IExcel As New ImportExcel2(FormData.metaDB, ExportFileName, FormData.DSet.DataSet)
                IExcel.Save(True)
            Else
                If PivotA Or PivotB Then
                    Dim renderOptions = New SpreadExportRenderer()
                    AddHandler renderOptions.WorkbookCreated, AddressOf ExportRenderer_WorkbookCreated
                    ' GridViewSpreadExport builds a full workbook model in memory and raises
                    ' WorkbookCreated on the renderer, so the pivot layout can be changed before
                    ' the file is saved.
                    Dim exportOptions = New GridViewSpreadExport(FormData.RadGrid)

                    exportOptions.ExportVisualSettings = ExportVisualSettings.Checked()
                    If IncludeHiddenFields.Checked Then
                        exportOptions.HiddenColumnOption = Telerik.WinControls.UI.Export.HiddenOption.ExportAlways
                    Else
                        exportOptions.HiddenColumnOption = Telerik.WinControls.UI.Export.HiddenOption.DoNotExport
                    End If

                    ' Freezing the header row and the pinned columns keeps the labels visible
                    ' while the sheet is scrolled in Excel.
                    exportOptions.FreezePinnedColumns = True
                    exportOptions.FreezeHeaderRow = True
                    Dim SheetName As String = FormData.metaForm.FormName
                    ' Excel rejects sheet names that contain \ / : [ or ], so these characters and
                    ' a few others are replaced with spaces. The last call turns the resulting
                    ' double spaces into single spaces.
                    Utilities.Strings.change(SheetName, "\", " ")
                    Utilities.Strings.change(SheetName, "/", " ")
                    Utilities.Strings.change(SheetName, ":", " ")
                    Utilities.Strings.change(SheetName, "[", " ")
                    Utilities.Strings.change(SheetName, "]", " ")
                    Utilities.Strings.change(SheetName, ">", " ")
                    Utilities.Strings.change(SheetName, "<", " ")
                    Utilities.Strings.change(SheetName, ".", " ")
                    Utilities.Strings.change(SheetName, "  ", " ")
                    ' Excel limits sheet names to 31 characters. Cutting to 25 and adding " ---"
                    ' gives at most 29; for example, a 40-character name becomes its first 25
                    ' characters plus " ---".
                    If SheetName.Length > 25 Then
                        SheetName = Mid(SheetName, 1, 25) & " ---"
                    End If
                    exportOptions.SheetName = SheetName
                    ' The handler converts check-box values in data rows to 1 or 0 as they are
                    ' exported.
                    AddHandler exportOptions.CellFormatting, AddressOf CellFormatting

                    exportOptions.ExportFormat = SpreadExportFormat.Xlsx
                    exportOptions.RunExport(ExportFileName, renderOptions)
                Else
                    ' ShowGroupHeaders is set to True only in this branch. The Finally block
                    ' therefore restores the group headers only when they were switched off here,
                    ' whether the export succeeds or throws.
                    ShowGroupHeaders = FormData.ShowGroupHeaders
                    If ShowGroupHeaders Then
                        FormData.ToggleGroupHeaders()
                    End If

                    Dim renderOptions = New SpreadExportRenderer()
                    AddHandler renderOptions.WorkbookCreated, AddressOf ExportRenderer_WorkbookCreated
                    ' The streaming exporter writes rows straight to the file instead of building
                    ' a workbook model, so WorkbookCreated post-processing is not used on this
                    ' path.
                    Dim exportOptions = New GridViewSpreadStreamExport(FormData.RadGrid)

                    exportOptions.ExportVisualSettings = ExportVisualSettings.Checked()
                    If IncludeHiddenFields.Checked Then
                        exportOptions.HiddenColumnOption = Telerik.WinControls.UI.Export.HiddenOption.ExportAlways
                    Else
                        exportOptions.HiddenColumnOption = Telerik.WinControls.UI.Export.HiddenOption.DoNotExport
                    End If

                    exportOptions.FreezePinnedColumns = True
                    exportOptions.FreezeHeaderRow = True
                    Dim SheetName As String = FormData.metaForm.FormName
                    Utilities.Strings.change(SheetName, "\", " ")
                    Utilities.Strings.change(SheetName, "/", " ")
                    Utilities.Strings.change(SheetName, ":", " ")
                    Utilities.Strings.change(SheetName, "[", " ")
                    Utilities.Strings.change(SheetName, "]", " ")
                    Utilities.Strings.change(SheetName, ">", " ")
                    Utilities.Strings.change(SheetName, "<", " ")
                    Utilities.Strings.change(SheetName, ".", " ")
                    Utilities.Strings.change(SheetName, "  ", " ")
                    If SheetName.Length > 25 Then
                        SheetName = Mid(SheetName, 1, 25) & " ---"
                    End If
                    exportOptions.SheetName = SheetName
                    AddHandler exportOptions.CellFormatting, AddressOf Spreadstream_CellFormatting

                    exportOptions.ExportFormat = SpreadStreamExportFormat.Xlsx
                    exportOptions.RunExport(ExportFileName, New SpreadStreamExportRenderer())
                End If
            End If

            Application.UseWaitCursor = False
            ' Process.Start with a file path opens it in the program associated with .xlsx. If
            ' that fails, the method returns False, so the dialog stays open even though the file
            ' was written.
            If OpenFileAfterExport.Checked Then
                Try
                    Process.Start(ExportFileName)
                    Return True
                Catch ex As Exception
                    Dim Message As String = String.Format("The file cannot be opened on your system." & vbLf & "Error message: {0}", ex.Message)
                    RadMessageBox.Show(Message, "Open File", MessageBoxButtons.OK, RadMessageIcon.Error)
                    Return False
                End Try
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        Finally
            ' A Return inside Try still runs this block, so the grid and cursor state are reset on
            ' every exit.
            If ShowGroupHeaders Then
                FormData.ToggleGroupHeaders()
            End If
            FormData.RadGrid.AllowRowResize = True
            Application.UseWaitCursor = False
            GlobalSettings.cFormMain.Msg.Text = "Finished ..."
            Application.DoEvents()
        End Try
    End Function

    ''' <summary>
    ''' Builds the default target as WrkPath\&lt;form name&gt;.Xlsx, cleaned with the same character
    ''' replacements used for the sheet name. It also sets the default option states: hidden fields
    ''' off, visual settings on, overwrite off, open after export on.
    ''' </summary>
    Private Sub FormExcel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim _Excelfile As String = FormData.metaForm.FormName
            Utilities.Strings.change(_Excelfile, "\", " ")
            Utilities.Strings.change(_Excelfile, "/", " ")
            Utilities.Strings.change(_Excelfile, ":", " ")
            Utilities.Strings.change(_Excelfile, "[", " ")
            Utilities.Strings.change(_Excelfile, "]", " ")
            Utilities.Strings.change(_Excelfile, ">", " ")
            Utilities.Strings.change(_Excelfile, "<", " ")
            Utilities.Strings.change(_Excelfile, ".", " ")
            Utilities.Strings.change(_Excelfile, "  ", " ")
            ExcelFile.Text = Sys.WrkPath & "\" & _Excelfile & ".Xlsx"
            IncludeHiddenFields.Checked = False
            ExportVisualSettings.Checked = True
            Overwrite.Checked = False
            OpenFileAfterExport.Checked = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bGetExcelFile_Click(sender As Object, e As EventArgs) Handles bGetExcelFile.Click
        Try
            SaveFileDialog.InitialDirectory = Sys.WrkPath
            ' If the text box is empty, nz falls back to WrkPath plus the raw form name, which has
            ' not been cleaned of invalid characters.
            SaveFileDialog.FileName = Utilities.Strings.nz(ExcelFile.Text, Sys.WrkPath & "\" & FormData.metaForm.FormName)
            SaveFileDialog.Filter = "Excel (*.xlsx)|*.xlsx"
            If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                ExcelFile.Text = SaveFileDialog.FileName
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' When the form is docked, its Parent is a docking HostWindow, and closing that window removes
    ''' the whole docked pane. A form with no parent simply closes itself.
    ''' </summary>
    Private Sub bCancel_Click(sender As Object, e As EventArgs) Handles bCancel.Click
        If IsNothing(Parent) Then
            Close()
        Else
            CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

    ''' <summary>
    ''' The dialog closes only when Export reports success. On failure it stays open so the user can
    ''' change the name or the options and try again.
    ''' </summary>
    Private Sub bCreate_Click(sender As Object, e As EventArgs) Handles bCreate.Click
        If Export() Then
            If IsNothing(Parent) Then
                Close()
            Else
                CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles cells for the streaming export. In data rows, a check-box column's value is replaced
    ''' by 1 when it is true and 0 otherwise, so Excel receives numbers instead of Boolean text.
    ''' </summary>
    Private Sub Spreadstream_CellFormatting(sender As Object, e As Telerik.WinControls.Export.SpreadStreamCellFormattingEventArgs)
        Try
            If e.GridRowInfoType Is GetType(GridViewDataRowInfo) Then
                If e.ExportCell.ColumnType Is GetType(GridViewCheckBoxColumn) Then
                    If (e.ExportCell.Value) Then
                        e.ExportCell.Value = 1
                    Else
                        e.ExportCell.Value = 0
                    End If
                ElseIf e.ExportCell.ColumnType Is GetType(GridViewTextBoxColumn) Then
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Handles cells for the in-memory pivot export in the same way. In data rows a matching cell's
    ''' value becomes 1 or 0 according to its truth value, and any error is shown rather than
    ''' thrown.
    ''' </summary>
    Private Sub CellFormatting(sender As Object, e As Telerik.WinControls.Export.CellFormattingEventArgs)
        Try
            If e.GridRowInfoType Is GetType(GridViewDataRowInfo) Then
                If e.GridCellInfo.GetType() Is GetType(GridViewCheckBoxColumn) Then
                    If (e.GridCellInfo.Value) Then
                        e.GridCellInfo.Value = 1
                    Else
                        e.GridCellInfo.Value = 0
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Runs only for the two pivot forms, on sheet 0, in four passes. First it styles the top
    ''' header rows, then the label columns up to C000. Next it merges equal labels across columns
    ''' in selected header rows. Last it merges equal values down rows in selected label columns.
    ''' Each merge also gets borders.
    ''' </summary>
    Private Sub ExportRenderer_WorkbookCreated(sender As Object, e As Telerik.WinControls.Export.WorkbookCreatedEventArgs)
        Dim HeaderEnd As Integer
        Dim ColBegin, ColEnd, Row, RowEnd As Integer
        Dim HeaderColumn_ColBegin, HeaderColumn_ColEnd As Integer
        Dim HeaderSheet_ColBegin, HeaderSheet_ColEnd As Integer
        Dim HeaderSheet_Row, HeaderSheet_RowEnd As Integer
        Dim RadCellValueText As String
        Dim OldCellValueText As String
        Dim OldParameterIdText As String
        Dim OldC000Text, OldDepthText, OldAnalyzeText As String


        Try
            If PivotA Or PivotB Then
                Dim wBook As Workbook = e.Workbook
                Dim sheet As Worksheet = wBook.Sheets(0)

                Dim style = wBook.Styles.Add("HeaderStyle", CellStyleCategory.Custom, True)
                style.BeginUpdate()

                style.IsBold = True
                style.FontFamily = New ThemableFontFamily("Segoe UI")
                style.FontSize = 11
                style.HorizontalAlignment = RadHorizontalAlignment.Left
                style.VerticalAlignment = RadVerticalAlignment.Bottom
                style.EndUpdate()

                Dim headerBorder As CellBorder
                Dim borders As CellBorders = New CellBorders()
                headerBorder = New CellBorder(CellBorderStyle.Medium, New ThemableColor(System.Windows.Media.Color.FromRgb(0, 0, 0)))
                borders.Left = headerBorder
                borders.Bottom = headerBorder
                borders.Right = headerBorder
                borders.Top = headerBorder

                ColBegin = 0
                ' Scans column 0 from row 1 to row 10. Row ends as the last row of the unbroken
                ' run of blank or "***" cells. For example, if rows 1 and 2 are blank and row 3
                ' holds text, Row = 2. If row 1 already holds text, Row keeps its default of 0.
                For HeaderEnd = 1 To 10
                    RadCellValueText = sheet.Cells(HeaderEnd, 0).GetValue.Value.RawValue()
                    If RadCellValueText = "***" Or RadCellValueText = "" Then
                        Row = HeaderEnd
                    Else
                        Exit For
                    End If
                Next


                Dim TopRange As Telerik.Windows.Documents.Spreadsheet.Model.CellRange
                ' The range runs from row 0 to Row and across every used column, so the whole top
                ' header block gets the bold style and medium borders.
                TopRange = New Telerik.Windows.Documents.Spreadsheet.Model.CellRange(ColBegin, 0, Row, sheet.UsedCellRange.ToIndex.ColumnIndex)

                sheet.Cells(TopRange).SetBorders(borders)
                sheet.Cells(TopRange).SetStyleName("HeaderStyle")


                HeaderColumn_ColBegin = 0
                ' The first "C000" found in row 0 within columns 0 to 15 marks the last label
                ' column. Columns 0 up to and including it are styled over every used row.
                For HeaderEnd = 0 To 15
                    RadCellValueText = sheet.Cells(0, HeaderEnd).GetValue.Value.RawValue()
                    If RadCellValueText = "C000" Then
                        HeaderColumn_ColEnd = HeaderEnd
                        Dim HeaderColumnRange = New Telerik.Windows.Documents.Spreadsheet.Model.CellRange(0, HeaderColumn_ColBegin, sheet.UsedCellRange.ToIndex.RowIndex,
                                                                                                          HeaderColumn_ColEnd)
                        sheet.Cells(HeaderColumnRange).SetBorders(borders)
                        sheet.Cells(HeaderColumnRange).SetStyleName("HeaderStyle")
                        Exit For
                    End If
                Next

                ' The loop reuses Row, so the header-end value found above is no longer needed
                ' after this point.
                For Row = 0 To 15

                    ' Reads this row's cell in the C000 column. The row is merged only if that
                    ' text is found inside the form's list, for example "Punkttype:" for PivotA.
                    ' Because InStr treats the text as a substring of the list, partial text such
                    ' as "type" also passes. If row 0 has no C000 within the first 16 columns, the
                    ' loop ends without jumping, and the row is merged.
                    For ColBegin = 0 To 15  'Find C000 column
                        RadCellValueText = sheet.Cells(0, ColBegin).GetValue.Value.RawValue()
                        If RadCellValueText = "C000" Then
                            RadCellValueText = Utilities.Strings.nz(sheet.Cells(Row, ColBegin).GetValue.Value.RawValue(), "???")
                            If PivotA Then
                                If InStr("Projektnr.:;Punkttype:", RadCellValueText, CompareMethod.Text) > 0 Then Exit For
                            End If
                            If PivotB Then
                                If InStr("Medie:;Analysegruppe:", RadCellValueText, CompareMethod.Text) > 0 Then Exit For
                            End If
                            GoTo Continue1
                        End If
                    Next

                    RadCellValueText = ""
                    OldC000Text = ""
                    OldParameterIdText = ""
                    OldCellValueText = ""
                    OldDepthText = ""
                    OldAnalyzeText = ""
                    ' Setting the start column to 9999 makes the width check below negative until
                    ' a first real label is seen, so nothing is merged before the first label.
                    HeaderSheet_ColBegin = 9999
                    For ColEnd = CInt(sheet.UsedCellRange.FromIndex.ColumnIndex) + 1 To sheet.UsedCellRange.ToIndex.ColumnIndex
                        RadCellValueText = sheet.Cells(Row, ColEnd).GetValue.Value.RawValue()
                        ' From column 2 on, the grouping key also includes the row's texts in
                        ' columns 0 and 1. A change in either of them starts a new group even when
                        ' the cell text repeats.
                        If ColEnd > 1 Then
                            OldC000Text = sheet.Cells(Row, 0).GetValue.Value.RawValue()
                            OldParameterIdText = sheet.Cells(Row, 1).GetValue.Value.RawValue()
                        End If
                        If RadCellValueText <> OldCellValueText Or OldC000Text <> OldDepthText Or OldParameterIdText <> OldAnalyzeText Then
                            ' Blank and "***" cells never start a group, so they extend the run
                            ' before them. For example, labels "A", "", "", "B" in columns 3 to 6
                            ' merge columns 3 to 5 when "B" is reached, and "B" then starts a new
                            ' run at 6.
                            If RadCellValueText <> "" And RadCellValueText <> "***" Then
                                HeaderSheet_ColEnd = ColEnd - 1
                                ' The check lets a one-column run through, so it is bordered even
                                ' though the merge covers a single cell. Borders are applied from
                                ' row 0 to the last used row of those columns.
                                If HeaderSheet_ColEnd - HeaderSheet_ColBegin + 1 > 0 Then
                                    Dim HeaderColumnRange As Telerik.Windows.Documents.Spreadsheet.Model.CellRange = New Telerik.Windows.Documents.Spreadsheet.Model.CellRange(Row, HeaderSheet_ColBegin, Row,
                                                                                                                              HeaderSheet_ColEnd)
                                    sheet.Cells(HeaderColumnRange).Merge()

                                    'Add entire sheet borders for C000 merged Parameter
                                    HeaderColumnRange = New Telerik.Windows.Documents.Spreadsheet.Model.CellRange(0, HeaderSheet_ColBegin, sheet.UsedCellRange.ToIndex.RowIndex,
                                                                                                      HeaderSheet_ColEnd)
                                    sheet.Cells(HeaderColumnRange).SetBorders(borders)
                                End If

                                HeaderSheet_ColBegin = ColEnd   'Point column for merge
                                OldCellValueText = RadCellValueText
                                OldDepthText = OldC000Text
                                OldAnalyzeText = OldParameterIdText
                            End If
                        End If
                    Next

                    'Handle last merged cell
                    HeaderSheet_ColEnd = ColEnd - 1
                    ' When a For loop runs to its end, VB leaves ColEnd at the last used column +
                    ' 1. ColEnd - 1 is therefore the last column, which closes the final open run.
                    If HeaderSheet_ColEnd - HeaderSheet_ColBegin + 1 > 0 Then
                        Dim HeaderColumnRange As Telerik.Windows.Documents.Spreadsheet.Model.CellRange = New Telerik.Windows.Documents.Spreadsheet.Model.CellRange(Row, HeaderSheet_ColBegin, Row,
                                                                                                                          HeaderSheet_ColEnd)
                        sheet.Cells(HeaderColumnRange).Merge()

                        'Add entire sheet borders for C000 merged Parameter
                        HeaderColumnRange = New Telerik.Windows.Documents.Spreadsheet.Model.CellRange(0, HeaderSheet_ColBegin, sheet.UsedCellRange.ToIndex.RowIndex,
                                                                                                      HeaderSheet_ColEnd)
                        sheet.Cells(HeaderColumnRange).SetBorders(borders)
                    End If

Continue1:
                Next

                ' These two values are reset only once, not for each column. Columns 0 and 1 come
                ' first and never read columns 0 and 1 into them, so they stay empty there.
                ' Columns after 1 overwrite them on every row.
                RadCellValueText = ""
                OldC000Text = ""
                OldParameterIdText = ""
                For ColBegin = 0 To 15
                    RadCellValueText = Utilities.Strings.nz(sheet.Cells(0, ColBegin).GetValue.Value.RawValue(), "???")
                    If PivotA Then 'Allow for Medie, Analysegruppe, G.Nr., Parameter ID and Parameter to span rows
                        ' A column is merged vertically only if its row 0 header is found inside
                        ' the list; any other column skips to the next. This Else covers PivotB,
                        ' because the handler only runs when one of the flags is set.
                        If InStr("Medie;Analysegruppe;G.Nr.;Parameter Id;Parameter", RadCellValueText, CompareMethod.Text) <= 0 Then GoTo Continue2
                    Else
                        If InStr("Projektnr.;Punkttype;Punktnr.", RadCellValueText, CompareMethod.Text) <= 0 Then GoTo Continue2
                    End If


                    OldCellValueText = ""
                    OldDepthText = ""
                    OldAnalyzeText = ""
                    HeaderSheet_Row = 9999
                    ' The same grouping as the column pass, turned down the rows. It starts one
                    ' row below the first used row. For columns after 1, the column 0 and 1 values
                    ' are part of the key, so a run does not cross a change in those parent
                    ' labels.
                    For RowEnd = CInt(sheet.UsedCellRange.FromIndex.RowIndex) + 1 To sheet.UsedCellRange.ToIndex.RowIndex
                        RadCellValueText = sheet.Cells(RowEnd, ColBegin).GetValue.Value.RawValue()
                        If ColBegin > 1 Then
                            OldC000Text = sheet.Cells(RowEnd, 0).GetValue.Value.RawValue()
                            OldParameterIdText = sheet.Cells(RowEnd, 1).GetValue.Value.RawValue()
                        End If
                        If RadCellValueText <> OldCellValueText Or OldC000Text <> OldDepthText Or OldParameterIdText <> OldAnalyzeText Then
                            If RadCellValueText <> "" And RadCellValueText <> "***" Then
                                HeaderSheet_RowEnd = RowEnd - 1
                                ' Unlike the column pass, a run here must span at least two rows
                                ' before it is merged. Borders then cover those rows across every
                                ' used column.
                                If HeaderSheet_RowEnd - HeaderSheet_Row > 0 Then
                                    Dim HeaderColumnRange As Telerik.Windows.Documents.Spreadsheet.Model.CellRange = New Telerik.Windows.Documents.Spreadsheet.Model.CellRange(HeaderSheet_Row, ColBegin, HeaderSheet_RowEnd,
                                                                                                                              ColBegin)
                                    sheet.Cells(HeaderColumnRange).Merge()
                                    'Add row borders for the merged cells
                                    HeaderColumnRange = New Telerik.Windows.Documents.Spreadsheet.Model.CellRange(HeaderSheet_Row, 0, HeaderSheet_RowEnd,
                                                                                             sheet.UsedCellRange.ToIndex.ColumnIndex)
                                    sheet.Cells(HeaderColumnRange).SetBorders(borders)
                                End If

                                HeaderSheet_Row = RowEnd   'Point row for merge
                                OldCellValueText = RadCellValueText
                                OldDepthText = OldC000Text
                                OldAnalyzeText = OldParameterIdText
                            End If
                        End If
                    Next

                    'Handle last merged cell
                    HeaderSheet_RowEnd = RowEnd - 1
                    ' After a completed loop, RowEnd is the last used row + 1, so this closes the
                    ' final run down to the last row.
                    If HeaderSheet_RowEnd - HeaderSheet_Row > 0 Then
                        Dim HeaderColumnRange As Telerik.Windows.Documents.Spreadsheet.Model.CellRange = New Telerik.Windows.Documents.Spreadsheet.Model.CellRange(HeaderSheet_Row, ColBegin, HeaderSheet_RowEnd,
                                                                                                                          ColBegin)
                        sheet.Cells(HeaderColumnRange).Merge()
                        'Add row borders for the merged cells
                        HeaderColumnRange = New Telerik.Windows.Documents.Spreadsheet.Model.CellRange(HeaderSheet_Row, 0, HeaderSheet_RowEnd,
                                                                                         sheet.UsedCellRange.ToIndex.ColumnIndex)
                        sheet.Cells(HeaderColumnRange).SetBorders(borders)
                    End If
Continue2:
                Next
            End If


        Catch Ex As Exception
            MsgBox(Ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The table-format path does not read the hidden-field or visual-settings options, so these
    ''' two boxes are disabled while it is chosen and enabled again when it is cleared.
    ''' </summary>
    Private Sub UseTableFormat_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles UseTableFormat.ToggleStateChanged
        Try
            If UseTableFormat.Checked Then
                IncludeHiddenFields.Enabled = False
                ExportVisualSettings.Enabled = False
            Else
                IncludeHiddenFields.Enabled = True
                ExportVisualSettings.Enabled = True
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
