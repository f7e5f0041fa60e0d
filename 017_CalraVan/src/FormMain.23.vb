' These four ribbon button handlers each open a tool form in a floating dock window, or bring it
' forward if it is already open. Each handler first requires GlobalSettings.cFormData to exist and
' not be disposed, because every tool form is built around it. It then scans DockMain's windows
' for one whose first child is that tool's form type; a match is activated and the handler
' returns, so these handlers open at most one window per tool. Otherwise the form is wrapped in a
' HostWindow, floated at a spot offset from the main form, and selected.
Imports DBUtilities
Imports DrawUtilities2
Imports GISUtilities2
Imports ImportUtilities2
Imports JupiterUtilities3
Imports MailUtilities3
Imports MapUtilities2
Imports MarkerUtilities
Imports MBuilderUtilities
Imports MetaDataUtilities2
Imports ProjectionUtilities
Imports QuickImportUtilities
Imports ReportUtilities2
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Net.Http
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.UI
Imports Telerik.Windows.Documents.Flow.Model.Styles
Imports Utilities
Imports Telerik.WinControls.UI.Docking
Imports File = System.IO.File

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

    Private Sub JupiterAttachFilesButton_Click(sender As Object, e As EventArgs) Handles JupiterAttachFilesButton.Click
        Try
            ' Returns without any message when no data form exists or it has been closed, so the
            ' button does nothing in that state.
            If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed Then Return
            For Each v As DockWindow In DockMain.DockWindows
                If v.HasChildren Then
                    ' Only Controls(0) is checked, so a dock window that holds the tool form at
                    ' another child index is not matched, and a second instance is opened.
                    If TypeOf v.Controls(0) Is FormJupiterAddFile Then
                        DockMain.ActivateWindow(v)
                        Dim cForm As FormJupiterAddFile = v.Controls(0)
                        Return
                    End If
                End If
            Next

            Dim cForm2 As FormJupiterAddFile
            cForm2 = New FormJupiterAddFile(GlobalSettings.cFormData)
            Dim hw As HostWindow = New HostWindow(cForm2)
            ' The requested origin is ToolTabStrip3's width plus 65 pixels right of the main
            ' form's left edge and 250 pixels below its top. For Left 100, Top 50 and a strip 200
            ' wide, that gives (365, 300) at 800x600, passed through FormUtilities.FormResize
            ' before floating.
            GlobalSettings.cFormMain.DockMain.FloatWindow(hw, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 800, 600)))
            ' Selecting the host window gives the new tool focus over the window that was active
            ' before.
            hw.Select()
        Catch ex As Exception
            ' Any failure is shown as the full exception text, stack trace included, and is not
            ' rethrown.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub PointTemplateButton_Click(sender As Object, e As EventArgs) Handles PointTemplateButton.Click
        Try
            If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed Then Return
            For Each v As DockWindow In DockMain.DockWindows
                If v.HasChildren Then
                    If TypeOf v.Controls(0) Is FormAddTemplate Then
                        DockMain.ActivateWindow(v)
                        Dim cForm As FormAddTemplate = v.Controls(0)
                        Return
                    End If
                End If
            Next

            Dim cForm2 As FormAddTemplate
            cForm2 = New FormAddTemplate(GlobalSettings.cFormData)
            Dim hw As HostWindow = New HostWindow(cForm2)
            ' Placed the same way as the attach-files window; only the requested size differs,
            ' 480x195.
            GlobalSettings.cFormMain.DockMain.FloatWindow(hw, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 480, 195)))
            hw.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub AlignmentHelperButton_Click(sender As Object, e As EventArgs) Handles AlignmentHelperButton.Click
        Try
            If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed Then Return
            For Each v As DockWindow In DockMain.DockWindows
                If v.HasChildren Then
                    If TypeOf v.Controls(0) Is FormAlignmentHelper Then
                        DockMain.ActivateWindow(v)
                        Dim cForm As FormAlignmentHelper = v.Controls(0)
                        Return
                    End If
                End If
            Next

            Dim cForm2 As FormAlignmentHelper
            cForm2 = New FormAlignmentHelper(GlobalSettings.cFormData)
            Dim hw As HostWindow = New HostWindow(cForm2)
            ' Same placement, with a tall 600x1100 request before FormResize adjusts it.
            GlobalSettings.cFormMain.DockMain.FloatWindow(hw, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 600, 1100)))
            hw.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub StanCodeConverterButton_Click(sender As Object, e As EventArgs) Handles StanCodeConverterButton.Click
        Try
            If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed Then Return
            For Each v As DockWindow In DockMain.DockWindows
                If v.HasChildren Then
                    If TypeOf v.Controls(0) Is FormStanCodeConverter Then
                        DockMain.ActivateWindow(v)
                        Dim cForm As FormStanCodeConverter = v.Controls(0)
                        Return
                    End If
                End If
            Next

            Dim cForm2 As FormStanCodeConverter
            cForm2 = New FormStanCodeConverter(GlobalSettings.cFormData)
            Dim hw As HostWindow = New HostWindow(cForm2)
            ' Same placement, requested at 550x375.
            GlobalSettings.cFormMain.DockMain.FloatWindow(hw, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 550, 375)))
            hw.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
