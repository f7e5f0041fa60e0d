' Adds report execution and a column-metadata editor to the data form. ExecuteReport finds the
' report id, then produces one output per selected data row: a docked report form, a PDF in a
' docked viewer, or a .docx/.xlsx opened through the shell. The RadGridMeta handlers keep
' metaDBColumn objects in step with a hierarchical grid. RowSourceNeeded builds child rows and
' tags each with its metaDBColumn, and the cell-change and row-validation handlers copy edits back
' into that tagged object and update column visibility in RadGrid. Option Compare Text makes the
' column-name comparisons and the InStr check below case-insensitive.
Option Compare Text

Imports MetaDataUtilities2
Imports ReportUtilities2
Imports System.IO
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports Utilities

Partial Public Class FormData
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Runs the chosen report once per row in DataRows, or once for a blank row when none are
    ''' selected. The output mode comes from FormsReportDisplayList. Errors are shown in a message
    ''' box, and the Finally block always reports the elapsed time and resets the progress bar and
    ''' cursor.
    ''' </summary>
    Public Sub ExecuteReport()
        ' The default instance is replaced only in modes 1 to 3. Modes 0 and 5 never use it,
        ' because FormReport takes the report id directly.
        Dim FormReportEditor As New ReportUtilities2.Report
        Dim sKeys As String = ""
        Dim sFile As String = ""
        Dim sFolder As String = ""
        Dim n As Integer
        Dim w As Stopwatch = Stopwatch.StartNew()
        Dim bAdded As Boolean = False
        Dim Row As DataRow
        Dim gid As Guid

        Try
            Me.Cursor = Cursors.WaitCursor

            ' With no report selected, the code tries to select the form's default report. A
            ' failure to select it is ignored, and ReportId still comes from metaForm.
            If IsNothing(cFormMain.FormsReportList.SelectedValue) Then
                Try
                    cFormMain.FormsReportList.SelectedValue = metaForm.ReportId
                Catch ex As Exception
                End Try
                ReportId = metaForm.ReportId
            Else
                ReportId = CType(cFormMain.FormsReportList.SelectedValue, Guid)
            End If

            ' Both sources can give an empty Guid. Processing stops here, and the Finally block
            ' still resets the UI.
            If ReportId = Guid.Empty Then
                MsgBox("ReportId Empty - Refresh System", MsgBoxStyle.Critical)
                Exit Sub
            End If

            SaveReport(ReportId)

            ' Only the document and spreadsheet modes (1 to 3) need the report definitions loaded
            ' before the loop. Mode 0 falls through with nothing to do here.
            Select Case cFormMain.FormsReportDisplayList.SelectedValue
                Case 0
                Case 1, 2, 3
                    cFormMain.Msg.Text = "Loading Report Definitions ..."
                    Application.DoEvents()
                    FormReportEditor = New ReportUtilities2.Report(Sys, cFormMain, DB, DBSettings.DBList, ReportId)
            End Select

            ' A single row gets a range of 2 rather than 1. With no rows the range is 0, even
            ' though a placeholder row is added just below.
            If DataRows.Count = 1 Then
                cFormMain.ProgressBegin("Processing Reports", 0, 2)
            Else
                cFormMain.ProgressBegin("Processing Reports", 0, DataRows.Count)
            End If
            ' ToBack makes every document docked in the loop go after the tabs already open, not
            ' in front of them.
            cFormMain.DockMain.DocumentManager.DocumentInsertOrder = Telerik.WinControls.UI.Docking.DockWindowInsertOrder.ToBack


            ' DTab.Clone copies only the schema, so the added row is empty. The report then runs
            ' once with no key values, and bAdded lets the code remove this row after the loop.
            If DataRows.Count = 0 Then
                bAdded = True
                DataRows.Add(DTab.Clone.NewRow)
            End If


            For Each Row In DataRows
                ' Builds the progress caption from whichever key columns DTab has. For example,
                ' ProjectNo "P1", PointNo "3" and SampleNo "7" give "P1 - 3 - 7". If ProjectNo is
                ' absent, the caption starts with " - ".
                sKeys = ""
                If DTab.Columns.Contains("ProjectNo") Then
                    sKeys = nz(Row("ProjectNo"), "")
                End If
                If DTab.Columns.Contains("PointNo") Then
                    sKeys += " - " & nz(Row("PointNo"), "")
                End If
                If DTab.Columns.Contains("SampleNo") Then
                    sKeys += " - " & nz(Row("SampleNo"), "")
                End If

                cFormMain.ProgressIncrement(sKeys, 1)

                '
                ' Display Options
                '
                Select Case cFormMain.FormsReportDisplayList.SelectedValue
                    Case 0 'grid forms
                        ' Mode 0 and mode 5 build the same docked FormReport and differ only in
                        ' the last constructor argument.
                        With cFormMain.DockMain.DockControl(New FormReport(Sys, DB, ReportId, Row, True), Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
                            .Margin = New Padding(0)
                            .DefaultFloatingSize = FormResize(Me, New Size(800, 600))
                        End With

                    Case 1 'word document
                        cFormMain.Msg.Text = "Generating document ..."
                        Application.DoEvents()
                        ' Parameters are loaded from the current row before each Execute, so one
                        ' editor instance is reused for every row.
                        FormReportEditor.LoadParameters(Row)
                        FormReportEditor.Execute(cFormMain)
                        ' The file name is read after Execute, so it can differ for each row. Dir
                        ' returns "" when the file does not exist, so the viewer opens only if the
                        ' save produced a file.
                        sFile = Sys.WrkPath & "\" & FormReportEditor.Filename & ".pdf"
                        cFormMain.Msg.Text = "Saving document ..."
                        Application.DoEvents()
                        FormReportEditor.SaveAsPdf(sFile)

                        If Dir(sFile) <> "" Then
                            cFormMain.Msg.Text = "Displaying document in viewer ..."
                            Application.DoEvents()
                            With cFormMain.DockMain.DockControl(New FormPDF(sFile), Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
                                .Margin = New Padding(0)
                                .DefaultFloatingSize = FormResize(Me, New Size(800, 600))
                            End With
                        End If

                    Case 2 'word document - devdept
                        cFormMain.Msg.Text = "Generating document ..."
                        Application.DoEvents()
                        FormReportEditor.LoadParameters(Row)
                        FormReportEditor.Execute(cFormMain)
                        ' Same as mode 1 but saved as .docx. Process.Start opens the file in
                        ' whatever application the shell associates with that extension, not in a
                        ' docked window.
                        sFile = Sys.WrkPath & "\" & FormReportEditor.Filename & ".docx"
                        cFormMain.Msg.Text = "Saving document ..."
                        Application.DoEvents()
                        FormReportEditor.SaveAsDocx(sFile)

                        If Dir(sFile) <> "" Then
                            cFormMain.Msg.Text = "Displaying document in viewer ..."
                            Application.DoEvents()
                            Process.Start(sFile)
                        End If

                    Case 3 'Excel
                        cFormMain.Msg.Text = "Generating excel file ..."
                        Application.DoEvents()
                        FormReportEditor.LoadParameters(Row)
                        ' Spreadsheets use ExecuteSpreadsheet rather than Execute before saving as
                        ' .xlsx.
                        FormReportEditor.ExecuteSpreadsheet(cFormMain)
                        sFile = Sys.WrkPath & "\" & FormReportEditor.Filename & ".xlsx"
                        cFormMain.Msg.Text = "Saving excel file ..."
                        Application.DoEvents()
                        FormReportEditor.SaveAsXlsx(sFile)

                        If Dir(sFile) <> "" Then
                            cFormMain.Msg.Text = "Starting excel ..."
                            Application.DoEvents()
                            Process.Start(sFile)
                        End If


                    ' No case handles 4, so that value, or any other unlisted one, produces
                    ' nothing for the row apart from the progress step.
                    Case 5
                        With cFormMain.DockMain.DockControl(New FormReport(Sys, DB, ReportId, Row, False), Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
                            .Margin = New Padding(0)
                            .DefaultFloatingSize = FormResize(Me, New Size(800, 600))
                        End With


                End Select
                ' Abort is checked only after a row's output is finished, so the current document
                ' always completes. Exit Sub still runs the Finally block.
                If cFormMain.Abort Then Exit Sub
            Next
            If bAdded Then DataRows.Clear()

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

            w.Stop()
            ' Milliseconds are shown as seconds to three places. For example, 1234 ms gives
            ' "1.234".
            cFormMain.Msg.Text = "Finished in " & Format(w.ElapsedMilliseconds / 1000, "0.000") & " seconds"

            cFormMain.ProgressEnd()
            Me.Cursor = Cursors.Default

        End Try

    End Sub


    ''' <summary>
    ''' Each of the six tool windows shows only the AutoHide and SystemMenu caption buttons, because
    ''' Close is left out of the combined flags.
    ''' </summary>
    Private Sub FormData_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DetailWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide Or Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        ColumnWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide Or Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        EditorWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide Or Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        ImageWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide Or Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        PDFWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide Or Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        ToolWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide Or Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
    End Sub

    Private Sub ColumnWindow_Resize(sender As Object, e As EventArgs) Handles ColumnWindow.Resize
        ' Skipped while bLoading is set, so that resizes during setup do not refit the grid.
        If bLoading Then Exit Sub

        ' Both the master level and the first child template are set to fill the width, then
        ' Description and Caption are fitted to their content. This assumes a child template
        ' exists at index 0.
        With RadGridMeta
            .AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
            .Columns("Description").BestFit()
            .MasterTemplate.Templates(0).AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
            .MasterTemplate.Templates(0).Columns("Caption").BestFit()

        End With

    End Sub

    ''' <summary>
    ''' Text editors are made multiline and accept Enter and Tab, so memo values can hold line
    ''' breaks. The editor is sized to the current cell instead of growing to fit its content.
    ''' </summary>
    Private Sub RadGridMeta_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles RadGridMeta.CellBeginEdit
        'Memo fields
        Dim Ed As Telerik.WinControls.UI.RadTextBoxEditor

        If TypeOf (RadGridMeta.ActiveEditor) Is Telerik.WinControls.UI.RadTextBoxEditor Then
            Ed = TryCast(RadGridMeta.ActiveEditor, Telerik.WinControls.UI.RadTextBoxEditor)
            Ed.Multiline = True
            Ed.AcceptsReturn = True
            Ed.AcceptsTab = True
            Ed.EditorElement.StretchVertically = False
            Ed.EditorElement.AutoSize = False
            Ed.EditorElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.FitToAvailableSize
            Ed.EditorElement.Size = RadGridMeta.CurrentCell.Size
        End If
    End Sub

    Private Sub RadGridMeta_CellClick(sender As Object, e As GridViewCellEventArgs) Handles RadGridMeta.CellClick
    End Sub


    ''' <summary>
    ''' Handles two kinds of row. A GroupVisible change on a parent row sets visibility for every
    ''' column in that group. Any other change on a child row writes the edited value into the
    ''' tagged metaDBColumn. All exceptions are swallowed, for example when a column is missing from
    ''' RadGrid.
    ''' </summary>
    Private Sub RadGridMeta_CellValueChanged(sender As Object, e As GridViewCellEventArgs) Handles RadGridMeta.CellValueChanged
        Dim colDef As metaDBTableGroup

        Try
            If IsNothing(e.Column) Then Exit Sub

            If e.Column.Name = "GroupVisible" Then
                If Not TypeOf (e.Value) Is Boolean Then Exit Sub

                ' Reads the group flag from the bound object rather than e.Value. When the group
                ' is shown, each column goes back to its own Visible setting, and when hidden,
                ' every column is hidden.
                colDef = TryCast(e.Row.DataBoundItem, metaDBTableGroup)
                For Each col As metaDBColumn In colDef.metaDBColumns
                    If colDef.GroupVisible Then
                        RadGrid.Columns(col.Column).IsVisible = col.Visible
                    Else
                        RadGrid.Columns(col.Column).IsVisible = False
                    End If
                Next

            Else


                Dim Row As GridViewRowInfo = e.Row
                ' Only child rows built in RowSourceNeeded carry a metaDBColumn in Tag, so rows
                ' without a tag are ignored.
                If Not IsNothing(Row.Tag) Then
                    Dim Col As metaDBColumn = Row.Tag
                    If e.Column.Name = "Group" Then
                        Col.Group = e.Value
                    ElseIf e.Column.Name = "Sequence" Then
                        Col.DisplaySequence = e.Value
                    ElseIf e.Column.Name = "Caption" Then
                        Col.Caption = e.Value
                    ElseIf e.Column.Name = "Visible" Then
                        Col.Visible = e.Value

                        ' The visibility change is applied only if RadGrid actually has a column
                        ' with this name.
                        If IsNothing(RadGrid.Columns(Col.Column)) Then Exit Sub

                        RadGrid.Columns(Col.Column).IsVisible = Col.Visible
                    ElseIf e.Column.Name = "Key" Then
                        Col.Key = e.Value
                    ElseIf e.Column.Name = "Mandatory" Then
                        Col.Mandatory = e.Value
                    ElseIf e.Column.Name = "Required" Then
                        Col.Required = e.Value
                    ElseIf e.Column.Name = "Autonumber" Then
                        Col.Autonumber = e.Value
                    ElseIf e.Column.Name = "Internal" Then
                        Col.Internal = e.Value
                    ElseIf e.Column.Name = "Enabled" Then
                        Col.Enabled = e.Value
                    ElseIf e.Column.Name = "Locked" Then
                        Col.Locked = e.Value
                    ElseIf e.Column.Name = "Combo" Then
                        Col.Combo = e.Value
                    ElseIf e.Column.Name = "RowSource" Then
                        Col.RowSource = e.Value
                    ElseIf e.Column.Name = "Check" Then
                        Col.Check = e.Value
                    ElseIf e.Column.Name = "CheckSource" Then
                        Col.CheckSource = e.Value
                    ElseIf e.Column.Name = "Skip" Then
                        Col.Skip = e.Value
                    ElseIf e.Column.Name = "Fill" Then
                        Col.Fill = e.Value
                    ElseIf e.Column.Name = "DefaultValue" Then
                        Col.DefaultValue = e.Value
                    ElseIf e.Column.Name = "Format" Then
                        Col.Format = e.Value
                    End If
                End If
            End If

        Catch ex As Exception
        End Try


    End Sub

    ''' <summary>
    ''' For check-box-style columns, EndEdit commits the value at once, so CellValueChanged fires on
    ''' the click rather than when the cell is left. InStr matches substrings without regard to
    ''' case. "Visible" is found at position 1, while "Group" and "Caption" are not in the list and
    ''' stay in edit mode.
    ''' </summary>
    Private Sub RadGridMeta_ValueChanged(sender As Object, e As EventArgs) Handles RadGridMeta.ValueChanged
        Try
            If IsNothing(RadGridMeta.CurrentColumn) Then Exit Sub

            If InStr("Visible-Key-Mandatory-Required-Autonumber-Internal-Enabled-Locked-Combo-Skip-Fill", RadGridMeta.CurrentColumn.Name) > 0 Then
                RadGridMeta.EndEdit()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies every editable cell back into the tagged metaDBColumn when a row passes validation.
    ''' This also covers edits that did not raise CellValueChanged. Read-only fields such as Column,
    ''' Unit, DataType and Size are not written back.
    ''' </summary>
    Private Sub RadGridMeta_RowValidated(sender As Object, e As RowValidatedEventArgs) Handles RadGridMeta.RowValidated
        Dim Row As GridViewRowInfo = e.Row

        Try
            Dim Col As metaDBColumn = Row.Tag
            ' Parent group rows have no metaDBColumn tag, so they stop here.
            If IsNothing(Col) Then Exit Sub
            With Row
                Col.Group = .Cells("Group").Value
                Col.DisplaySequence = .Cells("Sequence").Value
                Col.Caption = .Cells("Caption").Value
                Col.Visible = .Cells("Visible").Value
                Col.Key = .Cells("Key").Value
                Col.Mandatory = .Cells("Mandatory").Value
                Col.Required = .Cells("Required").Value
                Col.Autonumber = .Cells("Autonumber").Value
                Col.Internal = .Cells("Internal").Value
                Col.Enabled = .Cells("Enabled").Value
                Col.Locked = .Cells("Locked").Value
                Col.Combo = .Cells("Combo").Value
                Col.RowSource = .Cells("RowSource").Value
                Col.Check = .Cells("Check").Value
                Col.CheckSource = .Cells("CheckSource").Value
                Col.Skip = .Cells("Skip").Value
                Col.Fill = .Cells("Fill").Value
                Col.DefaultValue = .Cells("DefaultValue").Value
                Col.Format = .Cells("Format").Value
            End With

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub RadGridMeta_Validated(sender As Object, e As EventArgs) Handles RadGridMeta.Validated
    End Sub

    Private Sub RadGridMeta_CellValidated(sender As Object, e As CellValidatedEventArgs) Handles RadGridMeta.CellValidated
    End Sub

    ''' <summary>
    ''' Fills a group's child rows only when the grid asks for them. The count check stops a second
    ''' request from adding duplicate rows.
    ''' </summary>
    Private Sub RadGridMeta_RowSourceNeeded(sender As Object, e As GridViewRowSourceNeededEventArgs) Handles RadGridMeta.RowSourceNeeded
        Dim Col As metaDBColumn
        Dim Row As GridViewRowInfo
        Dim colDef As metaDBTableGroup

        colDef = TryCast(e.ParentRow.DataBoundItem, metaDBTableGroup)
        If e.SourceCollection.Count > 0 Then Exit Sub

        ' Rows follow DisplaySequence order. Columns marked Skip, or not present in DTab, get no
        ' row, so they can never be edited here.
        For Each Col In (colDef.metaDBColumns.OrderBy(Function(metaDBColumn) metaDBColumn.DisplaySequence))
            If Not Col.Skip AndAlso DTab.Columns.Contains(Col.Column) Then
                Row = e.Template.Rows.NewRow()
                ' The Tag links the grid row to its metaDBColumn, which the change and validation
                ' handlers write back into.
                Row.Tag = Col
                Row.Cells("Group").Value = Col.Group
                Row.Cells("Sequence").Value = Col.DisplaySequence
                Row.Cells("Column").Value = Col.Column
                Row.Cells("Caption").Value = Col.Caption
                Row.Cells("Unit").Value = Col.Unit
                Row.Cells("Visible").Value = Col.Visible
                Row.Cells("Key").Value = Col.Key
                Row.Cells("Mandatory").Value = Col.Mandatory
                Row.Cells("Required").Value = Col.Required
                Row.Cells("Autonumber").Value = Col.Autonumber
                Row.Cells("Internal").Value = Col.Internal
                Row.Cells("Enabled").Value = Col.Enabled
                Row.Cells("Locked").Value = Col.Locked
                Row.Cells("Combo").Value = Col.Combo
                Row.Cells("RowSource").Value = Col.RowSource
                ' The two SQL manager cells get fixed text rather than a value from the metadata.
                Row.Cells("SQLManagerRowSource").Value = ". ."
                Row.Cells("Check").Value = Col.Check
                Row.Cells("CheckSource").Value = Col.CheckSource
                Row.Cells("SQLManagerCheckSource").Value = ". ."
                Row.Cells("Fill").Value = Col.Fill
                Row.Cells("Skip").Value = Col.Skip
                Row.Cells("DefaultValue").Value = Col.DefaultValue
                Row.Cells("Format").Value = Col.Format
                Row.Cells("DataType").Value = Col.DataType
                Row.Cells("Size").Value = Col.Size
                Row.Cells("ColumnType").Value = Col.ColumnType
                Row.Cells("PTable").Value = Col.PTable

                e.SourceCollection.Add(Row)
            End If
        Next
    End Sub
End Class
