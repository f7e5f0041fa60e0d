' Keeps the metadata for one database table in step with the system tables behind
' `metaDB.ConnectSystem`, doing every load and write through `dbTable` wrappers. `Read` loads the
' table's `sysTables` row and its field metadata into `DSet`, then calls `Save`. `Save` writes
' this object's properties to `sysTables`, seeds default groups and a form when none exist yet,
' then saves every column and relation. `SaveSettings` writes column layout back to
' `sysTableColumns`/`sysCntrls` and rebuilds each group's column list, while `Datatable` and
' `Datatable2` build empty typed schemas from the same column list. Under `Option Compare Text`,
' every `=` on strings here ignores case, and most errors end in a message box rather than
' reaching the caller.
Option Compare Text

Imports DBUtilities
Imports Utilities

Partial Public Class metaDBTable

    ''' <summary>
    ''' Loads the `sysTables` row and the `qrySysTableFields` rows for `Me.Table` into `DSet`, then
    ''' calls `Save`. Reading therefore also writes the current properties back and may seed groups
    ''' and a form on first use. Unlike the other methods, an exception here goes to
    ''' `ErrorLog.LogError` instead of a message box.
    ''' </summary>
    Public Sub [Read]()
        Dim Message As String = ""

        Try
            ' Single quotes in the table name are doubled to keep the SQL literal intact, so a
            ' name `A'B` is sent as `'A''B'`; the same escaping is repeated in every query in this
            ' file.
            DSet.Tables.Add(New dbTable(Me.metaDB.ConnectSystem, "Select * From SysTables Where [Table] = '" & Replace(Me.Table, "'", "''") & "'", "sysTables", True, False, Message, Nothing).DataTable)
            MetaTable = New dbTable(Me.metaDB.ConnectSystem, "SELECT * FROM qrySysTableFields Where qrySysTableFields.[Table] = '" & Replace(Me.Table, "'", "''") & "'", "Meta", True, False, Message, Nothing).DataTable
            ' Each of the ten `Value` columns is added only when the query did not already return
            ' it, because `DataColumnCollection.Add` throws on a duplicate column name; all added
            ' columns are untyped strings.
            If MetaTable.Columns.IndexOf("Value") < 0 Then MetaTable.Columns.Add("Value", GetType(String))
            If MetaTable.Columns.IndexOf("Value1") < 0 Then MetaTable.Columns.Add("Value1", GetType(String))
            If MetaTable.Columns.IndexOf("Value2") < 0 Then MetaTable.Columns.Add("Value2", GetType(String))
            If MetaTable.Columns.IndexOf("Value3") < 0 Then MetaTable.Columns.Add("Value3", GetType(String))
            If MetaTable.Columns.IndexOf("Value4") < 0 Then MetaTable.Columns.Add("Value4", GetType(String))
            If MetaTable.Columns.IndexOf("Value5") < 0 Then MetaTable.Columns.Add("Value5", GetType(String))
            If MetaTable.Columns.IndexOf("Value6") < 0 Then MetaTable.Columns.Add("Value6", GetType(String))
            If MetaTable.Columns.IndexOf("Value7") < 0 Then MetaTable.Columns.Add("Value7", GetType(String))
            If MetaTable.Columns.IndexOf("Value8") < 0 Then MetaTable.Columns.Add("Value8", GetType(String))
            If MetaTable.Columns.IndexOf("Value9") < 0 Then MetaTable.Columns.Add("Value9", GetType(String))
            ' `MetaTable` is attached to `DSet` only after all extra columns exist, so consumers
            ' of `DSet` see the complete schema.
            DSet.Tables.Add(MetaTable)
            Save()
        Catch ex As Exception
            ErrorLog.LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns a predicate for `List.Find`/`FindAll`; the lambda is compiled under this file's text
    ''' comparison, so `FindByDBTable("orders")` matches a table whose `DBTable` is `Orders`.
    ''' </summary>
    Public Shared Function FindByDBTable(DBTable As String) As Predicate(Of metaDBTable)
        Return Function(metaDBTable) metaDBTable.DBTable = DBTable
    End Function

    ''' <summary>
    ''' Linear scan of `MetaDBColumns`, ignoring case, so `Contains("ID")` is `True` for a column
    ''' named `Id`; any exception shows a message box and yields `False`.
    ''' </summary>
    Public Function Contains(ColumnName As String) As Boolean
        Try
            For Each metaDBColumn As metaDBColumn In Me.MetaDBColumns
                If metaDBColumn.Column = ColumnName Then
                    Return True
                End If
            Next metaDBColumn
            Return False
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the zero-based position of the first column whose name matches, ignoring case. With
    ''' columns `Id`, `Name`, `IndexOf("name")` returns `1`, and an unknown name or an exception
    ''' returns `-1`.
    ''' </summary>
    Public Function IndexOf(ColumnName As String) As Integer
        Try
            Dim i As Integer
            For i = 0 To Me.MetaDBColumns.Count - 1
                If MetaDBColumns.Item(i).Column = ColumnName Then
                    Return i
                End If
            Next
            Return -1
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Writes the table metadata in stages: the `sysTables` row, default groups, the default form,
    ''' then columns and relations. Each stage saves on its own, so an exception midway leaves the
    ''' earlier stages already written.
    ''' </summary>
    Public Sub Save()
        Dim Message As String = ""

        Try

            Dim dbTable As New dbTable(Me.metaDB.ConnectSystem, "Select * From sysTables Where Table = '" & Replace(Me.Table, "'", "''") & "'", "sysTables", True, False, Message, Nothing)
            Dim Table As DataTable = dbTable.DataTable
            ' No row for this table means insert, and only the insert sets `DB` from
            ' `metaDB.Filename`. Otherwise every row returned gets the current properties, and its
            ' `DB` value is kept.
            If dbTable.RowCount = 0 Then
                Dim Row As DataRow = Table.NewRow
                Row.Item("DBFormat") = Me.metaDB.DBFormat
                Row.Item("Table") = nulv(Me.Table, "")
                Row.Item("DBTable") = nulv(Me.DBTable, "")
                Row.Item("Caption") = nulv(Me.Caption, "")
                Row.Item("Description") = nulv(Me.Description, "")
                Row.Item("Type") = nulv(Me.Type, "")
                Row.Item("Group") = nulv(Me.Group, "")
                Row.Item("Sequence") = Me.Sequence
                Row.Item("History") = Me.History
                Row.Item("Shadow") = Me.Shadow
                Row.Item("DB") = Me.metaDB.Filename
                Table.Rows.Add(Row)
                dbTable.Save(Message)
            Else
                For Each Row As DataRow In Table.Rows
                    Row.Item("DBFormat") = Me.metaDB.DBFormat
                    Row.Item("Table") = nulv(Me.Table, "")
                    Row.Item("DBTable") = nulv(Me.DBTable, "")
                    Row.Item("Caption") = nulv(Me.Caption, "")
                    Row.Item("Description") = nulv(Me.Description, "")
                    Row.Item("Type") = nulv(Me.Type, "")
                    Row.Item("Group") = nulv(Me.Group, "")
                    Row.Item("Sequence") = Me.Sequence
                    Row.Item("History") = Me.History
                    Row.Item("Shadow") = Me.Shadow
                Next
                dbTable.Save(Message)
            End If

            ' Default groups are seeded only when the table has no `sysTableGroups` rows at all:
            ' 1, 2, 10 and 100. Existing groups are never changed here.
            Dim dbTableGroups As New dbTable(Me.metaDB.ConnectSystem, "Select * From sysTableGroups Where Table = '" & Replace(Me.Table, "'", "''") & "'", "sysTableGroups", True, False, Message, Nothing)
            If dbTableGroups.RowCount = 0 Then
                Dim fdbTableGroups As DataTable = dbTableGroups.DataTable
                Dim fRow As DataRow
                fRow = fdbTableGroups.NewRow()
                fRow.Item("Table") = Me.Table
                fRow.Item("Group") = 1
                fRow.Item("Description") = "Reference Keys"
                fdbTableGroups.Rows.Add(fRow)
                fRow = fdbTableGroups.NewRow()
                fRow.Item("Table") = Me.Table
                fRow.Item("Group") = 2
                fRow.Item("Description") = "Key"
                fdbTableGroups.Rows.Add(fRow)
                fRow = fdbTableGroups.NewRow()
                fRow.Item("Table") = Me.Table
                fRow.Item("Group") = 10
                fRow.Item("Description") = "Data"
                fdbTableGroups.Rows.Add(fRow)
                fRow = fdbTableGroups.NewRow()
                fRow.Item("Table") = Me.Table
                fRow.Item("Group") = 100
                fRow.Item("Description") = "Revision"
                fdbTableGroups.Rows.Add(fRow)
                dbTableGroups.Save(Message)

                ' Per-setup group descriptions for `DK` and `UK` are written in the same branch,
                ' so they are only created together with the default groups, four rows per setup.
                dbTableGroups = New dbTable(Me.metaDB.ConnectSystem, "Select * From sysTableGroupDescriptions Where Table = '" & Replace(Me.Table, "'", "''") & "'", "sysTableGroupDescriptions", True, False, Message, Nothing)
                fdbTableGroups = dbTableGroups.DataTable
                fRow = fdbTableGroups.NewRow()
                fRow.Item("Table") = Me.Table
                fRow.Item("Group") = 1
                fRow.Item("Setup") = "DK"
                fRow.Item("Description") = "Reference Nøgler"
                fdbTableGroups.Rows.Add(fRow)
                fRow = fdbTableGroups.NewRow()
                fRow.Item("Table") = Me.Table
                fRow.Item("Group") = 2
                fRow.Item("Setup") = "DK"
                fRow.Item("Description") = "Nøgle"
                fdbTableGroups.Rows.Add(fRow)
                fRow = fdbTableGroups.NewRow()
                fRow.Item("Table") = Me.Table
                fRow.Item("Group") = 10
                fRow.Item("Setup") = "DK"
                fRow.Item("Description") = "Data"
                fdbTableGroups.Rows.Add(fRow)
                fRow = fdbTableGroups.NewRow()
                fRow.Item("Table") = Me.Table
                fRow.Item("Group") = 100
                fRow.Item("Setup") = "DK"
                fRow.Item("Description") = "Revision"
                fdbTableGroups.Rows.Add(fRow)

                fRow = fdbTableGroups.NewRow()
                fRow.Item("Table") = Me.Table
                fRow.Item("Group") = 1
                fRow.Item("Setup") = "UK"
                fRow.Item("Description") = "Reference Keys"
                fdbTableGroups.Rows.Add(fRow)
                fRow = fdbTableGroups.NewRow()
                fRow.Item("Table") = Me.Table
                fRow.Item("Group") = 2
                fRow.Item("Setup") = "UK"
                fRow.Item("Description") = "Key"
                fdbTableGroups.Rows.Add(fRow)
                fRow = fdbTableGroups.NewRow()
                fRow.Item("Table") = Me.Table
                fRow.Item("Group") = 10
                fRow.Item("Setup") = "UK"
                fRow.Item("Description") = "Data"
                fdbTableGroups.Rows.Add(fRow)
                fRow = fdbTableGroups.NewRow()
                fRow.Item("Table") = Me.Table
                fRow.Item("Group") = 100
                fRow.Item("Setup") = "UK"
                fRow.Item("Description") = "Revision"
                fdbTableGroups.Rows.Add(fRow)
                dbTableGroups.Save(Message)
            End If

            ' A form is created only when no `Forms` row names this table. One fresh `FormId` ties
            ' together the new `Forms`, `FormDescriptions` and `FormRelations` rows.
            Dim dbForms As New dbTable(Me.metaDB.ConnectSystem, "Select * From Forms Where Table = '" & Replace(Me.Table, "'", "''") & "'", "Forms", True, False, Message, Nothing)
            If dbForms.RowCount = 0 Then
                Dim dtForms As DataTable = dbForms.DataTable
                Dim FormId As Guid = Guid.NewGuid
                Dim Row As DataRow = dtForms.NewRow
                Row.Item("DBFormat") = Me.metaDB.DBFormat
                Row.Item("FormId") = FormId
                Row.Item("Title") = Me.DBTable
                Row.Item("Table") = Me.Table
                Row.Item("DBTable") = Me.DBTable
                ' `FormGroup` is whatever `Utilities.Strings.FindName` returns for the metadata
                ' database filename.
                Row.Item("FormGroup") = Utilities.Strings.FindName(Me.metaDB.Filename)
                Row.Item("Description") = nulv(Me.Description, "")
                Dim PKName As String = Me.PrimaryKey
                ' With `DBTable` `Orders` and primary key `OrderId`, this yields `Select
                ' [Orders].* From [Orders] Order By OrderId`; the key is appended unbracketed, and
                ' an empty key drops the `Order By`.
                If PKName = "" Then
                    Row.Item("SQLSelect") = "Select " & "[" & Me.DBTable & "]" & ".* From " & "[" & Me.DBTable & "]"
                Else
                    Row.Item("SQLSelect") = "Select " & "[" & Me.DBTable & "]" & ".* From " & "[" & Me.DBTable & "] Order By " & Me.PrimaryKey
                End If
                Row.Item("SQLUpdate") = Me.DBTable
                dtForms.Rows.Add(Row)
                dbForms.Save(Message)

                ' `Top 1` loads at most one existing row, and it is left untouched. The query only
                ' supplies the schema so the two new description rows, one per setup, can be
                ' appended and saved.
                dbForms = New dbTable(Me.metaDB.ConnectSystem, "Select Top 1 * From FormDescriptions", "FormDescriptions", True, False, Message, Nothing)
                dtForms = dbForms.DataTable
                Row = dtForms.NewRow
                Row.Item("FormId") = FormId
                Row.Item("Setup") = "DK"
                Row.Item("Name") = Me.DBTable
                dtForms.Rows.Add(Row)
                Row = dtForms.NewRow
                Row.Item("FormId") = FormId
                Row.Item("Setup") = "UK"
                Row.Item("Name") = Me.DBTable
                dtForms.Rows.Add(Row)
                dbForms.Save(Message)

                ' Links the new form through `FormRelations` with the table's `Sequence`, the
                ' `metaDB.FormRelationId` value in `sFormRelationId`, and `Active` set to `True`.
                Dim dbFormRelations As New dbTable(Me.metaDB.ConnectSystem, "Select Top 1 * From FormRelations", "FormRelations", True, False, Message, Nothing)
                Dim dtFormRelations As DataTable = dbFormRelations.DataTable
                Dim rowFormRelations As DataRow = dtFormRelations.NewRow
                rowFormRelations.Item("DBFormat") = Me.metaDB.DBFormat
                rowFormRelations.Item("Sequence") = Me.Sequence
                rowFormRelations.Item("FormId") = FormId
                rowFormRelations.Item("sFormRelationId") = Me.metaDB.FormRelationId
                rowFormRelations.Item("Active") = True
                dtFormRelations.Rows.Add(rowFormRelations)
                dbFormRelations.Save(Message)

            End If

            ' Columns are saved only after the table, group and form rows above have been written;
            ' each `metaDBColumn.Save` persists itself.
            For Each _MetaDBColumn As metaDBColumn In Me.MetaDBColumns
                _MetaDBColumn.Save()
            Next

            ' A relation whose `UpdateCode` is `Deleted`, in any letter case, is removed from the
            ' store; every other relation is saved.
            For Each metaDBRelation As metaDBRelation In MetaDBRelations
                If metaDBRelation.UpdateCode = "Deleted" Then
                    metaDBRelation.Delete()
                Else
                    metaDBRelation.Save()
                End If
            Next

' Removing an item during `For Each` would break the running enumeration. After each removal,
' control jumps back to `Restart` and a fresh pass begins, and the loop ends once a full pass
' finds no `Deleted` relation.
Restart:
            For Each metaDBRelation As metaDBRelation In MetaDBRelations
                If metaDBRelation.UpdateCode = "Deleted" Then
                    MetaDBRelations.Remove(metaDBRelation)
                    GoTo Restart
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the in-memory settings of each column into its `sysTableColumns` row and its
    ''' `sysCntrls` control row. It then adds any missing table groups, saves everything, and
    ''' rebuilds each group's `metaDBColumns` in `DisplaySequence` order.
    ''' </summary>
    Public Sub SaveSettings()
        Try

            ' `-777` acts as a "no previous group" marker, so the first column always triggers the
            ' group lookup below.
            Dim Group As Integer = -777
            Dim Message As String = ""

            Dim dbColumns As New dbTable(Me.metaDB.ConnectSystem, "SELECT sysTableColumns.* FROM sysTableColumns WHERE sysTableColumns.Table = '" & Replace(Me.Table, "'", "''") & "'" & " ORDER BY Sequence", "sysTableColumns", True, False, Message, Nothing)
            Dim DataTable As DataTable = dbColumns.DataTable

            ' Only control rows reachable through this table's columns are loaded, via the join on
            ' `ControlId`, so the later `Select` filter searches a small set.
            Dim dbCntrls As New dbTable(Me.metaDB.ConnectSystem, "SELECT sysCntrls.* FROM sysCntrls INNER JOIN sysTableColumns ON sysCntrls.ControlId = sysTableColumns.ControlId WHERE sysTableColumns.Table = '" & Replace(Me.Table, "'", "''") & "'", "sysCntrls", True, False, Message, Nothing)
            Dim DataTableCntrls As DataTable = dbCntrls.DataTable

            Dim metaDBTableGroup As metaDBTableGroup
            For Each MetaDBColumn As metaDBColumn In Me.MetaDBColumns
                For Each DataRow As DataRow In DataTable.Rows
                    ' A row belongs to a column when both the table name (ignoring case) and the
                    ' `ControlId` agree.
                    If MetaDBColumn.metaDBTable.Table = DataRow.Item("Table") And MetaDBColumn.ControlId = CType(DataRow.Item("ControlId"), Guid) Then
                        DataRow.Item("Column") = MetaDBColumn.Column
                        DataRow.Item("Group") = MetaDBColumn.Group
                        DataRow.Item("DisplaySequence") = MetaDBColumn.DisplaySequence
                        DataRow.Item("Key") = MetaDBColumn.Key
                        DataRow.Item("Mandatory") = MetaDBColumn.Mandatory
                        DataRow.Item("Required") = MetaDBColumn.Required
                        DataRow.Item("Index") = MetaDBColumn.Index
                        DataRow.Item("Autonumber") = MetaDBColumn.Autonumber
                        DataRow.Item("Internal") = MetaDBColumn.Internal
                        DataRow.Item("Unbound") = MetaDBColumn.Unbound
                        DataRow.Item("Visible") = MetaDBColumn.Visible
                        DataRow.Item("Enabled") = MetaDBColumn.Enabled
                        DataRow.Item("Locked") = MetaDBColumn.Locked
                        DataRow.Item("Skip") = MetaDBColumn.Skip
                        DataRow.Item("Width") = MetaDBColumn.Width
                        DataRow.Item("Height") = MetaDBColumn.Height
                        DataRow.Item("Frozen") = MetaDBColumn.Frozen
                        DataRow.Item("Fill") = MetaDBColumn.Fill
                        DataRow.Item("Combo") = MetaDBColumn.Combo
                        DataRow.Item("Check") = MetaDBColumn.Check
                        DataRow.Item("History") = MetaDBColumn.History
                        DataRow.Item("Default") = MetaDBColumn.DefaultValue
                        ' An unset `ControlId` equals `Guid.Empty`. `GoTo Exit1` lands just before
                        ' `End If`, skipping both the control update and the `Exit For`, so
                        ' scanning continues over the remaining rows.
                        If MetaDBColumn.ControlId = Nothing Then GoTo Exit1
                        ' The filter converts the text form of the Guid to `System.Guid` inside
                        ' the `DataTable.Select` expression so it compares against the Guid-typed
                        ' `ControlId` column.
                        For Each DataRowCntrls As DataRow In DataTableCntrls.Select("ControlId=Convert('" & (MetaDBColumn.ControlId.ToString) & "', System.Guid)")
                            DataRowCntrls.Item("Datatype") = nulv(MetaDBColumn.DataType, "")
                            DataRowCntrls.Item("Unit") = nulv(MetaDBColumn.Unit, "")
                            DataRowCntrls.Item("Format") = nulv(MetaDBColumn.Format, "")
                            DataRowCntrls.Item("RowSource") = nulv(MetaDBColumn.RowSource, "")
                            DataRowCntrls.Item("CheckSource") = nulv(MetaDBColumn.CheckSource, "")
                        Next
                        ' Stops at the first row that matches this column, so later duplicate rows
                        ' for the same `ControlId` are left unchanged.
                        Exit For
Exit1:
                    End If
                Next
                ' The group lookup runs only when the group differs from the previous column's
                ' group. A group that reappears later is looked up again, and `Find` prevents
                ' adding it twice.
                If MetaDBColumn.Group <> Group Then
                    metaDBTableGroup = Me.MetaDBTableGroups.Find(metaDBTableGroup.FindByGroup(MetaDBColumn.Group))
                    ' Group 999 is never added automatically; any other unknown group number gets
                    ' a new `metaDBTableGroup` with an empty description.
                    If MetaDBColumn.Group <> 999 AndAlso IsNothing(metaDBTableGroup) Then Me.MetaDBTableGroups.Add(New metaDBTableGroup(Me, MetaDBColumn.Group, ""))
                    Group = MetaDBColumn.Group
                End If
            Next
            ' Control rows are saved before column rows, and nothing here is written until every
            ' column has been processed.
            dbCntrls.Save(Message)
            dbColumns.Save(Message)

            ' Newly added groups are saved here along with existing ones.
            For Each TableGroup As metaDBTableGroup In Me.MetaDBTableGroups
                TableGroup.Save()
            Next

            ' Each group's list is cleared and refilled, so membership reflects every column's
            ' current `Group`. A column whose group has no entry, such as 999, ends up in no list.
            For Each TableGroup As metaDBTableGroup In Me.MetaDBTableGroups
                TableGroup.metaDBColumns.Clear()
                For Each metaDBColumn As metaDBColumn In Me.MetaDBColumns.OrderBy(Function(c) c.DisplaySequence)
                    If metaDBColumn.Group = TableGroup.Group Then
                        TableGroup.metaDBColumns.Add(metaDBColumn)
                    End If
                Next
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds an empty `DataTable` named after `DBTable` from the non-internal columns, ordered by
    ''' `Sequence`. Type names match ignoring case. An unrecognised name leaves the `DataColumn`
    ''' default of `String`, and `MaxLength` is set only for `String` with a positive `Size`. For
    ''' example, a column `Name` of type `String` with `Size` 50 becomes a 50-character string
    ''' column, while `String(MAX)` and `Geometry` stay unlimited strings. Any error, such as two
    ''' columns with the same name, returns `Nothing`.
    ''' </summary>
    Public Function Datatable() As DataTable
        Dim dtTable As DataTable
        Dim DataColumn As DataColumn
        Try
            dtTable = New DataTable
            dtTable.TableName = Me.DBTable
            For Each metaDBColumn As metaDBColumn In Me.MetaDBColumns.Where(Function(c) Not c.Internal).OrderBy(Function(c) c.Sequence)
                DataColumn = New DataColumn(metaDBColumn.Column)
                DataColumn.ColumnName = metaDBColumn.Column
                If metaDBColumn.DataType = "Boolean" Then
                    DataColumn.DataType = GetType(Boolean)
                ElseIf metaDBColumn.DataType = "Integer" Then
                    DataColumn.DataType = GetType(Integer)
                ElseIf metaDBColumn.DataType = "Long" Then
                    DataColumn.DataType = GetType(Long)
                ElseIf metaDBColumn.DataType = "Single" Then
                    DataColumn.DataType = GetType(Single)
                ElseIf metaDBColumn.DataType = "Double" Then
                    DataColumn.DataType = GetType(Double)
                ElseIf metaDBColumn.DataType = "Date" Then
                    DataColumn.DataType = GetType(Date)
                ElseIf metaDBColumn.DataType = "String" Then
                    DataColumn.DataType = GetType(String)
                    If metaDBColumn.Size > 0 Then DataColumn.MaxLength = metaDBColumn.Size
                ElseIf metaDBColumn.DataType = "String(MAX)" Then
                    DataColumn.DataType = GetType(String)
                ElseIf metaDBColumn.DataType = "Geometry" Then
                    DataColumn.DataType = GetType(String)
                ElseIf metaDBColumn.DataType = "Guid" Then
                    DataColumn.DataType = GetType(Guid)
                End If
                DataColumn.Caption = metaDBColumn.Caption
                dtTable.Columns.Add(DataColumn)
            Next
            Return dtTable
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same type mapping as `Datatable`, but it also includes internal columns and orders them by
    ''' `DisplaySequence`, so the column order follows the display layout rather than `Sequence`.
    ''' </summary>
    Public Function Datatable2() As DataTable
        Dim dtTable As DataTable
        Dim DataColumn As DataColumn
        Try
            dtTable = New DataTable
            dtTable.TableName = Me.DBTable
            For Each metaDBColumn As metaDBColumn In Me.MetaDBColumns.OrderBy(Function(c) c.DisplaySequence)
                DataColumn = New DataColumn(metaDBColumn.Column)
                DataColumn.ColumnName = metaDBColumn.Column
                If metaDBColumn.DataType = "Boolean" Then
                    DataColumn.DataType = GetType(Boolean)
                ElseIf metaDBColumn.DataType = "Integer" Then
                    DataColumn.DataType = GetType(Integer)
                ElseIf metaDBColumn.DataType = "Long" Then
                    DataColumn.DataType = GetType(Long)
                ElseIf metaDBColumn.DataType = "Single" Then
                    DataColumn.DataType = GetType(Single)
                ElseIf metaDBColumn.DataType = "Double" Then
                    DataColumn.DataType = GetType(Double)
                ElseIf metaDBColumn.DataType = "Date" Then
                    DataColumn.DataType = GetType(Date)
                ElseIf metaDBColumn.DataType = "String" Then
                    DataColumn.DataType = GetType(String)
                    If metaDBColumn.Size > 0 Then DataColumn.MaxLength = metaDBColumn.Size
                ElseIf metaDBColumn.DataType = "String(MAX)" Then
                    DataColumn.DataType = GetType(String)
                ElseIf metaDBColumn.DataType = "Geometry" Then
                    DataColumn.DataType = GetType(String)
                ElseIf metaDBColumn.DataType = "Guid" Then
                    DataColumn.DataType = GetType(Guid)
                End If
                DataColumn.Caption = metaDBColumn.Caption
                dtTable.Columns.Add(DataColumn)
            Next
            Return dtTable
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    Public Sub SQL()
    End Sub

    ''' <summary>
    ''' Deletes this table's `sysTables` rows and then drops this object from `metaDB.metaDBTables`.
    ''' Columns, groups and forms are not touched here, and the in-memory removal is skipped if
    ''' loading or saving throws.
    ''' </summary>
    Public Sub Delete()
        Dim Message As String = ""
        Try
            Dim dbT As New dbTable(Me.metaDB.ConnectSystem, "SELECT sysTables.* FROM sysTables WHERE sysTables.Table = '" & Replace(Me.Table, "'", "''") & "'", "sysTables", True, False, Message, Nothing)
            Dim DT As DataTable = dbT.DataTable
            ' Rows loaded from the database are only marked `Deleted`, not removed from `Rows`, so
            ' deleting inside this `For Each` leaves the enumeration intact until `dbT.Save` sends
            ' the deletions.
            For Each DR As DataRow In DT.Rows
                DR.Delete()
            Next
            dbT.Save(Message)
            Me.metaDB.metaDBTables.Remove(Me)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
