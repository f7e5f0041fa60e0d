' Compares two databases side by side and prepares a synchronization between them. Choosing the
' target database (database 2) can load its project list, and it clears both property grids and
' both trees. The two property grids are formatted against each other, so each row is shaded by
' whether the other grid's row of the same name holds an equal value. The check boxes are enabled,
' disabled or set according to the value selected in RunMode. Option Compare Text makes every
' string comparison here case-insensitive, including the filter test and the grid value test.
Option Compare Text

Imports LogUtilities
Imports MetaDataUtilities2
Imports DBUtilities
Imports CalraVan.GlobalSettings
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI
Imports Utilities

Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Reacts to a new target database. Both property grids are emptied first and both trees last,
    ''' whether or not an item is selected, so no view keeps data from the previous target.
    ''' </summary>
    Private Sub DBName2_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBName2.SelectedValueChanged
        Dim SqlString As String = ""
        Try
            PropertyGrid1.SelectedObject = Nothing
            PropertyGrid2.SelectedObject = Nothing

            If Not IsNothing(DBName2.SelectedItem) Then
                Dim D As DB = DBName2.SelectedItem.DataBoundItem
                ' The project list is filled only in run mode 4 and only for databases in
                ' CalraVan format; in any other case the list and ConnectData2 keep their
                ' earlier values.
                If RunMode.SelectedValue = 4 Then
                    If Not IsNothing(D) AndAlso D.DBFormat.DBFormat = "CalraVan" Then
                        ConnectData2 = D.Connect
                        ' Projects come back sorted by ProjectNo, and the result is bound to
                        ' ProjectList below.
                        Dim Project As DataTable = New dbTable(ConnectData2, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, SqlString, Nothing).DataTable

                        If Not IsNothing(Project) Then
                            ' A blank row with ProjectId Guid.Empty is put at the top as a "no
                            ' project" choice. Because its ProjectNo and Title are empty, nz turns
                            ' them into "" and its Display becomes " - ".
                            Dim RowX As DataRow = Project.NewRow
                            RowX("ProjectId") = Guid.Empty
                            Project.Rows.InsertAt(RowX, 0)
                            ' The Display column is added after the blank row is inserted, so the
                            ' loop fills it for every row including that one. For example,
                            ' ProjectNo "P12" and Title "Survey" give "P12 - Survey".
                            Project.Columns.Add("Display")

                            For Each R As DataRow In Project.Rows
                                R("Display") = nz(R("ProjectNo"), "") + " - " + CStr(nz(R("Title"), ""))
                            Next
                            ProjectList.DataSource = Project
                            ProjectList.ValueMember = "ProjectId"
                            ProjectList.DisplayMember = "Display"
                            ' The selection is restored from the current form record only when its
                            ' table has a ProjectId column and a current row exists.
                            If cFormData.DTab.Columns.Contains("ProjectId") AndAlso Not IsNothing(cFormData.DataRow) Then
                                ProjectList.SelectedValue = cFormData.DataRow("ProjectId")
                            End If
                        End If
                    End If
                End If
                lblDB2A.Text = "Database 2 (Til): " + D.DBShort
            End If

            DBTree1.Nodes.Clear()
            DBTree2.Nodes.Clear()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Decides node visibility from DBTree1.Filter. An empty filter shows every node, "Active" (in
    ''' any letter case) shows only checked nodes, and any other value hides all nodes.
    ''' </summary>
    Private Function FilterNode(Node As RadTreeNode) As Boolean
        If DBTree1.Filter = "" Then
            Return True
        ElseIf DBTree1.Filter = "Active" Then
            Return Node.Checked
        Else
            Return False
        End If
    End Function

    Private Sub ActiveFilter_CheckedChanged(sender As Object, e As EventArgs) Handles ActiveFilter.CheckedChanged
        Try
            If ActiveFilter.Checked Then
                DBTree1.Filter = "Active"
            Else
                DBTree1.Filter = ""
            End If
            ' Lets the tree repaint with the new filter before the handler returns. Any exception
            ' raised here is ignored without a message.
            Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When the form sits inside a docking host, the host window is closed; otherwise the form
    ''' closes itself.
    ''' </summary>
    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        If IsNothing(Parent) Then
            Close()
        Else
            CType(Parent, HostWindow).Close()
        End If
    End Sub

    ''' <summary>
    ''' Labels each row as caption plus column, for example "Depth (DEPTH_M)". The row is then
    ''' shaded silver when the value equals the value in grid 2 and white when it differs. If grid 2
    ''' has no row of that name, the colour is left as it was.
    ''' </summary>
    Private Sub PropertyGrid1_ItemFormatting(sender As Object, e As Telerik.WinControls.UI.PropertyGridItemFormattingEventArgs) Handles PropertyGrid1.ItemFormatting
        Try
            Dim PropertyName = e.Item.Name
            If Not IsNothing(MetaDBTable1) Then
                Dim MetaColumn = MetaDBTable1.MetaDBColumns.Find(metaDBColumn.FindByColumn(PropertyName))
                If Not IsNothing(MetaColumn) Then
                    e.Item.Label = MetaColumn.Caption + " (" + MetaColumn.Column + ")"
                End If
            End If

            Dim Item1 As PropertyGridItem = e.Item
            Dim Item2 As PropertyGridItem = PropertyGrid2.Items(PropertyName)
            If IsNothing(Item2) Then Exit Sub

            If Item1.Value = Item2.Value Then
                e.VisualElement.BackColor = Color.Silver
            Else
                e.VisualElement.BackColor = Color.White
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the grid 1 handler but compares the values' ToString text. Values of different types
    ''' with the same text count as equal, and "abc" matches "ABC". If either value is Nothing, the
    ''' colour is left unchanged.
    ''' </summary>
    Private Sub PropertyGrid2_ItemFormatting(sender As Object, e As Telerik.WinControls.UI.PropertyGridItemFormattingEventArgs) Handles PropertyGrid2.ItemFormatting
        Try
            Dim PropertyName = e.Item.Name
            If Not IsNothing(MetaDBTable2) Then
                Dim MetaColumn = MetaDBTable2.MetaDBColumns.Find(metaDBColumn.FindByColumn(PropertyName))
                If Not IsNothing(MetaColumn) Then
                    e.Item.Label = MetaColumn.Caption + " (" + MetaColumn.Column + ")"
                End If
            End If

            Dim Item2 As PropertyGridItem = e.Item
            Dim Item1 As PropertyGridItem = PropertyGrid1.Items(PropertyName)
            If IsNothing(Item1) Then Exit Sub
            If IsNothing(Item1.Value) OrElse IsNothing(Item2.Value) Then Exit Sub
            If Item1.Value.ToString = Item2.Value.ToString Then
                e.VisualElement.BackColor = Color.Silver
            Else
                e.VisualElement.BackColor = Color.White
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the two headings over their panels. lblDB1A ends 10 pixels before panel 2, and lblDB2A
    ''' spans panels 2 and 3. For example, if panel 2 has Left 400, lblDB1A gets width 390.
    ''' </summary>
    Private Sub RadSplitContainer_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles RadSplitContainer.SplitterMoved
        lblDB1A.Width = RadSplitContainer.SplitPanels(2).Left - 10
        lblDB2A.Width = RadSplitContainer.SplitPanels(2).Width + RadSplitContainer.SplitPanels(3).Width
        lblDB2A.Left = RadSplitContainer.Left + RadSplitContainer.SplitPanels(2).Left
    End Sub

    ''' <summary>
    ''' Repeats the layout while the splitter is still being dragged, so the headings follow it live
    ''' instead of jumping when the drag ends.
    ''' </summary>
    Private Sub RadSplitContainer_SplitterMoving(sender As Object, e As SplitterCancelEventArgs) Handles RadSplitContainer.SplitterMoving
        lblDB1A.Width = RadSplitContainer.SplitPanels(2).Left - 10
        lblDB2A.Width = RadSplitContainer.SplitPanels(2).Width + RadSplitContainer.SplitPanels(3).Width
        lblDB2A.Left = RadSplitContainer.Left + RadSplitContainer.SplitPanels(2).Left
    End Sub

    Private Sub CompareUsingProjectNo_CheckedChanged(sender As Object, e As EventArgs) Handles CompareUsingProjectNo.CheckedChanged
    End Sub

    Private Sub DBTree2_ValueChanged(sender As Object, e As TreeNodeValueChangedEventArgs) Handles DBTree2.ValueChanged
    End Sub

    ''' <summary>
    ''' Sets which options are available for run modes 2 and 3; other modes leave the boxes as they
    ''' are. With points only, the sample, water level and document options are disabled and
    ''' documents are unchecked, and only mode 3 allows updating coordinates only.
    ''' </summary>
    Private Sub CheckPointsOnly_CheckedChanged(sender As Object, e As EventArgs) Handles CheckPointsOnly.CheckedChanged
        Try
            If CheckPointsOnly.Checked Then
                If RunMode.SelectedValue = 2 Then
                    CheckActivePointsOnly.Enabled = True
                    CheckUpdateCoordinatesOnly.Enabled = False
                    CheckIncludeAnalysisSamples.Enabled = False
                    CheckActiveSamplesOnly.Enabled = False
                    CheckIncludeWaterLevels.Enabled = False
                    CheckIncludeDocuments.Enabled = False
                    CheckIncludeDocuments.Checked = False
                ElseIf RunMode.SelectedValue = 3 Then
                    CheckActivePointsOnly.Enabled = True
                    CheckUpdateCoordinatesOnly.Enabled = True
                    CheckIncludeAnalysisSamples.Enabled = False
                    CheckActiveSamplesOnly.Enabled = False
                    CheckIncludeWaterLevels.Enabled = False
                    CheckIncludeDocuments.Enabled = False
                    CheckIncludeDocuments.Checked = False
                End If
            Else
                ' Without points only, mode 2 forces documents checked but locked. Mode 3 leaves
                ' documents selectable but unchecked and clears the coordinates-only choice.
                If RunMode.SelectedValue = 2 Then
                    CheckActivePointsOnly.Enabled = True
                    CheckUpdateCoordinatesOnly.Enabled = False
                    CheckIncludeAnalysisSamples.Enabled = True
                    CheckActiveSamplesOnly.Enabled = True
                    CheckIncludeWaterLevels.Enabled = True
                    CheckIncludeDocuments.Enabled = False
                    CheckIncludeDocuments.Checked = True
                ElseIf RunMode.SelectedValue = 3 Then
                    CheckActivePointsOnly.Enabled = True
                    CheckUpdateCoordinatesOnly.Enabled = True
                    CheckUpdateCoordinatesOnly.Checked = False
                    CheckIncludeAnalysisSamples.Enabled = True
                    CheckActiveSamplesOnly.Enabled = True
                    CheckIncludeWaterLevels.Enabled = True
                    CheckIncludeDocuments.Enabled = True
                    CheckIncludeDocuments.Checked = False
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Active-samples-only can be chosen only while analysis samples are included.
    ''' </summary>
    Private Sub CheckIncludeAnalysisSamples_CheckedChanged(sender As Object, e As EventArgs) Handles CheckIncludeAnalysisSamples.CheckedChanged
        Try
            If CheckIncludeAnalysisSamples.Checked Then
                CheckActiveSamplesOnly.Enabled = True
            Else
                CheckActiveSamplesOnly.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
