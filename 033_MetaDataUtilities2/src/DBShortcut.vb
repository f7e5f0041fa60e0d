' Holds one saved shortcut for a database: its name, page and form-relation ids, SQL text, and
' startup and maximize flags. It converts to and from DataRow form with Load and Save. WriteGSM
' packs the DB row and this shortcut's row, with their schema, into a .gsm XML file, and ReadGSM
' reads such a file back. Each member catches its own exceptions, shows them with MsgBox and
' returns, which can leave the object only partly filled.
Option Compare Text
Imports System.Data.SqlClient
Public Class DBShortcut

    Public DB As DB
    Public DBId As Guid
    Public ShortcutId As Guid
    Public Shortcut As String
    Public PageId As Guid
    Public FormRelationId As Guid
    Public SQL As String
    Public StartUp As Boolean
    Public Maximize As Boolean


    Sub New()
    End Sub

    ''' <summary>
    ''' DB is set before Load runs, but DBId comes from the row's DBId column, not from DB.
    ''' </summary>
    Sub New(ByVal DB As DB, ByVal DataRow As System.Data.DataRow)

        Try

            Me.DB = DB

            Load(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

            Exit Sub

        End Try

    End Sub

    Sub New(ByVal DB As DB, ByVal Shortcut As String, ByVal PageId As Guid, ByVal FormRelationId As Guid, ByVal SQL As String)

        Try


            Me.DB = DB
            ' DBId is taken from the DB so that, in WriteGSM, this shortcut's row matches the
            ' DBList row through the DBId relation.
            Me.DBId = DB.DBId
            ' A new shortcut always gets a fresh ShortcutId, and both flags start as False.
            Me.ShortcutId = Guid.NewGuid
            Me.Shortcut = Shortcut
            Me.PageId = PageId
            Me.FormRelationId = FormRelationId
            Me.SQL = SQL
            Me.StartUp = False
            Me.Maximize = False

        Catch ex As Exception

            MsgBox(ex.ToString)

            Exit Sub

        End Try

    End Sub

    Private Sub Load(ByVal DataRow As DataRow)

        Try

            With Me

                .DBId = Utilities.Strings.nz(DataRow("DBId"), System.Guid.Empty)
                ' A fresh Guid is the fallback for ShortcutId, whereas the other ids fall back to
                ' Guid.Empty.
                .ShortcutId = Utilities.Strings.nz(DataRow("ShortcutId"), System.Guid.NewGuid)
                .Shortcut = Utilities.Strings.nz(DataRow("Shortcut"), "")
                .PageId = Utilities.Strings.nz(DataRow("PageId"), System.Guid.Empty)
                .FormRelationId = Utilities.Strings.nz(DataRow("FormRelationId"), System.Guid.Empty)
                .SQL = Utilities.Strings.nz(DataRow("SQL"), "")
                .StartUp = Utilities.Strings.nz(DataRow("StartUp"), False)
                .Maximize = Utilities.Strings.nz(DataRow("Maximize"), False)
            End With

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Always appends a new row and never updates an existing one. The table must already have the
    ''' eight columns set up in WriteGSM.
    ''' </summary>
    Public Sub Save(ByVal DataTable As DataTable)

        Try

            Dim DataRow As DataRow = DataTable.NewRow

            DataRow("DBId") = Me.DBId
            DataRow("ShortcutId") = Me.ShortcutId
            DataRow("Shortcut") = Utilities.Strings.nulv(Me.Shortcut, "")
            DataRow("PageId") = Me.PageId
            DataRow("FormRelationId") = Me.FormRelationId
            DataRow("SQL") = Utilities.Strings.nulv(Me.SQL, "")
            DataRow("StartUp") = Me.StartUp
            DataRow("Maximize") = Me.Maximize

            DataTable.Rows.Add(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

            Exit Sub
        End Try

    End Sub

    Public Function Copy() As DBShortcut

        Try

            Copy = New DBShortcut
            Copy.DB = Me.DB
            Copy.DBId = Me.DBId
            ' The copy gets its own ShortcutId and a " Copy" suffix, so "Sales" becomes "Sales
            ' Copy". Every other field matches the source.
            Copy.ShortcutId = Guid.NewGuid
            Copy.Shortcut = Me.Shortcut & " Copy"
            Copy.PageId = Me.PageId
            Copy.FormRelationId = Me.FormRelationId
            Copy.SQL = Me.SQL
            Copy.StartUp = Me.StartUp
            Copy.Maximize = Me.Maximize


        Catch ex As Exception

            MsgBox(ex.ToString)

            Copy = Nothing

            Exit Function

        End Try

    End Function

    ''' <summary>
    ''' Builds the default .gsm file name from the shortcut name. change is called for its effect on
    ''' Filename: ":" becomes "_" and "&gt;" becomes "-".
    ''' </summary>
    Function Filename() As String

        Filename = Me.Shortcut
        Utilities.Strings.change(Filename, ":", "_")
        Utilities.Strings.change(Filename, ">", "-")

    End Function

    Public Sub WriteGSM(Optional ByVal Filename As String = "")

        Dim DataSet As System.Data.DataSet = New DataSet("CalraVan")

        Dim DataTable As System.Data.DataTable

        Try

            DataTable = New System.Data.DataTable("DBList")
            DataTable.Columns.Add("DBFormat", GetType(String))
            DataTable.Columns.Add("DBId", GetType(System.Guid))
            DataTable.Columns.Add("DBShort", GetType(String))
            DataTable.Columns.Add("DBConnect", GetType(String))
            DataTable.Columns.Add("DBType", GetType(Integer))
            DataTable.Columns.Add("DBExclusively", GetType(Boolean))
            DataTable.Columns.Add("DBPageId", GetType(System.Guid))
            DataTable.Columns.Add("DBIdentityProvider", GetType(String))
            DataTable.Columns.Add("DBUsername", GetType(String))
            DataTable.Columns.Add("DBPassword", GetType(String))
            DataTable.Columns.Add("DBDate", GetType(Date))
            DataTable.Columns.Add("DBActive", GetType(Boolean))
            DataSet.Tables.Add(DataTable)

            Dim DBShortcuts As System.Data.DataTable = New DataTable("DBShortcuts")
            DBShortcuts.Columns.Add("DBId", GetType(Guid))
            DBShortcuts.Columns.Add("ShortcutId", GetType(Guid))
            DBShortcuts.Columns.Add("Shortcut", GetType(String))
            DBShortcuts.Columns.Add("PageId", GetType(Guid))
            DBShortcuts.Columns.Add("FormRelationId", GetType(Guid))
            DBShortcuts.Columns.Add("SQL", GetType(String))
            DBShortcuts.Columns.Add("StartUp", GetType(Boolean))
            DBShortcuts.Columns.Add("Maximize", GetType(Boolean))
            DataSet.Tables.Add(DBShortcuts)

            ' By default DataSet.Relations.Add also creates a unique constraint on DBList.DBId and
            ' a foreign key on DBShortcuts.DBId. That is why DB.Save must fill DBList before Save
            ' adds a shortcut row with a matching DBId.
            DataSet.Relations.Add("DBShortcuts", DataTable.Columns("DBId"), DBShortcuts.Columns("DBId"))

            DB.Save(DataTable)

            Save(DBShortcuts)

            ' WriteSchema stores the column types with the data, so ReadGSM gets the Guid, Boolean
            ' and Date columns back typed. The shortcut-based name plus ".gsm" is the fallback
            ' passed to nz.
            DataSet.WriteXml(Utilities.Strings.nz(Filename, Me.Filename & ".gsm"), XmlWriteMode.WriteSchema)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Sub ReadGSM(ByVal FileName As String)

        Dim DataSet As DataSet = New DataSet

        Try

            DataSet.ReadXml(FileName)

            Dim DataRow As DataRow

            ' Each DBList row replaces Me.DB, so with several rows the last one wins. DBFormat is
            ' rebuilt from that row's DBFormat column.
            For Each DataRow In DataSet.Tables("DBList").Rows

                Me.DB = New DB(Nothing, DataRow)

                Me.DB.DBFormat = New DBFormat(DataRow("DBFormat"))

            Next

            ' Every shortcut row is loaded into this same object, so the last row's values remain.
            For Each DataRow In DataSet.Tables("DBShortcuts").Rows

                Load(DataRow)

            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of DBShortcut).Find. Under Option Compare Text the name match
    ''' ignores case.
    ''' </summary>
    Shared Function FindByShortcut(ByVal Shortcut As String) As System.Predicate(Of DBShortcut)
        Return Function(DBShortcut2 As DBShortcut) Shortcut = DBShortcut2.Shortcut
    End Function

End Class
