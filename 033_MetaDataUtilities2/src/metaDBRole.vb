' Holds one role row (name, description and status) and can write it back to or remove it from the
' sysRoles table through the owning metaDB's system connection, or emit a CREATE ROLE script for
' it. Save and Delete both find their rows by the current Role value, so renaming Role before Save
' targets a different row rather than updating the old one. Errors are shown in a message box
' instead of being thrown.
Imports Utilities.Strings

Public Class metaDBRole
    Public metaDB As metaDB
    Public _Role As String
    Public _Description As String
    Public _Status As metaDB.Status

    Public Property Role As String
        Get
            Return Me._Role
        End Get
        Set(ByVal value As String)
            Me._Role = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return Me._Description
        End Get
        Set(ByVal value As String)
            Me._Description = value
        End Set
    End Property

    Public Property Status As metaDB.Status
        Get
            Return Me._Status
        End Get
        Set(ByVal value As metaDB.Status)
            Me._Status = value
        End Set
    End Property

    ''' <summary>
    ''' Only Role and Description are read from the row; Status keeps its default value.
    ''' </summary>
    Public Sub New(ByVal metaDB As metaDB, ByVal RRow As DataRow)
        Try
            Me.metaDB = metaDB
            Me.Role = nz(RRow.Item("Role"), "")
            Me.Description = nz(RRow.Item("Description"), "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save()
        Try

            Dim Message As String = ""
            ' Single quotes are doubled for the SQL literal, so a role a'b is queried as 'a''b'.
            Dim UU As New DBUtilities.dbTable(Me.metaDB.ConnectSystem, _
                "Select * From sysRoles Where Role = '" & Replace(Me.Role, "'", "''") & "'", _
                "sysRoles", True, False, Message, Nothing)
            Dim DT As DataTable = UU.DataTable
            ' When no row matches, a blank row is added so the loop below fills it and Save
            ' inserts it; otherwise every matching row is overwritten.
            If UU.RowCount = 0 Then
                Dim NewRow As DataRow = DT.NewRow
                DT.Rows.Add(NewRow)
            End If
            For Each RRow As DataRow In DT.Rows
                RRow.Item("Role") = nulv(Me.Role, "")
                RRow.Item("Description") = nulv(Me.Description, "")
            Next
            UU.Save(Message)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Delete()
        Try

            Dim Message As String = ""
            Dim UU As New DBUtilities.dbTable(Me.metaDB.ConnectSystem, _
                "Select * From sysRoles Where Role = '" & Replace(Me.Role, "'", "''") & "'", _
                "sysRoles", True, False, Message, Nothing)
            Dim DT As DataTable = UU.DataTable

            For Each RRow As DataRow In DT.Rows
                RRow.Delete()
            Next
            UU.Save(Message)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Create a Role for a SQL Server database</summary>
    ''' <param name="DatabaseType">The target database type</param>
    ''' <param name="CheckExist">Create the role only if it does not exist</param>
    Public Function SQLCreateRole(Optional ByVal DatabaseType As DB.DatabaseType = DB.DatabaseType.SQLServer, Optional ByVal CheckExist As Boolean = False) As String
        Try
            SQLCreateRole = ""
            ' Other database types get an empty string.
            If DatabaseType = DB.DatabaseType.SQLServer Or DatabaseType = DB.DatabaseType.WebService Then
                ' The IF guards only the next statement, so CREATE ROLE runs only when no
                ' principal of that name exists.
                If CheckExist Then SQLCreateRole = SQLCreateRole & "IF DATABASE_PRINCIPAL_ID(N'" & Replace(Me.Role, "'", "''") & "') IS NULL" & vbNewLine
                ' Closing brackets are doubled inside the bracketed name, so x]y becomes [x]]y].
                SQLCreateRole = SQLCreateRole & "CREATE ROLE [" & Replace(Me.Role, "]", "]]") & "]" & vbNewLine & "GO" & vbNewLine & vbNewLine
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

End Class
