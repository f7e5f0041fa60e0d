' Printing, legend display and coordinate copying for the map form, as one part of the partial
' FormMap class. PrintWithDialog and PrintPreview each first write their action name into
' cFormMain.Tool.Text and then open a standard WinForms dialog. PrintPreview sets up the shared
' PrintDocument, whose page events are handled further down. The legend image in PLegend is
' rebuilt from Map whenever the docked LegendWindow is resized. Exceptions in the print paths are
' shown in a message box rather than passed to the caller.
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports DBUtilities
Imports DBUtilities.ConnectUtilities
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports DrawUtilities2
Imports GeoAPI.Geometries
Imports GISUtilities2
Imports ImportUtilities2
Imports JupiterUtilities3
Imports KortforsyningenUtilities
Imports LogUtilities
Imports LicenseUtilities
Imports MapUtilities2
Imports MarkerUtilities
Imports MBuilderUtilities
Imports MetaDataUtilities2
Imports QuickImportUtilities
Imports SharpMap.Layers
Imports SharpMap.Rendering
Imports SystemUtilities2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Utilities
Imports PointUtilities

Partial Public Class FormMap
    Inherits RadForm

    ''' <summary>
    ''' Values are grouped by tens per kind of tool: selection in the 10s, info in the 20s, project
    ''' in the 30s and adding geometry from 40 up, with variants numbered next to their base value.
    ''' </summary>
    Enum MapTool
        None
        Measure
        SelectPoint = 10
        SelectArea = 11
        SelectLayer = 12
        InfoPoint = 20
        InfoArea = 21
        AddProject = 30
        AddProjectPhase = 31
        AddPoint = 40
        AddArea = 50
        AddAreaRectangle = 51
        AddAlignment = 60
        AddSection = 70
    End Enum

    Enum MapDisplayType
        Simple
        Design
        Data
        Vertical
    End Enum

    Public Sub PrintWithDialog()
        Dim Dialog As New System.Windows.Forms.PrintDialog
        Dim Width As Single
        Dim Height As Single
        Try
            cFormMain.Tool.Text = "Print"
            ' 210 and 297 are the A4 sides in millimetres, so either orientation of A4 skips the
            ' custom paper size.
            If (Width = 210 Or Width = 297) And (Height = 210 Or Height = 297) Then
            Else
                MsgBox("Obs! Custom Page Size: " & Width & " X " & Height, MsgBoxStyle.Information)
                ' PaperSize takes hundredths of an inch, and Width * 10 / 2.54 turns millimetres
                ' into that unit. For example, 210 mm gives 826.77, which CInt rounds to 827.
                Dim ps = New System.Drawing.Printing.PaperSize(Width & " X " & Height, CInt(Width * 10 / 2.54), CInt(Height * 10 / 2.54))
                Dialog.PrinterSettings.DefaultPageSettings.PaperSize = ps
                Dim s As New PrinterSettings
            End If
            Application.DoEvents()
            If Dialog.ShowDialog() = DialogResult.OK Then
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Public Sub PrintPreview()
        Try
            cFormMain.Tool.Text = "Print preview"
            Dim Preview As PrintPreviewDialog = New PrintPreviewDialog()
            Preview.Size = New Size(600, 800)
            Preview.UseAntiAlias = True
            ' The page range, orientation and file name are set after the document is attached but
            ' before ShowDialog, so the preview is rendered with them.
            Preview.Document = PrintDocument
            Preview.Document.PrinterSettings.PrintRange = PrintRange.AllPages
            Preview.Document.PrinterSettings.FromPage = 1
            Preview.Document.PrinterSettings.ToPage = 1

            PrintDocument.DefaultPageSettings.Landscape = True
            Filename = Map.MapName
            PrintDocument.DocumentName = Filename
            ' The output name is built from the map name, so the file lands in the work folder as
            ' "<MapName>.pdf".
            PrintDocument.PrinterSettings.PrintFileName = Sys.WrkPath + "\" + Filename + ".pdf"
            Preview.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument.PrintPage
        Try
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub PrintDocument_QueryPageSettings(ByVal sender As Object, ByVal e As QueryPageSettingsEventArgs) Handles PrintDocument.QueryPageSettings
        Try

            ' This is the reverse of the PrintWithDialog conversion: page bounds in hundredths of
            ' an inch divided by 10 and multiplied by 2.54 give millimetres.
            Dim Width As Single = e.PageSettings.Bounds.Width / 10 * 2.54
            Dim Height As Single = e.PageSettings.Bounds.Height / 10 * 2.54

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    Private Sub LoadLegend()
        Dim Rect As RectangleF
        Try
            ' Both sides must be zero to skip the rebuild, so a box that is zero in only one
            ' direction still gets an image.
            If PLegend.Width = 0 And PLegend.Height = 0 Then Exit Sub
            Rect.X = 0
            Rect.Y = 0
            Rect.Width = PLegend.Width
            Rect.Height = PLegend.Height
            ' A failure here leaves the previous legend image in place, because the exception is
            ' swallowed.
            PLegend.Image = Map.LegendImage(PLegend.CreateGraphics, Rect)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub PLegend_Resize(sender As Object, e As EventArgs) Handles PLegend.Resize
    End Sub

    Private Sub LegendWindow_Resize(sender As Object, e As EventArgs) Handles LegendWindow.Resize
        ' This skips resizing while the form is loading, so no legend is built before it is ready.
        If Loading Then Exit Sub
        PLegend.Width = LegendWindow.Width
        PLegend.Height = LegendWindow.Height
        LoadLegend()
    End Sub

    Private Sub CategoriesMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        EditCategories()
    End Sub

    Private Sub CopyCurrentPositionMenuItem_Click(ByVal sender As Object, e As EventArgs) Handles CopyCurrentPositionMenuItem.Click
        ' This gives X and Y with one decimal, separated by a space. For example, 512345.68 and
        ' 6123456.04 become "512345.7 6123456.0".
        Clipboard.SetText(Format(CurrentPosition.X, "0.0") + " " + Format(CurrentPosition.Y, "0.0"))
    End Sub

End Class
