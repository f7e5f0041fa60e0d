' Derives key, parent and ordering facts from a table's metadata columns and relations, rearranges
' a loaded DataTable's columns to match that metadata, and generates SQL Server or Access DDL for
' the table. PrimaryKey, PrimaryKeyList, PrimaryKeys and ParentTable read the relation list and
' use only the first relation of the wanted type, while PrimaryKeyColumns and KeySelect rely on
' each column's Key flag. ReOrder fills the shared ColumnSequence array and can add columns and
' groups to the metadata as a side effect. SQLCreate returns the table script and leaves
' foreign-key statements in the SQLRelations field. Text comparison makes every string test here
' case-insensitive.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient


Partial Public Class metaDBTable

	''' <summary>
	''' Builds a comma-separated, table-qualified, bracketed column list such as "[Orders].[Id],
	''' [Orders].[Line]" from the first primary-key relation; the result is "" when there are no
	''' relations or no primary one, and also "" after an error message.
	''' </summary>
	Public Function PrimaryKey() As String
		Try
			PrimaryKey = ""
			If Not IsNothing(MetaDBRelations) Then
				For Each R As metaDBRelation In MetaDBRelations
					If R.Type = metaDBRelation.RelationType.KeyPrimary Then
						For Each Column As String In R.Columns
							If PrimaryKey <> "" Then PrimaryKey &= ", "
							PrimaryKey &= "[" & DBTable & "].[" & Column & "]"
						Next
						' Only the first primary-key relation is used; any later one is ignored.
						Exit For
					End If
				Next
			End If
		Catch ex As Exception
			PrimaryKey = ""
			MsgBox(ex.ToString)
		End Try
	End Function

	''' <summary>
	''' Same walk as PrimaryKey but returns the bare column names, e.g. "Id, Line".
	''' </summary>
	Public Function PrimaryKeyList() As String
		Try
			PrimaryKeyList = ""
			If Not IsNothing(MetaDBRelations) Then
				For Each R As metaDBRelation In MetaDBRelations
					If R.Type = metaDBRelation.RelationType.KeyPrimary Then
						For Each Column As String In R.Columns
							If PrimaryKeyList <> "" Then PrimaryKeyList &= ", "
							PrimaryKeyList &= Column
						Next
						Exit For
					End If
				Next
			End If
		Catch ex As Exception
			PrimaryKeyList = ""
			MsgBox(ex.ToString)
		End Try
	End Function

	''' <summary>
	''' Returns an empty list when there is no relation or no primary key, but Nothing when an
	''' exception is caught, so callers must handle both.
	''' </summary>
	Public Function PrimaryKeys() As List(Of String)
		Try
			If IsNothing(MetaDBRelations) Then Return New List(Of String)
			For Each R As metaDBRelation In MetaDBRelations
				If R.Type = metaDBRelation.RelationType.KeyPrimary Then
					Return R.Columns.Cast(Of String)
				End If
			Next
			Return New List(Of String)
		Catch ex As Exception
			MsgBox(ex.ToString)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Uses the columns' Key flags rather than the relation list, so the result can differ from
	''' PrimaryKeys if the two disagree; an exception, including a null column list, yields Nothing.
	''' </summary>
	Public Function PrimaryKeyColumns() As List(Of metaDBColumn)
		Try
			PrimaryKeyColumns = New List(Of metaDBColumn)
			For Each MDBColumn As metaDBColumn In MetaDBColumns
				If MDBColumn.Key Then PrimaryKeyColumns.Add(MDBColumn)
			Next
		Catch ex As Exception
			MsgBox(ex.ToString)
			Return Nothing
		End Try
	End Function

	Public Function KeySelect(Optional ByVal KeyValue As Object = "") As String
		Try
			KeySelect = ""
			For Each Column As metaDBColumn In PrimaryKeyColumns()
				If KeySelect <> "" Then KeySelect = KeySelect & " AND "
				' Integer, Long, Single and Double placeholders stay unquoted, Guid is wrapped as
				' '{@Col}', and String or any other type is single-quoted.
				If Column.DataType = "Integer" Then
					KeySelect = KeySelect & Column.Column & " = @" & Column.Column
				ElseIf Column.DataType = "Long" Then
					KeySelect = KeySelect & Column.Column & " = @" & Column.Column
				ElseIf Column.DataType = "Single" Then
					KeySelect = KeySelect & Column.Column & " = @" & Column.Column
				ElseIf Column.DataType = "Double" Then
					KeySelect = KeySelect & Column.Column & " = @" & Column.Column
				ElseIf Column.DataType = "Guid" Then
					KeySelect = KeySelect & Column.Column & " = '{@" & Column.Column & "}'"
				ElseIf Column.DataType = "String" Then
					KeySelect = KeySelect & Column.Column & " = '@" & Column.Column & "'"
				Else
					KeySelect = KeySelect & Column.Column & " = '@" & Column.Column & "'"
				End If
				' With a non-empty KeyValue, the fragment, this column's placeholder and the value
				' go to Utilities.Strings.change; the same value is used for every key column.
				' With the default "", the placeholders remain for the caller.
				If KeyValue.ToString <> "" Then Utilities.Strings.change(KeySelect, "@" & Column.Column, KeyValue.ToString)
			Next
		Catch ex As Exception
			MsgBox(ex.ToString)
			Return ""
		End Try
	End Function

	''' <summary>
	''' Returns the related table of the first foreign-key relation found, or "" when there is none.
	''' </summary>
	Public Function ParentTable() As String
		Try
			ParentTable = ""
			If IsNothing(MetaDBRelations) Then Return ""
			For Each R As metaDBRelation In MetaDBRelations
				If R.Type = metaDBRelation.RelationType.KeyForeign Then
					Return R.RelatedDBTable
				End If
			Next
		Catch ex As Exception
			ParentTable = ""
			MsgBox(ex.ToString)
		End Try
	End Function

	''' <summary>
	''' Highest Sequence among the columns, e.g. 3, 7, 5 gives 7; no columns, or only values of zero
	''' or less, give 0.
	''' </summary>
	Public Function MaxSequence() As Integer
		Try
			MaxSequence = 0
			For Each MDBColumn As metaDBColumn In MetaDBColumns
				If MDBColumn.Sequence > MaxSequence Then MaxSequence = MDBColumn.Sequence
			Next
			Return MaxSequence
		Catch ex As Exception
			MsgBox(ex.ToString)
			Return 0
		End Try
	End Function

	''' <summary>
	''' Sizes ColumnSequence to the DataTable's column count and fills one entry per data column,
	''' then sorts the entries by group and display sequence. Entry DataIndex keeps the original
	''' position once sorting moves it.
	''' </summary>
	Public Sub ReOrder(ByVal DTab As DataTable)
		Try
			ReDim ColumnSequence(DTab.Columns.Count - 1)
			Dim DName As String = ""
			Dim MName As String
			Dim ColumnFound As Boolean
			Dim DataIndex As Integer
			Dim MetaIndex As Integer
			For DataIndex = 0 To DTab.Columns.Count - 1
				DName = DTab.Columns(DataIndex).ColumnName
				ColumnFound = False
				For MetaIndex = 0 To MetaDBColumns.Count - 1
					MName = MetaDBColumns(MetaIndex).Column
					If DName = MName Then
						ColumnFound = True
					ElseIf DName = Mid(MName, 1, 5) & Right(MName, 5) And Not DTab.Columns.Contains(MName) Then
						DTab.Columns(DataIndex).ColumnName = MName
						ColumnFound = True
					ElseIf DName = Mid(MName, 1, 10) And Not DTab.Columns.Contains(MName) Then
						DTab.Columns(DataIndex).ColumnName = MName
						ColumnFound = True
					End If
					' Stops at the first match, so MetaIndex still points at the matching metadata
					' column below.
					If ColumnFound Then Exit For
				Next
				If ColumnFound Then
					ColumnSequence(DataIndex).Group = MetaDBColumns(MetaIndex).Group
					ColumnSequence(DataIndex).Sequence = MetaDBColumns(MetaIndex).DisplaySequence
					ColumnSequence(DataIndex).DataIndex = DataIndex
					ColumnSequence(DataIndex).MetaIndex = MetaIndex
					ColumnSequence(DataIndex).Frozen = MetaDBColumns(MetaIndex).Frozen
				Else
					' Add New Columns
					Dim NewGroup As metaDBTableGroup = MetaDBTableGroups.Find(metaDBTableGroup.FindByGroup(999))
					If IsNothing(NewGroup) Then
						NewGroup = New metaDBTableGroup(Me, 999, "New Columns")
						MetaDBTableGroups.Add(NewGroup)
					End If
					Dim NewColumn = New metaDBColumn(Me, DTab.Columns(DataIndex))
					MetaDBColumns.Add(NewColumn)
					NewGroup.metaDBColumns.Add(NewColumn)
					ColumnSequence(DataIndex).Group = 999
					ColumnSequence(DataIndex).Sequence = 10000 + DataIndex
					ColumnSequence(DataIndex).DataIndex = DataIndex
					' The new column was appended, so its metadata index is the last one.
					ColumnSequence(DataIndex).MetaIndex = MetaDBColumns.Count - 1
					ColumnSequence(DataIndex).Frozen = False
				End If
			Next
			' Removes groups that have no columns, restarting the enumeration after each removal
			' instead of continuing the altered one; it exits after a full pass removes nothing.
			While True
				For Each TableGroup As metaDBTableGroup In MetaDBTableGroups
					If TableGroup.metaDBColumns.Count = 0 Then
						MetaDBTableGroups.Remove(TableGroup)
						GoTo GetNextGroup
					End If
				Next
				Exit While
GetNextGroup:
			End While

			' Adjacent-swap sort by Group that restarts after every swap and finishes on a pass
			' with no swap; groups 2,1,1 become 1,2,1 and then 1,1,2.
			While True
				For DataIndex = 1 To DTab.Columns.Count - 1
					If ColumnSequence(DataIndex).Group < ColumnSequence(DataIndex - 1).Group Then
						Dim Col As ColumnSequenceType = ColumnSequence(DataIndex)
						ColumnSequence(DataIndex) = ColumnSequence(DataIndex - 1)
						ColumnSequence(DataIndex - 1) = Col
						GoTo GetNextDataIndex
					End If
				Next
				Exit While
GetNextDataIndex:
			End While

			' Second sort swaps only neighbours in the same group, so the group order stays and
			' each contiguous group block is sorted by Sequence.
			While True
				For DataIndex = 1 To DTab.Columns.Count - 1
					If ColumnSequence(DataIndex).Group = ColumnSequence(DataIndex - 1).Group And ColumnSequence(DataIndex).Sequence < ColumnSequence(DataIndex - 1).Sequence Then
						Dim Col As ColumnSequenceType = ColumnSequence(DataIndex)
						ColumnSequence(DataIndex) = ColumnSequence(DataIndex - 1)
						ColumnSequence(DataIndex - 1) = Col
						GoTo GetNextDataIndex2
					End If
				Next
				Exit While
GetNextDataIndex2:
			End While

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Assembles CREATE TABLE, indexes, default constraints and primary or unique constraints as
	''' one script. Foreign keys go only into SQLRelations, which is cleared first on each call.
	''' </summary>
	Public Function SQLCreate(Optional ByVal DatabaseType As DB.DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer,
							  Optional ByVal CheckExist As Boolean = False) As String
		Try
			Dim Columns As String = ""
			Dim Keys As String = ""
			Dim Defaults As String = ""
			Dim Indexes As String = ""
			Dim Relations As String = ""
			Dim Before As String = ""
			Dim After As String = ""
			Dim Index As String
			SQLRelations = ""
			SQLCreate = "CREATE TABLE [" & DBTable & "] (" & vbCrLf
			' Internal columns are skipped and the rest follow Sequence order; columns flagged
			' Remove are skipped below.
			For Each MDBColumn As metaDBColumn In (From metaDBColumn In MetaDBColumns Where Not metaDBColumn.Internal Order By metaDBColumn.Sequence)
				If MDBColumn.Remove Then Continue For
				If Columns <> "" Then Columns &= "," & vbCrLf
				' WebService uses the same SQL Server types and syntax. In Access, an autonumber
				' column gets no type because AutoIncrement is appended later.
				If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
					Columns &= "  " & Utilities.Strings.lpad("[" & MDBColumn.Column & "]", 60) & " " & Utilities.Strings.lpad(MDBColumn.SQLServerDataType, 20)
				Else
					If MDBColumn.Autonumber Then
						Columns &= "  " & Utilities.Strings.lpad("[" & MDBColumn.Column & "]", 60)
					Else
						Columns &= "  " & Utilities.Strings.lpad("[" & MDBColumn.Column & "]", 60) & " " & Utilities.Strings.lpad(MDBColumn.MSAccessDataType, 20)
					End If
				End If
				If MDBColumn.Key Then
					If Keys <> "" Then Keys &= ", "
					Keys &= " [" & MDBColumn.Column & "]"
				End If
				If MDBColumn.Autonumber Then
					If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Then
						Columns &= " Identity (1,1)"
					ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
						Columns &= " AutoIncrement"
					End If
				End If
				' Key, mandatory, autonumber and Boolean columns are Not Null, and all others are
				' Null.
				If MDBColumn.Key Or MDBColumn.Mandatory Or MDBColumn.Autonumber Or MDBColumn.DataType = "Boolean" Then
					Columns &= " Not Null"
				Else
					Columns &= " Null"
				End If
				If MDBColumn.DataType = "Boolean" Then
					' "1", "-1" or "True" produce a true default, and anything else, including no
					' value, produces false. SQL Server gets a separate DF_table_column constraint
					' while Access gets an inline DEFAULT.
					If MDBColumn.DefaultValue = "1" Or MDBColumn.DefaultValue = "-1" Or MDBColumn.DefaultValue = "True" Then
						If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
							Defaults &= "Alter Table [" & DBTable & "] Add Constraint [DF_" & DBTable & "_" & MDBColumn.Column & "] " & " Default ((1)) FOR [" & MDBColumn.Column & "]" & vbCrLf & "GO" & vbCrLf
						ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
							Columns &= " DEFAULT -1"
						End If
					Else
						If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
							Defaults &= "Alter Table [" & DBTable & "] Add Constraint [DF_" & DBTable & "_" & MDBColumn.Column & "] " & " Default ((0)) FOR [" & MDBColumn.Column & "]" & vbCrLf & "GO" & vbCrLf
						ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
							Columns &= " DEFAULT 0"
						End If
					End If
				ElseIf Utilities.Strings.nz(MDBColumn.DefaultValue, "") <> "" Then
					' Defaults containing &, @, # or ValueNo are not written. Of the rest, only
					' String, String(Max) and Bit columns get a default, and Bit's is inline for
					' every database type.
					If Not MDBColumn.DefaultValue.Contains("&") AndAlso Not MDBColumn.DefaultValue.Contains("@") AndAlso Not MDBColumn.DefaultValue.Contains("#") AndAlso Not MDBColumn.DefaultValue.Contains("ValueNo") Then
						If MDBColumn.DataType = "String" Or MDBColumn.DataType = "String(Max)" Then
							If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
								Defaults &= "Alter Table [" & DBTable & "] Add Constraint [DF_" & DBTable & "_" & MDBColumn.Column & "] " & " Default (('" & MDBColumn.DefaultValue & "')) For [" & MDBColumn.Column & "]" & vbCrLf & "GO" & vbCrLf
							ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
								Columns &= " DEFAULT '" & MDBColumn.DefaultValue & "'"
							End If
						ElseIf MDBColumn.DataType = "Bit" Then
							Columns &= " DEFAULT " & MDBColumn.DefaultValue
						End If
					End If
				End If
				' Key or Index columns get an index named table_column_Index.
				If MDBColumn.Key Or MDBColumn.Index Then
					Index = DBTable & "_" & MDBColumn.Column & "_Index"
					If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
						Indexes &= "Create index [" & Index & "] on [" & DBTable & "] ([" & MDBColumn.Column & "])" & vbCrLf & "GO" & vbCrLf
					ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
						Indexes &= "Create index [" & Index & "] on [" & DBTable & "] ([" & MDBColumn.Column & "]);" & vbCrLf
					End If
				End If
				' Columns whose names begin with FRef are also indexed for SQL Server and
				' WebService.
				If (DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService) AndAlso
				 (Mid(MDBColumn.Column, 1, 4) = "FRef") Then
					Index = DBTable & "_" & MDBColumn.Column & "_Index"
					Indexes &= "Create index [" & Index & "] on [" & DBTable & "] ([" & MDBColumn.Column & "])" & vbCrLf & "GO" & vbCrLf
				End If
			Next
			' The closing parenthesis is added only when at least one column was written.
			If Columns <> "" Then
				If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
					Columns &= ")" & vbCrLf & "GO" & vbCrLf & vbCrLf
				ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
					Columns &= ");" & vbCrLf & vbCrLf
				End If
			End If
			' An empty column list shows a message and stops all remaining relations, including
			' later keys.
			For Each MDBRelation As metaDBRelation In MetaDBRelations
				If MDBRelation.ColumnList = "" Then
					MsgBox("Table: " & DBTable & " >> Error in primary key column list")
					Exit For
				End If
				If MDBRelation.Type = metaDBRelation.RelationType.KeyPrimary Then
					If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
						Relations &= "Alter Table [" & DBTable & "] Add Constraint [" & MDBRelation.Relation & "] Primary Key (" & MDBRelation.ColumnList & ")"
						Relations &= vbCrLf & "GO" & vbCrLf & vbCrLf
					ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
						Relations &= "Alter Table [" & DBTable & "] Add Constraint [" & MDBRelation.Relation & "] Primary Key (" & MDBRelation.ColumnList & ");" & vbCrLf
					End If
				ElseIf MDBRelation.Type = metaDBRelation.RelationType.KeyUnique Then
					If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
						Relations &= "Alter Table [" & DBTable & "] Add Constraint [" & MDBRelation.Relation & "] Unique (" & MDBRelation.ColumnList & ")"
						Relations &= vbCrLf & "GO" & vbCrLf & vbCrLf
					ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
						Relations &= "Alter Table [" & DBTable & "] Add Constraint [" & MDBRelation.Relation & "] Unique (" & MDBRelation.ColumnList & ");" & vbCrLf
					End If
				ElseIf (MDBRelation.Type = metaDBRelation.RelationType.KeyForeign And MDBRelation.Enforce) Then
					' Only enforced foreign keys are emitted, with optional cascade clauses.
					SQLRelations &= "Alter Table [" & DBTable & "] Add Constraint [" & MDBRelation.Relation & "] " &
							 "Foreign Key (" & MDBRelation.ColumnList & ") References [" & MDBRelation.RelatedDBTable & "] (" & MDBRelation.RelatedColumnList & ")"
					If MDBRelation.CascadeUpdate Then SQLRelations &= " On Update Cascade"
					If MDBRelation.CascadeDelete Then SQLRelations &= " On Delete Cascade"
					If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
						SQLRelations &= vbCrLf & "GO" & vbCrLf
					ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
						SQLRelations &= ";" & vbCrLf
					End If
				End If
			Next
			Indexes &= vbCrLf
			Relations &= vbCrLf
			SQLRelations &= vbCrLf
			' Order of sections in the returned script: columns, indexes, defaults, then key and
			' unique constraints.
			SQLCreate = SQLCreate & Columns & Indexes & Defaults & Relations & After

		Catch ex As Exception
			MsgBox(ex.ToString)
			Return ""
		End Try
	End Function

	''' <summary>
	''' Returns a batch that reorganizes every index on the table, or "" after an error message.
	''' </summary>
	Public Function SQLReorganize()
		Try
			SQLReorganize = "ALTER INDEX ALL ON " & DBTable & " REORGANIZE" & vbCrLf & "GO" & vbCrLf
			SQLReorganize = SQLReorganize
		Catch ex As Exception
			MsgBox(ex.ToString)
			Return ""
		End Try
	End Function

End Class
