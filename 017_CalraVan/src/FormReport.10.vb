' Part of the report designer form. It builds the page-size grid with lookup combo boxes, adds,
' copies and deletes report blocks, tables and columns chosen in the tree view, colours grid
' cells, and runs a report to a docx file that is then shown in the rich text editor. Edits follow
' one sequence: refuse when the report is locked, act on the object held in the selected node's
' Tag, save, rebuild the tree, then reselect a node by id through FindNode. Option Compare Text
' makes the string comparisons in this file ignore case, including the Setup checks and the tree
' node Value checks.
Option Compare Text

Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.RichTextEditor.UI
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports DBUtilities
Imports ReportUtilities2
Imports Telerik.WinControls.Data
Imports Telerik.WinControls


Partial Public Class FormReport
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Rebuilds the page-size grid from scratch, bound to Report.ReportPageSizes ordered by
    ''' PageSize. Clearing DataSource and Columns first lets it be called again without stacking
    ''' duplicate columns. AutoGenerateColumns is off, so only the six columns defined below appear,
    ''' and each FieldName must match a property of the bound page-size objects.
    ''' </summary>
    Public Sub LoadPageSizes()

        Try
            RadGridPageSizes.DataSource = Nothing
            RadGridPageSizes.Columns.Clear()
            RadGridPageSizes.AutoGenerateColumns = False
            RadGridPageSizes.ShowGroupPanel = False
            RadGridPageSizes.AllowAddNewRow = True
            RadGridPageSizes.AllowDeleteRow = True
            RadGridPageSizes.AllowColumnReorder = True
            RadGridPageSizes.MultiSelect = True
            ' Keeps the new-row line pinned at the bottom, so new page sizes are entered below the
            ' sorted list.
            RadGridPageSizes.MasterView.TableAddNewRow.PinPosition = PinnedRowPosition.Bottom
            RadGridPageSizes.TableElement.GroupHeaderHeight = 22
            RadGridPageSizes.TableElement.TableHeaderHeight = 22
            RadGridPageSizes.TableElement.RowHeight = 22
            ' The order is by the PageSize field, which the combo column below stores as an
            ' Integer. It is not ordered by the displayed paper name.
            RadGridPageSizes.DataSource = Report.ReportPageSizes.OrderBy(Function(ReportPageSize) ReportPageSize.PageSize)

            Dim RadTextBoxColumnPageSizeName As New GridViewTextBoxColumn("PageSizeName")
            RadTextBoxColumnPageSizeName.Name = "PageSizeName"
            RadTextBoxColumnPageSizeName.FieldName = "PageSizeName"
            RadTextBoxColumnPageSizeName.DataType = GetType(System.String)
            ' Headers are Danish only when Sys.Setup equals "DK" (case ignored under Option
            ' Compare Text). Any other value gives English. The same rule repeats for every
            ' column.
            If Sys.Setup = "DK" Then
                RadTextBoxColumnPageSizeName.HeaderText = "Papir"
            Else
                RadTextBoxColumnPageSizeName.HeaderText = "Paper"
            End If
            RadGridPageSizes.Columns.Add(RadTextBoxColumnPageSizeName)
            RadGridPageSizes.Columns("PageSizeName").IsVisible = True
            RadGridPageSizes.Columns("PageSizeName").Width = 90
            RadGridPageSizes.Columns("PageSizeName").TextAlignment = ContentAlignment.TopLeft

            Dim RadComboBoxColumnPageSize As New GridViewComboBoxColumn()
            RadComboBoxColumnPageSize.Name = "PageSize"
            RadComboBoxColumnPageSize.FieldName = "PageSize"
            RadComboBoxColumnPageSize.DataType = GetType(Integer)
            If Sys.Setup = "DK" Then
                RadComboBoxColumnPageSize.HeaderText = "Papir Størrelse"
            Else
                RadComboBoxColumnPageSize.HeaderText = "Paper Size"
            End If

            ' A lookup table for the combo column. The grid stores the Integer in Value into the
            ' PageSize field and shows the matching Display text.
            Dim DBPageSize As DataTable
            DBPageSize = New DataTable
            DBPageSize.Columns.Add("Value", GetType(System.Int32))
            DBPageSize.Columns.Add("Display", GetType(System.String))

            ' Adds one lookup row per member of the PaperTypes enum, passing dbMisc.AddDataRow the
            ' enum value for Value and its name for Display. The choices therefore follow the
            ' Telerik enum rather than a fixed list.
            For Each PaperType As Telerik.WinForms.Documents.Model.PaperTypes In System.Enum.GetValues(GetType(Telerik.WinForms.Documents.Model.PaperTypes))
                dbMisc.AddDataRow(DBPageSize, PaperType, PaperType.ToString)
            Next

            RadComboBoxColumnPageSize.DataSource = DBPageSize
            RadComboBoxColumnPageSize.ValueMember = "Value"
            RadComboBoxColumnPageSize.DisplayMember = "Display"
            RadGridPageSizes.Columns.Add(RadComboBoxColumnPageSize)
            RadGridPageSizes.Columns("PageSize").IsVisible = True
            RadGridPageSizes.Columns("PageSize").Width = 100
            RadGridPageSizes.Columns("PageSize").TextAlignment = ContentAlignment.TopLeft

            Dim RadComboBoxColumnOrientation As New GridViewComboBoxColumn()
            RadComboBoxColumnOrientation.Name = "Orientation"
            RadComboBoxColumnOrientation.FieldName = "Orientation"
            RadComboBoxColumnOrientation.DataType = GetType(Integer)
            If Sys.Setup = "DK" Then
                RadComboBoxColumnOrientation.HeaderText = "Orientering"
            Else
                RadComboBoxColumnOrientation.HeaderText = "Orientation"
            End If

            Dim DBOrientation As DataTable
            DBOrientation = New DataTable
            DBOrientation.Columns.Add("Value", GetType(System.Int32))
            DBOrientation.Columns.Add("Display", GetType(System.String))
            ' Orientation is stored as 0 for Portrait and 1 for Landscape. These two rows are the
            ' only choices the combo offers.
            dbMisc.AddDataRow(DBOrientation, 0, "Portrait")
            dbMisc.AddDataRow(DBOrientation, 1, "Landscape")
            RadComboBoxColumnOrientation.DataSource = DBOrientation
            RadComboBoxColumnOrientation.ValueMember = "Value"
            RadComboBoxColumnOrientation.DisplayMember = "Display"
            RadGridPageSizes.Columns.Add(RadComboBoxColumnOrientation)
            RadGridPageSizes.Columns("Orientation").IsVisible = True
            RadGridPageSizes.Columns("Orientation").Width = 100
            RadGridPageSizes.Columns("Orientation").TextAlignment = ContentAlignment.TopLeft

            ' The four margin columns are typed Single and right-aligned, so they are entered and
            ' shown as numbers.
            Dim RadTextBoxColumnLeftMargin As New GridViewTextBoxColumn("LeftMargin")
            RadTextBoxColumnLeftMargin.Name = "LeftMargin"
            RadTextBoxColumnLeftMargin.FieldName = "LeftMargin"
            RadTextBoxColumnLeftMargin.DataType = GetType(System.Single)
            If Sys.Setup = "DK" Then
                RadTextBoxColumnLeftMargin.HeaderText = "Venstre Margen"
            Else
                RadTextBoxColumnLeftMargin.HeaderText = "Left Margin"
            End If
            RadGridPageSizes.Columns.Add(RadTextBoxColumnLeftMargin)
            RadGridPageSizes.Columns("LeftMargin").IsVisible = True
            RadGridPageSizes.Columns("LeftMargin").Width = 90
            RadGridPageSizes.Columns("LeftMargin").TextAlignment = ContentAlignment.TopRight

            Dim RadTextBoxColumnRightMargin As New GridViewTextBoxColumn("RightMargin")
            RadTextBoxColumnRightMargin.Name = "RightMargin"
            RadTextBoxColumnRightMargin.FieldName = "RightMargin"
            RadTextBoxColumnRightMargin.DataType = GetType(System.Single)
            If Sys.Setup = "DK" Then
                RadTextBoxColumnRightMargin.HeaderText = "Højre Margen"
            Else
                RadTextBoxColumnRightMargin.HeaderText = "Right Margin"
            End If
            RadGridPageSizes.Columns.Add(RadTextBoxColumnRightMargin)
            RadGridPageSizes.Columns("RightMargin").IsVisible = True
            RadGridPageSizes.Columns("RightMargin").Width = 90
            RadGridPageSizes.Columns("RightMargin").TextAlignment = ContentAlignment.TopRight

            Dim RadTextBoxColumnBottomMargin As New GridViewTextBoxColumn("BottomMargin")
            RadTextBoxColumnBottomMargin.Name = "BottomMargin"
            RadTextBoxColumnBottomMargin.FieldName = "BottomMargin"
            RadTextBoxColumnBottomMargin.DataType = GetType(System.Single)
            If Sys.Setup = "DK" Then
                RadTextBoxColumnBottomMargin.HeaderText = "Bund Margen"
            Else
                RadTextBoxColumnBottomMargin.HeaderText = "Bottom Margin"
            End If
            RadGridPageSizes.Columns.Add(RadTextBoxColumnBottomMargin)
            RadGridPageSizes.Columns("BottomMargin").IsVisible = True
            RadGridPageSizes.Columns("BottomMargin").Width = 90
            RadGridPageSizes.Columns("BottomMargin").TextAlignment = ContentAlignment.TopRight

            Dim RadTextBoxColumnTopMargin As New GridViewTextBoxColumn("TopMargin")
            RadTextBoxColumnTopMargin.Name = "TopMargin"
            RadTextBoxColumnTopMargin.FieldName = "TopMargin"
            RadTextBoxColumnTopMargin.DataType = GetType(System.Single)
            If Sys.Setup = "DK" Then
                RadTextBoxColumnTopMargin.HeaderText = "Top Margen"
            Else
                RadTextBoxColumnTopMargin.HeaderText = "Top Margin"
            End If
            RadGridPageSizes.Columns.Add(RadTextBoxColumnTopMargin)
            RadGridPageSizes.Columns("TopMargin").IsVisible = True
            RadGridPageSizes.Columns("TopMargin").Width = 90
            RadGridPageSizes.Columns("TopMargin").TextAlignment = ContentAlignment.TopRight
            ' Must run after all columns are added, because the formatter looks up the
            ' PageSizeName and PageSize cells by column name.
            RadGridPageSizesFormat()

        Catch ex As Exception
            ' Any failure shows the full exception text. The grid may then be left with only some
            ' of its columns.
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Deletes the ReportColumn bound to each selected row of RadGridColumns, saves the whole
    ''' report and rebuilds the tree. The selected node's Value is captured first because
    ''' RefreshDefinition recreates the nodes, so the old node reference cannot be reused. FindNode
    ''' then reselects the node with the same id.
    ''' </summary>
    Public Sub ReportColumnDelete()

        Try
            Dim RadTreeNodeSelected As Telerik.WinControls.UI.RadTreeNode
            Dim RadTreeNodeID As Object


            RadTreeNodeSelected = ReportTreeView.SelectedNode
            RadTreeNodeID = RadTreeNodeSelected.Value

            ' Each selected row's DataBoundItem is cast to ReportColumn. Multi-selection deletes
            ' every selected column in one save.
            For Each RadGridColumnsSelectedRow As GridViewRowInfo In RadGridColumns.SelectedRows
                Dim ReportColumn As ReportColumn = RadGridColumnsSelectedRow.DataBoundItem
                ReportColumn.Delete()
            Next

            Report.Save()
            RefreshDefinition()

            RadTreeNodeSelected = FindNode(ReportTreeView, RadTreeNodeID)
            ' Exceptions in this method are caught with no message, including the case where no
            ' tree node is selected.
            If Not IsNothing(RadTreeNodeSelected) Then RadTreeNodeSelected.Selected = True
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Creates a block or table depending on the selected tree node. The Report node or the
    ''' "ReportBlocks" folder gives a new block. The "ReportTables" folder or a block node gives a
    ''' new table in that block. A table node gives another table in the same block. The new item's
    ''' id replaces RadTreeNodeID so it is selected after the refresh.
    ''' </summary>
    Public Sub AddItem()

        Try
            Dim RadTreeNodeSelected As Telerik.WinControls.UI.RadTreeNode
            Dim RadTreeNodeID As Object

            If Report.Locked Then
                MsgBox("Report is locked ...")
                Exit Sub
            End If

            RadTreeNodeSelected = ReportTreeView.SelectedNode
            RadTreeNodeID = RadTreeNodeSelected.Value

            ' Object nodes are recognised by the type of their Tag. Folder nodes are recognised by
            ' a string Value. The TypeOf String guard keeps non-string Values out of the text
            ' comparison.
            If TypeOf RadTreeNodeSelected.Tag Is Report Then
                Dim ReportBlock As New ReportBlock(Report)
                Report.ReportBlocks.Add(ReportBlock)
                RadTreeNodeID = ReportBlock.BlockId
                Report.ReportDataSet.Save()
            ElseIf TypeOf (RadTreeNodeSelected.Value) Is String AndAlso RadTreeNodeSelected.Value = "ReportBlocks" Then
                Dim ReportBlock As New ReportBlock(Report)
                Report.ReportBlocks.Add(ReportBlock)
                RadTreeNodeID = ReportBlock.BlockId
                Report.ReportDataSet.Save()
            ElseIf TypeOf (RadTreeNodeSelected.Value) Is String AndAlso RadTreeNodeSelected.Value = "ReportTables" Then
                ' A "ReportTables" folder node sits under its block node, and the block object is
                ' carried in the parent's Tag.
                Dim ReportBlock As ReportBlock = RadTreeNodeSelected.Parent.Tag
                Dim ReportTable As New ReportTable(ReportBlock)
                ReportBlock.ReportTables.Add(ReportTable)
                Report.ReportTables.Add(ReportTable)
                RadTreeNodeID = ReportTable.TableId
                Report.ReportDataSet.Save()
            ElseIf TypeOf RadTreeNodeSelected.Tag Is ReportTable Then
                ' For a table node, the owning block is taken from the selected table's
                ' ReportBlock property.
                Dim ReportBlock As ReportBlock = DirectCast(RadTreeNodeSelected.Tag, ReportTable).ReportBlock
                Dim ReportTable As New ReportTable(ReportBlock)
                Report.ReportTables.Add(ReportTable)
                RadTreeNodeID = ReportTable.TableId
                Report.ReportDataSet.Save()
            ElseIf TypeOf RadTreeNodeSelected.Tag Is ReportBlock Then
                Dim ReportBlock As ReportBlock = RadTreeNodeSelected.Tag
                Dim ReportTable As New ReportTable(ReportBlock)
                ReportBlock.ReportTables.Add(ReportTable)
                Report.ReportTables.Add(ReportTable)
                RadTreeNodeID = ReportTable.TableId
                Report.ReportDataSet.Save()
            End If
            ' If no branch matched, RadTreeNodeID still holds the selected node's own Value, so
            ' the same node is reselected after the refresh.
            RefreshReport()

            RadTreeNodeSelected = FindNode(ReportTreeView, RadTreeNodeID)
            If Not IsNothing(RadTreeNodeSelected) Then RadTreeNodeSelected.Selected = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Only table nodes can be copied. For any other node type nothing happens. The copy's TableId
    ''' is used after the refresh so the new table ends up selected.
    ''' </summary>
    Public Sub CopyItem()

        Try
            Dim RadTreeNodeSelected As Telerik.WinControls.UI.RadTreeNode

            If Report.Locked Then
                MsgBox("Report is locked ...")
                Exit Sub
            End If

            RadTreeNodeSelected = ReportTreeView.SelectedNode

            If TypeOf RadTreeNodeSelected.Tag Is ReportTable Then
                Dim TableCopy As ReportTable = DirectCast(RadTreeNodeSelected.Tag, ReportTable).Copy
                Report.Save()
                RefreshDefinition()
                RadTreeNodeSelected = FindNode(ReportTreeView, TableCopy.TableId)
                If Not IsNothing(RadTreeNodeSelected) Then RadTreeNodeSelected.Selected = True
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected report, block or table after a Yes/No prompt naming it. Deleting the
    ''' report also closes the form. For a block or table, the parent's id replaces RadTreeNodeID so
    ''' the parent node is selected afterwards.
    ''' </summary>
    Public Sub DeleteItem()

        Try
            Dim RadTreeNodeSelected As Telerik.WinControls.UI.RadTreeNode
            Dim RadTreeNodeID As Object

            If Report.Locked Then
                MsgBox("Report is locked ...")
                Exit Sub
            End If

            RadTreeNodeSelected = ReportTreeView.SelectedNode
            RadTreeNodeID = RadTreeNodeSelected.Value

            If TypeOf RadTreeNodeSelected.Tag Is Report Then
                Dim SelectedReport As Report = RadTreeNodeSelected.Tag
                If MessageBox.Show("Delete " & SelectedReport.ReportName & "?", "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    SelectedReport.Delete()
                    Close()
                End If
            ElseIf TypeOf RadTreeNodeSelected.Tag Is ReportBlock Then
                Dim SelectedReportBlock As ReportBlock = RadTreeNodeSelected.Tag
                ' The parent id is set before the prompt. The report node is therefore selected
                ' after this method even when the user answers No.
                RadTreeNodeID = SelectedReportBlock.ReportId
                If MessageBox.Show("Delete " & SelectedReportBlock.BlockName & "?", "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    SelectedReportBlock.Delete()
                    SelectedReportBlock.Save()
                    RefreshDefinition()
                End If
            ElseIf TypeOf RadTreeNodeSelected.Tag Is ReportTable Then
                Dim SelectedReportTable As ReportTable = RadTreeNodeSelected.Tag
                ' As with blocks, BlockId is chosen before confirming, so the owning block node
                ' gets the selection whether or not the table is deleted.
                RadTreeNodeID = SelectedReportTable.BlockId
                If MessageBox.Show("Delete " & SelectedReportTable.TableName & "?", "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    SelectedReportTable.Delete()
                    Report.Save()
                    RefreshDefinition()
                End If
            End If

            RadTreeNodeSelected = FindNode(ReportTreeView, RadTreeNodeID)
            If Not IsNothing(RadTreeNodeSelected) Then RadTreeNodeSelected.Selected = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Only the displayed text changes; the bound value stays -999. Example: a value rendered as
    ''' "-999,00" under a comma-decimal culture shows as an empty cell. Spellings not listed, such
    ''' as "-999.000", are still shown.
    ''' </summary>
    Private Sub RadGridColumns_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles RadGridColumns.CellFormatting

        If Not IsNothing(e.CellElement) Then
            ' The listed spellings cover comma and point decimal separators with zero, one or two
            ' decimals.
            If e.CellElement.Text = "-999" Or e.CellElement.Text = "-999,0" Or e.CellElement.Text = "-999.0" Or e.CellElement.Text = "-999,00" Or e.CellElement.Text = "-999.00" Then e.CellElement.Text = ""
        End If
    End Sub


    ''' <summary>
    ''' Colours the key cells Sequence and ColumnName pale yellow on every row. Rows whose Active
    ''' cell is false are then painted light grey across all columns.
    ''' </summary>
    Private Sub RadGridColumnsFormat()

        Dim i, c As Integer

        Try
            For i = 0 To (RadGridColumns.RowCount - 1)
                RadGridColumns.Rows(i).Cells("Sequence").Style.CustomizeFill = True
                RadGridColumns.Rows(i).Cells("Sequence").Style.DrawFill = True
                RadGridColumns.Rows(i).Cells("Sequence").Style.BackColor = Color.FromArgb(255, 255, 150)
                RadGridColumns.Rows(i).Cells("ColumnName").Style.CustomizeFill = True
                RadGridColumns.Rows(i).Cells("ColumnName").Style.DrawFill = True
                RadGridColumns.Rows(i).Cells("ColumnName").Style.BackColor = Color.FromArgb(255, 255, 150)
                ' The grey pass comes after the yellow one, so on inactive rows it overwrites the
                ' key-cell colour and the whole row reads as inactive.
                If Not RadGridColumns.Rows(i).Cells("Active").Value Then
                    For c = 0 To (RadGridColumns.Columns.Count - 1)
                        RadGridColumns.Rows(i).Cells(c).Style.CustomizeFill = True
                        RadGridColumns.Rows(i).Cells(c).Style.DrawFill = True
                        RadGridColumns.Rows(i).Cells(c).Style.BackColor = Color.LightGray
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Marks the Style column of every row in the styles grid pale yellow, in the same style as the
    ''' key cells of the other grids.
    ''' </summary>
    Private Sub RadGridStylesFormat()

        Dim i As Integer

        Try
            For i = 0 To (RadGridStyles.RowCount - 1)
                RadGridStyles.Rows(i).Cells("Style").Style.CustomizeFill = True
                RadGridStyles.Rows(i).Cells("Style").Style.DrawFill = True
                RadGridStyles.Rows(i).Cells("Style").Style.BackColor = Color.FromArgb(255, 255, 150)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Marks the PageSizeName and PageSize cells pale yellow on each row. It depends on
    ''' LoadPageSizes having created columns with those names; otherwise the lookup throws and the
    ''' message box shows it.
    ''' </summary>
    Private Sub RadGridPageSizesFormat()

        Dim i As Integer

        Try
            For i = 0 To (RadGridPageSizes.RowCount - 1)
                RadGridPageSizes.Rows(i).Cells("PageSizeName").Style.CustomizeFill = True
                RadGridPageSizes.Rows(i).Cells("PageSizeName").Style.DrawFill = True
                RadGridPageSizes.Rows(i).Cells("PageSizeName").Style.BackColor = Color.FromArgb(255, 255, 150)
                RadGridPageSizes.Rows(i).Cells("PageSize").Style.CustomizeFill = True
                RadGridPageSizes.Rows(i).Cells("PageSize").Style.DrawFill = True
                RadGridPageSizes.Rows(i).Cells("PageSize").Style.BackColor = Color.FromArgb(255, 255, 150)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Runs the report and shows the result. The steps are: read the parameter values, save the
    ''' definition, execute, write a docx file, then load that file back into the rich text editor.
    ''' The DisplayReport flag only decides whether the report window or the parameter window is
    ''' activated at the end.
    ''' </summary>
    Public Sub Execute(DisplayReport As Boolean)

        Try
            Cursor = Cursors.WaitCursor
            cFormMain.Msg.Text = "Generating document ..."
            ' DoEvents after each status text lets the label repaint while the following work runs
            ' on the UI thread.
            Application.DoEvents()
            Me.DisplayReport = DisplayReport
            ' Runs before saving so that Filename.Text is ready for a docx file. SaveAsDocx writes
            ' to that path and ImportDocx reads the same path back, so the viewer shows the file
            ' just written.
            CheckFilename("docx")
            Me.FormParameters.GetValues(999)
            ' The definition is saved before Report.Execute, so execution runs against the current
            ' edits, including any parameter values just read.
            Report.Save()
            Report.Execute(cFormMain)
            cFormMain.Msg.Text = "Saving document ..."
            Application.DoEvents()
            Report.SaveAsDocx(Filename.Text)
            cFormMain.Msg.Text = "Displaying document in viewer ..."
            Application.DoEvents()
            RadRichTextEditor.Document = ImportDocx(Filename.Text)
            ZoomSet()
            If Me.DisplayReport Then
                ReportWindow.Select()
                RadDock.ActivateWindow(ReportWindow)
            Else
                ParameterWindow.Select()
                RadDock.ActivateWindow(ParameterWindow)
            End If
            cFormMain.Msg.Text = "Finished ..."
            Application.DoEvents()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Restores the normal cursor on success and after an error alike.
            Cursor = Cursors.Default
        End Try

    End Sub


End Class
