' Ribbon and tool-window handlers for the main form. Chart-option controls forward their state to
' the active chart form in cFormChart, but only while it exists and is not disposed, and only
' while the control's Tag is empty; a non-empty Tag makes the handler do nothing. Each Jupiter,
' layer and move button looks through DockMain.DockWindows for a host whose first control is its
' tool form. Depending on the button, it either reactivates that window or closes it, then wraps a
' new tool form in a HostWindow and floats it in DockMain. The tool forms are built from the
' shared cFormData, cFormPage or sys. The database search box filters the DBList tree and expands
' or collapses it to match.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Windows.Threading
Imports ChartUtilities2
Imports JupiterUtilities3
Imports MapUtilities2
Imports MBuilderUtilities
Imports MetaDataUtilities2
Imports ReportUtilities2
Imports SystemUtilities2
Imports Telerik.Charting
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.Layouts
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI.Export
Imports Telerik.WinControls.UI.Localization
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf
Imports Telerik.Windows.Documents.Flow.FormatProviders.Docx
Imports Telerik.Windows.Documents.Flow.FormatProviders.Html
Imports Telerik.Windows.Documents.Flow.FormatProviders.OpenXml.Docx
Imports GeoAPI.Geometries

Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

#Region "Charts"

    Private Sub ChartsDisplayAreaTitlesCheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsDisplayChartTitleCheckBox.CheckStateChanged, ChartsDisplayAreaTitlesCheckBox.CheckStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        If ChartsDisplayAreaTitlesCheckBox.Tag = "" Then cFormChart.SetAreaTitles(ChartsDisplayAreaTitlesCheckBox.Checked)
    End Sub

    Private Sub ChartsDisplayShapesCheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsDisplayShapesCheckBox.CheckStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        If ChartsDisplayShapesCheckBox.Tag = "" Then cFormChart.SetShapes(ChartsDisplayShapesCheckBox.Checked)
    End Sub

    Private Sub ChartNoSplitButton_ToggleStateChanged(sender As Object, e As EventArgs) Handles ChartsNoSplitOptionButton.ToggleStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        ' ToggleStateChanged fires both when this option turns on and when it turns off. The On
        ' test means only the newly selected option calls SetSplit, and it passes the current
        ' extended-split flag along with it.
        If ChartsNoSplitOptionButton.ToggleState = ToggleState.On And ChartsNoSplitOptionButton.Tag = "" Then cFormChart.SetSplit(Chart.SplitSeriesType.NoSplit, ChartsExtendedSplitCheckBox.Checked)
    End Sub

    Private Sub ChartSplitIntoSeriesButton_ToggleStateChanged(sender As Object, e As EventArgs) Handles ChartsSplitIntoSeriesOptionButton.ToggleStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        If ChartsSplitIntoSeriesOptionButton.ToggleState = ToggleState.On And ChartsSplitIntoSeriesOptionButton.Tag = "" Then cFormChart.SetSplit(Chart.SplitSeriesType.SplitIntoSeries, ChartsExtendedSplitCheckBox.Checked)
    End Sub

    Private Sub ChartSplitIntoAreasButton_ToggleStateChanged(sender As Object, e As EventArgs) Handles ChartsSplitIntoAreasOptionButton.ToggleStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        If ChartsSplitIntoAreasOptionButton.ToggleState = ToggleState.On And ChartsSplitIntoAreasOptionButton.Tag = "" Then cFormChart.SetSplit(Chart.SplitSeriesType.SplitIntoAreas, ChartsExtendedSplitCheckBox.Checked)
    End Sub

    Private Sub ChartsQuickAxis_Click(sender As Object, e As EventArgs) Handles ChartsQuickAxisButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        cFormChart.EditAxis()
    End Sub

    Private Sub ChartsHorzAxisAlign_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsHorzAxisAlignCheckBox.CheckStateChanged

    End Sub

    Private Sub ChartsVertAxisAlign_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsVertAxisAlignCheckBox.CheckStateChanged

    End Sub

    ''' <summary>
    ''' Re-applies whichever split mode is currently On, now with the new extended flag. If none of
    ''' the three options is On, nothing is sent to the chart.
    ''' </summary>
    Private Sub ChartsExtendedSplitButton_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsExtendedSplitCheckBox.CheckStateChanged
        If ChartsExtendedSplitCheckBox.Tag = "" Then
            If ChartsNoSplitOptionButton.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
                cFormChart.SetSplit(Chart.SplitSeriesType.NoSplit, ChartsExtendedSplitCheckBox.Checked)
            ElseIf ChartsSplitIntoSeriesOptionButton.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
                cFormChart.SetSplit(Chart.SplitSeriesType.SplitIntoSeries, ChartsExtendedSplitCheckBox.Checked)
            ElseIf ChartsSplitIntoAreasOptionButton.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
                cFormChart.SetSplit(Chart.SplitSeriesType.SplitIntoAreas, ChartsExtendedSplitCheckBox.Checked)
            End If
        End If
    End Sub

#End Region

    Private Sub FormsReportList_SelectedValueChanged(sender As Object, e As ValueChangedEventArgs) Handles FormsReportList.SelectedValueChanged
        ' Clears the highlighted text in the list's editor, then selects the matching node in the
        ' ReportList tree so both controls show the same report.
        FormsReportList.SelectionLength = 0
        ReportList.SelectedNode = FindNode(ReportList, FormsReportList.SelectedValue)
    End Sub

#Region "Jupiter"

    Private Sub JupiterSearchButton_Click(sender As Object, e As EventArgs) Handles JupiterSearchButton.Click
        Try
            ' Only one search window is kept. If a docked or floating host already holds a
            ' FormJupiterSearch, it is brought forward and the handler returns without building
            ' another.
            For Each cWindow As DockWindow In DockMain.DockWindows
                If cWindow.HasChildren Then
                    If TypeOf cWindow.Controls(0) Is FormJupiterSearch Then
                        DockMain.ActivateWindow(cWindow)
                        cWindow.Select()
                        Exit Sub
                    End If
                End If
            Next
            ' The floating size comes from FormUtilities.FormResize, given this form and a base
            ' size of 450 by 230.
            Dim w As New HostWindow(New FormJupiterSearch(sys)) With {
                .DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(450, 230))
            }
            cFormMain.DockMain.FloatWindow(w) 'floats and docks in the DockMain object
            w.Select()
        Catch ex As Exception
            ' Any failure is caught and kept only in a local, so the user sees no message.
            Dim exc = ex
        End Try
    End Sub

#End Region

#Region "ChartsLayersAnalysis"

    Private Sub ChartsNormalDistributionCheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsNormalDistributionCheckBox.CheckStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub
        If ChartsNormalDistributionCheckBox.Tag = "" Then
            cFormChart.SetNormalDistribution(ChartsNormalDistributionCheckBox.Checked)
        End If
    End Sub

    Private Sub LayersHelperButton_Click(sender As Object, e As EventArgs) Handles LayersHelperButton.Click
        Try
            ' Both a live data form and the Strata table are required. Because of text comparison,
            ' a table named "strata" also passes the check.
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            ElseIf cFormData.metaDBTable.DBTable <> "Strata" Then
                MsgBox("This function applies to the strata datatable", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' An existing layer helper is closed rather than reused, so the new helper is always
            ' bound to the data form that is current now.
            For Each cWindow As DockWindow In DockMain.DockWindows
                If cWindow.HasChildren Then
                    If TypeOf cWindow.Controls(0) Is FormLayerHelper Then
                        CType(cWindow.Controls(0), FormData).Close()
                        Exit For
                    End If
                End If
            Next
            ' The new helper is kept in cFormLayerHelper so other code in the form can reach it
            ' after it is floated.
            cFormLayerHelper = New FormLayerHelper(cFormData)
            Dim w As New HostWindow(cFormLayerHelper) With {
                .DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(450, 400))
            }
            cFormMain.DockMain.FloatWindow(w) 'floats and docks in the DockMain object
            w.Select()
        Catch ex As Exception
            Dim exc = ex
        End Try
    End Sub

#End Region

#Region "MoveAnalysis"

    Private Sub MoveAnalysisSampleButton_Click(sender As Object, e As EventArgs) Handles MoveAnalysisSampleButton.Click
        Try
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' Any open sample-move window is closed first, so only one exists and it always works
            ' on the current cFormData.
            For Each cWindow As DockWindow In DockMain.DockWindows
                If cWindow.HasChildren Then
                    If TypeOf cWindow.Controls(0) Is FormMoveAnalysisSamples Then
                        CType(cWindow.Controls(0), FormData).Close()
                        Exit For
                    End If
                End If
            Next

            Dim w As New HostWindow(New FormMoveAnalysisSamples(cFormData)) With {
                .DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(450, 400))
            }
            cFormMain.DockMain.FloatWindow(w) 'floats and docks in the DockMain object
            w.Select()
        Catch ex As Exception
            Dim exc = ex
        End Try
    End Sub

    Private Sub JupiterAnalysisSearchButton_Click(sender As Object, e As EventArgs) Handles JupiterAnalysisSearchButton.Click
        Try
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            End If

            For Each cWindow As DockWindow In DockMain.DockWindows
                If cWindow.HasChildren Then
                    If TypeOf cWindow.Controls(0) Is FormJSearch Then
                        CType(cWindow.Controls(0), FormData).Close()
                        Exit For
                    End If
                End If
            Next

            ' The database is taken from cFormPage, not from cFormData. The search form opens only
            ' when that database's format is JupiterXL; any other format gets a prompt instead.
            Dim cDB As DB = cFormPage.DB
            If cDB.DBFormat.DBFormat = "JupiterXL" Then

                ' The search form receives the shared sys object, the database and the page id,
                ' and floats at a base size of 500 by 600.
                Dim w As New HostWindow(New FormJSearch(sys, cDB, cFormPage.PageId)) With {
                    .DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(500, 600))
                }
                cFormMain.DockMain.FloatWindow(w) 'floats and docks in the DockMain object
                w.Select()
            Else
                MsgBox("Select JupiterXL data form")
            End If
        Catch ex As Exception
            Dim exc = ex
        End Try
    End Sub

    Private Sub JupiterApproveButton_Click(sender As Object, e As EventArgs) Handles JupiterApproveButton.Click
        Try
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' Closes a previous approve window before opening a fresh one on the current data
            ' form, at a base size of 565 by 450.
            For Each cWindow As DockWindow In DockMain.DockWindows
                If cWindow.HasChildren Then
                    If TypeOf cWindow.Controls(0) Is FormJupiterApprove Then
                        CType(cWindow.Controls(0), FormData).Close()
                        Exit For
                    End If
                End If
            Next
            Dim w As New HostWindow(New FormJupiterApprove(cFormData)) With {
                .DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(565, 450))
            }
            cFormMain.DockMain.FloatWindow(w) 'floats and docks in the DockMain object
            w.Select()
        Catch ex As Exception
            Dim exc = ex
        End Try
    End Sub

    Private Sub MovePointsButton_Click(sender As Object, e As EventArgs) Handles MovePointsButton.Click
        Try
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            End If
            For Each cWindow As DockWindow In DockMain.DockWindows
                If cWindow.HasChildren Then
                    If TypeOf cWindow.Controls(0) Is FormJupiterApprove Then
                        CType(cWindow.Controls(0), FormData).Close()
                        Exit For
                    End If
                End If
            Next
            ' The move-points form is built on the current cFormData and floated at a base size of
            ' 450 by 400.
            Dim w As New HostWindow(New FormMovePoints(cFormData)) With {
                .DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(450, 400))
            }
            cFormMain.DockMain.FloatWindow(w) 'floats and docks in the DockMain object
            w.Select()
        Catch ex As Exception
            Dim exc = ex
        End Try
    End Sub

#End Region

    Private Sub FormMain_ContextMenuChanged(sender As Object, e As EventArgs) Handles Me.ContextMenuChanged

    End Sub

    Private Sub ChartsGridColumnsDropDownList_SelectedValueChanged(sender As Object, e As ValueChangedEventArgs) Handles ChartsGridColumnsDropDownList.SelectedValueChanged
        Try
            If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then
                Exit Sub
            End If
            ' Both grid lists send rows and columns together, so changing either one re-applies
            ' the full layout. For example, rows 2 and columns 3 give SetGridLayout(2, 3). An
            ' empty selection converts to 0, and a conversion error is swallowed.
            If ChartsGridColumnsDropDownList.Tag = "" Then
                cFormChart.SetGridLayout(CInt(ChartsGridRowsDropDownList.SelectedValue), CInt(ChartsGridColumnsDropDownList.SelectedValue))
            End If
        Catch ex As Exception
            Dim exc = ex
        End Try
    End Sub

    Private Sub ChartsGridRowsDropDownList_SelectedValueChanged(sender As Object, e As ValueChangedEventArgs) Handles ChartsGridRowsDropDownList.SelectedValueChanged
        Try
            If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then
                Exit Sub
            End If
            If ChartsGridRowsDropDownList.Tag = "" Then
                ' Mirrors the columns handler. Rows come first and columns second in the call,
                ' whichever list changed.
                cFormChart.SetGridLayout(CInt(ChartsGridRowsDropDownList.SelectedValue), CInt(ChartsGridColumnsDropDownList.SelectedValue))
            End If
        Catch ex As Exception
            Dim exc = ex
        End Try
    End Sub

    Private Sub ChartSizesDropDownList_SelectedValueChanged(sender As Object, e As ValueChangedEventArgs) Handles ChartsSizesDropDownList.SelectedValueChanged
        Try
            If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then
                Exit Sub
            End If
            ' The selected value must be a Guid identifying the paper size; any other type makes
            ' CType throw, and the exception is swallowed.
            If ChartsSizesDropDownList.Tag = "" Then cFormChart.SetPaperSize(CType(ChartsSizesDropDownList.SelectedValue, Guid))
        Catch ex As Exception
            Dim exc = ex
        End Try
    End Sub

    Private Sub DBWindow_Resize(sender As Object, e As EventArgs) Handles DBWindow.Resize
        Try
            ' The search box spans the top of the window. The tree list takes the full width and
            ' the height left below it, so the two together fill DBWindow.
            SearchBox.Width = DBWindow.Width
            DBList.Left = 0
            DBList.Width = DBWindow.Width
            DBList.Height = DBWindow.Height - SearchBox.Height
        Catch ex As Exception
            Dim exc = ex
        End Try
    End Sub

    Private Sub SearchBox_KeyDown(sender As Object, e As KeyEventArgs) Handles SearchBox.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Clearing the text raises TextChanged, which removes the filter and collapses the
            ' tree.
            SearchBox.Text = ""
        End If
    End Sub

    Private Sub SearchBox_TextChanged(sender As Object, e As EventArgs) Handles SearchBox.TextChanged
        Try
            ' DoEvents lets the tree apply the new filter and repaint before the nodes are
            ' expanded or collapsed below.
            DBList.Filter = SearchBox.Text
            Application.DoEvents()
            ' Only second-level nodes are touched. With a filter, they are expanded so matching
            ' entries show under each top-level group; with an empty filter, they are collapsed
            ' back. Top-level nodes keep their state.
            If DBList.Filter = "" Then
                For Each aNode As RadTreeNode In DBList.Nodes
                    For Each bNode As RadTreeNode In aNode.Nodes
                        bNode.Collapse()
                    Next
                Next
            Else
                For Each aNode As RadTreeNode In DBList.Nodes
                    For Each bNode As RadTreeNode In aNode.Nodes
                        bNode.Expand()
                    Next
                Next
            End If
        Catch ex As Exception
            Dim exc = ex
        End Try
    End Sub

    Private Sub ChartsDisplayLimitsCheckBox_Click(sender As Object, e As EventArgs) Handles ChartsDisplayLimitsCheckBox.Click

    End Sub

    Private Sub ChartsSizesDropDownList_Click(sender As Object, e As EventArgs) Handles ChartsSizesDropDownList.Click

    End Sub


    Private Sub JupiterAddDRWPlantButton_Click(sender As Object, e As EventArgs) Handles JupiterAddDRWPlantButton.Click
        Try
            ' An existing plant window is reactivated before cFormData is checked. So it can be
            ' brought forward even with no data form open, while a new one is created only when a
            ' live data form exists. That exit is silent.
            For Each cWindow As DockWindow In DockMain.DockWindows
                If cWindow.HasChildren Then
                    If TypeOf cWindow.Controls(0) Is FormJupiterAddPlant Then
                        DockMain.ActivateWindow(cWindow)
                        cWindow.Select()
                        Exit Sub
                    End If
                End If
            Next
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                Exit Sub
            End If
            Dim w As New HostWindow(New FormJupiterAddPlant(cFormData)) With {
                .DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(590, 650))
            }
            cFormMain.DockMain.FloatWindow(w) 'floats and docks in the DockMain object
            w.Select()
        Catch ex As Exception
            Dim exc = ex
        End Try
    End Sub

    Private Sub JupiterAddDRWFirmButton_Click(sender As Object, e As EventArgs) Handles JupiterAddDRWFirmButton.Click
        Try
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                Exit Sub
            End If
            ' Here the data form is checked first, and an existing firm window is activated
            ' without being selected.
            For Each cWindow As DockWindow In DockMain.DockWindows
                If cWindow.HasChildren Then
                    If TypeOf cWindow.Controls(0) Is FormJupiterAddFirm Then
                        DockMain.ActivateWindow(cWindow)
                        Exit Sub
                    End If
                End If
            Next
            Dim w As New HostWindow(New FormJupiterAddFirm(cFormData))
            ' Unlike the other launchers, this one floats the window at an explicit rectangle. Its
            ' x is this form's left plus the ToolTabStrip3 width plus 65, its y is this form's top
            ' plus 250, and its size is 560 by 550, all passed through FormResize.
            cFormMain.DockMain.FloatWindow(w, FormUtilities.FormResize(Me, New Rectangle(Me.Left + ToolTabStrip3.Width + 65, Me.Top + 250, 560, 550))) 'floats and docks in the DockMain object
            w.Select()
        Catch ex As Exception
            ' Errors here are shown to the user in full rather than swallowed.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
