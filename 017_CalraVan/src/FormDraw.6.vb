' Exports the current drawing in several ways and forwards the drawing form's menu commands to its
' own methods. PDF export writes the document through DrawUtilities2.DrawPDF and then opens the
' result in a docked FormPDF window. The two CAD exports create a new FormMBuilder, dock it, fill
' its ViewportLayout1 through DrawUtilities2.DrawM, and only then load layers and zoom. SVG export
' writes DrawGDI.Doc directly, while PNG, EMF and clipboard output take the rendered PDraw.Image.
' Option Compare Text makes the string comparisons here case-insensitive, including the dock
' window title match.
Option Compare Text

Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.IO
Imports System.Math
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

#Region "Draw"

    ''' <summary>
    ''' The default file name comes from Filename through Utilities.FindName, while the other file
    ''' exports build theirs from Draw.Filename.
    ''' </summary>
    Public Sub SaveAsPdf()

        Try
            SaveFileDialog.Filter = "Drawing (*.pdf)|*.pdf"
            SaveFileDialog.InitialDirectory = Sys.WrkPath
            SaveFileDialog.FileName = Sys.WrkPath & "\" & Utilities.FindName(Filename) & ".pdf"

            If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Dim file As String = SaveFileDialog.FileName

                ' If a docked PDF viewer titled "Pdf: " plus the chosen name is open, it is
                ' released and disposed before writing, so the save does not overwrite a file that
                ' viewer still holds. Only the first match is closed. DoEvents lets the close
                ' finish before the save starts.
                For Each Wind As DockWindow In GlobalSettings.cFormMain.DockMain.DockWindows
                    If Wind.Text = "Pdf: " & Utilities.FindName(file) Then
                        Dim F As FormPDF = Wind.Controls(0)
                        F.ClosePdf()
                        Wind.CloseAction = DockWindowCloseAction.CloseAndDispose
                        Wind.Close()
                        Application.DoEvents()
                        Exit For
                    End If
                Next

                ' The PDF is built from DrawGDI.Doc, the same document the SVG export writes.
                Dim P As New DrawUtilities2.DrawPDF(GlobalSettings.cFormMain, DrawGDI.Doc)
                P.Save(file)

                ' The new file opens in a fresh viewer docked as a filling document. It uses an
                ' 800x600 floating size and is disposed when closed, so repeated saves do not pile
                ' up hidden windows.
                Dim hostWindow = GlobalSettings.cFormMain.DockMain.DockControl(New FormPDF(file), DockPosition.Fill, DockType.Document)
                hostWindow.Margin = New Padding(0)
                hostWindow.DefaultFloatingSize = New Size(800, 600)
                hostWindow.CloseAction = DockWindowCloseAction.CloseAndDispose

            End If

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Exports the symbol definitions instead of the page. Each call replaces the shared
    ''' GlobalSettings.cFormMBuilder reference with a new, separately docked builder.
    ''' </summary>
    Public Sub SaveSymbolsToCad()

        Try

            ' DrawDefs runs first, before any builder window exists.
            Draw.DrawDefs()

            GlobalSettings.cFormMBuilder = New FormMBuilder(Sys)
            Dim hostWindow = GlobalSettings.cFormMain.DockMain.DockControl(GlobalSettings.cFormMBuilder, DockPosition.Fill, DockType.Document)
            hostWindow.Margin = New Padding(0)
            hostWindow.DefaultFloatingSize = New Size(800, 600)

            Dim M As DrawUtilities2.DrawM = New DrawUtilities2.DrawM(GlobalSettings.cFormMain, DrawGDI.Doc)
            M.ExportDefs(GlobalSettings.cFormMBuilder.ViewportLayout1)

            ' Layers are loaded and the view is fitted only after ExportDefs has filled the
            ' viewport.
            GlobalSettings.cFormMBuilder.LoadLayers()
            GlobalSettings.cFormMBuilder.ZoomFit()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' The builder is named after Filename, but its save path uses Draw.Filename. For example, a
    ''' work path of D:\Jobs and Draw.Filename "Plan1" gives D:\Jobs\Plan1.dwg.
    ''' </summary>
    Public Sub SaveToCad()

        Try

            GlobalSettings.cFormMBuilder = New FormMBuilder(Sys)
            GlobalSettings.cFormMBuilder.Text = Filename
            GlobalSettings.cFormMBuilder.Filename = Sys.WrkPath & "\" & Draw.Filename & ".dwg"

            Dim hostWindow = GlobalSettings.cFormMain.DockMain.DockControl(GlobalSettings.cFormMBuilder, DockPosition.Fill, DockType.Document)
            hostWindow.Margin = New Padding(0)
            hostWindow.DefaultFloatingSize = New Size(800, 600)

            ' The entities come from Draw.Doc, but the page passed to Export on the next call
            ' comes from DrawGDI.Page.
            Dim M As DrawUtilities2.DrawM = New DrawUtilities2.DrawM(GlobalSettings.cFormMain, Draw.Doc)
            ' Antialiasing, a hidden grid and a top view are set before the export, so the
            ' entities arrive in a plain 2D viewport.
            GlobalSettings.cFormMBuilder.ViewportLayout1.AntiAliasing = True
            GlobalSettings.cFormMBuilder.ViewportLayout1.Grid.Visible = False
            GlobalSettings.cFormMBuilder.ViewportLayout1.SetView(devDept.Eyeshot.viewType.Top)

            M.Export(GlobalSettings.cFormMBuilder.ViewportLayout1, DrawGDI.Page)

            ' The bounding box is recomputed after the export so that ZoomFit frames the new
            ' entities. The view is set to top again before fitting.
            GlobalSettings.cFormMBuilder.ViewportLayout1.Entities.UpdateBoundingBox()
            GlobalSettings.cFormMBuilder.LoadLayers()
            GlobalSettings.cFormMBuilder.ViewportLayout1.SetView(devDept.Eyeshot.viewType.Top)
            GlobalSettings.cFormMBuilder.ZoomFit()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    Public Sub SaveAsSvg()

        Try
            SaveFileDialog.Filter = "Drawing (*.svg)|*.svg"
            SaveFileDialog.InitialDirectory = Sys.WrkPath
            SaveFileDialog.FileName = Sys.WrkPath & "\" & Draw.Filename & ".svg"

            If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Dim file As String = SaveFileDialog.FileName

                ' This check only applies after OK. A cancelled dialog never reaches it and leaves
                ' the method without writing anything.
                If file <> "" Then
                    DrawGDI.Doc.Save(file)
                Else
                    Exit Sub
                End If

            End If

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' PNG and EMF both save the bitmap currently shown in PDraw, so the output matches the
    ''' on-screen rendering rather than the vector document.
    ''' </summary>
    Public Sub SaveAsPng()

        Try
            SaveFileDialog.Filter = "Image File (*.png)|*.png"
            SaveFileDialog.InitialDirectory = Sys.WrkPath
            SaveFileDialog.FileName = Sys.WrkPath & "\" & Draw.Filename & ".png"

            If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Dim file As String = SaveFileDialog.FileName

                If file <> "" Then
                    PDraw.Image.Save(file, Drawing.Imaging.ImageFormat.Png)
                Else
                    Exit Sub
                End If

            End If

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    Public Sub SaveAsEmf()

        Try
            SaveFileDialog.Filter = "Windows Metafile (*.emf)|*.emf"
            SaveFileDialog.InitialDirectory = Sys.WrkPath
            SaveFileDialog.FileName = Sys.WrkPath & "\" & Draw.Filename & ".emf"

            If SaveFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Dim file As String = SaveFileDialog.FileName

                If file <> "" Then
                    PDraw.Image.Save(file, Drawing.Imaging.ImageFormat.Emf)
                Else
                    Exit Sub
                End If

            End If

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' These menu handlers only forward to the form's navigation, zoom, info and reload methods and
    ''' add no logic of their own.
    ''' </summary>
    Private Sub FirstPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FirstPageToolStripMenuItem.Click
        FirstPage()
    End Sub

    Private Sub NextPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NextPageToolStripMenuItem.Click
        NextPage()
    End Sub

    Private Sub PreviousPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviousPageToolStripMenuItem.Click
        PreviousPage()
    End Sub

    Private Sub LastPageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LastPageToolStripMenuItem.Click
        LastPage()
    End Sub

    Private Sub ZoomInToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomInToolStripMenuItem.Click
        ZoomIn()
    End Sub

    Private Sub ZoomAreaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomAreaToolStripMenuItem.Click
        ZoomArea()
    End Sub

    Private Sub ZoomOutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZoomOutToolStripMenuItem.Click
        ZoomOut()
    End Sub

    Private Sub PanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PanToolStripMenuItem.Click
        Pan()
    End Sub

    Private Sub FitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FitToolStripMenuItem.Click
        Fit()
    End Sub

    ''' <summary>
    ''' Fit takes an axis letter: "x" fits the width and "y" fits the height, while no argument fits
    ''' the whole drawing.
    ''' </summary>
    Private Sub FitWidthToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FitWidthToolStripMenuItem.Click
        Fit("x")
    End Sub

    Private Sub FitHeightToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FitHeightToolStripMenuItem.Click
        Fit("y")
    End Sub

    Private Sub InfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InfoToolStripMenuItem.Click
        Info()
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshToolStripMenuItem.Click
        Reload()
    End Sub

    Private Sub RefreshAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshAllToolStripMenuItem.Click
        ReloadAll()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click

        Try
            ' A new Bitmap copies PDraw.Image, so the clipboard holds its own image rather than
            ' the control's live one. Passing True to SetDataObject keeps that data on the
            ' clipboard after the application exits.
            Dim Img As Bitmap = New Bitmap(PDraw.Image)
            Clipboard.SetDataObject(Img, True)
            GlobalSettings.cFormMain.Msg.Text = "Drawing copied to clipboard"

        Catch ex As Exception
            ' Unlike the exports, which show only ex.Message, a failed copy shows the full
            ' exception text.
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    Private Sub PrintPreviewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintPreviewToolStripMenuItem.Click
        PrintPreview()
    End Sub

    ''' <summary>
    ''' Printing goes through the print dialog, while the preview item opens PrintPreview.
    ''' </summary>
    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        PrintWithDialog()
    End Sub

#End Region

End Class
