' Ribbon click handlers on the main form for the model builder, the chart ribbon and the 3D view.
' Most of them forward the command to the shared cFormMBuilder or cFormChart reference, first
' checking that the form exists and is not disposed. Three buttons open a tool window (surface
' points, materials or surface import). Each first searches the dock manager for an open instance
' and activates it, and only creates a new floating window when none is found, so at most one of
' each is opened from here. A click on the chart tree opens the chosen chart as a docked document.
' Four selector buttons switch which chart ribbon groups are shown.
#Region "Imports"

Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators
Imports devDept.Geometry

Imports MetaDataUtilities2
Imports SQLUtilities
Imports ProjectionUtilities
Imports KortforsyningenUtilities
Imports MapUtilities2
Imports ImportUtilities2
Imports ReportUtilities2
Imports DrawUtilities2
Imports JupiterUtilities3
Imports QuickImportUtilities
Imports MailUtilities3
Imports MarkerUtilities
Imports PivotUtilities
Imports LogUtilities
Imports ChartUtilities2
Imports SegYUtilities
Imports MBuilderUtilities
Imports LicenseUtilities
Imports Utilities

Imports SharpMap.UI

Imports System.Drawing.Printing

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI.Docking
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.PropertySystem
Imports Telerik.Windows.Documents.Spreadsheet.Expressions.Functions
Imports Telerik.WinControls.RichTextEditor.UI
Imports Telerik.WinControls.Export
Imports Telerik.Windows.Documents.Model
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Shapes
Imports System.Web
Imports TelerikExport
Imports CalraVan.GISUtilities2

#End Region

Partial Public Class FormMain
    Inherits RadRibbonForm

#Region "Ribbon MBuilder"

    ''' <summary>
    ''' Forwards the export to the builder form with an empty first argument and True. The existence
    ''' and disposal check lets the click do nothing when no builder form is open.
    ''' </summary>
    Private Sub MBExportSelectedButton_Click(sender As Object, e As EventArgs) Handles MBExportSelectedButton.Click
        If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
            cFormMBuilder.Export("", True)
        End If
    End Sub


    ''' <summary>
    ''' This handler has no Handles clause, so it runs only when attached with AddHandler. It asks
    ''' the builder form to reload its design and passes Nothing as the argument.
    ''' </summary>
    Private Sub MBReloadDesignButton_Click(sender As Object, e As EventArgs)
        If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
            cFormMBuilder.ReLoadDesign(Nothing)
        End If
    End Sub


    ''' <summary>
    ''' Like the reload handler, this has no Handles clause and fires only if wired up with
    ''' AddHandler; it forwards to the builder form's file import.
    ''' </summary>
    Private Sub MBImportFileButton_Click(sender As Object, e As EventArgs)
        If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
            cFormMBuilder.ImportFiles()
        End If
    End Sub

    Private Sub MBCategoriesButton_Click(sender As Object, e As EventArgs) Handles MBCategoriesButton.Click
        If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
            cFormMBuilder.EditCategories()
        End If
    End Sub

    ''' <summary>
    ''' Opens the chart in the selected tree node as a new document window. Any exception is shown
    ''' in full in a message box instead of being passed up to the UI thread.
    ''' </summary>
    Private Sub ChartList_NodeMouseClick(sender As Object, e As RadTreeViewEventArgs) Handles ChartList.NodeMouseClick
        Dim chartDB As DB = Nothing
        Try
            ' Switches to the charts tab and expands the clicked node before deciding whether the
            ' node is a chart, so folder nodes still expand.
            Me.ChartsTab.IsSelected = True
            e.Node.Expand()
            ' Only nodes whose Value is a Guid are treated as charts. Other nodes stop here after
            ' being expanded.
            If TypeOf ChartList.SelectedNode.Value Is Guid Then
                Dim ChartID As Guid = CType(ChartList.SelectedNode.Value, Guid)
                ' The node's Tag holds the ID of the database the chart belongs to, and nz
                ' supplies a Guid when the Tag is empty. The ID is then looked up in the
                ' configured database list.
                Dim dbid As Guid = CType(nz(ChartList.SelectedNode.Tag, Guid.Empty), Guid)
                chartDB = DBSettings.DBList.Find(DB.FindByDBID(dbid))
                ' If no listed database matches, the data form's current database is used when
                ' there is one. Otherwise chartDB stays Nothing and is passed on as such.
                If IsNothing(chartDB) AndAlso Not IsNothing(cFormData.DB) Then
                    chartDB = cFormData.DB
                End If
                Dim chartForm = New FormChart(sys, chartDB, ChartID, Nothing, True)
                ' The chart form is docked as a fill document before FormLoad runs, so its loading
                ' happens after it has a host window. The floating size is 800 by 600 passed
                ' through FormResize.
                Dim h = DockMain.DockControl(chartForm, DockPosition.Fill, DockType.Document)
                h.Margin = New Padding(0)
                h.DefaultFloatingSize = FormResize(Me, New Size(800, 600))
                chartForm.FormLoad(False)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MPSelect_Click(sender As Object, e As EventArgs) Handles MBSelectButton.Click
        If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
            ' The numeric literal is cast to the actionType enum. If that enum is renumbered, this
            ' button triggers a different selection action.
            cFormMBuilder.Selection(CType(9, actionType))
        End If
    End Sub

    ''' <summary>
    ''' Opens the surface point tool window for the builder form, or brings the one already open to
    ''' the front. Nothing happens without a live builder form.
    ''' </summary>
    Private Sub MBDigitizeSurfaceButton_Click(sender As Object, e As EventArgs) Handles MBDigitizeSurfaceButton.Click
        Try
            If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then
                Exit Sub
            End If

            ' Only the first child control of each dock window is tested; HasChildren keeps
            ' Controls(0) from failing on an empty window. A match is activated and the handler
            ' returns so that no duplicate is made.
            For Each d As DockWindow In DockMain.DockWindows
                If d.HasChildren Then
                    If TypeOf d.Controls(0) Is FormMBuilderSurfacePoint Then
                        DockMain.ActivateWindow(d)
                        Exit Sub
                    End If
                End If
            Next

            Dim w = New HostWindow(New FormMBuilderSurfacePoint(cFormMBuilder))
            ' The window floats beside the main form. For example, with Left 100 and a tool strip
            ' 200 wide, x is 365 and y is Top plus 250, with a size of 305 by 310 before
            ' FormResize.
            cFormMain.DockMain.FloatWindow(w, FormResize(Me, New Rectangle(Left + ToolTabStrip3.Width + 65, Top + 250, 305, 310)))
            w.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Ribbon: Charts"

    Private Sub ChartsPDFButton_Click(sender As Object, e As EventArgs) Handles ChartsPDFButton.Click
        Try
            ' No existence check is made here. Any exception from the PDF call, including one
            ' raised when no chart form is set, ends up in the message box.
            cFormChart.PDF()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The four selector buttons work like tabs over the chart ribbon groups. A button shows its
    ''' own groups and collapses every other group when it is checked or its first group is
    ''' collapsed. Otherwise it collapses only its own groups. For example, unchecked with
    ''' ChartsGeneralGroup1 visible, it hides General1, Design and Combi. Or does not short-circuit,
    ''' so both sides are evaluated.
    ''' </summary>
    Private Sub ChartsGroup1SelectorButton_Click(sender As Object, e As EventArgs) Handles ChartsGroup1SelectorButton.Click
        If ChartsGroup1SelectorButton.CheckState = CheckState.Checked Or ChartsGeneralGroup1.Visibility = ElementVisibility.Collapsed Then
            ChartsGeneralGroup1.Visibility = ElementVisibility.Visible
            ChartsDesignGroup.Visibility = ElementVisibility.Visible
            ChartsCombiGroup.Visibility = ElementVisibility.Visible
            ChartsGeneralGroup2.Visibility = ElementVisibility.Collapsed
            ChartsLayoutGroup.Visibility = ElementVisibility.Collapsed
            ChartsArrangeGroup.Visibility = ElementVisibility.Collapsed
            ChartsStatisticsGroup.Visibility = ElementVisibility.Collapsed
            ChartsDecorationGroup1.Visibility = ElementVisibility.Collapsed
            ChartsDecorationGroup2.Visibility = ElementVisibility.Collapsed
            ChartsDecorationGroup3.Visibility = ElementVisibility.Collapsed
            ChartsZoomGroup.Visibility = ElementVisibility.Collapsed
            ChartsNavigateGroup.Visibility = ElementVisibility.Collapsed
            ChartsGridLayoutGroup.Visibility = ElementVisibility.Collapsed
            ChartsPrintGroup.Visibility = ElementVisibility.Collapsed
        Else
            ChartsGeneralGroup1.Visibility = ElementVisibility.Collapsed
            ChartsDesignGroup.Visibility = ElementVisibility.Collapsed
            ChartsCombiGroup.Visibility = ElementVisibility.Collapsed
        End If
    End Sub

    Private Sub ChartsGroup2SelectorButton_Click(sender As Object, e As EventArgs) Handles ChartsGroup2SelectorButton.Click
        ' Its own groups are General2, Layout, Arrange and Statistics. The visibility test uses
        ' ChartsGeneralGroup2, so these four must be shown and hidden together to keep the toggle
        ' consistent.
        If ChartsGroup2SelectorButton.CheckState = CheckState.Checked Or ChartsGeneralGroup2.Visibility = ElementVisibility.Collapsed Then
            ChartsGeneralGroup1.Visibility = ElementVisibility.Collapsed
            ChartsDesignGroup.Visibility = ElementVisibility.Collapsed
            ChartsCombiGroup.Visibility = ElementVisibility.Collapsed
            ChartsGeneralGroup2.Visibility = ElementVisibility.Visible
            ChartsLayoutGroup.Visibility = ElementVisibility.Visible
            ChartsArrangeGroup.Visibility = ElementVisibility.Visible
            ChartsStatisticsGroup.Visibility = ElementVisibility.Visible
            ChartsDecorationGroup1.Visibility = ElementVisibility.Collapsed
            ChartsDecorationGroup2.Visibility = ElementVisibility.Collapsed
            ChartsDecorationGroup3.Visibility = ElementVisibility.Collapsed
            ChartsZoomGroup.Visibility = ElementVisibility.Collapsed
            ChartsNavigateGroup.Visibility = ElementVisibility.Collapsed
            ChartsGridLayoutGroup.Visibility = ElementVisibility.Collapsed
            ChartsPrintGroup.Visibility = ElementVisibility.Collapsed
        Else
            ChartsGeneralGroup2.Visibility = ElementVisibility.Collapsed
            ChartsLayoutGroup.Visibility = ElementVisibility.Collapsed
            ChartsArrangeGroup.Visibility = ElementVisibility.Collapsed
            ChartsStatisticsGroup.Visibility = ElementVisibility.Collapsed
        End If
    End Sub

    Private Sub ChartsGroup3SelectorButton_Click(sender As Object, e As EventArgs) Handles ChartsGroup3SelectorButton.Click
        ' Shows Decoration groups 1 and 2 only. ChartsDecorationGroup3 is collapsed in both
        ' branches, so none of the selectors makes it visible.
        If ChartsGroup3SelectorButton.CheckState = CheckState.Checked Or ChartsDecorationGroup1.Visibility = ElementVisibility.Collapsed Then
            ChartsGeneralGroup1.Visibility = ElementVisibility.Collapsed
            ChartsDesignGroup.Visibility = ElementVisibility.Collapsed
            ChartsCombiGroup.Visibility = ElementVisibility.Collapsed
            ChartsGeneralGroup2.Visibility = ElementVisibility.Collapsed
            ChartsLayoutGroup.Visibility = ElementVisibility.Collapsed
            ChartsArrangeGroup.Visibility = ElementVisibility.Collapsed
            ChartsStatisticsGroup.Visibility = ElementVisibility.Collapsed
            ChartsDecorationGroup1.Visibility = ElementVisibility.Visible
            ChartsDecorationGroup2.Visibility = ElementVisibility.Visible
            ChartsDecorationGroup3.Visibility = ElementVisibility.Collapsed
            ChartsZoomGroup.Visibility = ElementVisibility.Collapsed
            ChartsNavigateGroup.Visibility = ElementVisibility.Collapsed
            ChartsGridLayoutGroup.Visibility = ElementVisibility.Collapsed
            ChartsPrintGroup.Visibility = ElementVisibility.Collapsed
        Else
            ChartsDecorationGroup1.Visibility = ElementVisibility.Collapsed
            ChartsDecorationGroup2.Visibility = ElementVisibility.Collapsed
            ChartsDecorationGroup3.Visibility = ElementVisibility.Collapsed
        End If
    End Sub

    Private Sub ChartsGroup4SelectorButton_Click(sender As Object, e As EventArgs) Handles ChartsGroup4SelectorButton.Click
        ' Its own groups are Zoom, Navigate, GridLayout and Print. The test on ChartsZoomGroup
        ' decides between showing this set and hiding it.
        If ChartsGroup4SelectorButton.CheckState = CheckState.Checked Or ChartsZoomGroup.Visibility = ElementVisibility.Collapsed Then
            ChartsGeneralGroup1.Visibility = ElementVisibility.Collapsed
            ChartsDesignGroup.Visibility = ElementVisibility.Collapsed
            ChartsCombiGroup.Visibility = ElementVisibility.Collapsed
            ChartsGeneralGroup2.Visibility = ElementVisibility.Collapsed
            ChartsLayoutGroup.Visibility = ElementVisibility.Collapsed
            ChartsArrangeGroup.Visibility = ElementVisibility.Collapsed
            ChartsStatisticsGroup.Visibility = ElementVisibility.Collapsed
            ChartsDecorationGroup1.Visibility = ElementVisibility.Collapsed
            ChartsDecorationGroup2.Visibility = ElementVisibility.Collapsed
            ChartsDecorationGroup3.Visibility = ElementVisibility.Collapsed
            ChartsZoomGroup.Visibility = ElementVisibility.Visible
            ChartsNavigateGroup.Visibility = ElementVisibility.Visible
            ChartsGridLayoutGroup.Visibility = ElementVisibility.Visible
            ChartsPrintGroup.Visibility = ElementVisibility.Visible
        Else
            ChartsZoomGroup.Visibility = ElementVisibility.Collapsed
            ChartsNavigateGroup.Visibility = ElementVisibility.Collapsed
            ChartsGridLayoutGroup.Visibility = ElementVisibility.Collapsed
            ChartsPrintGroup.Visibility = ElementVisibility.Collapsed
        End If
    End Sub

    Private Sub ChartsAddToCombiButton_Click(sender As Object, e As EventArgs) Handles ChartsAddToCombiButton.Click
        ' Adds the active chart to the combination chart, and only while that chart form is alive.
        If Not IsNothing(cFormChart) AndAlso Not cFormChart.IsDisposed Then
            cFormChart.AddToCombi()
        End If
    End Sub

    Private Sub ChartsDisplayChartTitleCheckBox_Click(sender As Object, e As EventArgs) Handles ChartsDisplayChartTitleCheckBox.Click

    End Sub

#End Region

#Region "ThreeDim"


    ''' <summary>
    ''' Opens the materials window for the builder form, or activates an existing one, in the same
    ''' way as the surface point window. It floats at the same offset with a size of 460 by 630.
    ''' </summary>
    Private Sub MBMaterialsButton_Click(sender As Object, e As EventArgs) Handles MBMaterialsButton.Click
        Try
            If IsNothing(cFormMBuilder) OrElse cFormMBuilder.IsDisposed Then
                Exit Sub
            End If
            For Each d As DockWindow In DockMain.DockWindows
                If d.HasChildren Then
                    If TypeOf d.Controls(0) Is FormMBuilderMaterials Then
                        DockMain.ActivateWindow(d)
                        Exit Sub
                    End If
                End If
            Next
            Dim w = New HostWindow(New FormMBuilderMaterials(cFormMBuilder))
            cFormMain.DockMain.FloatWindow(w, FormResize(Me, New Rectangle(Left + ToolTabStrip3.Width + 65, Top + 250, 460, 630)))
            w.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each view command below follows one pattern: skip when the builder form is missing or
    ''' disposed, forward the call, and show any exception in a message box.
    ''' </summary>
    Private Sub MBCenterSelected_Click(sender As Object, e As EventArgs) Handles MBCenterSelectedButton.Click
        Try
            If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
                cFormMBuilder.CenterSelected()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards to the builder form's information display.
    ''' </summary>
    Private Sub MPInfo_Click(sender As Object, e As EventArgs) Handles MBInfoButtton.Click
        Try
            If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
                cFormMBuilder.Info()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards to the builder form's zoom to the current selection.
    ''' </summary>
    Private Sub MBZoomSelected_Click(sender As Object, e As EventArgs) Handles MBZoomSelectedButton.Click
        Try
            If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
                cFormMBuilder.ZoomSelected()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Starts zooming to a window on the builder form.
    ''' </summary>
    Private Sub MBZoomRectangle_Click(sender As Object, e As EventArgs) Handles MBZoomWindowButton.Click
        Try
            If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
                cFormMBuilder.ZoomWindow()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MBZoomButton_Click(sender As Object, e As EventArgs) Handles MBZoomButton.Click
        Try
            If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
                cFormMBuilder.Zoom()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Pan, rotate and fit each hand the matching view operation to the builder form.
    ''' </summary>
    Private Sub MBPanButton_Click(sender As Object, e As EventArgs) Handles MBPanButton.Click
        Try
            If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
                cFormMBuilder.Pan()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MBRotateButton_Click(sender As Object, e As EventArgs) Handles MBRotateButton.Click
        Try
            If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
                cFormMBuilder.Rotate()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MBFitButton_Click(sender As Object, e As EventArgs) Handles MBFitButton.Click
        Try
            If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
                cFormMBuilder.Fit()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MBMoveSurfacePointButton_Click(sender As Object, e As EventArgs) Handles MBMoveSurfacePointButton.Click

    End Sub

    ''' <summary>
    ''' Deletes the builder form's surface point. Exceptions are caught and shown like the view
    ''' commands.
    ''' </summary>
    Private Sub MBDeleteSurfacePointButton_Click(sender As Object, e As EventArgs) Handles MBDeleteSurfacePointButton.Click
        Try
            If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
                cFormMBuilder.DeleteSurfacePoint()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' No Try block here, so an exception from ToggleLabels is not turned into a message box by
    ''' this handler.
    ''' </summary>
    Private Sub MBLabelsButton_Click(sender As Object, e As EventArgs) Handles MBLabelsButton.Click
        If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
            cFormMBuilder.ToggleLabels()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other tool windows, this one depends on the data form rather than the builder
    ''' form, and it is created without a reference to either. It floats at the same offset with a
    ''' size of 525 by 710.
    ''' </summary>
    Private Sub MBImportSurfaceButton_Click(sender As Object, e As EventArgs) Handles MBImportSurfaceButton.Click
        Try
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                Exit Sub
            End If
            For Each d As DockWindow In DockMain.DockWindows
                If d.HasChildren Then
                    If TypeOf d.Controls(0) Is FormMBuilderImportSurface Then
                        DockMain.ActivateWindow(d)
                        Exit Sub
                    End If
                End If
            Next
            Dim w = New HostWindow(New FormMBuilderImportSurface())
            cFormMain.DockMain.FloatWindow(w, FormResize(Me, New Rectangle(Left + ToolTabStrip3.Width + 65, Top + 250, 525, 710)))
            w.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every index change, whether from the user or from code, and passes SelectedValue as
    ''' it is, which can be Nothing when no item is selected. The builder form must be alive;
    ''' otherwise the change is ignored.
    ''' </summary>
    Private Sub MBLayoutTypesList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MBLayoutTypesList.SelectedIndexChanged
        If Not IsNothing(cFormMBuilder) AndAlso Not cFormMBuilder.IsDisposed Then
            cFormMBuilder.SetViewportLayout(MBLayoutTypesList.SelectedValue)
        End If
    End Sub


#End Region

End Class
