' Generates and shows a report, either as a Word document in the rich text editor or as an Excel
' workbook, and exports the editor's content to docx or pdf. The Filename text box carries the
' target path across these methods. CheckFilename rewrites its extension before any output is
' generated, while the Report object performs execution and saving. Progress is written to
' cFormMain.Msg, and Application.DoEvents lets it repaint during long steps. The grid validation
' handlers copy row edits into their bound objects and then save the report. Option Compare Text
' makes every plain string comparison here case-insensitive, including the FindNode string matches
' and the dock window title match.
Option Compare Text
Option Explicit On

Imports System.IO
Imports System.IO.File
Imports SystemUtilities2
Imports MetaDataUtilities2
Imports DBUtilities
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinForms.Documents
Imports Telerik.WinForms.Documents.Model
Imports Telerik.WinForms.Documents.FormatProviders
Imports Telerik.WinForms.Documents.FormatProviders.Pdf
Imports Telerik.WinForms.Documents.FormatProviders.OpenXml.Docx
Imports Utilities
Imports ReportUtilities2
Imports WindowsDraw

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.RichTextEditor.UI

Partial Public Class FormReport
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The filename is switched to .xlsx before saving and generating, so the workbook is written
    ''' next to the docx under the same base name. The parameter form is read before Report.Save and
    ''' ExecuteSpreadsheet, in the same order that Load uses before Execute.
    ''' </summary>
    Public Sub ExecuteExcel()
        Dim ExcelFilename As String = ""
        Try
            CheckFilename("xlsx")

            FormParameters.GetValues(999)

            Report.Save()

            cFormMain.Msg.Text = "Generating excel file ..."
            Application.DoEvents()

            Report.ExecuteSpreadsheet(cFormMain)

            ExcelFilename = Filename.Text

            cFormMain.Msg.Text = "Saving excel file ..."
            Application.DoEvents()

            Report.SaveAsXlsx(ExcelFilename)

            ' Dir returns an empty string when the file does not exist, so Excel is only launched
            ' if SaveAsXlsx actually produced the file.
            If Dir(ExcelFilename) <> "" Then
                cFormMain.Msg.Text = "Starting excel ..."
                Application.DoEvents()

                Process.Start(ExcelFilename)
            End If
        Catch ex As Exception
            ' The Finally block restores the default cursor whether generation succeeded or threw.
            MsgBox(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Exports what is currently in RadRichTextEditor, including any edits made in the viewer,
    ''' rather than regenerating the report. The dialog is pre-filled from the folder and name in
    ''' Filename.Text. Cancelling the dialog writes nothing.
    ''' </summary>
    Public Sub SaveAsDocx()
        Dim DocxFilename As String
        Dim Path As String
        Dim Name As String
        Dim DocxProvider As IDocumentFormatProvider = DocumentFormatProvidersManager.GetProviderByExtension(".docx")

        Try
            Path = FindPath(Filename.Text)
            Name = FindName(Filename.Text)

            DocxFilename = Path & "\" & Name & ".docx"

            SaveFileDialog.Filter = "Report (*.docx)|*.docx"
            SaveFileDialog.InitialDirectory = Path
            SaveFileDialog.FileName = DocxFilename

            If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                DocxFilename = SaveFileDialog.FileName

                ' The Using block closes the stream before Process.Start, so the file is complete
                ' and released when the associated application opens it.
                Using OutStream As Stream = SaveFileDialog.OpenFile()
                    DocxProvider.Export(RadRichTextEditor.Document, OutStream)
                End Using

                cFormMain.Msg.Text = "Document saved ..."
                Process.Start(DocxFilename)
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike SaveAsDocx, this writes Report.Document through Report.SaveAsPdf rather than the
    ''' editor's content. It exits early when there is no generated document.
    ''' </summary>
    Public Sub SaveAsPdf()
        Dim PdfFilename As String
        Dim Path As String
        Dim Name As String
        Dim FormPDF As FormPDF
        Dim DockControl As Telerik.WinControls.UI.Docking.HostWindow

        Try
            If IsNothing(Report.Document) Then
                MsgBox("No Document to Save")
                Exit Sub
            End If

            Path = FindPath(Filename.Text)
            Name = FindName(Filename.Text)

            PdfFilename = Path & "\" & Name & ".pdf"
            SaveFileDialog.Filter = "Report (*.pdf)|*.pdf"
            SaveFileDialog.InitialDirectory = Path
            SaveFileDialog.FileName = PdfFilename

            If SaveFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                PdfFilename = SaveFileDialog.FileName

                Report.SaveAsPdf(PdfFilename)

                ' Any existing viewer tab titled "Pdf: " plus the report name is closed and
                ' disposed first, after FormPDF.ClosePdf. Only the first match is closed, because
                ' of Exit For. The title comparison is case-insensitive.
                For Each DockWindow As DockWindow In cFormMain.DockMain.DockWindows
                    If DockWindow.Text = "Pdf: " & FindName(Filename) Then
                        FormPDF = DockWindow.Controls(0)
                        FormPDF.ClosePdf()
                        DockWindow.CloseAction = DockWindowCloseAction.CloseAndDispose
                        DockWindow.Close()
                        Application.DoEvents()
                        Exit For
                    End If
                Next

                ' The new pdf opens as a docked document tab filling the main dock, with 800x600
                ' used only if the tab is floated.
                DockControl = cFormMain.DockMain.DockControl(New FormPDF(PdfFilename), DockPosition.Fill,
                                                             DockType.Document)
                DockControl.Margin = New Padding(0)
                DockControl.DefaultFloatingSize = New Size(800, 600)
                DockControl.CloseAction = DockWindowCloseAction.CloseAndDispose
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' DocxFilename is untyped, so it arrives as Object. On any failure the error is shown and
    ''' Nothing is returned, and Load assigns that result straight to the editor.
    ''' </summary>
    Public Function ImportDocx(DocxFilename) As RadDocument
        Dim Document As RadDocument

        Try
            Document = Nothing
            Dim formatProvider As IDocumentFormatProvider = DocumentFormatProvidersManager.GetProviderByExtension(".docx")
            Dim inputFs As New FileStream(DocxFilename, FileMode.Open, FileAccess.Read)

            Document = formatProvider.Import(inputFs)
            inputFs.Close()
            Return Document
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Rewrites Filename.Text to the same folder and base name with the given extension, defaulting
    ''' to docx. An empty or root-only path falls back to Sys.WrkPath.
    ''' </summary>
    Public Sub CheckFilename(Optional Extension As String = "docx")
        Dim Path As String = ""
        Dim Name As String = ""

        Try
            Path = FindPath(Filename.Text)
            If Path = "" Or Path = "\" Then Path = Sys.WrkPath

            Name = FindName(Filename.Text)

            ' Cuts at the first dot, not the last. For example, if FindName yields
            ' "Sales.v2.docx", InStr returns 6, Mid keeps "Sales", and the result is "Sales.xlsx"
            ' when called with "xlsx". A name with no dot simply gets the extension appended.
            Dim StartPointer As Integer = InStr(Name, ".", CompareMethod.Text)
            If StartPointer > 0 Then
                Filename.Text = Path & "\" & Mid(Name, 1, StartPointer - 1) & "." & Extension
            Else
                Filename.Text = Path & "\" & Name & "." & Extension
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub PrintPreview()
        RadRichTextEditor.PrintPreview()
    End Sub

    Public Sub Print()
        RadRichTextEditor.Print()
    End Sub

    Public Sub PageSetup()

    End Sub

    ''' <summary>
    ''' Stores the mode and lays out the docked tool windows for it. Simple auto-hides the design
    ''' windows; Design docks them all and shows tool captions. Any other value only sets the
    ''' allowed states and resizes the parameter form.
    ''' </summary>
    Public Sub SetDisplayType(ByVal DisplayType As ReportDisplayType)
        Try
            Me.DisplayType = DisplayType

            ' Each window is allowed all four dock states before any DockState is assigned below,
            ' so both the AutoHide and the Docked assignments are permitted.
            ReportTreeWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating
            ReportWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating
            DataWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating
            ColumnsWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating
            StylesWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating
            PageSizesWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating
            ParameterWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating
            DetailWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating
            EditorWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.AutoHide Or AllowedDockState.Floating

            If DisplayType = ReportDisplayType.Simple Then
                ToolTabStrip1.CaptionVisible = False

                ReportTreeWindow.DockState = DockState.AutoHide
                DataWindow.DockState = DockState.AutoHide
                DataWindow.DockState = DockState.AutoHide
                ColumnsWindow.DockState = DockState.AutoHide
                StylesWindow.DockState = DockState.AutoHide
                PageSizesWindow.DockState = DockState.AutoHide
                ' Whichever of the report or parameter window is shown and selected last ends up
                ' in front. That is the report when a document was generated, and the parameters
                ' otherwise.
                If DisplayReport Then
                    ParameterWindow.Show()
                    ParameterWindow.DockState = DockState.Docked
                    ReportWindow.Show()
                    ReportWindow.DockState = DockState.Docked
                    ReportWindow.Select()
                Else
                    ReportWindow.Show()
                    ReportWindow.DockState = DockState.Docked
                    ParameterWindow.Show()
                    ParameterWindow.DockState = DockState.Docked
                    ParameterWindow.Select()

                End If
                DetailWindow.DockState = DockState.AutoHide
                EditorWindow.DockState = DockState.AutoHide

            ElseIf DisplayType = ReportDisplayType.Design Then
                ToolTabStrip1.CaptionVisible = True

                ReportTreeWindow.DockState = DockState.Docked
                DataWindow.DockState = DockState.Docked
                DataWindow.DockState = DockState.Docked
                ColumnsWindow.DockState = DockState.Docked
                StylesWindow.DockState = DockState.Docked
                PageSizesWindow.DockState = DockState.Docked
                If DisplayReport Then
                    ParameterWindow.DockState = DockState.Docked
                    ReportWindow.Show()
                    ReportWindow.DockState = DockState.Docked
                    ReportWindow.Select()
                Else
                    ReportWindow.DockState = DockState.Docked
                    ParameterWindow.Show()
                    ParameterWindow.DockState = DockState.Docked
                    ParameterWindow.Select()
                End If

                DetailWindow.DockState = DockState.Docked
                EditorWindow.DockState = DockState.Docked
            End If

            ' The parameter form is laid out again after the windows have moved, because its host
            ' window may have changed size.
            FormParameters.Resize()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' The order matters here. Parameters are loaded from DRow, pushed into the parameter form and
    ''' read back, then the filename is derived and normalised to .docx before any generation uses
    ''' it.
    ''' </summary>
    Private Sub FormReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim DBFormat As DBFormat

        Try
            Report.LoadParameters(DRow)

            If Not IsNothing(FormParameters) Then
                FormParameters.PutValues()
                FormParameters.GetValues(999)
            End If

            Filename.Text = Report.Filename(DRow)
            CheckFilename()

            ' nz falls back to Report.ReportName for the caption when the filename is empty.
            Text = "Report: " & FindName(nz(Filename.Text, Report.ReportName))

            ' With DisplayReport set, the report is executed, saved as docx and reloaded into the
            ' editor, and the form opens in Simple mode. Otherwise nothing is generated and it
            ' opens in Design mode.
            If DisplayReport Then
                cFormMain.Msg.Text = "Generating document ..."
                Application.DoEvents()

                Report.Execute(cFormMain)

                cFormMain.Msg.Text = "Saving document ..."
                Application.DoEvents()

                Report.SaveAsDocx(Report.Filename)

                cFormMain.Msg.Text = "Displaying document in viewer ..."
                Application.DoEvents()

                DisplayType = ReportDisplayType.Simple
                ' The document is imported and zoomed only if the saved file exists. Otherwise the
                ' editor keeps its previous document.
                If Dir(Report.Filename) <> "" Then
                    RadRichTextEditor.Document = ImportDocx(Report.Filename)

                    ZoomSet()
                End If
            Else
                DisplayType = ReportDisplayType.Design
            End If

            ReportWindow.Select()
            RadDock.ActivateWindow(ReportWindow)

            cFormMain.Msg.Text = ""

            ' SetDisplayType rearranges the dock windows, so the intended window is activated
            ' again afterwards.
            SetDisplayType(DisplayType)
            If DisplayReport Then
                ReportWindow.Select()
                RadDock.ActivateWindow(ReportWindow)
            Else
                ParameterWindow.Select()
                RadDock.ActivateWindow(ParameterWindow)
            End If

            ' With no DBFormat the combo is cleared. Otherwise it is bound to the database list
            ' keyed by DBShort and set to the current DB.
            DBFormat = DB.DBFormat
            If IsNothing(DBFormat) Then
                DBName.DataSource = Nothing
                DBName.Text = ""
            Else
                DBName.DataSource = DBFormat.DBList
                DBName.ValueMember = "DBShort"
                DBName.SelectedItem = DB
                DBName.Text = DB.DBShort
            End If

            LoadStyles()
            LoadPageSizes()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Depth-first, pre-order search over every root and its descendants, returning the first
    ''' match. A node matches only when its value and NodeValue are both Guid or both String. String
    ''' matches ignore case, so "sales" finds "Sales". Nodes of other value types never match, but
    ''' their children are still searched.
    ''' </summary>
    Public Function FindNode(ByVal RadTreeView As RadTreeView, ByVal NodeValue As Object) As RadTreeNode
        Dim Node As RadTreeNode
        Dim NodeX As RadTreeNode


        Try
            For Each Node In RadTreeView.Nodes
                If TypeOf Node.Value Is Guid And TypeOf NodeValue Is Guid Then
                    If Node.Value = NodeValue Then
                        Return Node
                    End If
                ElseIf TypeOf Node.Value Is String And TypeOf NodeValue Is String Then
                    If Node.Value = NodeValue Then
                        Return Node
                    End If
                End If

                ' Delegates to the node overload to search this root's subtree before moving on to
                ' the next root.
                NodeX = FindNode(Node, NodeValue)
                If Not IsNothing(NodeX) Then
                    Return NodeX
                End If
            Next Node

            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same matching rules as the tree overload, applied recursively to a node's children. The node
    ''' passed in is never compared itself, only its descendants.
    ''' </summary>
    Public Function FindNode(ByVal RadTreeNode As RadTreeNode, ByVal NodeValue As Object) As RadTreeNode
        Dim Node As RadTreeNode
        Dim NodeX As RadTreeNode


        Try
            For Each Node In RadTreeNode.Nodes
                If TypeOf Node.Value Is Guid And TypeOf NodeValue Is Guid Then
                    If Node.Value = NodeValue Then
                        Return Node
                    End If
                ElseIf TypeOf Node.Value Is String And TypeOf NodeValue Is String Then
                    If Node.Value = NodeValue Then
                        Return Node
                    End If
                End If

                NodeX = FindNode(Node, NodeValue)
                If Not IsNothing(NodeX) Then
                    Return NodeX
                End If
            Next Node

            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    Private Sub ParameterWindow_Resize(sender As Object, e As EventArgs) Handles ParameterWindow.Resize
        ' FormParameters may be Nothing, as Load also checks, so the resize is skipped in that
        ' case.
        If Not IsNothing(FormParameters) Then FormParameters.Resize()
    End Sub

    Private Sub bFind_Click(sender As Object, e As EventArgs) Handles bFind.Click
        Dim DBFilename As String

        ' Filename.Text is only overwritten when FindDB returns a non-empty path.
        DBFilename = DBModule.FindDB(DB.DatabaseType.Reports, "docx", False, False)
        If DBFilename <> "" Then Filename.Text = DBFilename
    End Sub

    ''' <summary>
    ''' Cells reading -999 in comma-decimal, dot-decimal or integer form are displayed blank. The
    ''' PageSize column is always shown as is.
    ''' </summary>
    Private Sub RadGridPageSizes_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles RadGridPageSizes.CellFormatting
        If IsNothing(e.CellElement) Then Exit Sub
        If e.Column.Name = "PageSize" Then Exit Sub

        If e.CellElement.Text = "-999,00" Or e.CellElement.Text = "-999.00" Or e.CellElement.Text = "-999" Then e.CellElement.Text = ""
    End Sub

    Private Sub RadGridStyles_CellFormatting(sender As Object, e As CellFormattingEventArgs) Handles RadGridStyles.CellFormatting
        If IsNothing(e.CellElement) Then Exit Sub
        If e.CellElement.Text = "-999,00" Or e.CellElement.Text = "-999.00" Or e.CellElement.Text = "-999" Then e.CellElement.Text = ""
    End Sub

    ''' <summary>
    ''' After a row passes validation, its bound ReportStyle writes the edits through UpdateRow. The
    ''' report itself is saved later, when the whole grid is validated.
    ''' </summary>
    Private Sub RadGridStyles_RowValidated(sender As Object, e As RowValidatedEventArgs) Handles RadGridStyles.RowValidated
        Dim Style As ReportStyle

        If IsNothing(e.Row) Then Exit Sub
        If IsNothing(e.Row.DataBoundItem) Then Exit Sub

        Style = e.Row.DataBoundItem
        Style.UpdateRow()
    End Sub

    Private Sub RadGridStyles_Validated(sender As Object, e As EventArgs) Handles RadGridStyles.Validated
        Report.Save()
    End Sub

    ''' <summary>
    ''' Page sizes are written back per validated cell rather than per row, so each edited value
    ''' reaches the bound ReportPageSize immediately.
    ''' </summary>
    Private Sub RadGridPageSizes_CellValidated(sender As Object, e As CellValidatedEventArgs) Handles RadGridPageSizes.CellValidated
        Dim PageSize As ReportPageSize

        If IsNothing(e.Row) Then Exit Sub
        If IsNothing(e.Row.DataBoundItem) Then Exit Sub

        PageSize = e.Row.DataBoundItem
        PageSize.UpdateRow()
    End Sub

    Private Sub RadGridPageSizes_Validated(sender As Object, e As EventArgs) Handles RadGridPageSizes.Validated
        Report.Save()
    End Sub

    Private Sub RadGridColumns_RowValidated(sender As Object, e As RowValidatedEventArgs) Handles RadGridColumns.RowValidated
        Dim Column As ReportColumn

        If IsNothing(e.Row) Then Exit Sub
        If IsNothing(e.Row.DataBoundItem) Then Exit Sub

        Column = e.Row.DataBoundItem

        Column.UpdateRow()
    End Sub

    ''' <summary>
    ''' After saving, the columns grid is formatted again so its display reflects the saved column
    ''' definitions.
    ''' </summary>
    Private Sub RadGridColumns_Validated(sender As Object, e As EventArgs) Handles RadGridColumns.Validated
        Report.Save()

        RadGridColumnsFormat()
    End Sub


    ''' <summary>
    ''' The tree context menu items only delegate to AddItem, CopyItem and DeleteItem.
    ''' </summary>
    Private Sub DesignTreeAddItemMenuItem_Click() Handles ReportTreeAddItemMenuItem.Click
        AddItem()
    End Sub

    Private Sub DesignTreeCopyItemMenuItem_Click() Handles ReportTreeCopyItemMenuItem.Click
        CopyItem()
    End Sub

    Private Sub DesignTreeDeleteItemMenuItem_Click() Handles ReportTreeDeleteItemMenuItem.Click
        DeleteItem()

    End Sub

    ''' <summary>
    ''' Both indexes are -1 only on the grid's top-left header cell. Clicking it switches to cell
    ''' selection and selects every cell, while the new-row line is ignored. Any exception here is
    ''' swallowed without a message.
    ''' </summary>
    Private Sub RadGridColumns_CellClick(sender As Object, e As GridViewCellEventArgs) Handles RadGridColumns.CellClick
        Try
            If e.ColumnIndex = -1 And e.RowIndex = -1 Then
                If IsNothing(e.Column) Then Exit Sub
                If TypeOf e.Row Is GridViewNewRowInfo Then Exit Sub

                If TypeOf e.Row Is GridViewTableHeaderRowInfo Then
                    RadGridColumns.SelectionMode = GridViewSelectionMode.CellSelect
                    RadGridColumns.SelectAll()
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
