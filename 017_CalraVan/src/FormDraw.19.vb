' Handles printing, print preview and page-view switching for the drawing form, and fills the data
' grid with the drawing's style and symbol tables. Print, PrintWithDialog and PrintPreview prepare
' PrintDocument: document name, a PDF file name under Sys.WrkPath, orientation taken from
' DrawGDI's paper size, and sometimes a custom paper size. They then hand control to the
' QueryPageSettings handler, which sets DrawGDI.PrintScale, and the PrintPage handler, which draws
' pages. DrawGDI.Page, FromPage and ToPage are shared between these steps, and the callers save
' and restore Page around each run. The string comparisons here, including InStr and the tree node
' check, ignore case because of Option Compare Text.
Option Compare Text

Partial Public Class FormDraw

    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Prints without a dialog. DrawGDI.Page, FromPage and ToPage are not reset here, so the
    ''' PrintPage handler continues from their current values.
    ''' </summary>
    Public Sub Print()
        Try
            Dim PageSave As Integer = DrawGDI.Page

            PrintDocument.DocumentName = Draw.Filename
            PrintDocument.PrinterSettings.PrintFileName = Sys.WrkPath & "\" & Draw.Filename & ".pdf"

            ' Orientation follows the drawing's own proportions, so a sheet wider than it is tall
            ' prints landscape.
            If DrawGDI.PaperWidth > DrawGDI.PaperHeight Then
                PrintDocument.DefaultPageSettings.Landscape = True
            Else
                PrintDocument.DefaultPageSettings.Landscape = False
            End If

            Dim PaperWidth As Single = DrawGDI.PaperWidth
            Dim PaperHeight As Single = DrawGDI.PaperHeight

            '' Set custom paper size
            Dim ps As New System.Drawing.Printing.PrinterSettings
            ' The custom size goes to the Else branch only when the paper is not made of 210 and
            ' 297 dimensions and the default printer's name contains "PDF". Because of Option
            ' Compare Text, "pdf" also matches. 210 x 297 and 297 x 210 keep the printer's own
            ' paper.
            If ((PaperWidth = 210 Or PaperWidth = 297) And (PaperHeight = 210 Or PaperHeight = 297)) Or InStr(ps.PrinterName, "PDF") = 0 Then
            Else
                ' PaperSize takes hundredths of an inch, so millimetres are multiplied by 10 /
                ' 2.54. For example, 420 mm becomes 1653.5 and is stored as 1654.
                Dim PageSize As New System.Drawing.Printing.PaperSize(PaperWidth & " X " & PaperHeight, PaperWidth * 10 / 2.54, PaperHeight * 10 / 2.54)
                ps.DefaultPageSettings.PaperSize = PageSize
                PrintDocument.DefaultPageSettings.PaperSize = PageSize
            End If

            PrintDocument.Print()
            ' PrintPage advanced DrawGDI.Page while printing, so the value the user was viewing is
            ' put back.
            DrawGDI.Page = PageSave
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Public Sub PrintWithDialog()
        ' Display dialog to set printer settings for printing

        Dim PrintDialog1 As New System.Windows.Forms.PrintDialog
        Dim PageSave As Integer

        Try
            ' cAction is read later by the PrintPage and QueryPageSettings handlers to choose
            ' between printer and preview behaviour.
            cAction = VPRINT
            GlobalSettings.cFormMain.Tool.Text = "Print"

            PrintDialog1.Document = PrintDocument
            PrintDialog1.AllowPrintToFile = True
            PrintDialog1.AllowSomePages = True

            PrintDialog1.Document.PrinterSettings.FromPage = 1
            ' Math.Max keeps ToPage at least 1, so the dialog gets a valid range even when
            ' DrawGDI.Pages is 0.
            PrintDialog1.Document.PrinterSettings.ToPage = Math.Max(DrawGDI.Pages, 1)
            PrintDialog1.PrinterSettings.PrintRange = Printing.PrintRange.AllPages
            Dim PaperWidth As Single = DrawGDI.PaperWidth
            Dim PaperHeight As Single = DrawGDI.PaperHeight

            '' Set custom paper size
            If ((PaperWidth = 210 Or PaperWidth = 297) And (PaperHeight = 210 Or PaperHeight = 297)) Then
            Else
                ' The user is told about a non-standard size before the dialog opens. The size is
                ' then pushed into both the dialog's settings and PrintDocument.
                MsgBox("Obs! Custom Page Size: " & PaperWidth & " X " & PaperHeight, MsgBoxStyle.Information)
                Dim PageSize As New System.Drawing.Printing.PaperSize(PaperWidth & " X " & PaperHeight, PaperWidth * 10 / 2.54, PaperHeight * 10 / 2.54)
                PrintDialog1.PrinterSettings.DefaultPageSettings.PaperSize = PageSize
                Dim ps As New System.Drawing.Printing.PrinterSettings
                ps.DefaultPageSettings.PaperSize = PageSize
                PrintDocument.DefaultPageSettings.PaperSize = PageSize
            End If

            ' Lets pending window messages, such as those from the message box, be processed
            ' before the modal dialog opens.
            Application.DoEvents()
            If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PageSave = DrawGDI.Page
                ' Choosing exactly 1 through Pages counts as a full print. Any other pair sets
                ' Page one below FromPage, because PrintPage increments it before drawing. For
                ' example, choosing 3 to 5 sets Page to 2, and pages 3, 4 and 5 are printed.
                If PrintDialog1.Document.PrinterSettings.FromPage = 1 And PrintDialog1.Document.PrinterSettings.ToPage = DrawGDI.Pages Then
                    DrawGDI.Page = 0
                    DrawGDI.FromPage = 1
                    DrawGDI.ToPage = DrawGDI.Pages
                Else
                    DrawGDI.Page = PrintDialog1.Document.PrinterSettings.FromPage - 1
                    DrawGDI.FromPage = PrintDialog1.Document.PrinterSettings.FromPage
                    DrawGDI.ToPage = PrintDialog1.Document.PrinterSettings.ToPage
                End If
                ' When no Draw is loaded, the name is taken from the form's Filename through
                ' Utilities.Strings.FindName instead of Draw.Filename.
                If IsNothing(Draw) Then
                    PrintDocument.DocumentName = Utilities.Strings.FindName(Filename)
                    PrintDocument.PrinterSettings.PrintFileName = Sys.WrkPath & "\" & PrintDocument.DocumentName & ".pdf"
                Else
                    PrintDocument.DocumentName = Draw.Filename
                    PrintDocument.PrinterSettings.PrintFileName = Sys.WrkPath & "\" & Draw.Filename & ".pdf"
                End If

                If DrawGDI.PaperWidth > DrawGDI.PaperHeight Then
                    PrintDocument.DefaultPageSettings.Landscape = True
                Else
                    PrintDocument.DefaultPageSettings.Landscape = False
                End If

                PrintDocument.Print()
                DrawGDI.Page = PageSave
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Public Sub PrintPreview()
        Dim PageSave As Integer

        Try
            cAction = VPRINTPREVIEW
            GlobalSettings.cFormMain.Tool.Text = "Print preview"

            Dim PrintPreviewDialog1 As New System.Windows.Forms.PrintPreviewDialog
            PrintPreviewDialog1.Size = New Size(600, 800)
            PrintPreviewDialog1.UseAntiAlias = True
            PrintPreviewDialog1.Document = PrintDocument
            ' The preview always shows the full document. Page is set to 0 below so the first
            ' PrintPage event draws page 1.
            PrintPreviewDialog1.Document.PrinterSettings.PrintRange = Printing.PrintRange.AllPages
            PrintPreviewDialog1.Document.PrinterSettings.FromPage = 1
            PrintPreviewDialog1.Document.PrinterSettings.ToPage = DrawGDI.Pages

            If DrawGDI.PaperWidth > DrawGDI.PaperHeight Then
                PrintDocument.DefaultPageSettings.Landscape = True
            Else
                PrintDocument.DefaultPageSettings.Landscape = False
            End If

            PageSave = DrawGDI.Page
            DrawGDI.Page = 0
            DrawGDI.FromPage = 1
            DrawGDI.ToPage = DrawGDI.Pages
            PrintDocument.DocumentName = Draw.Filename
            PrintDocument.PrinterSettings.PrintFileName = Sys.WrkPath & "\" & Draw.Filename & ".pdf"

            ' The preview dialog raises the PrintDocument events itself, which advance
            ' DrawGDI.Page, so Page is restored once the dialog closes.
            PrintPreviewDialog1.ShowDialog()
            DrawGDI.Page = PageSave

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Called once per page. Page is incremented first, so it must start at one less than the first
    ''' page to print.
    ''' </summary>
    Private Sub PrintDocument_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument.PrintPage
        Try
            DrawGDI.Page += 1
            ' A ToPage of 0 is treated as "through the last page".
            If DrawGDI.ToPage = 0 Then DrawGDI.ToPage = DrawGDI.Pages

            ' Preview and printers whose names contain "pdf" or "Acrobat" get 0 in DrawGDI.Print's
            ' second argument. Other printers get 5.
            If cAction = VPRINTPREVIEW Or
                    InStr(PrintDocument.PrinterSettings.PrinterName, "pdf") > 0 Or
                    InStr(PrintDocument.PrinterSettings.PrinterName, "Acrobat") > 0 Then
                DrawGDI.Print(e.Graphics, 0)
            Else
                '' Set Margin
                DrawGDI.Print(e.Graphics, 5)
            End If

            ' HasMorePages stays True until the page just drawn equals ToPage, which ends the
            ' print job.
            If DrawGDI.Page < DrawGDI.ToPage Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Raised before each page. It compares the printable page size with the drawing's paper size
    ''' and stores the smaller of the two ratios, so the drawing fits both ways.
    ''' </summary>
    Private Sub PrintDocument_QueryPageSettings(sender As Object, e As Printing.QueryPageSettingsEventArgs) Handles PrintDocument.QueryPageSettings
        '' Set printscale to 1, if Page matches the layout of the current printer setup...
        Dim ScaleWidth As Single
        Dim ScaleHeight As Single

        Try
            ' Bounds are in hundredths of an inch. Dividing by 10 and multiplying by 2.54 gives
            ' millimetres. For example, 827 becomes about 210.1 mm.
            Dim Width As Single = e.PageSettings.Bounds.Width / 10 * 2.54
            Dim Height As Single = e.PageSettings.Bounds.Height / 10 * 2.54

            If cAction = VPRINTPREVIEW Then
                ScaleWidth = Width / DrawGDI.PaperWidth
                ScaleHeight = Height / DrawGDI.PaperHeight
            Else
                ScaleWidth = Width / DrawGDI.PaperWidth
                ScaleHeight = Height / DrawGDI.PaperHeight
                ' The 14 mm reduction applies only when both axes differ from the drawing by more
                ' than 1%. For example, a 420 x 297 drawing on A4 landscape (296.9 x 210.1 mm)
                ' gives (282.9 / 420, 196.1 / 297), which is 0.674 and 0.660, so PrintScale
                ' becomes 0.660.
                If Math.Abs(ScaleWidth - 1) > 0.01 And Math.Abs(ScaleHeight - 1) > 0.01 Then
                    '' Add margin
                    ScaleWidth = (Width - 14) / DrawGDI.PaperWidth
                    ScaleHeight = (Height - 14) / DrawGDI.PaperHeight
                End If
            End If
            If ScaleWidth > ScaleHeight Then
                DrawGDI.PrintScale = ScaleHeight
            Else
                DrawGDI.PrintScale = ScaleWidth
            End If
            ' Any chosen scale above 0.999 is stored as 0, and that includes enlargements. An A4
            ' drawing on A4 paper gives about 0.9997 and ends up as 0.
            If DrawGDI.PrintScale > 0.999 Then DrawGDI.PrintScale = 0

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    Private Sub SinglePageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SinglePageToolStripMenuItem.Click
        SetSinglePageView()
    End Sub
    ''' <summary>
    ''' Registers this form as GlobalSettings.cFormDraw and reloads before fitting, so Fit works on
    ''' the content produced by the new view mode.
    ''' </summary>
    Public Sub SetSinglePageView()
        Try
            MultiPageView = False
            GlobalSettings.cFormDraw = Me
            Reload()
            Fit()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub MultiPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MultiPageToolStripMenuItem.Click
        SetMultiPageView()
    End Sub
    Public Sub SetMultiPageView()
        Try
            MultiPageView = True
            GlobalSettings.cFormDraw = Me
            Reload()
            Fit()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub DesignTreeAddItemMenuItem_Click() Handles DesignTreeAddItemMenuItem.Click
        AddItem()
    End Sub

    Private Sub DesignTreeCopyItemMenuItem_Click() Handles DesignTreeCopyItemMenuItem.Click
        CopyItem()
    End Sub

    Private Sub DesignTreeDeleteItemMenuItem_Click() Handles DesignTreeDeleteItemMenuItem.Click
        DeleteItem()
    End Sub

    Private Sub DesignTreeRefreshMenuItem_Click() Handles DesignTreeRefreshMenuItem.Click
        ReloadDesignTree()
    End Sub

    ''' <summary>
    ''' Switches to design display, brings the docked data window to the front, and then binds the
    ''' styles table into it.
    ''' </summary>
    Public Sub ViewStyles()
        Try
            SetDisplayType(DrawingDisplayType.Design)
            DataWindow.Show()
            DataWindow.Select()
            RadDock.ActivateWindow(DataWindow)
            FillStyles()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub FillStyles()
        Try
            ' The grid is unbound first, so it is left empty when no Draw is loaded.
            RadGridData.DataSource = Nothing
            If IsNothing(Draw) Then Exit Sub
            RadGridData.AutoGenerateColumns = True
            RadGridData.ShowGroupPanel = False
            RadGridData.AllowAddNewRow = True
            RadGridData.AllowDeleteRow = True
            RadGridData.AllowEditRow = True
            RadGridData.TableElement.GroupHeaderHeight = 22
            RadGridData.TableElement.TableHeaderHeight = 22
            RadGridData.TableElement.RowHeight = 22
            ' Clearing the columns before binding lets AutoGenerateColumns rebuild them from
            ' StylesTab. The named column lookups below then depend on that table having those
            ' column names, and any failure ends in the Catch message.
            RadGridData.Columns.Clear()
            RadGridData.DataSource = Draw.StylesTab

            RadGridData.Columns("GroupId").IsVisible = False
            RadGridData.Columns("Group").IsVisible = True
            RadGridData.Columns("StyleId").IsVisible = False
            RadGridData.Columns("Sequence").IsVisible = True
            RadGridData.Columns("Name").IsVisible = True
            RadGridData.Columns("Description").IsVisible = True
            RadGridData.Columns("Style").IsVisible = True
            RadGridData.Columns("Base64").IsVisible = False

            RadGridData.Columns("Group").Width = 140
            RadGridData.Columns("Group").HeaderText = "Group"
            RadGridData.Columns("Group").TextAlignment = ContentAlignment.TopLeft
            RadGridData.Columns("Sequence").Width = 40
            RadGridData.Columns("Sequence").HeaderText = "Seq."
            RadGridData.Columns("Sequence").PinPosition = Telerik.WinControls.UI.PinnedColumnPosition.Left
            RadGridData.Columns("Sequence").TextAlignment = ContentAlignment.TopRight
            RadGridData.Columns("Name").Width = 160
            RadGridData.Columns("Name").HeaderText = "Name"
            RadGridData.Columns("Name").TextAlignment = ContentAlignment.TopLeft
            RadGridData.Columns("Description").Width = 200
            RadGridData.Columns("Description").HeaderText = "Description"
            RadGridData.Columns("Description").TextAlignment = ContentAlignment.TopLeft
            RadGridData.Columns("Style").Width = 420
            RadGridData.Columns("Style").HeaderText = "Style"
            RadGridData.Columns("Style").TextAlignment = ContentAlignment.TopLeft
            RadGridData.Columns("Base64").Width = 180
            RadGridData.Columns("Base64").HeaderText = "Base64"
            RadGridData.Columns("Base64").TextAlignment = ContentAlignment.TopLeft

            FormatStyles()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Gives the Group and Name cells of every current row a pale yellow fill. It has to run after
    ''' binding, because it walks the rows that already exist.
    ''' </summary>
    Public Sub FormatStyles()
        Try
            Dim I As Integer
            For I = 0 To RadGridData.RowCount - 1
                RadGridData.Rows.Item(I).Cells("Group").Style.CustomizeFill = True
                RadGridData.Rows.Item(I).Cells("Group").Style.DrawFill = True
                RadGridData.Rows.Item(I).Cells("Group").Style.BackColor = Color.FromArgb(255, 255, 150)
                RadGridData.Rows.Item(I).Cells("Name").Style.CustomizeFill = True
                RadGridData.Rows.Item(I).Cells("Name").Style.DrawFill = True
                RadGridData.Rows.Item(I).Cells("Name").Style.BackColor = Color.FromArgb(255, 255, 150)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub ViewSymbolList()
        Try
            SetDisplayType(DrawingDisplayType.Design)
            DataWindow.Show()
            DataWindow.Select()
            RadDock.ActivateWindow(DataWindow)
            FillSymbolList()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub FillSymbolList()
        Try
            RadGridData.DataSource = Nothing
            If IsNothing(Draw) Then Exit Sub
            RadGridData.AutoGenerateColumns = True
            RadGridData.ShowGroupPanel = False
            RadGridData.AllowAddNewRow = True
            RadGridData.AllowDeleteRow = True
            RadGridData.AllowEditRow = True
            RadGridData.TableElement.GroupHeaderHeight = 22
            RadGridData.TableElement.TableHeaderHeight = 22
            RadGridData.TableElement.RowHeight = 22
            RadGridData.Columns.Clear()
            RadGridData.DataSource = Draw.SymbolListTab

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub ViewSymbolDefs()
        Try
            SetDisplayType(DrawingDisplayType.Design)
            DataWindow.Show()
            DataWindow.Select()
            RadDock.ActivateWindow(DataWindow)
            FillSymbolDefs()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other Fill methods, this one prepares the grid even without a Draw and binds
    ''' SymbolDefsTab only when one exists.
    ''' </summary>
    Public Sub FillSymbolDefs()
        Try
            RadGridData.DataSource = Nothing
            RadGridData.AutoGenerateColumns = True
            RadGridData.ShowGroupPanel = False
            RadGridData.AllowAddNewRow = True
            RadGridData.AllowDeleteRow = True
            RadGridData.AllowEditRow = True
            RadGridData.TableElement.GroupHeaderHeight = 22
            RadGridData.TableElement.TableHeaderHeight = 22
            RadGridData.TableElement.RowHeight = 22
            RadGridData.Columns.Clear()
            If Not IsNothing(Draw) Then RadGridData.DataSource = Draw.SymbolDefsTab

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub RadGridData_RowsChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCollectionChangedEventArgs) Handles RadGridData.RowsChanged
    End Sub

    Private Sub PdfToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PdfToolStripMenuItem.Click
        SaveAsPdf()
    End Sub

    Private Sub CadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CadToolStripMenuItem.Click
        SaveToCad()
    End Sub
    Private Sub CadBlocksToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CadBlocksToolStripMenuItem.Click
        SaveSymbolsToCad()
    End Sub

    Private Sub SVGToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SVGToolStripMenuItem.Click
        SaveAsSvg()
    End Sub
    Private Sub PngToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PngToolStripMenuItem.Click
        SaveAsPng()
    End Sub

    Private Sub RefreshDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshDataToolStripMenuItem.Click
        ReloadData()
    End Sub
    Private Sub FitListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FitListToolStripMenuItem.Click
        Fit()
    End Sub
    Private Sub ZoomToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomToolStripMenuItem.Click
        ZoomArea()
    End Sub
    Private Sub TexturesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TexturesToolStripMenuItem.Click
        Draw.UpdateTextures()
    End Sub

    Private Sub DataViewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataViewToolStripMenuItem.Click
        SetDisplayType(DrawingDisplayType.Data)
    End Sub

    ''' <summary>
    ''' Keeps the search box across the top of the tree window and lets the tree fill the remaining
    ''' height.
    ''' </summary>
    Private Sub DocumentTreeWindow_Resize(sender As Object, e As EventArgs) Handles DocumentTreeWindow.Resize
        Try
            DocumentSearchBox.Width = DocumentTreeWindow.Width
            DocumentTreeView.Left = 0
            DocumentTreeView.Width = DocumentTreeWindow.Width
            DocumentTreeView.Height = DocumentTreeWindow.Height - DocumentSearchBox.Height

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub DesignTreeWindow_Resize(sender As Object, e As EventArgs) Handles DesignTreeWindow.Resize
        Try
            DesignSearchBox.Width = DesignTreeWindow.Width
            DesignTreeView.Left = 0
            DesignTreeView.Width = DesignTreeWindow.Width
            DesignTreeView.Height = DesignTreeWindow.Height - DesignSearchBox.Height

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Escape clears the text, which raises TextChanged and removes the tree filter.
    ''' </summary>
    Private Sub DesignSearchBox_KeyDown(sender As Object, e As KeyEventArgs) Handles DesignSearchBox.KeyDown
        If e.KeyCode = Keys.Escape Then
            DesignSearchBox.Text = ""
        End If
    End Sub

    Private Sub DesignSearchBox_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DesignSearchBox.MouseDoubleClick
        DesignSearchBox.Text = ""
    End Sub

    ''' <summary>
    ''' Filters the design tree on each keystroke. DoEvents lets the tree repaint at once, and any
    ''' error from the filter is ignored.
    ''' </summary>
    Private Sub DesignSearchBox_TextChanged(sender As Object, e As EventArgs) Handles DesignSearchBox.TextChanged
        Try
            DesignTreeView.Filter = DesignSearchBox.Text
            Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub DocumentSearchBox_KeyDown(sender As Object, e As KeyEventArgs) Handles DocumentSearchBox.KeyDown
        If e.KeyCode = Keys.Escape Then
            DocumentSearchBox.Text = ""
        End If
    End Sub
    Private Sub DocumentSearchBox_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles DocumentSearchBox.MouseDoubleClick
        DocumentSearchBox.Text = ""
    End Sub
    Private Sub DocumentSearchBox_TextChanged(sender As Object, e As EventArgs) Handles DocumentSearchBox.TextChanged
        Try
            DocumentTreeView.Filter = DocumentSearchBox.Text
            Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only a node whose value is "Drawing" reacts. The search text is cleared first so the filter
    ''' does not hide children, then each direct child and the node itself are expanded.
    ''' </summary>
    Private Sub DesignTreeView_NodeMouseDoubleClick(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles DesignTreeView.NodeMouseDoubleClick
        Try
            If IsNothing(DesignTreeView.SelectedNode) Then Exit Sub
            Dim Node As Telerik.WinControls.UI.RadTreeNode = DesignTreeView.SelectedNode
            If Node.Value = "Drawing" Then
                DesignSearchBox.Text = ""
                For Each Item As Telerik.WinControls.UI.RadTreeNode In Node.Nodes
                    Item.Expand()
                Next
                Node.Expand()
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
