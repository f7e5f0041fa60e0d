' Holds one role's permission flags (administer, read, insert, update, delete) on the table
' described by a metaDBTable, built either from a data row or from explicit values. SaveRole and
' DeleteRole use the system connection to find the sysTableRoles rows matching the table and role,
' then insert, update or remove them. SQLGrantRoleAccess turns the flags into a T-SQL script.
' Option Compare Text makes string equality in this file case-insensitive, including the
' FindByRole match. Every member catches its own exceptions and shows them in a message box
' instead of passing them to the caller.
Option Compare Text
Imports Utilities
Imports DBUtilities
Imports LogUtilities
Public Class metaDBTableRole
    Public metaDB As metaDB
    Public metaDBTable As metaDBTable
    Public _Table As String
    Public Property Table() As String
        Get
            Return _Table
        End Get
        Set(ByVal Value As String)
            _Table = Value
        End Set
    End Property
    Public _Role As String
    Public Property Role() As String
        Get
            Return _Role
        End Get
        Set(ByVal Value As String)
            _Role = Value
        End Set
    End Property
    Public _Administer As Boolean
    Public Property Administer() As Boolean
        Get
            Return _Administer
        End Get
        Set(ByVal Value As Boolean)
            _Administer = Value
        End Set
    End Property
    Public _Read As Boolean
    Public Property Read() As Boolean
        Get
            Return _Read
        End Get
        Set(ByVal Value As Boolean)
            _Read = Value
        End Set
    End Property
    Public _Insert As Boolean
    Public Property Insert() As Boolean
        Get
            Return _Insert
        End Get
        Set(ByVal Value As Boolean)
            _Insert = Value
        End Set
    End Property
    Public _Update As Boolean
    Public Property Update() As Boolean
        Get
            Return _Update
        End Get
        Set(ByVal Value As Boolean)
            _Update = Value
        End Set
    End Property
    Public _Delete As Boolean
    Public Property Delete() As Boolean
        Get
            Return _Delete
        End Get
        Set(ByVal Value As Boolean)
            _Delete = Value
        End Set
    End Property
    ''' <summary>
    ''' Neither constructor sets Status, and SaveRole does not write it, so it keeps whatever value
    ''' callers assign.
    ''' </summary>
    Public _Status As metaDB.Status
    Public Property Status() As metaDB.Status
        Get
            Return _Status
        End Get
        Set(ByVal Value As metaDB.Status)
            _Status = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds the role from a row shaped like sysTableRoles. Each column is passed through nz with
    ''' an empty string or False as the second argument.
    ''' </summary>
    Sub New(ByVal metaDBTable As metaDBTable, ByVal RRow As DataRow)
        Try
            Me.metaDBTable = metaDBTable
            Me.metaDB = metaDBTable.metaDB
            Table = nz(RRow("Table"), "")
            Role = nz(RRow("Role"), "")
            Administer = nz(RRow("Administer"), False)
            Read = nz(RRow("Read"), False)
            Insert = nz(RRow("Insert"), False)
            Update = nz(RRow("Update"), False)
            Delete = nz(RRow("Delete"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Table is taken from the owning metaDBTable rather than passed in, so a role made this way
    ''' always names its parent table.
    ''' </summary>
    Sub New(ByVal metaDBTable As metaDBTable, ByVal Role As String, ByVal bAdminister As Boolean, ByVal bRead As Boolean, ByVal bInsert As Boolean, ByVal bUpdate As Boolean, ByVal bDelete As Boolean)
        Try
            Me.metaDBTable = metaDBTable
            Me.metaDB = metaDBTable.metaDB
            Table = Me.metaDBTable.Table
            Me.Role = Role
            Administer = bAdminister
            Read = bRead
            Insert = bInsert
            Update = bUpdate
            Delete = bDelete
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub SaveRole()
        Try
            ' Both the table and the role names have single quotes doubled before being placed in
            ' the filter, so a role named Sales'East becomes Sales''East inside the quoted
            ' literal. The filter uses metaDBTable.Table, while the row values written below use
            ' this object's Table property.
            Dim dbTable As New dbTable(metaDBTable.metaDB.ConnectSystem, "Select * From sysTableRoles Where Table = '" & Replace(metaDBTable.Table, "'", "''") & "' And Role = '" & Replace(Role, "'", "''") & "'", _
                                       "sysTableRoles", True, False, "", Nothing)
            Dim dt As DataTable = dbTable.DataTable
            ' With no matching row, an empty row is added so the loop below fills it, which turns
            ' the save into an insert. Otherwise every matching row is overwritten with the
            ' current flags.
            If dbTable.RowCount = 0 Then
                Dim R As DataRow = dt.NewRow
                dt.Rows.Add(R)
            End If
            For Each R As DataRow In dt.Rows
                R("Table") = nulv(Table, "")
                R("Role") = nulv(Role, "")
                R("Administer") = Administer
                R("Read") = Read
                R("Insert") = Insert
                R("Update") = Update
                R("Delete") = Delete
            Next
            ' Nothing reaches the database until Save runs. The edits above only change the
            ' in-memory DataTable.
            dbTable.Save("")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub DeleteRole()
        Try
            ' Uses the same table-and-role filter as SaveRole. Every matching row is marked
            ' deleted, and when nothing matches, Save has no changes to commit.
            Dim dbTable As New dbTable(metaDBTable.metaDB.ConnectSystem, "Select * From sysTableRoles Where Table = '" & Replace(metaDBTable.Table, "'", "''") & "' And Role = '" & Replace(Role, "'", "''") & "'", "sysTableRoles", True, False, "", Nothing)
            Dim dt As DataTable = dbTable.DataTable
            For Each R As DataRow In dt.Rows
                R.Delete()
            Next
            dbTable.Save("")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Function SQLGrantRoleAccess(Optional ByVal DatabaseType As DB.DatabaseType = DB.DatabaseType.SQLServer) As String
        Try
            SQLGrantRoleAccess = ""
            ' Only SQL Server and WebService targets produce any script. Every other database type
            ' returns an empty string.
            If DatabaseType = DB.DatabaseType.SQLServer Or DatabaseType = DB.DatabaseType.WebService Then
                ' For a table that already exists, all five permissions are revoked first, so the
                ' grants below replace the role's earlier rights instead of adding to them. A new
                ' table has nothing to revoke.
                If metaDBTable.Status <> metaDB.Status.NewTable Then
                    SQLGrantRoleAccess &= "REVOKE DELETE, INSERT, REFERENCES, SELECT, UPDATE ON [dbo].[" & metaDBTable.DBTable & "] FROM [" & Role & "]" & vbNewLine &
                                          "GO" & vbNewLine & vbNewLine
                End If
                ' Administer grants all five permissions in one statement, and the individual
                ' flags are then ignored. For example, with Read and Update set and Administer
                ' clear on an existing table, the output is REVOKE, then GRANT SELECT, REFERENCES,
                ' then GRANT UPDATE, each followed by GO and a blank line.
                If Administer Then
                    SQLGrantRoleAccess &= "GRANT DELETE, INSERT, REFERENCES, SELECT, UPDATE ON [dbo].[" & metaDBTable.DBTable & "] TO [" & Role & "] AS [dbo]" & vbNewLine &
                                          "GO" & vbNewLine & vbNewLine
                Else
                    If Read Then
                        SQLGrantRoleAccess &= "GRANT SELECT, REFERENCES ON [dbo].[" & metaDBTable.DBTable & "] TO [" & Role & "] AS [dbo]" & vbNewLine & _
                                              "GO" & vbNewLine & vbNewLine
                    End If
                    If Insert Then
                        SQLGrantRoleAccess &= "GRANT INSERT ON [dbo].[" & metaDBTable.DBTable & "] TO [" & Role & "] AS [dbo]" & vbNewLine & _
                                              "GO" & vbNewLine & vbNewLine
                    End If
                    If Update Then
                        SQLGrantRoleAccess &= "GRANT UPDATE ON [dbo].[" & metaDBTable.DBTable & "] TO [" & Role & "] AS [dbo]" & vbNewLine & _
                                              "GO" & vbNewLine & vbNewLine
                    End If
                    If Delete Then
                        SQLGrantRoleAccess &= "GRANT DELETE ON [dbo].[" & metaDBTable.DBTable & "] TO [" & Role & "] AS [dbo]" & vbNewLine & _
                                              "GO" & vbNewLine & vbNewLine
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On failure, any partly built script is discarded and an empty string is returned.
            SQLGrantRoleAccess = ""
        End Try
    End Function
    ''' <summary>
    ''' Returns a predicate for use with List(Of metaDBTableRole).Find and similar methods. Under
    ''' Option Compare Text, "Admin" and "admin" match.
    ''' </summary>
    Public Shared Function FindByRole(ByVal Role As String) As Predicate(Of metaDBTableRole)
        Return Function(metaDBTableRole As metaDBTableRole) Role = metaDBTableRole.Role
    End Function
End Class
