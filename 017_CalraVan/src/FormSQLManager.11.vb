' Generates SQL scripts for the node selected in DatabaseTreeView, writes them into SQLTextBox and
' then brings SQLWindow to the front. ScriptUpdate builds update scripts for the current DB.DBType
' and can mark views for update. Script always builds SQL Server create scripts. Both methods map
' the selected node to a table, a view, or a whole group (Database, Tables, Views), using its Tag
' type, its Value text and its position under a table or view node. Option Compare Text makes the
' Value comparisons and the view-name check case-insensitive.
Option Compare Text

Imports MetaDataUtilities2

Partial Public Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' CheckExist is passed unchanged to every SQLUpdate call. The ElseIf chain is tried in order
    ''' and the first match wins. If no branch matches, SQLTextBox keeps its previous text, but the
    ''' SQL window is still activated. Any exception is caught and shown in a message box, including
    ''' a Nothing Parent when a matching node sits too high in the tree.
    ''' </summary>
    Public Sub ScriptUpdate(Optional ByVal CheckExist As Boolean = False)
        Try
            Dim RadTreeNodeP As Telerik.WinControls.UI.RadTreeNode
            RadTreeNodeP = DatabaseTreeView.SelectedNode
            If IsNothing(RadTreeNodeP) Then Exit Sub

            SQLTextBox.TextBoxElement.TextBoxItem.ForeColor = Drawing.Color.Black


            ' Only SQL Server and Access set a query type. For any other DBType, MetaDBQuery keeps
            ' whatever Type it already had when the property grid is refreshed.
            If DB.DBType = DB.DatabaseType.SQLServer Then
                MetaDBQuery.Type = metaDBQuery.QueryType.UpdateSQLServer
            ElseIf DB.DBType = DB.DatabaseType.MSAccess Then
                MetaDBQuery.Type = metaDBQuery.QueryType.UpdateAccess
            End If

            Me.PropertyGrid.SelectedObject = SQLPropertyStore(MetaDBQuery)

            ' A table node scripts the table itself, followed by its relations on a new line.
            If TypeOf RadTreeNodeP.Tag Is metaDBTable Then
                Dim metaDBTable As metaDBTable
                metaDBTable = RadTreeNodeP.Tag

                SQLTextBox.Text = metaDBTable.SQLUpdate(DB.DBType, CheckExist) & vbCrLf & metaDBTable.SQLRelations

            ElseIf TypeOf RadTreeNodeP.Tag Is metaDBColumn AndAlso TypeOf (RadTreeNodeP.Parent.Parent.Tag) Is metaDBTable Then

                ' For a column under a table, the table comes from the column's own metaDBTable
                ' reference. The grandparent Tag only confirms that the column sits beneath a
                ' table.
                Dim metaDBTable As metaDBTable
                metaDBTable = DirectCast(RadTreeNodeP.Tag, metaDBColumn).metaDBTable

                SQLTextBox.Text = metaDBTable.SQLUpdate(DB.DBType, CheckExist) & vbCrLf & metaDBTable.SQLRelations

            ElseIf RadTreeNodeP.Value = "*" AndAlso TypeOf (RadTreeNodeP.Parent.Parent.Tag) Is metaDBTable Then

                ' A "*" node two levels below a table stands for the whole table, which is taken
                ' from the grandparent Tag.
                Dim metaDBTable As metaDBTable
                metaDBTable = RadTreeNodeP.Parent.Parent.Tag

                SQLTextBox.Text = metaDBTable.SQLUpdate(DB.DBType, CheckExist) & vbCrLf & metaDBTable.SQLRelations

            ElseIf RadTreeNodeP.Value = "Columns" AndAlso TypeOf (RadTreeNodeP.Parent.Tag) Is metaDBTable Then

                ' The parent of a Columns folder node is the table itself.
                Dim metaDBTable As metaDBTable
                metaDBTable = RadTreeNodeP.Parent.Tag

                SQLTextBox.Text = metaDBTable.SQLUpdate(DB.DBType, CheckExist) & vbCrLf & metaDBTable.SQLRelations

            ElseIf TypeOf RadTreeNodeP.Tag Is metaDBView Then

                Dim metaDBView As metaDBView
                metaDBView = RadTreeNodeP.Tag

                SQLTextBox.Text = metaDBView.SQLUpdate(DB.DBType, CheckExist)

            ElseIf TypeOf RadTreeNodeP.Tag Is metaDBColumn AndAlso TypeOf (RadTreeNodeP.Parent.Parent.Tag) Is metaDBView Then

                ' Unlike the table column case, a view column resolves its view through the
                ' grandparent Tag, not through the column object.
                Dim metaDBView As metaDBView
                metaDBView = RadTreeNodeP.Parent.Parent.Tag

                SQLTextBox.Text = metaDBView.SQLUpdate(DB.DBType, CheckExist)

            ElseIf RadTreeNodeP.Value = "*" AndAlso TypeOf (RadTreeNodeP.Parent.Parent.Tag) Is metaDBView Then

                Dim metaDBView As metaDBView
                metaDBView = RadTreeNodeP.Parent.Parent.Tag

                SQLTextBox.Text = metaDBView.SQLUpdate(DB.DBType, CheckExist)

            ElseIf RadTreeNodeP.Value = "Database" Then
                Dim SBtable As New Text.StringBuilder
                Dim SBrelations As New Text.StringBuilder
                Dim SBview As New Text.StringBuilder

                ' Counts non-shadow tables whose Status is anything other than LatestVersion. For
                ' example, three tables with one outdated give 1, which is enough to offer the
                ' view prompt below.
                Dim NonLatestVersionCount = 0

                ' Shadow tables are skipped and the rest are sorted by DBTable name. Relation text
                ' is collected in its own builder, so all relations appear after every table
                ' script.
                For Each metaDBTable In metaDB.metaDBTables.Where(Function(t) t.Shadow = False).OrderBy(Function(t) t.DBTable)
                    If metaDBTable.Status <> metaDB.Status.LatestVersion Then NonLatestVersionCount += 1
                    SBtable.Append(metaDBTable.SQLUpdate(DB.DBType, CheckExist))
                    SBrelations.Append(metaDBTable.SQLRelations)
                Next

                ' The prompt appears only for SQL Server or PostgreSQL, and only if at least one
                ' table is not at its latest version.
                If NonLatestVersionCount > 0 AndAlso (DB.DBType = DB.DatabaseType.SQLServer = True Or DB.DBType = DB.DatabaseType.PostGreSQL = True) Then
                    If MsgBox("Update all views?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        'alle views opdaterbare views opdateres
                        For Each metaDBView In metaDB.metaDBViews.OrderBy(Function(v) v.Sequence)
                            ' qryCurrentUser is never forced to Update. Status is set here, before
                            ' the view loop below, so those views' SQLUpdate calls run with Status
                            ' Update. The change remains on the metaDBView objects after this
                            ' method returns.
                            If metaDBView.DBView <> "qryCurrentUser" Then
                                metaDBView.Status = metaDB.Status.Update
                            End If
                        Next
                    End If
                End If

                ' Views are emitted in Sequence order, whether or not their status was changed
                ' above.
                For Each metaDBView In metaDB.metaDBViews.OrderBy(Function(v) v.Sequence)
                    SBview.Append(metaDBView.SQLUpdate(DB.DBType, CheckExist))
                Next

                ' Three line breaks separate the sections, in the order tables, relations, views.
                SQLTextBox.Text = SBtable.ToString & vbCrLf & vbCrLf & vbCrLf & SBrelations.ToString & vbCrLf & vbCrLf & vbCrLf & SBview.ToString

            ElseIf RadTreeNodeP.Value = "Tables" Then

                Dim SBtable As New Text.StringBuilder
                Dim SBrelations As New Text.StringBuilder

                ' Uses the same table filter and ordering as the Database branch, but with no
                ' Status count and no view prompt.
                For Each metaDBTable In metaDB.metaDBTables.Where(Function(t) t.Shadow = False).OrderBy(Function(t) t.DBTable)
                    SBtable.Append(metaDBTable.SQLUpdate(DB.DBType, CheckExist))
                    SBrelations.Append(metaDBTable.SQLRelations)
                Next

                SQLTextBox.Text = SBtable.ToString & vbCrLf & vbCrLf & vbCrLf & SBrelations.ToString

            ElseIf RadTreeNodeP.Value = "Views" Then

                Dim SBview As New Text.StringBuilder

                ' Views are scripted as their current Status stands, since this branch never
                ' changes it.
                For Each metaDBView In metaDB.metaDBViews.OrderBy(Function(v) v.Sequence)
                    SBview.Append(metaDBView.SQLUpdate(DB.DBType, CheckExist))
                Next

                SQLTextBox.Text = SBview.ToString

            End If

            SQLWindow.Select()
            RadDock.ActivateWindow(SQLWindow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Exit Sub

    End Sub

    ''' <summary>
    ''' Matches nodes exactly as ScriptUpdate does but produces create scripts. It always uses the
    ''' SQL Server dialect with False as the second argument, whatever DB.DBType is. It does not
    ''' touch MetaDBQuery, the property grid or the text colour.
    ''' </summary>
    Public Sub Script()
        Try
            Dim RadTreeNodeP As Telerik.WinControls.UI.RadTreeNode
            RadTreeNodeP = DatabaseTreeView.SelectedNode

            If IsNothing(RadTreeNodeP) Then Exit Sub

            If TypeOf RadTreeNodeP.Tag Is metaDBTable Then

                Dim metaDBTable As metaDBTable
                metaDBTable = RadTreeNodeP.Tag

                ' Relations are appended after the table's create script, just as in the update
                ' variant.
                SQLTextBox.Text = metaDBTable.SQLCreate(DB.DatabaseType.SQLServer, False) & vbCrLf & metaDBTable.SQLRelations

            ElseIf TypeOf RadTreeNodeP.Tag Is metaDBColumn AndAlso TypeOf (RadTreeNodeP.Parent.Parent.Tag) Is metaDBTable Then

                Dim metaDBTable As metaDBTable
                metaDBTable = DirectCast(RadTreeNodeP.Tag, metaDBColumn).metaDBTable

                SQLTextBox.Text = metaDBTable.SQLCreate(DB.DatabaseType.SQLServer, False) & vbCrLf & metaDBTable.SQLRelations

            ElseIf RadTreeNodeP.Value = "*" AndAlso TypeOf (RadTreeNodeP.Parent.Parent.Tag) Is metaDBTable Then

                Dim metaDBTable As metaDBTable
                metaDBTable = RadTreeNodeP.Parent.Parent.Tag

                SQLTextBox.Text = metaDBTable.SQLCreate(DB.DatabaseType.SQLServer, False) & vbCrLf & metaDBTable.SQLRelations

            ElseIf RadTreeNodeP.Value = "Columns" AndAlso TypeOf (RadTreeNodeP.Parent.Tag) Is metaDBTable Then

                Dim metaDBTable As metaDBTable
                metaDBTable = RadTreeNodeP.Parent.Tag

                SQLTextBox.Text = metaDBTable.SQLCreate(DB.DatabaseType.SQLServer, False) & vbCrLf & metaDBTable.SQLRelations

            ElseIf TypeOf RadTreeNodeP.Tag Is metaDBView Then

                Dim metaDBView As metaDBView
                metaDBView = RadTreeNodeP.Tag

                SQLTextBox.Text = metaDBView.SQLCreate(DB.DatabaseType.SQLServer, False)

            ElseIf TypeOf RadTreeNodeP.Tag Is metaDBColumn AndAlso TypeOf (RadTreeNodeP.Parent.Parent.Tag) Is metaDBView Then

                Dim metaDBView As metaDBView
                metaDBView = RadTreeNodeP.Parent.Parent.Tag

                SQLTextBox.Text = metaDBView.SQLCreate(DB.DatabaseType.SQLServer, False)

            ElseIf RadTreeNodeP.Value = "*" AndAlso TypeOf (RadTreeNodeP.Parent.Parent.Tag) Is metaDBView Then

                Dim metaDBView As metaDBView
                metaDBView = RadTreeNodeP.Parent.Parent.Tag

                SQLTextBox.Text = metaDBView.SQLCreate(DB.DatabaseType.SQLServer, False)

            ElseIf RadTreeNodeP.Value = "Database" Then

                Dim SBtable As New Text.StringBuilder
                Dim SBrelations As New Text.StringBuilder
                Dim SBview As New Text.StringBuilder
                ' Non-shadow tables are scripted in DBTable name order, and their relations are
                ' collected for output after all tables.
                For Each metaDBTable In metaDB.metaDBTables.Where(Function(t) t.Shadow = False).OrderBy(Function(t) t.DBTable)
                    SBtable.Append(metaDBTable.SQLCreate(DB.DatabaseType.SQLServer, False))
                    SBrelations.Append(metaDBTable.SQLRelations)
                Next
                ' Views are taken in collection order here, not sorted by Sequence as in
                ' ScriptUpdate.
                For Each metaDBView In metaDB.metaDBViews
                    SBview.Append(metaDBView.SQLCreate(DB.DatabaseType.SQLServer, False))
                Next

                SQLTextBox.Text = SBtable.ToString & vbCrLf & vbCrLf & vbCrLf & SBrelations.ToString & vbCrLf & vbCrLf & vbCrLf & SBview.ToString

            ElseIf RadTreeNodeP.Value = "Tables" Then

                Dim SBtable As New Text.StringBuilder
                Dim SBrelations As New Text.StringBuilder
                For Each metaDBTable In metaDB.metaDBTables.Where(Function(t) t.Shadow = False).OrderBy(Function(t) t.DBTable)
                    SBtable.Append(metaDBTable.SQLCreate(DB.DatabaseType.SQLServer, False))
                    SBrelations.Append(metaDBTable.SQLRelations)
                Next

                SQLTextBox.Text = SBtable.ToString & vbCrLf & vbCrLf & vbCrLf & SBrelations.ToString

            ElseIf RadTreeNodeP.Value = "Views" Then

                Dim SBview As New Text.StringBuilder
                ' Same unsorted view order as the Database branch above.
                For Each metaDBView In metaDB.metaDBViews
                    SBview.Append(metaDBView.SQLCreate(DB.DatabaseType.SQLServer, False))
                Next

                SQLTextBox.Text = SBview.ToString

            End If

            ' The SQL window is activated even when no branch matched and the text was left
            ' unchanged.
            SQLWindow.Select()
            RadDock.ActivateWindow(SQLWindow)

        Catch ex As Exception
            ' Errors such as a missing Parent are reported in a message box, and the method then
            ' ends.
            MsgBox(ex.ToString)
        End Try
        Exit Sub

    End Sub


End Class
