' Ribbon handlers for the main form that either send commands to the model-builder form held in
' cFormMBuilder or open tool windows inside DockMain. Most window-opening handlers first check
' that cFormMBuilder or cFormData exists and is not disposed. They then scan the dock windows for
' one whose first child is the requested form type and activate it, so at most one copy is open.
' Otherwise they wrap a new form in a HostWindow, float it at a rectangle based on the main form's
' position and passed through FormUtilities.FormResize, and select it. Option Compare Text makes
' string comparisons such as the "Loading" tag check ignore case.
Option Compare Text

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

#Region "Methods"


#Region "MBuilder"
    ''' <summary>
    ''' Sends the layout type currently selected in MBLayoutTypesList to the builder viewport.
    ''' Setting SelectedValue from code does not run this handler, because it is wired only to
    ''' KeyPress.
    ''' </summary>
    Private Sub MBLayoutTypesList_KeyPress(sender As Object, e As EventArgs) Handles MBLayoutTypesList.KeyPress
        'Change Layout Type

        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        With MBLayoutTypesList
            ' SelectedValue is passed through as an object, so its type must match whatever
            ' SetViewportLayout accepts, or the call fails at run time.
            cFormMBuilder.SetViewportLayout(.SelectedValue)
        End With
    End Sub

    Private Sub MBAddSectionButton_Click(sender As Object, e As EventArgs) Handles MBAddSectionButton.Click
        ' Any exception raised while building or floating the window is shown in full, stack trace
        ' included, through MsgBox rather than passed on.
        Try
            ' Is form already open?
            If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
            ' Only the first child control of each dock window is checked. The HasChildren test
            ' skips empty windows, so Controls.Item(0) never reads past the end of the collection.
            For Each d As DockWindow In DockMain.DockWindows
                If d.HasChildren Then
                    If TypeOf d.Controls.Item(0) Is FormMBuilderSection Then
                        DockMain.ActivateWindow(d)
                        Exit Sub
                    End If
                End If
            Next

            ' The section form receives the live builder form, so it works on the same builder the
            ' ribbon commands drive.
            Dim HostWindow As HostWindow = New HostWindow(New FormMBuilderSection(cFormMBuilder))
            ' Left edge is Me.Left + ToolTabStrip3.Width + 65 and top is Me.Top + 250. For
            ' example, Me.Left 100 and a strip width of 200 give x = 365, with a 500 by 500 size
            ' before FormResize adjusts it.
            cFormMain.DockMain.FloatWindow(HostWindow, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 500, 500)))
            HostWindow.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MBAddConstructionButton_Click(sender As Object, e As EventArgs) Handles MBAddConstructionButton.Click
        Try
            ' Is form already open?
            If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
            For Each d As DockWindow In DockMain.DockWindows
                If d.HasChildren Then
                    If TypeOf d.Controls.Item(0) Is FormMBuilderConstruction Then
                        DockMain.ActivateWindow(d)
                        Exit Sub
                    End If
                End If
            Next

            Dim HostWindow As HostWindow = New HostWindow(New FormMBuilderConstruction(cFormMBuilder))
            ' Same anchor as the section window, but with a larger 520 by 686 size for the
            ' construction form.
            cFormMain.DockMain.FloatWindow(HostWindow, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 520, 686)))
            HostWindow.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MBAddTestButton_Click(sender As Object, e As EventArgs) Handles MBAddTestButton.Click
        Try
            ' Is form already open?
            If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
            ' Opens no window. It only needs a live builder form to run Test on.
            cFormMBuilder.Test()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MBBuildButton_Click(sender As Object, e As EventArgs) Handles MBBuildButton.Click
        Try
            ' Is form already open?
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then Exit Sub
            For Each d As DockWindow In DockMain.DockWindows
                If d.HasChildren Then
                    If TypeOf d.Controls.Item(0) Is FormMBuilderModel Then
                        DockMain.ActivateWindow(d)
                        Exit Sub
                    End If
                End If
            Next

            Dim HostWindow As HostWindow = New HostWindow(New FormMBuilderModel())
            cFormMain.DockMain.FloatWindow(HostWindow, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 900, 1200)))
            HostWindow.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Opens the sounding tool in one of two forms, chosen by the columns of the data form's table.
    ''' </summary>
    Private Sub JupiterAddWatLevelButton_Click(sender As Object, e As EventArgs) Handles JupiterAddWatLevelButton.Click
        Try
            ' Is form already open?
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then Exit Sub
            For Each d As DockWindow In DockMain.DockWindows
                If d.HasChildren Then
                    ' Either form type counts as already open, so an open FormJupiterSounding2
                    ' blocks opening FormJupiterSounding and the reverse.
                    If TypeOf d.Controls.Item(0) Is FormJupiterSounding Then
                        DockMain.ActivateWindow(d)
                        Exit Sub
                    ElseIf TypeOf d.Controls.Item(0) Is FormJupiterSounding2 Then
                        DockMain.ActivateWindow(d)
                        Exit Sub
                    End If
                End If
            Next

            ' Declared without a value. Both branches below assign it before Select is called.
            Dim HostWindow As HostWindow
            ' When the data table has a "Guid" column, FormJupiterSounding opens at 440 by 640.
            ' Otherwise FormJupiterSounding2 opens, 40 pixels taller.
            If cFormData.DTab.Columns.Contains("Guid") Then
                HostWindow = New HostWindow(New FormJupiterSounding(cFormData))
                cFormMain.DockMain.FloatWindow(HostWindow, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 440, 640)))
            Else
                HostWindow = New HostWindow(New FormJupiterSounding2(cFormData))
                cFormMain.DockMain.FloatWindow(HostWindow, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 440, 680)))
            End If
            HostWindow.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Private Sub MBSaveLayoutButton_Click(sender As Object, e As EventArgs) Handles MBSaveLayoutButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        ' Saves the current viewport under the name shown in MBLayoutsList, which may be a typed
        ' name rather than a list item.
        Call cFormMBuilder.SaveViewPortLayout(MBLayoutsList.Text)
    End Sub

    Private Sub MBLayoutsList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MBLayoutsList.SelectedIndexChanged
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        ' A "Loading" tag stops the layout from being fetched while the list is being filled. The
        ' comparison ignores case because of Option Compare Text.
        If Not CBool(MBLayoutsList.Tag = "Loading") Then cFormMBuilder.GetViewPortLayout(MBLayoutsList.Text)
        ' The layout type list is kept in step with the selected layout even while loading.
        ' SelectedItem is Nothing when the typed text matches no item.
        If Not IsNothing(MBLayoutsList.SelectedItem) Then
            ' DataBoundItem is converted to mViewportLayout without a check, so the list must be
            ' bound to those objects or this line throws. Nothing here catches it.
            Dim Layout As MBuilderUtilities.mViewportLayout = MBLayoutsList.SelectedItem.DataBoundItem
            MBLayoutTypesList.SelectedValue = Layout.LayoutMode
        End If
    End Sub

    Private Sub MBLayoutsList_KeyDown(sender As Object, e As KeyEventArgs) Handles MBLayoutsList.KeyDown
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub

        ' Ignores keys while the list is loading. Otherwise Enter loads the layout named by the
        ' typed text, even when no list item is selected.
        If MBLayoutsList.Tag = "Loading" Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            cFormMBuilder.GetViewPortLayout(MBLayoutsList.Text)
        End If
    End Sub

    Private Sub MBGetLayoutButton_Click(sender As Object, e As EventArgs) Handles MBGetLayoutButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        ' Loads the named layout on demand, the same way as pressing Enter in the list.
        Call cFormMBuilder.GetViewPortLayout(MBLayoutsList.Text)
    End Sub

    Private Sub MBCameraSettingsButton_Click(sender As Object, e As EventArgs) Handles MBCameraSettingsButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        Call cFormMBuilder.CameraSettings()
    End Sub

    ''' <summary>
    ''' Unlike the other tool buttons, this one checks neither the data form nor the builder form.
    ''' The helper is built from sys alone.
    ''' </summary>
    Private Sub JupiterAnalysisHelperButton_Click(sender As Object, e As EventArgs) Handles JupiterAnalysisHelperButton.Click
        Try
            ' Is form already open?
            For Each d As DockWindow In DockMain.DockWindows
                If d.HasChildren Then
                    If TypeOf d.Controls.Item(0) Is FormAnalysisHelper Then
                        DockMain.ActivateWindow(d)
                        Exit Sub
                    End If
                End If
            Next

            Dim HostWindow As HostWindow = New HostWindow(New FormAnalysisHelper(sys))
            cFormMain.DockMain.FloatWindow(HostWindow, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 440, 320)))
            HostWindow.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Depends on a live data form, but FormJupiterAnalysisPlanning is constructed without
    ''' arguments.
    ''' </summary>
    Private Sub JupiterAnalysisPlanningButton_Click(sender As Object, e As EventArgs) Handles JupiterAnalysisPlanningButton.Click
        Try
            ' Is form already open?
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then Exit Sub
            For Each d As DockWindow In DockMain.DockWindows
                If d.HasChildren Then
                    If TypeOf d.Controls.Item(0) Is FormJupiterAnalysisPlanning Then
                        DockMain.ActivateWindow(d)
                        Exit Sub
                    End If
                End If
            Next

            Dim HostWindow As HostWindow = New HostWindow(New FormJupiterAnalysisPlanning())
            cFormMain.DockMain.FloatWindow(HostWindow, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 500, 532)))
            HostWindow.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MBRotateList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MBRotateList.SelectedIndexChanged
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        ' Selecting a preset angle passes the raw list text straight to RotateAngle.
        Call cFormMBuilder.RotateAngle(MBRotateList.Text)
    End Sub

    Private Sub MBRotateList_KeyDown(sender As Object, e As KeyEventArgs) Handles MBRotateList.KeyDown
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        If e.KeyCode = Keys.Enter Then
            ' The Enter path differs from the selection path only in wrapping the text with
            ' Utilities.Strings.nz and 90 before rotating.
            Call cFormMBuilder.RotateAngle(Utilities.Strings.nz(MBRotateList.Text, 90))
        End If
    End Sub


    ''' <summary>
    ''' Depends on a live data form, although the translate form is built from sys.
    ''' </summary>
    Private Sub GeologyTranslateButton_Click(sender As Object, e As EventArgs) Handles GeologyTranslateButton.Click
        Try
            ' Is form already open?
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then Exit Sub
            For Each d As DockWindow In DockMain.DockWindows
                If d.HasChildren Then
                    If TypeOf d.Controls.Item(0) Is FormSyntaxTranslate Then
                        DockMain.ActivateWindow(d)
                        Exit Sub
                    End If
                End If
            Next

            Dim HostWindow As HostWindow = New HostWindow(New FormSyntaxTranslate(sys))
            cFormMain.DockMain.FloatWindow(HostWindow, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 540, 240)))
            HostWindow.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only when attached with AddHandler.
    ''' </summary>
    Private Sub MBExtractAndMergeButton_Click(sender As Object, e As EventArgs)
        Try
            ' Is form already open?
            If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
            For Each d As DockWindow In DockMain.DockWindows
                If d.HasChildren Then
                    If TypeOf d.Controls.Item(0) Is FormMBuilderFileImport Then
                        DockMain.ActivateWindow(d)
                        Exit Sub
                    End If
                End If
            Next

            ' The import form receives the MBuilder object held by the builder form, not the form
            ' itself.
            Dim HostWindow As HostWindow = New HostWindow(New FormMBuilderFileImport(cFormMBuilder.MBuilder))
            cFormMain.DockMain.FloatWindow(HostWindow, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 450, 285)))
            HostWindow.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' The planning form is re-pointed at the current data form every time the button is pressed,
    ''' whether it was already open or newly created.
    ''' </summary>
    Private Sub AnalysisPlanningButton_Click(sender As Object, e As EventArgs) Handles AnalysisPlanningButton.Click
        Try
            Dim cForm As FormAnalysisPlanning
            ' Is form already open?
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then Exit Sub
            For Each d As DockWindow In DockMain.DockWindows
                If d.HasChildren Then
                    If TypeOf d.Controls.Item(0) Is FormAnalysisPlanning Then
                        DockMain.ActivateWindow(d)
                        ' The existing form is cast back from the dock window's first control, so
                        ' FormActivate can be called on it before leaving.
                        cForm = d.Controls.Item(0)
                        cForm.FormActivate(cFormData)
                        Exit Sub
                    End If
                End If
            Next

            cForm = New FormAnalysisPlanning(cFormData)
            Dim HostWindow As HostWindow = New HostWindow(cForm)
            cFormMain.DockMain.FloatWindow(HostWindow, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 780, 650)))
            HostWindow.Select()
            ' FormActivate runs only after the window is floated and selected, so the form is
            ' already hosted when it loads the data form.
            cForm.FormActivate(cFormData)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens one instance of FormKortforsyningen, built from the current data form, at 485 by 600.
    ''' </summary>
    Private Sub KortforsyningenButton_Click(sender As Object, e As EventArgs) Handles KortforsyningenButton.Click
        Try
            Dim cForm As FormKortforsyningen
            ' Is form already open?
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then Exit Sub
            For Each d As DockWindow In DockMain.DockWindows
                If d.HasChildren Then
                    If TypeOf d.Controls.Item(0) Is FormKortforsyningen Then
                        DockMain.ActivateWindow(d)
                        cForm = d.Controls.Item(0)
                        Exit Sub
                    End If
                End If
            Next

            cForm = New FormKortforsyningen(cFormData)
            Dim HostWindow As HostWindow = New HostWindow(cForm)
            cFormMain.DockMain.FloatWindow(HostWindow, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 485, 600)))
            HostWindow.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens one instance of the file-attach form for the current data form, sized 480 by 210.
    ''' </summary>
    Private Sub AttachFilesButton_Click(sender As Object, e As EventArgs) Handles AttachFilesButton.Click
        Try
            Dim cForm As FormModelAddFile
            ' Is form already open?
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then Exit Sub
            For Each d As DockWindow In DockMain.DockWindows
                If d.HasChildren Then
                    If TypeOf d.Controls.Item(0) Is FormModelAddFile Then
                        DockMain.ActivateWindow(d)
                        cForm = d.Controls.Item(0)
                        Exit Sub
                    End If
                End If
            Next

            cForm = New FormModelAddFile(cFormData)
            Dim HostWindow As HostWindow = New HostWindow(cForm)
            cFormMain.DockMain.FloatWindow(HostWindow, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 480, 210)))
            HostWindow.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
