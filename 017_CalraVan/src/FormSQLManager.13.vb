' Turns the node selected in the database tree into SQL or class script text, shows it in the SQL
' text box, and brings the SQL window forward; it also configures grid cell editors when a table
' cell starts editing. Each script method reads DatabaseTreeView.SelectedNode, finds the owning
' metaDBTable from the node's Tag or its parent or grandparent, and overwrites SQLTextBox.Text.
' Option Compare Text makes the string tests here case-insensitive, such as node Value = "Columns"
' and SQL <> "".
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data

Imports MetaDataUtilities2.DB
Imports System.ComponentModel
Imports SystemUtilities2
Imports Telerik.WinControls.UI.Docking
Imports JupiterUtilities3
Imports GISUtilities2.GIS
Imports MapUtilities2.Map

Partial Public Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm



#Region "Script"
    ''' <summary>
    ''' Writes a drop script for the selected table, or for every non-shadow table when the Database
    ''' or Tables node is selected. With bColumnTriggers True it writes only SQLDropColumnTriggers;
    ''' otherwise it writes the history, geometry and insert/update trigger drops. If the selected
    ''' node matches none of the branches, the text box keeps its old text, but the SQL window is
    ''' still activated.
    ''' </summary>
    Public Sub ScriptDropTrigger(Optional ByVal bColumnTriggers As Boolean = False)
        Try
            ' MetaDBQuery.Type is set before the selection is checked, so it changes even when
            ' nothing is selected. For a database type other than SQL Server or MySQL, it keeps
            ' its previous value.
            If DB.DBType = MetaDataUtilities2.DB.DatabaseType.SQLServer Then
                MetaDBQuery.Type = MetaDataUtilities2.metaDBQuery.QueryType.MSSQLScriptDropTrigger
            ElseIf DB.DBType = MetaDataUtilities2.DB.DatabaseType.MySQL Then
                MetaDBQuery.Type = MetaDataUtilities2.metaDBQuery.QueryType.MySQLScriptDropTrigger
            End If

            Dim metaDBNode As Telerik.WinControls.UI.RadTreeNode = DatabaseTreeView.SelectedNode
            If IsNothing(metaDBNode) Then Exit Sub
            ' Resets the colour to black so the new script does not keep a colour set by earlier
            ' output.
            Me.SQLTextBox.TextBoxElement.TextBoxItem.ForeColor = Color.Black

            If TypeOf metaDBNode.Tag Is MetaDataUtilities2.metaDBTable Then
                Dim metaDBTable As MetaDataUtilities2.metaDBTable = metaDBNode.Tag

                Dim ScriptString As System.Text.StringBuilder = New System.Text.StringBuilder

                If bColumnTriggers = True Then
                    ScriptString.Append(metaDBTable.SQLDropColumnTriggers)
                Else
                    ' For one table the order is history drop, then the geometry drop if there is
                    ' one, then the insert/update drop, each on its own line.
                    ScriptString.Append(metaDBTable.SQLDropHistoryTrigger)
                    ScriptString.Append(vbCrLf)
                    Dim SQL As String = metaDBTable.SQLDropTriggerGeometry
                    ' An empty geometry script is skipped, so tables without one do not get a
                    ' blank line.
                    If SQL <> "" Then
                        ScriptString.Append(SQL)
                        ScriptString.Append(vbCrLf)
                    End If
                    ScriptString.Append(metaDBTable.SQLDropInsertUpdateTrigger)
                    ScriptString.Append(vbCrLf)
                End If

                Me.SQLTextBox.Text = ScriptString.ToString
            ElseIf TypeOf metaDBNode.Tag Is MetaDataUtilities2.metaDBColumn AndAlso TypeOf metaDBNode.Parent.Parent.Tag Is MetaDataUtilities2.metaDBTable Then
                ' A column node sits two levels below its table, under the Columns node. The check
                ' uses the grandparent, but the table is taken from the column's own metaDBTable.
                Dim metaDBTable As MetaDataUtilities2.metaDBTable = CType(metaDBNode.Tag, MetaDataUtilities2.metaDBColumn).metaDBTable

                Dim ScriptString As System.Text.StringBuilder = New System.Text.StringBuilder

                If bColumnTriggers = True Then
                    ScriptString.Append(metaDBTable.SQLDropColumnTriggers)
                Else
                    ScriptString.Append(metaDBTable.SQLDropHistoryTrigger)
                    ScriptString.Append(vbCrLf)
                    Dim SQL As String = metaDBTable.SQLDropTriggerGeometry
                    If SQL <> "" Then
                        ScriptString.Append(SQL)
                        ScriptString.Append(vbCrLf)
                    End If
                    ScriptString.Append(metaDBTable.SQLDropInsertUpdateTrigger)
                    ScriptString.Append(vbCrLf)
                End If

                Me.SQLTextBox.Text = ScriptString.ToString
            ElseIf metaDBNode.Value = "*" AndAlso TypeOf metaDBNode.Parent.Parent.Tag Is MetaDataUtilities2.metaDBTable Then
                ' The "*" node sits at the same depth as the column nodes, so its grandparent is
                ' the table.
                Dim metaDBTable As MetaDataUtilities2.metaDBTable = metaDBNode.Parent.Parent.Tag

                Dim ScriptString As System.Text.StringBuilder = New System.Text.StringBuilder

                If bColumnTriggers = True Then
                    ScriptString.Append(metaDBTable.SQLDropColumnTriggers)
                Else
                    ScriptString.Append(metaDBTable.SQLDropHistoryTrigger)
                    ScriptString.Append(vbCrLf)
                    Dim SQL As String = metaDBTable.SQLDropTriggerGeometry
                    If SQL <> "" Then
                        ScriptString.Append(SQL)
                        ScriptString.Append(vbCrLf)
                    End If
                    ScriptString.Append(metaDBTable.SQLDropInsertUpdateTrigger)
                    ScriptString.Append(vbCrLf)
                End If

                Me.SQLTextBox.Text = ScriptString.ToString
            ElseIf metaDBNode.Value = "Columns" AndAlso TypeOf metaDBNode.Parent.Tag Is MetaDataUtilities2.metaDBTable Then
                Dim ScriptString As System.Text.StringBuilder = New System.Text.StringBuilder
                ' The Columns node hangs directly under the table node.
                Dim metaDBTable As MetaDataUtilities2.metaDBTable = CType(metaDBNode.Parent.Tag, MetaDataUtilities2.metaDBTable)

                If bColumnTriggers = True Then
                    ScriptString.Append(metaDBTable.SQLDropColumnTriggers)
                Else
                    ScriptString.Append(metaDBTable.SQLDropHistoryTrigger)
                    ScriptString.Append(vbCrLf)
                    Dim SQL As String = metaDBTable.SQLDropTriggerGeometry
                    If SQL <> "" Then
                        ScriptString.Append(SQL)
                        ScriptString.Append(vbCrLf)
                    End If
                    ScriptString.Append(metaDBTable.SQLDropInsertUpdateTrigger)
                    ScriptString.Append(vbCrLf)
                End If

                Me.SQLTextBox.Text = ScriptString.ToString
            ElseIf metaDBNode.Value = "Database" Then
                Dim ScriptString As System.Text.StringBuilder = New System.Text.StringBuilder

                If bColumnTriggers = True Then
                    ' Shadow tables are left out, and tables are sorted by DBTable so the script
                    ' order stays the same from run to run. Each non-empty column-trigger script
                    ' is preceded by three line breaks to separate tables. For example, with two
                    ' tables whose scripts are A and B, the text is three line breaks, A, three
                    ' line breaks, B.
                    For Each metaDBTable In metaDB.metaDBTables.Where(Function(t) t.Shadow = False).OrderBy(Function(t) t.DBTable)
                        Dim SQL As String = metaDBTable.SQLDropColumnTriggers
                        If SQL <> "" Then
                            ScriptString.Append(vbCrLf)
                            ScriptString.Append(vbCrLf)
                            ScriptString.Append(vbCrLf)

                            ScriptString.Append(SQL)
                        End If
                    Next
                Else
                    ' Each trigger kind goes through all tables in its own pass. With tables T1
                    ' and T2 the order is T1 history, T2 history, then the geometry drops, then T1
                    ' and T2 insert/update. History drops never skip empty values, so a table
                    ' without one still adds a blank line.
                    For Each metaDBTable In metaDB.metaDBTables.Where(Function(t) t.Shadow = False).OrderBy(Function(t) t.DBTable)
                        ScriptString.Append(metaDBTable.SQLDropHistoryTrigger)
                        ScriptString.Append(vbCrLf)
                    Next
                    For Each metaDBTable In metaDB.metaDBTables.Where(Function(t) t.Shadow = False).OrderBy(Function(t) t.DBTable)
                        Dim SQL As String = metaDBTable.SQLDropTriggerGeometry
                        If SQL <> "" Then
                            ScriptString.Append(SQL)
                            ScriptString.Append(vbCrLf)
                        End If
                    Next
                    For Each metaDBTable In metaDB.metaDBTables.Where(Function(t) t.Shadow = False).OrderBy(Function(t) t.DBTable)
                        ScriptString.Append(metaDBTable.SQLDropInsertUpdateTrigger)
                        ScriptString.Append(vbCrLf)
                    Next
                End If

                Me.SQLTextBox.Text = ScriptString.ToString
            ElseIf metaDBNode.Value = "Tables" Then
                Dim ScriptString As System.Text.StringBuilder = New System.Text.StringBuilder

                If bColumnTriggers = True Then
                    For Each metaDBTable In metaDB.metaDBTables.Where(Function(t) t.Shadow = False).OrderBy(Function(t) t.DBTable)
                        Dim SQL As String = metaDBTable.SQLDropColumnTriggers
                        If SQL <> "" Then
                            ScriptString.Append(vbCrLf)
                            ScriptString.Append(vbCrLf)
                            ScriptString.Append(vbCrLf)

                            ScriptString.Append(SQL)
                        End If
                    Next
                Else
                    For Each metaDBTable In metaDB.metaDBTables.Where(Function(t) t.Shadow = False).OrderBy(Function(t) t.DBTable)
                        ScriptString.Append(metaDBTable.SQLDropHistoryTrigger)
                        ScriptString.Append(vbCrLf)
                    Next
                    For Each metaDBTable In metaDB.metaDBTables.Where(Function(t) t.Shadow = False).OrderBy(Function(t) t.DBTable)
                        Dim SQL As String = metaDBTable.SQLDropTriggerGeometry
                        If SQL <> "" Then
                            ScriptString.Append(SQL)
                            ScriptString.Append(vbCrLf)
                        End If
                    Next
                    For Each metaDBTable In metaDB.metaDBTables.Where(Function(t) t.Shadow = False).OrderBy(Function(t) t.DBTable)
                        ScriptString.Append(metaDBTable.SQLDropInsertUpdateTrigger)
                        ScriptString.Append(vbCrLf)
                    Next
                End If

                Me.SQLTextBox.Text = ScriptString.ToString
            End If

            ' The SQL window is selected and activated after the text is set, so the user sees the
            ' new script at once.
            Me.SQLWindow.Select()
            Me.RadDock.ActivateWindow(SQLWindow)
        Catch ex As Exception
            ' Any exception, including one from walking to a parent node that is missing, is shown
            ' in a message box and is not rethrown.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the SQL text box with the class text that metaDBTable.ScriptClass produces for the
    ''' table behind the selected node. The same node shapes as the drop-trigger script are
    ''' recognised.
    ''' </summary>
    Public Sub ScriptClass()
        Dim JavaScript As String = ""
        Dim NodeText As String
        Dim ClassName As String
        Dim ClassFileName As String

        Try
            Dim metaDBNode As Telerik.WinControls.UI.RadTreeNode = DatabaseTreeView.SelectedNode
            If IsNothing(metaDBNode) Then Exit Sub
            Me.SQLTextBox.TextBoxElement.TextBoxItem.ForeColor = Color.Black

            ' ScriptClass gets Nothing as its first argument and three string variables that are
            ' not read again in this method. The order of those three arguments differs between
            ' branches.
            If TypeOf metaDBNode.Tag Is MetaDataUtilities2.metaDBTable Then
                Dim metaDBTable As MetaDataUtilities2.metaDBTable = metaDBNode.Tag

                Me.SQLTextBox.Text = metaDBTable.ScriptClass(Nothing, NodeText, ClassName, ClassFileName)
            ElseIf TypeOf metaDBNode.Tag Is MetaDataUtilities2.metaDBColumn AndAlso TypeOf metaDBNode.Parent.Parent.Tag Is MetaDataUtilities2.metaDBTable Then
                Dim metaDBTable As MetaDataUtilities2.metaDBTable = CType(metaDBNode.Tag, MetaDataUtilities2.metaDBColumn).metaDBTable

                Me.SQLTextBox.Text = metaDBTable.ScriptClass(Nothing, ClassFileName, ClassName, NodeText)
            ElseIf metaDBNode.Value = "*" AndAlso TypeOf metaDBNode.Parent.Parent.Tag Is MetaDataUtilities2.metaDBTable Then
                Dim metaDBTable As MetaDataUtilities2.metaDBTable = metaDBNode.Parent.Parent.Tag

                Me.SQLTextBox.Text = metaDBTable.ScriptClass(Nothing, NodeText, ClassName, ClassFileName)
            ElseIf metaDBNode.Value = "Columns" AndAlso TypeOf metaDBNode.Parent.Tag Is MetaDataUtilities2.metaDBTable Then
                Dim metaDBTable As MetaDataUtilities2.metaDBTable = CType(metaDBNode.Parent.Tag, MetaDataUtilities2.metaDBTable)

                Me.SQLTextBox.Text = metaDBTable.ScriptClass(Nothing, ClassFileName, ClassName, NodeText)
            ElseIf metaDBNode.Value = "Database" Then
                ' The Database and Tables nodes produce no text, so the text box keeps its earlier
                ' content, but the SQL window is still brought forward.
                Dim ScriptString As System.Text.StringBuilder = New System.Text.StringBuilder

            ElseIf metaDBNode.Value = "Tables" Then
            End If

            Me.SQLWindow.Select()
            Me.RadDock.ActivateWindow(SQLWindow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Table"
    ''' <summary>
    ''' Changes the active editor just before a TableGrid cell enters edit mode. The TypeOf test
    ''' picks the branch, and TryCast then gets the typed editor.
    ''' </summary>
    Private Sub TableGrid_CellBeginEdit(ByVal sender As Object, ByVal e As GridViewCellCancelEventArgs) Handles TableGrid.CellBeginEdit
        Try
            If TypeOf Me.TableGrid.ActiveEditor Is RadDropDownListEditor Then
                Dim editor As RadDropDownListEditor = TryCast(Me.TableGrid.ActiveEditor, RadDropDownListEditor)

                If Not editor Is Nothing Then
                    ' The drop-down editor grows to fit its content.
                    editor.EditorElement.StretchVertically = True
                    editor.EditorElement.AutoSize = True
                    editor.EditorElement.AutoSizeMode = RadAutoSizeMode.WrapAroundChildren
                    ' DropDownList style allows only the listed values, with no free text.
                    ' SizingMode lets the user resize the popup from its bottom-right corner.
                    editor.DropDownStyle = RadDropDownStyle.DropDownList
                    editor.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                End If
            ElseIf TypeOf Me.TableGrid.ActiveEditor Is RadTextBoxEditor Then
                Dim editor As RadTextBoxEditor = TryCast(Me.TableGrid.ActiveEditor, RadTextBoxEditor)

                ' Multiline with AcceptsReturn and AcceptsTab means Enter and Tab add characters
                ' to the text instead of ending the edit or moving to another cell.
                editor.Multiline = True
                editor.AcceptsReturn = True
                editor.AcceptsTab = True

                ' Auto-sizing is turned off so the explicit size set below is kept.
                editor.EditorElement.StretchVertically = False
                editor.EditorElement.AutoSize = False
                editor.EditorElement.AutoSizeMode = RadAutoSizeMode.WrapAroundChildren

                ' The editor takes the exact size of the cell it is editing, so it covers that
                ' cell and nothing more.
                editor.EditorElement.Size = Me.TableGrid.CurrentCell.Size
            End If
        Catch ex As Exception
            ' Errors while setting up the editor are shown in a message box, and editing still
            ' begins.
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region


End Class
