' Builds a text script that brings one table's database schema in line with its metadata, for SQL
' Server (with WebService handled the same way) or MS Access. A table flagged as new is handed to
' SQLCreate, with role grants added. Otherwise the script is built from each changed column, then
' each changed relation, then each foreign key of other tables that points at this table, with
' statements sorted into separate buckets. The buckets are joined so that indexes, defaults and
' constraints are dropped before the columns change and created again afterwards. Option Compare
' Text makes the = and <> string comparisons here case-insensitive, so data type names and default
' values such as "true" match whatever their case. The method clears MetaDBChildRelations and
' resets the class field SQLRelations on each update call, so both are reused from call to call.
Option Compare Text

Imports Utilities
Imports System.Windows.Forms

Partial Public Class metaDBTable

    ''' <summary>
    ''' Returns the full script. It returns an empty string both when nothing differs and when an
    ''' exception is caught. CheckExist adds If Exists tests against sysobjects in front of several
    ''' SQL Server statements. It has no effect on MS Access output, because every use of it sits
    ''' inside a SQL Server or WebService branch.
    ''' </summary>
    Public Function SQLUpdate(Optional ByVal DatabaseType As DB.DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer, Optional ByVal CheckExist As Boolean = False) As String
        'Go through the defined meta data and generate statements to update the database table
        Dim SQL As String = ""
        Dim SQLKey As String = ""
        ' Each bucket holds one kind of statement, and the return line joins them in a fixed
        ' order. The bucket a statement lands in therefore decides whether it runs before or after
        ' the column changes collected in SQL.
        Dim SQLKeyDrop As String = ""
        Dim SQLIndexDrop As String = ""
        Dim SQLIndexCreate As String = ""
        Dim SQLDefaultDrop As String = ""
        Dim SQLDefaultCreate As String = ""
        Dim SQLRelationsDrop As String = ""
        Dim SQLRelationsCreate As String = ""
        Dim SQLAccessRoleGrant As String = ""



        ' Any exception while the script is built is caught at the end, shown in a message box and
        ' turned into an empty result.
        Try
            Dim SQLIndex As String
            'set child Relation table list
            MetaDBChildRelations.Clear()

            ' Status applies to the table as a whole. A new table skips the per-column comparison
            ' entirely and gets its CREATE script plus grants.
            If Status = metaDB.Status.NewTable Then
                'if table not yet exist, then create new table on database
                If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                    ' Grants are built only for SQL Server and WebService, and always with the
                    ' SQLServer dialect, so WebService output matches SQL Server output; MS Access
                    ' gets no grants.
                    For Each TableRole In MetaDBTableRoles
                        SQLAccessRoleGrant += TableRole.SQLGrantRoleAccess(MetaDataUtilities2.DB.DatabaseType.SQLServer)
                    Next
                End If

                ' SQLCreate is called with False as its second argument, and the grant text is
                ' appended after the whole CREATE script.
                Return SQLCreate(DatabaseType, False) + SQLAccessRoleGrant
            Else
                'if table already exist on database, then update table
                SQLRelations = ""
                ' SQLRelations is a class-level field, not a local variable, so resetting it just
                ' above keeps its foreign-key statements limited to this call.
                SQL = ""
                'get list of columns to update
                For Each TableColumn In (From col As metaDBColumn In MetaDBColumns Where col.Status <> metaDB.Status.Unchanged Order By col.Sequence)
                    ' The query skips Unchanged columns and orders the rest by Sequence, so
                    ' statements appear in column order. Each pass builds one column's statements
                    ' in SQLColumn before they are appended to SQL.
                    Dim SQLColumn As String

                    ' IndexAdded is handled on its own. The column itself is not altered; only an
                    ' index named after the table and column is created. For example, table Orders
                    ' and column CustomerId give Orders_CustomerId_Index.
                    If TableColumn.Status = metaDB.Status.IndexAdded Then
                        'if index added then add index
                        SQLIndex = DBTable + "_" + TableColumn.Column + "_Index"
                        If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                            ' SQL Server statements end with a GO line, the batch separator read
                            ' by its command-line and management tools. The MS Access form below
                            ' ends in a semicolon instead.
                            SQLIndexCreate += "CREATE INDEX [" + SQLIndex + "] ON [" + DBTable + "] ([" + TableColumn.Column + "])" & vbCrLf & "GO" & vbCrLf
                        ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                            SQLIndexCreate += "CREATE INDEX [" + SQLIndex + "] ON [" + DBTable + "] ([" + TableColumn.Column + "]);" & vbCrLf
                        End If
                    Else 'otherwise add or modify column
                        'initialize sql to update column
                        SQLColumn = ""

                        'if data type change, drop and recreate all relations to be sure
                        If Not TableColumn.Status = metaDB.Status.NewColumn Then
                            ' Any change to an existing column flags every relation whose column
                            ' list contains that column. Those relations are then dropped and
                            ' recreated in the relation loop below. New columns are skipped here.
                            For Each TableRelation In MetaDBRelations
                                ' The match is a case-insensitive substring search on the
                                ' bracketed name. Column Id matches a list containing [Id] but not
                                ' [OrderId], because the brackets anchor both ends of the name.
                                If InStr(TableRelation.ColumnList(), "[" + TableColumn.Column + "]", CompareMethod.Text) <> 0 Then
                                    TableRelation.Status = metaDB.Status.RelationChanged
                                End If
                            Next
                        End If

                        'if column deleted drop it
                        If TableColumn.Status = metaDB.Status.DeleteColumn Then
                            ' Deleting a column on SQL Server first drops its index and its
                            ' default constraint, named with the same patterns used when they are
                            ' created further down.
                            If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                'remove index and constraints
                                SQLIndex = DBTable + "_" + TableColumn.Column + "_Index"
                                ' The index drop goes into this column's own statements, so it
                                ' runs just before DROP COLUMN. The default drop goes into
                                ' SQLDefaultDrop instead and runs near the start of the script.
                                SQLColumn += "DROP INDEX [" + DBTable + "].[" + SQLIndex + "]" & vbCrLf & "GO" & vbCrLf
                                SQLDefaultDrop += "Alter Table [" + DBTable + "] Drop Constraint [DF_" + DBTable + "_" + TableColumn.Column + "]" & vbCrLf & "GO" & vbCrLf
                            End If
                            ' A deleted column gets no type, nullability, default or index
                            ' handling; control goes straight to the terminator added after this
                            ' If block.
                            SQLColumn += "ALTER TABLE [" + DBTable + "] DROP COLUMN [" + TableColumn.Column + "]"
                        Else
                            'add or modify column
                            'set sql column statement according to attributes
                            If DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                                If TableColumn.Status = metaDB.Status.NewColumn Then
                                    ' New columns use ADD and existing ones ALTER COLUMN. The type
                                    ' text comes from MSAccessDataType here and from
                                    ' SQLServerDataType in the other branch. Both the name and the
                                    ' type are passed through lpad with widths 60 and 20.
                                    SQLColumn += "ALTER TABLE [" + DBTable + "] ADD " + lpad("[" + TableColumn.Column + "]", 60) + " " + lpad(TableColumn.MSAccessDataType(), 20)
                                Else
                                    SQLColumn += "ALTER TABLE [" + DBTable + "] ALTER COLUMN " + lpad("[" + TableColumn.Column + "]", 60) + " " + lpad(TableColumn.MSAccessDataType(), 20)
                                End If
                            Else
                                If TableColumn.Status = metaDB.Status.NewColumn Then
                                    SQLColumn += "ALTER TABLE [" + DBTable + "] ADD " + lpad("[" + TableColumn.Column + "]", 60) + " " + lpad(TableColumn.SQLServerDataType(), 20)
                                Else
                                    SQLColumn += "ALTER TABLE [" + DBTable + "] ALTER COLUMN " + lpad("[" + TableColumn.Column + "]", 60) + " " + lpad(TableColumn.SQLServerDataType(), 20)
                                End If
                            End If
                            'set primary key list
                            If TableColumn.Key Then
                                If SQLKey <> "" Then SQLKey += ", "
                                SQLKey += " [" + TableColumn.Column + "]"
                            End If
                            'set column identity
                            If TableColumn.Autonumber Then
                                ' Identity (1,1) for SQL Server and AutoIncrement for MS Access
                                ' are appended right after the type, so they come before any Null
                                ' or default text added later.
                                If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                    SQLColumn += " Identity (1,1)"
                                ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                                    SQLColumn += " AutoIncrement"
                                End If
                            End If
                            'set column mandatory unless when auto number
                            If TableColumn.Key Or TableColumn.Mandatory Or TableColumn.Autonumber Or TableColumn.DataType = "Boolean" Then
                                ' Autonumber columns pass the outer test but are excluded here.
                                ' They therefore get neither Not Null handling nor the trailing
                                ' Null of the outer Else. Only Key, Mandatory or Boolean columns
                                ' reach the nullability rules.
                                If Not TableColumn.Autonumber Then
                                    If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                        ' A new Not Null column on SQL Server is built in steps:
                                        ' add it without Not Null, fill NULLs in existing rows
                                        ' with a fixed value, then apply the Not Null form. Adding
                                        ' a Not Null column without a default to a table that
                                        ' already has rows is rejected by SQL Server.
                                        If TableColumn.Status = metaDB.Status.NewColumn Then
                                            ' A String column named Setup is filled with the
                                            ' literal 'DK' before the Not Null step. Other String
                                            ' columns fall through to the last branch, which has
                                            ' no fill.
                                            If TableColumn.DataType = "String" And TableColumn.Column = "Setup" Then
                                                Dim SQLAddColumn, SQLSetDefault As String
                                                ' SQLAddColumn is a copy of the ADD statement with
                                                ' Not Null appended. The copy is passed to change
                                                ' with the ' ADD ' and ' ALTER COLUMN ' fragments
                                                ' before it is placed after the UPDATE.
                                                SQLAddColumn = SQLColumn + " Not Null"
                                                SQLSetDefault = "UPDATE [" + DBTable + "] SET [" + TableColumn.Column + "] = 'DK' WHERE [" + TableColumn.Column + "] IS NULL"
                                                change(SQLAddColumn, " ADD ", " ALTER COLUMN ")
                                                SQLColumn += vbCrLf + "GO" + vbCrLf + SQLSetDefault + vbCrLf + "GO" + vbCrLf + SQLAddColumn
                                            ElseIf TableColumn.DataType = "Boolean" Then
                                                Dim SQLAddColumn, SQLSetDefault As String
                                                SQLAddColumn = SQLColumn + " Not Null"
                                                ' For a new Boolean column the fill value follows
                                                ' its default. "1", "-1" or "True" in any case fill
                                                ' 1; anything else, including an empty default,
                                                ' fills 0.
                                                If TableColumn.DefaultValue = "1" Or TableColumn.DefaultValue = "-1" Or TableColumn.DefaultValue = "True" Then
                                                    SQLSetDefault = "UPDATE [" + DBTable + "] SET [" + TableColumn.Column + "] = 1 WHERE [" + TableColumn.Column + "] IS NULL"
                                                Else
                                                    SQLSetDefault = "UPDATE [" + DBTable + "] SET [" + TableColumn.Column + "] = 0 WHERE [" + TableColumn.Column + "] IS NULL"
                                                End If
                                                change(SQLAddColumn, " ADD ", " ALTER COLUMN ")
                                                SQLColumn += vbCrLf + "GO" + vbCrLf + SQLSetDefault + vbCrLf + "GO" + vbCrLf + SQLAddColumn
                                            ElseIf TableColumn.DataType = "Integer" Or TableColumn.DataType = "Single" Or TableColumn.DataType = "Double" Then
                                                ' Integer, Single and Double columns are filled with
                                                ' 0. For example, table T with new column Qty gives
                                                ' ADD [Qty] and its type, GO, UPDATE [T] SET [Qty] =
                                                ' 0 WHERE [Qty] IS NULL, GO, then the Not Null form.
                                                Dim SQLAddColumn, SQLSetDefault As String
                                                SQLAddColumn = SQLColumn + " Not Null"
                                                SQLSetDefault = "UPDATE [" + DBTable + "] SET [" + TableColumn.Column + "] = 0 WHERE [" + TableColumn.Column + "] IS NULL"
                                                change(SQLAddColumn, " ADD ", " ALTER COLUMN ")
                                                SQLColumn += vbCrLf + "GO" + vbCrLf + SQLSetDefault + vbCrLf + "GO" + vbCrLf + SQLAddColumn
                                            Else
                                                ' Other data types get no UPDATE, so nothing
                                                ' replaces NULLs before the Not Null form runs.
                                                Dim SQLAddColumn As String
                                                SQLAddColumn = SQLColumn + " Not Null"
                                                change(SQLAddColumn, " ADD ", " ALTER COLUMN ")
                                                SQLColumn += vbCrLf + "GO" + vbCrLf + SQLAddColumn
                                            End If
                                        Else
                                            ' For existing columns SQLColumn is replaced by the
                                            ' UPDATE followed by ALTER COLUMN with Not Null, so
                                            ' the plain ALTER built above is discarded. Unlike the
                                            ' new-column case, a Boolean column here is always
                                            ' filled with 0, whatever its default.
                                            If TableColumn.DataType = "String" And TableColumn.Column = "Setup" Then
                                                Dim SQLSetDefault, SQLAlterColumn As String
                                                SQLAlterColumn = SQLColumn + " Not Null"
                                                SQLSetDefault = "UPDATE [" + DBTable + "] SET [" + TableColumn.Column + "] = 'DK' WHERE [" + TableColumn.Column + "] IS NULL"
                                                SQLColumn = SQLSetDefault + vbCrLf + "GO" + vbCrLf + SQLAlterColumn
                                            ElseIf TableColumn.DataType = "Boolean" Then
                                                Dim SQLSetDefault, SQLAlterColumn As String
                                                SQLAlterColumn = SQLColumn + " Not Null"
                                                SQLSetDefault = "UPDATE [" + DBTable + "] SET [" + TableColumn.Column + "] = 0 WHERE [" + TableColumn.Column + "] IS NULL"
                                                SQLColumn = SQLSetDefault + vbCrLf + "GO" + vbCrLf + SQLAlterColumn
                                            ElseIf TableColumn.DataType = "Integer" Or TableColumn.DataType = "Single" Or TableColumn.DataType = "Double" Then
                                                Dim SQLSetDefault, SQLAlterColumn As String
                                                SQLAlterColumn = SQLColumn + " Not Null"
                                                SQLSetDefault = "UPDATE [" + DBTable + "] SET [" + TableColumn.Column + "] = 0 WHERE [" + TableColumn.Column + "] IS NULL"
                                                SQLColumn = SQLSetDefault + vbCrLf + "GO" + vbCrLf + SQLAlterColumn
                                            Else
                                                ' With no fill value the plain ALTER COLUMN is kept
                                                ' and the Not Null version is appended after a GO,
                                                ' so the column is altered twice in sequence.
                                                Dim SQLAlterColumn As String
                                                SQLAlterColumn = SQLColumn + " Not Null"
                                                SQLColumn += vbCrLf + "GO" + vbCrLf + SQLAlterColumn
                                            End If
                                            'add child relation list
                                            If TableColumn.Key Then
                                                ' Altering an existing key column collects every
                                                ' relation, in any table of the parent metaDB, whose
                                                ' RelatedTable equals this table's Table. Each such
                                                ' key column adds the whole set again, so two
                                                ' changed key columns list each relation twice.
                                                For Each OtherTable In Me.metaDB.metaDBTables
                                                    For Each OtherRelation In OtherTable.MetaDBRelations
                                                        ' The comparison uses Table rather than DBTable, and
                                                        ' it is case-insensitive under Option Compare Text.
                                                        If OtherRelation.RelatedTable = Table Then
                                                            MetaDBChildRelations.Add(OtherRelation)
                                                        End If
                                                    Next
                                                Next
                                            End If
                                        End If
                                    Else
                                        ' MS Access gets the add, fill and alter sequence only for
                                        ' the String column Setup, with semicolons in place of GO.
                                        ' Other mandatory columns are added or altered without any
                                        ' Not Null text.
                                        If TableColumn.Status = metaDB.Status.NewColumn Then
                                            If TableColumn.DataType = "String" And TableColumn.Column = "Setup" Then
                                                Dim SQLAddColumn, SQLSetDefault As String
                                                SQLAddColumn = SQLColumn + " Not Null"
                                                SQLSetDefault = "UPDATE [" + DBTable + "] SET [" + TableColumn.Column + "] = 'DK' WHERE [" + TableColumn.Column + "] IS NULL"
                                                change(SQLAddColumn, " ADD ", " ALTER COLUMN ")
                                                SQLColumn += ";" + vbCrLf + vbCrLf + SQLSetDefault + ";" + vbCrLf + vbCrLf + SQLAddColumn
                                            End If
                                        Else
                                            'add child relation list
                                            If TableColumn.Key Then
                                                ' This is the same child-relation collection as in
                                                ' the SQL Server branch, so existing MS Access key
                                                ' columns also feed the child-relation loop below.
                                                For Each OtherTable In Me.metaDB.metaDBTables
                                                    For Each OtherRelation In OtherTable.MetaDBRelations
                                                        If OtherRelation.RelatedTable = Table Then
                                                            MetaDBChildRelations.Add(OtherRelation)
                                                        End If
                                                    Next
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' Columns that are not key, mandatory, autonumber or Boolean get
                                ' an explicit Null, so an ALTER COLUMN also removes an earlier Not
                                ' Null.
                                If Not TableColumn.Autonumber Then SQLColumn += " Null"
                            End If
                            'add default
                            If TableColumn.DataType = "Boolean" Then
                                'for boolean value
                                If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                    'drop constraint
                                    If CheckExist Then
                                        ' On SQL Server each Boolean column's default constraint
                                        ' is dropped and then added again, because a default
                                        ' constraint cannot be altered in place. The name
                                        ' DF_<table>_<column> has to match the one created below.
                                        ' With CheckExist, the If Exists test governs only the
                                        ' following drop.
                                        SQLDefaultDrop += "If Exists (Select * From sysobjects Where id = object_id(N'[DF_" + DBTable + "_" + TableColumn.Column + "]'))" + vbCrLf
                                    End If
                                    SQLDefaultDrop += "Alter Table [" + DBTable + "] Drop Constraint [DF_" + DBTable + "_" + TableColumn.Column + "]" & vbCrLf & "GO" & vbCrLf
                                End If
                                'set default as -1 ( True ) /  0 ( False )
                                If TableColumn.DefaultValue = "1" Or TableColumn.DefaultValue = "-1" Or TableColumn.DefaultValue = "True" Then
                                    ' SQL Server stores the default as 1 or 0 in a separate named
                                    ' constraint. MS Access puts DEFAULT -1 or 0 inline on the
                                    ' column statement.
                                    If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                        SQLDefaultCreate += "Alter Table [" + DBTable + "] Add Constraint [DF_" + DBTable + "_" + TableColumn.Column + "]  Default ((1)) FOR [" + TableColumn.Column + "]" & vbCrLf & "GO" & vbCrLf & vbCrLf
                                    ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                                        SQLColumn += " DEFAULT -1"
                                    End If
                                Else
                                    If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                        SQLDefaultCreate += "Alter Table [" + DBTable + "] Add Constraint [DF_" + DBTable + "_" + TableColumn.Column + "]  Default ((0)) FOR [" + TableColumn.Column + "]" & vbCrLf & "GO" & vbCrLf & vbCrLf
                                    Else
                                        ' This Else covers every type other than SQL Server and
                                        ' WebService, while the True case above tests for MS
                                        ' Access explicitly.
                                        SQLColumn += " DEFAULT 0"
                                    End If
                                End If
                            ElseIf nz(TableColumn.DefaultValue, "") <> "" AndAlso Not TableColumn.DefaultValue.Contains("&") AndAlso Not TableColumn.DefaultValue.Contains("@") AndAlso Not TableColumn.DefaultValue.Contains("#") AndAlso Not TableColumn.DefaultValue.Contains("ValueNo") Then
                                'for non boolean data type
                                If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                    'drop constraint
                                    If CheckExist Then
                                        ' Only a non-empty default that has no &, @, # or ValueNo
                                        ' reaches this branch. Other defaults are treated like no
                                        ' default, so their constraint is only dropped. Contains
                                        ' is case-sensitive, unlike the = comparisons in this
                                        ' file.
                                        SQLDefaultDrop += "If Exists (Select * From sysobjects Where id = object_id(N'[DF_" + DBTable + "_" + TableColumn.Column + "]'))" + vbCrLf
                                    End If
                                    SQLDefaultDrop += "Alter Table [" + DBTable + "] Drop Constraint [DF_" + DBTable + "_" + TableColumn.Column + "]" & vbCrLf & "GO" & vbCrLf
                                End If
                                ' Only String, String(Max), Bit, Integer, Single and Double get a
                                ' new default. Other data types keep the drop above with nothing
                                ' recreated.
                                If TableColumn.DataType = "String" Or TableColumn.DataType = "String(Max)" Then
                                    'for string data type, add constraint in this manner
                                    If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                        ' Single quotes are doubled, so a default of it's is
                                        ' emitted as the literal 'it''s'.
                                        SQLDefaultCreate += "Alter Table [" + DBTable + "] Add Constraint [DF_" + DBTable + "_" + TableColumn.Column + "]  Default (('" + TableColumn.DefaultValue.Replace("'", "''") + "')) For [" + TableColumn.Column + "]" & vbCrLf & "GO" & vbCrLf & vbCrLf
                                    ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                                        SQLColumn += " DEFAULT '" + TableColumn.DefaultValue.Replace("'", "''") + "'"
                                    End If
                                ElseIf TableColumn.DataType = "Bit" Or TableColumn.DataType = "Integer" Or TableColumn.DataType = "Single" Or TableColumn.DataType = "Double" Then
                                    'for numeric data type add constraint in this manner
                                    If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                        ' Commas become dots, so a default written with a decimal
                                        ' comma such as 2,5 is emitted as 2.5. The value is
                                        ' otherwise inserted unquoted.
                                        SQLDefaultCreate += "Alter Table [" + DBTable + "] Add Constraint [DF_" + DBTable + "_" + TableColumn.Column + "]  Default (" + TableColumn.DefaultValue.Replace(",", ".") + ") For [" + TableColumn.Column + "]" & vbCrLf & "GO" & vbCrLf & vbCrLf
                                    ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                                        SQLColumn += " DEFAULT " + TableColumn.DefaultValue.Replace(",", ".")
                                    End If
                                End If
                            Else
                                'no default, remove constraint in sql server
                                If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                    'drop constraint
                                    If CheckExist Then
                                        SQLDefaultDrop += "If Exists (Select * From sysobjects Where id = object_id(N'[DF_" + DBTable + "_" + TableColumn.Column + "]'))" + vbCrLf
                                    End If
                                    ' When there is no usable default, the SQL Server script still
                                    ' drops DF_<table>_<column>, which removes any default the
                                    ' column had.
                                    SQLDefaultDrop += "Alter Table [" + DBTable + "] Drop Constraint [DF_" + DBTable + "_" + TableColumn.Column + "]" & vbCrLf & "GO" & vbCrLf
                                End If
                            End If

                            'add index for keys and index
                            If TableColumn.Key Or TableColumn.Index Then
                                ' Key and indexed columns have their index dropped before the
                                ' column statements and created again after them, under the same
                                ' name as in the IndexAdded case.
                                SQLIndex = DBTable + "_" + TableColumn.Column + "_Index"
                                If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                    If CheckExist Then
                                        SQLIndexCreate += "If Exists (Select * From sysobjects Where id = object_id(N'[" + SQLIndex + "]') And OBJECTPROPERTY(id, N'IsIndex') = 1)" + vbCrLf
                                    End If
                                    ' SQL Server names the index as table.index in DROP INDEX,
                                    ' whereas MS Access uses the form index On table.
                                    SQLIndexDrop += "Drop   index [" + DBTable + "].[" + SQLIndex + "]" & vbCrLf & "GO" & vbCrLf
                                    SQLIndexCreate += "Create index [" + SQLIndex + "] on [" + DBTable + "] ([" + TableColumn.Column + "])" & vbCrLf & "GO" & vbCrLf
                                ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                                    SQLIndexDrop += "Drop   index " + SQLIndex + " On " + DBTable + ";" & vbCrLf
                                    SQLIndexCreate += "Create index [" + SQLIndex + "] on [" + DBTable + "] ([" + TableColumn.Column + "]);" & vbCrLf
                                End If
                            End If

                        End If 'delete column

                        ' Every column's statements are closed here with GO or a semicolon,
                        ' including a deleted column's DROP COLUMN. Any other DatabaseType value
                        ' gets no terminator.
                        If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                            SQLColumn += vbCrLf + "GO" + vbCrLf + vbCrLf
                        ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                            SQLColumn += ";" + vbCrLf + vbCrLf
                        End If

                        SQL += SQLColumn 'added sql column to sql string
                    End If 'add column
                Next
                'deal with table relations and constraints

                For Each TableRelation In (From rel In MetaDBRelations Where rel.Status <> metaDB.Status.Unchanged)
                    ' Only relations whose Status is not Unchanged are visited, including those
                    ' the column loop flagged RelationChanged.
                    If TableRelation.Status = metaDB.Status.RelationDeleted Then
                        'if relation deleted remove it
                        If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                            If CheckExist Then
                                SQLRelationsCreate += "If Exists (Select * From SysObjects Where id = object_id(N'[" + TableRelation.Relation + "]') And OBJECTPROPERTY(id, N'IsConstraint') = 1)" + vbCrLf
                            End If
                            ' The drop name is passed through nz with RelationOrg as the first
                            ' argument and Relation as the alternative.
                            SQLRelationsDrop += "Alter Table [" + DBTable + "] Drop Constraint [" + nz(TableRelation.RelationOrg, TableRelation.Relation) + "]" + vbCrLf + "GO" + vbCrLf
                        ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                            SQLRelationsDrop += "Alter Table [" + DBTable + "] Drop Constraint [" + nz(TableRelation.RelationOrg, TableRelation.Relation) + "];" + vbCrLf
                        End If
                    Else
                        ' Changed or new primary keys are dropped and recreated. SQL Server drops
                        ' them under the current Relation name. MS Access drops them only when the
                        ' relation is not new and RelationOrg is set.
                        If TableRelation.Type = metaDBRelation.RelationType.KeyPrimary Then
                            'deal with primary key
                            If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                If CheckExist Then
                                    SQLRelationsCreate += "If Exists (Select * From SysObjects Where id = object_id(N'[" + TableRelation.Relation + "]') And OBJECTPROPERTY(id, N'IsConstraint') = 1)" + vbCrLf
                                End If
                                SQLRelationsDrop += "Alter Table [" + DBTable + "] Drop Constraint [" + TableRelation.Relation + "]" + vbCrLf + "GO" + vbCrLf
                                ' Primary key and unique statements go to SQLRelationsCreate,
                                ' which runs after the column changes, index creation and
                                ' defaults.
                                SQLRelationsCreate += "Alter Table [" + DBTable + "] Add Constraint [" + TableRelation.Relation + "] Primary Key (" + TableRelation.ColumnList() + ")"
                                SQLRelationsCreate += vbCrLf + "GO" + vbCrLf + vbCrLf
                            ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                                If TableRelation.Status <> metaDB.Status.NewRelation AndAlso TableRelation.RelationOrg <> "" Then
                                    SQLRelationsDrop += "Alter Table [" + DBTable + "] Drop Constraint [" + nz(TableRelation.RelationOrg, TableRelation.Relation) + "];" + vbCrLf
                                End If
                                SQLRelationsCreate += "Alter Table [" + DBTable + "] Add Constraint [" + TableRelation.Relation + "] Primary Key (" + TableRelation.ColumnList() + ");" + vbCrLf
                            End If
                        ElseIf TableRelation.Type = metaDBRelation.RelationType.KeyUnique Then
                            'deal with unique key
                            If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                If CheckExist Then
                                    SQLRelationsDrop += "If Exists (Select * From SysObjects Where id = object_id(N'[" + TableRelation.Relation + "]') And OBJECTPROPERTY(id, N'IsConstraint') = 1)" + vbCrLf
                                End If
                                SQLRelationsDrop += "Alter Table [" + DBTable + "] Drop Constraint [" + nz(TableRelation.RelationOrg, TableRelation.Relation) + "]" + vbCrLf + "GO" + vbCrLf
                                SQLRelationsCreate += "Alter Table [" + DBTable + "] Add Constraint [" + TableRelation.Relation + "] Unique (" + TableRelation.ColumnList() + ")"
                                SQLRelationsCreate += vbCrLf + "GO" + vbCrLf + vbCrLf
                            ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                                If TableRelation.Status <> metaDB.Status.NewRelation AndAlso TableRelation.RelationOrg <> "" Then
                                    SQLRelationsDrop += "Alter Table [" + DBTable + "] Drop Constraint [" + nz(TableRelation.RelationOrg, TableRelation.Relation) + "];" + vbCrLf
                                End If
                                SQLRelationsCreate += "Alter Table [" + DBTable + "] Add Constraint [" + TableRelation.Relation + "] Unique (" + TableRelation.ColumnList() + ");" + vbCrLf
                            End If
                        ElseIf TableRelation.Type = metaDBRelation.RelationType.KeyForeign Then
                            ' Enforced foreign keys are dropped here and added again through
                            ' SQLRelations. Unenforced ones are only dropped, so no constraint
                            ' remains for them.
                            If TableRelation.Enforce Then
                                If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                    'if enforced foreign key
                                    If CheckExist Then
                                        SQLKeyDrop += "If Exists (Select * From SysObjects Where id = object_id(N'[" + TableRelation.Relation + "]') And OBJECTPROPERTY(id, N'IsConstraint') = 1)" + vbCrLf
                                    End If
                                    SQLKeyDrop += "Alter Table [" + DBTable + "] Drop Constraint [" + TableRelation.Relation + "]" + vbCrLf + "GO" + vbCrLf
                                ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                                    If TableRelation.Status <> metaDB.Status.NewRelation Then
                                        SQLKeyDrop += "Alter Table [" + DBTable + "] Drop Constraint [" + nz(TableRelation.RelationOrg, TableRelation.Relation) + "];" + vbCrLf
                                    End If
                                End If
                                ' The add statement goes to the class field SQLRelations and is
                                ' not part of the returned script. A sample result is Add
                                ' Constraint [FK] Foreign Key ([CustId]) References [Customers]
                                ' ([Id]) On Delete Cascade.
                                SQLRelations += "Alter Table [" + DBTable + "] Add Constraint [" + TableRelation.Relation + "] Foreign Key (" + TableRelation.ColumnList() + ") "
                                SQLRelations += "References [" + TableRelation.RelatedDBTable + "] (" + TableRelation.RelatedColumnList() + ")"
                                If TableRelation.CascadeUpdate Then SQLRelations += " On Update Cascade"
                                If TableRelation.CascadeDelete Then SQLRelations += " On Delete Cascade"
                                If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                    SQLRelations += vbCrLf + "GO" + vbCrLf
                                ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                                    SQLRelations += ";" + vbCrLf
                                End If
                            Else
                                'if not enforced foreign key
                                If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                    If CheckExist Then
                                        SQLKeyDrop += "If Exists (Select * From SysObjects Where id = object_id(N'[" + TableRelation.Relation + "]') And OBJECTPROPERTY(id, N'IsConstraint') = 1)" + vbCrLf
                                    End If
                                    SQLKeyDrop += "Alter Table [" + DBTable + "] Drop Constraint [" + TableRelation.Relation + "]" + vbCrLf + "GO" + vbCrLf
                                ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                                    If TableRelation.Status <> metaDB.Status.NewRelation Then
                                        SQLKeyDrop += "Alter Table [" + DBTable + "] Drop Constraint [" + nz(TableRelation.RelationOrg, TableRelation.Relation) + "];" + vbCrLf
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next

                'add child relation constraint
                For Each ChildRelation In MetaDBChildRelations
                    ' Only enforced foreign keys among the collected child relations are rebuilt.
                    ' A relation collected twice gets its drop and its add twice.
                    If ChildRelation.Type = metaDBRelation.RelationType.KeyForeign Then
                        If ChildRelation.Enforce Then
                            'if enforced foreign key
                            If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                If CheckExist Then
                                    SQLKeyDrop += "If Exists (Select * From SysObjects Where id = object_id(N'[" + ChildRelation.Relation + "]') And OBJECTPROPERTY(id, N'IsConstraint') = 1)" + vbCrLf
                                End If
                                ' Both the drop and the add name DBTable, the table being updated,
                                ' as the table to alter, using the child relation's own constraint
                                ' name and column lists.
                                SQLKeyDrop += "Alter Table [" + DBTable + "] Drop Constraint [" + ChildRelation.Relation + "]" + vbCrLf + "GO" + vbCrLf
                            ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                                If ChildRelation.Status <> metaDB.Status.NewRelation Then
                                    SQLKeyDrop += "Alter Table [" + DBTable + "] Drop Constraint [" + ChildRelation.RelationOrg + "];" + vbCrLf
                                End If
                            End If
                            SQLRelations += "Alter Table [" + DBTable + "] Add Constraint [" + ChildRelation.Relation + "] Foreign Key (" + ChildRelation.ColumnList() + ") "
                            SQLRelations += "References [" + ChildRelation.RelatedDBTable + "] (" + ChildRelation.RelatedColumnList() + ")"
                            If ChildRelation.CascadeUpdate Then SQLRelations += " On Update Cascade"
                            If ChildRelation.CascadeDelete Then SQLRelations += " On Delete Cascade"
                            If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
                                SQLRelations += vbCrLf + "GO" + vbCrLf
                            ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
                                SQLRelations += ";" + vbCrLf
                            End If
                        End If
                    End If
                Next

            End If
            'set sql for new table ( not used anymore already exist if new table )
            If Status = metaDB.Status.NewTable Then
                SQLIndexDrop = ""
                SQLRelationsDrop = ""
                SQLKeyDrop = ""
            End If

            ' A blank line follows each non-empty bucket, and empty buckets add nothing. A table
            ' whose changes produce no statements therefore yields an empty string.
            If SQLIndexDrop <> "" Then SQLIndexDrop += vbCrLf
            If SQLIndexCreate <> "" Then SQLIndexCreate += vbCrLf
            If SQLDefaultDrop <> "" Then SQLDefaultDrop += vbCrLf
            If SQLRelationsDrop <> "" Then SQLRelationsDrop += vbCrLf
            If SQLRelationsCreate <> "" Then SQLRelationsCreate += vbCrLf
            If SQLKeyDrop <> "" Then SQLKeyDrop += vbCrLf
            If SQLRelations <> "" Then SQLRelations += vbCrLf

            'concat all sql statement
            Return SQLIndexDrop + SQLDefaultDrop + SQLKeyDrop + SQLRelationsDrop + SQL + SQLIndexCreate + SQLDefaultCreate + SQLRelationsCreate + SQLAccessRoleGrant

        Catch ex As Exception
            ' The failure is shown to the user and the caller receives an empty script, the same
            ' result as a table with nothing to change.
            MsgBox(ex.ToString())
            Return ""
        End Try
    End Function


End Class
