' Part of the SQL manager form. It colours the table, view and role grids by each item's metadata
' status, and saves edited table and view rows, then copies their names onto the matching database
' tree nodes. It lays out the search box above the database tree and handles double-clicks on a
' database node. It also decides whether the current SQL Server login may create tables. Option
' Compare Text makes every string comparison here ignore case, including the InStr provider checks
' and the node Value tests.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.Styles
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.ToolTipTextNeededEventArgs
Imports Telerik.WinControls.Data

Imports System.Data.SqlClient
Imports System.Text
Imports System.Windows.Forms

Imports SharpMap.Data.Providers
Imports SharpMap.Layers
Imports SharpMap.Data
Imports SharpMap.Geometries
Imports SharpMap
Imports SharpMap.UI

Imports PointUtilities
Imports MapUtilities2
Imports GISUtilities2
Imports JupiterUtilities3
Imports DrawUtilities2
Imports MailUtilities3
Imports ImportUtilities2
Imports ChartUtilities2
Imports PivotUtilities
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports QuickImportUtilities
Imports DBUtilities
Imports SQLUtilities
Imports ProjectionUtilities
Imports KortforsyningenUtilities
Imports MarkerUtilities

Partial Public Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Three display modes for the manager; this file only declares them.
    ''' </summary>
    Public Enum SQLManagerDisplayType
        Simple
        Filter
        Advanced
    End Enum

    ''' <summary>
    ''' Walks the non-shadow tables and then the views of metaDB, each in name order; any exception
    ''' is shown to the user in a message box.
    ''' </summary>
    Public Sub UpdateDatabase()
        Try
            Dim SB As New StringBuilder
            Dim SQLSB As New StringBuilder
            Dim AlterSB As New StringBuilder

            For Each metaDBTable As metaDBTable In From t In metaDB.metaDBTables Where t.Shadow = False Order By t.DBTable
            Next

            For Each metaDBView As metaDBView In From v In metaDB.metaDBViews Order By v.DBView
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#Region "TableListGrid"
    ''' <summary>
    ''' Colours each data row by its table status: Active is white, Skal_ændres is light green and
    ''' every other status is light red. Grid row elements are reused while scrolling, so each
    ''' branch sets a colour to keep a row from inheriting another row's colour.
    ''' </summary>
    Private Sub TableListGrid_RowFormatting(sender As Object, e As RowFormattingEventArgs) Handles TableListGrid.RowFormatting

        Try
            ' Rows with no bound item, such as rows that are not data rows, keep their default
            ' look.
            If Not IsNothing(e.RowElement.RowInfo.DataBoundItem) Then
                Dim metaDBTable As metaDBTable = CType(e.RowElement.RowInfo.DataBoundItem, metaDBTable)

                If metaDBTable.Status = metaDB.Status.Active Then
                    e.RowElement.BackColor = Color.White
                    ' DrawFill must be on or the BackColor is not painted.
                    CType(e.RowElement, LightVisualElement).DrawFill = True
                ElseIf metaDBTable.Status = metaDB.Status.Skal_ændres Then
                    e.RowElement.BackColor = Color.LightGreen
                    CType(e.RowElement, LightVisualElement).DrawFill = True
                Else
                    e.RowElement.BackColor = Color.FromArgb(255, 120, 120)
                    CType(e.RowElement, LightVisualElement).DrawFill = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "ViewListGrid"
    ''' <summary>
    ''' Follows the same colour rules as the table grid, but the green status here is
    ''' View_Skal_ændres.
    ''' </summary>
    Private Sub ViewListGrid_RowFormatting(sender As Object, e As RowFormattingEventArgs) Handles ViewListGrid.RowFormatting

        Try
            If Not IsNothing(e.RowElement.RowInfo.DataBoundItem) Then
                Dim metaDBView As metaDBView = CType(e.RowElement.RowInfo.DataBoundItem, metaDBView)

                If metaDBView.Status = metaDB.Status.Active Then
                    e.RowElement.BackColor = Color.White
                    CType(e.RowElement, LightVisualElement).DrawFill = True
                ElseIf metaDBView.Status = metaDB.Status.View_Skal_ændres Then
                    e.RowElement.BackColor = Color.LightGreen
                    CType(e.RowElement, LightVisualElement).DrawFill = True
                Else
                    e.RowElement.BackColor = Color.FromArgb(255, 120, 120)
                    CType(e.RowElement, LightVisualElement).DrawFill = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "DatabaseTreeWindow"
    ''' <summary>
    ''' Puts the search box across the top and fills the rest of the window with the tree. For
    ''' example, a 300 x 500 window with a 24-high search box gives a tree at top 24 that is 298
    ''' wide and 476 high.
    ''' </summary>
    Private Sub DatabaseTreeWindow_SizeChanged(sender As Object, e As System.EventArgs) Handles DatabaseTreeWindow.SizeChanged
        Try
            SearchBox.Top = 0
            SearchBox.Left = 0
            SearchBox.Width = DatabaseTreeWindow.Width - 2

            DatabaseTreeView.Left = 0
            DatabaseTreeView.Top = SearchBox.Height
            DatabaseTreeView.Width = DatabaseTreeWindow.Width - 2
            DatabaseTreeView.Height = DatabaseTreeWindow.Height - SearchBox.Height

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
#End Region

#Region "ViewListGrid"
    ''' <summary>
    ''' Reacts only to edits of an existing item. The current row is taken as the edited one, and a
    ''' missing current row ends in the message box.
    ''' </summary>
    Private Sub ViewListGrid_RowsChanged(sender As Object, e As GridViewCollectionChangedEventArgs) Handles ViewListGrid.RowsChanged

        Try
            If e.Action = NotifyCollectionChangedAction.ItemChanged Then
                Dim metaDBView As metaDBView = CType(ViewListGrid.CurrentRow.DataBoundItem, metaDBView)

                ' Saving comes first, so the tree only shows a name that has been stored.
                metaDBView.Save()

                ' The view's node is looked up with FindTableNode by name, and a view that has no
                ' node is left alone.
                Dim RadTreeNodeView As RadTreeNode = FindTableNode(metaDBView.DBView)

                If Not IsNothing(RadTreeNodeView) Then
                    RadTreeNodeView.Text = metaDBView.DBView
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "TableListGrid"
    ''' <summary>
    ''' Same save-then-rename flow as the view grid, for tables.
    ''' </summary>
    Private Sub TableListGrid_RowsChanged(sender As Object, e As GridViewCollectionChangedEventArgs) Handles TableListGrid.RowsChanged

        Try
            If e.Action = NotifyCollectionChangedAction.ItemChanged Then

                Dim metaDBTable As metaDBTable = CType(TableListGrid.CurrentRow.DataBoundItem, metaDBTable)

                metaDBTable.Save()

                Dim RadTreeNodeTable As RadTreeNode = FindTableNode(metaDBTable.DBTable)

                If Not IsNothing(RadTreeNodeTable) Then
                    RadTreeNodeTable.Text = metaDBTable.DBTable
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "RoleListGrid"
    ''' <summary>
    ''' Same colour rules for roles, with Rolle_Skal_ændres as the green status.
    ''' </summary>
    Private Sub RoleListGrid_RowFormatting(sender As Object, e As RowFormattingEventArgs) Handles RoleListGrid.RowFormatting

        Try
            If Not IsNothing(e.RowElement.RowInfo.DataBoundItem) Then
                Dim metaDBTableRole As metaDBTableRole = CType(e.RowElement.RowInfo.DataBoundItem, metaDBTableRole)

                If metaDBTableRole.Status = metaDB.Status.Active Then
                    e.RowElement.BackColor = Color.White
                    CType(e.RowElement, LightVisualElement).DrawFill = True
                ElseIf metaDBTableRole.Status = metaDB.Status.Rolle_Skal_ændres Then
                    e.RowElement.BackColor = Color.LightGreen
                    CType(e.RowElement, LightVisualElement).DrawFill = True
                Else
                    e.RowElement.BackColor = Color.FromArgb(255, 120, 120)
                    CType(e.RowElement, LightVisualElement).DrawFill = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Permissions"
    ''' <summary>
    ''' Returns False only when SQL Server explicitly reports that the login may not create tables.
    ''' Non-SQL Server connections, unknown answers and any exception all return True.
    ''' </summary>
    Private Function CreateTablePermissionSQLServer(ConnectData As String) As Boolean
        Try
            Dim IsSQLServer As Boolean

            ' A string naming SQL Server wins. A string with no Provider= or with a Jet provider
            ' counts as not SQL Server, so "Data Source=x;Initial Catalog=y" returns True at once.
            ' Any other provider counts as SQL Server.
            If InStr(ConnectData, "SQL Server") > 0 Or InStr(ConnectData, "SQLServer") > 0 Then
                IsSQLServer = True
            ElseIf InStr(ConnectData, "Provider=") = 0 OrElse InStr(ConnectData, "Provider=Microsoft.Jet") > 0 Then
                IsSQLServer = False
            Else
                IsSQLServer = True
            End If

            If Not IsSQLServer Then
                Return True
            End If

            Dim Result As Integer
            ' The dbo user can always create tables, so this check runs before the permission
            ' query.
            Dim SQL As String = "DECLARE @username nvarchar(100);" & vbCrLf &
                                "SELECT @username = current_user" & vbCrLf &
                                "if @username = 'dbo'" & vbCrLf &
                                "select 1" & vbCrLf &
                                "else" & vbCrLf &
                                "select 0" & vbCrLf

            ' A null result is read as 1, which counts as dbo.
            Result = CInt(Utilities.Strings.nz(dbExecuteScalar.ExecuteScalar(ConnectData, SQL, "", Nothing), 1))

            If Result = 1 Then
                Return True
            End If

            ' The database-level CREATE TABLE permission is only checked when the default schema
            ' is dbo. Any other schema yields 0, and so False.
            SQL = "DECLARE @schemaname nvarchar(100);" & vbCrLf &
                  "SELECT @schemaname = SCHEMA_NAME()" & vbCrLf &
                  "if @schemaname = 'dbo'" & vbCrLf &
                  "Select HAS_PERMS_BY_NAME(db_name(), 'DATABASE', 'CREATE TABLE')" & vbCrLf &
                  "else" & vbCrLf &
                  "select 0" & vbCrLf

            ' As above, a NULL from HAS_PERMS_BY_NAME becomes 1 and is treated as allowed.
            Result = CInt(Utilities.Strings.nz(dbExecuteScalar.ExecuteScalar(ConnectData, SQL, "", Nothing), 1))

            If Result = 0 Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Return True
        End Try
    End Function
#End Region

#Region "DatabaseTreeView"
    ''' <summary>
    ''' Double-clicking a node whose Value is "Database" clears the search text, opens only its
    ''' "Tables" child and collapses the other children. Errors are ignored here without any
    ''' message.
    ''' </summary>
    Private Sub DatabaseTreeView_NodeMouseDoubleClick(sender As Object, e As RadTreeViewEventArgs) Handles DatabaseTreeView.NodeMouseDoubleClick
        Try
            If IsNothing(DatabaseTreeView.SelectedNode) Then Exit Sub

            Dim RadTreeNodeDatabase As RadTreeNode = DatabaseTreeView.SelectedNode

            If RadTreeNodeDatabase.Value = "Database" Then
                SearchBox.Text = ""

                For Each RadTreeNodeChild As RadTreeNode In RadTreeNodeDatabase.Nodes
                    If RadTreeNodeChild.Value = "Tables" Then
                        RadTreeNodeChild.Expand()
                    Else
                        RadTreeNodeChild.Collapse()
                    End If
                Next

                ' The database node itself is expanded last so its arranged children are visible.
                RadTreeNodeDatabase.Expand()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
