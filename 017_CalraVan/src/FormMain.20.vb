' Ribbon click handlers for the main form's Forms and MBuilder tabs. Each one forwards the click
' to the open database form (cFormData) or the open model-builder form (cFormMBuilder), or opens a
' new floating or docked window in DockMain. Most handlers first check that their target form
' exists and is not disposed, and silently do nothing otherwise. The four MBuilder group selectors
' swap which ribbon groups are visible. Option Compare Text makes string comparisons such as
' sys.Setup = "DK" case-insensitive, so "dk" also matches.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports SharpMap.Forms
Imports ImportUtilities
Imports SharpMap.Layers
Imports System.Data.OleDb
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsb
Imports SharpMap
Imports DBUtilities
Imports Telerik.Windows.Documents
Imports Telerik.Windows.Documents.Spreadsheet.Xls
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.WinControls.RichTextBox


Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

#Region "Menu Events - Forms"

    ''' <summary>
    ''' Toggles image display on the open data form, using the toggle button's current state as the
    ''' on/off flag.
    ''' </summary>
    Private Sub FormsDisplayImageButton_Click(sender As Object, e As EventArgs) Handles FormsDisplayImageButton.Click
        Try
            ' Both the null check and the IsDisposed check are needed, because the field can still
            ' reference a form that has since been closed and disposed.
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' Passes True when the button is Off and False when it is On, so the button state and
            ' the image visibility are inverse flags.
            cFormData.DisplayImage(FormsDisplayImageButton.ToggleState = ToggleState.Off)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Relabels the toggle so the caption names the action the next click performs, either hiding
    ''' or showing the image. The caption and tooltip are set together.
    ''' </summary>
    Private Sub FormsDisplayImageButton_ToggleStateChanged(sender As Object, ByVal args As StateChangedEventArgs) Handles FormsDisplayImageButton.ToggleStateChanged
        If FormsDisplayImageButton.ToggleState = ToggleState.On Then
            ' Danish captions are used when the setup code is "DK", compared case-insensitively;
            ' any other setup gets English.
            If sys.Setup = "DK" Then
                Me.FormsDisplayImageButton.Text = "Gem billede?"
                Me.FormsDisplayImageButton.ToolTipText = "Gem billede?"
            Else
                Me.FormsDisplayImageButton.Text = "Hide Image?"
                Me.FormsDisplayImageButton.ToolTipText = "Hide image?"
            End If

        Else
            If sys.Setup = "DK" Then
                Me.FormsDisplayImageButton.Text = "Vis Billede?"
                Me.FormsDisplayImageButton.ToolTipText = "Vis billede?"
            Else
                Me.FormsDisplayImageButton.Text = "Display Image?"
                Me.FormsDisplayImageButton.ToolTipText = "Display image?"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens a floating pivot-layout helper bound to the current data form, first closing any pivot
    ''' helper that is already docked.
    ''' </summary>
    Private Sub FormPivotLayoutButton_Click(sender As Object, e As EventArgs) Handles FormPivotLayoutButton.Click
        Try
            ' A pivot helper needs a data form to work from, so the user is told and the handler
            ' stops when none is open.
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            End If

            Dim cForm As Object
            ' Dock windows host their form as the first child control, so Controls(0) is checked
            ' for an existing pivot helper. Only the first match is closed before the loop exits.
            For Each win As DockWindow In DockMain.DockWindows
                If win.HasChildren Then
                    cForm = win.Controls(0)
                    If TypeOf cForm Is FormPivotHelper Then
                        CType(cForm, FormData).Close()
                        Exit For
                    End If
                End If
            Next

            ' The new helper receives cFormData and is wrapped in a HostWindow so DockMain can
            ' float it.
            Dim cFormPivot As New FormPivotHelper(cFormData)
            Dim hw As New HostWindow(cFormPivot)
            ' Sets the floating size from a base of 920 by 800, passed through
            ' FormUtilities.FormResize relative to this form.
            hw.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(920, 800))
            cFormMain.DockMain.FloatWindow(hw)
            hw.Select()

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Menu Events - MBuilder"

    ''' <summary>
    ''' Every MBuilder handler below opens with the same guard and exits silently, with no message,
    ''' when no live builder form is open.
    ''' </summary>
    Private Sub MBLoadFile_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.OpenFile("")
    End Sub

    ''' <summary>
    ''' The next three handlers switch the builder between its Simple, Data and Design display
    ''' types.
    ''' </summary>
    Private Sub MBViewModelButton_Click(sender As Object, e As EventArgs) Handles MBViewModelButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.SetDisplayType(FormMBuilder.MBuilderDisplayType.Simple)
    End Sub

    Private Sub MBViewDataButton_Click(sender As Object, e As EventArgs) Handles MBViewDataButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.SetDisplayType(FormMBuilder.MBuilderDisplayType.Data)
    End Sub

    Private Sub MBViewDesignButton_Click(sender As Object, e As EventArgs) Handles MBViewDesignButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.SetDisplayType(FormMBuilder.MBuilderDisplayType.Design)
    End Sub

    Private Sub MBLoadLayerButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.LoadItem()
    End Sub

    Private Sub MBLoadBlockButton_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Loads the builder's data with the flag False; the reload handler below makes the same call
    ''' with True.
    ''' </summary>
    Private Sub MLoadDataButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.LoadData(False)
    End Sub

    Private Sub MBReloadDataButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.LoadData(True)
    End Sub

    Private Sub MBAddItemButton_Click(sender As Object, e As EventArgs) Handles MBAddItemButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.AddItem()
    End Sub

    Private Sub MBCopyItemButton_Click(sender As Object, e As EventArgs) Handles MBCopyItemButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.CopyItem()
    End Sub

    Private Sub MBDeleteItemButton_Click(sender As Object, e As EventArgs) Handles MBDeleteItemButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.DeleteItem()
    End Sub

    ''' <summary>
    ''' Shows the clip panel for the current model, reusing an existing clip window when one is
    ''' already docked instead of creating a second one.
    ''' </summary>
    Private Sub MBAddClipButton_Click(sender As Object, e As EventArgs) Handles MBAddClipButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        Try
            ' When a FormMBuilderClip window is found, that window is activated and the handler
            ' returns without building a new one.
            For Each win As DockWindow In DockMain.DockWindows
                If win.HasChildren Then
                    Dim cForm = win.Controls(0)
                    If TypeOf cForm Is FormMBuilderClip Then
                        DockMain.ActivateWindow(win)
                        Exit Sub
                    End If
                End If
            Next

            If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then
                MsgBox("This function requires an open model", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' The clip form is constructed against the current builder form and wrapped in a
            ' HostWindow for floating.
            Dim w As New HostWindow(New FormMBuilderClip(cFormMBuilder))
            ' Floats the clip window as a 410 by 500 rectangle placed relative to this form. For
            ' example, with Left = 100 and ToolTabStrip3.Width = 200, x = 100 + 200 + 65 = 365 and
            ' y = Top + 250, before FormUtilities.FormResize adjusts it.
            cFormMain.DockMain.FloatWindow(w, FormUtilities.FormResize(Me, New Rectangle(Left + ToolTabStrip3.Width + 65, Top + 250, 410, 500)))
            w.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the clip from the current builder, showing any exception text to the user.
    ''' </summary>
    Private Sub MBRemoveClipButton_Click(sender As Object, e As EventArgs) Handles MBRemoveClipButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        Try
            cFormMBuilder.RemoveClip()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MBLoadItemButton_Click(sender As Object, e As EventArgs) Handles MBLoadItemButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.LoadItem()
    End Sub

    ''' <summary>
    ''' Wired to MBClearLayerButton and clears the builder's current layer.
    ''' </summary>
    Private Sub MBClearItemButton_Click(sender As Object, e As EventArgs) Handles MBClearLayerButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.ClearLayer()
    End Sub

    Private Sub MBSaveItemButton_Click(sender As Object, e As EventArgs) Handles MBSaveItemButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.Save()
    End Sub


    ''' <summary>
    ''' The following handlers forward rendering, projection and view commands one-to-one to the
    ''' builder form, each with the same guard.
    ''' </summary>
    Private Sub MBWireframeButton_Click(sender As Object, e As EventArgs) Handles MBWireframeButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.Wireframe()
    End Sub

    Private Sub MBRenderedButton_Click(sender As Object, e As EventArgs) Handles MBRenderedButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.Rendered()
    End Sub

    Private Sub MBShadedButton_Click(sender As Object, e As EventArgs) Handles MBShadedButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.Shaded()
    End Sub

    Private Sub MBFlatButton_Click(sender As Object, e As EventArgs) Handles MBFlatButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.Flat()
    End Sub

    Private Sub MBShadowButton_Click(sender As Object, e As EventArgs) Handles MBShadowbutton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.Shadow()
    End Sub

    Private Sub MBReflectionsButton_Click(sender As Object, e As EventArgs) Handles MBReflectionsButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.PlanarReflections()
    End Sub

    Private Sub MBParallelButton_Click(sender As Object, e As EventArgs) Handles MBParallelButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.Parallel()
    End Sub

    Private Sub MBClearEditButton_Click(sender As Object, e As EventArgs) Handles MBClearEditButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.ClearEdit()
    End Sub

    Private Sub MBPerspectiveButton_Click(sender As Object, e As EventArgs) Handles MBPerspectiveButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.Perspective()
    End Sub

    Private Sub MBOriginButton_Click(sender As Object, e As EventArgs) Handles MBOriginButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.Origin()
    End Sub

    Private Sub MBExtentsButton_Click(sender As Object, e As EventArgs) Handles MBExtentsButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.Extents()
    End Sub

    Private Sub MBVerticesButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.Vertices()
    End Sub

    Private Sub MBGridButton_Click(sender As Object, e As EventArgs) Handles MBGridButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.Grid()
    End Sub

    ''' <summary>
    ''' Opens a new model-builder document for the item selected in MBuilderList, docked to fill the
    ''' document area.
    ''' </summary>
    Private Sub MBLoadButton_Click(sender As Object, e As EventArgs) Handles MBLoadButton.Click
        Try
            Dim tmp = cFormMain.MBuilderList.SelectedValue
            ' With no selection the expression yields the default Guid value rather than a null
            ' reference, because both branches take the type Guid.
            Dim itemId = If(tmp Is Nothing, Nothing, CType(tmp, Guid))
            Dim cFormMBuilder As FormMBuilder
            ' Without a data form the builder is built from the system settings alone. With one,
            ' the item is saved through the data form first, and the builder then receives the
            ' form's database, the item id and the current data row.
            If IsNothing(cFormData) Then
                cFormMBuilder = New FormMBuilder(sys)
            Else
                cFormData.SaveMBuilder(itemId)
                cFormMBuilder = New FormMBuilder(sys, cFormData.DB, itemId, cFormData.DataRow)
            End If
            ' DockControl returns the hosting window, which is cast to HostWindow so its margin
            ' and default floating size can be set.
            Dim w As HostWindow = CType(DockMain.DockControl(cFormMBuilder, DockPosition.Fill, DockType.Document), HostWindow)
            w.Margin = New Padding(0)
            w.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does the same as the load handler, then runs the model immediately. Execute is called only
    ''' after the form has been docked.
    ''' </summary>
    Private Sub MBExecuteButton_Click(sender As Object, e As EventArgs) Handles MBExecuteButton.Click
        Try
            Dim tmp = cFormMain.MBuilderList.SelectedValue
            Dim itemId = If(tmp Is Nothing, Nothing, CType(tmp, Guid))
            Dim cFormMBuilder As FormMBuilder
            If IsNothing(cFormData) Then
                cFormMBuilder = New FormMBuilder(sys)
            Else
                cFormData.SaveMBuilder(itemId)
                cFormMBuilder = New FormMBuilder(sys, cFormData.DB, itemId, cFormData.DataRow)
            End If
            Dim w As HostWindow = CType(DockMain.DockControl(cFormMBuilder, DockPosition.Fill, DockType.Document), HostWindow)
            w.Margin = New Padding(0)
            w.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))

            cFormMBuilder.Execute()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The four group selectors each show one subset of the MBuilder ribbon groups and collapse all
    ''' the others. Every group is set explicitly in each selector, so a new group must be added to
    ''' all four. Surface2 stays collapsed under all four selectors.
    ''' </summary>
    Private Sub MBGroup1SelectorButton_Click(sender As Object, e As EventArgs) Handles MBGroup1SelectorButton.Click
        Try
            MBuilderGeneralGroup.Visibility = ElementVisibility.Visible
            MBuilderDesignGroup.Visibility = ElementVisibility.Visible
            MBuilderDesign2Group.Visibility = ElementVisibility.Visible
            MBuilderStyleGroup.Visibility = ElementVisibility.Visible
            MBuilderSectionGroup.Visibility = ElementVisibility.Collapsed
            MBuilderSurface1Group.Visibility = ElementVisibility.Collapsed
            MBuilderSurface2Group.Visibility = ElementVisibility.Collapsed
            MBuilderBuildGroup.Visibility = ElementVisibility.Collapsed
            MBuilderClipGroup.Visibility = ElementVisibility.Collapsed
            MBuilderPanGroup.Visibility = ElementVisibility.Collapsed
            MBuilderRotateGroup.Visibility = ElementVisibility.Collapsed
            MBuilderSelectGroup.Visibility = ElementVisibility.Collapsed
            MBuilderZoomGroup.Visibility = ElementVisibility.Collapsed
            MBuilderProjectionGroup.Visibility = ElementVisibility.Collapsed
            MBuilderHideShowGroup.Visibility = ElementVisibility.Collapsed
            MBuilderShadingGroup.Visibility = ElementVisibility.Collapsed
            MBuilderScreenLayoutGroup.Visibility = ElementVisibility.Collapsed
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Selector 2 shows the Section, Surface1 and Build groups.
    ''' </summary>
    Private Sub MBGroup2SelectorButton_Click(sender As Object, e As EventArgs) Handles MBGroup2SelectorButton.Click
        Try
            MBuilderGeneralGroup.Visibility = ElementVisibility.Collapsed
            MBuilderDesignGroup.Visibility = ElementVisibility.Collapsed
            MBuilderDesign2Group.Visibility = ElementVisibility.Collapsed
            MBuilderStyleGroup.Visibility = ElementVisibility.Collapsed
            MBuilderSectionGroup.Visibility = ElementVisibility.Visible
            MBuilderSurface1Group.Visibility = ElementVisibility.Visible
            MBuilderSurface2Group.Visibility = ElementVisibility.Collapsed
            MBuilderBuildGroup.Visibility = ElementVisibility.Visible
            MBuilderClipGroup.Visibility = ElementVisibility.Collapsed
            MBuilderPanGroup.Visibility = ElementVisibility.Collapsed
            MBuilderRotateGroup.Visibility = ElementVisibility.Collapsed
            MBuilderSelectGroup.Visibility = ElementVisibility.Collapsed
            MBuilderZoomGroup.Visibility = ElementVisibility.Collapsed
            MBuilderProjectionGroup.Visibility = ElementVisibility.Collapsed
            MBuilderHideShowGroup.Visibility = ElementVisibility.Collapsed
            MBuilderShadingGroup.Visibility = ElementVisibility.Collapsed
            MBuilderScreenLayoutGroup.Visibility = ElementVisibility.Collapsed
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Selector 3 shows the Clip, Pan, Rotate, Select and Zoom groups.
    ''' </summary>
    Private Sub MBGroup3SelectorButton_Click(sender As Object, e As EventArgs) Handles MBGroup3SelectorButton.Click
        Try
            MBuilderGeneralGroup.Visibility = ElementVisibility.Collapsed
            MBuilderDesignGroup.Visibility = ElementVisibility.Collapsed
            MBuilderDesign2Group.Visibility = ElementVisibility.Collapsed
            MBuilderStyleGroup.Visibility = ElementVisibility.Collapsed
            MBuilderSectionGroup.Visibility = ElementVisibility.Collapsed
            MBuilderSurface1Group.Visibility = ElementVisibility.Collapsed
            MBuilderSurface2Group.Visibility = ElementVisibility.Collapsed
            MBuilderBuildGroup.Visibility = ElementVisibility.Collapsed
            MBuilderClipGroup.Visibility = ElementVisibility.Visible
            MBuilderPanGroup.Visibility = ElementVisibility.Visible
            MBuilderRotateGroup.Visibility = ElementVisibility.Visible
            MBuilderSelectGroup.Visibility = ElementVisibility.Visible
            MBuilderZoomGroup.Visibility = ElementVisibility.Visible
            MBuilderProjectionGroup.Visibility = ElementVisibility.Collapsed
            MBuilderHideShowGroup.Visibility = ElementVisibility.Collapsed
            MBuilderShadingGroup.Visibility = ElementVisibility.Collapsed
            MBuilderScreenLayoutGroup.Visibility = ElementVisibility.Collapsed

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Selector 4 shows the Projection, HideShow, Shading and ScreenLayout groups.
    ''' </summary>
    Private Sub MBGroup4SelectorButton_Click(sender As Object, e As EventArgs) Handles MBGroup4SelectorButton.Click
        Try
            MBuilderGeneralGroup.Visibility = ElementVisibility.Collapsed
            MBuilderDesignGroup.Visibility = ElementVisibility.Collapsed
            MBuilderDesign2Group.Visibility = ElementVisibility.Collapsed
            MBuilderStyleGroup.Visibility = ElementVisibility.Collapsed
            MBuilderSectionGroup.Visibility = ElementVisibility.Collapsed
            MBuilderSurface1Group.Visibility = ElementVisibility.Collapsed
            MBuilderSurface2Group.Visibility = ElementVisibility.Collapsed
            MBuilderBuildGroup.Visibility = ElementVisibility.Collapsed
            MBuilderClipGroup.Visibility = ElementVisibility.Collapsed
            MBuilderPanGroup.Visibility = ElementVisibility.Collapsed
            MBuilderRotateGroup.Visibility = ElementVisibility.Collapsed
            MBuilderSelectGroup.Visibility = ElementVisibility.Collapsed
            MBuilderZoomGroup.Visibility = ElementVisibility.Collapsed
            MBuilderProjectionGroup.Visibility = ElementVisibility.Visible
            MBuilderHideShowGroup.Visibility = ElementVisibility.Visible
            MBuilderShadingGroup.Visibility = ElementVisibility.Visible
            MBuilderScreenLayoutGroup.Visibility = ElementVisibility.Visible

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Wired to MBImportMultiLayerButton and starts the builder's import with an empty path
    ''' argument.
    ''' </summary>
    Private Sub MPImportButton_Click(sender As Object, e As EventArgs) Handles MBImportMultiLayerButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.Import("")
    End Sub

    ''' <summary>
    ''' Wired to MBExportAllButton and starts the builder's export with an empty path and the flag
    ''' False.
    ''' </summary>
    Private Sub MPExportAllButton_Click(sender As Object, e As EventArgs) Handles MBExportAllButton.Click
        If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then Exit Sub
        cFormMBuilder.Export("", False)
    End Sub


#End Region

End Class
