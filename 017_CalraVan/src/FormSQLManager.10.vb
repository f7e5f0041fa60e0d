' Builds SQL scripts from the database metadata for whichever node is selected in the database
' tree, then shows them in the SQL window. Both routines share the same opening steps: they set
' the query type from the connected database, bind the property grid and reset the text colour.
' They then pick a branch from the node's Tag type or its caption and ask the metaDB objects for
' their SQL text. With Option Compare Text on, caption tests such as "Tables" or "Database" ignore
' letter case.
Option Compare Text
Imports System.Text
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.Data
Imports MetaDataUtilities2
Imports System.Security.AccessControl
Imports DBUtilities
Imports LogUtilities
Imports SQLUtilities
Imports Utilities
Imports Newtonsoft
Imports WinFormsWebView
Imports System.Net.Http
Imports SharpMap.UI
Imports GeoAPI
Imports System.Drawing
Imports SharpMap.Rendering
Imports SharpMap.Layers
Imports System.Data
Imports MapUtilities2
Imports DrawUtilities2
Imports TelerikExport
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.TextBased.Csv
Imports PivotUtilities
Imports ReportUtilities2
Imports SQLUtilities.FormSqlManager
Imports MBuilderUtilities
Imports ChartUtilities2
Imports System.Xml.Serialization
Imports QuickImportUtilities
Imports System.Drawing.Printing
Imports DevDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Graphics
Imports DevDept.Eyeshot.Translators
Imports Entities = devDept.Eyeshot.Entities
Imports CalraVan.Topology
Imports ImportUtilities2

Partial Public Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm

    'Database

#Region "SQL"
    'SQL Toolbar
    Public Sub ScriptCreate(Optional CheckExist As Boolean = False)
        ' Writes CREATE scripts into SQLTextBox, and CheckExist is passed through to every
        ' SQLCreate call. Each selection writes one script: a table, a view or a folder node
        ' ("Database", "Tables", "Views", "Roles"). Role scripts are always appended after the
        ' object scripts.
        Try
            Dim DatabaseNode As RadTreeNode = DatabaseTreeView.SelectedNode
            ' With no selection the method leaves the text box, property grid and window state
            ' untouched.
            If IsNothing(DatabaseNode) Then Exit Sub
            ' Database types other than SQL Server and Access leave MetaDBQuery.Type at its
            ' previous value.
            If DB.DBType = DB.DatabaseType.SQLServer Then
                MetaDBQuery.Type = metaDBQuery.QueryType.SQLServer
            ElseIf DB.DBType = DB.DatabaseType.MSAccess Then
                MetaDBQuery.Type = metaDBQuery.QueryType.MSAccess
            End If
            ' This happens before any branch runs, so the grid is rebound even when the selected
            ' node produces no script.
            PropertyGrid.SelectedObject = SQLPropertyStore(MetaDBQuery)
            SQLTextBox.TextBoxElement.TextBoxItem.ForeColor = Color.Black
            ' For a single table, the script puts the CREATE first, then its relations, then the
            ' role scripts. Every role in metaDB is created, but only the roles attached to this
            ' table are granted.
            If TypeOf DatabaseNode.Tag Is metaDBTable Then
                Dim SB As New StringBuilder
                For Each metaDBRole As metaDBRole In metaDB.metaDBRoles
                    SB.Append(metaDBRole.SQLCreateRole(DB.DBType, True))
                Next
                Dim metaDBTable As metaDBTable = DatabaseNode.Tag
                For Each metaDBTableRole As metaDBTableRole In metaDBTable.MetaDBTableRoles
                    SB.Append(metaDBTableRole.SQLGrantRoleAccess(DB.DBType))
                Next
                SQLTextBox.Text = metaDBTable.SQLCreate(DB.DBType, CheckExist) & vbCrLf & metaDBTable.SQLRelations & vbCrLf & SB.ToString
            ElseIf TypeOf DatabaseNode.Tag Is metaDBColumn AndAlso TypeOf DatabaseNode.Parent.Parent.Tag Is metaDBTable Then
                Dim metaDBTable As metaDBTable = DirectCast(DatabaseNode.Tag, metaDBColumn).metaDBTable
                SQLTextBox.Text = metaDBTable.SQLCreate(DB.DBType, CheckExist) & vbCrLf & metaDBTable.SQLRelations
            ElseIf DatabaseNode.Value = "*" AndAlso TypeOf DatabaseNode.Parent.Parent.Tag Is metaDBTable Then
                Dim metaDBTable As metaDBTable = DirectCast(DatabaseNode.Parent.Parent.Tag, metaDBTable)
                SQLTextBox.Text = metaDBTable.SQLCreate(DB.DBType, CheckExist) & vbCrLf & metaDBTable.SQLRelations
            ElseIf DatabaseNode.Value = "Columns" AndAlso TypeOf DatabaseNode.Parent.Tag Is metaDBTable Then
                Dim metaDBTable As metaDBTable = DirectCast(DatabaseNode.Parent.Tag, metaDBTable)
                SQLTextBox.Text = metaDBTable.SQLCreate(DB.DBType, CheckExist) & vbCrLf & metaDBTable.SQLRelations
            ElseIf TypeOf DatabaseNode.Tag Is metaDBView Then
                Dim metaDBview As metaDBView = DirectCast(DatabaseNode.Tag, metaDBView)
                SQLTextBox.Text = metaDBview.SQLCreate(DB.DBType, CheckExist)
            ElseIf TypeOf DatabaseNode.Tag Is metaDBColumn AndAlso TypeOf DatabaseNode.Parent.Parent.Tag Is metaDBView Then
                Dim metaDBview As metaDBView = DirectCast(DatabaseNode.Parent.Parent.Tag, metaDBView)
                SQLTextBox.Text = metaDBview.SQLCreate(DB.DBType, CheckExist)
            ElseIf DatabaseNode.Value = "*" AndAlso TypeOf DatabaseNode.Parent.Parent.Tag Is metaDBView Then
                Dim metaDBview As metaDBView = DirectCast(DatabaseNode.Parent.Parent.Tag, metaDBView)
                SQLTextBox.Text = metaDBview.SQLCreate(DB.DBType, CheckExist)
            ElseIf DatabaseNode.Value = "Database" Then
                Dim SB_Table As New StringBuilder
                Dim SB_Relation As New StringBuilder
                Dim SB_View As New StringBuilder
                Dim SB_Role As New StringBuilder
                For Each metaDBRole As metaDBRole In metaDB.metaDBRoles
                    SB_Role.Append(metaDBRole.SQLCreateRole(DB.DBType, True))
                Next
                For Each Table As metaDBTable In metaDB.metaDBTables.Where(Function(metaDBTable) Not metaDBTable.Shadow).OrderBy(Function(metaDBTable) metaDBTable.DBTable)
                    SB_Table.Append(Table.SQLCreate(DB.DBType, CheckExist))
                    SB_Relation.Append(Table.SQLRelations)
                    For Each role As metaDBTableRole In Table.MetaDBTableRoles
                        SB_Role.Append(role.SQLGrantRoleAccess(DB.DBType))
                    Next
                Next
                ' Views are emitted in Sequence order rather than by name.
                For Each View As metaDBView In metaDB.metaDBViews.OrderBy(Function(metaDBView) metaDBView.Sequence)
                    SB_View.Append(View.SQLCreate(DB.DBType, CheckExist))
                    ' Each view is granted to every role in metaDB. Tables, by contrast, are
                    ' granted only to their own MetaDBTableRoles.
                    For Each role As metaDBRole In metaDB.metaDBRoles
                        SB_Role.Append(View.SQLGrantRoleAccess(role.Role, DB.DBType))
                    Next
                Next
                SQLTextBox.Text = SB_Table.ToString & vbCrLf & vbCrLf & vbCrLf & SB_Relation.ToString & vbCrLf & vbCrLf & vbCrLf & SB_View.ToString & vbCrLf & vbCrLf & vbCrLf & SB_Role.ToString
            ElseIf DatabaseNode.Value = "Tables" Then
                Dim SB_Table As New StringBuilder
                Dim SB_Relation As New StringBuilder
                Dim SB_Role As New StringBuilder
                For Each metaDBRole As metaDBRole In metaDB.metaDBRoles
                    SB_Role.Append(metaDBRole.SQLCreateRole(DB.DBType, True))
                Next
                For Each Table As metaDBTable In metaDB.metaDBTables.Where(Function(metaDBTable) Not metaDBTable.Shadow).OrderBy(Function(metaDBTable) metaDBTable.DBTable)
                    SB_Table.Append(Table.SQLCreate(DB.DBType, CheckExist))
                    SB_Relation.Append(Table.SQLRelations)
                    For Each role As metaDBTableRole In Table.MetaDBTableRoles
                        SB_Role.Append(role.SQLGrantRoleAccess(DB.DBType))
                    Next
                Next
                SQLTextBox.Text = SB_Table.ToString & vbCrLf & vbCrLf & vbCrLf & SB_Relation.ToString & vbCrLf & vbCrLf & vbCrLf & SB_Role.ToString
            ElseIf DatabaseNode.Value = "Views" Then
                Dim SB_View As New StringBuilder
                Dim SB_Role As New StringBuilder
                For Each metaDBRole As metaDBRole In metaDB.metaDBRoles
                    SB_Role.Append(metaDBRole.SQLCreateRole(DB.DBType, True))
                Next
                For Each View As metaDBView In metaDB.metaDBViews.OrderBy(Function(metaDBView) metaDBView.Sequence)
                    SB_View.Append(View.SQLCreate(DB.DBType, CheckExist))
                    For Each role As metaDBRole In metaDB.metaDBRoles
                        SB_Role.Append(View.SQLGrantRoleAccess(role.Role, DB.DBType))
                    Next
                Next
                SQLTextBox.Text = SB_View.ToString & vbCrLf & vbCrLf & vbCrLf & SB_Role.ToString
            ElseIf DatabaseNode.Value = "Roles" Then
                Dim SB_Role As New StringBuilder
                For Each metaDBRole As metaDBRole In metaDB.metaDBRoles
                    SB_Role.Append(metaDBRole.SQLCreateRole(DB.DBType, True))
                Next
                For Each Table As metaDBTable In metaDB.metaDBTables.Where(Function(metaDBTable) Not metaDBTable.Shadow).OrderBy(Function(metaDBTable) metaDBTable.DBTable)
                    For Each role As metaDBTableRole In Table.MetaDBTableRoles
                        SB_Role.Append(role.SQLGrantRoleAccess(DB.DBType))
                    Next
                Next
                For Each View As metaDBView In metaDB.metaDBViews.OrderBy(Function(metaDBView) metaDBView.Sequence)
                    For Each role As metaDBRole In metaDB.metaDBRoles
                        SB_Role.Append(View.SQLGrantRoleAccess(role.Role, DB.DBType))
                    Next
                Next
                SQLTextBox.Text = SB_Role.ToString
            End If
            ' This runs even when no branch matched, so the window comes forward with its previous
            ' text.
            SQLWindow.Select()
            RadDock.ActivateWindow(SQLWindow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes reorganize scripts, one SQLReorganize result per table, each followed by a line
    ''' break. It has the same preamble and selection handling as ScriptCreate.
    ''' </summary>
    Public Sub ScriptReorganize()
        Try
            Dim DatabaseNode As RadTreeNode = DatabaseTreeView.SelectedNode
            If IsNothing(DatabaseNode) Then Exit Sub
            If DB.DBType = DB.DatabaseType.SQLServer Then
                MetaDBQuery.Type = metaDBQuery.QueryType.SQLServer
            ElseIf DB.DBType = DB.DatabaseType.MSAccess Then
                MetaDBQuery.Type = metaDBQuery.QueryType.MSAccess
            End If
            PropertyGrid.SelectedObject = SQLPropertyStore(MetaDBQuery)
            SQLTextBox.TextBoxElement.TextBoxItem.ForeColor = Color.Black
            ' Only a table node, the "Tables" folder or the "Database" node produces output.
            ' Views, columns and other nodes leave the text unchanged.
            If TypeOf DatabaseNode.Tag Is metaDBTable Then
                Dim metaDBTable As metaDBTable = DatabaseNode.Tag
                SQLTextBox.Text = metaDBTable.SQLReorganize + vbCrLf
            ElseIf DatabaseNode.Value = "Tables" Then
                Dim SB As New StringBuilder
                For Each Table As metaDBTable In metaDB.metaDBTables.Where(Function(metaDBTable) Not metaDBTable.Shadow).OrderBy(Function(metaDBTable) metaDBTable.DBTable)
                    SB.Append(Table.SQLReorganize + vbCrLf)
                Next
                SQLTextBox.Text = SB.ToString
            ElseIf DatabaseNode.Value = "Database" Then
                Dim SB As New StringBuilder
                For Each Table As metaDBTable In metaDB.metaDBTables.Where(Function(metaDBTable) Not metaDBTable.Shadow).OrderBy(Function(metaDBTable) metaDBTable.DBTable)
                    SB.Append(Table.SQLReorganize + vbCrLf)
                Next
                SQLTextBox.Text = SB.ToString
            End If
            SQLWindow.Select()
            RadDock.ActivateWindow(SQLWindow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

End Class
