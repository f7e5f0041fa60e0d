' Generates T-SQL script text for a table's triggers from its column metadata: a DELETE trigger
' that copies deleted rows into the History tables, an INSERT/UPDATE trigger that stamps user and
' date columns, per-column check triggers built by each column's own methods, and matching drop
' scripts. Every generator reads MetaDBColumns filtered to non-Internal columns in Sequence order,
' so the column order in the output follows Sequence. The two trigger builders share the same key
' detection, which needs exactly one Guid key. Statements are separated by GO, so the text is
' meant for a runner that splits batches on GO rather than for a single command. Option Compare
' Text makes every string = and <> test below case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports DBUtilities.General
Imports Utilities.Strings
Imports Utilities.Data
Imports Utilities.DateAndTime
Imports Utilities.Files
Imports Utilities.Misc


Partial Public Class metaDBTable
  ''' <summary>
  ''' Returns an empty string when History is off, when a key or CodeId column is not a Guid, or
  ''' when the key count is not exactly one. Otherwise it returns a tDHist_ trigger that writes one
  ''' History row per deleted row and one HistoryValues row per non-empty old column value.
  ''' </summary>
  Public Function SQLDeleteTrigger(Optional ByVal CheckExist As Boolean = True) As String
    Dim KeyColumn As String = ""
    Dim KeyCount As Integer = 0
    Try
      If Not Me.History Then Return ""
      ' CodeId takes precedence and ends the scan, but key columns that come before it in Sequence
      ' are already counted. For example, a Guid key at Sequence 1 and CodeId at Sequence 2 gives
      ' KeyCount 2, so no trigger is built. A non-Guid key anywhere before CodeId aborts the whole
      ' method.
      For Each DBCol As metaDBColumn In (From metaDBColumn In MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)

        If DBCol.Column = "CodeId" Then
          If DBCol.DataType <> "Guid" Then Return ""
          KeyColumn = DBCol.Column
          KeyCount = KeyCount + 1
          Exit For
        End If
        If DBCol.Key Then
          If DBCol.DataType <> "Guid" Then Return ""
          KeyColumn = DBCol.Column
          KeyCount = KeyCount + 1
        End If
      Next
      Dim SQLText As String = ""

      ' History is known to be true here because of the early return, so only KeyCount decides the
      ' result: zero keys or two Guid keys yield an empty string.
      If Me.History And KeyCount = 1 Then
        ' The optional drop-if-exists prefix lets the script be rerun over an existing trigger.
        If CheckExist Then
          SQLText = "if exists (select * from sysobjects where id = object_id(N'[tDHist_" & Me.DBTable & "]') and OBJECTPROPERTY(id, N'IsTrigger') = 1) drop trigger tDHist_" & Me.DBTable & vbNewLine
          SQLText = SQLText & "GO" & vbNewLine & vbNewLine
        End If
        SQLText = SQLText & "Create Trigger tDHist_" & Me.DBTable & " On [" & Me.DBTable & "] For DELETE As " & vbNewLine
        SQLText = SQLText & "BEGIN" & vbNewLine
        SQLText = SQLText & "SET XACT_ABORT OFF;" & vbNewLine
        SQLText = SQLText & "SET NOCOUNT ON;" & vbNewLine
        ' The whole body sits in TRY with an empty CATCH at the end, so errors raised while
        ' logging are caught inside the trigger and are not re-raised.
        SQLText = SQLText & "BEGIN TRY" & vbNewLine
        SQLText = SQLText & "  DECLARE @HistoryId UniqueIdentifier, @TableName varchar(255), @oldValue varchar(255)" & vbNewLine
        SQLText = SQLText & "  DECLARE @slen int, @TransactionId int" & vbNewLine
        SQLText = SQLText & "  DECLARE @HistoryOn bit" & vbNewLine
        SQLText = SQLText & "  DECLARE @UserId uniqueidentifier" & vbNewLine
        ' A global switch is checked first: the first HistorySettings row must exist and have
        ' HistoryOn set, or the trigger returns without logging.
        SQLText = SQLText & "  SELECT Top 1 @HistoryOn = HistoryOn from dbo.HistorySettings " & vbNewLine
        SQLText = SQLText & "  if @HistoryOn IS NULL or @HistoryOn = 0" & vbNewLine
        SQLText = SQLText & "  RETURN" & vbNewLine & vbNewLine
        ' @HistoryOn is reset so that if no matching transaction row is found it stays NULL. NULL
        ' does not satisfy the "= 0" test below, so logging goes ahead. Only an explicit 0 on the
        ' latest transaction turns history off for that user.
        SQLText = SQLText & "  SET @HistoryOn=null" & vbNewLine
        ' The application user is read from the first 16 bytes of the session's CONTEXT_INFO. When
        ' none is set, the lookup falls back to the database user name, compared under a fixed
        ' collation.
        SQLText = SQLText & "  SELECT @UserId = CAST(SUBSTRING(CONTEXT_INFO(), 1, 16) AS uniqueidentifier)" & vbNewLine
        SQLText = SQLText & "  IF @UserId IS NULL" & vbNewLine
        SQLText = SQLText & "    SELECT Top 1 @HistoryOn = HistoryOn from dbo.HistoryTransactions where [DBUsername] = current_user COLLATE Danish_Norwegian_CI_AS order by TransactionId DESC" & vbNewLine
        SQLText = SQLText & "  ELSE" & vbNewLine
        SQLText = SQLText & "    SELECT Top 1 @HistoryOn = HistoryOn from dbo.HistoryTransactions where [UserId] = @UserId order by TransactionId DESC" & vbNewLine
        SQLText = SQLText & "  if @HistoryOn = 0" & vbNewLine
        SQLText = SQLText & "  RETURN" & vbNewLine & vbNewLine
        Dim Values As String = ""
        ' Declares one @_ variable per column, with hyphens removed from the name. This loop and
        ' the next use the same filter, order and Geometry skip, so the cursor's SELECT list and
        ' the FETCH INTO variable list stay aligned position by position.
        For Each DBCol As metaDBColumn In (From metaDBColumn In MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)
          If DBCol.SQLServerDataType = "Geometry" Then Continue For
          Dim ColName As String = DBCol.Column.Replace("-", "")
          SQLText = SQLText & "  DECLARE " & lpad(" @_" & ColName, 60) & " " & lpad(DBCol.SQLServerDataType, 20) & vbNewLine
          If Values <> "" Then Values = Values & ","
          Values = Values & "[" & DBCol.Column & "]"
        Next
        SQLText = SQLText & vbNewLine
        SQLText = SQLText & "  DECLARE OldCursor CURSOR LOCAL For SELECT " & Values & " FROM deleted" & vbNewLine
        SQLText = SQLText & "  Open OldCursor" & vbNewLine
        ' Values is rebuilt as the variable list. It is used by both the first FETCH and the FETCH
        ' NEXT at the end of the loop, so it must not change between them.
        Values = ""
        For Each DBCol As metaDBColumn In (From metaDBColumn In MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)
          If DBCol.SQLServerDataType = "Geometry" Then Continue For
          Dim ColName As String = DBCol.Column.Replace("-", "")
          If Values <> "" Then Values = Values & ","
          Values = Values & "@_" & ColName

        Next
        SQLText = SQLText & "  FETCH OldCursor INTO " & Values & vbNewLine & vbNewLine
        SQLText = SQLText & "  WHILE (@@FETCH_STATUS = 0)" & vbNewLine
        SQLText = SQLText & "  BEGIN" & vbNewLine
        SQLText = SQLText & "    SET @TableName = '" & Me.DBTable & "'" & vbNewLine
        ' Each row is attached to the user's latest HistoryTransactions row. If the user has none
        ' yet, a row is inserted with HistoryOn 1 and the max TransactionId is read again to
        ' obtain its id.
        SQLText = SQLText & "    IF @UserId IS NULL" & vbNewLine
        SQLText = SQLText & "      SELECT @TransactionId = max(TransactionId) from HistoryTransactions where [DBUsername] = current_user COLLATE Danish_Norwegian_CI_AS" & vbNewLine
        SQLText = SQLText & "    ELSE" & vbNewLine
        SQLText = SQLText & "      SELECT @TransactionId = max(TransactionId) from HistoryTransactions where [UserId] = @UserId" & vbNewLine
        SQLText = SQLText & "    if @TransactionId IS NULL" & vbNewLine
        SQLText = SQLText & "    BEGIN" & vbNewLine
        SQLText = SQLText & "      INSERT INTO dbo.HistoryTransactions ([DBUsername], [UserId], [Date], [HistoryOn]) VALUES (current_user, @UserId, GETDATE(), 1)" & vbNewLine
        SQLText = SQLText & "      IF @UserId IS NULL" & vbNewLine
        SQLText = SQLText & "        SELECT @TransactionId = max(TransactionId) from HistoryTransactions where [DBUsername] = current_user COLLATE Danish_Norwegian_CI_AS" & vbNewLine
        SQLText = SQLText & "      ELSE" & vbNewLine
        SQLText = SQLText & "        SELECT @TransactionId = max(TransactionId) from HistoryTransactions where [UserId] = @UserId" & vbNewLine
        SQLText = SQLText & "    END" & vbNewLine
        SQLText = SQLText & "    SET @HistoryId = NEWID()" & vbNewLine
        SQLText = SQLText & "    INSERT INTO [History] ([HistoryId], [TransactionId], [DBTable], [Action], [KeyValue], [Key], [DBUsername], [UserId], [Date])" & vbNewLine
        ' Action 2 is written for deletes. KeyValue comes from the key column's variable, and the
        ' key column's name is stored as a string literal.
        SQLText = SQLText & "      VALUES(@HistoryId, @TransactionId, @TableName, 2, @_" & KeyColumn & ",'" & KeyColumn & "',current_user, @UserId, getdate())" & vbNewLine
        SQLText = SQLText & "   DECLARE @DefaultValue varchar(4000) " & vbNewLine


        ' Unlike the two declaration loops, this one keeps Geometry columns but gives them an
        ' empty @oldValue, so the "<> ''" test skips them. A NULL column value also makes the test
        ' not true, so no HistoryValues row is written for it.
        For Each DBCol As metaDBColumn In (From metaDBColumn In MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)

          Dim ColName As String = DBCol.Column.Replace("-", "")
          If DBCol.SQLServerDataType = "Geometry" Then
            SQLText = SQLText & "    SET @oldValue = ''" & vbNewLine
          ElseIf InStr(DBCol.SQLServerDataType, "varchar") > 0 Then
            SQLText = SQLText & "    SET @oldValue = @_" & ColName & vbNewLine
          ElseIf DBCol.SQLServerDataType = "float" Or DBCol.SQLServerDataType = "real" Then
            SQLText = SQLText & "    SET @oldValue = LTrim(Str(@_" & ColName & ",30,10))" & vbNewLine
          Else
            SQLText = SQLText & "    SET @oldValue = convert(varchar(4000), @_" & ColName & ")" & vbNewLine
          End If
          SQLText = SQLText & "    IF @oldValue <> ''" & vbNewLine
          SQLText = SQLText & "    BEGIN" & vbNewLine
          SQLText = SQLText & "      INSERT INTO HistoryValues (HistoryId, [Column], ValueOld) VALUES(@HistoryId, '" & DBCol.Column & "', @oldValue)" & vbNewLine
          SQLText = SQLText & "    END" & vbNewLine
        Next
        SQLText = SQLText & "    FETCH NEXT FROM OldCursor INTO " & Values & vbNewLine & vbNewLine
        SQLText = SQLText & "  END" & vbNewLine
        SQLText = SQLText & "  CLOSE OldCursor" & vbNewLine
        SQLText = SQLText & "  DEALLOCATE OldCursor" & vbNewLine

        SQLText = SQLText & "END TRY" & vbNewLine
        SQLText = SQLText & "BEGIN CATCH" & vbNewLine
        SQLText = SQLText & "END CATCH" & vbNewLine
        SQLText = SQLText & "END" & vbNewLine
        SQLText = SQLText & "GO" & vbNewLine
      End If
      Return SQLText

    Catch ex As Exception
      MsgBox(ex.Message)
      Return ""
    End Try
  End Function
  ''' <summary>
  ''' Builds the tIUDateUser_ trigger only when there is exactly one Guid key and all four columns
  ''' InsertUserId, InsertDate, UpdateUserId and UpdateDate exist. Otherwise it returns an empty
  ''' string.
  ''' </summary>
  Public Function SQLInsertUpdateTrigger(Optional ByVal CheckExist As Boolean = True) As String
    Dim KeyColumn As String = ""
    Dim KeyCount As Integer = 0
    Dim InsertUserId As Boolean = False
    Dim InsertDate As Boolean = False
    Dim UpdateUserId As Boolean = False
    Dim UpdateDate As Boolean = False
    Try
      Dim SQLText = ""
      ' Same key detection as SQLDeleteTrigger, including the early return when a key or CodeId
      ' column is not a Guid.
      For Each DBCol As metaDBColumn In (From metaDBColumn In MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)

        If DBCol.Column = "CodeId" Then
          If DBCol.DataType <> "Guid" Then Return ""
          KeyColumn = DBCol.Column
          KeyCount = KeyCount + 1
          Exit For
        End If
        If DBCol.Key Then
          If DBCol.DataType <> "Guid" Then Return ""
          KeyColumn = DBCol.Column
          KeyCount = KeyCount + 1
        End If
      Next

      ' Records which audit columns exist. The comparisons are case-insensitive because of Option
      ' Compare Text.
      For Each DBCol As metaDBColumn In (From metaDBColumn In MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)

        If DBCol.Column = "InsertUserId" Then InsertUserId = True
        If DBCol.Column = "InsertDate" Then InsertDate = True
        If DBCol.Column = "UpdateUserId" Then UpdateUserId = True
        If DBCol.Column = "UpdateDate" Then UpdateDate = True
      Next


      If KeyCount = 1 AndAlso InsertUserId AndAlso InsertDate AndAlso UpdateUserId AndAlso UpdateDate Then
        SQLText = SQLText & vbNewLine & vbNewLine
        If CheckExist Then
          SQLText = "if exists (select * from sysobjects where id = object_id(N'[tIUDateUser_" & Me.DBTable & "]') and OBJECTPROPERTY(id, N'IsTrigger') = 1) drop trigger tIUDateUser_" & Me.DBTable & vbNewLine
          SQLText = SQLText & "GO" & vbNewLine & vbNewLine
        End If
        SQLText = SQLText & "CREATE trigger [dbo].[tIUDateUser_" & Me.DBTable & "] on [dbo].[" & Me.DBTable & "] FOR INSERT, UPDATE" & vbNewLine
        SQLText = SQLText & "AS" & vbNewLine
        SQLText = SQLText & "BEGIN" & vbNewLine
        ' The trigger's own UPDATE statements against its table can fire triggers again. Returning
        ' when nested keeps the stamping to the outermost call.
        SQLText = SQLText & "  IF trigger_nestlevel() > 1" & vbNewLine
        SQLText = SQLText & "    RETURN" & vbNewLine
        SQLText = SQLText & "SET XACT_ABORT OFF;" & vbNewLine
        SQLText = SQLText & "SET NOCOUNT ON;" & vbNewLine & vbNewLine
        SQLText = SQLText & "BEGIN TRY" & vbNewLine
        SQLText = SQLText & "  DECLARE @UserId uniqueidentifier" & vbNewLine
        SQLText = SQLText & "  SELECT @UserId = CAST(SUBSTRING(CONTEXT_INFO(), 1, 16) AS uniqueidentifier)" & vbNewLine
        ' Without an application user in CONTEXT_INFO, no stamping happens at all, so the existing
        ' column values stay as they are.
        SQLText = SQLText & "  IF @UserId IS NULL" & vbNewLine
        SQLText = SQLText & "  RETURN" & vbNewLine & vbNewLine
        ' An insert is detected by rows in INSERTED and none in DELETED. An update has rows in
        ' both, so only inserts get InsertUserId and InsertDate.
        SQLText = SQLText & "  IF (SELECT COUNT(*) FROM INSERTED) > 0 AND (SELECT COUNT(*) FROM DELETED) = 0 -- Insert" & vbNewLine
        SQLText = SQLText & "    BEGIN" & vbNewLine
        SQLText = SQLText & "    UPDATE " & Me.DBTable & vbNewLine
        SQLText = SQLText & "    SET" & vbNewLine
        SQLText = SQLText & "      " & Me.DBTable & ".InsertUserId=@UserId," & vbNewLine
        SQLText = SQLText & "      " & Me.DBTable & ".InsertDate=getdate()" & vbNewLine
        SQLText = SQLText & "    FROM" & vbNewLine
        SQLText = SQLText & "      dbo." & Me.DBTable & " INNER JOIN INSERTED ON (INSERTED." & KeyColumn & "=" & Me.DBTable & "." & KeyColumn & ")" & vbNewLine
        SQLText = SQLText & "  END" & vbNewLine & vbNewLine

        ' This UPDATE runs for both inserts and updates, so a newly inserted row also gets
        ' UpdateUserId and UpdateDate. The join on the key column limits both updates to the
        ' affected rows.
        SQLText = SQLText & "  UPDATE " & Me.DBTable & vbNewLine
        SQLText = SQLText & "  SET" & vbNewLine
        SQLText = SQLText & "    " & Me.DBTable & ".UpdateUserId=@UserId," & vbNewLine
        SQLText = SQLText & "    " & Me.DBTable & ".UpdateDate=getdate()" & vbNewLine
        SQLText = SQLText & "  FROM" & vbNewLine
        SQLText = SQLText & "    dbo." & Me.DBTable & " INNER JOIN INSERTED ON (INSERTED." & KeyColumn & "=" & Me.DBTable & "." & KeyColumn & ")" & vbNewLine & vbNewLine

        SQLText = SQLText & "END TRY" & vbNewLine & vbNewLine
        SQLText = SQLText & "BEGIN CATCH" & vbNewLine
        SQLText = SQLText & "END CATCH" & vbNewLine & vbNewLine
        SQLText = SQLText & "END" & vbNewLine & vbNewLine
        SQLText = SQLText & "GO"
      End If
      Return SQLText

    Catch ex As Exception
      MsgBox(ex.Message)
      Return ""
    End Try
  End Function
  ''' <summary>
  ''' Returns the drop script unconditionally, without checking whether the table qualifies for the
  ''' trigger.
  ''' </summary>
  Public Function SQLDropInsertUpdateTrigger() As String
    Dim SQLText As String = ""
    Try

      SQLText = "if exists (select * from sysobjects where id = object_id(N'[tIUDateUser_" & Me.DBTable & "]') and OBJECTPROPERTY(id, N'IsTrigger') = 1) drop trigger tIUDateUser_" & Me.DBTable & vbNewLine
      SQLText = SQLText & "GO"
      Return SQLText
    Catch ex As Exception
      MsgBox(ex.Message)
      Return ""
    End Try
  End Function
  ''' <summary>
  ''' Concatenates the trigger script from each column's SQLTrigger(True), for columns flagged Check
  ''' that have a non-empty CheckSource, with blank lines between scripts.
  ''' </summary>
  Public Function SQLColumnTriggers(Optional ByVal CheckExist As Boolean = True) As String
    Try
      Dim SQLText = ""
      For Each DBCol As metaDBColumn In (From metaDBColumn In MetaDBColumns Where metaDBColumn.Internal = False And metaDBColumn.Check Order By metaDBColumn.Sequence)
        If DBCol.CheckSource <> "" Then SQLText = SQLText & DBCol.SQLTrigger(True) & vbNewLine & vbNewLine
      Next
      Return SQLText
    Catch ex As Exception
      MsgBox(ex.Message)
      Return ""
    End Try
  End Function
  ''' <summary>
  ''' Uses the same filter as SQLColumnTriggers, so it drops the same set of column triggers. No
  ''' separators are added between the drop scripts.
  ''' </summary>
  Public Function SQLDropColumnTriggers() As String
    Try
      Dim SQLText = ""
      For Each DBCol As metaDBColumn In (From metaDBColumn In MetaDBColumns Where metaDBColumn.Internal = False And metaDBColumn.Check Order By metaDBColumn.Sequence)
        If DBCol.CheckSource <> "" Then SQLText = SQLText & DBCol.SQLDropTrigger()
      Next
      Return SQLText
    Catch ex As Exception
      MsgBox(ex.Message)
      Return ""
    End Try
  End Function
  ''' <summary>
  ''' Returns an empty string for every table.
  ''' </summary>
  Public Function SQLTriggerGeometry(Optional ByVal CheckExist As Boolean = True) As String
    Dim SQLText As String = ""
    Dim WKTCol As Boolean = False
    Dim X1Col As Boolean = False
    Dim GeomCol As Boolean = False
    Dim ProjectionCol As Boolean = False
    Dim CodeIdCol As Boolean = False
    Try

      Return ""
    Catch ex As Exception
      MsgBox(ex.Message)
      Return ""
    End Try

  End Function
  ''' <summary>
  ''' Produces a drop script for tUIGeometry_ only when a geom column exists together with WKT or
  ''' X1. For example, geom with X1 yields the script, while WKT without geom yields an empty
  ''' string.
  ''' </summary>
  Public Function SQLDropTriggerGeometry() As String
    Dim SQLText As String = ""
    Dim WKTCol As Boolean = False
    Dim X1Col As Boolean = False
    Dim GeomCol As Boolean = False
    Dim ProjectionCol As Boolean = False
    Dim CodeIdCol As Boolean = False
    Try
      For Each DBCol As metaDBColumn In (From metaDBColumn In MetaDBColumns Where metaDBColumn.Internal = False Order By metaDBColumn.Sequence)

        If DBCol.Column = "WKT" Then WKTCol = True
        If DBCol.Column = "X1" Then X1Col = True
        If DBCol.Column = "geom" Then GeomCol = True
        If DBCol.Column = "Projection1" Then ProjectionCol = True
      Next

      If Not GeomCol Then Return ""
      If Not (WKTCol Or X1Col) Then Return ""

      SQLText = "if exists (select * from sysobjects where id = object_id(N'[tUIGeometry_" & Me.DBTable & "]') and OBJECTPROPERTY(id, N'IsTrigger') = 1) drop trigger tUIGeometry_" & Me.DBTable & vbNewLine
      SQLText = SQLText & "GO" & vbNewLine & vbNewLine

      Return SQLText
    Catch ex As Exception
      MsgBox(ex.Message)
      Return ""
    End Try
  End Function
  ''' <summary>
  ''' Drops the tUHist_, tDHist_ and tIHist_ triggers. Each drop is guarded by an existence check in
  ''' its own batch, so the script runs whether or not each trigger is present.
  ''' </summary>
  Public Function SQLDropHistoryTrigger() As String
    Dim SQLText As String = ""
    Try

      SQLText = "if exists (select * from sysobjects where id = object_id(N'[tUHist_" & Me.DBTable & "]') and OBJECTPROPERTY(id, N'IsTrigger') = 1) drop trigger tUHist_" & Me.DBTable & vbNewLine
      SQLText = SQLText & "go" & vbNewLine
      SQLText = SQLText & "if exists (select * from sysobjects where id = object_id(N'[tDHist_" & Me.DBTable & "]') and OBJECTPROPERTY(id, N'IsTrigger') = 1) drop trigger tDHist_" & Me.DBTable & vbNewLine
      SQLText = SQLText & "go" & vbNewLine
      SQLText = SQLText & "if exists (select * from sysobjects where id = object_id(N'[tIHist_" & Me.DBTable & "]') and OBJECTPROPERTY(id, N'IsTrigger') = 1) drop trigger tIHist_" & Me.DBTable & vbNewLine
      SQLText = SQLText & "go" & vbNewLine
      Return SQLText
    Catch ex As Exception
      MsgBox(ex.Message)
      Return ""
    End Try

  End Function

End Class
