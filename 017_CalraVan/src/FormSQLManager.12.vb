' Builds SQL scripts that drop schema objects or create triggers, choosing the scope from the node
' selected in the database tree, and shows the script in the SQL editor window. Each method sets
' the metadata query type from the current database kind, then picks a branch by the node's Tag
' type or its Value text. It joins the text returned by the table and view metadata objects, then
' brings the SQL window forward. Option Compare Text makes the string comparisons on node values
' and generated text case-insensitive.
Option Compare Text
Imports Telerik.WinControls
Imports System.Text
Imports Telerik.WinControls.UI

Partial Public Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' CheckExist is passed unchanged to every SQLDrop and SQLDropRelation call. A node that
    ''' matches no branch leaves the text box as it was, but still recolours it, refreshes the
    ''' property grid and activates the window.
    ''' </summary>
    Public Sub ScriptDrop(Optional CheckExist As Boolean = False)
        Try
            Dim CurrentNode As RadTreeNode = DatabaseTreeView.SelectedNode
            ' With no selection the method returns before the query type or the grid is touched.
            If IsNothing(CurrentNode) Then
                Exit Sub
            End If

            SQLTextBox.TextBoxElement.TextBoxItem.ForeColor = Color.Black

            ' If the database is neither Oracle nor SQL Server, MetaDBQuery.Type keeps whatever
            ' value it already had.
            If DB.DBType = DB.DatabaseType.ORACLE Then
                MetaDBQuery.Type = MetaDataUtilities2.metaDBQuery.QueryType.ORACLEQUERY
            ElseIf DB.DBType = DB.DatabaseType.SQLSERVER Then
                MetaDBQuery.Type = MetaDataUtilities2.metaDBQuery.QueryType.SQLSERVERQUERY
            End If

            ' This runs after the type is set, so the property grid shows the query with the
            ' current database kind.
            PropertyGrid.SelectedObject = SQLPropertyStore(MetaDBQuery)

            If TypeOf (CurrentNode.Tag) Is MetaDataUtilities2.metaDBTable Then
                Dim Table As MetaDataUtilities2.metaDBTable = CurrentNode.Tag
                ' The relation drops come before the table's own drop in the resulting text.
                SQLTextBox.Text = Table.SQLDropRelation(DB.DBType, CheckExist) + Table.SQLDrop(DB.DBType, CheckExist)

            ElseIf TypeOf (CurrentNode.Tag) Is MetaDataUtilities2.metaDBView Then
                Dim View As MetaDataUtilities2.metaDBView = CurrentNode.Tag
                SQLTextBox.Text = View.SQLDrop(DB.DBType, CheckExist)

            ElseIf CurrentNode.Value = "Database" Then
                Dim InactivateRelationships As New StringBuilder
                Dim Drops As New StringBuilder
                Dim ViewDrops As New StringBuilder
                ' Relation drops and table drops are built in separate passes. Every relation drop
                ' for every non-shadow table is written before any table drop. Views are not
                ' filtered by Shadow.
                For Each Table In From metaDBTable In metaDB.metaDBTables Where metaDBTable.Shadow = False Order By metaDBTable.DBTable
                    InactivateRelationships.Append(Table.SQLDropRelation(DB.DBType, CheckExist))
                Next
                For Each Table In From metaDBTable In metaDB.metaDBTables Where metaDBTable.Shadow = False Order By metaDBTable.DBTable
                    Drops.Append(Table.SQLDrop(DB.DBType, CheckExist))
                Next
                For Each View In From metaDBView In metaDB.metaDBViews Order By metaDBView.DBView
                    ViewDrops.Append(View.SQLDrop(DB.DBType, CheckExist))
                Next

                ' The layout is relation drops, two line breaks, table drops, three line breaks,
                ' then view drops. Views therefore appear after all tables.
                SQLTextBox.Text = InactivateRelationships.ToString + vbCrLf + vbCrLf + Drops.ToString + vbCrLf + vbCrLf + vbCrLf + ViewDrops.ToString
            ElseIf CurrentNode.Value = "Tables" Then
                Dim InactivateRelationships As New StringBuilder
                Dim Drops As New StringBuilder
                For Each Table In From metaDBTable In metaDB.metaDBTables Where metaDBTable.Shadow = False Order By metaDBTable.DBTable
                    InactivateRelationships.Append(Table.SQLDropRelation(DB.DBType, CheckExist))
                Next
                For Each Table In From metaDBTable In metaDB.metaDBTables Where metaDBTable.Shadow = False Order By metaDBTable.DBTable
                    Drops.Append(Table.SQLDrop(DB.DBType, CheckExist))
                Next
                ' Same as the Database branch, but with no view section.
                SQLTextBox.Text = InactivateRelationships.ToString + vbCrLf + vbCrLf + Drops.ToString
            ElseIf CurrentNode.Value = "Views" Then
                Dim ViewDrops As New StringBuilder

                For Each View In From metaDBView In metaDB.metaDBViews Order By metaDBView.DBView
                    ViewDrops.Append(View.SQLDrop(DB.DBType, CheckExist))
                Next

                ' With no views in the metadata this sets the text box to an empty string.
                SQLTextBox.Text = ViewDrops.ToString
            End If
            ' This runs whichever branch was taken, including when none matched.
            SQLWindow.Select()
            RadDock.ActivateWindow(SQLWindow)
        Catch ex As Exception
            ' The text box is assigned only at the end of a branch, so an exception leaves the
            ' previous script in place and shows the full exception text.
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' bColumnTriggers chooses between column-level triggers and the standard set of table
    ''' triggers. Unlike ScriptDrop, the query type is set before the selection check.
    ''' </summary>
    Public Sub ScriptCreateTrigger(Optional bCheckExist As Boolean = True, Optional bColumnTriggers As Boolean = False)
        ' Holds one table's column-trigger script so that empty results can be skipped in the
        ' Database and Tables branches.
        Dim cmd As String = ""
        Try
            If DB.DBType = DB.DatabaseType.ORACLE Then
                MetaDBQuery.Type = MetaDataUtilities2.metaDBQuery.QueryType.ORACLEQUERY
            ElseIf DB.DBType = DB.DatabaseType.SQLSERVER Then
                MetaDBQuery.Type = MetaDataUtilities2.metaDBQuery.QueryType.SQLSERVERQUERY
            End If

            Dim CurrentNode As RadTreeNode = DatabaseTreeView.SelectedNode
            If IsNothing(CurrentNode) Then
                Exit Sub
            End If

            SQLTextBox.TextBoxElement.TextBoxItem.ForeColor = Color.Black
            If TypeOf (CurrentNode.Tag) Is MetaDataUtilities2.metaDBTable Then
                Dim Table As MetaDataUtilities2.metaDBTable = CurrentNode.Tag
                ' These two Ifs are mutually exclusive, so exactly one assignment runs.
                ' Single-table branches always pass True to SQLColumnTriggers, not bCheckExist.
                If bColumnTriggers Then
                    SQLTextBox.Text = Table.SQLColumnTriggers(True)
                End If
                If Not bColumnTriggers Then
                    ' For one table the order is insert, update, delete, insert-update, then
                    ' geometry, each followed by three line breaks.
                    SQLTextBox.Text = Table.SQLInsertTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                   Table.SQLUpdateTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                   Table.SQLDeleteTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                   Table.SQLInsertUpdateTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                   Table.SQLTriggerGeometry(bCheckExist)
                End If
            ElseIf TypeOf (CurrentNode.Tag) Is MetaDataUtilities2.metaDBColumn AndAlso TypeOf (CurrentNode.Parent.Parent.Tag) Is MetaDataUtilities2.metaDBTable Then
                ' A column node under a table: the table comes from the column's own metaDBTable,
                ' while the condition only checked that the grandparent's Tag is a table.
                Dim Table As MetaDataUtilities2.metaDBTable = DirectCast(CurrentNode.Tag, MetaDataUtilities2.metaDBColumn).metaDBTable
                If bColumnTriggers Then
                    SQLTextBox.Text = Table.SQLColumnTriggers(True)
                End If
                If Not bColumnTriggers Then
                    SQLTextBox.Text = Table.SQLInsertTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                       Table.SQLUpdateTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                       Table.SQLDeleteTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                       Table.SQLInsertUpdateTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                       Table.SQLTriggerGeometry(bCheckExist)
                End If
            ElseIf CurrentNode.Value = "*" AndAlso TypeOf (CurrentNode.Parent.Parent.Tag) Is MetaDataUtilities2.metaDBTable Then
                ' A "*" node whose grandparent is a table, as in Table > Columns > "*", takes its
                ' table from that grandparent's Tag.
                Dim Table As MetaDataUtilities2.metaDBTable = DirectCast(CurrentNode.Parent.Parent.Tag, MetaDataUtilities2.metaDBTable)
                If bColumnTriggers Then
                    SQLTextBox.Text = Table.SQLColumnTriggers(True)
                End If
                If Not bColumnTriggers Then
                    SQLTextBox.Text = Table.SQLInsertTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                       Table.SQLUpdateTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                       Table.SQLDeleteTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                       Table.SQLInsertUpdateTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                       Table.SQLTriggerGeometry(bCheckExist)
                End If
            ElseIf CurrentNode.Value = "Columns" AndAlso TypeOf (CurrentNode.Parent.Tag) Is MetaDataUtilities2.metaDBTable Then
                ' A "Columns" folder takes its table from its direct parent's Tag.
                Dim Table As MetaDataUtilities2.metaDBTable = DirectCast(CurrentNode.Parent.Tag, MetaDataUtilities2.metaDBTable)
                If bColumnTriggers Then
                    SQLTextBox.Text = Table.SQLColumnTriggers(True)
                End If
                If Not bColumnTriggers Then
                    SQLTextBox.Text = Table.SQLInsertTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                       Table.SQLUpdateTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                       Table.SQLDeleteTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                       Table.SQLInsertUpdateTrigger(bCheckExist) + vbCrLf + vbCrLf + vbCrLf +
                       Table.SQLTriggerGeometry(bCheckExist)
                End If
            ElseIf CurrentNode.Value = "Database" Then
                ' Covers every non-shadow table, ordered by DBTable.
                Dim Creates As New StringBuilder
                If bColumnTriggers Then
                    For Each Table In From metaDBTable In metaDB.metaDBTables Where metaDBTable.Shadow = False Order By metaDBTable.DBTable
                        cmd = Table.SQLColumnTriggers(bCheckExist)
                        ' Three line breaks are added only before a non-empty script. For example,
                        ' with three tables where only the second has column triggers, the result
                        ' is three breaks followed by that one script.
                        If cmd <> "" Then
                            Creates.Append(vbCrLf + vbCrLf + vbCrLf)
                            Creates.Append(cmd)
                        End If
                    Next
                Else
                    ' A first pass writes SQLDropHistoryTrigger for every table, so all of these
                    ' drops come before any trigger creation in the script.
                    For Each Table In From metaDBTable In metaDB.metaDBTables Where metaDBTable.Shadow = False Order By metaDBTable.DBTable
                        Creates.Append(Table.SQLDropHistoryTrigger)
                        Creates.Append(vbCrLf)
                    Next
                    ' A second pass writes each table's five trigger scripts in the same order as
                    ' the single-table case.
                    For Each Table In From metaDBTable In metaDB.metaDBTables Where
                                       metaDBTable.Shadow = False Order By metaDBTable.DBTable
                        Creates.Append(Table.SQLInsertTrigger(bCheckExist))
                        Creates.Append(vbCrLf + vbCrLf + vbCrLf)
                        Creates.Append(Table.SQLUpdateTrigger(bCheckExist))
                        Creates.Append(vbCrLf + vbCrLf + vbCrLf)
                        Creates.Append(Table.SQLDeleteTrigger(bCheckExist))
                        Creates.Append(vbCrLf + vbCrLf + vbCrLf)
                        Creates.Append(Table.SQLInsertUpdateTrigger(bCheckExist))
                        Creates.Append(vbCrLf + vbCrLf + vbCrLf)
                        Creates.Append(Table.SQLTriggerGeometry(bCheckExist))
                    Next
                End If
                ' The text is assigned once the whole builder is complete.
                SQLTextBox.Text = Creates.ToString
            ElseIf CurrentNode.Value = "Tables" Then
                Dim Creates As New StringBuilder
                If bColumnTriggers Then
                    For Each Table In From metaDBTable In metaDB.metaDBTables Where metaDBTable.Shadow = False Order By metaDBTable.DBTable
                        cmd = Table.SQLColumnTriggers(bCheckExist)
                        If cmd <> "" Then
                            Creates.Append(vbCrLf + vbCrLf + vbCrLf)
                            Creates.Append(cmd)
                        End If
                    Next
                Else
                    For Each Table In From metaDBTable In metaDB.metaDBTables Where metaDBTable.Shadow = False Order By metaDBTable.DBTable

                        ' Same two-pass pattern as the Database branch: all history-trigger drops
                        ' first.
                        Creates.Append(Table.SQLDropHistoryTrigger)
                        Creates.Append(vbCrLf)
                    Next
                    For Each Table In From metaDBTable In metaDB.metaDBTables Where metaDBTable.Shadow = False Order By metaDBTable.DBTable
                        ' Per table this branch writes insert, update, delete and geometry
                        ' triggers. It does not call SQLInsertUpdateTrigger, which the Database
                        ' branch does.
                        Creates.Append(Table.SQLInsertTrigger(bCheckExist))
                        Creates.Append(vbCrLf + vbCrLf + vbCrLf)
                        Creates.Append(Table.SQLUpdateTrigger(bCheckExist))
                        Creates.Append(vbCrLf + vbCrLf + vbCrLf)
                        Creates.Append(Table.SQLDeleteTrigger(bCheckExist))
                        Creates.Append(vbCrLf + vbCrLf + vbCrLf)
                        Creates.Append(Table.SQLTriggerGeometry(bCheckExist))
                    Next
                End If
                SQLTextBox.Text = Creates.ToString
            End If
            ' This runs even when no branch matched the selected node.
            SQLWindow.Select()
            RadDock.ActivateWindow(SQLWindow)
        Catch ex As Exception
            ' Any exception, including one from reading a missing parent node, is shown as its
            ' full text and leaves the text box as it was.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
