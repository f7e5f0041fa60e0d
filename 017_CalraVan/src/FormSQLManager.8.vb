' Manages the SQL manager form's query grid, SQL text box, join and database trees, and statement
' execution, with all of them sharing one parsed query held in MetaDBQuery. Grid rows are
' MetaDBQuery items ordered by their Sequence cell, and leaving the grid regenerates the SQL text
' from those items. Typing in the SQL text box sets the SQLTextChanged flag; switching to the grid
' or join window while the flag is set re-parses the text. View commands load, create, delete and
' save views through metaDB and then rebuild the database tree. Execute parses, then either loads
' a select into the data window or runs a batch of statements and logs each result.
Option Compare Text

Imports Telerik.WinControls

Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data

Imports SystemUtilities2.sysMisc
Imports SystemUtilities2.sysConvert
Imports DBUtilities.dbExecuteSQL
Imports MetaDataUtilities2.metaMisc
Imports SharpMap.Data.Providers
Imports DBUtilities
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports System.Text

Partial Public Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm


#Region "SQLGrid"

    ''' <summary>
    ''' MoveUp and MoveDown are thin public wrappers that call MoveRow with the direction.
    ''' </summary>
    Public Sub MoveUp()

        MoveRow(True)

    End Sub

    Public Sub MoveDown()

        MoveRow(False)

    End Sub

    ''' <summary>
    ''' Swaps the Sequence value of the current row with its neighbour, then re-sorts the grid so
    ''' the row appears in its new place. Example: if the current row has Sequence 3 and moves up,
    ''' the row holding 2 gets 3 and the current row gets 2.
    ''' </summary>
    Private Sub MoveRow(moveUp As Boolean)
        Dim i As Integer
        Dim Row As GridViewRowInfo
        Try

            ' Get current row
            SQLGrid.MasterTemplate.SortDescriptors.Clear()
            Row = SQLGrid.CurrentRow
            If IsNothing(Row) Then
                Exit Sub
            End If

            ' The bounds checks below treat Sequence as a 1-based position running up to RowCount.
            i = Row.Cells("Sequence").Value

            If moveUp Then
                ' The first row has nowhere to go upward, so nothing changes.
                If i <= 1 Then
                    Exit Sub
                End If

                ' Update previous row
                i -= 1
                ' Every row whose Sequence equals the target is shifted one step toward the
                ' current row's old value; with unique sequences that is just the neighbour.
                For Each r As GridViewRowInfo In SQLGrid.Rows
                    If r.Cells("Sequence").Value = i Then
                        r.Cells("Sequence").Value = i + 1
                    End If
                Next

            Else
                ' The last row, whose Sequence equals RowCount, cannot move down.
                If i >= SQLGrid.RowCount Then
                    Exit Sub
                End If

                ' Update next row
                i += 1
                For Each r As GridViewRowInfo In SQLGrid.Rows
                    If r.Cells("Sequence").Value = i Then
                        r.Cells("Sequence").Value = i - 1
                    End If
                Next

            End If

            ' Update current row
            Row.Cells("Sequence").Value = i

            ' Re-adding the ascending Sequence sort makes the grid reorder the rows by the
            ' rewritten values.
            SQLGrid.MasterTemplate.SortDescriptors.Add("Sequence", System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Configures the editor by its type when a cell starts editing. Dropdown editors size to their
    ''' content, allow picking from the list only, and can be resized. Text editors become multiline
    ''' and keep the current cell's size.
    ''' </summary>
    Private Sub SQLGrid_CellBeginEdit(sender As Object, e As GridViewCellCancelEventArgs) Handles SQLGrid.CellBeginEdit
        Try

            If TypeOf SQLGrid.ActiveEditor Is RadDropDownListEditor Then
                Dim Editor As RadDropDownListEditor
                Editor = TryCast(SQLGrid.ActiveEditor, RadDropDownListEditor)
                If Not IsNothing(Editor) Then
                    Editor.EditorElement.StretchVertically = True
                    Editor.EditorElement.AutoSize = True
                    Editor.EditorElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.WrapAroundChildren
                    Editor.DropDownStyle = Telerik.WinControls.RadDropDownStyle.DropDownList
                    Editor.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                End If

            ElseIf TypeOf SQLGrid.ActiveEditor Is RadTextBoxEditor Then
                Dim Editor As RadTextBoxEditor
                Editor = TryCast(SQLGrid.ActiveEditor, RadTextBoxEditor)

                ' With AcceptsReturn and AcceptsTab, Enter and Tab insert text into the cell
                ' instead of ending the edit or moving focus, so long expressions can be laid out
                ' over several lines.
                Editor.Multiline = True
                Editor.AcceptsReturn = True
                Editor.AcceptsTab = True
                Editor.EditorElement.StretchVertically = False
                Editor.EditorElement.AutoSize = False
                Editor.EditorElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.WrapAroundChildren
                ' Auto-size is off, so the editor is given the current cell's size explicitly.
                Editor.EditorElement.Size = SQLGrid.CurrentCell.Size

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' When the grid's current row moves to a different row, selects the database tree node for
    ''' that row's table and column. A change that happens while IsNodeClicking is set is ignored.
    ''' </summary>
    Private Sub SQLGrid_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles SQLGrid.CurrentRowChanged

        Try

            Try

                If IsNodeClicking Then
                    Exit Sub
                End If

                If Not IsNothing(e.CurrentRow) Then
                    ' Returns when there is no previous row, such as the first time a row becomes
                    ' current, so only real moves between rows sync the tree.
                    If IsNothing(e.OldRow) Then
                        Exit Sub
                    End If
                    If IsNothing(e.OldRow) Then
                    Else
                        If e.CurrentRow.Index = e.OldRow.Index Then
                            Exit Sub
                        End If
                    End If
                    If Not IsNothing(e.CurrentRow.DataBoundItem) Then

                        Dim QueryItem As metaDBQueryItem
                        Dim ColumnNode As RadTreeNode

                        ' The grid is bound to MetaDBQuery.MetaDBQueryItems, so the bound item is
                        ' a metaDBQueryItem.
                        QueryItem = e.CurrentRow.DataBoundItem

                        ' When no node matches the item's table and expression, the tree selection
                        ' is left as it is.
                        ColumnNode = FindColumnNode(QueryItem.Table, QueryItem.Expr)

                        If Not IsNothing(ColumnNode) Then
                            ColumnNode.Selected = True
                        End If

                    End If
                End If

            Catch ex As Exception
                MsgBox(ex.ToString)

            End Try

        Finally
            ' The flag is cleared on every path, early exits included, so it suppresses only the
            ' one row change raised while it was set.
            IsNodeClicking = False

        End Try

    End Sub

    ''' <summary>
    ''' When focus leaves the grid and the query has no errors, stores the property edits,
    ''' regenerates the SQL, and refreshes the text box, grid and parameter panel. The filter
    ''' display type skips all of this.
    ''' </summary>
    Private Sub SQLGrid_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SQLGrid.Validated

        Try

            If DisplayType = SQLManagerDisplayType.Filter Then
                Exit Sub
            End If

            If MetaDBQuery.SQLErrors = "" Then
                ' Runs before SQLGenerate so that generation works from what GetSQLPropertyStore
                ' stores into MetaDBQuery.
                GetSQLPropertyStore(PropertyGrid.SelectedObject, MetaDBQuery)
                MetaDBQuery.SQLGenerate(2)
                ' Red text marks a statement that generated with errors; the errors themselves go
                ' to the message box below.
                If MetaDBQuery.SQLErrors = "" Then
                    SQLTextBox.TextBoxElement.TextBoxItem.ForeColor = Color.Black
                Else
                    SQLTextBox.TextBoxElement.TextBoxItem.ForeColor = Color.Red
                End If

                If MetaDBQuery.SQLString <> "" Then
                    If SQLTextBox.Text <> MetaDBQuery.SQLString Then
                        SQLTextBox.Text = MetaDBQuery.SQLString
                        ' Setting Text raises TextChanged, which sets the flag; clearing it here
                        ' stops regenerated SQL from being re-parsed as if the user had typed it.
                        SQLTextChanged = False
                        ' Unbinding first forces a full rebind to the items ordered by Sequence,
                        ' matching the order MoveRow maintains; AddColumnStyles then reapplies
                        ' column settings to the new columns.
                        SQLGrid.DataSource = Nothing
                        SQLGrid.DataSource = (From QueryItem In MetaDBQuery.MetaDBQueryItems _
                           Order By QueryItem.Sequence)
                        AddColumnStyles()
                    End If
                End If
                MessageTextBox.Text = MetaDBQuery.SQLErrors

                ' The parameter form is rebuilt only when the query's parameter set differs from
                ' the current one.
                If MetaDBQuery.ParametersChanged(Parameters) Then
                    FormParameters = New FormParameters(ConnectData, ParameterWindow, MetaDBQuery.Parameters, 10, 15, 160, 30, False)
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

#Region "SQLWindow"
    ''' <summary>
    ''' Double-clicking the SQL text parses it immediately, without waiting for a window switch.
    ''' </summary>
    Private Sub SQLTextBox_DoubleClick(sender As Object, e As EventArgs) Handles SQLTextBox.DoubleClick
        SQLParse()
    End Sub

    ''' <summary>
    ''' Marks the text as edited so that activating the grid or join window re-parses it.
    ''' </summary>
    Private Sub SQLTextBox_TextChanged(sender As Object, e As EventArgs) Handles SQLTextBox.TextChanged
        SQLTextChanged = True
    End Sub
#End Region


#Region "Layout"
    Private Sub DocumentContainer_ControlAdded(sender As Object, e As ControlEventArgs) Handles DocumentContainer.ControlAdded
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively from sControl and zeroes the padding on every
    ''' DocumentTabStrip it finds. The Children indexes reach fixed elements inside the tab strip's
    ''' element tree. Member access is late-bound, because sControl is typed as Object.
    ''' </summary>
    Public Sub ModifyLayout(ByVal sControl As Object)
        If TypeOf sControl Is DocumentTabStrip Then
            sControl.TabStripElement.Padding = New Padding(0)
            sControl.TabStripElement.Children(1).Padding = New Padding(0)
            sControl.TabStripElement.Children(0).Children(1).Padding = New Padding(0)
        End If

        For Each oControl In sControl.controls
            ModifyLayout(oControl)
        Next

    End Sub
#End Region

    ''' <summary>
    ''' Below 400 pixels wide, the value column takes half the grid; otherwise the name column keeps
    ''' 200 pixels. Example: width 300 gives 150, and width 600 gives 400.
    ''' </summary>
    Private Sub PropertyGrid_Resize(sender As Object, e As EventArgs) Handles PropertyGrid.Resize
        If PropertyGrid.Width < 400 Then
            PropertyGrid.PropertyGridElement.PropertyTableElement.ValueColumnWidth = PropertyGrid.Width / 2
        Else
            PropertyGrid.PropertyGridElement.PropertyTableElement.ValueColumnWidth = PropertyGrid.Width - 200
        End If
    End Sub

    ''' <summary>
    ''' Every window that becomes active has its tab padding and border removed. The grid and join
    ''' windows also re-parse any SQL edited since the last parse, so they show the current text.
    ''' The other windows need no refresh.
    ''' </summary>
    Private Sub RadDock_ActiveWindowChanged(sender As Object, e As DockWindowEventArgs) Handles RadDock.ActiveWindowChanged

        Dim dockWindow As DockWindow

        dockWindow = RadDock.ActiveWindow
        dockWindow.DockTabStrip.TabStripElement.ContentArea.Padding = New Padding(0)
        dockWindow.DockTabStrip.TabStripElement.DrawBorder = False

        If dockWindow.Name = "SQLGridWindow" Then

            If SQLTextChanged Then
                SQLParse()
            End If

        ElseIf dockWindow.Name = "JoinWindow" Then

            If SQLTextChanged Then
                SQLParse()
            End If

        ElseIf dockWindow.Name = "SQLWindow" Then

        ElseIf dockWindow.Name = "DataWindow" Then

        ElseIf dockWindow.Name = "MessageWindow" Then


        End If

    End Sub

#Region "JoinTreeView"
    ''' <summary>
    ''' Shows a join in the join property grid when its node is selected; nodes of any other kind
    ''' leave the property grid unchanged.
    ''' </summary>
    Private Sub JoinTreeView_SelectedNodeChanged(sender As Object, e As RadTreeViewEventArgs) Handles JoinTreeView.SelectedNodeChanged

        Try

            Dim Node As RadTreeNode

            Node = JoinTreeView.SelectedNode
            If IsNothing(Node) Then
                Exit Sub
            End If

            If TypeOf Node.Tag Is metaDBQueryJoin Then
                Dim QueryJoin As metaDBQueryJoin = Node.Tag
                JoinPropertyGrid.SelectedObject = QueryJoin
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try

    End Sub
#End Region

#Region "DatabaseTreeView"
    Private Sub DatabaseTreeView_SelectedNodeChanged(sender As Object, e As RadTreeViewEventArgs) Handles DatabaseTreeView.SelectedNodeChanged

    End Sub

    ''' <summary>
    ''' Loads the selected view's SQL into the text box and parses it. The flag is cleared
    ''' afterwards because setting Text marked the SQL as edited.
    ''' </summary>
    Public Sub EditView()

        Dim Node As RadTreeNode
        Dim View As metaDBView

        Try
            Node = DatabaseTreeView.SelectedNode
            If TypeOf Node.Tag Is metaDBView Then

                View = Node.Tag

                SQLTextBox.Text = View.SQL
                SQLParse()
                SQLTextChanged = False

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Creates a view under the first free name, saves it and selects it in a rebuilt tree. Names
    ''' are tried in order: "New View", then "New View (1)", "New View (2)" and so on. Example: if
    ''' the first two exist, the new view becomes "New View (2)". When every name up to "(100)" is
    ''' taken, it returns without creating anything.
    ''' </summary>
    Public Sub NewView()

        Dim Node As RadTreeNode
        Dim i As Integer
        Dim TableName As String

        Try
            ' Get view name
            i = 0
            TableName = "New View"
            Do While metaDB.ContainsView(TableName)
                i += 1
                TableName = "New View (" & i & ")"
                If i > 100 Then
                    Exit Sub
                End If
            Loop

            ' Create view
            Dim View As New metaDBView(metaDB, TableName, "")
            ' The view is saved and added to metaDB.metaDBViews before LoadDB rebuilds the tree;
            ' FindTableNode then finds its node by name.
            View.Save()
            metaDB.metaDBViews.Add(View)

            ' Update database treeview
            LoadDB()
            Node = TablesNode()
            If Not IsNothing(Node) Then
                Node.Collapse()
            End If
            Node = FindTableNode(TableName)
            Node.Selected = True

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected view from the database and from metaDB.metaDBViews, then rebuilds the
    ''' tree with Tables collapsed and the Views node expanded and selected. Nodes that are not
    ''' views are ignored.
    ''' </summary>
    Public Sub DeleteView()

        Dim Node As RadTreeNode
        Dim View As metaDBView

        Try
            Node = DatabaseTreeView.SelectedNode
            If TypeOf Node.Tag Is metaDBView Then

                ' Update database
                View = Node.Tag
                View.Delete()
                metaDB.metaDBViews.Remove(View)

                ' Update database treeview
                LoadDB()
                Node = TablesNode()
                If Not IsNothing(Node) Then
                    Node.Collapse()
                End If
                Node = ViewsNode()
                If Not IsNothing(Node) Then
                    Node.Expand()
                    Node.Selected = True
                End If

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Saves the selected view, using the node text as its name and the text box contents as its
    ''' SQL. It then re-parses the view and replaces the node's children with nodes built from the
    ''' parse, clearing first so they are not duplicated.
    ''' </summary>
    Public Sub SaveView()

        Dim Node As RadTreeNode
        Dim View As metaDBView

        Try
            Node = DatabaseTreeView.SelectedNode
            If TypeOf Node.Tag Is metaDBView Then

                View = Node.Tag
                View.DBView = Node.Text
                View.SQL = SQLTextBox.Text
                View.Save()
                View.Parse()
                Node.Nodes.Clear()
                AddViewNodes(View, Node)
                UpdateDisplay()

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Empties the SQL text and parses it, so MetaDBQuery and every window reflect an empty
    ''' statement.
    ''' </summary>
    Public Sub Clear()

        Dim SQL As String = ""

        Try

            SQLTextChanged = False
            SQLTextBox.Text = ""
            SQLParse()

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Clears the query's where conditions, then refreshes every view of the query.
    ''' </summary>
    Public Sub ClearWhere()
        MetaDBQuery.ClearWhere()
        UpdateDisplay()
    End Sub

    ''' <summary>
    ''' Runs the current statement. Select queries load into the read-only data form. Append, Alter
    ''' and Create queries run every statement in MetaDBQuery.SQLStrings and log each result. Other
    ''' query types run nothing. Afterwards, a pending CalraVan status is saved.
    ''' </summary>
    Public Sub Execute()

        Dim DTab As System.Data.DataTable
        Dim sErr As String = ""
        Dim I As Integer
        Dim C1 As String
        Dim C2 As String
        Dim SQL As String

        Dim SQLString As String

        Try
            Cursor = Cursors.WaitCursor

            SQLTextChanged = False
            DatabaseTreeWindow.Show()
            JoinWindow.Show()

            SQLGridWindow.Show()
            SQLWindow.Show()
            DataWindow.Show()
            MessageWindow.Show()

            cFormMain.Msg.Text = "Parsing SQL Statement ..."
            ' DoEvents lets the status text repaint before the parse blocks the UI thread.
            Application.DoEvents()

            ' InStr returns 0 when the connection data lacks this text; only then is the statement
            ' parsed. Otherwise the parse is skipped, and the branch below uses whatever
            ' MetaDBQuery already holds.
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) <= 0 Then
                SQLParse()
                If MetaDBQuery.SQLErrors <> "" Then
                    ' Exit Sub still runs the Finally block, so the cursor and progress bar are
                    ' restored.
                    Exit Sub
                End If
            End If

            MessageTextBox.Text = ""

            If MetaDBQuery.Type = metaDBQuery.QueryType.SelectQuery Then

                'Select-statement ---------------------------------------------------------------------------------------------------------------

                DataWindow.Select()
                RadDock.ActivateWindow(DataWindow)
                Application.DoEvents()

                ' Select queries run the text box contents, not the regenerated SQLString, and
                ' parameter values are substituted into that text before it goes to dbTable.
                SQL = SQLTextBox.Text
                FormParameters.GetValues(999)
                ParameterSubstitute(ConnectData, SQL, MetaDBQuery.Parameters, False)

                DTab = New dbTable(ConnectData, SQL, "", True, False, sErr, Nothing).DataTable
                MessageTextBox.Text = sErr
                If sErr = "" Then
                    SQLTextBox.TextBoxElement.TextBoxItem.ForeColor = Color.Black
                    DataWindow.Select()
                    Me.RadDock.ActivateWindow(DataWindow)
                Else
                    SQLTextBox.TextBoxElement.TextBoxItem.ForeColor = Color.Red
                    MessageWindow.Select()
                    Me.RadDock.ActivateWindow(MessageWindow)
                End If

                ' The data form is filled even after an error, and shows whatever DTab holds as a
                ' read-only table.
                FormData.DTab = DTab
                FormData.DB = DB
                FormData.ConnectData = ConnectData
                FormData.metaDB = Nothing
                FormData.FormReadOnly = True
                FormData.FormLoad(True)
                FormData.Dock = DockStyle.Fill
                ' The caption language follows Sys.Setup.
                If Sys.Setup = "DK" Then
                    DataWindow.Text = "Resultater"
                Else
                    DataWindow.Text = "Results"
                End If

            ElseIf MetaDBQuery.Type = metaDBQuery.QueryType.AppendQuery Or metaDBQuery.Type = metaDBQuery.QueryType.Alter Or metaDBQuery.Type = metaDBQuery.QueryType.Create Then

                'Insert- or Alter- or Create-statement-----------------------------------------------------------------------------------------

                Dim sb As New StringBuilder
                Dim c As Integer

                MessageWindow.Select()
                RadDock.ActivateWindow(MessageWindow)
                c = 0

                ' The progress bar's maximum is the number of statements, and each statement
                ' advances it by one.
                cFormMain.ProgressBegin("Executing SQL Statements", 0, MetaDBQuery.SQLStrings.Count)
                ' History is switched off for the batch only on Access databases in CalraVan
                ' format while IsChecking is set. The Finally block restores it under the same
                ' condition, so it is switched back on even if a statement throws.
                If IsChecking Then
                    If DB.DBType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                        If DB.DBFormat.DBFormat = "CalraVan" Then
                            SetHistory(False)
                        End If
                    End If
                End If

                For Each SQLString In MetaDBQuery.SQLStrings
                    c += 1
                    sb.Append(vbCrLf & "*** Statement: " & c)

                    ' The search for a line break starts at the tenth character, so breaks earlier
                    ' than that are ignored. C1 is the log heading: the first line, or the first
                    ' 160 characters. C2 is the progress label, capped at 60 characters. Example:
                    ' "DROP TABLE X" followed by a line break gives "DROP TABLE X ...".
                    I = InStr(10, SQLString, vbCrLf, CompareMethod.Text)
                    If I > 0 Then
                        C1 = Mid(SQLString, 1, I - 1) & " ..."
                        C2 = Mid(Mid(SQLString, 1, I - 1), 1, 60) & " ..."
                    Else
                        C1 = Mid(SQLString, 1, 160) & " ..."
                        C2 = Mid(SQLString, 1, 60) & " ..."
                    End If

                    cFormMain.ProgressIncrement("Executing: " & C2, 1)

                    sb.Append(vbCrLf & vbCrLf & C1 & vbCrLf)
                    Dim Rows As Integer
                    ' A row count of zero or less is logged as plain success, as for statements
                    ' that affect no rows.
                    Rows = ExecuteSQL(ConnectData, SQLString, sErr, Nothing)
                    If sErr = "" Then
                        If Rows <= 0 Then
                            sb.Append(vbCrLf & "*** Statement executed with success" & vbCrLf)
                        Else
                            sb.Append(vbCrLf & "*** Rows Affected: " & Rows & vbCrLf)
                        End If
                    Else
                        ' These messages, which come from dropping objects that do not exist, are
                        ' left out of the log. Every other error is logged, and the loop always
                        ' continues with the next statement.
                        If (sErr.Contains("is not a constraint.") And sErr.Contains("Could not drop constraint.")) Then
                            ' Skip error

                        ElseIf (sErr.Contains("Cannot drop the view") And sErr.Contains("because it does not exist or you do not have permission.")) Then
                            ' Skip error

                        ElseIf (sErr.Contains("Cannot drop the index") And sErr.Contains("because it does not exist or you do not have permission.")) Then
                            ' Skip error

                        ElseIf (sErr.Contains("CHECK constraint") And sErr.Contains("does not exist.")) Then
                            ' Skip error

                        ElseIf (sErr.Contains("Syntax error in DROP TABLE or DROP INDEX.")) Then
                            ' Skip error

                        ElseIf (sErr.Contains("GetDescription failed with E_FAIL(0x80004005)")) Then
                            ' Oracle error
                            sb.Append("### Error: " & sErr & vbCrLf & vbCrLf & "Possible cause: Expression contains reserved word" & vbCrLf)

                        Else
                            ' Errors are marked with "###" so they stand out from the "***" lines.
                            sb.Append("### Error: " & sErr & vbCrLf)

                        End If
                    End If

                    ' The log is redrawn and abort is checked only every tenth statement. Example:
                    ' an abort requested during statement 13 stops the batch after statement 20.
                    If c Mod 10 = 0 Then
                        MessageTextBox.Text = sb.ToString
                        Application.DoEvents()
                        If cFormMain.Abort Then
                            Exit For
                        End If
                    End If

                Next

                ' This final write covers the statements run after the last multiple of ten.
                MessageTextBox.Text = sb.ToString

            End If

            ' Update metaDB if changed
            If IsChecked Then
                ' After a CalraVan run, the pending status is saved with the user and version, and
                ' IsChecked is cleared so it is saved once.
                If DB.DBFormat.DBFormat = "CalraVan" Then
                    metaDB1.SaveStatus(ConnectData, True, Sys.UserName, Sys.Version)
                    IsChecked = False
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

            ' The same three conditions as before the batch, so history is switched back on only
            ' where it was switched off.
            If IsChecking Then
                If DB.DBType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                    If DB.DBFormat.DBFormat = "CalraVan" Then
                        SetHistory(True)
                    End If
                End If
            End If

            cFormMain.Msg.Text = "Finished ..."
            cFormMain.ProgressEnd()
            Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Turns the HistoryOn flag on or off in the HistorySettings table and saves it. Only the first
    ''' row is read; when the table is empty, a row is added first, so the flag is always written to
    ''' one row.
    ''' </summary>
    Private Sub SetHistory(IsHistoryOn As Boolean)

        Dim sErr As String = ""
        Dim DTab As DataTable
        Dim DRow As DataRow
        Dim dbTable As dbTable

        Try

            dbTable = New dbTable(ConnectData, "SELECT Top 1 * FROM HistorySettings", "HistorySettings", True, False, sErr, Nothing)
            DTab = dbTable.DataTable
            If dbTable.RowCount = 0 Then
                DRow = DTab.NewRow
                DTab.Rows.Add(DRow)
            Else
                DRow = DTab.Rows(0)
            End If

            If IsHistoryOn Then
                DRow("HistoryOn") = 1
            Else
                DRow("HistoryOn") = 0
            End If

            dbTable.Save(sErr)

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally

        End Try

    End Sub

End Class
