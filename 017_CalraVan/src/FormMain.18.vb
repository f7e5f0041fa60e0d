' Routes the main form's ribbon and docking events to whichever child form is current: cFormData
' for database commands, and cFormReport, cFormChart, cFormMap and cFormDraw for their own tabs.
' Most handlers first check that the target form reference is set and not disposed, because these
' references can still point at a closed form. Tool windows that should exist only once are found
' by scanning DockMain.DockWindows for a host whose first child has the wanted form type, so a
' repeated click focuses the open window instead of creating another. Report commands write
' through sys.ConnectSystem, then rebuild ReportList and reselect the affected report by its id.
' Option Compare Text makes every string "=" in this file case-insensitive, including the user
' name test and the checkbox Tag tests.
Option Compare Text

Imports LicenseUtilities
Imports System.Data.SqlClient
Imports System.IO
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports MapUtilities2
Imports System.Data
Imports DBUtilities
Imports Utilities
Imports Newtonsoft.Json
Imports MetaDataUtilities2
Imports MailUtilities3
Imports System.Net.Http
Imports LogUtilities
Imports TelerikExport
Imports ReportUtilities2
Imports ChartUtilities2
Imports GISUtilities2
Imports Telerik.WinControls.UI.Export

Partial Public Class FormMain
    Inherits RadRibbonForm


    Private Sub FormsAddDocumentButton_Click(sender As Object, e As EventArgs) Handles FormsAddDocumentButton.Click
        Try
            ' Search for open document forms
            Dim item As DockWindow
            ' Reuse an existing add-document window if one is docked or floating. Controls(0) is
            ' read only after HasChildren, so a host with no child never reaches the index and
            ' cannot throw.
            For Each item In DockMain.DockWindows
                If item.HasChildren Then
                    If TypeOf item.Controls(0) Is FormAddDocument Then
                        DockMain.ActivateWindow(item)
                        Exit Sub
                    End If
                End If
            Next


            ' Check if a database form is open
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                ' No data form is open
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                ' Without a current data form, the handler stops before creating FormAddDocument.
                Exit Sub
            End If
            ' Create document window
            Dim dw As New HostWindow(New FormAddDocument(sys))
            ' FormUtilities.FormResize derives the floating size from the 500 by 600 base size and
            ' this form. FloatWindow below shows the window at that size.
            dw.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(500, 600))
            ' Add document window to Docking Environment
            cFormMain.DockMain.FloatWindow(dw)
            ' Activate the new document window
            dw.Select()


        Catch ex As Exception
            ' Error
        End Try
    End Sub

    Private Sub FormsGISCenter_Click(sender As Object, e As EventArgs) Handles FormsGISCenterButton.Click
        Try
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' The zoom is carried out by the open data form itself. This ribbon button only checks
            ' that such a form exists.
            cFormData.GISZoomTo()
        Catch ex As Exception
            ' Error
        End Try
    End Sub

    Private Sub ReportNewButton_Click(sender As Object, e As EventArgs) Handles ReportNewButton.Click
        Dim newReportId As Guid

        ' The id is generated up front because it is used twice: to build the query below and to
        ' find the new node after the list reloads.
        newReportId = Guid.NewGuid


        Dim ErrorInfo As String = ""

        Dim ddr As dbTable

        Try



            ' A freshly generated id matches no stored report, so the query returns an empty table
            ' that still carries the Reports columns. The new row is built on that table and
            ' inserted by Save.
            ddr = New dbTable(sys.ConnectSystem, "SELECT Reports.* FROM Reports WHERE ReportId = {" + newReportId.ToString + "}", "Reports", True, False, ErrorInfo, Nothing)


            ' Only ReportId and ReportName are set. Every other column keeps whatever default the
            ' DataTable or database supplies.
            Dim dt As DataTable = ddr.DataTable
            Dim dr As DataRow
            dr = dt.NewRow
            dr.Item("ReportId") = newReportId
            dr.Item("ReportName") = "New Report"
            dt.Rows.Add(dr)


            ' The reload and reselect below run whether or not Save reports a problem through
            ' ErrorInfo.
            ddr.Save(ErrorInfo)

            ' LoadReportList rebuilds the tree, so nodes from before the reload are no longer
            ' valid. The new node must be located again by id with FindNode.
            LoadReportList()

            ' Select the newest inserted node
            ReportList.SelectedNode = FindNode(ReportList, newReportId)

        Catch ex As Exception
            ' Error
        End Try
    End Sub
    Private Sub ReportCopyButton_Click(sender As Object, e As EventArgs) Handles ReportCopyButton.Click
        Try

            ' SelectedNode.Value is converted to a Guid. If no node is selected, SelectedNode is
            ' Nothing, the resulting exception lands in the Catch, and nothing is copied.
            Dim rid As Guid = ReportList.SelectedNode.Value

            Dim r As ReportDataSet
            Dim rNewId As Guid

            r = New ReportDataSet(sys.ConnectSystem, rid, Me)
            ' Copy returns the id of the duplicate report, which is then used to select it once
            ' the list has been rebuilt.
            rNewId = r.Copy()

            LoadReportList()

            ReportList.SelectedNode = FindNode(ReportList, rNewId)

        Catch ex As Exception
            ' Error
        End Try
    End Sub
    Private Sub ReportDeleteButton_Click(sender As Object, e As EventArgs) Handles ReportDeleteButton.Click
        Try
            ' The prompt names the selected node's text. Any answer other than Yes leaves the
            ' report untouched and skips the reload.
            If MsgBox("Delete Report: " + ReportList.SelectedNode.Text, MsgBoxStyle.YesNo) = vbYes Then


                Dim rid As Guid = ReportList.SelectedNode.Value

                Dim r As ReportDataSet

                r = New ReportDataSet(sys.ConnectSystem, rid, Me)
                ' After the delete the list is reloaded, but no replacement node is selected here.
                r.Delete()

                LoadReportList()
            End If


        Catch ex As Exception
            ' Error
        End Try
    End Sub
    ''' <summary>
    ''' Although it is named Click, this handler runs on SelectedValueChanged, so the report zooms
    ''' each time the list selection changes.
    ''' </summary>
    Private Sub ReportZoomDropDownList_Click(sender As Object, e As EventArgs) Handles ReportZoomDropDownList.SelectedValueChanged
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then
            ' No form is open
            Exit Sub
        End If
        ' The drop-down's SelectedValue is passed to the report form unchanged.
        cFormReport.Zoom(ReportZoomDropDownList.SelectedValue)
    End Sub
    Private Sub ReportExportPdfButton_Click(sender As Object, e As EventArgs) Handles ReportExportPdfButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then
            ' No form is open
            Exit Sub
        End If
        ' Both export buttons leave the file handling to the report form and do nothing when no
        ' report form is open.
        cFormReport.SaveAsPdf()
    End Sub
    Private Sub ReportExportDocxButton_Click(sender As Object, e As EventArgs) Handles ReportExportDocxButton.Click
        If IsNothing(cFormReport) OrElse cFormReport.IsDisposed Then
            ' No form is open
            Exit Sub
        End If
        cFormReport.SaveAsDocx()
    End Sub
    Private Sub ManualsButton_Click(sender As Object, e As EventArgs)
        Try

            Dim path As String


            ' The path ends in a wildcard pattern rather than a single file name, and FormPDF
            ' receives that pattern as it is.
            path = sys.Path + "\Doc\*.pdf"
            Dim pdf As New FormPDF(path)

            ' The viewer is docked as a document on the right. DockMain_TransactionCommitted later
            ' unloads its document when the window closes.
            DockMain.DockControl(pdf, DockPosition.Right, DockType.Document)


        Catch ex As Exception
            ' Error
        End Try
    End Sub
    Private Sub DockMain_TransactionCommitted(sender As Object, e As RadDockTransactionEventArgs) Handles DockMain.TransactionCommitted
        Try
            ' Only close transactions are handled, and only the first removed window is examined.
            If e.Transaction.TransactionType = DockTransactionType.Close Then
                ' If the removed window is not a HostWindow, this conversion throws and the Catch
                ' ends the handler without unloading anything.
                Dim hw As HostWindow = e.Transaction.RemovedWindows(0)

                If Not IsNothing(hw) Then
                    If TypeOf hw.Content Is FormPDF Then

                        Dim f = CType(hw.Content, FormPDF)
                        ' Unloading releases the document held by the viewer inside the closing
                        ' window.
                        f.RadPdfViewer.UnloadDocument()

                    End If
                End If
            End If
        Catch ex As Exception
            ' Error
        End Try
    End Sub
    Private Sub FormsExecuteReportButton_Click(sender As Object, e As EventArgs) Handles FormsExecuteReportButton.Click
        Try
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                ' No data form
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' Running the report is left entirely to the open data form.
            cFormData.ExecuteReport()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub OnlineButton_Click(sender As Object, e As EventArgs) Handles HelpOnlineButton.Click
        Try


            ' The address is opened through the shell, so the system's default handler for the
            ' scheme opens it. Any failure to launch is ignored.
            System.Diagnostics.Process.Start("http://help.example/default.aspx")

        Catch ex As Exception

        End Try


    End Sub
    Private Sub CommunityOnlineButton_Click(sender As Object, e As EventArgs) Handles CommunityOnlineButton.Click
        Try


            System.Diagnostics.Process.Start("https://community.example")

        Catch ex As Exception

        End Try


    End Sub
    Private Sub MailHelpButton_Click(sender As Object, e As EventArgs) Handles MailHelpButton.Click

        Dim asunto As String
        Dim salto As String = "%0A"

        Try


            asunto = ""

            ' A mailto URI passed to Process.Start opens the default mail program with the
            ' recipient already filled in.
            Dim sLine As String = "mailto:support@mail.community.example" & asunto


            System.Diagnostics.Process.Start(sLine)

        Catch _Exception As Exception
            ' Unlike most handlers in this file, this one shows the full exception text when
            ' launching fails.
            MessageBox.Show(_Exception.ToString())
        End Try

    End Sub
    Private Sub ManageLicenses_Click(sender As Object, e As EventArgs) Handles ManageLicenses.Click
        Try

            ' And evaluates both comparisons, and the user name is compared case-insensitively
            ' under Option Compare Text. Only this exact pair of values offers the license
            ' manager; answering No falls through to the normal license window below.
            If CStr(sys.UserName) = "LicAdmin" And CStr(sys.InstallationId.ToString) = "00000000-0000-0000-0000-000000000000" Then
                If MsgBox("Ønsker du at åbne licensmanager?", MsgBoxStyle.YesNo) = vbYes Then

                    ' DockControl docks the manager first, and the following lines resize it and
                    ' switch it to floating.
                    Dim dw As HostWindow = DockMain.DockControl(New FormLicenseManager(sys), DockPosition.Right, DockType.Document)
                    dw.Margin = New Padding(0)
                    dw.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(520, 820))
                    dw.DockState = DockState.Floating
                    dw.Select()

                    Exit Sub
                End If
            End If

            ' Search for open license forms
            Dim item As DockWindow
            ' A license window that is already open is activated instead of being created again.
            For Each item In DockMain.DockWindows
                If item.HasChildren Then
                    If TypeOf item.Controls(0) Is FormLicense Then
                        DockMain.ActivateWindow(item)
                        Exit Sub
                    End If
                End If
            Next


            ' FormLicense is opened with the RegistrationTerminated error code on every path that
            ' reaches this line.
            Dim hw As HostWindow = DockMain.DockControl(New FormLicense(sys, Installation.InstallationErrorCode.RegistrationTerminated), DockPosition.Right, DockType.Document)
            hw.Margin = New Padding(0)
            hw.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(500, 620))
            hw.DockState = DockState.Floating
            ' AllowedDockState keeps this license window floating only, so the user cannot dock it
            ' into the layout.
            hw.AllowedDockState = AllowedDockState.Floating
            hw.Select()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub CreateAnalysisSampleButton_Click(sender As Object, e As EventArgs) Handles CreateAnalysisSampleButton.Click
        Try
            ' An analysis can only be added while a data form is open. The check runs before the
            ' window search, so the message appears even if an analysis window already exists.
            If IsNothing(cFormData) OrElse cFormData.IsDisposed Then
                ' No data form is open
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' Search for open analysis forms
            Dim item As DockWindow
            For Each item In DockMain.DockWindows
                If item.HasChildren Then
                    If TypeOf item.Controls(0) Is FormAddAnalysis Then
                        DockMain.ActivateWindow(item)
                        Exit Sub
                    End If
                End If
            Next


            Dim hw As New HostWindow(New FormAddAnalysis(sys))
            ' The floating bounds are derived from this form's position. For example, Left 100
            ' with a 200-wide ToolTabStrip3 gives x = 100 + 200 + 65 = 365 and y = Top + 250, with
            ' a 480 by 580 size, all before FormResize adjusts them.
            cFormMain.DockMain.FloatWindow(hw, FormUtilities.FormResize(Me, New Rectangle(Me.Left + Me.ToolTabStrip3.Width + 65, Me.Top + 250, 480, 580)))
            hw.Select()


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Draw3DDeleteButton_Click(sender As Object, e As EventArgs) Handles Draw3DDeleteButton.Click

    End Sub
    Private Sub Draw3DAddButton_Click(sender As Object, e As EventArgs) Handles Draw3DAddButton.Click

    End Sub

    Private Sub Draw3DCopyButton_Click(sender As Object, e As EventArgs) Handles Draw3DCopyButton.Click

    End Sub

    Private Sub DatabaseStandardViewButton_Click(sender As Object, e As EventArgs) Handles DatabaseStandardViewButton.Click
        ' Both database view buttons rebuild DBList through LoadDbList. The flag selects the
        ' design view.
        LoadDbList(False)
    End Sub
    Private Sub DatabaseDesignViewButton_Click(sender As Object, e As EventArgs) Handles DatabaseDesignViewButton.Click
        LoadDbList(True)
    End Sub

    Private Sub DBList_NodeCheckedChanged(sender As Object, e As TreeNodeCheckedEventArgs) Handles DBList.NodeCheckedChanged
        Try


            ' Node tags are either DBFormat or DB objects. The check state is written into the
            ' tagged object, and a node whose Tag is neither is left unchanged.
            If TypeOf e.Node.Tag Is DBFormat Then

                CType(e.Node.Tag, DBFormat).Active = e.Node.Checked

                ' Checked nodes are drawn in black and unchecked nodes in grey, so the colour
                ' always matches the active flag just written.
                If e.Node.Checked Then
                    e.Node.ForeColor = Color.Black
                Else
                    e.Node.ForeColor = Color.Gray
                End If

            ElseIf TypeOf e.Node.Tag Is DB Then

                CType(e.Node.Tag, DB).DBActive = e.Node.Checked

                If e.Node.Checked Then
                    e.Node.ForeColor = Color.Black
                Else
                    e.Node.ForeColor = Color.Gray
                End If
            End If
        Catch ex As Exception
            ' Error
        End Try
    End Sub

    Private Sub ChartsZoomButton_Click(sender As Object, e As EventArgs) Handles ChartsZoomButton.Click
        ' Each chart button does nothing when no chart form is open and otherwise delegates the
        ' whole action to cFormChart.
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        cFormChart.Zoom()
    End Sub

    Private Sub ChartsFitAllButton_Click(sender As Object, e As EventArgs) Handles ChartsFitAllButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        cFormChart.FitAll()
    End Sub

    Private Sub ChartsNavigateLeftButton_Click(sender As Object, e As EventArgs) Handles ChartsNavigateLeftButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        cFormChart.MoveLeft()
    End Sub

    Private Sub ChartsNavigateUpButton_Click(sender As Object, e As EventArgs) Handles ChartsNavigateUpButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        cFormChart.MoveUp()
    End Sub

    Private Sub ChartsNavigateRightButton_Click(sender As Object, e As EventArgs) Handles ChartsNavigateRightButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        cFormChart.MoveRight()
    End Sub

    Private Sub ChartsNavigateDownButton_Click(sender As Object, e As EventArgs) Handles ChartsNavigateDownButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        cFormChart.MoveDown()
    End Sub

    Private Sub ChartsZoomOut_Click(sender As Object, e As EventArgs) Handles ChartsZoomOutButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        cFormChart.ZoomOut()
    End Sub


    Private Sub MapsCategoriesButton_Click(sender As Object, e As EventArgs)
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub

        cFormMap.EditCategories()
    End Sub


    ''' <summary>
    ''' The update button saves the current map form.
    ''' </summary>
    Private Sub MapUpdateItemButton_Click(sender As Object, e As EventArgs) Handles MapsUpdateItemButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub

        cFormMap.Save()
    End Sub


    ''' <summary>
    ''' This is the handler wired to MapsCategoriesButton. It makes the same EditCategories call as
    ''' MapsCategoriesButton_Click above.
    ''' </summary>
    Private Sub MapsCategories2Button_Click(sender As Object, e As EventArgs) Handles MapsCategoriesButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub

        cFormMap.EditCategories()
    End Sub

    Private Sub MapsGroupEditorButton_Click(sender As Object, e As EventArgs) Handles MapsGroupEditorButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub

        cFormMap.EditGroup()
    End Sub

    Private Sub MapsPrintbutton_Click(sender As Object, e As EventArgs) Handles MapsPrintbutton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub

        cFormMap.Print()
    End Sub

    Private Sub MapsPrintPreviewButton_Click(sender As Object, e As EventArgs) Handles MapsPrintPreviewButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub

        cFormMap.PrintPreview()
    End Sub

    Private Sub MapsPrintSettingsButton_Click(sender As Object, e As EventArgs) Handles MapsPrintSettingsButton.Click
        If IsNothing(cFormMap) OrElse cFormMap.IsDisposed Then Exit Sub

        ' Print, preview and print settings are three separate map form calls. Only
        ' PrintWithDialog is reached from the settings button.
        cFormMap.PrintWithDialog()
    End Sub
    Private Sub AdvancedViewCheckBox_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles AdvancedViewCheckBox.ToggleStateChanged
        ' Loading suppresses this handler, so toggles made while the form is being set up do not
        ' reapply the menu display.
        If Loading Then Exit Sub

        ' The checkbox state decides whether SetMenuDisplay shows the advanced menu layout.
        SetMenuDisplay(AdvancedViewCheckBox.Checked)
    End Sub
    Private Sub ChartCategoriesButton_Click(sender As Object, e As EventArgs) Handles ChartsCategoriesButton.Click
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        cFormChart.EditCategories()
    End Sub
    Private Sub DrawingPageViewDropDownButton_Click(sender As Object, e As EventArgs) Handles DrawingPageViewDropDownButton.Click
    End Sub
    Private Sub DrawingSinglePageViewMenuItem_Click(sender As Object, e As EventArgs) Handles DrawingSinglePageViewMenuItem.Click
        ' The drawing page-view items call the drawing form only while one is open.
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub

        cFormDraw.SetSinglePageView()
    End Sub

    Private Sub DrawingMultiPageViewMenuItem_Click(sender As Object, e As EventArgs) Handles DrawingMultiPageViewMenuItem.Click
        If IsNothing(cFormDraw) OrElse cFormDraw.IsDisposed Then Exit Sub

        cFormDraw.SetMultiPageView()
    End Sub

    Private Sub ChartsHorzAxisAlignCheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsHorzAxisAlignCheckBox.CheckStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        ' The datagrid in the form contains info from the ribbonbar so we need to update every time
        If ChartsHorzAxisAlignCheckBox.Tag = "" Then cFormChart.SetAlignXAxes(ChartsHorzAxisAlignCheckBox.Checked)
    End Sub
    Private Sub ChartsVertAxisAlignCheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsVertAxisAlignCheckBox.CheckStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        ' The datagrid in the form contains info from the ribbonbar so we need to update every time
        If ChartsVertAxisAlignCheckBox.Tag = "" Then cFormChart.SetAlignYAxes(ChartsVertAxisAlignCheckBox.Checked)
    End Sub
    Private Sub ChartsDisplayDataCheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsDisplayDataCheckBox.CheckStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        ' As in the axis handlers above, the chart form is updated only when the checkbox Tag is
        ' blank. If the Tag holds any other text, the check state changes without reaching the
        ' chart.
        If ChartsDisplayDataCheckBox.Tag = "" Then cFormChart.SetData(ChartsDisplayDataCheckBox.Checked)
    End Sub
    Private Sub ChartsDisplayLegendsCheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsDisplayLegendsCheckBox.CheckStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        If ChartsDisplayLegendsCheckBox.Tag = "" Then cFormChart.SetLegends(ChartsDisplayLegendsCheckBox.Checked)
    End Sub
    Private Sub ChartsDisplayLabelsCheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsDisplayLabelsCheckBox.CheckStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        If ChartsDisplayLabelsCheckBox.Tag = "" Then cFormChart.SetLabels(ChartsDisplayLabelsCheckBox.Checked)
    End Sub
    Private Sub ChartsDisplayLimitsCheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsDisplayLimitsCheckBox.CheckStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        If ChartsDisplayLimitsCheckBox.Tag = "" Then cFormChart.SetLimits(ChartsDisplayLimitsCheckBox.Checked)
    End Sub
    Private Sub ChartsMovingAverageCheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsMovingAverageCheckBox.CheckStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        ' The moving-average option follows the same rule: a change is forwarded only while the
        ' Tag is blank.
        If ChartsMovingAverageCheckBox.Tag = "" Then cFormChart.SetMovingAverage(ChartsMovingAverageCheckBox.Checked)
    End Sub

    Private Sub ChartsMaxIncrementCheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsMaxIncrementCheckBox.CheckStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        ' The max-increment display follows the same Tag rule before calling the chart form.
        If ChartsMaxIncrementCheckBox.Tag = "" Then cFormChart.SetMaxIncrement(ChartsMaxIncrementCheckBox.Checked)
    End Sub

    Private Sub ChartsRegressionLineCheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsRegressionLineCheckBox.CheckStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        ' The regression line is shown or hidden through the same guarded call.
        If ChartsRegressionLineCheckBox.Tag = "" Then cFormChart.SetRegressionLine(ChartsRegressionLineCheckBox.Checked)
    End Sub
    Private Sub ChartsDisplayTitleCheckBox_CheckStateChanged(sender As Object, e As EventArgs) Handles ChartsDisplayChartTitleCheckBox.CheckStateChanged
        If IsNothing(cFormChart) OrElse cFormChart.IsDisposed Then Exit Sub

        ' The chart title checkbox is bound as ChartsDisplayChartTitleCheckBox, and its Tag is
        ' tested in the same way before SetTitle is called.
        If ChartsDisplayChartTitleCheckBox.Tag = "" Then cFormChart.SetTitle(ChartsDisplayChartTitleCheckBox.Checked)
    End Sub
End Class
