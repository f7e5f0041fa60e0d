' Holds the description of one database view and turns it into stored metadata and SQL scripts. An
' instance is built from an ADOX view, from a sysViews DataRow or from a SELECT string, and Reload
' refreshes its SQL the same ways. Save and Delete keep the sysViews row matching View in step
' with it, through the owning metaDB's system connection. Parse turns SQL into a metaDBTable of
' columns. SQLCreate, SQLDrop, SQLUpdate and SQLGrantRoleAccess build scripts for SQL Server,
' WebService or Access; every method reports errors in a message box rather than throwing.
Option Compare Text

Imports DBUtilities
Imports Utilities
Imports SQLUtilities

Public Class metaDBView
    ''' <summary>
    ''' Key of the sysViews row used by Save and Delete; built from the constructors as
    ''' metaDB.Prefix followed by DBView.
    ''' </summary>
    Public Property View As String
    Public Property DBView As String
    Public Property Caption As String
    Public Property Description As String
    Public Property Sequence As Integer
    Public Property SQLType As Integer
    Public Property SQL As String
    Public Property PTable As String
    Public Property DB As String
    ''' <summary>
    ''' Read by SQLCreate, which skips the DROP for an Access NewView, and by SQLUpdate, which
    ''' returns an empty script when Unchanged.
    ''' </summary>
    Public Property Status As metaDB.Status
    ''' <summary>
    ''' Only the DataRow constructor fills this, with nine entries built from indexes 1 to 9 of the
    ''' row.
    ''' </summary>
    Public Parameters As New List(Of metaParameter)
    ''' <summary>
    ''' Owning database; supplies Prefix, ConnectSystem, DBFormat, Filename and the roles used for
    ''' grants.
    ''' </summary>
    Public metaDB As metaDB
    ''' <summary>
    ''' Both this and MetaDBTable stay Nothing until Parse runs.
    ''' </summary>
    Public MetaDBQuery As metaDBQuery
    Public MetaDBTable As metaDBTable

    Public Sub New(MetaDB As metaDB, AView As ADOX.View)
        Try
            Me.metaDB = MetaDB
            DBView = AView.Name
            View = MetaDB.Prefix & DBView
            Caption = AView.Name
            Dim vCommand As ADODB.Command = AView.Command
            SQLType = vCommand.CommandType
            SQL = vCommand.CommandText
            ' The replacement brackets a table-qualified Top followed by a comma, so "t.Top, t.x"
            ' becomes "t.[Top], t.x"; "t.Top FROM" is left as it is.
            change(SQL, ".Top,", ".[Top],")
            change(SQL, ";", "")
            SQL = Trim(SQL)
            ' Trim removes only spaces, so trailing line breaks are cut one character at a time: a
            ' text ending in CR LF loses the LF (10) first, then the CR (13).
            Do While Asc(Mid(SQL, SQL.Length, 1)) = 10 Or Asc(Mid(SQL, SQL.Length, 1)) = 13
                SQL = Mid(SQL, 1, SQL.Length - 1)
            Loop
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(MetaDB As metaDB, VRow As DataRow)
        Try
            Me.metaDB = MetaDB
            ' Each column is read through nz with a default of an empty string or 0 for its type.
            DBView = nz(VRow("DBView"), "")
            View = nz(VRow("View"), "")
            Caption = nz(VRow("Caption"), "")
            Description = nz(VRow("Description"), "")
            Sequence = nz(VRow("Sequence"), 0)
            SQLType = nz(VRow("SQLType"), 0)
            SQL = nz(VRow("SQL"), "")
            PTable = nz(VRow("PTable"), "")
            DB = nz(VRow("DB"), "")
            Parameters.Clear()
            For i As Integer = 1 To 9
                Parameters.Add(New metaParameter(VRow, i))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(MetaDB As metaDB, DBView As String, SQLSelect As String)
        Try
            Me.metaDB = MetaDB
            Me.DBView = DBView
            View = MetaDB.Prefix & DBView
            Caption = DBView
            ' The same value 8 is set by Reload(SQLSelect) for SQL given as text.
            SQLType = 8
            SQL = SQLSelect
            change(SQL, "dbo.", "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Reload(AView As ADOX.View)
        Try
            Dim vCommand As ADODB.Command = AView.Command
            SQLType = vCommand.CommandType
            SQL = vCommand.CommandText
            change(SQL, ".Top,", ".[Top],")
            change(SQL, ";", "")
            ' Unlike the constructor, this reload also turns double quotes into single quotes.
            change(SQL, """", "'")
            SQL = Trim(SQL)
            Do While Asc(Mid(SQL, SQL.Length, 1)) = 10 Or Asc(Mid(SQL, SQL.Length, 1)) = 13
                SQL = Mid(SQL, 1, SQL.Length - 1)
            Loop
            ' The text is parsed as Access SQL so any ORDER BY can be removed; when there is one,
            ' the clause is cleared and ToString is called before SQLString is read back into SQL.
            Dim sqlHandler As New SQLUtilities.SQLHandler("Microsoft Access", SQL)
            If sqlHandler.OrderbyString <> "" Then
                sqlHandler.OrderbyString = ""
                sqlHandler.ToString()
                SQL = sqlHandler.SQLString
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Reload(SQLSelect As String)
        Try
            SQLType = 8
            SQL = SQLSelect
            ' Removing "dbo." makes schema-qualified names plain, so "dbo.Orders" becomes
            ' "Orders".
            change(SQL, "dbo.", "")
            change(SQL, ".Top,", ".[Top],")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Shared Function FindByDBView(DBView As String) As Predicate(Of metaDBView)
        ' Under Option Compare Text the equality ignores case, so "orders" finds a view whose
        ' DBView is "Orders".
        Return Function(cView As metaDBView) DBView = cView.DBView
    End Function

    Public Sub Save()
        Try
            Dim msg As String = ""
            ' Single quotes in View are doubled to keep the literal intact, so O'Hare is sent as
            ' 'O''Hare'.
            Dim dt As New dbTable(metaDB.ConnectSystem, "Select * From sysViews Where View = '" & Replace(View, "'", "''") & "'", "sysViews", True, False, msg, Nothing)
            Dim cDataTable As DataTable = dt.DataTable
            ' With no match a new row is added; otherwise every matching row is overwritten with
            ' the current values.
            If dt.RowCount = 0 Then
                Dim nRow As DataRow = cDataTable.NewRow()
                nRow("DBFormat") = metaDB.DBFormat
                nRow("View") = View
                nRow("DBView") = nulv(DBView, "")
                nRow("Caption") = nulv(Caption, "")
                nRow("Description") = nulv(Description, "")
                nRow("SQLType") = SQLType
                nRow("SQL") = nulv(SQL, "")
                nRow("Sequence") = Sequence
                nRow("PTable") = PTable
                ' DB is taken from metaDB.Filename, not from the DB property.
                nRow("DB") = metaDB.Filename
                cDataTable.Rows.Add(nRow)
            Else
                For Each nRow As DataRow In cDataTable.Rows
                    nRow("DBFormat") = metaDB.DBFormat
                    nRow("View") = View
                    nRow("DBView") = nulv(DBView, "")
                    nRow("Caption") = nulv(Caption, "")
                    nRow("Description") = nulv(Description, "")
                    nRow("SQLType") = nulv(SQLType, "")
                    nRow("SQL") = nulv(SQL, "")
                    nRow("Sequence") = Sequence
                    nRow("PTable") = PTable
                    nRow("DB") = nulv(metaDB.Filename, "")
                Next
            End If
            ' Changes reach sysViews only through this call; the row edits above touch only the
            ' in-memory table.
            dt.Save(msg)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Delete()
        Try
            Dim msg As String = ""
            Dim dt As New dbTable(metaDB.ConnectSystem, "Select * From sysViews Where View = '" & Replace(View, "'", "''") & "'", "sysViews", True, False, msg, Nothing)
            Dim cDataTable As DataTable = dt.DataTable
            ' Each matching row is marked deleted and dt.Save then applies the deletions; with no
            ' match nothing changes.
            For Each nRow As DataRow In cDataTable.Rows
                nRow.Delete()
            Next
            dt.Save(msg)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Parse()
        Try
            MetaDBQuery = New metaDBQuery(metaDB)
            ' SQL is parsed with AutoExpand set to True, and its items then become the columns of
            ' a new metaDBTable named DBView.
            MetaDBQuery.AutoExpand = True
            MetaDBQuery.SQLString = SQL
            MetaDBQuery.SQLParse()
            MetaDBTable = New metaDBTable()
            MetaDBTable.DBTable = DBView
            For Each cItem As metaDBQueryItem In MetaDBQuery.MetaDBQueryItems
                ' An item without a column gets a new one, which is also stored back on the item.
                If IsNothing(cItem.MetaDBColumn) Then
                    cItem.MetaDBColumn = New metaDBColumn(MetaDBTable, cItem)
                    MetaDBTable.MetaDBColumns.Add(cItem.MetaDBColumn)
                ElseIf nz(cItem.ColumnName, cItem.Expr) <> cItem.MetaDBColumn.Column Then
                    Dim copy As metaDBColumn = cItem.MetaDBColumn.Copy()
                    copy.Column = nz(cItem.ColumnName, cItem.Expr)
                    MetaDBTable.MetaDBColumns.Add(copy)
                Else
                    MetaDBTable.MetaDBColumns.Add(cItem.MetaDBColumn)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function SQLCreate(Optional ByVal DatabaseType As MetaDataUtilities2.DB.DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer, Optional ByVal CheckExist As Boolean = False) As String
        Try
            ' This normalizes the SQL property itself, so the stored text changes as well as the
            ' script.
            change(SQL, ".Top,", ".[Top],")
            change(SQL, ";", "")
            SQL = Trim(SQL)
            Do While Asc(Mid(SQL, SQL.Length, 1)) = 10 Or Asc(Mid(SQL, SQL.Length, 1)) = 13
                SQL = Mid(SQL, 1, SQL.Length - 1)
            Loop
            SQLCreate = ""
            ' SQL Server and WebService scripts always drop the view first without an existence
            ' check and end each batch with GO; any other database type gives an empty string.
            If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                SQLCreate = SQLDrop(DatabaseType) & vbCrLf
                SQLCreate &= "CREATE VIEW [" & DBView & "]" & vbCrLf
                SQLCreate &= "AS" & vbCrLf
                SQLCreate &= SQL
                SQLCreate &= vbCrLf & "GO" & vbCrLf & vbCrLf
            ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                ' Access scripts drop the view only when it already exists in the database, that
                ' is, when Status is not NewView, and end statements with a semicolon.
                If Status <> metaDB.Status.NewView Then
                    SQLCreate = SQLDrop(DatabaseType) & vbCrLf
                End If
                SQLCreate &= "CREATE VIEW [" & DBView & "]" & vbCrLf
                SQLCreate &= "AS" & vbCrLf
                SQLCreate &= SQL & ";" & vbCrLf & vbCrLf
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            SQLCreate = ""
        End Try
    End Function

    Public Function SQLUpdate(Optional ByVal DatabaseType As MetaDataUtilities2.DB.DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer, Optional ByVal CheckExist As Boolean = False) As String
        Try
            Dim grants As String = ""
            ' Unchanged views yield an empty script, so callers can join the results of many views
            ' without filtering.
            If Status = metaDB.Status.Unchanged Then Return ""
            If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                For Each cRole As metaDBRole In metaDB.metaDBRoles
                    ' Each role in metaDB gets its grants, built with the default SQL Server form.
                    grants &= SQLGrantRoleAccess(cRole.Role)
                Next
            End If
            Return SQLCreate(DatabaseType) & grants
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

    Public Function SQLDrop(Optional ByVal DatabaseType As MetaDataUtilities2.DB.DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer, Optional CheckExist As Boolean = False) As String
        Try
            SQLDrop = ""
            If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                If CheckExist Then
                    ' With CheckExist the DROP runs only when sys.objects holds an object of that
                    ' name.
                    SQLDrop &= "IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[" & DBView & "]'))" & vbCrLf
                End If
                SQLDrop = SQLDrop & "DROP VIEW [" & DBView & "]"
                SQLDrop &= vbCrLf & "GO" & vbCrLf
            ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                SQLDrop = SQLDrop & "DROP VIEW [" & DBView & "];" & vbCrLf
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

    Public Function SQLGrantRoleAccess(RoleName As String, Optional DatabaseType As MetaDataUtilities2.DB.DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer) As String
        Try
            SQLGrantRoleAccess = ""
            If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                ' Revoking before granting resets the five permissions on the dbo view to a known
                ' state for the role; only SQL Server and WebService get a script.
                SQLGrantRoleAccess &= "REVOKE DELETE, INSERT, REFERENCES, SELECT, UPDATE ON [dbo].[" & DBView & "] FROM [" & RoleName & "]" & vbCrLf
                SQLGrantRoleAccess &= "GO" & vbCrLf & vbCrLf
                SQLGrantRoleAccess &= "GRANT DELETE, INSERT, REFERENCES, SELECT, UPDATE ON [dbo].[" & DBView & "] TO [" & RoleName & "] AS [dbo]" & vbCrLf
                SQLGrantRoleAccess &= "GO" & vbCrLf & vbCrLf
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function
End Class
