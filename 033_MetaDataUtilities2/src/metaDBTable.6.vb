' Builds SQL script text for a table from its metadata: drop statements for the table and for its
' enforced foreign-key constraints, and SQL Server history triggers for insert and update. Each
' generator appends to its own return variable. Each returns an empty string when the case is
' unsupported, or shows a message box and returns empty when an exception occurs. Both trigger
' generators first scan the non-internal columns in Sequence order for exactly one Guid key column
' to record as the row key. The update trigger also walks the deleted and inserted cursors
' together, writing old/new value pairs. Option Compare Text makes the "CodeId", "Guid" and
' type-name comparisons case-insensitive, InStr included.
Option Compare Text


Imports System.Xml.Serialization

Imports Utilities
Imports DBUtilities
Imports SQLUtilities

Partial Public Class metaDBTable

#Region " Class Member Declarations "

#End Region

#Region " Properties "

  ''' <summary>
  ''' SQLServer and WebService get the same T-SQL text with GO batch separators, MSAccess gets a
  ''' semicolon-terminated statement, and any other DatabaseType leaves the result empty.
  ''' </summary>
  Public Function SQLDrop(ByVal Optional DatabaseType As DB.DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer, ByVal Optional CheckExist As Boolean = False) As String
    Try
      SQLDrop = ""

      If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
        If CheckExist Then
          ' The IF EXISTS guard, type 'U' meaning a user table, governs only the DROP on the next
          ' line, so rerunning the script on a database without the table does not fail.
          SQLDrop &= "IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[" & DBTable & "]') AND type in (N'U'))" & vbNewLine
        End If
        SQLDrop &= "DROP TABLE [" & DBTable & "]" & vbNewLine & "GO" & vbNewLine
      ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
        SQLDrop &= "DROP TABLE [" & DBTable & "];" & vbNewLine
      End If
    Catch ex As Exception
      ' The full exception text is shown, stack included, and the caller receives an empty script
      ' rather than a partial one.
      MsgBox(ex.ToString)
      Return ""
    End Try
  End Function

  ''' <summary>
  ''' Emits one DROP CONSTRAINT per relation of this table that is a KeyForeign relation with
  ''' Enforce set. Other relations contribute nothing, and an empty relation collection yields "".
  ''' </summary>
  Public Function SQLDropRelation(ByVal Optional DatabaseType As DB.DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer, ByVal Optional CheckExist As Boolean = False) As String
    Try
      SQLDropRelation = ""

      For Each mdbr As metaDBRelation In MetaDBRelations
        If mdbr.Type = metaDBRelation.RelationType.KeyForeign And mdbr.Enforce Then
          If DatabaseType = MetaDataUtilities2.DB.DatabaseType.SQLServer Or DatabaseType = MetaDataUtilities2.DB.DatabaseType.WebService Then
            If CheckExist Then
              ' Checks for a constraint object carrying the relation's name, so the ALTER TABLE
              ' that follows runs only when that constraint exists.
              SQLDropRelation &= "If Exists (Select * From SysObjects Where id = object_id(N'[" & mdbr.Relation & "]') And OBJECTPROPERTY(id, N'IsConstraint') = 1)" & vbNewLine
            End If
            SQLDropRelation &= "Alter Table [" & DBTable & "] Drop Constraint [" & mdbr.Relation & "]" & vbNewLine & "GO" & vbNewLine
          ElseIf DatabaseType = MetaDataUtilities2.DB.DatabaseType.MSAccess Then
            SQLDropRelation &= "Alter Table [" & DBTable & "] Drop Constraint [" & mdbr.Relation & "];" & vbNewLine
            SQLDropRelation &= ";" & vbNewLine
          End If
        End If
      Next
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return ""
    End Try
  End Function

  Public Function SQLGrant() As String
    Try
      SQLGrant = ""
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return ""
    End Try
  End Function

  ''' <summary>
  ''' Generates a SQL Server trigger named tIHist_ plus the table name, which logs every inserted
  ''' row's key into History. It returns "" when History is off or no single Guid key column is
  ''' found.
  ''' </summary>
  Public Function SQLInsertTrigger(ByVal Optional CheckExist As Boolean = True) As String
    Dim mdbc As metaDBColumn
    Dim Column As String = ""
    Dim ColumnType As String = ""
    Dim Count As Integer = 0
    Try
      SQLInsertTrigger = ""
      Count = 0
      ' Key selection. A column named CodeId is taken as the key and ends the scan, but only if it
      ' is a Guid; otherwise the whole result is empty. Before CodeId is reached, every Key column
      ' is counted, and any non-Guid key aborts with "". Example: A (Key, Guid) followed by CodeId
      ' (Guid) gives Count 2, so no trigger is produced.
      For Each mdbc In (From metaDBColumn In MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)

        If mdbc.Column = "CodeId" Then
          If mdbc.DataType = "Guid" Then
            Column = mdbc.Column
            ColumnType = mdbc.SQLServerDataType
            Count += 1
          Else
            Return ""
          End If
          Exit For
        End If

        If mdbc.Key Then
          If mdbc.DataType = "Guid" Then
            Column = mdbc.Column
            ColumnType = mdbc.SQLServerDataType
            Count += 1
          Else
            'Only Guid supported in historywrite
            Return ""
          End If
        End If
      Next mdbc

      ' Exactly one qualifying column is required because the History row stores a single KeyValue
      ' and Key name.
      If History And Count = 1 Then
        If CheckExist Then
          ' Drops any existing trigger of the same name so the script can be rerun. The GO after
          ' it is needed because CREATE TRIGGER must start its own batch.
          SQLInsertTrigger = "if exists (select * from sysobjects where id = object_id(N'[tIHist_" & DBTable & "]') and OBJECTPROPERTY(id, N'IsTrigger') = 1) drop trigger tIHist_" & DBTable & vbNewLine
          SQLInsertTrigger &= "GO" & vbNewLine & vbNewLine
        End If

        SQLInsertTrigger &= "Create Trigger tIHist_" & DBTable & " On [" & DBTable & "] For INSERT As " & vbNewLine
        SQLInsertTrigger &= "BEGIN" & vbNewLine
        SQLInsertTrigger &= "SET XACT_ABORT OFF;" & vbNewLine
        SQLInsertTrigger &= "SET NOCOUNT ON;" & vbNewLine
        SQLInsertTrigger &= "BEGIN TRY" & vbNewLine
        SQLInsertTrigger &= "  DECLARE @HistoryId UniqueIdentifier, @TableName varchar(255)" & vbNewLine
        SQLInsertTrigger &= "  DECLARE @slen int, @TransactionId int" & vbNewLine
        SQLInsertTrigger &= "  DECLARE @HistoryOn bit" & vbNewLine
        SQLInsertTrigger &= "  DECLARE @UserId uniqueidentifier" & vbNewLine
        ' Global switch: with no HistorySettings row, or HistoryOn 0, the trigger returns without
        ' logging.
        SQLInsertTrigger &= "  SELECT Top 1 @HistoryOn = HistoryOn from dbo.HistorySettings " & vbNewLine
        SQLInsertTrigger &= "  if @HistoryOn IS NULL or @HistoryOn = 0" & vbNewLine
        SQLInsertTrigger &= "  RETURN" & vbNewLine & vbNewLine
        ' Resetting to null matters. If the user has no HistoryTransactions row, @HistoryOn stays
        ' null, the "= 0" test below is not true, and logging proceeds.
        SQLInsertTrigger &= "  SET @HistoryOn=null" & vbNewLine
        ' The application user is read from the first 16 bytes of CONTEXT_INFO. When that is null,
        ' the lookups below match rows by current_user instead.
        SQLInsertTrigger &= "  SELECT @UserId = CAST(SUBSTRING(CONTEXT_INFO(), 1, 16) AS uniqueidentifier)" & vbNewLine
        SQLInsertTrigger &= "  IF @UserId IS NULL" & vbNewLine
        SQLInsertTrigger &= "    SELECT Top 1 @HistoryOn = HistoryOn from dbo.HistoryTransactions where [DBUsername] = current_user COLLATE Danish_Norwegian_CI_AS order by TransactionId DESC" & vbNewLine
        SQLInsertTrigger &= "  ELSE" & vbNewLine
        SQLInsertTrigger &= "    SELECT Top 1 @HistoryOn = HistoryOn from dbo.HistoryTransactions where [UserId] = @UserId order by TransactionId DESC" & vbNewLine
        SQLInsertTrigger &= "  if @HistoryOn = 0" & vbNewLine
        SQLInsertTrigger &= "  RETURN" & vbNewLine & vbNewLine
        ' Holds the key of each inserted row, typed with the key column's SQL Server type.
        SQLInsertTrigger &= "  " & lpad("DECLARE @_" & Column, 60) & " " & lpad(ColumnType, 20) & vbNewLine
        ' A cursor over inserted makes a multi-row INSERT write one History row per inserted row.
        SQLInsertTrigger &= "  DECLARE NewCursor CURSOR LOCAL For SELECT [" & Column & "] FROM inserted" & vbNewLine
        SQLInsertTrigger &= "  Open NewCursor" & vbNewLine
        SQLInsertTrigger &= "  FETCH NewCursor INTO @_" & Column & vbNewLine
        SQLInsertTrigger &= "  WHILE (@@FETCH_STATUS = 0)" & vbNewLine
        SQLInsertTrigger &= "  BEGIN" & vbNewLine
        SQLInsertTrigger &= "    SET @TableName = '" & DBTable & "'" & vbNewLine
        SQLInsertTrigger &= "    IF @UserId IS NULL" & vbNewLine
        ' Reuses the user's latest transaction. If none exists, a new HistoryTransactions row with
        ' HistoryOn 1 is inserted and its id is read back with the same max query.
        SQLInsertTrigger &= "      SELECT @TransactionId = max(TransactionId) from HistoryTransactions where [DBUsername] = current_user COLLATE Danish_Norwegian_CI_AS" & vbNewLine
        SQLInsertTrigger &= "    ELSE" & vbNewLine
        SQLInsertTrigger &= "      SELECT @TransactionId = max(TransactionId) from HistoryTransactions where [UserId] = @UserId" & vbNewLine
        SQLInsertTrigger &= "    if @TransactionId IS NULL" & vbNewLine
        SQLInsertTrigger &= "    BEGIN" & vbNewLine
        SQLInsertTrigger &= "      INSERT INTO dbo.HistoryTransactions ([DBUsername], [UserId], [Date], [HistoryOn]) VALUES (current_user, @UserId, GETDATE(), 1)" & vbNewLine
        SQLInsertTrigger &= "      IF @UserId IS NULL" & vbNewLine
        SQLInsertTrigger &= "        SELECT @TransactionId = max(TransactionId) from HistoryTransactions where [DBUsername] = current_user COLLATE Danish_Norwegian_CI_AS" & vbNewLine
        SQLInsertTrigger &= "      ELSE" & vbNewLine
        SQLInsertTrigger &= "        SELECT @TransactionId = max(TransactionId) from HistoryTransactions where [UserId] = @UserId" & vbNewLine
        SQLInsertTrigger &= "    END" & vbNewLine
        SQLInsertTrigger &= "    SET @HistoryId = NEWID()" & vbNewLine
        SQLInsertTrigger &= "    INSERT INTO [History] ([HistoryId], [TransactionId], [DBTable], [Action], [KeyValue], [Key], [DBUsername], [UserId], [Date])" & vbNewLine
        ' Action 0 marks an insert; the update trigger writes 1.
        SQLInsertTrigger &= "      VALUES(@HistoryId, @TransactionId, @TableName, 0, @_" & Column & ",'" & Column & "',current_user, @UserId, getdate())" & vbNewLine
        SQLInsertTrigger &= "    FETCH NEXT FROM NewCursor INTO @_" & Column & vbNewLine
        SQLInsertTrigger &= "  END" & vbNewLine
        SQLInsertTrigger &= "  CLOSE NewCursor" & vbNewLine
        SQLInsertTrigger &= "  DEALLOCATE NewCursor" & vbNewLine
        SQLInsertTrigger &= "END TRY" & vbNewLine
        ' The empty CATCH discards errors raised inside the logging body instead of passing them
        ' to the statement that fired the trigger.
        SQLInsertTrigger &= "BEGIN CATCH" & vbNewLine
        SQLInsertTrigger &= "END CATCH" & vbNewLine
        SQLInsertTrigger &= "END" & vbNewLine
        SQLInsertTrigger &= "GO" & vbNewLine
      End If
    Catch ex As Exception
      ' Only the message is shown here, unlike SQLDrop, which shows the full exception text.
      MsgBox(ex.Message)
      Return ""
    End Try
  End Function

  ''' <summary>
  ''' Generates trigger tUHist_ plus the table name, which logs each updated row's key plus old and
  ''' new values of updated columns. The key rules match SQLInsertTrigger, but a disabled History
  ''' returns before the column scan.
  ''' </summary>
  Public Function SQLUpdateTrigger(ByVal Optional CheckExist As Boolean = True) As String
    Dim mdbc As metaDBColumn
    Dim Column As String = ""
    Dim Count As Integer = 0
    Dim OldFieldlist As String
    Dim NewFieldlist As String
    Dim Value As String
    Try
      If Not History Then
        Return ""
      End If
      For Each mdbc In (From metaDBColumn In MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)
        If mdbc.Column = "CodeId" Then
          If mdbc.DataType = "Guid" Then
            Column = mdbc.Column
            Count += 1
          Else
            Return ""
          End If
          Exit For
        End If

        If mdbc.Key Then
          If mdbc.DataType = "Guid" Then
            Column = mdbc.Column
            Count += 1
          Else
            'Only Guid supported in historywrite
            Return ""
          End If
        End If
      Next mdbc

      SQLUpdateTrigger = ""

      If History And Count = 1 Then
        If CheckExist Then
          SQLUpdateTrigger = "if exists (select * from sysobjects where id = object_id(N'[tUHist_" & DBTable & "]') and OBJECTPROPERTY(id, N'IsTrigger') = 1) drop trigger tUHist_" & DBTable & vbNewLine
          SQLUpdateTrigger &= "GO" & vbNewLine & vbNewLine
        End If

        SQLUpdateTrigger &= "Create Trigger tUHist_" & DBTable & " On [" & DBTable & "] For UPDATE As " & vbNewLine
        SQLUpdateTrigger &= "BEGIN" & vbNewLine


        ' Exits when fired from inside another trigger, so changes made by nested triggers are not
        ' logged.
        SQLUpdateTrigger &= "  IF trigger_nestlevel() > 1" & vbNewLine
        SQLUpdateTrigger &= "    RETURN" & vbNewLine

        SQLUpdateTrigger &= "SET XACT_ABORT OFF;" & vbNewLine
        SQLUpdateTrigger &= "SET NOCOUNT ON;" & vbNewLine
        SQLUpdateTrigger &= "BEGIN TRY" & vbNewLine
        SQLUpdateTrigger &= "  DECLARE @HistoryId UniqueIdentifier, @TableName varchar(255)" & vbNewLine
        SQLUpdateTrigger &= "  DECLARE @slen int, @TransactionId int" & vbNewLine
        SQLUpdateTrigger &= "  DECLARE @HistoryOn bit" & vbNewLine
        SQLUpdateTrigger &= "  DECLARE @UserId uniqueidentifier" & vbNewLine
        SQLUpdateTrigger &= "  SELECT Top 1 @HistoryOn = HistoryOn from dbo.HistorySettings " & vbNewLine
        SQLUpdateTrigger &= "  if @HistoryOn IS NULL or @HistoryOn = 0" & vbNewLine
        SQLUpdateTrigger &= "  RETURN" & vbNewLine & vbNewLine
        SQLUpdateTrigger &= "  SET @HistoryOn=null" & vbNewLine
        SQLUpdateTrigger &= "  SELECT @UserId = CAST(SUBSTRING(CONTEXT_INFO(), 1, 16) AS uniqueidentifier)" & vbNewLine
        SQLUpdateTrigger &= "  IF @UserId IS NULL" & vbNewLine
        SQLUpdateTrigger &= "    SELECT Top 1 @HistoryOn = HistoryOn from dbo.HistoryTransactions where [DBUsername] = current_user COLLATE Danish_Norwegian_CI_AS order by TransactionId DESC" & vbNewLine
        SQLUpdateTrigger &= "  ELSE" & vbNewLine
        SQLUpdateTrigger &= "    SELECT Top 1 @HistoryOn = HistoryOn from dbo.HistoryTransactions where [UserId] = @UserId order by TransactionId DESC" & vbNewLine
        SQLUpdateTrigger &= "  if @HistoryOn = 0" & vbNewLine
        SQLUpdateTrigger &= "  RETURN" & vbNewLine & vbNewLine

        '  DECLARE @_Text varchar(10)
        '  DECLARE @__Text varchar(10)
        OldFieldlist = ""
        ' Declares an old (@_) and new (@__) variable per non-Geometry column. Hyphens are removed
        ' from variable names while the bracketed column name keeps them: column "Post-Code" gives
        ' @_PostCode and @__PostCode but selects [Post-Code]. Geometry columns are left out of the
        ' variables and both cursors.
        For Each mdbc In (From metaDBColumn In MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)
          If mdbc.SQLServerDataType <> "Geometry" Then
            Dim Column2 As String = mdbc.Column.Replace("-", "")
            SQLUpdateTrigger &= "  DECLARE " & lpad(" @_" & Column2, 60) & " " & lpad(mdbc.SQLServerDataType, 20) & lpad(", @__" & Column2, 60) & " " & lpad(mdbc.SQLServerDataType, 20) & vbNewLine
            If OldFieldlist <> "" Then OldFieldlist &= ","
            OldFieldlist &= "[" & mdbc.Column & "]"
          End If
        Next mdbc

        SQLUpdateTrigger &= vbNewLine
        '          DECLARE OldCursor CURSOR LOCAL For SELECT [Text],[IntVal] FROM deleted
        SQLUpdateTrigger &= "  DECLARE OldCursor CURSOR LOCAL For SELECT " & OldFieldlist & " FROM deleted" & vbNewLine
        '          DECLARE NewCursor CURSOR LOCAL For SELECT [Text],[IntVal] FROM inserted
        SQLUpdateTrigger &= "  Open OldCursor" & vbNewLine
        ' Both cursors use the same column list, so the FETCH INTO lists built below line up with
        ' them by position.
        SQLUpdateTrigger &= "  DECLARE NewCursor CURSOR LOCAL For SELECT " & OldFieldlist & " FROM inserted" & vbNewLine
        SQLUpdateTrigger &= "  Open NewCursor" & vbNewLine & vbNewLine
        ' Rebuilds the lists as variable names in the same column order and with the same Geometry
        ' filter. FETCH INTO requires the same count and order as the cursor's select list.
        OldFieldlist = ""
        NewFieldlist = ""
        For Each mdbc In (From metaDBColumn In MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)
          If mdbc.SQLServerDataType <> "Geometry" Then
            Dim Column2 As String = mdbc.Column.Replace("-", "")
            If OldFieldlist <> "" Then OldFieldlist &= ","
            OldFieldlist &= "@_" & Column2
            If NewFieldlist <> "" Then NewFieldlist &= ","
            NewFieldlist &= "@__" & Column2
          End If
        Next mdbc
        SQLUpdateTrigger &= "  FETCH OldCursor INTO " & OldFieldlist & vbNewLine & vbNewLine
        SQLUpdateTrigger &= "  FETCH NewCursor INTO " & NewFieldlist & vbNewLine & vbNewLine
        ' @@FETCH_STATUS reflects the most recent fetch, which is always the NewCursor one, so the
        ' loop ends when inserted runs out.
        SQLUpdateTrigger &= "  WHILE (@@FETCH_STATUS = 0)" & vbNewLine
        SQLUpdateTrigger &= "  BEGIN" & vbNewLine
        SQLUpdateTrigger &= "    SET @TableName = '" & DBTable & "'" & vbNewLine
        SQLUpdateTrigger &= "    IF @UserId IS NULL" & vbNewLine
        SQLUpdateTrigger &= "      SELECT @TransactionId = max(TransactionId) from HistoryTransactions where [DBUsername] = current_user COLLATE Danish_Norwegian_CI_AS" & vbNewLine
        SQLUpdateTrigger &= "    ELSE" & vbNewLine
        SQLUpdateTrigger &= "      SELECT @TransactionId = max(TransactionId) from HistoryTransactions where [UserId] = @UserId" & vbNewLine
        SQLUpdateTrigger &= "    if @TransactionId IS NULL" & vbNewLine
        SQLUpdateTrigger &= "    BEGIN" & vbNewLine
        SQLUpdateTrigger &= "      INSERT INTO dbo.HistoryTransactions ([DBUsername], [UserId], [Date], [HistoryOn]) VALUES (current_user, @UserId, GETDATE(), 1)" & vbNewLine
        SQLUpdateTrigger &= "      IF @UserId IS NULL" & vbNewLine
        SQLUpdateTrigger &= "        SELECT @TransactionId = max(TransactionId) from HistoryTransactions where [DBUsername] = current_user COLLATE Danish_Norwegian_CI_AS" & vbNewLine
        SQLUpdateTrigger &= "      ELSE" & vbNewLine
        SQLUpdateTrigger &= "        SELECT @TransactionId = max(TransactionId) from HistoryTransactions where [UserId] = @UserId" & vbNewLine
        SQLUpdateTrigger &= "    END" & vbNewLine
        SQLUpdateTrigger &= "    SET @HistoryId = NEWID()" & vbNewLine
        SQLUpdateTrigger &= "    INSERT INTO [History] ([HistoryId], [TransactionId], [DBTable], [Action], [KeyValue], [Key], [DBUsername], [UserId], [Date])" & vbNewLine
        ' Action 1 marks an update, and the key value comes from the old-row variable @_ of the
        ' key column.
        SQLUpdateTrigger &= "      VALUES(@HistoryId, @TransactionId, @TableName, 1, @_" & Column & ",'" & Column & "',current_user, @UserId, getdate())" & vbNewLine
        ' Each non-Geometry column gets an IF UPDATE guard that writes one HistoryValues row with
        ' old and new text. IF UPDATE is true whenever the column appears in the UPDATE, even if
        ' its value is unchanged.
        For Each mdbc In (From metaDBColumn In MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)
          Value = ""
          Dim Column2 As String = mdbc.Column.Replace("-", "")
          If mdbc.SQLServerDataType = "Geometry" Then
          ElseIf InStr(mdbc.SQLServerDataType, "varchar") > 0 Then
            Value = "@_" & Column2 & ", @__" & Column2
          ElseIf mdbc.SQLServerDataType = "float" Or mdbc.SQLServerDataType = "real" Then
            ' STR with length 30 and 10 decimals, then LTRIM. A float 2.5 is stored as
            ' "2.5000000000" rather than in scientific notation.
            Value = "LTrim(Str(@_" & Column2 & ",30,10)), LTrim(Str(@__" & Column2 & ",30,10))"
          Else
            ' All other types are converted to varchar(4000) text so that old and new values fit
            ' the same value columns.
            Value = "convert(varchar(4000), @_" & Column2 & "), convert(varchar(4000), @__" & Column2 & ")"
          End If
          If Value <> "" Then
            SQLUpdateTrigger &= "    IF UPDATE([" & mdbc.Column & "]) INSERT INTO HistoryValues (HistoryId, [Column], ValueOld, ValueNew) VALUES(@HistoryId, '" & mdbc.Column & "', " & Value & ") " & vbNewLine
          End If
        Next mdbc
        ' Both cursors advance once per pass, keeping the old and new variables on the same
        ' position in deleted and inserted.
        SQLUpdateTrigger &= "  FETCH NEXT FROM OldCursor INTO " & OldFieldlist & vbNewLine & vbNewLine
        SQLUpdateTrigger &= "  FETCH NEXT FROM NewCursor INTO " & NewFieldlist & vbNewLine & vbNewLine
        SQLUpdateTrigger &= "  END" & vbNewLine
        SQLUpdateTrigger &= "  CLOSE OldCursor" & vbNewLine
        SQLUpdateTrigger &= "  CLOSE NewCursor" & vbNewLine
        SQLUpdateTrigger &= "  DEALLOCATE OldCursor" & vbNewLine
        SQLUpdateTrigger &= "  DEALLOCATE NewCursor" & vbNewLine
        SQLUpdateTrigger &= "END TRY" & vbNewLine
        SQLUpdateTrigger &= "BEGIN CATCH" & vbNewLine
        SQLUpdateTrigger &= "END CATCH" & vbNewLine
        SQLUpdateTrigger &= "END" & vbNewLine
        SQLUpdateTrigger &= "GO" & vbNewLine
      End If
    Catch ex As Exception
      ' Any exception yields an empty script after the message is shown.
      MsgBox(ex.Message)
      Return ""
    End Try
  End Function


#End Region
End Class
