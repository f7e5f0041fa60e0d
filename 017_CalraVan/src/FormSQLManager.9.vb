' Event handlers for the SQL manager form. A search box filters the database tree through a
' predicate that is installed at load. Editing the property grid, the join grid or the sort cells
' rebuilds the SQL text from the shared MetaDBQuery model. The Update button sends the result back
' to whichever object is held in Form. The Reload and Remove actions refresh table and view
' metadata from the database and then rebuild the tree. Option Compare Text makes every string
' comparison and InStr search here case-insensitive, so "active" matches "Active".
Option Compare Text

Imports SharpMap
Imports SharpMap.Data.Providers
Imports SharpMap.Layers
Imports OSGeo.OGR
Imports System.Data.Entity
Imports SystemUtilities2
Imports DBUtilities
Imports ReportUtilities2
Imports ImportUtilities2
Imports MapUtilities2
Imports DrawUtilities2
Imports ChartUtilities2
Imports PivotUtilities
Imports MBuilderUtilities
Imports MetaDataUtilities2
Imports Telerik.WinControls.ClipboardControlRelations
Imports Telerik.WinControls.UI
Imports SQLUtilities
Imports Telerik.Charting
Imports Telerik.Windows
Imports System.Data.Common
Imports Telerik.WinControls.UI.Docking
Imports SegYUtilities.segy
Imports Newtonsoft.Json
Imports Telerik.WinControls
Imports System.Windows.Forms
Imports Telerik.Windows.Documents.Model
Imports System.Web.UI.WebControls.WebControl
Imports System.Xml.Schema
Imports IdentityModel.OidcClient
Imports System.Net.Http
Imports TelerikExport
Imports Telerik.WinControls.Data
Imports PointUtilities
Imports ProjectionUtilities
Imports KortforsyningenUtilities
Imports MailUtilities3
Imports JupiterUtilities3
Imports LogUtilities
Imports Telerik.Windows.Documents.Spreadsheet.PropertySystem
Imports Telerik.WinControls.UI.Data.GridView
Imports Telerik.Windows.Controls.Data.DataFilter
Imports Telerik.Windows.Documents.Spreadsheet.Expressions.Functions
Imports Telerik.Reporting

Partial Public Class FormSQLManager
    Inherits RadForm

    Private Sub JoinPropertyGrid_Resize(sender As Object, e As EventArgs) Handles JoinPropertyGrid.Resize
        ' Below 400 pixels the value column takes half the width. Above that the name column keeps
        ' a fixed 200: a width of 300 gives 150, and a width of 600 gives 400.
        If JoinPropertyGrid.Width < 400 Then
            JoinPropertyGrid.PropertyGridElement.PropertyTableElement.ValueColumnWidth = JoinPropertyGrid.Width / 2
        Else
            JoinPropertyGrid.PropertyGridElement.PropertyTableElement.ValueColumnWidth = JoinPropertyGrid.Width - 200
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking toggles between the checked-items filter "Active" and no filter. The handler
    ''' is then called directly so the new filter is applied at once.
    ''' </summary>
    Private Sub SearchBox_DoubleClick(sender As Object, e As EventArgs) Handles SearchBox.DoubleClick
        If SearchBox.Text = "Active" Then
            SearchBox.Text = ""
        Else
            SearchBox.Text = "Active"
        End If
        SearchBox_TextChanged(sender, e)
    End Sub

    Private Sub SearchBox_TextChanged(sender As Object, e As EventArgs) Handles SearchBox.TextChanged
        ' Assigning Filter makes the tree re-run FilterNode on its nodes. DoEvents lets the tree
        ' repaint while the user types. Any error from filtering is swallowed so that typing never
        ' raises a message.
        Try
            DatabaseTreeView.Filter = SearchBox.Text
            Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Tree predicate that decides whether a node stays visible. Table, View and Role nodes are
    ''' judged by their own text and check state. A child or grandchild of a Table node is judged by
    ''' its table, so column and relation nodes show or hide together with their table. All other
    ''' nodes, such as group headers, are always shown.
    ''' </summary>
    Private Function FilterNode(Node As RadTreeNode) As Boolean
        Dim DisplayString As String = ""
        Dim CheckedString As Boolean = False
        Dim Strings As String()

        If DatabaseTreeView.Filter = "" Then Return True

        If Node.Value = "Table" Or Node.Value = "View" Or Node.Value = "Role" Then
            DisplayString = Node.Text
            CheckedString = Node.Checked
        ElseIf Not IsNothing(Node.Parent) AndAlso Node.Parent.Value = "Table" Then
            DisplayString = Node.Parent.Text
            CheckedString = Node.Parent.Checked
        ElseIf Not IsNothing(Node.Parent) AndAlso Not IsNothing(Node.Parent.Parent) AndAlso Node.Parent.Parent.Value = "Table" Then
            DisplayString = Node.Parent.Parent.Text
            CheckedString = Node.Parent.Parent.Checked
        Else
            Return True
        End If

        ' "Active" and "-" both switch to check-state filtering, which keeps only checked objects
        ' and the nodes under checked tables.
        If DatabaseTreeView.Filter = "Active" Or DatabaseTreeView.Filter = "-" Then
            Return CheckedString
        End If

        ' Any other filter is a comma-separated list of substrings, and a node passes if any one
        ' of them occurs in the name. For example, "cust,ord" keeps a table named "Orders". Empty
        ' pieces, such as the one after a trailing comma, are ignored.
        Strings = DatabaseTreeView.Filter.ToString.Split(",")

        For Each Str As String In Strings
            If Str <> "" AndAlso InStr(DisplayString, Str) > 0 Then Return True
        Next

        Return False
    End Function

    Private Sub FormSQLManager_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The predicate is installed before anything else so that a filter set later works
        ' immediately. The search box is then placed at the top of DatabaseTreeWindow, and the
        ' tree fills the space below it.
        DatabaseTreeView.TreeViewElement.FilterPredicate = AddressOf FilterNode

        SearchBox.Top = 0
        SearchBox.Left = 0
        SearchBox.Width = DatabaseTreeWindow.Width - 2
        DatabaseTreeView.Left = 0
        DatabaseTreeView.Top = SearchBox.Height
        DatabaseTreeView.Width = DatabaseTreeWindow.Width - 2
        DatabaseTreeView.Height = DatabaseTreeWindow.Height - SearchBox.Height

        FormSQLManagerLoad()

    End Sub

    Private Sub SQLGrid_CellValueChanged(sender As Object, e As GridViewCellEventArgs) Handles SQLGrid.CellValueChanged
        ' MaxSortOrder is taken over all rows before this change is handled. The SortType branch
        ' uses it to append a newly sorted column after the existing ones.
        Dim MaxSortOrder As Integer = 0
        Dim SortOrder As Integer = 0

        For Each Row As GridViewRowInfo In SQLGrid.Rows
            If Row.Cells("SortOrder").Value > MaxSortOrder Then MaxSortOrder = Row.Cells("SortOrder").Value
        Next

        If e.Column.Name = "SortOrder" Then
            ' A "*" expression or a blank sort order cannot be sorted, so its SortType is reset to
            ' 0.
            If e.Row.Cells("Expr").Value = "*" Then
                e.Row.Cells("SortType").Value = 0
            ElseIf e.Value = "" Then
                e.Row.Cells("SortType").Value = 0
            End If
            ' Only an edit made through the combo box cell inserts the new position. Every other
            ' row with an equal or higher SortOrder moves up by one. For example, with orders 1, 2
            ' and 3, setting a row to 2 turns the old 2 into 3 and the old 3 into 4.
            If TypeOf sender Is GridComboBoxCellElement Then
                SortOrder = e.Row.Cells("SortOrder").Value
                For Each Row In SQLGrid.Rows
                    If Row.Cells("Sequence").Value <> e.Row.Cells("Sequence").Value Then
                        If Not IsNothing(Row.Cells("SortOrder").Value) Then
                            If Row.Cells("SortOrder").Value >= SortOrder Then
                                Row.Cells("SortOrder").Value += 1
                            End If
                        End If
                    End If
                Next
            End If
        ElseIf e.Column.Name = "SortType" Then
            ' Choosing sort type 0, or any type on a "*" row, clears the sort order. Choosing a
            ' real type on a row with no order appends it. With existing orders 1 and 3, the row
            ' gets 4.
            If e.Row.Cells("Expr").Value = "*" Then
                e.Row.Cells("SortOrder").Value = 0
            ElseIf e.Value = 0 Then
                e.Row.Cells("SortOrder").Value = 0
            Else
                If e.Row.Cells("SortOrder").Value <= 0 Then
                    e.Row.Cells("SortOrder").Value = MaxSortOrder + 1
                End If
            End If
        End If
    End Sub

    Private Sub bCancel_Click(sender As Object, e As EventArgs) Handles bCancel.Click
        ' The Abort flag is set on the main form before closing. The form is closed directly when
        ' it stands alone, or through its host DockWindow when it is docked.
        cFormMain.Abort = True
        If IsNothing(Me.Parent) Then
            Close()
        Else
            DirectCast(Me.Parent, DockWindow).Close()
        End If
    End Sub

    Private Sub bClearAll_Click(sender As Object, e As EventArgs) Handles bClearAll.Click
        Clear()
    End Sub

    Private Sub bClearWhere_Click(sender As Object, e As EventArgs) Handles bClearWhere.Click
        ClearWhere()
    End Sub

    Private Sub bExecute_Click(sender As Object, e As EventArgs) Handles bExecute.Click
        Execute()
    End Sub

    ''' <summary>
    ''' Sends the result to the caller held in Form, and its type picks the target. A FormData
    ''' caller gets a WHERE filter, not full SQL. That filter is rebuilt from the property grid and
    ''' has the current parameter values substituted into it. Every other caller receives the SQL
    ''' text box contents in one specific property or grid cell. Each branch closes the DockWindow
    ''' that hosts the form. Exceptions are swallowed, so if a step fails the window simply stays
    ''' open.
    ''' </summary>
    Private Sub bUpdateForm_Click(sender As Object, e As EventArgs) Handles bUpdateForm.Click
        Dim Filter As String = ""

        Try
            If TypeOf Form Is FormData Then

                ' The property grid edits must be copied into MetaDBQuery before SQLGenerate,
                ' otherwise the filter would reflect stale settings.
                GetSQLPropertyStore(PropertyGrid.SelectedObject, MetaDBQuery)
                MetaDBQuery.SQLGenerate(2)
                Filter = MetaDBQuery.Filter

                ' The parameter values are collected before substitution so that Filter receives
                ' what the user entered in the parameter window.
                FormParameters.GetValues(999)

                metaMisc.ParameterSubstitute(ConnectData, Filter, MetaDBQuery.Parameters, False)

                CType(Form, FormData).RefreshData(Filter, False)
                DirectCast(Me.Parent, DockWindow).Close()
            ElseIf TypeOf Form Is FormDefinition Then
                CType(Form, FormDefinition).SQLSelect.Text = SQLTextBox.Text
                DirectCast(Me.Parent, DockWindow).Close()
            ElseIf TypeOf Form Is DrawTable Then
                CType(Form, DrawTable).SQL = SQLTextBox.Text
                DirectCast(Me.Parent, DockWindow).Close()
            ElseIf TypeOf Form Is FormImportExport Then
                CType(Form, FormImportExport).RadGridDataMapper.CurrentRow.Cells("DataExpr3").Value = SQLTextBox.Text
                DirectCast(Me.Parent, DockWindow).Close()
            ElseIf TypeOf Form Is ImportDefinition Then
                CType(Form, ImportDefinition).SQL = SQLTextBox.Text
                DirectCast(Me.Parent, DockWindow).Close()
            ElseIf TypeOf Form Is FormReport Then
                CType(Form, FormReport).RadGridColumns.CurrentRow.Cells("RowSource").Value = SQLTextBox.Text
                DirectCast(Me.Parent, DockWindow).Close()
            ElseIf TypeOf Form Is ReportTable Then
                CType(Form, ReportTable).SQLSelect = SQLTextBox.Text
                DirectCast(Me.Parent, DockWindow).Close()
            ElseIf TypeOf Form Is PropertyGridItem Then
                ' Both the value and its formatted text are set, so the edited property grid row
                ' shows the new SQL.
                Dim Item As PropertyGridItem = TryCast(Form, PropertyGridItem)
                Item.Value = SQLTextBox.Text
                Item.FormattedValue = SQLTextBox.Text
                DirectCast(Me.Parent, DockWindow).Close()
            ElseIf TypeOf Form Is GridViewCellInfo Then
                Dim Item As GridViewCellInfo = TryCast(Form, GridViewCellInfo)
                Item.Value = SQLTextBox.Text
                DirectCast(Me.Parent, DockWindow).Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the SQL after a property grid edit. It does nothing in Filter display mode or when
    ''' the query has no items yet.
    ''' </summary>
    Private Sub PropertyGrid_Validated(sender As Object, e As EventArgs) Handles PropertyGrid.Validated
        Dim AutoExpand As Boolean

        Try

            If DisplayType = SQLManagerDisplayType.Filter Then Return

            If MetaDBQuery.MetaDBQueryItems.Count = 0 Then Return

            ' AutoExpand is saved first. If the edit toggled it, the SQL is parsed again so the
            ' item list matches the new setting before the text is regenerated.
            AutoExpand = MetaDBQuery.AutoExpand

            GetSQLPropertyStore(PropertyGrid.SelectedObject, MetaDBQuery)

            If AutoExpand <> MetaDBQuery.AutoExpand Then
                MetaDBQuery.SQLParse()
            End If

            MetaDBQuery.SQLGenerate(2)
            SQLTextBox.Text = MetaDBQuery.SQLString
            ' The text box now matches the model, so it is marked as unchanged.
            SQLTextChanged = False

            ' The data source is cleared before the items are rebound in Sequence order, and the
            ' column styles are then applied again.
            SQLGrid.DataSource = Nothing
            SQLGrid.DataSource = MetaDBQuery.MetaDBQueryItems.OrderBy(Function(MetaDBQueryItem) MetaDBQueryItem.Sequence)
            AddColumnStyles()

            MessageTextBox.Text = MetaDBQuery.SQLErrors

            ' The parameter window is rebuilt only when the query's parameter set differs from the
            ' current one. Otherwise the existing controls and their entered values are kept.
            If MetaDBQuery.ParametersChanged(Parameters) Then
                FormParameters = New FormParameters(ConnectData, ParameterWindow, MetaDBQuery.Parameters, 10, 15, 160, 30, False)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub JoinPropertyGrid_Validated(sender As Object, e As EventArgs) Handles JoinPropertyGrid.Validated
        Dim Join As metaDBQueryJoin
        Dim Node As RadTreeNode

        Try
            If DisplayType = SQLManagerDisplayType.Filter Then Return

            ' A selected node without a Tag is treated as a child of the join node, so the label
            ' is written on its parent. The tree caption then shows the edited join type, and the
            ' SQL is regenerated through SQLGrid_Validated.
            Join = CType(JoinPropertyGrid.SelectedObject, metaDBQueryJoin)
            Node = JoinTreeView.SelectedNode

            If IsNothing(Node) Then Return

            If IsNothing(Node.Tag) Then
                Node = Node.Parent
            End If

            Node.Text = Join.Type.ToString

            SQLGrid_Validated(sender, e)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Re-reads the selected table's definition from the database and saves it to the metadata. It
    ''' then rebuilds that table's child nodes and rebinds the column grid (non-internal columns by
    ''' Sequence) and the constraints grid (relations by Type). Progress text is written to the main
    ''' form only when Form is set.
    ''' </summary>
    Public Sub ReloadDBTable()
        Dim TableNode As RadTreeNode
        Dim MetaDBTable As metaDBTable

        Try
            If IsNothing(DB) Then
                MsgBox("This function requires reference to database", MsgBoxStyle.Exclamation)
                Return
            End If

            TableNode = DatabaseTreeView.SelectedNode

            If IsNothing(TableNode) Then Return
            If TypeOf (TableNode.Tag) Is metaDBTable Then
                MetaDBTable = CType(TableNode.Tag, metaDBTable)

                metaDB.ReloadTables(DB.Connect, MetaDBTable.DBTable, cFormMain)

                If Not IsNothing(Form) Then
                    cFormMain.Msg.Text = "Saving Columns"
                    System.Windows.Forms.Application.DoEvents()
                End If

                MetaDBTable.Save()

                If Not IsNothing(Form) Then
                    cFormMain.Msg.Text = "Reloading Columns"
                    System.Windows.Forms.Application.DoEvents()
                End If

                TableNode.Nodes.Clear()
                LoadDBTable(TableNode, MetaDBTable)

                TableGrid.DataSource = Nothing
                TableGrid.DataSource = MetaDBTable.MetaDBColumns.Where(Function(metaDBColumn) metaDBColumn.Internal = False).OrderBy(Function(metaDBColumn) metaDBColumn.Sequence)

                ConstraintsGrid.DataSource = Nothing
                ConstraintsGrid.DataSource = MetaDBTable.MetaDBRelations.OrderBy(Function(metaDBRelation) metaDBRelation.Type)
                TableWindow.Show()
                ConstraintsWindow.Show()

                ' The Table window is activated only if it is not already the active window.
                If RadDock.ActiveWindow.Name <> "TableWindow" Then
                    TableWindow.Select()
                    RadDock.ActivateWindow(TableWindow)
                End If

                TableGridFormat()
                ConstraintsGridFormat()

                If Not IsNothing(Form) Then
                    cFormMain.Msg.Text = "Finished ..."
                    System.Windows.Forms.Application.DoEvents()
                End If
            Else
                MsgBox("Select Database Table", MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads all tables and saves every non-shadow table in name order, showing each name as it
    ''' goes. LoadDB then rebuilds the whole tree from the refreshed metadata.
    ''' </summary>
    Public Sub ReloadDBTableAll()
        Dim TableNode As RadTreeNode

        Try
            metaDB.ReloadTables(DB.Connect, "", cFormMain)

            For Each TableItem As metaDBTable In metaDB.metaDBTables.Where(Function(metaDBTable) metaDBTable.Shadow = False).OrderBy(Function(metaDBTable) metaDBTable.DBTable)
                cFormMain.Msg.Text = "Saving table: " & TableItem.DBTable
                System.Windows.Forms.Application.DoEvents()
                TableItem.Save()
            Next

            LoadDB()

            cFormMain.Msg.Text = "Finished ..."
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected table's metadata after a Yes answer and then reloads the tree. The
    ''' "Finished" message appears even when the user answers No.
    ''' </summary>
    Public Sub RemoveDBTable()
        Dim Node As RadTreeNode
        Dim MetaDBTable As metaDBTable

        Try
            Node = DatabaseTreeView.SelectedNode

            If IsNothing(Node) Then Return

            If TypeOf (Node.Tag) Is metaDBTable Then

                If MsgBox("Delete Database Table", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    MetaDBTable = CType(Node.Tag, metaDBTable)

                    MetaDBTable.Delete()

                    LoadDB()

                End If

                If Not IsNothing(Form) Then
                    cFormMain.Msg.Text = "Finished ..."
                    System.Windows.Forms.Application.DoEvents()
                End If

            Else
                MsgBox("Select Database Table", MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads and saves only the selected view, then reopens it in the editor through EditView. If
    ''' the selected node is not a view, nothing happens.
    ''' </summary>
    Public Sub ReloadDBView()
        Dim ViewNode As RadTreeNode
        Dim MetaDBView As metaDBView

        Try
            ViewNode = DatabaseTreeView.SelectedNode

            If IsNothing(ViewNode) Then Return
            If TypeOf (ViewNode.Tag) Is metaDBView Then
                MetaDBView = CType(ViewNode.Tag, metaDBView)

                metaDB.ReloadViews(DB.Connect, MetaDBView.DBView, cFormMain)

                MetaDBView.Save()

                EditView()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads and saves every view, then rebuilds the tree. The tables branch is collapsed and the
    ''' views branch is expanded and selected, so the refreshed views are in view.
    ''' </summary>
    Public Sub ReloadDBViewAll()
        Dim ViewName As String = ""
        Dim Node As RadTreeNode

        Try
            cFormMain.Msg.Text = "Reloading views"
            System.Windows.Forms.Application.DoEvents()
            metaDB.ReloadViews(DB.Connect, "", cFormMain)

            cFormMain.Msg.Text = "Saving views"
            System.Windows.Forms.Application.DoEvents()
            For Each MetaDBView In metaDB.metaDBViews
                MetaDBView.Save()
            Next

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

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub SQLGrid_UserDeletingRow(ByVal sender As Object, e As Telerik.WinControls.UI.GridViewRowCancelEventArgs) Handles SQLGrid.UserDeletingRow
        ' The grid's own deletion is cancelled, so the row is removed only through DeleteRow and
        ' not directly from the bound data.
        e.Cancel = True
        DeleteRow()
    End Sub
End Class
