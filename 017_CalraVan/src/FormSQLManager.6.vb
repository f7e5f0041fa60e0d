' Option Compare Text makes every string comparison here case-insensitive, including the
' node-value tests and the "String" data-type check. Clicks in the database tree refresh the
' editing surface. Table nodes and their Columns, Constraints and Roles children rebind the
' column, relation and role grids and bring the matching docked window forward. View nodes are
' parsed, get a fresh column subtree, and then UpdateDisplay redraws the whole query state from
' MetaDBQuery. Both paths raise shared flags (IsNodeClicking, IsParsing) while they change
' controls and lower them in Finally blocks.
Option Compare Text

Imports DBUtilities
Imports GISUtilities2
Imports MetaDataUtilities2
Imports MapUtilities2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm

#Region "SQLManager - NodeMouseClick"

    ''' <summary>
    ''' The four table branches bind the same three grids and differ only in which docked window
    ''' they activate. The Columns, Constraints and Roles child nodes read their table from the
    ''' parent node's Tag.
    ''' </summary>
    Private Sub DatabaseTreeView_NodeMouseClick(ByVal sender As Object, ByVal e As RadTreeViewEventArgs) Handles DatabaseTreeView.NodeMouseClick

        ' The expand runs outside the Try, so the node opens even if a later rebinding step
        ' throws.
        e.Node.Expand()

        Try
            ' The flag stays True only while the grids are rebound. The Finally block resets it on
            ' every exit path.
            IsNodeClicking = True

            If TypeOf e.Node.Tag Is metaDBTable Then
                Dim DBTable As metaDBTable = e.Node.Tag
                ' The old binding is cleared before the new query is assigned. The query is
                ' deferred LINQ, so the grid enumerates it when bound, without Internal columns
                ' and ordered by Sequence.
                TableGrid.DataSource = Nothing
                TableGrid.DataSource = (From metaDBColumn As metaDBColumn In DBTable.MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)
                ConstraintsGrid.DataSource = Nothing
                ConstraintsGrid.DataSource = (From metaDBRelation As metaDBRelation In DBTable.MetaDBRelations Order By metaDBRelation.Type)
                RoleListGrid.DataSource = Nothing
                RoleListGrid.DataSource = (From metaDBTableRole As metaDBTableRole In DBTable.MetaDBTableRoles Order By metaDBTableRole.Role)
                TableWindow.Show()
                ConstraintsWindow.Show()
                RoleListWindow.Show()
                ' The window is activated only when it is not already the active one. The name
                ' comparison ignores case.
                If Not RadDock.ActiveWindow.Name = "TableWindow" Then
                    TableWindow.Select()
                    RadDock.ActivateWindow(TableWindow)
                End If
                ' Formatting runs after binding, so it applies to the columns the new data source
                ' produced.
                TableGridFormat()
                ConstraintsGridFormat()

            ElseIf e.Node.Value = "Columns" Then
                Dim DBTable As metaDBTable = e.Node.Parent.Tag
                TableGrid.DataSource = Nothing
                TableGrid.DataSource = (From metaDBColumn As metaDBColumn In DBTable.MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)
                ConstraintsGrid.DataSource = Nothing
                ConstraintsGrid.DataSource = (From metaDBRelation As metaDBRelation In DBTable.MetaDBRelations Order By metaDBRelation.Type)
                RoleListGrid.DataSource = Nothing
                RoleListGrid.DataSource = (From metaDBTableRole As metaDBTableRole In DBTable.MetaDBTableRoles Order By metaDBTableRole.Role)
                TableWindow.Show()
                ConstraintsWindow.Show()
                RoleListWindow.Show()
                If Not RadDock.ActiveWindow.Name = "TableWindow" Then
                    TableWindow.Select()
                    RadDock.ActivateWindow(TableWindow)
                End If
                TableGridFormat()
                ConstraintsGridFormat()

            ElseIf e.Node.Value = "Constraints" Then
                Dim DBTable As metaDBTable = e.Node.Parent.Tag
                TableGrid.DataSource = Nothing
                TableGrid.DataSource = (From metaDBColumn As metaDBColumn In DBTable.MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)
                ConstraintsGrid.DataSource = Nothing
                ConstraintsGrid.DataSource = (From metaDBRelation As metaDBRelation In DBTable.MetaDBRelations Order By metaDBRelation.Type)
                RoleListGrid.DataSource = Nothing
                RoleListGrid.DataSource = (From metaDBTableRole As metaDBTableRole In DBTable.MetaDBTableRoles Order By metaDBTableRole.Role)
                TableWindow.Show()
                ConstraintsWindow.Show()
                RoleListWindow.Show()
                If Not RadDock.ActiveWindow.Name = "ConstraintsWindow" Then
                    ConstraintsWindow.Select()
                    RadDock.ActivateWindow(ConstraintsWindow)
                End If
                TableGridFormat()
                ConstraintsGridFormat()

            ElseIf e.Node.Value = "Roles" Then
                Dim DBTable As metaDBTable = e.Node.Parent.Tag
                TableGrid.DataSource = Nothing
                TableGrid.DataSource = (From metaDBColumn As metaDBColumn In DBTable.MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)
                ConstraintsGrid.DataSource = Nothing
                ConstraintsGrid.DataSource = (From metaDBRelation As metaDBRelation In DBTable.MetaDBRelations Order By metaDBRelation.Type)
                RoleListGrid.DataSource = Nothing
                RoleListGrid.DataSource = (From metaDBTableRole As metaDBTableRole In DBTable.MetaDBTableRoles Order By metaDBTableRole.Role)
                TableWindow.Show()
                ConstraintsWindow.Show()
                RoleListWindow.Show()
                If Not RadDock.ActiveWindow.Name = "RoleListWindow" Then
                    RoleListWindow.Select()
                    RadDock.ActivateWindow(RoleListWindow)
                End If
                TableGridFormat()
                ConstraintsGridFormat()

            ElseIf TypeOf e.Node.Tag Is metaDBView Then
                TableGrid.DataSource = Nothing
                ConstraintsGrid.DataSource = Nothing

                Dim DBView As metaDBView = e.Node.Tag
                DBView.Parse()
                ' Existing children are removed before AddViewNodes rebuilds them, so repeated
                ' clicks do not pile up duplicate column subtrees.
                e.Node.Nodes.Clear()
                AddViewNodes(DBView, e.Node)
                UpdateDisplay()
            End If
        Catch ex As Exception

        Finally
            IsNodeClicking = False
        End Try
    End Sub

    ''' <summary>
    ''' Adds one expanded "Columns" group under the view node. The group holds a "*" entry followed
    ''' by one child per column of the view's MetaDBTable. Internal columns are not filtered out
    ''' here. Each column node carries its metaDBColumn in Tag and the column name in Value.
    ''' </summary>
    Private Sub AddViewNodes(ByVal DBView As metaDBView, ByVal VNode As RadTreeNode)

        Try
            Dim ColumnsNode As New RadTreeNode
            ColumnsNode.Text = "Columns"
            ColumnsNode.Value = "Columns"
            ColumnsNode.Tag = "Columns"
            ColumnsNode.AllowDrop = False
            ' The group node gets no checkbox, while the "*" and column nodes keep the tree's
            ' default check type.
            ColumnsNode.CheckType = CheckType.None
            VNode.Nodes.Add(ColumnsNode)

            Dim ColumnNode As New RadTreeNode
            ColumnNode.Text = "(*) All Columns"
            ColumnNode.Value = "*"
            ColumnNode.Tag = "*"
            ColumnNode.AllowDrop = False
            ColumnsNode.Nodes.Add(ColumnNode)

            For Each metaDBColumn As metaDBColumn In DBView.MetaDBTable.MetaDBColumns
                Dim CNode As New RadTreeNode
                CNode.Text = metaDBColumn.Column
                If metaDBColumn.Caption <> "" Then
                    CNode.Text = CNode.Text & "   (" & metaDBColumn.Caption & ")"
                End If
                ' The label is built up piece by piece. For example, column Name with caption Full
                ' name, type String and size 50 gives "Name   (Full name) [String (50)]". The same
                ' column as Integer without a caption gives "Name [Integer]".
                CNode.Text = CNode.Text & " ["
                CNode.Text = CNode.Text & metaDBColumn.DataType
                If metaDBColumn.DataType = "String" Then
                    CNode.Text = CNode.Text & " (" & metaDBColumn.Size & ")"
                End If
                CNode.Text = CNode.Text & "]"
                CNode.Value = metaDBColumn.Column
                CNode.Tag = metaDBColumn
                CNode.AllowDrop = False
                ColumnsNode.Nodes.Add(CNode)
            Next

            ColumnsNode.Expand()

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "SQLManager - Display"

    ''' <summary>
    ''' Redraws the editor from MetaDBQuery. It clears any result grid, unchecks the database tree
    ''' and restores SQL text. It then either shows parse errors or rebinds the query grid, group-by
    ''' state, property grid, tree checks, join tree and parameters.
    ''' </summary>
    Private Sub UpdateDisplay()

        Try
            IsParsing = True
            If Not IsNothing(FormData) Then
                FormData.RadGrid.DataSource = Nothing
            End If

            MessageTextBox.Text = ""
            UnCheckDatabaseNodes()

            If MetaDBQuery.Type = metaDBQuery.QueryType.SQL Then
                SQLTextBox.Text = MetaDBQuery.SQLString
            End If
            ' The flag is reset after the text box is rewritten from the query, so the assignment
            ' itself does not count as a user edit.
            SQLTextChanged = False

            ' An empty SQLErrors string marks a successful parse. Any other value takes the error
            ' path below.
            If MetaDBQuery.SQLErrors = "" Then
                MessageTextBox.Text = ""
                SQLTextBox.TextBoxElement.TextBoxItem.ForeColor = Color.Black

                IsNodeClicking = True
                SQLGrid.DataSource = Nothing
                ' Filter mode hides Internal query items. Every other mode shows all items,
                ' ordered by Sequence.
                If DisplayType = SQLManagerDisplayType.Filter Then
                    SQLGrid.DataSource = (From metaDBQueryItem As metaDBQueryItem In MetaDBQuery.MetaDBQueryItems Where metaDBQueryItem.Internal = False Order By metaDBQueryItem.Sequence)
                Else
                    SQLGrid.DataSource = (From metaDBQueryItem As metaDBQueryItem In MetaDBQuery.MetaDBQueryItems Order By metaDBQueryItem.Sequence)
                End If

                AddColumnStyles()
                For Each SQLGridRow As GridViewRowInfo In SQLGrid.Rows
                    ' Row heights are set after AddColumnStyles, once the rows exist from binding.
                    SQLGridRow.MinHeight = 20
                Next

                GroupByDisplay = MetaDBQuery.GroupBy
                SetGroupByDisplay()

                PropertyGrid.SelectedObject = SQLPropertyStore(MetaDBQuery)

                JoinTreeView.Nodes.Clear()

                ' Table nodes are checked for each table in the query. Tables without a node in
                ' the tree are skipped silently.
                For Each metaDBTable As metaDBTable In MetaDBQuery.MetaDBTables
                    Dim TNode As RadTreeNode = FindTableNode(metaDBTable.DBTable)
                    If Not IsNothing(TNode) Then
                        TNode.Checked = True
                    End If
                Next

                For Each metaDBQueryJoin As metaDBQueryJoin In MetaDBQuery.MetaDBQueryJoins
                    AddJoinNode(Nothing, metaDBQueryJoin)
                Next

                ' In Filter mode no column nodes are checked. Only the tables and joins above are
                ' marked.
                If DisplayType = SQLManagerDisplayType.Filter Then
                Else
                    ' Column nodes are looked up by table name and expression, so items with
                    ' computed expressions match only if a node has that value.
                    For Each metaDBQueryItem As metaDBQueryItem In MetaDBQuery.MetaDBQueryItems
                        Dim CNode As RadTreeNode = FindColumnNode(metaDBQueryItem.Table, metaDBQueryItem.Expr)
                        If Not IsNothing(CNode) Then
                            CNode.Checked = True
                        End If
                    Next

                    If Not IsNothing(SQLGrid.CurrentRow.DataBoundItem) Then
                        Dim metaDBQueryItem As metaDBQueryItem = SQLGrid.CurrentRow.DataBoundItem
                        Dim Table As String = metaDBQueryItem.Table
                        Dim Expr As String = metaDBQueryItem.Expr
                        Dim CNode As RadTreeNode = FindColumnNode(Table, Expr)
                    End If

                End If

                ' The first join node is selected if the query has any joins.
                If JoinTreeView.Nodes.Count > 0 Then
                    JoinTreeView.Nodes.Item(0).Selected = True
                End If

                ' The parameter form is rebuilt in ParameterWindow only when the query's
                ' parameters differ from the current Parameters, so unchanged parameters keep
                ' their entered values.
                If MetaDBQuery.ParametersChanged(Parameters) Then
                    FormParameters = New FormParameters(ConnectData, ParameterWindow, MetaDBQuery.Parameters, 10, 15, 160, 30, False)
                End If

            Else
                ' On a parse error only the message and the red text colour change. Grids, trees
                ' and the property grid keep their previous content.
                MessageTextBox.Text = MetaDBQuery.SQLErrors
                SQLTextBox.TextBoxElement.TextBoxItem.ForeColor = Color.Red
            End If

        Catch ex As Exception
            ' Unexpected failures are shown in full in a message box instead of escaping the
            ' caller.
            MsgBox(ex.ToString)
        Finally
            IsNodeClicking = False
            IsParsing = False
        End Try

    End Sub

#End Region

End Class
