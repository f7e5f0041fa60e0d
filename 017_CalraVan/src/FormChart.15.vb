' Prints, previews and exports the chart held in Chart, and turns mouse and menu actions on the
' form into zoom, pan and page changes. Print and PrintPreview look up the chart's page size, set
' paper size and orientation on PrintDocument, and reset Chart.Page to 0. The PrintPage handler
' then advances Chart.Page once per printed sheet. The mouse handlers share CurrentChartArea and
' CurrentChartSeries: a click chooses them, moving draws an overlay, and releasing collects zoom
' corner points. Every zoom or pan ends in LoadChart, which redraws from the series'
' XMinZoom/XMaxZoom/YMinZoom/YMaxZoom limits.
Imports System.IO
Imports ChartUtilities2
Imports ChartUtilities2.Chart
Imports ChartUtilities2.ChartAnnotation
Imports ChartUtilities2.ChartArea
Imports ChartUtilities2.ChartSeries
Imports DBUtilities
Imports Telerik.WinControls.UI
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports Telerik.WinControls.UI.Docking
Imports Telerik.Windows.Documents
Imports Telerik.Windows.Documents.Common.FormatProviders
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf.Export
Imports MarkerUtilities.MarkerSet
Imports SharpMap.Presentation

Partial Public Class FormChart
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub Print()

        Try
            ' The current page is saved here and put back after printing, because printing reuses
            ' Chart.Page as its sheet counter.
            Dim Page As Integer = Chart.Page
            PrintDialog.Document = PrintDocument
            PrintDialog.AllowPrintToFile = True
            PrintDialog.AllowSomePages = True
            PrintDialog.Document.PrinterSettings.FromPage = 1
            PrintDialog.Document.PrinterSettings.ToPage = 1
            PrintDialog.PrinterSettings.PrintRange = PrintRange.AllPages
            ' The document name and the print-to-file path both come from Chart.dd, so printing to
            ' file writes "<dd>.pdf" in Sys.WrkPath.
            PrintDocument.DocumentName = Chart.dd
            PrintDocument.PrinterSettings.PrintFileName = Sys.WrkPath & "\" & Chart.dd & ".pdf"

            ' The page size is looked up again on each print so that a changed PageSizeId takes
            ' effect; if the lookup leaves ChartPageSize as Nothing, the branch below falls back
            ' to 297 by 210.
            Chart.ChartPageSize = Chart.ChartPageSizes.Find(ChartUtilities2.ChartPageSize.FindByPageSizeId(Chart.PageSizeId))
            ' PrintPage increments Chart.Page before drawing, so starting at 0 makes the first
            ' printed sheet page 1.
            Chart.Page = 0
            Dim Width As Single
            Dim Height As Single

            If IsNothing(Chart.ChartPageSize) Then
                Width = 297
                Height = 210
            Else
                Width = Chart.ChartPageSize.PageWidth
                Height = Chart.ChartPageSize.PageHeight
            End If
            ' Orientation follows the longer side, so a 297 by 210 page prints landscape and 210
            ' by 297 prints portrait.
            If Width > Height Then
                PrintDocument.DefaultPageSettings.Landscape = True
            Else
                PrintDocument.DefaultPageSettings.Landscape = False
            End If
            ' When both sides are 210 or 297 the printer's current paper is kept; any other size
            ' gets a custom paper defined in the else branch.
            If (Width = 210 Or Width = 297) And (Height = 210 Or Height = 297) Then


            Else
                Dim PS As System.Drawing.Printing.PaperSize
                ' Page sizes are in millimetres and PaperSize takes hundredths of an inch, so each
                ' side is multiplied by 10/2.54; a 420 by 297 page becomes 1654 by 1169 and is
                ' named "420 X 297".
                PS = New System.Drawing.Printing.PaperSize(Width & " X " & Height, Width * 10 / 2.54, Height * 10 / 2.54)
                PrintDialog.PrinterSettings.DefaultPageSettings.PaperSize = PS
                With New System.Drawing.Printing.PrinterSettings
                    .DefaultPageSettings.PaperSize = PS
                End With

                PrintDocument.DefaultPageSettings.PaperSize = PS
            End If
            ' The chart is told to draw for the printer before the dialog opens, so the PrintPage
            ' calls render in print mode.
            Chart.DrawMode = DrawModeDef.PRINT
            Application.DoEvents()

            If PrintDialog.ShowDialog = DialogResult.OK Then

                ' Print raises PrintPage repeatedly until a handler sets HasMorePages to False;
                ' nothing prints if the dialog is cancelled.
                PrintDocument.Print()


            End If
            Chart.Page = Page
        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        End Try
    End Sub
    ''' <summary>
    ''' Draws one sheet per call, using Chart.Page as the page counter that Print or PrintPreview
    ''' reset to 0.
    ''' </summary>
    Private Sub PrintDocument_PrintPage(ByVal sender As Object, e As Drawing.Printing.PrintPageEventArgs) Handles PrintDocument.PrintPage
        Dim Screen As System.Windows.Rect

        Try
            Chart.Page = Chart.Page + 1
            Screen.Width = e.MarginBounds.Width
            Screen.Height = e.MarginBounds.Height
            Screen.X = 0
            Screen.Y = 0
            ' The rectangle handed to Chart.Print takes its size from the chart's page size, or
            ' 210 by 297 when none was found.
            If IsNothing(Chart.ChartPageSize) Then
                Screen.Width = 210
                Screen.Height = 297
            Else
                Screen.Width = Chart.ChartPageSize.PageWidth
                Screen.Height = Chart.ChartPageSize.PageHeight
            End If
            ' InStr with CompareMethod.Text ignores case, so a printer name containing "PDF",
            ' "pdf" or "Acrobat" matches and gets an origin shift of 127 units on both axes before
            ' drawing.
            If InStr(PrintDocument.PrinterSettings.PrinterName, "pdf", CompareMethod.Text) > 0 Or InStr(PrintDocument.PrinterSettings.PrinterName, "Acrobat", CompareMethod.Text) > 0 Then
                e.Graphics.TranslateTransform(127, 127, MatrixOrder.Prepend)
            End If
            Chart.Print(e.Graphics, Screen)
            ' The job ends on the sheet where the counter reaches Chart.Pages; with Pages = 3,
            ' sheets 1 and 2 request more and sheet 3 stops. With Pages = 0, a single sheet is
            ' still printed.
            If Chart.Page < Chart.Pages Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub PrintDocument_QueryPageSettings(sender As Object, e As QueryPageSettingsEventArgs) Handles PrintDocument.QueryPageSettings
        Try
            ' The page bounds are converted back to millimetres with the inverse of the factor
            ' used in Print.
            Dim Width As Single = e.PageSettings.Bounds.Width / 10 * 2.54
            Dim Height As Single = e.PageSettings.Bounds.Height / 10 * 2.54
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Shows PrintDocument in a preview dialog; the preview raises the same PrintPage events, so it
    ''' follows the same page counting.
    ''' </summary>
    Public Sub PrintPreview()

        Try
            Dim Page As Integer = Chart.Page
            Dim PrintPreviewDialog As New PrintPreviewDialog With {
                .Size = New Size(600, 800),
                .UseAntiAlias = True,
                .Document = PrintDocument
            }

            PrintPreviewDialog.Document.PrinterSettings.PrintRange = PrintRange.AllPages

            PrintPreviewDialog.Document.PrinterSettings.FromPage = 1
            ' The page range covers every chart page, from 1 to Chart.Pages.
            PrintPreviewDialog.Document.PrinterSettings.ToPage = Chart.Pages


            Chart.ChartPageSize = Chart.ChartPageSizes.Find(ChartUtilities2.ChartPageSize.FindByPageSizeId(Chart.PageSizeId))
            Chart.Page = 0
            Dim Width As Single
            Dim Height As Single

            If IsNothing(Chart.ChartPageSize) Then
                Width = 297
                Height = 210
            Else
                Width = Chart.ChartPageSize.PageWidth
                Height = Chart.ChartPageSize.PageHeight
            End If
            Dim PS As System.Drawing.Printing.PaperSize
            ' Unlike Print, this always sets a custom paper size. For landscape it passes the
            ' short side as the paper width and the long side as the height, leaving the rotation
            ' to the Landscape flag; 297 by 210 becomes a 827 by 1169 paper.
            If Width > Height Then
                PrintDocument.DefaultPageSettings.Landscape = True
                PrintPreviewDialog.Document.DefaultPageSettings.Landscape = True
                PS = New System.Drawing.Printing.PaperSize(Width & " X " & Height, Height * 10 / 2.54, Width * 10 / 2.54)
            Else
                PrintDocument.DefaultPageSettings.Landscape = False
                PrintPreviewDialog.Document.DefaultPageSettings.Landscape = False
                PS = New System.Drawing.Printing.PaperSize(Width & " X " & Height, Width * 10 / 2.54, Height * 10 / 2.54)
            End If

            PrintDialog.PrinterSettings.DefaultPageSettings.PaperSize = PS
            With New System.Drawing.Printing.PrinterSettings
                .DefaultPageSettings.PaperSize = PS
            End With
            PrintDocument.DefaultPageSettings.PaperSize = PS
            Chart.DrawMode = DrawModeDef.PrintPreview
            PrintPreviewDialog.ShowDialog()

            ' The page shown before the preview is restored once the dialog closes.
            Chart.Page = Page
        Catch ex As Exception

            MessageBox.Show(ex.ToString)

        End Try
    End Sub

    Public Sub PrintSettings()



    End Sub

    ''' <summary>
    ''' Builds the chart's PDF document, exports it with high image quality, and shows it docked in
    ''' RadPdfViewer; it does nothing when there is no chart or when Chart.Pages is 0.
    ''' </summary>
    Public Sub PDF()
        Try
            If Not IsNothing(Chart) Then
                Chart.ChartPageSize = Chart.ChartPageSizes.Find(ChartUtilities2.ChartPageSize.FindByPageSizeId(Chart.PageSizeId))
                If Chart.Pages > 0 Then
                    ' Chart.Pdf fills Chart.PDFDocument, which the provider exports to a byte
                    ' array below.
                    Chart.Pdf()
                    Dim Provider As New PdfFormatProvider()
                    Provider.ExportSettings.ImageQuality = ImageQuality.High
                    Provider.Export(Chart.PDFDocument)
                    ' The exported bytes are wrapped in a MemoryStream so the viewer can load them
                    ' without a file on disk.
                    Dim PdfStream As Stream = New MemoryStream(Provider.Export(Chart.PDFDocument))
                    RadPdfViewer.LoadDocument(PdfStream)
                    PdfStream = Nothing
                    Provider = Nothing
                    ' The PDF window is shown, docked and activated before FitFullPage is set, so
                    ' the whole first page is visible.
                    PdfWindow.Show()
                    PdfWindow.DockState = DockState.Docked
                    RadDock.ActivateWindow(PdfWindow)
                    RadPdfViewer.FitFullPage = True
                    Application.DoEvents()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub


    Private Sub StandardViewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StandardViewMenuItem.Click

        SetDisplayType(ChartDisplayType.Simple)
    End Sub
    Private Sub DesignToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesignMenuItem.Click
        SetDisplayType(ChartDisplayType.Design)

    End Sub
    Private Sub AddToCombiMenuItem_Click(sender As Object, e As EventArgs) Handles AddToCombiMenuItem.Click
        AddToCombi()
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshMenuItem.Click
        RefreshDesign()
    End Sub

    Private Sub RefreshAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshAllMenuItem.Click

        RefreshAll()
    End Sub

    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintMenuItem.Click
        Print()
    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintPreviewMenuItem.Click

        PrintPreview()

    End Sub

    ''' <summary>
    ''' A double-click on the overlay refreshes the whole chart.
    ''' </summary>
    Private Sub Overlay_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Overlay.MouseDoubleClick

        RefreshAll()

    End Sub

    ''' <summary>
    ''' Selects the chart area under the pointer and makes its first visible series the target for
    ''' the overlay tools; exceptions are ignored.
    ''' </summary>
    Private Sub Overlay_MouseClick(sender As Object, e As MouseEventArgs) Handles Overlay.MouseClick

        Try

            Dim CA As ChartArea = Chart.ChartAreas.Find(ChartUtilities2.ChartArea.FindByClick(e.X, e.Y))

            If Not IsNothing(CA) Then
                CurrentChartArea = CA

                If CA.ChartSeries.Count > 0 Then
                    ' The method returns as soon as a visible series is found, so the tree
                    ' selection below runs only when every series in the area is hidden.
                    For Each CS In CurrentChartArea.ChartSeries
                        If CS.Visible Then
                            CurrentChartSeries = CS

                            Exit Sub
                        End If

                    Next

                    Dim Node As RadTreeNode
                    ' The series' tree node is selected by the first series' SeriesId, even though
                    ' that series is hidden.
                    Node = FindNode(CA.ChartSeries(0).SeriesId)
                    If Not IsNothing(Node) Then
                        Node.Selected = True
                    End If
                Else
                    Dim Node As RadTreeNode
                    ' An area without series selects its own tree node by AreaId.
                    Node = FindNode(CA.AreaId)
                    If Not IsNothing(Node) Then
                        Node.Selected = True
                    End If
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Redraws the overlay, such as a zoom rectangle, for the current series as the pointer moves
    ''' over the chart.
    ''' </summary>
    Private Sub Overlay_MouseMove(sender As Object, e As MouseEventArgs) Handles Overlay.MouseMove

        Dim AR As RectangleF

        Try

            ' The old overlay image is cleared first, so nothing stays on screen when there is no
            ' current series or when drawing fails.
            Overlay.Image = Nothing
            ' Nothing is drawn while the chart image is 0 by 0, for example before the first
            ' render.
            If PChart.Image.Width = 0 And PChart.Image.Height = 0 Then Exit Sub

            If Not IsNothing(CurrentChartSeries) Then
                AR.X = 0
                AR.Y = 0
                AR.Width = PChart.Image.Width
                AR.Height = PChart.Image.Height
                ' The overlay covers the whole chart image, and the series draws it for the
                ' pointer's pixel position.
                Overlay.Image = CurrentChartSeries.Overlay(PChart.CreateGraphics(), AR, e.X, e.Y)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each release adds a corner point to the current series; with the zoom tool, the first two
    ''' points set new zoom limits.
    ''' </summary>
    Private Sub Overlay_MouseUp(sender As Object, e As MouseEventArgs) Handles Overlay.MouseUp

        Dim XMin As Double
        Dim YMin As Double
        Dim XMax As Double
        Dim YMax As Double
        Dim PS As ChartSeries

        Dim CA As ChartArea


        Try

            If PChart.Image.Width = 0 And PChart.Image.Height = 0 Then Exit Sub
            'Calculate new limits on the chart area
            If Not IsNothing(CurrentChartSeries) Then
                CurrentChartSeries.UserCoordinateList.Add(New PointF(e.X, e.Y))
                If Chart.OverlayTool = OverlayToolType.Zoom And CurrentChartSeries.UserCoordinateList.Count >= 2 Then

                    ' PixelValue converts pixel positions into axis values; the two points may be
                    ' in any order, because min and max are sorted just below.
                    XMin = CurrentChartSeries.XAxis.PixelValue(CurrentChartSeries.UserCoordinateList(0).X)
                    YMin = CurrentChartSeries.YAxis.PixelValue(CurrentChartSeries.UserCoordinateList(0).Y)
                    XMax = CurrentChartSeries.XAxis.PixelValue(CurrentChartSeries.UserCoordinateList(1).X)
                    YMax = CurrentChartSeries.YAxis.PixelValue(CurrentChartSeries.UserCoordinateList(1).Y)
                    ' Sorting lets a drag in either direction work: points giving X values 5 then
                    ' 2 set XMinZoom 2 and XMaxZoom 5.
                    If XMin < XMax Then
                        CurrentChartSeries.XMinZoom = XMin
                        CurrentChartSeries.XMaxZoom = XMax
                    Else
                        CurrentChartSeries.XMinZoom = XMax
                        CurrentChartSeries.XMaxZoom = XMin
                    End If
                    If YMin < YMax Then
                        CurrentChartSeries.YMinZoom = YMin
                        CurrentChartSeries.YMaxZoom = YMax
                    Else
                        CurrentChartSeries.YMinZoom = YMax
                        CurrentChartSeries.YMaxZoom = YMin
                    End If


                    ' With AlignXAxes or AlignYAxes set on the area, every series in it takes the
                    ' new limits, so aligned series keep a shared range.
                    If CurrentChartArea.AlignXAxes Then
                        For Each PS In CurrentChartArea.ChartSeries
                            PS.XMinZoom = CurrentChartSeries.XMinZoom
                            PS.XMaxZoom = CurrentChartSeries.XMaxZoom
                        Next
                    End If
                    If CurrentChartArea.AlignYAxes Then

                        For Each PS In CurrentChartArea.ChartSeries
                            PS.YMinZoom = CurrentChartSeries.YMinZoom
                            PS.YMaxZoom = CurrentChartSeries.YMaxZoom
                        Next
                    End If
                    ' Chart-level alignment copies the limits to the series of each area that also
                    ' has its own alignment flag set; areas without the flag keep their own range.
                    If Chart.AlignXAxes Then
                        For Each CA In Chart.ChartAreas
                            If CA.AlignXAxes Then
                                For Each PS In CA.ChartSeries
                                    PS.XMinZoom = CurrentChartSeries.XMinZoom
                                    PS.XMaxZoom = CurrentChartSeries.XMaxZoom
                                Next
                            End If
                        Next
                    End If
                    If Chart.AlignYAxes Then
                        For Each CA In Chart.ChartAreas
                            If CA.AlignYAxes Then
                                For Each PS In CA.ChartSeries
                                    PS.YMinZoom = CurrentChartSeries.YMinZoom
                                    PS.YMaxZoom = CurrentChartSeries.YMaxZoom
                                Next
                            End If
                        Next
                    End If

                    ' The chart is reloaded at page 1 with the new limits. The point list is
                    ' cleared only after a zoom, so the next two releases start a new rectangle.
                    LoadChart(1)
                    CurrentChartSeries.UserCoordinateList.Clear()
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub



    Private Sub ZoomToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomMenuItem.Click
        Zoom()
    End Sub

    ''' <summary>
    ''' Switches the chart and the selected series to the zoom tool and clears the series' corner
    ''' points, so the next two mouse releases define the zoom rectangle.
    ''' </summary>
    Public Sub Zoom()
        Dim Node As RadTreeNode
        Chart.OverlayTool = OverlayToolType.Zoom

        Node = ChartTreeView.SelectedNode
        ' Only a series node changes the series; for any other node, only the chart-level tool is
        ' set.
        If TypeOf Node.Tag Is ChartSeries Then
            With CType(Node.Tag, ChartSeries)
                .OverlayTool = OverlayToolType.Zoom
                .ChartArea.OverlayTool = OverlayToolType.Zoom
                .UserCoordinateList.Clear()
            End With
        End If
    End Sub
    ''' <summary>
    ''' Pans the selected series right by half its visible X span: limits 10 to 30 give D = 10 and
    ''' become 20 to 40.
    ''' </summary>
    Public Sub MoveRight()
        Dim Node As RadTreeNode
        Chart.OverlayTool = OverlayToolType.Zoom

        Node = ChartTreeView.SelectedNode
        If TypeOf Node.Tag Is ChartSeries Then
            With CType(Node.Tag, ChartSeries)
                .OverlayTool = OverlayToolType.Zoom
                .ChartArea.OverlayTool = OverlayToolType.Zoom
                Dim D As Double = (.XMaxZoom - .XMinZoom) / 2
                ' A zero span, as left by FitAll, means there is no zoom window to move, so the
                ' method returns without redrawing.
                If D = 0 Then Exit Sub
                .XMinZoom = .XMinZoom + D
                .XMaxZoom = .XMaxZoom + D
                ' Panning sideways resets Y to the area's full range.
                .YMinZoom = .ChartArea.YMin
                .YMaxZoom = .ChartArea.YMax
                LoadChart(1)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Same as MoveRight with D negated: limits 10 to 30 become 0 to 20.
    ''' </summary>
    Public Sub MoveLeft()
        Dim Node As RadTreeNode
        Chart.OverlayTool = OverlayToolType.Zoom

        Node = ChartTreeView.SelectedNode
        If TypeOf Node.Tag Is ChartSeries Then
            With CType(Node.Tag, ChartSeries)
                .OverlayTool = OverlayToolType.Zoom
                .ChartArea.OverlayTool = OverlayToolType.Zoom
                Dim D As Double = -(.XMaxZoom - .XMinZoom) / 2
                If D = 0 Then Exit Sub
                .XMinZoom = .XMinZoom + D
                .XMaxZoom = .XMaxZoom + D
                .YMinZoom = .ChartArea.YMin
                .YMaxZoom = .ChartArea.YMax
                LoadChart(1)
            End With
        End If
    End Sub

    ''' <summary>
    ''' On a chart without pages, or for a series that is not split, this pans Y up by half the
    ''' visible span. For a split series, or when the selected node is not a series, it goes back
    ''' one page instead, stopping at page 1.
    ''' </summary>
    Public Sub MoveUp()
        Dim Node As RadTreeNode
        Chart.OverlayTool = OverlayToolType.Zoom


        Node = ChartTreeView.SelectedNode
        If Chart.Pages = 0 Then
            If TypeOf Node.Tag Is ChartSeries Then
                With CType(Node.Tag, ChartSeries)
                    .OverlayTool = OverlayToolType.Zoom
                    .ChartArea.OverlayTool = OverlayToolType.Zoom
                    Dim D As Double = (.YMaxZoom - .YMinZoom) / 2
                    If D = 0 Then Exit Sub
                    .YMinZoom = .YMinZoom + D
                    .YMaxZoom = .YMaxZoom + D
                    LoadChart(1)
                End With
            End If
        Else
            If TypeOf Node.Tag Is ChartSeries Then
                If CType(Node.Tag, ChartSeries).SplitSeries = SplitSeriesType.NoSplit Then
                    With CType(Node.Tag, ChartSeries)
                        .OverlayTool = OverlayToolType.Zoom
                        .ChartArea.OverlayTool = OverlayToolType.Zoom
                        Dim D As Double = (.YMaxZoom - .YMinZoom) / 2
                        If D = 0 Then Exit Sub
                        .YMinZoom = .YMinZoom + D
                        .YMaxZoom = .YMaxZoom + D
                        LoadChart(1)
                    End With
                Else
                    Chart.Page = Chart.Page - 1
                    ' The page is clamped at 1 before reloading and SetMenu, so pressing again on
                    ' the first page only reloads page 1.
                    If Chart.Page < 1 Then Chart.Page = 1
                    LoadChart(Chart.Page)
                    SetMenu()
                End If
            Else
                Chart.Page = Chart.Page - 1
                If Chart.Page < 1 Then Chart.Page = 1
                LoadChart(Chart.Page)
                SetMenu()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of MoveUp. It pans Y down by half the span (limits 0 to 10 become -5 to 5), or goes
    ''' forward one page, clamped at Chart.Pages.
    ''' </summary>
    Public Sub MoveDown()
        Dim Node As RadTreeNode
        Chart.OverlayTool = OverlayToolType.Zoom

        Node = ChartTreeView.SelectedNode
        If Chart.Pages = 0 Then
            If TypeOf Node.Tag Is ChartSeries Then
                With CType(Node.Tag, ChartSeries)
                    .OverlayTool = OverlayToolType.Zoom
                    .ChartArea.OverlayTool = OverlayToolType.Zoom
                    Dim D As Double = -(.YMaxZoom - .YMinZoom) / 2
                    If D = 0 Then Exit Sub
                    .YMinZoom = .YMinZoom + D
                    .YMaxZoom = .YMaxZoom + D
                    LoadChart(1)
                End With
            End If
        Else
            If TypeOf Node.Tag Is ChartSeries Then
                If CType(Node.Tag, ChartSeries).SplitSeries = SplitSeriesType.NoSplit Then
                    With CType(Node.Tag, ChartSeries)
                        .OverlayTool = OverlayToolType.Zoom
                        .ChartArea.OverlayTool = OverlayToolType.Zoom
                        Dim D As Double = -(.YMaxZoom - .YMinZoom) / 2
                        If D = 0 Then Exit Sub
                        .YMinZoom = .YMinZoom + D
                        .YMaxZoom = .YMaxZoom + D
                        LoadChart(1)
                    End With
                Else
                    Chart.Page = Chart.Page + 1
                    If Chart.Page > Chart.Pages Then Chart.Page = Chart.Pages
                    LoadChart(Chart.Page)
                    SetMenu()
                End If
            Else
                Chart.Page = Chart.Page + 1
                If Chart.Page > Chart.Pages Then Chart.Page = Chart.Pages
                LoadChart(Chart.Page)
                SetMenu()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Widens each edge by a quarter of the span, so 10 to 30 becomes 5 to 35, then clamps to the
    ''' area's full range.
    ''' </summary>
    Public Sub ZoomOut()
        Dim Node As RadTreeNode

        Chart.OverlayTool = OverlayToolType.Zoom

        Node = ChartTreeView.SelectedNode
        If TypeOf Node.Tag Is ChartSeries Then
            With CType(Node.Tag, ChartSeries)
                .OverlayTool = OverlayToolType.Zoom
                .ChartArea.OverlayTool = OverlayToolType.Zoom
                Dim D As Double = (.XMaxZoom - .XMinZoom) / 4
                Dim L As Double = (.YMaxZoom - .YMinZoom) / 4
                ' Either span being zero (no zoom set) stops the method before any change.
                If D = 0 Then Exit Sub
                If L = 0 Then Exit Sub
                .XMinZoom = .XMinZoom - D
                .XMaxZoom = .XMaxZoom + D
                .YMinZoom = .YMinZoom - L
                .YMaxZoom = .YMaxZoom + L

                ' These checks move each limit out to the area bound whenever it lies inside it.
                ' With area X 0 to 100, the 5 to 35 window becomes 0 to 100, so one zoom out
                ' always shows at least the area's full range.
                If .XMinZoom > .ChartArea.XMin Then
                    .XMinZoom = .ChartArea.XMin
                End If
                If .XMaxZoom < .ChartArea.XMax Then
                    .XMaxZoom = .ChartArea.XMax
                End If
                If .YMinZoom > .ChartArea.YMin Then
                    .YMinZoom = .ChartArea.YMin
                End If
                If .YMaxZoom < .ChartArea.YMax Then
                    .YMaxZoom = .ChartArea.YMax
                End If
                LoadChart(1)
            End With
        End If
    End Sub

    Private Sub FitAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FitAllMenuItem.Click
        FitAll()
    End Sub
    ''' <summary>
    ''' Resets the selected series' zoom limits to zero, clears the chart's tools and reloads page
    ''' 1. After this, the Move and ZoomOut methods see a zero span and do nothing until a new zoom
    ''' is set.
    ''' </summary>
    Public Sub FitAll()
        Dim Node As RadTreeNode

        Node = ChartTreeView.SelectedNode
        If TypeOf Node.Tag Is ChartSeries Then
            With CType(Node.Tag, ChartSeries)
                .XMinZoom = 0
                .XMaxZoom = 0
                .YMinZoom = 0
                .YMaxZoom = 0


            End With
        End If
        Chart.ToolClear()
        LoadChart(1)


    End Sub



    Private Sub AddMenuItem_Click(sender As Object, e As EventArgs) Handles AddMenuItem.Click
        AddItem()
    End Sub

    Private Sub CopyMenuItem_Click(sender As Object, e As EventArgs) Handles CopyMenuItem.Click
        CopyItem()
    End Sub

    Private Sub DeleteMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteMenuItem.Click
        DeleteItem()
    End Sub


    ''' <summary>
    ''' Only records the resize in bResize and starts Timer when it exists; no redraw happens in
    ''' this handler.
    ''' </summary>
    Private Sub FormChart_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        bResize = True
        If Not IsNothing(Timer) Then Timer.Start()

    End Sub



    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyImageMenuItem.Click
        Try
            ' The form's Image is copied into a new Bitmap. Passing True to SetDataObject keeps it
            ' on the clipboard after the application exits.
            Dim BMap As New Bitmap(Image)
            Clipboard.SetDataObject(BMap, True)
            cFormMain.Msg.Text = "Chart copied to clipboard"
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Moving a dock splitter changes the chart's space, so the design is refreshed to fit.
    ''' </summary>
    Private Sub RadDock_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles RadDock.SplitterMoved
        RefreshDesign()
    End Sub

    End Class
