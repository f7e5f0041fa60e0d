' Part of the main builder form that hosts the 3D viewport and its docking layout. Menu click
' handlers forward straight to the form's view commands: pan, rotate, fit, select, info, center,
' perspective or parallel projection, rendered or flat shading, and a fixed 30 rotation.
' CameraSettings keeps a single properties window in the dock, reusing it if one is open. The
' Disposed handler releases the shared form reference and the viewport exactly once per form
' instance.
Imports Telerik.WinControls.UI.Docking
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports Newtonsoft.Json
Imports Telerik.WinControls
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.RadControlsNavigation
Imports DBUtilities
Imports Telerik.WinControls.Layouts
Imports MBuilderUtilities
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Camera
Imports devDept.Eyeshot.Translators

Imports devDept.CommandLine
Imports System.Drawing
Imports SystemUtilities2.ErrorHandling
Imports MetaDataUtilities2
Imports PointUtilities
Imports ChartUtilities2
Imports DrawUtilities2


Partial Public Class FormMBuilder
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The explicit Integer values 0 to 2 keep each display mode's number the same even if the
    ''' members are reordered.
    ''' </summary>
    Public Enum MBuilderDisplayType As Integer
        Simple = 0
        Data = 1
        Design = 2
    End Enum

    Private Sub PanMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PanMenuItem.Click
        Pan()
    End Sub

    Private Sub RotateMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RotateMenuItem.Click
        Rotate()
    End Sub

    Private Sub FitMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FitMenuItem.Click
        Fit()
    End Sub

    Private Sub SelectMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SelectMenuItem.Click
        Selection(CType(9, actionType))
    End Sub

    Private Sub InfoMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles InfoMenuItem.Click
        Info()
    End Sub

    Private Sub CenterMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CenterMenuItem.Click
        CenterSelected()
    End Sub

    Private Sub PerspectiveMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PerspectiveMenuItem.Click
        Perspective()
    End Sub

    Private Sub ParallelMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ParallelMenuItem.Click
        Parallel()
    End Sub

    Private Sub RenderedMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RenderedMenuItem.Click
        Rendered()
    End Sub

    Private Sub FlatMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FlatMenuItem.Click
        Flat()
    End Sub

    Public Sub DeleteSurfacePoint()

    End Sub


    Private Sub Rotate30MenuItem_Click(sender As System.Object, e As System.EventArgs) Handles Rotate30MenuItem.Click
        RotateAngle(30)
    End Sub


    ''' <summary>
    ''' Brings the properties window forward if it is already docked, otherwise creates and floats a
    ''' new one, so this path never opens a second copy.
    ''' </summary>
    Sub CameraSettings()
        Try
            ' A dock window counts as the properties window only when its first child control is a
            ' FormMBuilderProperties.
            For Each cwindow As DockWindow In RadDock.DockWindows
                If cwindow.HasChildren Then
                    If TypeOf cwindow.Controls.Item(0) Is FormMBuilderProperties Then
                        RadDock.ActivateWindow(cwindow)
                        Exit Sub
                    End If
                End If
            Next

            Dim w As New FormMBuilderProperties(Me)
            Dim win As New HostWindow(w)
            ' The floating window is placed to the right of the tool strip and below the form's
            ' top. For example, with Left=100 and a tool strip width of 200, it starts at x=365
            ' and y=Top+250, with a size of 400 by 500 before FormResize adjusts it.
            RadDock.FloatWindow(win, FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 400, 500)))
            ' Selecting the host window gives focus to the newly floated properties window.
            win.Select()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    Private Sub FormMBuilder_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

    End Sub

    Private Sub FormMBuilder_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' The Dispose calls below raise Disposed again where the framework does not skip an
        ' already disposing form (Mono): once is enough.
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        Try
            GlobalSettings.cFormMBuilder.Dispose()
            ' The shared reference is cleared after disposal, so code that reads GlobalSettings
            ' does not reach the disposed form through it.
            GlobalSettings.cFormMBuilder = Nothing

            ' The viewport is disposed explicitly so that its resources are released along with
            ' the form.
            ViewportLayout1.Dispose()

            Me.Dispose()

            GC.Collect()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
