' Sets up the SQL manager form's docked windows and grid for one of three display modes, and
' builds a database tree from the metaDB metadata. The tree has a root node with Tables, Views and
' Roles branches, and LoadDBTable adds Columns and Constraints branches under each table node.
' Each node's Value string names its kind ("Database", "Table", "Columns", "*" and so on), and its
' Tag holds the metadata object it shows. LoadDB keeps IsParsing True while it builds the tree.
' Option Compare Text makes string tests such as Sys.Setup = "DK" case-insensitive, so "dk" also
' matches.
Option Compare Text

Imports MetaDataUtilities2
Imports SystemUtilities2

Partial Public Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Shows or hides the form's dock windows and grid columns for the chosen mode. The last step
    ''' always makes SQLGridWindow the active window.
    ''' </summary>
    Public Sub SetDisplayType(ByVal DisplayType As SQLManagerDisplayType)
        Try
            ' All six tool windows get the same four allowed dock states in every mode. SQLWindow,
            ' DataWindow and MessageWindow keep whatever dock states they already had.
            DatabaseTreeWindow.AllowedDockState = Telerik.WinControls.UI.Docking.AllowedDockState.Docked Or Telerik.WinControls.UI.Docking.AllowedDockState.TabbedDocument Or Telerik.WinControls.UI.Docking.AllowedDockState.AutoHide Or Telerik.WinControls.UI.Docking.AllowedDockState.Floating
            TableWindow.AllowedDockState = Telerik.WinControls.UI.Docking.AllowedDockState.Docked Or Telerik.WinControls.UI.Docking.AllowedDockState.TabbedDocument Or Telerik.WinControls.UI.Docking.AllowedDockState.AutoHide Or Telerik.WinControls.UI.Docking.AllowedDockState.Floating
            ConstraintsWindow.AllowedDockState = Telerik.WinControls.UI.Docking.AllowedDockState.Docked Or Telerik.WinControls.UI.Docking.AllowedDockState.TabbedDocument Or Telerik.WinControls.UI.Docking.AllowedDockState.AutoHide Or Telerik.WinControls.UI.Docking.AllowedDockState.Floating
            SQLGridWindow.AllowedDockState = Telerik.WinControls.UI.Docking.AllowedDockState.Docked Or Telerik.WinControls.UI.Docking.AllowedDockState.TabbedDocument Or Telerik.WinControls.UI.Docking.AllowedDockState.AutoHide Or Telerik.WinControls.UI.Docking.AllowedDockState.Floating
            JoinWindow.AllowedDockState = Telerik.WinControls.UI.Docking.AllowedDockState.Docked Or Telerik.WinControls.UI.Docking.AllowedDockState.TabbedDocument Or Telerik.WinControls.UI.Docking.AllowedDockState.AutoHide Or Telerik.WinControls.UI.Docking.AllowedDockState.Floating
            ParameterWindow.AllowedDockState = Telerik.WinControls.UI.Docking.AllowedDockState.Docked Or Telerik.WinControls.UI.Docking.AllowedDockState.TabbedDocument Or Telerik.WinControls.UI.Docking.AllowedDockState.AutoHide Or Telerik.WinControls.UI.Docking.AllowedDockState.Floating

            ' Simple mode leaves only the SQL grid window. It hides the grid's Table, Expr,
            ' ColumnName and Output columns and blocks new rows, so the user can only work with
            ' rows that already exist.
            If DisplayType = SQLManagerDisplayType.Simple Then
                DatabaseTreeWindow.Hide()
                TableWindow.Hide()
                JoinWindow.Hide()
                ConstraintsWindow.Hide()
                ParameterWindow.Hide()
                SQLGridWindow.Show() : SQLGridWindow.Select()
                RadDock.ActivateWindow(SQLGridWindow)
                SQLWindow.Hide()
                DataWindow.Hide()
                MessageWindow.Hide()
                SplitPanel1.Collapsed = True
                SQLGrid.Columns("Table").IsVisible = False
                SQLGrid.Columns("Expr").IsVisible = False
                SQLGrid.Columns("ColumnName").IsVisible = False
                SQLGrid.Columns("Output").IsVisible = False
                SQLGrid.AllowAddNewRow = False
                bExecute.Visible = True
                ' Sys.Setup equal to "DK" picks the Danish button caption, and every other value
                ' falls back to English. The same test picks tree labels in LoadDB and
                ' LoadDBTable.
                If Sys.Setup = "DK" Then bUpdateForm.Text = "Opdater Kontrol" Else bUpdateForm.Text = "Update Control"
            ElseIf DisplayType = SQLManagerDisplayType.Filter Then
                DatabaseTreeWindow.Hide()
                TableWindow.Hide()
                JoinWindow.Hide()
                ConstraintsWindow.Hide()
                ParameterWindow.Hide()
                SQLGridWindow.Show() : SQLGridWindow.Select()
                RadDock.ActivateWindow(SQLGridWindow)
                SQLWindow.Hide()
                DataWindow.Hide()
                MessageWindow.Hide()
                SplitPanel1.Collapsed = True
                SQLGrid.Columns("Table").IsVisible = True
                SQLGrid.Columns("Expr").IsVisible = True
                SQLGrid.Columns("ColumnName").IsVisible = True
                SQLGrid.Columns("Output").IsVisible = True
                SQLGrid.AllowAddNewRow = False
                bExecute.Visible = False
                If Sys.Setup = "DK" Then bUpdateForm.Text = "Søg" Else bUpdateForm.Text = "Search"
            ElseIf DisplayType = SQLManagerDisplayType.Advanced Then
                DatabaseTreeWindow.Show()
                JoinWindow.Show()
                SQLGridWindow.Show() : SQLGridWindow.Select()
                RadDock.ActivateWindow(SQLGridWindow)
                ParameterWindow.Show()
                DataWindow.Show()
                MessageWindow.Show()
                SQLWindow.Show() : SQLWindow.Select()
                SplitPanel1.Collapsed = True
                SQLGrid.Columns("Table").IsVisible = True
                SQLGrid.Columns("Expr").IsVisible = True
                SQLGrid.Columns("ColumnName").IsVisible = True
                SQLGrid.Columns("Output").IsVisible = True
                SQLGrid.AllowAddNewRow = True
                bExecute.Visible = True
                If Sys.Setup = "DK" Then bUpdateForm.Text = "Opdater Kontrol" Else bUpdateForm.Text = "Update Control"
            End If

            ' Advanced mode selects SQLWindow last, so this call brings the grid window back to
            ' the front. If DisplayType matches none of the three modes, only the dock states and
            ' this activation take effect.
            RadDock.ActivateWindow(SQLGridWindow)

        Catch ex As Exception
            ' Any failure shows the full exception text in a message box and is not rethrown.
            ' Settings made before the failure stay in place.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the table and view list grids and the whole database tree from metaDB, then selects
    ''' the root node.
    ''' </summary>
    Public Sub LoadDB()
        Try
            cFormMain.Msg.Text = "Loading database"
            ' DoEvents lets the status text repaint before the build, which may take a while.
            System.Windows.Forms.Application.DoEvents()

            ' IsParsing stays True for the whole build. The Finally block clears it even when an
            ' exception stops the build partway through.
            IsParsing = True

            TableListGrid.DataSource = Nothing
            ' The grid is unbound first and then bound to a query sorted by table name.
            ' TableListGridFormat runs after binding so it works on the new data.
            TableListGrid.DataSource = From metaDBTable In metaDB.metaDBTables Order By metaDBTable.DBTable
            TableListGridFormat()

            ViewListGrid.DataSource = Nothing
            ViewListGrid.DataSource = From metaDBView In metaDB.metaDBViews Order By metaDBView.DBView
            ViewListGridFormat()

            ' Clearing the tree first means calling LoadDB again replaces the nodes instead of
            ' adding a second copy.
            DatabaseTreeView.Nodes.Clear()

            DatabaseTreeView.CheckBoxes = True
            DatabaseTreeView.AllowDragDrop = True
            SQLTextBox.AllowDrop = True
            SQLTextBox.TextBoxElement.AllowDrop = True
            SQLWindow.AllowDrop = True

            Dim DatabaseNode As New Telerik.WinControls.UI.RadTreeNode
            ' The display text is DB.DBShort, or "Database" when DB is Nothing. Value stays
            ' "Database" either way, so code can find the root by Value whatever its caption says.
            If IsNothing(DB) Then DatabaseNode.Text = "Database" Else DatabaseNode.Text = DB.DBShort
            DatabaseNode.Value = "Database"
            DatabaseNode.AllowDrop = False
            ' CheckType None removes the checkbox from structural nodes. Only object nodes use
            ' check marks, and there they flag status.
            DatabaseNode.CheckType = Telerik.WinControls.UI.CheckType.None
            DatabaseTreeView.Nodes.Add(DatabaseNode)

            Dim TablesNode As New Telerik.WinControls.UI.RadTreeNode
            If Sys.Setup = "DK" Then TablesNode.Text = "Tabeller" Else TablesNode.Text = "Tables"
            TablesNode.Value = "Tables"
            TablesNode.AllowDrop = False
            TablesNode.CheckType = Telerik.WinControls.UI.CheckType.None
            TablesNode.ContextMenu = ContextMenuTable
            DatabaseNode.Nodes.Add(TablesNode)
            DatabaseNode.Expand()
            TablesNode.Expand()

            ' Shadow tables are left out of the tree. The TableListGrid query above has no such
            ' filter, so it still lists them.
            For Each MetaTable In (From metaDBTable In metaDB.metaDBTables Where metaDBTable.Shadow = False Order By metaDBTable.DBTable)
                Dim TableNode As New Telerik.WinControls.UI.RadTreeNode
                TableNode.Text = MetaTable.DBTable
                ' A table named "Orders" with description "Customer orders" is shown as "Orders
                ' (Customer orders)". An empty description leaves only the name.
                If Not MetaTable.Description = "" Then TableNode.Text += "   (" & MetaTable.Description & ")"
                TableNode.Value = "Table"
                TableNode.Tag = MetaTable
                TableNode.AllowDrop = False
                TableNode.ContextMenu = ContextMenuTable
                ' A Normal status leaves the node unchecked and Good makes it green and checked.
                ' Any other status makes it red and checked, so a check mark always means the
                ' status is not Normal.
                If MetaTable.Status = metaDB.Status.Normal Then
                    TableNode.Checked = False
                ElseIf MetaTable.Status = metaDB.Status.Good Then
                    TableNode.ForeColor = Color.Green
                    TableNode.Checked = True
                Else
                    TableNode.ForeColor = Color.Red
                    TableNode.Checked = True
                End If
                TablesNode.Nodes.Add(TableNode)
                ' The table node is added to TablesNode before LoadDBTable fills it with its
                ' Columns and Constraints children.
                LoadDBTable(TableNode, MetaTable)
            Next

            Dim ViewsNode As New Telerik.WinControls.UI.RadTreeNode
            ' The Views label is not translated, unlike the other branch labels.
            ViewsNode.Text = "Views"
            ViewsNode.Value = "Views"
            ViewsNode.AllowDrop = False
            ViewsNode.CheckType = Telerik.WinControls.UI.CheckType.None
            ViewsNode.ContextMenu = ContextMenuView
            DatabaseNode.Nodes.Add(ViewsNode)

            For Each MetaView In (From metaDBView In metaDB.metaDBViews Order By metaDBView.DBView)
                Dim ViewNode As New Telerik.WinControls.UI.RadTreeNode
                ViewNode.Text = MetaView.DBView
                ViewNode.Value = "View"
                ViewNode.Tag = MetaView
                ViewNode.AllowDrop = False
                ViewNode.ContextMenu = ContextMenuView
                ' For views and roles, the green case is TempTable instead of the Good status used
                ' for tables.
                If MetaView.Status = metaDB.Status.Normal Then
                    ViewNode.Checked = False
                ElseIf MetaView.Status = metaDB.Status.TempTable Then
                    ViewNode.ForeColor = Color.Green
                    ViewNode.Checked = True
                Else
                    ViewNode.ForeColor = Color.Red
                    ViewNode.Checked = True
                End If
                ViewsNode.Nodes.Add(ViewNode)
            Next

            Dim RolesNode As New Telerik.WinControls.UI.RadTreeNode
            If Sys.Setup = "DK" Then RolesNode.Text = "Roller" Else RolesNode.Text = "Roles"
            RolesNode.Value = "Roles"
            RolesNode.AllowDrop = False
            RolesNode.CheckType = Telerik.WinControls.UI.CheckType.None
            ' The Roles branch and its role nodes use ContextMenuView, the same menu as views.
            RolesNode.ContextMenu = ContextMenuView
            DatabaseNode.Nodes.Add(RolesNode)

            For Each MetaRole In (From metaDBRole In metaDB.metaDBRoles Order By metaDBRole.Role)
                Dim RoleNode As New Telerik.WinControls.UI.RadTreeNode
                RoleNode.Text = MetaRole.Role
                RoleNode.Value = "Role"
                RoleNode.Tag = MetaRole
                RoleNode.AllowDrop = False
                RoleNode.ContextMenu = ContextMenuView
                If MetaRole.Status = metaDB.Status.Normal Then
                    RoleNode.Checked = False
                ElseIf MetaRole.Status = metaDB.Status.TempTable Then
                    RoleNode.ForeColor = Color.Green
                    RoleNode.Checked = True
                Else
                    RoleNode.ForeColor = Color.Red
                    RoleNode.Checked = True
                End If
                RolesNode.Nodes.Add(RoleNode)
            Next

            DatabaseNode.Selected = True

            cFormMain.Msg.Text = "Loading database complete"
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            IsParsing = False
        End Try
    End Sub

    ''' <summary>
    ''' Adds a Columns branch (an "all columns" entry followed by the visible columns) and a
    ''' Constraints branch under the given table node. LoadDB calls it once for each non-shadow
    ''' table.
    ''' </summary>
    Private Sub LoadDBTable(ByVal ANode As Telerik.WinControls.UI.RadTreeNode, ByVal MetaDBTable As metaDBTable)
        Try

            Dim ColumnsNode As New Telerik.WinControls.UI.RadTreeNode
            If Sys.Setup = "DK" Then ColumnsNode.Text = "Kolonner" Else ColumnsNode.Text = "Columns"
            ColumnsNode.Value = "Columns"
            ColumnsNode.Tag = "Columns"
            ColumnsNode.AllowDrop = False
            ColumnsNode.CheckType = Telerik.WinControls.UI.CheckType.None
            ANode.Nodes.Add(ColumnsNode)

            Dim AllColumnsNode As New Telerik.WinControls.UI.RadTreeNode
            If Sys.Setup = "DK" Then AllColumnsNode.Text = "(*) Alle Kolonner" Else AllColumnsNode.Text = "(*) All Columns"
            ' Value and Tag are both "*" so this entry can stand for selecting every column. Its
            ' CheckType is not set to None, unlike the other structural nodes.
            AllColumnsNode.Value = "*"
            AllColumnsNode.Tag = "*"
            AllColumnsNode.AllowDrop = False
            ColumnsNode.Nodes.Add(AllColumnsNode)

            ' Columns are listed in Sequence order, and Internal columns are skipped completely.
            For Each MetaColumn In (From metaDBColumn In MetaDBTable.MetaDBColumns Order By metaDBColumn.Sequence)
                If Not MetaColumn.Internal Then
                    Dim ColumnNode As New Telerik.WinControls.UI.RadTreeNode
                    ColumnNode.Text = MetaColumn.Column
                    If Not MetaColumn.Caption = "" Then ColumnNode.Text += "   (" & MetaColumn.Caption & ")"
                    ' A key String column "Name" with caption "Customer name" and size 50 gives
                    ' "Name   (Customer name) [PK, String (50)]". Key columns are also shown in
                    ' bold Segoe UI 8.25.
                    ColumnNode.Text += " ["
                    If MetaColumn.Key Then ColumnNode.Style.Font = New Font("Segoe UI", 8.25, FontStyle.Bold) : ColumnNode.Text += "PK, "
                    ColumnNode.Text += MetaColumn.DataType
                    ' Only String columns show a size. Other types show the type name alone, such
                    ' as "[Int32]".
                    If MetaColumn.DataType = "String" Then ColumnNode.Text += " (" & MetaColumn.Size & ")"
                    ColumnNode.Text += "]"
                    ColumnNode.Value = MetaColumn.Column
                    ColumnNode.Tag = MetaColumn
                    ColumnNode.AllowDrop = False
                    If MetaColumn.Internal Then ColumnNode.ForeColor = Color.Gray
                    ' A Changed status marks the column green and checked. Any other status that
                    ' is not Normal marks it red and checked.
                    If MetaColumn.Status = metaDB.Status.Normal Then
                        ColumnNode.Checked = False
                    ElseIf MetaColumn.Status = metaDB.Status.Changed Then
                        ColumnNode.ForeColor = Color.Green
                        ColumnNode.Checked = True
                    Else
                        ColumnNode.ForeColor = Color.Red
                        ColumnNode.Checked = True
                    End If
                    ColumnsNode.Nodes.Add(ColumnNode)
                End If
            Next
            ColumnsNode.Expand()

            Dim ConstraintsNode As New Telerik.WinControls.UI.RadTreeNode
            If Sys.Setup = "DK" Then ConstraintsNode.Text = "Relationer" Else ConstraintsNode.Text = "Constraints"
            ConstraintsNode.Value = "Constraints"
            ConstraintsNode.Tag = "Constraints"
            ConstraintsNode.AllowDrop = False
            ConstraintsNode.CheckType = Telerik.WinControls.UI.CheckType.None
            ANode.Nodes.Add(ConstraintsNode)

            ' Constraints are sorted by relation type, so relations of the same kind appear
            ' together.
            For Each MetaRelation In (From MetaDBRelation In MetaDBTable.MetaDBRelations Order By MetaDBRelation.Type)
                Dim ConstraintNode As New Telerik.WinControls.UI.RadTreeNode
                ConstraintNode.Text = MetaRelation.Relation
                ' Foreign, primary and unique keys get a bracketed suffix. Any other relation type
                ' shows only its name.
                If MetaRelation.Type = metaDBRelation.RelationType.KeyForeign Then ConstraintNode.Text += " [Foreign Key]" Else If MetaRelation.Type = metaDBRelation.RelationType.KeyPrimary Then ConstraintNode.Text += " [Primary Key]" Else If MetaRelation.Type = metaDBRelation.RelationType.KeyUnique Then ConstraintNode.Text += " [Unique Key]"
                ConstraintNode.Value = MetaRelation.Relation
                ConstraintNode.Tag = MetaRelation
                ConstraintNode.AllowDrop = False
                ConstraintNode.CheckType = Telerik.WinControls.UI.CheckType.None
                If MetaRelation.Status = metaDB.Status.Normal Then
                    ConstraintNode.Checked = False
                ElseIf MetaRelation.Status = metaDB.Status.MonoLine Then
                    ConstraintNode.ForeColor = Color.Green
                    ConstraintNode.Checked = True
                Else
                    ConstraintNode.ForeColor = Color.Red
                    ConstraintNode.Checked = True
                End If
                ConstraintsNode.Nodes.Add(ConstraintNode)
            Next

        Catch ex As Exception
            ' An exception leaves this table's branch partly built. The caller's loop then moves
            ' on to the next table.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Clears check marks on five fixed levels of the tree: root, branch, object, Columns or
    ''' Constraints group, and the items inside. This matches the deepest path LoadDB builds, and
    ''' any deeper nodes would not be visited.
    ''' </summary>
    Private Sub UnCheckDatabaseNodes()
        'Un-check All Nodes
        For Each DatabaseNode As Telerik.WinControls.UI.RadTreeNode In DatabaseTreeView.Nodes
            DatabaseNode.Checked = False
            For Each TypeNode As Telerik.WinControls.UI.RadTreeNode In DatabaseNode.Nodes
                TypeNode.Checked = False
                For Each ObjectNode As Telerik.WinControls.UI.RadTreeNode In TypeNode.Nodes
                    ObjectNode.Checked = False
                    For Each ItemNode As Telerik.WinControls.UI.RadTreeNode In ObjectNode.Nodes
                        ItemNode.Checked = False
                        For Each DetailNode As Telerik.WinControls.UI.RadTreeNode In ItemNode.Nodes
                            DetailNode.Checked = False
                        Next
                    Next
                Next
            Next
        Next

    End Sub

End Class
