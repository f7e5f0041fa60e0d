' Builds the in-memory description of one database table: its names, description, columns, keys,
' relations, display groups and roles. Each constructor reads a different source: a bare name, an
' ADO.NET DataTable, an ADOX table plus OleDb schema, SQL Server catalog views, or a row of a
' metadata DataSet with child rows. Every constructor stores the owning metaDB and fills the
' column, relation, group and role lists with objects built from Me, so each child can reach its
' table. Option Compare Text makes string "=" comparisons below case-insensitive, such as the
' DataType and column-name checks. Any exception is shown in a message box and leaves the object
' partly filled.
Option Compare Text

Imports System.IO
Imports Directory = System.IO.Directory
Imports System.Text.RegularExpressions
Imports Utilities
Imports Utilities.DataTypeConversions
Imports Utilities.Strings
Imports LogUtilities.LogFile
Imports DBUtilities.dbTable
Imports DBUtilities.dbDBs
Imports SQLUtilities.SQLServer

Partial Public Class metaDBTable
#Region "Declarations"

    ''' <summary>
    ''' Owning metadata database; its Prefix and ConnectData are read by the constructors, so it
    ''' must be set before either is used.
    ''' </summary>
    Public metaDB As metaDB
    ''' <summary>
    ''' Name with the metaDB prefix in front, while _DBTable holds the bare name used in SQL against
    ''' the database.
    ''' </summary>
    Public _Table As String
    Public _DBTable As String
    Public _Caption As String
    Public _Description As String
    Public _Type As String
    Public _GroupNo As String
    Public _Group As String
    Public _Sequence As Integer
    Public _History As Boolean
    Public _Shadow As Boolean
    Public _DB As String
    Public _SQLSelect As String
    Public _Status As metaDB.Status
    Public MetaDBTableGroups As New List(Of metaDBTableGroup)
    Public MetaDBColumns As New List(Of metaDBColumn)
    Public MetaDBRelations As New List(Of metaDBRelation)
    Public MetaDBChildRelations As New List(Of metaDBRelation)
    Public MetaDBTableRoles As New List(Of metaDBTableRole)
    Public DSet As DataSet
    Public MetaTable As DataTable
    Public ColumnSequence() As ColumnSequenceType
    Public SQLRelationsDrop As String = ""
    Public SQLRelations As String = ""
    Public TableAlias As String = ""
    ''' <summary>
    ''' These properties are plain wrappers over the public underscore fields, so writing either
    ''' name changes the same storage.
    ''' </summary>
    Public Property Table As String
        Get
            Return _Table
        End Get

        Set(value As String)
            _Table = value
        End Set
    End Property
    Public Property DBTable As String
        Get
            Return _DBTable
        End Get

        Set(value As String)
            _DBTable = value
        End Set
    End Property
    Public Property Caption As String
        Get
            Return _Caption
        End Get

        Set(value As String)
            _Caption = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _Description
        End Get

        Set(value As String)
            _Description = value
        End Set
    End Property
    Public Property Type As String
        Get
            Return _Type
        End Get

        Set(value As String)
            _Type = value
        End Set
    End Property
    Public Property Group As String
        Get
            Return _Group
        End Get

        Set(value As String)
            _Group = value
        End Set
    End Property
    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get

        Set(value As Integer)
            _Sequence = value
        End Set
    End Property
    Public Property History As Boolean
        Get
            Return _History
        End Get

        Set(value As Boolean)
            _History = value
        End Set
    End Property
    Public Property Shadow As Boolean
        Get
            Return _Shadow
        End Get

        Set(value As Boolean)
            _Shadow = value
        End Set
    End Property
    Public Property DB As String
        Get
            Return _DB
        End Get

        Set(value As String)
            _DB = value
        End Set
    End Property
    Public Property SQLSelect As String
        Get
            Return _SQLSelect
        End Get

        Set(value As String)
            _SQLSelect = value
        End Set
    End Property
    Public Property Status As metaDB.Status
        Get
            Return _Status
        End Get

        Set(value As metaDB.Status)
            _Status = value
        End Set
    End Property
#End Region

#Region "Initialize"
    ''' <summary>
    ''' Leaves every field at its default and every list empty, for callers that fill the object
    ''' themselves.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Loads no columns or relations; only the names and Type are set.
    ''' </summary>
    Public Sub New(ByVal MetaDB As metaDB, ByVal DBTable As String, ByVal Description As String)
        Try

            Me.metaDB = MetaDB
            Me.DBTable = DBTable

            ' With a Prefix of "x_" and DBTable "Orders", Table becomes "x_Orders"; a Nothing
            ' MetaDB throws here and Table stays unset while DBTable is already filled.
            Table = MetaDB.Prefix & Me.DBTable
            Type = "Table"

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds columns from an ADO.NET DataTable in its column order; unlike the other constructors
    ''' it accepts a Nothing MetaDB and then uses the bare table name as Table.
    ''' </summary>
    Public Sub New(ByVal MetaDB As metaDB, ByVal DTab As DataTable)
        ' Initialize a new instance of the metaDBTable class.
        ' Load TableSchema into class file
        Dim SQLColumns As String = "*"
        Dim TableFilter As String = ""
        Try
            Me.metaDB = MetaDB
            Me.DBTable = DTab.TableName

            If IsNothing(MetaDB) Then
                Me.Table = Me.DBTable
            Else
                Me.Table = MetaDB.Prefix & Me.DBTable
            End If

            Type = "Table"

            For Each DCol As DataColumn In DTab.Columns
                MetaDBColumns.Add(New metaDBColumn(Me, DCol))
            Next

            ' SQLColumns is "*", so the stored select reads every column of the bracketed table.
            SQLSelect = "Select " & SQLColumns &
                " From [" & DBTable & "] Where " & TableFilter

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads one Access-style table through ADOX for columns and keys, OleDb for its description,
    ''' and a one-row query for column order and autonumber flags; LoadContent limits how much of
    ''' this runs.
    ''' </summary>
    Public Sub New(ByVal MetaDB As metaDB, ByVal ATab As ADOX.Table, ByVal UseADOX As Boolean,
                   Optional ByVal LoadContent As metaDB.LoadContent = metaDB.LoadContent.FullContent)
        Dim Column As ADOX.Column
        Dim Key As ADOX.Key
        Dim ODCol As DataColumn
        Dim NoCol As Integer
        Dim SQLColumns As String = "*"
        Dim DTab As DataTable = Nothing
        Dim SQL As String = ""
        Dim ErrorMessage As String = ""

        Dim OConn As OleDb.OleDbConnection
        Dim TSchema As DataTable
        Dim PrimaryKeys As String
        Dim SequenceOfFirstKeyFound As Integer
        Try
            Me.metaDB = MetaDB
            Me.DBTable = ATab.Name
            Me.Table = MetaDB.Prefix & Me.DBTable
            Type = "Table"

            ' TablesOnly stops here, so such objects have names but no description, columns or
            ' SQLSelect.
            If LoadContent = metaDB.LoadContent.TablesOnly Then Exit Sub

            OConn = New OleDb.OleDbConnection
            OConn.ConnectionString = MetaDB.ConnectData

            OConn.Open()
            ' The restriction array is catalog, schema, table name and table type, so only the
            ' matching base table's schema row comes back.
            TSchema = OConn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables,
                                                New Object() {Nothing, Nothing, Me.DBTable, "TABLE"})
            ' Rows(0) throws when no schema row matched, which the outer Catch turns into a
            ' message box and skips all column loading.
            Me.Description = nz(TSchema.Rows(0).Item("Description"), "")
            OConn.Close()

            ' NoCol is the 1-based position in ADOX column order, handed to each new metaDBColumn.
            NoCol = 0
            For Each Column In ATab.Columns
                NoCol += 1
                MetaDBColumns.Add(New metaDBColumn(Me, NoCol, Column))
            Next

            If LoadContent = metaDB.LoadContent.FullContent Then
                ' A failure while reading keys is swallowed: relations added before the failing
                ' key stay and the rest are skipped, while column loading goes on.
                Try ' Relations on some tables are buggy

                    For Each Key In ATab.Keys
                        MetaDBRelations.Add(New metaDBRelation(Me, Key))
                    Next
                Catch ex As Exception
                End Try
            End If

            PrimaryKeys = PrimaryKey()

            ' Only one row is fetched; the point is the result's column order and AutoIncrement
            ' flags, not the data.
            DTab = New dbTable(MetaDB.ConnectData, "Select top 1 * from [" & ATab.Name & "]", "", False, False,
                               ErrorMessage).DataTable

            For Each MDBCol As metaDBColumn In MetaDBColumns

                ' String.Contains is ordinal, so this test stays case-sensitive despite Option
                ' Compare Text; the brackets stop "[Id]" from matching inside "[OrderId]".
                If PrimaryKeys.Contains("[" & MDBCol.Column & "]") Then  ' Column is in a primary key
                    MDBCol.Key = True
                    MDBCol.Mandatory = True
                    ' Group numbers used here: 2 for key columns, 10 for other columns, and 1 for
                    ' columns placed before the first key below.
                    MDBCol.Group = 2
                    ' Builds the key part of the Where clause with &[Column] placeholders, quoting
                    ' text and Guid keys; for keys Id Integer and Code String it gives "[Id] =
                    ' &[Id] and [Code] = '&[Code]'".
                    If SQL <> "" Then SQL &= " and "
                    SQL &= "[" & MDBCol.Column & "] = "
                    If MDBCol.DataType = "Integer" Then
                        SQL &= "&[" & MDBCol.Column & "]"
                    ElseIf MDBCol.DataType = "Single" Then
                        SQL &= "&[" & MDBCol.Column & "]"
                    ElseIf MDBCol.DataType = "Double" Then
                        SQL &= "&[" & MDBCol.Column & "]"
                    ElseIf MDBCol.DataType = "String" Or MDBCol.DataType = "nvarchar" Then
                        SQL &= "'&[" & MDBCol.Column & "]'"
                    ElseIf MDBCol.DataType = "Guid" Then
                        SQL &= "'&[" & MDBCol.Column & "]'"
                    End If
                Else
                    MDBCol.Key = False
                    MDBCol.Mandatory = False
                    MDBCol.Group = 10
                End If

                ' Sequence is the 1-based position in the query result; if no result column has
                ' the same name, Sequence and Autonumber keep the values set when the column was
                ' built.
                NoCol = 0   ' Find column sequence
                For Each ODCol In DTab.Columns
                    NoCol += 1
                    If ODCol.ColumnName = MDBCol.Column Then
                        MDBCol.Sequence = NoCol
                        MDBCol.Autonumber = ODCol.AutoIncrement
                        Exit For
                    End If
                Next

            Next
            ' 999 is a sentinel for the smallest Sequence among key columns, so a table needs
            ' fewer than 999 columns for it to work.
            SequenceOfFirstKeyFound = 999
            For Each MDBCol As metaDBColumn In MetaDBColumns
                If MDBCol.Key And MDBCol.Sequence < SequenceOfFirstKeyFound Then SequenceOfFirstKeyFound = MDBCol.Sequence
            Next

            ' With keys at positions 3 and 4, columns 1 and 2 become group 1 and mandatory; with
            ' no key the sentinel stays 999 and nothing changes.
            If SequenceOfFirstKeyFound < 999 Then   ' Mark columns before primary key as normally mandatory
                For Each MDBCol As metaDBColumn In MetaDBColumns
                    If MDBCol.Sequence < SequenceOfFirstKeyFound Then
                        MDBCol.Group = 1
                        MDBCol.Mandatory = True
                    End If
                Next
            End If

            ' For the example above this gives "Select * From [Orders] Where [Id] = &[Id] and
            ' [Code] = '&[Code]'".
            SQLSelect = "Select " & SQLColumns &
                " From [" & DBTable & "] Where " & SQL

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Reads a SQL Server table from the catalog views: columns, foreign keys with their column
    ''' pairs, and indexes, each filtered to user tables ('U') with this exact name.
    ''' </summary>
    Public Sub New(ByVal metaDB As metaDB, ByVal DBTable As String, Optional ByVal LoadContent As metaDB.LoadContent = metaDB.LoadContent.FullContent)
        Dim TSchema As DataSet = New DataSet
        Dim SQL As String
        Dim ODTab, ODRel, ODKey, ODIndex As DataTable
        Dim ErrorMessage As String = ""
        Dim ODRow As DataRow
        Dim IndexColumn As DataRow
        Try
            Me.metaDB = metaDB
            Me.DBTable = DBTable

            Table = metaDB.Prefix & DBTable
            Type = "Table"

            ' Doubling single quotes keeps a name such as O'Brien valid inside the quoted literals
            ' below, and If turns a Nothing name into an empty one.
            Dim SQLTableName As String = If(Me.DBTable, "").Replace("'", "''")

            'Get columns
            SQL = ""
            ' Columns come with type name, size, precision, nullability, identity flag and default
            ' text; the left join keeps columns that have no default.
            SQL &= "SELECT" & vbCrLf
            SQL &= " sys.objects.name AS TableName, sys.columns.column_id, sys.columns.name AS ColumnName, sys.systypes.name AS DataType," & vbCrLf
            SQL &= " sys.columns.max_length AS Size, sys.columns.precision, sys.columns.is_nullable AS NullAllowed, sys.columns.is_identity AS Autonumber, sys.syscomments.text AS DefaultValue" & vbCrLf
            SQL &= "FROM" & vbCrLf
            SQL &= " sys.systypes INNER JOIN" & vbCrLf
            SQL &= " sys.objects INNER JOIN" & vbCrLf
            SQL &= " sys.columns ON sys.objects.object_id = sys.columns.object_id ON sys.systypes.xtype = sys.columns.system_type_id LEFT OUTER JOIN" & vbCrLf
            SQL &= " sys.syscomments ON sys.columns.default_object_id = sys.syscomments.id" & vbCrLf
            SQL &= "WHERE" & vbCrLf
            SQL &= " sys.objects.type = 'U' AND" & vbCrLf
            SQL &= " sys.objects.name = '" & SQLTableName & "'" & vbCrLf
            SQL &= "ORDER BY" & vbCrLf
            SQL &= " TableName, sys.columns.column_id, ColumnName"
            ' ErrorMessage is passed by every query in this constructor, so it is reused across
            ' them and is not checked between steps.
            ODTab = New dbTable(metaDB.ConnectData, SQL, "", True, False, ErrorMessage).DataTable

            Dim NoCol As Integer = 0
            ' NoCol counts every row, skipped ones included, so numbers keep the database
            ' positions: a hierarchyid in row 2 makes the next kept column number 3.
            For Each ODRow In ODTab.Rows
                NoCol += 1
                ' Columns of these three types are left out of MetaDBColumns entirely; the
                ' comparison is case-insensitive under Option Compare Text.
                If ODRow("DataType") = "hierarchyid" Or ODRow("DataType") = "geography" Or ODRow("DataType") = "sysname" Then
                Else
                    MetaDBColumns.Add(New metaDBColumn(Me, NoCol, ODRow))
                End If

            Next

            ' Get Relations
            SQL = ""
            ' Lists foreign keys where this table is the referencing side, with the referenced
            ' table and the update and delete action codes.
            SQL &= "SELECT" & vbCrLf
            SQL &= " sys.objects.name AS DBTable," & vbCrLf
            SQL &= " sys.foreign_keys.name AS ForeignKeyName," & vbCrLf
            SQL &= " sys.foreign_keys.type," & vbCrLf
            SQL &= " OBJECT_NAME(sys.foreign_keys.referenced_object_id) AS RelatedTable," & vbCrLf
            SQL &= " sys.foreign_keys.update_referential_action As CascadeUpdate," & vbCrLf
            SQL &= " sys.foreign_keys.delete_referential_action As CascadeDelete," & vbCrLf
            SQL &= " sys.foreign_keys.is_disabled As IsDisabled" & vbCrLf
            SQL &= "FROM" & vbCrLf
            SQL &= " sys.foreign_keys INNER JOIN" & vbCrLf
            SQL &= " sys.objects ON sys.foreign_keys.parent_object_id = sys.objects.object_id" & vbCrLf
            SQL &= "WHERE" & vbCrLf
            SQL &= " sys.objects.type = 'U' AND" & vbCrLf
            SQL &= " sys.objects.name = '" & SQLTableName & "'" & vbCrLf
            SQL &= "ORDER BY" & vbCrLf
            SQL &= " sys.foreign_keys.name"
            ODRel = New dbTable(metaDB.ConnectData, SQL, "ForeignKeys", True, False, ErrorMessage).DataTable
            ' Both tables go into one DataSet so the relation added next can link them, giving
            ' each foreign-key row its column pairs as child rows named RelationColumns.
            TSchema.Tables.Add(ODRel)

            ' Get relation keys
            SQL = ""
            SQL &= "SELECT" & vbCrLf
            SQL &= " sys.objects.name As DBTable," & vbCrLf
            SQL &= " sys.foreign_keys.name As ForeignKeyName," & vbCrLf
            SQL &= " COL_NAME(sys.foreign_key_columns.parent_object_id, sys.foreign_key_columns.parent_column_id) AS ColumnName," & vbCrLf
            SQL &= " COL_NAME(sys.foreign_key_columns.referenced_object_id,sys.foreign_key_columns.referenced_column_id) as RelatedColumnName" & vbCrLf
            SQL &= "FROM" & vbCrLf
            SQL &= " sys.objects INNER JOIN" & vbCrLf
            SQL &= " sys.foreign_keys INNER JOIN" & vbCrLf
            SQL &= " sys.foreign_key_columns ON sys.foreign_keys.object_id = sys.foreign_key_columns.constraint_object_id ON sys.objects.object_id = sys.foreign_keys.parent_object_id" & vbCrLf
            SQL &= "WHERE" & vbCrLf
            SQL &= " sys.objects.type = 'U' AND" & vbCrLf
            SQL &= " sys.objects.name = '" & SQLTableName & "'" & vbCrLf
            SQL &= "ORDER BY" & vbCrLf
            ' Ordering by constraint_column_id keeps the column pairs of a multi-column key in
            ' their declared order.
            SQL &= " sys.foreign_keys.name, sys.foreign_key_columns.constraint_column_id"
            ODKey = New dbTable(metaDB.ConnectData, SQL, "ForeignKeyColumns", True, False, ErrorMessage).DataTable
            TSchema.Tables.Add(ODKey)
            TSchema.Relations.Add("RelationColumns", ODRel.Columns("ForeignKeyName"), ODKey.Columns("ForeignKeyName"))

            For Each ODRow In ODRel.Rows
                MetaDBRelations.Add(New metaDBRelation(Me, ODRow, metaDBRelation.RelationType.KeyForeign))
            Next

            ' Create a table for the indexes
            TSchema = New DataSet
            SQL = ""
            SQL &= "SELECT" & vbCrLf
            SQL &= " sys.objects.name AS DBTable," & vbCrLf
            SQL &= " sys.indexes.name AS IndexName," & vbCrLf
            SQL &= " sys.indexes.is_unique AS IsUnique," & vbCrLf
            SQL &= " sys.indexes.is_primary_key AS IsPrimaryKey," & vbCrLf
            ' The constant columns give index rows the same column names as foreign-key rows,
            ' which metaDBRelation is also built from.
            SQL &= " 0 As CascadeUpdate," & vbCrLf
            SQL &= " 0 As CascadeDelete," & vbCrLf
            SQL &= " null AS RelatedTable" & vbCrLf
            SQL &= "FROM" & vbCrLf
            SQL &= " sys.indexes INNER JOIN" & vbCrLf
            SQL &= " sys.objects ON sys.indexes.object_id = sys.objects.object_id" & vbCrLf
            SQL &= "WHERE" & vbCrLf
            SQL &= " sys.objects.type = 'U' AND" & vbCrLf
            SQL &= " sys.objects.name = '" & SQLTableName & "'" & vbCrLf
            ODIndex = New dbTable(metaDB.ConnectData, SQL, "Indexes", True, False, ErrorMessage).DataTable
            TSchema.Tables.Add(ODIndex)

            ' Get index columns
            SQL = ""
            SQL &= "SELECT" & vbCrLf
            SQL &= " sys.objects.name AS DBTable," & vbCrLf
            SQL &= " sys.indexes.name AS IndexName," & vbCrLf
            SQL &= " sys.indexes.type," & vbCrLf
            SQL &= " COL_NAME(sys.index_columns.object_id, sys.index_columns.column_id) AS ColumnName," & vbCrLf
            SQL &= " Null as RelatedColumnName" & vbCrLf
            SQL &= "FROM" & vbCrLf
            SQL &= " sys.objects INNER JOIN" & vbCrLf
            SQL &= " sys.indexes INNER JOIN" & vbCrLf
            SQL &= " sys.index_columns ON sys.indexes.object_id = sys.index_columns.object_id AND sys.indexes.index_id = sys.index_columns.index_id ON sys.objects.object_id = sys.indexes.object_id" & vbCrLf
            SQL &= "WHERE" & vbCrLf
            SQL &= " sys.objects.type = 'U' AND" & vbCrLf
            SQL &= " sys.objects.name = '" & SQLTableName & "'" & vbCrLf
            SQL &= "ORDER BY" & vbCrLf
            SQL &= " sys.indexes.name, sys.index_columns.index_column_id"
            ODKey = New dbTable(metaDB.ConnectData, SQL, "IndexColumns", True, False, ErrorMessage).DataTable
            TSchema.Tables.Add(ODKey)

            ' Errors while reading indexes are swallowed, so relations and index flags set before
            ' the failure stay and the constructor still finishes.
            Try
                TSchema.Relations.Add("RelationColumns", ODIndex.Columns("IndexName"), ODKey.Columns("IndexName"))
                For Each ODRow In ODIndex.Rows
                    ' A primary key is also unique, so it must be tested first; only indexes that
                    ' are neither add no relation and instead flag their columns.
                    If ODRow("IsPrimaryKey") Then
                        MetaDBRelations.Add(New metaDBRelation(Me, ODRow, metaDBRelation.RelationType.KeyPrimary))
                    ElseIf ODRow("IsUnique") Then
                        MetaDBRelations.Add(New metaDBRelation(Me, ODRow, metaDBRelation.RelationType.KeyUnique))
                    Else
                        For Each IndexColumn In ODRow.GetChildRows("RelationColumns")
                            ' Columns left out above are not in MetaDBColumns, so Find returns
                            ' Nothing for them and no flag is set.
                            Dim Col As metaDBColumn = MetaDBColumns.Find(metaDBColumn.FindByColumn(IndexColumn("ColumnName")))
                            If Not IsNothing(Col) Then Col.Index = True
                        Next
                    End If
                Next
            Catch ex As Exception

            End Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds a table from stored metadata, expecting child relations named DBTableGroups,
    ''' DBGroupColumns, DBTableRoles and DBTableRelations in the row's DataSet; a missing one throws
    ''' and ends in the message box.
    ''' </summary>
    Public Sub New(ByVal metaDB As metaDB, ByVal TRow As DataRow)
        Dim SQL As String = ""
        Dim DisplayNo As Integer = 0
        Try
            Me.metaDB = metaDB

            Table = nz(TRow("Table"), "")
            ' When the stored DBTable is null the prefixed Table name is used in its place.
            DBTable = nz(TRow("DBTable"), Table)
            Caption = nz(TRow("Caption"), "")
            Description = nz(TRow("Description"), "")
            Type = "Table"
            Group = nz(TRow("Group"), "")
            Sequence = nz(TRow("Sequence"), 0)
            History = nz(TRow("History"), False)
            Shadow = nz(TRow("Shadow"), False)
            DB = nz(TRow("DB"), "")

            Dim DBTableGroups() As DataRow = TRow.GetChildRows("DBTableGroups")
            For Each DBGroup As DataRow In DBTableGroups

                ' DisplayNo runs across all groups: a first group with three shown columns uses 1
                ' to 3 and the next group starts at 4.
                Dim DBTableGroup As metaDBTableGroup = New metaDBTableGroup(Me, DBGroup)
                Dim DBGroupColumns() As DataRow = DBGroup.GetChildRows("DBGroupColumns")
                For Each DBGroupColumn As DataRow In DBGroupColumns
                    Dim DBColumn As metaDBColumn = New metaDBColumn(DBTableGroup, DBGroupColumn)
                    ' Skipped columns get no display number and stay out of the group's list, but
                    ' are still added to the table's MetaDBColumns.
                    If DBColumn.Skip = False Then
                        DisplayNo += 1
                        DBColumn.DisplaySequence = DisplayNo
                        DBTableGroup.metaDBColumns.Add(DBColumn)
                    End If
                    MetaDBColumns.Add(DBColumn)
                Next
                ' A group whose columns were all skipped is not kept, though its columns remain in
                ' MetaDBColumns.
                If DBTableGroup.metaDBColumns.Count > 0 Then MetaDBTableGroups.Add(DBTableGroup)
            Next

            ' Extract table role
            Dim TRoles() As DataRow = TRow.GetChildRows("DBTableRoles")
            For Each TableRole As DataRow In TRoles
                MetaDBTableRoles.Add(New metaDBTableRole(Me, TableRole))
            Next

            ' Extract table relations
            Dim TRels() As DataRow = TRow.GetChildRows("DBTableRelations")
            For Each TableRel As DataRow In TRels
                MetaDBRelations.Add(New metaDBRelation(Me, TableRel))
            Next
        Catch ex As Exception
            ' Groups, roles and relations read before an error stay in their lists.
            MsgBox(ex.ToString)
        End Try
    End Sub


#End Region
End Class
