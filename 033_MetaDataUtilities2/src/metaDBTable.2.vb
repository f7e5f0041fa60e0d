Option Compare Text

Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.Data.OleDb

Partial Public Class metaDBTable

    ''' <summary>
    ''' This refreshes columns, relations, roles and SQLSelect from an ADOX table. Errors are shown
    ''' by MsgBox and never thrown to the caller.
    ''' </summary>
    Public Sub Reload(ATab As ADOX.Table, UseADOX As Boolean)
        'By this point a fresh metaDBTable has been created from the Type and then inserted into the metaDB.Tables with enough information
        'to find them e.g. call MetaTables.Find(metaDBTable.FindByTypeDBTable(Type, ATab.Name))
        'This procedure ensures that the table is fully populated with all of the appropriate attributes
        Dim DTab As DataTable
        Dim Found As Boolean = False 'Utility Boolean - used to easily keep track of whether a Database Column has been found in the table
        Dim I As Integer 'Utility Integer - used to easily keep track of indexes for arrays sequence numbers for database columns
        Dim PKey As String
        Dim Keys As String = ""
        Dim Condition As String = ""

        Dim ErrRecover As String = ""

        Try
            'Set the sequence to "0" so that the first increment of I in the coming loop (ADO.Columns) will make it correspond to Python and 
            'MS SQL (which usually start Indexes and sequence counters for columns with 1 whereas .Net and VB tend to start these usually with 0)
            I = 0
            For Each ADOXCol As ADOX.Column In ATab.Columns
                ' The count is 1-based in ADOX column order and becomes the column's sequence.
                I = I + 1
                ' Existing entries are reloaded in place. Columns no longer reported are not
                ' removed here.
                Dim ADOColumn As metaDBColumn = MetaDBColumns.Find(metaDBColumn.FindByColumn(ADOXCol.Name))
                If IsNothing(ADOColumn) Then
                    MetaDBColumns.Add(New metaDBColumn(Me, I, ADOXCol))
                Else
                    ADOColumn.Reload(I, ADOXCol)
                End If
            Next

            'Set all of the MetaDBRelations to Deleted
            For Each MetaDBRel As metaDBRelation In MetaDBRelations
                ' Every relation starts as "Deleted", and only keys found below move to "Inserted"
                ' or "Updated". Nothing is removed from the list, so relations that vanished from
                ' the database stay in it marked "Deleted".
                MetaDBRel.UpdateCode = "Deleted"
            Next
            ' Errors in the key pass and the role pass are swallowed here. Anything not reached
            ' before the failure keeps the "Deleted" mark, and the method carries on to the column
            ' pass.
            Try
                'Add Updated or New Database Relationships - leaving the "Deleted ones" as they are
                Dim Key As ADOX.Key
                Dim RelType As metaDBRelation.RelationType
                For Each Key In ATab.Keys
                    If Key.Type = ADOX.KeyTypeEnum.adKeyPrimary Then
                        RelType = metaDBRelation.RelationType.KeyPrimary
                        ' The primary key name depends only on the table, so a table has at most
                        ' one primary relation.
                        Keys = DBTable & "_PrimaryKey"
                    ElseIf Key.Type = ADOX.KeyTypeEnum.adKeyUnique Then
                        RelType = metaDBRelation.RelationType.KeyUnique
                        Keys = DBTable
                        For I = 0 To Key.Columns.Count - 1
                            Keys = Keys & "_" & Key.Columns(I).Name
                        Next
                        Keys = Keys & "_" & "UniqueKey"
                    ElseIf Key.Type = ADOX.KeyTypeEnum.adKeyForeign Then
                        'Not sure why but the order of the parent and relationship seem to be reversed if reverse engineering from Ms SQL
                        RelType = metaDBRelation.RelationType.KeyForeign
                        ' Foreign key names use only the related table. Two foreign keys to the
                        ' same table get the same name, so the second matches the first and
                        ' reloads it.
                        Keys = DBTable & "_" & Key.RelatedTable & "_" & "ForeignKey"
                    End If

                    'Try looking for the MetaDBRelation
                    Dim R As metaDBRelation = MetaDBRelations.Find(metaDBRelation.FindByRelation(Keys, RelType))
                    If IsNothing(R) Then
                        R = New metaDBRelation(Me, Key)
                        R.UpdateCode = "Inserted"
                        MetaDBRelations.Add(R)
                    Else
                        R.Reload(Key)
                        R.UpdateCode = "Updated"
                    End If
                Next

                ' Roles are only checked and created for this DBFormat. The comparison is
                ' case-insensitive under Option Compare Text.
                If Me.metaDB.DBFormat = "CalraVan" Then
                    'Check If the CalraVan Table Role exists and if not add it to the MetaDB tables and create it in the Database
                    Dim ATableRole As metaDBTableRole

                    'CalraVan - CalraVanAdmin
                    ATableRole = MetaDBTableRoles.Find(metaDBTableRole.FindByRole("CalraVanAdmin"))
                    If IsNothing(ATableRole) Then
                        ATableRole = New metaDBTableRole(Me, "CalraVanAdmin", True, False, False, False, False)
                        ' SaveRole runs before Add. If it throws, the role is not listed, and the
                        ' roles after it are skipped through the inner Catch.
                        ATableRole.SaveRole()
                        MetaDBTableRoles.Add(ATableRole)
                    End If


                    'CalraVan - CalraVanReader
                    ATableRole = MetaDBTableRoles.Find(metaDBTableRole.FindByRole("CalraVanReader"))
                    If IsNothing(ATableRole) Then
                        ATableRole = New metaDBTableRole(Me, "CalraVanReader", False, True, False, False, False)
                        ATableRole.SaveRole()
                        MetaDBTableRoles.Add(ATableRole)
                    End If

                    'CalraVan - CalraVanWriter
                    ATableRole = MetaDBTableRoles.Find(metaDBTableRole.FindByRole("CalraVanWriter"))
                    If IsNothing(ATableRole) Then
                        ATableRole = New metaDBTableRole(Me, "CalraVanWriter", False, True, True, True, True)
                        ATableRole.SaveRole()
                        MetaDBTableRoles.Add(ATableRole)
                    End If
                End If

            Catch ex As Exception

            End Try

            PKey = PrimaryKey()
            ' "Top 1" is enough because only the column list and its order are used. A "]" in the
            ' name is doubled so the name stays inside the brackets.
            DTab = New DBUtilities.dbTable(metaDB.ConnectData, "Select top 1 * from [" & ATab.Name.Replace("]", "]]") & "]", ATab.Name, True, False, ErrRecover).DataTable
            ' A load error is shown to the user, but processing carries on.
            If ErrRecover <> "" Then
                MsgBox("Database Table: " & ATab.Name & vbCrLf & vbCrLf & ErrRecover)
            End If

            For Each ADOXColumn As metaDBColumn In MetaDBColumns
                ' The brackets stop partial matches, e.g. "[ID]" is not found inside "[SiteID]".
                If PKey.Contains("[" & ADOXColumn.Column & "]") Then
                    ADOXColumn.Key = True
                    ADOXColumn.Mandatory = True
                    If Condition <> "" Then
                        Condition = Condition & " and "
                    End If
                    ' This builds a where template with &[Column] markers. String and Guid markers
                    ' are quoted. For example, keys SiteID (Integer) and Code (String) give
                    ' "[SiteID] = &[SiteID] and [Code] = '&[Code]'".
                    Condition = Condition & "[" & ADOXColumn.Column & "]" & " = "
                    If ADOXColumn.DataType = "Integer" Or ADOXColumn.DataType = "Long" Then
                        Condition = Condition & "&[" & ADOXColumn.Column & "]"
                    ElseIf ADOXColumn.DataType = "Single" Then
                        Condition = Condition & "&[" & ADOXColumn.Column & "]"
                    ElseIf ADOXColumn.DataType = "Double" Then
                        Condition = Condition & "&[" & ADOXColumn.Column & "]"
                    ElseIf ADOXColumn.DataType = "String" Then
                        Condition = Condition & "'&[" & ADOXColumn.Column & "]'"
                    ElseIf ADOXColumn.DataType = "Guid" Then
                        Condition = Condition & "'&[" & ADOXColumn.Column & "]'"
                    End If

                Else
                    ADOXColumn.Key = False
                End If
                I = 0
                Found = False
                For Each DColumn In DTab.Columns
                    I = I + 1
                    ' Under Option Compare Text this "=" ignores case, so "siteid" matches
                    ' "SiteID". The same holds for every string "=" in this file.
                    If DColumn.ColumnName = ADOXColumn.Column Then
                        ADOXColumn.Sequence = I
                        Found = True
                        Exit For
                    End If
                Next
                ' Columns known to the metadata but missing from the select result are marked
                ' Internal, and RepairDataTable skips them.
                ADOXColumn.Internal = Not Found

            Next

            ' With no key column, Condition stays empty and the template ends at "Where ".
            SQLSelect = "Select * From [" & DBTable & "] Where " & Condition

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' This refreshes the table from the SQL Server catalogue views, using DBTable as the name.
    ''' Errors are shown by MsgBox and never thrown.
    ''' </summary>
    Public Sub Reload()
        'By this point a fresh metaDBTable has been created from the Type and then inserted into the metaDB.Tables with enough information
        'to find them e.g. call MetaTables.Find(metaDBTable.FindByTypeDBTable(Type, ATab.Name))
        'This procedure ensures that the table is fully populated with all of the appropriate attributes
        Dim DS As New DataSet
        Dim DTab As DataTable
        Dim Found As Boolean = False 'Utility Boolean - used to easily keep track of whether a Database Column has been found in the table
        Dim I As Integer 'Utility Integer - used to easily keep track of indexes for arrays sequence numbers for database columns
        Dim PKey As String
        Dim Condition As String = ""
        Dim SQL As String = ""
        Dim ErrRecover As String = ""

        Dim AColumn As metaDBColumn

        Dim ARelation As metaDBRelation

        Try

            SQL = ""
            SQL = SQL & "SELECT" & vbCrLf
            SQL = SQL & " sys.objects.name AS TableName, sys.columns.column_id, sys.columns.name AS ColumnName, sys.systypes.name AS DataType," & vbCrLf
            ' max_length is in bytes, so nvarchar columns report twice their character count, and
            ' -1 for max.
            SQL = SQL & " sys.columns.max_length AS Size, sys.columns.precision, sys.columns.is_nullable AS NullAllowed, sys.columns.is_identity AS Autonumber, sys.syscomments.text AS DefaultValue" & vbCrLf
            SQL = SQL & "FROM" & vbCrLf
            SQL = SQL & " sys.systypes INNER JOIN" & vbCrLf
            SQL = SQL & " sys.objects INNER JOIN" & vbCrLf
            SQL = SQL & " sys.columns ON sys.objects.object_id = sys.columns.object_id ON sys.systypes.xtype = sys.columns.system_type_id LEFT OUTER JOIN" & vbCrLf
            SQL = SQL & " sys.syscomments ON sys.columns.default_object_id = sys.syscomments.id" & vbCrLf
            SQL = SQL & "WHERE" & vbCrLf
            SQL = SQL & " sys.objects.type = 'U' AND" & vbCrLf
            ' Quotes in the name are doubled for the string literal. Only the name is matched, so
            ' a table with the same name in another schema is read as well.
            SQL = SQL & " sys.objects.name = '" & DBTable.Replace("'", "''") & "'" & vbCrLf
            SQL = SQL & "ORDER BY" & vbCrLf
            SQL = SQL & " TableName, sys.columns.column_id, ColumnName"
            DTab = New DBUtilities.dbTable(metaDB.ConnectData, SQL, "", True, False, ErrRecover).DataTable
            'Set the sequence to "0" so that the first increment of I in the coming loop (System Tables) will make it correspond to Python and 
            'MS SQL (which usually start Indexes and sequence counters for columns with 1 whereas .Net and VB tend to start these usually with 0)  
            I = 0
            ' Spatial rows are skipped without counting, so sequences close up. For example, ID,
            ' Shape (geography), Name give ID = 1 and Name = 2.
            For Each DRow As DataRow In DTab.Rows
                'Exclude Spatial Columns - Hierarchy ID or Geography not supported by OleDB access
                If DRow("DataType") = "hierarchyid" Or DRow("DataType") = "geography" Then
                Else
                    I = I + 1
                    AColumn = MetaDBColumns.Find(metaDBColumn.FindByColumn(DRow("ColumnName")))
                    If IsNothing(AColumn) Then
                        MetaDBColumns.Add(New metaDBColumn(Me, I, DRow))
                    Else
                        AColumn.Reload(I, DRow)
                    End If
                End If
            Next
            For Each ARelation In MetaDBRelations
                ARelation.UpdateCode = "Deleted"
            Next

            SQL = ""
            SQL = SQL & "SELECT" & vbCrLf
            SQL = SQL & " sys.objects.name AS DBTable," & vbCrLf
            SQL = SQL & " sys.foreign_keys.name AS ForeignKeyName," & vbCrLf
            SQL = SQL & " sys.foreign_keys.type," & vbCrLf
            SQL = SQL & " OBJECT_NAME(sys.foreign_keys.referenced_object_id) AS RelatedTable," & vbCrLf
            SQL = SQL & " sys.foreign_keys.update_referential_action As CascadeUpdate," & vbCrLf
            SQL = SQL & " sys.foreign_keys.delete_referential_action As CascadeDelete," & vbCrLf
            SQL = SQL & " sys.foreign_keys.is_disabled As IsDisabled" & vbCrLf
            SQL = SQL & "FROM" & vbCrLf
            SQL = SQL & " sys.foreign_keys INNER JOIN" & vbCrLf
            SQL = SQL & " sys.objects ON sys.foreign_keys.parent_object_id = sys.objects.object_id" & vbCrLf
            SQL = SQL & "WHERE" & vbCrLf
            SQL = SQL & " sys.objects.type = 'U' AND" & vbCrLf
            SQL = SQL & " sys.objects.name = '" & DBTable.Replace("'", "''") & "'" & vbCrLf
            SQL = SQL & "ORDER BY" & vbCrLf
            SQL = SQL & " sys.foreign_keys.name"
            Dim DTabKey As DataTable
            DTabKey = New DBUtilities.dbTable(metaDB.ConnectData, SQL, "ForeignKeys", True, False, ErrRecover).DataTable
            DS.Tables.Add(DTabKey)

            SQL = ""
            SQL = SQL & "SELECT" & vbCrLf
            SQL = SQL & " sys.objects.name As DBTable," & vbCrLf
            SQL = SQL & " sys.foreign_keys.name As ForeignKeyName," & vbCrLf
            SQL = SQL & " COL_NAME(sys.foreign_key_columns.parent_object_id, sys.foreign_key_columns.parent_column_id) AS ColumnName," & vbCrLf
            SQL = SQL & " COL_NAME(sys.foreign_key_columns.referenced_object_id,sys.foreign_key_columns.referenced_column_id) as RelatedColumnName" & vbCrLf
            SQL = SQL & "FROM" & vbCrLf
            SQL = SQL & " sys.objects INNER JOIN" & vbCrLf
            SQL = SQL & " sys.foreign_keys INNER JOIN" & vbCrLf
            SQL = SQL & " sys.foreign_key_columns ON sys.foreign_keys.object_id = sys.foreign_key_columns.constraint_object_id ON sys.objects.object_id = sys.foreign_keys.parent_object_id" & vbCrLf
            SQL = SQL & "WHERE" & vbCrLf
            SQL = SQL & " sys.objects.type = 'U' AND" & vbCrLf
            SQL = SQL & " sys.objects.name = '" & DBTable.Replace("'", "''") & "'" & vbCrLf
            SQL = SQL & "ORDER BY" & vbCrLf
            SQL = SQL & " sys.foreign_keys.name, sys.foreign_key_columns.constraint_column_id"
            Dim DTabKeyColumns As DataTable
            DTabKeyColumns = New DBUtilities.dbTable(metaDB.ConnectData, SQL, "ForeignKeyColumns", True, False, ErrRecover).DataTable
            DS.Tables.Add(DTabKeyColumns)

            ' DataSet.Relations.Add also adds constraints by default, so it throws if a foreign
            ' key name repeats in DTabKey or a column row has no matching key row. This line is
            ' not inside the inner Try, so a throw here skips all later steps and ends in the
            ' outer MsgBox.
            DS.Relations.Add("ForeignKeyColumns", DTabKey.Columns("ForeignKeyName"), DTabKeyColumns.Columns("ForeignKeyName"))

            Dim ForeignKeys As DataRow
            Dim Relationship As String = ""
            Dim Relationtype As metaDBRelation.RelationType
            Dim AFKey As metaDBRelation
            For Each ForeignKeys In DTabKey.Rows
                ' Same naming rule as the ADOX overload, table + related table + "_ForeignKey", so
                ' keys to one related table share one relation.
                Relationship = DBTable + "_" + ForeignKeys("RelatedTable") + "_ForeignKey"
                Relationtype = metaDBRelation.RelationType.KeyForeign

                AFKey = MetaDBRelations.Find(metaDBRelation.FindByRelation(Relationship, Relationtype))
                'find the MetaDBRelation from the MetaDBTable - if it exists
                If IsNothing(AFKey) Then
                    AFKey = New metaDBRelation(Me, ForeignKeys, metaDBRelation.RelationType.KeyForeign)
                    AFKey.UpdateCode = "Inserted"
                    MetaDBRelations.Add(AFKey)
                Else
                    AFKey.Reload(ForeignKeys, metaDBRelation.RelationType.KeyForeign)
                    AFKey.UpdateCode = "Updated"
                End If
            Next

            Dim DTabKeyIndexes As DataTable
            Dim DTabKeyIndexColumns As DataTable
            ' A DataTable can belong to only one DataSet, and DTabKey and DTabKeyColumns are
            ' already owned by the old one, so the index tables go into a fresh DataSet.
            DS = New DataSet

            SQL = ""
            SQL = SQL & "SELECT" & vbCrLf
            SQL = SQL & " sys.objects.name AS DBTable," & vbCrLf
            SQL = SQL & " sys.indexes.name AS IndexName," & vbCrLf
            SQL = SQL & " sys.indexes.is_unique AS IsUnique," & vbCrLf
            SQL = SQL & " sys.indexes.is_primary_key AS IsPrimaryKey," & vbCrLf
            ' These constants give index rows the same CascadeUpdate, CascadeDelete and
            ' RelatedTable columns as the foreign key rows.
            SQL = SQL & " 0 As CascadeUpdate," & vbCrLf
            SQL = SQL & " 0 As CascadeDelete," & vbCrLf
            SQL = SQL & " null AS RelatedTable" & vbCrLf
            SQL = SQL & "FROM" & vbCrLf
            SQL = SQL & " sys.indexes INNER JOIN" & vbCrLf
            SQL = SQL & " sys.objects ON sys.indexes.object_id = sys.objects.object_id" & vbCrLf
            SQL = SQL & "WHERE" & vbCrLf
            SQL = SQL & " sys.objects.type = 'U' AND" & vbCrLf
            SQL = SQL & " sys.objects.name = '" & DBTable.Replace("'", "''") & "'" & vbCrLf
            DTabKeyIndexes = New DBUtilities.dbTable(metaDB.ConnectData, SQL, "Indexes", True, False, ErrRecover).DataTable
            DS.Tables.Add(DTabKeyIndexes)

            SQL = ""
            SQL = SQL & "SELECT" & vbCrLf
            SQL = SQL & " sys.objects.name AS DBTable," & vbCrLf
            SQL = SQL & " sys.indexes.name AS IndexName," & vbCrLf
            SQL = SQL & " sys.indexes.type," & vbCrLf
            SQL = SQL & " COL_NAME(sys.index_columns.object_id, sys.index_columns.column_id) AS ColumnName," & vbCrLf
            SQL = SQL & " Null as RelatedColumnName" & vbCrLf
            SQL = SQL & "FROM" & vbCrLf
            SQL = SQL & " sys.objects INNER JOIN" & vbCrLf
            SQL = SQL & " sys.indexes INNER JOIN" & vbCrLf
            SQL = SQL & " sys.index_columns ON sys.indexes.object_id = sys.index_columns.object_id AND sys.indexes.index_id = sys.index_columns.index_id ON sys.objects.object_id = sys.indexes.object_id" & vbCrLf
            SQL = SQL & "WHERE" & vbCrLf
            SQL = SQL & " sys.objects.type = 'U' AND" & vbCrLf
            SQL = SQL & " sys.objects.name = '" & DBTable.Replace("'", "''") & "'" & vbCrLf
            SQL = SQL & "ORDER BY" & vbCrLf
            SQL = SQL & " sys.indexes.name, sys.index_columns.index_column_id"
            DTabKeyIndexColumns = New DBUtilities.dbTable(metaDB.ConnectData, SQL, "IndexColumns", True, False, ErrRecover).DataTable
            DS.Tables.Add(DTabKeyIndexColumns)

            ' If the relation or any index fails, the rest of the index pass is skipped silently.
            ' Unreached primary and unique relations keep "Deleted".
            Try
                DS.Relations.Add("RelationColumns", DTabKeyIndexes.Columns("IndexName"), DTabKeyIndexColumns.Columns("IndexName"))

                Dim Indexes As DataRow
                Dim IndexColumns As DataRow
                Dim AUniqueKey As metaDBRelation

                For Each Indexes In DTabKeyIndexes.Rows
                    ' is_primary_key is a bit column and reads as a Boolean.
                    If Indexes("IsPrimaryKey") Then
                        Relationtype = metaDBRelation.RelationType.KeyPrimary
                        Relationship = DBTable & "_PrimaryKey"
                    Else
                        Relationtype = metaDBRelation.RelationType.KeyUnique
                        Relationship = DBTable
                        ' Unique key names list the columns in index_column_id order, e.g. table
                        ' Site on A, B gives "Site_A_B_UniqueKey". A different column order gives
                        ' a different relation.
                        For Each IndexColumns In Indexes.GetChildRows("RelationColumns")
                            Relationship = Relationship + "_" + IndexColumns("ColumnName")
                        Next
                        Relationship = Relationship & "_" & "UniqueKey"
                    End If

                    AUniqueKey = MetaDBRelations.Find(metaDBRelation.FindByRelation(Relationship, Relationtype))
                    'find the MetaDBRelation from the MetaDBTable - if it exists
                    If IsNothing(AUniqueKey) Then
                        AUniqueKey = New metaDBRelation(Me, Indexes, Relationtype)
                        AUniqueKey.UpdateCode = "Inserted"
                        MetaDBRelations.Add(AUniqueKey)
                    Else
                        AUniqueKey.Reload(Indexes, Relationtype)
                        AUniqueKey.UpdateCode = "Updated"
                    End If
                Next
            Catch ex As Exception

            End Try

            PKey = PrimaryKey()

            For Each AColumn In MetaDBColumns
                If PKey.Contains("[" & AColumn.Column & "]") Then
                    AColumn.Key = True
                    AColumn.Mandatory = True
                    If Condition <> "" Then
                        Condition = Condition & " and "
                    End If
                    Condition = Condition & "[" & AColumn.Column & "]" & " = "
                    If AColumn.DataType = "Integer" Then
                        Condition = Condition & "&[" & AColumn.Column & "]"
                    ElseIf AColumn.DataType = "Single" Then
                        Condition = Condition & "&[" & AColumn.Column & "]"
                    ElseIf AColumn.DataType = "Double" Then
                        Condition = Condition & "&[" & AColumn.Column & "]"
                    ElseIf AColumn.DataType = "String" Then
                        Condition = Condition & "'&[" & AColumn.Column & "]'"
                    ElseIf AColumn.DataType = "Guid" Then
                        Condition = Condition & "'&[" & AColumn.Column & "]'"
                    End If

                Else
                    AColumn.Key = False
                End If
                ' This overload does not change Sequence here. A column is Internal when no
                ' catalogue row names it.
                Found = False
                For Each DRow As DataRow In DTab.Rows
                    If DRow("ColumnName") = AColumn.Column Then
                        Found = True
                        Exit For
                    End If
                Next
                AColumn.Internal = Not Found
            Next

            SQLSelect = "Select * From [" & DBTable & "] Where " & Condition

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' This refreshes columns and SQLSelect from a DataTable's columns only. Relations and roles
    ''' are left as they are.
    ''' </summary>
    Public Sub Reload(DTab As DataTable)
        'By this point a fresh metaDBTable has been created from the Type and then inserted into the metaDB.Tables with enough information
        'to find them e.g. call MetaTables.Find(metaDBTable.FindByTypeDBTable(Type, ATab.Name))
        'This procedure ensures that the table is fully populated with all of the appropriate attributes
        Dim Found As Boolean = False 'Utility Boolean - used to easily keep track of whether a Database Column has been found in the table
        Dim I As Integer 'Utility Integer - used to easily keep track of indexes for arrays sequence numbers for database columns
        Dim PKey As String
        Dim Condition As String = ""

        Try
            'Set the sequence to "0" so that the first increment of I in the coming loop (ADO.Columns) will make it correspond to Python and 
            'MS SQL (which usually start Indexes and sequence counters for columns with 1 whereas .Net and VB tend to start these usually with 0)
            I = 0
            For Each ADOXCol As DataColumn In DTab.Columns
                I = I + 1
                Dim ADOColumn As metaDBColumn = MetaDBColumns.Find(metaDBColumn.FindByColumn(ADOXCol.ColumnName))
                If IsNothing(ADOColumn) Then
                    MetaDBColumns.Add(New metaDBColumn(Me, ADOXCol))
                Else
                    ADOColumn.Reload(ADOXCol)
                End If
            Next

            PKey = PrimaryKey()
            For Each ADOXColumn As metaDBColumn In MetaDBColumns
                If PKey.Contains("[" & ADOXColumn.Column & "]") Then
                    ADOXColumn.Key = True
                    ADOXColumn.Mandatory = True
                    If Condition <> "" Then
                        Condition = Condition & " and "
                    End If
                    Condition = Condition & "[" & ADOXColumn.Column & "]" & " = "
                    If ADOXColumn.DataType = "Integer" Then
                        Condition = Condition & "&[" & ADOXColumn.Column & "]"
                    ElseIf ADOXColumn.DataType = "Single" Then
                        Condition = Condition & "&[" & ADOXColumn.Column & "]"
                    ElseIf ADOXColumn.DataType = "Double" Then
                        Condition = Condition & "&[" & ADOXColumn.Column & "]"
                    ElseIf ADOXColumn.DataType = "String" Then
                        Condition = Condition & "'&[" & ADOXColumn.Column & "]'"
                    ElseIf ADOXColumn.DataType = "Guid" Then
                        Condition = Condition & "'&[" & ADOXColumn.Column & "]'"
                    End If

                Else
                    ADOXColumn.Key = False
                End If
                I = 0
                Found = False
                ' Sequence here is the 1-based position in DTab, the same table the columns came
                ' from.
                For Each DColumn In DTab.Columns
                    I = I + 1
                    If DColumn.ColumnName = ADOXColumn.Column Then
                        ADOXColumn.Sequence = I
                        Found = True
                        Exit For
                    End If
                Next
                ADOXColumn.Internal = Not Found

            Next

            SQLSelect = "Select * From [" & DBTable & "] Where " & Condition

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' This adds to DataTable each non-internal metadata column it lacks. Existing columns are left
    ''' unchanged.
    ''' </summary>
    Public Sub RepairDataTable(DataTable As DataTable)

        Try
            ' New columns are appended in Sequence order, after any columns already present.
            For Each ADOXColumn As metaDBColumn In From metaDBColumn In MetaDBColumns Where Not metaDBColumn.Internal Order By metaDBColumn.Sequence

                If DataTable.Columns.Contains(ADOXColumn.Column) Then
                    ' temporarily don't set the data type but reset it from metaDB table
                    Dim DColumn As DataColumn = DataTable.Columns(ADOXColumn.Column)

                Else
                    ' "String(Max)" also maps to String. A DataType not listed here is not added.
                    If ADOXColumn.DataType = "String" Or ADOXColumn.DataType = "String(Max)" Then
                        DataTable.Columns.Add(ADOXColumn.Column, GetType(String))
                    ElseIf ADOXColumn.DataType = "Integer" Then
                        DataTable.Columns.Add(ADOXColumn.Column, GetType(Integer))
                    ElseIf ADOXColumn.DataType = "Long" Then
                        DataTable.Columns.Add(ADOXColumn.Column, GetType(Long))
                    ElseIf ADOXColumn.DataType = "Single" Then
                        DataTable.Columns.Add(ADOXColumn.Column, GetType(Single))
                    ElseIf ADOXColumn.DataType = "Double" Then
                        DataTable.Columns.Add(ADOXColumn.Column, GetType(Double))
                    ElseIf ADOXColumn.DataType = "Guid" Then
                        DataTable.Columns.Add(ADOXColumn.Column, GetType(System.Guid))
                    ElseIf ADOXColumn.DataType = "Boolean" Then
                        DataTable.Columns.Add(ADOXColumn.Column, GetType(Boolean))
                    ElseIf ADOXColumn.DataType = "Date" Then
                        ' "Date" maps to DateTime.
                        DataTable.Columns.Add(ADOXColumn.Column, GetType(DateTime))
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


End Class
