' Handles the data form's menu, grid and double-click events, mostly by passing each action to a
' FormData method declared elsewhere in the partial class, such as export, print, fill, freeze,
' case change or selection. Tool windows such as the add-document, add-layer, add-project and GIS
' exporter forms are kept to one instance each: the dock's windows are scanned, and an existing
' window is activated before any new floating HostWindow is made. Grid events read the ColumnStyle
' array by grid column index to build tooltips and lookup selectors. ViewCellFormatting marks row
' headers based on the read-only flag, the FormClass and the table name. Several actions call
' Save("") before reloading or after changing rows. Option Compare Text makes the = string
' comparisons in this file case-insensitive.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Runtime.CompilerServices
Imports System.Data.Common
Imports System.Data.OleDb
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.Export
Imports MetaDataUtilities2
Imports System.IO
Imports Newtonsoft.Json

Partial Public Class FormData
    Inherits Telerik.WinControls.UI.RadForm

    'Form

    'Data

    'Grid
    Public Structure ColumnStyleType
        ''' <summary>
        ''' ColumnStyle holds one of these for each grid column and is read by column index; the
        ''' tooltip and selector code here use only MetaDBColumn, reading its Tooltip, Unit, Combo,
        ''' RowSource and Column members.
        ''' </summary>
        Dim CustomStyle As Boolean
        Dim bForeColor As Boolean
        Dim ForeColor As Color
        Dim bBackColor As Boolean
        Dim BackColor As Color
        Dim MetaDBColumn As metaDBColumn
        Dim QuickLink As String
    End Structure
    Public Structure ParamDef
        Dim Key As String
        Dim Value As String
    End Structure

    ''' <summary>
    ''' Opens the add-document tool as a single floating window: if any dock window's first child is
    ''' already a FormAddDocument, that window is activated and the method returns; otherwise a new
    ''' one is floated, sized through FormUtilities.FormResize from 500 by 600. Any exception is
    ''' ignored.
    ''' </summary>
    Private Sub AddDocumentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddDocumentsToolStripMenuItem.Click
        Try
            Dim HostWindow As HostWindow
            'Check if Form is already shown
            For Each DockWindow As DockWindow In cFormMain.DockMain.DockWindows
                ' Controls(0) is read only when the window has children, so empty dock windows are
                ' skipped instead of throwing.
                If DockWindow.HasChildren Then
                    Dim Ctrl As Control = DockWindow.Controls(0)
                    If TypeOf Ctrl Is FormAddDocument Then
                        cFormMain.DockMain.ActivateWindow(DockWindow)
                        Return
                    End If
                End If
            Next
            'Edit
            HostWindow = New HostWindow(New FormAddDocument(Sys))
            HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Drawing.Size(500, 600))
            cFormMain.DockMain.FloatWindow(HostWindow)
            HostWindow.Select()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' RefreshDataToolStripMenuItem.Click is also handled by RefreshDataToolStripMenuItem_Click_1,
    ''' so one click runs both this plain reload with False and the save-then-reload with True.
    ''' </summary>
    Private Sub RefreshDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshDataToolStripMenuItem.Click
        RefreshData("", False)
    End Sub

    ''' <summary>
    ''' Wired to LayoutToolStripMenuItem rather than a Group item; it toggles the grid's group
    ''' panel.
    ''' </summary>
    Private Sub GroupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LayoutToolStripMenuItem.Click
        Me.ToggleGroupPanel()
    End Sub

    Private Sub DrawToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DrawToolStripMenuItem.Click
        Me.ExecuteDrawing()
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
    End Sub

    Private Sub PrintToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem1.Click
        Me.Print()
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        Me.PrintPreview()
    End Sub

    Private Sub PrintSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintSettingsToolStripMenuItem.Click
        Me.PrintSettings()
    End Sub

    Private Sub ExcelToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExcelToolStripMenuItem.Click

        ' Each export item passes its SpreadExportFormat with an empty string and True to the
        ' shared Export method; the Excel, CSV and PDF items differ only in the format.
        Me.Export(SpreadExportFormat.Xlsx, "", True)

    End Sub

    Private Sub CSVToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CSVToolStripMenuItem.Click
        Me.Export(SpreadExportFormat.Csv, "", True)
    End Sub

    Private Sub PdfToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PdfToolStripMenuItem.Click
        Me.Export(SpreadExportFormat.Pdf, "", True)
    End Sub

    Private Sub DSetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DSetToolStripMenuItem.Click
        ExportDS("")
    End Sub

    ''' <summary>
    ''' The tooltip comes from the ColumnStyle entry at the hovered cell's column index, so
    ''' ColumnStyle must follow the grid's column order.
    ''' </summary>
    Private Sub RadGrid_ToolTipTextNeeded(sender As Object, e As ToolTipTextNeededEventArgs) Handles RadGrid.ToolTipTextNeeded

        ' If ColumnStyle has no entry for the index or its MetaDBColumn is Nothing, the exception
        ' is caught and ignored.
        Try

            If TypeOf sender Is GridDataCellElement Then
                Dim Cell As GridDataCellElement = sender
                ' For a data cell the text is tooltip, space, unit, colon and the displayed text;
                ' for example, tooltip Depth, unit m and cell text 12.5 give "Depth m: 12.5".
                e.ToolTipText = ColumnStyle(Cell.ColumnIndex).MetaDBColumn.Tooltip & " " & ColumnStyle(Cell.ColumnIndex).MetaDBColumn.Unit
                e.ToolTipText = e.ToolTipText & ": " & Cell.Text
            ElseIf TypeOf sender Is GridRowHeaderCellElement Then
                Dim Cell As GridRowHeaderCellElement = sender
                ' RowIndex is zero-based, so in a grid of 40 rows the first row shows "Row: 1 of
                ' 40".
                e.ToolTipText = "Row: " & (Cell.RowIndex + 1).ToString & " of " & Me.RadGrid.Rows.Count.ToString
            ElseIf TypeOf sender Is GridHeaderCellElement Then
                Dim Cell As GridHeaderCellElement = sender
                ' Header cells get the same tooltip and unit text as data cells, but without a
                ' value.
                e.ToolTipText = ColumnStyle(Cell.ColumnIndex).MetaDBColumn.Tooltip & " " & ColumnStyle(Cell.ColumnIndex).MetaDBColumn.Unit
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only row header cells of data rows are changed. On a read-only form every data row header
    ''' loses its image and shows "R."; otherwise a lock icon or the "R." mark depends on the
    ''' FormClass and the table.
    ''' </summary>
    Private Sub RadGrid_ViewCellFormatting(sender As Object, e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles RadGrid.ViewCellFormatting
        Try
            If Me.FormReadOnly = True Then
                'Read only
                If TypeOf e.CellElement Is GridRowHeaderCellElement Then
                    If TypeOf e.Row Is GridViewDataRowInfo Then
                        CType(e.CellElement, LightVisualElement).Image = Nothing
                        CType(e.CellElement, RadItem).Text = "R."
                    End If
                End If
            Else
                'Form class may lock rows
                If Not IsNothing(Me.metaForm.FormClass) Then
                    ' The commas are part of the match, so FormClass must list Locked as a
                    ' comma-delimited entry: ",Edit,Locked," matches but "Locked" alone does not.
                    ' String.Contains is ordinal, so unlike the = comparisons it stays
                    ' case-sensitive under Option Compare Text.
                    If Me.metaForm.FormClass.Contains(",Locked,") Then
                        If TypeOf e.CellElement Is GridRowHeaderCellElement Then
                            If TypeOf e.Row Is GridViewDataRowInfo Then
                                If Not IsNothing(e.Row.Cells("Locked")) Then
                                    ' A row whose Locked value, passed through
                                    ' Utilities.Strings.nz with False, comes out true gets the
                                    ' lock icon in its header.
                                    If Utilities.Strings.nz(e.Row.Cells("Locked").Value, False) Then
                                        Dim Img As String = "iVBORw0KGgoAAAANSUhEUgAAABAAAAAQCAYAAAAf8/9hAAAB7ElEQVR42nWTP6/BYBTGn1craJF08AlEE4n4txCTLyFhN0l8DZvVYDARFt+gic2KycBu8S+tVt9We+5wQ/Rezvjm/J5zznPOy4iI8CUcx8HtdkMymYQoih9zPr4uFguMRiNst1soioJ0Oo1Go4FqtQpZlgO57G8H/X4fw+EQgiBAURRwzqHrOgRBQKfTQbfbDVajt9A0jVRVpXw+T5PJhK7XKx2PRxoMBlSr1ahSqZCmaWRZ1osJCLRaLcpmszSdTomI6PF40OVyIdu2aTabUSaToWazSYZh/BfgnFOxWKRarUaGYQRgIiJd10lVVapWq/TOiO9uS5IEzjlisRgMw0AsFkMkEnmOClmWX9uwLAuu64Jxzum5qvV6Ddd1kc1mA7Cu6wiFQtjtdnBdF7lcDq7r/q73CbfbbSyXSwiCgGQyCcYYzuczGGOQZRmyLON0OsHzPJRKJUynUzDGICYSCYii+BGu1+uIRqNYrVYvOBKJ4HA4gDH2e0jhcBie532s3Ov1EI/HUS6XX7CiKLher8FLfBr0t+39fg/Hcf7B9/s9KCCKIkzThOd5gZlTqRQsy/oKB/6C53kAAEmSXobN53Mwxr7CAYFCoYDNZgPOOWzbhu/7GI/HH+FCofD9MwGA7/swTRPxePzl9rf4AYETbjtEOAzMAAAAK3RFWHRDb3B5cmlnaHQAQ29weXJpZ2h0IKkgMjAwOC0yMDEzIElOQ09SUyBHbWJIcNKUBAAAAABJRU5ErkJggg=="
                                        ' The icon is an embedded Base64 image, decoded into a new
                                        ' Image each time such a header is formatted.
                                        CType(e.CellElement, LightVisualElement).Image = Image.FromStream(New MemoryStream(Convert.FromBase64String((Img))))
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' For the three analysis tables, matched with = and so case-insensitively, a row
                ' whose Action value through nz with 10 equals 0 shows "R." with no image. This
                ' check runs after the Locked check, so on the same row it clears a lock icon.
                If Me.metaDBTable.Table = "CalraVan$AnalysisSamples" _
                OrElse Me.metaDBTable.Table = "CalraVan$AnalysisValues" _
                OrElse Me.metaDBTable.Table = "CalraVan$AnalysisRemarks" Then
                    If TypeOf e.CellElement Is GridRowHeaderCellElement Then
                        If TypeOf e.Row Is GridViewDataRowInfo Then
                            If Not IsNothing(e.Row.Cells("Action")) Then
                                If Utilities.Strings.nz(e.Row.Cells("Action").Value, 10) = 0 Then
                                    CType(e.CellElement, LightVisualElement).Image = Nothing
                                    CType(e.CellElement, RadItem).Text = "R."
                                End If
                            End If
                        End If
                    End If
                End If

            End If
        Catch ex As Exception
            ' Formatting errors are shown in a message box instead of being ignored.
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub CancelUpdatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancelUpdatesToolStripMenuItem.Click
        Me.Cancel()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripMenuItem.Click
        Me.SelectAll()
    End Sub

    Private Sub SelectRowsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectRowsToolStripMenuItem.Click
        Me.RowSelect()
    End Sub

    Private Sub SelectCellsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectCellsToolStripMenuItem.Click
        Me.CellSelect()
    End Sub

    Private Sub FindAndReplaceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FindAndReplaceToolStripMenuItem.Click
        Me.FindAndReplace()
    End Sub

    Private Sub RefreshDataToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles RefreshDataToolStripMenuItem.Click
        ' Pending changes go through Save("") before the reload with True.
        Save("")
        RefreshData("", True)
    End Sub

    Private Sub RefreshLayoutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshLayoutToolStripMenuItem.Click
        ' Saves before FormLoad(True) rebuilds the layout.
        Save("")
        FormLoad(True)
    End Sub

    Private Sub CloseBelowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseBelowToolStripMenuItem.Click
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseAllToolStripMenuItem.Click
        ' Closing is done through the owning FormPage, not through this form.
        Me.FormPage.CloseAll()
    End Sub

    Private Sub DuplicateFormToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicateFormToolStripMenuItem.Click

        Try
            ' Opens a new FormPage3 on the same database, page and form relation, filtered by this
            ' form's FormWhere, and docks it to fill as a document that is then activated.
            Dim HostWindow As HostWindow = cFormMain.DockMain.DockControl(New FormPage3(Sys, FormPage.DB, FormPage.PageId, Me.metaFormRelation.FormRelationId, Me.FormWhere, False), DockPosition.Fill, DockType.Document)
            HostWindow.Margin = New Padding(0)
            HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Drawing.Size(800, 600))
            HostWindow.Select()
            cFormMain.DockMain.ActivateWindow(HostWindow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub HistoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoryToolStripMenuItem.Click
        Try
            ' With no KeyNames, nothing opens; only KeyValues(0) is passed to FormHistory,
            ' together with the database and table name.
            If KeyNames.Count = 0 Then Return
            Dim HostWindow As New HostWindow(New FormHistory(Me.DB, Me.DBTableName, KeyValues(0)))
            HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Drawing.Size(850, 600))
            cFormMain.DockMain.FloatWindow(HostWindow)
            HostWindow.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub FreezeRowsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FreezeRowsToolStripMenuItem.Click
        Me.FreezeRows()
    End Sub

    Private Sub FreezeColumnsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FreezeColumnsToolStripMenuItem.Click
        Me.FreezeColumn()
    End Sub

    Private Sub UnFreezeAllColumnsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnFreezeAllColumnsToolStripMenuItem.Click
        Me.UnFreezeAllColumns()
    End Sub

    Private Sub GroupDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GroupDataToolStripMenuItem.Click
        Me.Group()
    End Sub

    ''' <summary>
    ''' Uses the same single-instance pattern as the add-document item, here for FormAddLayer at 450
    ''' by 495.
    ''' </summary>
    Private Sub AddLayerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddLayerToolStripMenuItem.Click

        Try

            Dim HostWindow As HostWindow
            'Check if Form is already shown
            For Each DockWindow As DockWindow In cFormMain.DockMain.DockWindows
                If DockWindow.HasChildren Then
                    Dim Ctrl As Control = DockWindow.Controls(0)
                    If TypeOf Ctrl Is FormAddLayer Then
                        cFormMain.DockMain.ActivateWindow(DockWindow)
                        Return
                    End If
                End If
            Next

            HostWindow = New HostWindow(New FormAddLayer(Sys))
            HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Drawing.Size(450, 495))
            cFormMain.DockMain.FloatWindow(HostWindow)
            HostWindow.Select()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same single-instance pattern, here for FormAddProject at 485 by 320.
    ''' </summary>
    Private Sub AddProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddProjectToolStripMenuItem.Click
        Try

            Dim HostWindow As HostWindow
            'Check if Form is already shown
            For Each DockWindow As DockWindow In cFormMain.DockMain.DockWindows
                If DockWindow.HasChildren Then
                    Dim Ctrl As Control = DockWindow.Controls(0)
                    If TypeOf Ctrl Is FormAddProject Then
                        cFormMain.DockMain.ActivateWindow(DockWindow)
                        Return
                    End If
                End If
            Next
            'Edit
            HostWindow = New HostWindow(New FormAddProject(Sys))
            HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Drawing.Size(485, 320))
            cFormMain.DockMain.FloatWindow(HostWindow)
            HostWindow.Select()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The exporter is kept in a variable so SetDisplayType can set it to Simple after it is
    ''' floated; an exporter that already exists is only activated and keeps its display type.
    ''' </summary>
    Private Sub ExportLayerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportLayerToolStripMenuItem.Click
        Try
            Dim Form As FormGISExporter
            Dim HostWindow As HostWindow


            'Check if Form is already shown
            For Each DockWindow As DockWindow In cFormMain.DockMain.DockWindows
                If DockWindow.HasChildren Then
                    Dim Ctrl As Control = DockWindow.Controls(0)
                    If TypeOf Ctrl Is FormGISExporter Then
                        cFormMain.DockMain.ActivateWindow(DockWindow)
                        Return
                    End If
                End If
            Next

            Form = New FormGISExporter(Sys)
            HostWindow = New HostWindow(Form)
            HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Drawing.Size(550, 225))
            cFormMain.DockMain.FloatWindow(HostWindow)
            HostWindow.Select()
            Form.SetDisplayType(FormGISExporter.GISExporterDisplayType.Simple)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FilterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FilterToolStripMenuItem.Click
        ' Leading and trailing spaces are trimmed, so a blank box passes an empty criteria string
        ' to Filter.
        Dim Criteria As String = Trim(FilterToolStripTextBox.Text)
        Filter(Criteria)
    End Sub

    Private Sub FillDownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FillDownToolStripMenuItem.Click
        Me.Fill()
    End Sub

    Private Sub FillDownReplaceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FillDownReplaceToolStripMenuItem.Click
        Me.FillReplace()
    End Sub

    Private Sub DuplicateFormSelectedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicateFormSelectedToolStripMenuItem.Click
        Try
            ' Works like DuplicateForm, but the new page's filter comes from
            ' FormWhereSelection(Nothing) instead of this form's FormWhere.
            Dim HostWindow As HostWindow = cFormMain.DockMain.DockControl(New FormPage3(Sys, FormPage.DB, FormPage.PageId, Me.metaFormRelation.FormRelationId, FormWhereSelection(Nothing), False), DockPosition.Fill, DockType.Document)
            HostWindow.Margin = New Padding(0)
            HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Drawing.Size(800, 600))
            HostWindow.Select()
            cFormMain.DockMain.ActivateWindow(HostWindow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub ActivateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivateToolStripMenuItem.Click
        SetActive()
    End Sub

    Private Sub DeActivateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeActivateToolStripMenuItem.Click
        SetInActive()
    End Sub

    ''' <summary>
    ''' Sets Active to True on every row in DataRows, then saves once; with no rows, Save still
    ''' runs. If the Active column is missing, the first row throws, and the swallowed exception
    ''' also skips Save.
    ''' </summary>
    Public Sub SetActive()
        Try
            For Each row As DataRow In DataRows
                row("Active") = True
            Next
            Save("")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirror of SetActive that writes False; the empty and missing-column cases behave the same.
    ''' </summary>
    Public Sub SetInActive()
        Try
            For Each row As DataRow In DataRows
                row("Active") = False
            Next
            Save("")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DGWindow_DoubleClick(sender As Object, e As EventArgs) Handles DGWindow.DoubleClick
    End Sub

    Private Sub RadGrid_DoubleClick(sender As Object, e As EventArgs) Handles RadGrid.DoubleClick
        ' Double-clicking the grid saves and then reloads with True, as the save-and-refresh menu
        ' item does.
        Save("")
        RefreshData("", True)
    End Sub

    Private Sub PasteCoordinatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteCoordinatesToolStripMenuItem.Click
        Try
            Dim Text As String = Clipboard.GetText
            ' Clipboard text is split on single spaces and only the first two parts are used:
            ' "512345.6 6789012.3" writes 512345.6 to the first column and 6789012.3 to the
            ' second. Tab-separated text gives one part, and a double space makes values(1) empty
            ' and non-numeric, so in both cases nothing is written.
            Dim values() As String = Text.Split(" "c)

            If values.Length > 1 AndAlso IsNumeric(values(0)) AndAlso IsNumeric(values(1)) Then
                Dim Value1 As Double = CDbl(values(0))
                ' IsNumeric and CDbl follow the current culture, so the decimal separator must
                ' match it.
                Dim Value2 As Double = CDbl(values(1))

                ' Column pairs are tried in the order X/Y, X1/Y1, EAST/NORTH, and only the first
                ' pair found in DTab is filled. Values go into the current grid row's cells; with
                ' no current row, the exception is shown in a message box.
                If DTab.Columns.Contains("X") AndAlso DTab.Columns.Contains("Y") Then
                    RadGrid.CurrentRow.Cells("X").Value = Value1
                    RadGrid.CurrentRow.Cells("Y").Value = Value2
                ElseIf DTab.Columns.Contains("X1") AndAlso DTab.Columns.Contains("Y1") Then
                    RadGrid.CurrentRow.Cells("X1").Value = Value1
                    RadGrid.CurrentRow.Cells("Y1").Value = Value2
                ElseIf DTab.Columns.Contains("EAST") AndAlso DTab.Columns.Contains("NORTH") Then
                    RadGrid.CurrentRow.Cells("EAST").Value = Value1
                    RadGrid.CurrentRow.Cells("NORTH").Value = Value2
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub FillDownReplaceSelectedCellsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FillDownReplaceSelectedCellsToolStripMenuItem.Click
        Me.FillSelectedCellsReplace()
    End Sub

    Private Sub ClearSelectedCellsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearSelectedCellsToolStripMenuItem.Click
        Me.ClearSelectedCells()
    End Sub

    ''' <summary>
    ''' Opens a FormSelector for the current cell only when its column is not a combo but has a
    ''' RowSource. If a FormSelector is already docked, it is just activated and the method returns,
    ''' so it is not pointed at the new cell.
    ''' </summary>
    Private Sub TextBoxEditor_DoubleClick(sender As Object, e As EventArgs)
        Dim ColumnName As String = ""
        Try

            If IsNothing(RadGrid.CurrentCell) = False Then
                Dim columnIndex As Integer = RadGrid.CurrentCell.ColumnIndex
                Dim metaDBColumn As metaDBColumn = Me.ColumnStyle(columnIndex).MetaDBColumn

                'Link to Form Selector
                If metaDBColumn.Combo = False AndAlso metaDBColumn.RowSource <> "" Then
                    For Each DockWindow As DockWindow In cFormMain.DockMain.DockWindows
                        If DockWindow.HasChildren Then
                            Dim Ctrl As Control = DockWindow.Controls(0)
                            If TypeOf Ctrl Is FormSelector Then
                                cFormMain.DockMain.ActivateWindow(DockWindow)
                                Return
                            End If
                        End If
                    Next
                    ' The lookup table is cached in DSet.DataSet under the column's name.
                    ' FormDataRowSource is called only when the table is absent, and the second
                    ' Contains check opens the selector only if that call produced the table.
                    If Not DSet.DataSet.Tables.Contains(metaDBColumn.Column) Then
                        Me.FormDataRowSource(Me.DTab.Columns(metaDBColumn.Column), metaDBColumn.Column, metaDBColumn.RowSource)
                    End If
                    If DSet.DataSet.Tables.Contains(metaDBColumn.Column) Then
                        Dim DTab As DataTable = DSet.DataSet.Tables(metaDBColumn.Column)
                        Dim HostWindow As HostWindow = New HostWindow(New FormSelector(DB, DTab, RadGrid.CurrentCell, FormSelector.SelectorType.ValueSelector))
                        ' Floats the 450 by 450 selector on this form's RadDock, offset from this
                        ' form by the ToolTabStrip3 width plus 65 across and 250 down.
                        RadDock.FloatWindow(HostWindow, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 450, 450))
                        HostWindow.Select()
                    End If
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub CenterMapToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CenterMapToolStripMenuItem.Click
        Try
            ' Errors from GISZoomTo are ignored.
            GISZoomTo()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ToggleGroupHeadersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToggleGroupHeadersToolStripMenuItem.Click
        ToggleGroupHeaders()
    End Sub

    Private Sub LowerCaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LowerCaseToolStripMenuItem.Click
        LowerCase()
    End Sub

    Private Sub UpperCaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpperCaseToolStripMenuItem.Click
        UpperCase()
    End Sub

    Private Sub TitleCaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TitleCaseToolStripMenuItem.Click
        TitleCase()
    End Sub

    Private Sub QuickImporterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuickImporterToolStripMenuItem.Click
        Try
            Dim DockWin As DockWindow
            ' The importer is placed relative to the main form, not this one: the ToolTabStrip3
            ' width plus 110 across, 300 down, at 850 by 580.
            Dim Rec As Rectangle = New Rectangle(cFormMain.Left + ToolTabStrip3.Width + 110, cFormMain.Top + 300, 850, 580)
            ' There is no existing-window check, so each click adds another importer; this form is
            ' passed to its constructor.
            Dim FormQuickImporter As New FormQuickImporter(Me)
            ' The importer is first docked as a fill document and then floated to Rec.
            DockWin = cFormMain.DockMain.DockControl(FormQuickImporter, DockPosition.Fill, DockType.Document)
            cFormMain.DockMain.FloatWindow(DockWin, Rec)
        Catch ex As Exception

        End Try

    End Sub

End Class
