' Imports and converts data for one ImportDefinitions record: rows are read from a source table
' (Table1) and written to a target table (Table2) through a list of ImportColumn mappings. A run
' goes LoadData, which puts the source rows into Import.DSet1, then ConvertInit, which prepares
' the target buffer DTab2 and the key columns, then ConvertData, which builds one target row per
' source row, and SaveData, which flushes rows and writes progress into DefinitionRow. Child
' definitions in ImportDefinitions are converted once per parent row, with the parent rows passed
' as PRow1 and PRow2. DatabaseImport, DatabaseCheck and FileExport choose the path by SQLType.
' Option Compare Text makes every string = and InStr comparison here case-insensitive, including
' column names and the {Token} placeholders.
Option Compare Text

Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.ApplicationException
Imports LogUtilities
Imports DBUtilities
Imports SQLUtilities
Imports Utilities
Imports MetaDataUtilities2
Imports ImportUtilities2.Import

Public Class ImportDefinition
  ''' <summary>
  ''' These public backing fields match the ImportDefinitions columns of the same name. Load fills
  ''' them from a row and Save writes them back, so code may set either a field or its property with
  ''' the same effect.
  ''' </summary>
  Public _ImportId As Guid
  Public _TableId As Guid
  Public _sTableId As Guid
  Public _Sequence As Integer
  Public _Description As String
  Public _SQL As String
  Public _SQLType As SQLType
  Public _SQLSource As SQLSource
  Public _SQLDirect As String
  Public _Distinct As Boolean
  Public _Filter As String
  Public _KeyValues As String
  Public _Mapning As MapningType
  Public _Table1 As String
  Public _Table2 As String
  Public _Skip As Integer
  Public _Rownum As Integer
  Public _IgnoreMissingValues As Boolean
  Public _LogOverwrites As Boolean
  ''' <summary>
  ''' These are per-run counters shown to the user. RowCount1 is rows read, RowCount2 is rows saved
  ''' or affected, UpdatedRows is rows merged into existing target rows, and ExclRows mirrors the
  ''' error count. LoadData and ActionQuery reset them.
  ''' </summary>
  Public _RowCount1 As Integer
  Public _RowCount2 As Integer
  Public _UpdatedRows As Integer
  Public _ExclRows As Integer
  Public _Progress As String
  Public _Active As Boolean
  Public _Done As Boolean
  ''' <summary>
  ''' Every ImportColumn whose Required flag is set is also added to RequiredImportColumns, so the
  ''' same object sits in both lists. The second list drives the early row check in ConvertData
  ''' before any value is converted.
  ''' </summary>
  Public ImportColumns As New List(Of ImportColumn)
  Public RequiredImportColumns As New List(Of ImportColumn)
  ''' <summary>
  ''' These are child definitions. ConvertInit, CheckColumns, ConvertData and SaveData walk them,
  ''' and ConvertData converts each active child for every parent row it produces.
  ''' </summary>
  Public ImportDefinitions As New List(Of ImportDefinition)
  ''' <summary>
  ''' DTable and DTab are reused scratch handles on the ImportDefinitions table. The TableId
  ''' constructor, Save and Delete each replace them with a fresh query.
  ''' </summary>
  Public DTable As dbTable
  Public DTab As DataTable
  ''' <summary>
  ''' CTable holds the query on this definition's ImportColumns rows. ReLoadColumns sets it, and
  ''' CheckColumns re-reads it after saving changed columns.
  ''' </summary>
  Public CTable As dbTable
  Public DTable1 As dbTable
  ''' <summary>
  ''' DTab1 holds the source rows for the current run. It is the DataTable that LoadData registers
  ''' in Import.DSet1 under the Table1 name, and ConvertInit fetches it back from there.
  ''' </summary>
  Public DTab1 As DataTable
  Public oTable1 As String
  ''' <summary>
  ''' DTable2 is the live link to a database target and is only set when the target is not a file.
  ''' SaveData uses it being Nothing to tell file targets apart from database targets.
  ''' </summary>
  Public DTable2 As dbTable
  ''' <summary>
  ''' DTab2 is the buffer that converted target rows are added to. For a file target it is a table
  ''' kept in Import.DSet2, so rows accumulate there. For a database target SaveData clears it after
  ''' every save.
  ''' </summary>
  Public DTab2 As DataTable
  ''' <summary>
  ''' DefinitionRow is the row in Import.DefinitionTab whose RowCount, Progress and Done cells are
  ''' updated while a run proceeds. ConvertInit and SQLDirectInit re-point it at that table's row by
  ''' TableId.
  ''' </summary>
  Public DefinitionRow As DataRow
  ''' <summary>
  ''' NTot is the denominator for the progress percentage and the "last five rows" test. NRows
  ''' counts rows attempted so far, skipped rows included, and it also feeds {Rownum}. NInserted
  ''' counts new target rows in the key-matching modes, and NErrs counts rejected rows.
  ''' </summary>
  Public NTot As Integer
  Public NRows As Integer
  Public NInserted As Integer
  Public NErrs As Integer
  ''' <summary>
  ''' ErrMessage is passed ByRef into every dbTable and SQL call. LoadData and ConvertInit treat a
  ''' non-empty value after such a call as fatal and set FatalError, which the entry points check
  ''' before converting.
  ''' </summary>
  Public FatalError As Boolean = False
  Public ErrMessage As String = ""
  ''' <summary>
  ''' KeyColumns is built from KeyValues in ConvertInit and drives KeySelect and GetKeyValues.
  ''' KeyValueList remembers the key strings already produced in this run, so Distinct can drop
  ''' repeats.
  ''' </summary>
  Private KeyColumns As New List(Of String)
  Private KeyValueList As New List(Of String)
  ''' <summary>
  ''' The properties below are plain pass-throughs to the public fields. They add no validation or
  ''' change notification.
  ''' </summary>
  Public Property ImportId() As Guid
    Get
      Return _ImportId
    End Get
    Set(ByVal value As Guid)
      _ImportId = value
    End Set
  End Property
  Public Property TableId() As Guid
    Get
      Return _TableId
    End Get
    Set(ByVal value As Guid)
      _TableId = value
    End Set
  End Property
  Public Property sTableId() As Guid
    Get
      Return _sTableId
    End Get
    Set(ByVal value As Guid)
      _sTableId = value
    End Set
  End Property
  Public Property Sequence() As Integer
    Get
      Return _Sequence
    End Get
    Set(ByVal value As Integer)
      _Sequence = value
    End Set
  End Property
  Public Property Description() As String
    Get
      Return _Description
    End Get
    Set(ByVal value As String)
      _Description = value
    End Set
  End Property
  Public Property SQL() As String
    Get
      Return _SQL
    End Get
    Set(ByVal value As String)
      _SQL = value
    End Set
  End Property
  Public Property SQLType() As SQLType
    Get
      Return _SQLType
    End Get
    Set(ByVal value As SQLType)
      _SQLType = value
    End Set
  End Property
  Public Property SQLSource() As SQLSource
    Get
      Return _SQLSource
    End Get
    Set(ByVal value As SQLSource)
      _SQLSource = value
    End Set
  End Property
  Public Property SQLDirect() As String
    Get
      Return _SQLDirect
    End Get
    Set(ByVal value As String)
      _SQLDirect = value
    End Set
  End Property
  Public Property Distinct() As Boolean
    Get
      Return _Distinct
    End Get
    Set(ByVal value As Boolean)
      _Distinct = value
    End Set
  End Property
  Public Property Filter() As String
    Get
      Return _Filter
    End Get
    Set(ByVal value As String)
      _Filter = value
    End Set
  End Property
  Public Property KeyValues() As String
    Get
      Return _KeyValues
    End Get
    Set(ByVal value As String)
      _KeyValues = value
    End Set
  End Property
  Public Property Mapning() As MapningType
    Get
      Return _Mapning
    End Get
    Set(ByVal value As MapningType)
      _Mapning = value
    End Set
  End Property
  Public Property Table1() As String
    Get
      Return _Table1
    End Get
    Set(ByVal value As String)
      _Table1 = value
    End Set
  End Property
  Public Property Table2() As String
    Get
      Return _Table2
    End Get
    Set(ByVal value As String)
      _Table2 = value
    End Set
  End Property
  Public Property Skip() As Integer
    Get
      Return _Skip
    End Get
    Set(ByVal value As Integer)
      _Skip = value
    End Set
  End Property
  Public Property Rownum() As Integer
    Get
      Return _Rownum
    End Get
    Set(ByVal value As Integer)
      _Rownum = value
    End Set
  End Property
  Public Property IgnoreMissingValues() As Boolean
    Get
      Return _IgnoreMissingValues
    End Get
    Set(ByVal value As Boolean)
      _IgnoreMissingValues = value
    End Set
  End Property
  Public Property LogOverwrites() As Boolean
    Get
      Return _LogOverwrites
    End Get
    Set(ByVal value As Boolean)
      _LogOverwrites = value
    End Set
  End Property
  Public Property RowCount1() As Integer
    Get
      Return _RowCount1
    End Get
    Set(ByVal value As Integer)
      _RowCount1 = value
    End Set
  End Property
  Public Property RowCount2() As Integer
    Get
      Return _RowCount2
    End Get
    Set(ByVal value As Integer)
      _RowCount2 = value
    End Set
  End Property
  Public Property UpdatedRows() As Integer
    Get
      Return _UpdatedRows
    End Get
    Set(ByVal value As Integer)
      _UpdatedRows = value
    End Set
  End Property
  Public Property ExclRows() As Integer
    Get
      Return _ExclRows
    End Get
    Set(ByVal value As Integer)
      _ExclRows = value
    End Set
  End Property
  Public Property Progress() As String
    Get
      Return _Progress
    End Get
    Set(ByVal value As String)
      _Progress = value
    End Set
  End Property
  Public Property Active() As Boolean
    Get
      Return _Active
    End Get
    Set(ByVal value As Boolean)
      _Active = value
    End Set
  End Property
  Public Property Done() As Boolean
    Get
      Return _Done
    End Get
    Set(ByVal value As Boolean)
      _Done = value
    End Set
  End Property
  ''' <summary>
  ''' Import is the owning import. It supplies the connections, the source and target DataSets,
  ''' metadata, parameters, the log file and the test and abort flags used throughout.
  ''' </summary>
  Public Import As Import
  ''' <summary>
  ''' Builds the definition from a row that already exists. Any failure in Load is shown in a
  ''' message box and swallowed, so the object may come back only partly filled.
  ''' </summary>
  Public Sub New(ByVal Import As Import, ByVal DRow As DataRow)
    Dim ErrMsg As String = ""
    Try
      Me.Import = Import
      Load(DRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Loads the definition stored for TableId, creating one if none exists. When nothing is found, a
  ''' default row is inserted and saved, then control jumps back to Start once so the object loads
  ''' from the freshly saved row. NCnt stops this after one retry, so if the insert does not
  ''' persist, the object stays unloaded with no further attempt.
  ''' </summary>
  Public Sub New(ByVal Import As Import, ByVal TableId As Guid)
    Dim NCnt As Integer
    Try
      Me.Import = Import
Start:
      ' The TableId Guid is put into the WHERE clause as text inside double quotes. The same query
      ' form is repeated in Save, Copy and Delete.
      DTable = New dbTable(Import.ConnectImport, "Select * from ImportDefinitions Where TableId = """ & TableId.ToString & """", "ImportDefinitions", True, False, ErrMessage)
      DTab = DTable.DataTable
      If DTable.RowCount = 0 Then
        NCnt += 1
        Dim DRow As DataRow = DTab.NewRow
        DRow("ImportId") = Import.ImportId
        DRow("TableId") = TableId
        DRow("Description") = "New Import Definition"
        DRow("Active") = True
        DTab.Rows.Add(DRow)
        DTable.Save(ErrMessage)
        If NCnt = 1 Then GoTo Start
      Else
        Load(DTab.Rows(0))
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Copies each column of the row into the matching property, passing nullable columns through nz
  ''' with a default. It then builds ImportColumn objects from the child rows.
  ''' </summary>
  Public Sub Load(ByVal DRow As DataRow)
    Try
      DefinitionRow = DRow

      ImportId = DRow("ImportId")
      TableId = DRow("TableId")
      sTableId = nz(DRow("sTableId"), Guid.Empty)
      Sequence = nz(DRow("Sequence"), 0)
      Description = nz(DRow("Description"), "")
      SQL = nz(DRow("SQL"), "")
      ' A null SQLType falls back to the value 1, converted to the Import.SQLType enum.
      SQLType = CType(nz(DRow("SQLType"), 1), Import.SQLType)
      SQLSource = nz(DRow("SQLSource"), 1)
      SQLDirect = nz(DRow("SQLDirect"), "")
      Distinct = nz(DRow("Distinct"), False)
      KeyValues = nz(DRow("KeyValues"), "")
      Mapning = nz(DRow("Mapning"), False)
      Table1 = nz(DRow("Table1"), "")
      Table2 = nz(DRow("Table2"), "")
      Skip = nz(DRow("Skip"), 0)
      Rownum = nz(DRow("Rownum"), 0)
      Filter = nz(DRow("Filter"), "")
      IgnoreMissingValues = nz(DRow("IgnoreMissingValues"), False)
      LogOverwrites = nz(DRow("LogOverwrites"), False)
      RowCount1 = nz(DRow("RowCount1"), 0)
      RowCount2 = nz(DRow("RowCount2"), 0)
      UpdatedRows = nz(DRow("UpdatedRows"), 0)
      ExclRows = nz(DRow("ExclRows"), 0)
      Active = nz(DRow("Active"), False)
      Done = nz(DRow("Done"), False)
      ' GetChildRows needs the row's DataSet to define a relation named "ImportColumns". Each
      ' child row becomes one ImportColumn, and required ones are added to RequiredImportColumns
      ' as well.
      For Each CRow As DataRow In DRow.GetChildRows("ImportColumns")
        Dim ImportColumn As New ImportColumn(Me, CRow)
        ImportColumns.Add(ImportColumn)
        If ImportColumn.Required Then RequiredImportColumns.Add(ImportColumn)
      Next
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Writes the properties back by re-reading every ImportDefinitions row with this TableId and
  ''' overwriting all of them. If no such row exists, nothing is inserted and the save has no
  ''' effect.
  ''' </summary>
  Public Sub Save()
    Try
      DTable = New dbTable(Import.ConnectImport, "Select * from ImportDefinitions Where TableId = """ & TableId.ToString & """", "ImportDefinitions", True, False, ErrMessage)
      DTab = DTable.DataTable
      For Each DRow As DataRow In DTab.Rows
        DRow("ImportId") = ImportId
        DRow("TableId") = TableId
        ' Guid.Empty is stored as DBNull. This matches Load, which turns a null sTableId back into
        ' Guid.Empty.
        If sTableId = Guid.Empty Then
          DRow("sTableId") = DBNull.Value
        Else
          DRow("sTableId") = sTableId
        End If
        DRow("Sequence") = Sequence
        DRow("Description") = nulv(Description, "")
        DRow("SQL") = nulv(SQL, "")
        DRow("SQLType") = SQLType
        DRow("SQLSource") = SQLSource
        DRow("SQLDirect") = nulv(SQLDirect, "")
        DRow("Distinct") = Distinct
        DRow("Keyvalues") = nulv(KeyValues, "")
        DRow("Mapning") = Mapning
        DRow("Table1") = nulv(Table1, "")
        DRow("Table2") = nulv(Table2, "")
        DRow("Skip") = Skip
        DRow("Rownum") = Rownum
        DRow("Filter") = nulv(Filter, "")
        DRow("IgnoreMissingValues") = IgnoreMissingValues
        DRow("LogOverwrites") = LogOverwrites
        DRow("RowCount1") = RowCount1
        DRow("RowCount2") = RowCount2
        DRow("UpdatedRows") = UpdatedRows
        DRow("ExclRows") = ExclRows
        DRow("Active") = Active
        DRow("Done") = Done
      Next
      DTable.Save(ErrMessage)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Duplicates this definition and its ImportColumns rows under a new TableId, then returns a new
  ''' ImportDefinition built from the copied row. It returns Nothing when the definition row is not
  ''' found or an error occurs.
  ''' </summary>
  Public Function Copy() As ImportDefinition
    Dim ErrMsg As String = ""
    Try
      Dim DTable As New dbTable(Import.ConnectImport, "Select * from ImportDefinitions Where TableId = """ & TableId.ToString & """", "ImportDefinitions", True, False, ErrMsg)
      Dim DTab As DataTable = DTable.DataTable
      Dim DTable1 As New dbTable(Import.ConnectImport, "Select * from ImportColumns Where TableId = """ & TableId.ToString & """", "ImportColumns", True, False, ErrMsg)
      Dim DTab1 As DataTable = DTable1.DataTable
      ' The loop below walks this snapshot rather than DTab1 itself. New rows are added to DTab1
      ' inside the loop, and enumerating a table while adding to it would throw.
      Dim DTab2 As DataTable = DTab1.Copy()
      If DTab.Rows.Count > 0 Then
        Dim DRow As DataRow = DTab.Rows(0)
        Dim DRow1 As DataRow = DTab.NewRow
        ' The copy takes every value of the original row. Only the TableId key changes, and "
        ' Copy" is appended to Description so the two can be told apart.
        DRow1.ItemArray = DRow.ItemArray
        DRow1("TableId") = System.Guid.NewGuid
        DRow1("Description") += " Copy"
        DTab.Rows.Add(DRow1)
        DTable.Save(ErrMsg)
        For Each DRow In DTab2.Rows
          Dim DRow2 As DataRow = DTab1.NewRow
          DRow2.ItemArray = DRow.ItemArray
          ' Each copied column row is re-parented to the new definition and gets its own new
          ' ColumnId.
          DRow2("TableId") = DRow1("TableId")
          DRow2("ColumnId") = System.Guid.NewGuid
          DTab1.Rows.Add(DRow2)
        Next
        DTable1.Save(ErrMsg)
        Return New ImportDefinition(Import, DRow1)
      Else
        Return Nothing
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' Marks every ImportDefinitions row with this TableId as deleted and saves. ImportColumns rows
  ''' with the same TableId are not touched here.
  ''' </summary>
  Public Sub Delete()
    Try
      DTable = New dbTable(Import.ConnectImport, "Select * from ImportDefinitions Where TableId = """ & TableId.ToString & """", "ImportDefinitions", True, False, ErrMessage)
      DTab = DTable.DataTable
      For Each DRow As DataRow In DTab.Rows
        DRow.Delete()
      Next
      DTable.Save(ErrMessage)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Brings the stored ImportColumns rows in line with the target table's metadata in
  ''' Import.MetaDB2. It deactivates rows whose column no longer exists and refreshes sequence, key,
  ''' caption, unit and size. Depending on Mapning it then adds columns not yet mapped, and finally
  ''' reloads ImportColumns from the stored rows.
  ''' </summary>
  Public Sub ReLoadColumns()
    Dim DTab As DataTable
    Try
      ' With no target table there is nothing to compare against, so the method exits before the
      ' list is cleared. The MetaDB2 check below exits after clearing, which leaves an empty
      ' column list.
      If Table2 = "" Then Exit Sub
      ImportColumns.Clear()
      If IsNothing(Import.MetaDB2) Then Exit Sub
      Dim TNum As Integer = Import.MetaDB2.IndexOfTable(Table2)
      If TNum > -1 Then
        Dim MT As metaDBTable = Import.MetaDB2.metaDBTables(TNum)
        ' An empty KeyValues defaults to the target table's primary key. This is the same fallback
        ' ConvertInit applies.
        If KeyValues = "" Then KeyValues = MT.PrimaryKey
        CTable = New dbTable(Import.ConnectImport, "Select * from ImportColumns Where TableId = """ & TableId.ToString & """ Order By Sequence", "ImportColumns", True, False, ErrMessage)
        DTab = CTable.DataTable
        For Each DRow As DataRow In DTab.Rows
          ' A stored row is matched to a metadata column by name, without regard to case. A row
          ' with no match is deactivated but stays stored and listed.
          Dim MC As metaDBColumn = MT.MetaDBColumns.Find(metaDBColumn.FindByColumn(DRow("Column")))
          If IsNothing(MC) Then
            DRow("Active") = False
          Else
            ' For AGSExport imports the display order is used and internal columns stay active.
            ' Other types use the metadata Sequence and deactivate internal columns.
            If Import.Type = ImportType.AGSExport Then
              If nz(DRow("Sequence"), -1) <> MC.DisplaySequence Then DRow("Sequence") = MC.DisplaySequence
            Else
              If nz(DRow("Sequence"), -1) <> MC.Sequence Then DRow("Sequence") = MC.Sequence
              If MC.Internal Then DRow("Active") = False
            End If
            ' Key is only ever switched on here. A column that stops being a key in the metadata
            ' keeps its stored flag.
            If MC.Key Then DRow("Key") = True
            If MC.Column <> MC.Caption Then DRow("Caption") = nulv(MC.Caption, "")
            DRow("Unit") = nulv(MC.Unit, "")
            If MC.DataType = "String" Then
              ' For string columns with a known size, MaxChars is set so ConvertData truncates
              ' values to fit, e.g. Size 20 cuts a 30-character value to its first 20 characters.
              If MC.Size > 0 Then DRow("MaxChars") = MC.Size
            End If
          End If
          ImportColumns.Add(New ImportColumn(Me, DRow))
        Next
        CTable.Save(ErrMessage)
        ' ByList maps every metadata column. Each column not already listed is added with its
        ' sequence, skipping internal columns except for AGSExport.
        If Mapning = MapningType.ByList Then
          For Each MC As metaDBColumn In MT.MetaDBColumns
            If Not MC.Internal Or Import.Type = ImportType.AGSExport Then
              If Not Contains(MC.Column) Then
                If Import.Type = ImportType.AGSExport Then
                  ImportColumns.Add(New ImportColumn(Me, MC.Column, MC.DisplaySequence))
                Else
                  ImportColumns.Add(New ImportColumn(Me, MC.Column, MC.Sequence))
                End If
              End If
            End If
          Next
        ElseIf Mapning = MapningType.ByKeys Then
          For Each MC As metaDBColumn In MT.MetaDBColumns
            ' ByKeys adds only identifying columns: keys, mandatory columns, and names ending in
            ' "Id" or "Id2". The two user-audit columns, skipped and internal columns, and Boolean
            ' and Date columns are excluded. For example "SiteId" qualifies while "InsertUserId"
            ' does not.
            If (MC.Key Or MC.Mandatory Or Right(MC.Column, 2) = "Id" Or Right(MC.Column, 3) = "Id2") And
             MC.Column <> "InsertUserId" And MC.Column <> "UpdateUserId" And Not MC.Skip And Not MC.Internal And MC.DataType <> "Boolean" And MC.DataType <> "Date" Then
              If Not Contains(MC.Column) Then
                ImportColumns.Add(New ImportColumn(Me, MC.Column, MC.Sequence))
              End If
            End If
          Next
        End If
        ' The list is rebuilt from the stored rows in Sequence order, so the in-memory columns
        ' match what is stored after the changes above.
        ImportColumns.Clear()
        CTable = New dbTable(Import.ConnectImport, "Select * from ImportColumns Where TableId = """ & TableId.ToString & """ Order By Sequence", "ImportColumns", True, False, ErrMessage)
        DTab = CTable.DataTable
        For Each DRow As DataRow In DTab.Rows
          ImportColumns.Add(New ImportColumn(Me, DRow))
        Next
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Reloads ImportColumns from the stored rows only, in Sequence order, without consulting the
  ''' metadata the way ReLoadColumns does.
  ''' </summary>
  Public Sub xReLoadColumns()
    Dim DTab As DataTable
    Try
      ImportColumns.Clear()
      CTable = New dbTable(Import.ConnectImport, "Select * from ImportColumns Where TableId = """ & TableId.ToString & """ Order By Sequence", "ImportColumns", True, False, ErrMessage)
      DTab = CTable.DataTable
      For Each DRow As DataRow In DTab.Rows
        ImportColumns.Add(New ImportColumn(Me, DRow))
      Next
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Reads the source rows for this definition into DTab1 and registers them in Import.DSet1 under
  ''' Table1. MaxRows above zero limits the query to that many rows through SQLHandler. ShowErrors
  ''' controls whether a failed read is also shown in a dialog; FatalError is set either way.
  ''' </summary>
  Public Sub LoadData(Optional ByVal MaxRows As Integer = 0, Optional ByVal ShowErrors As Boolean = False)
    Dim S As String
    Try
      ' The first four branches are deliberate no-ops. File sources other than Requirement, the
      ' two MimoConnectorImport types, and an empty SQL with a File or None source all load
      ' nothing here. Only the SQL types listed in the last condition reach the query code.
      If Import.DBType1 = FileType.File And SQLType <> SQLType.Requirement Then
      ElseIf Import.Type = ImportType.MimoConnectorImport Or Import.Type = ImportType.MimoConnectorImport2 Then

      ElseIf SQL = "" And Import.DBType1 = FileType.File Then

      ElseIf SQL = "" And Import.DBType1 = FileType.None Then

      ElseIf SQLType = SQLType.Insert Or SQLType = SQLType.BulkInsert Or SQLType = SQLType.InsertIfMissing Or
          SQLType = SQLType.OverWrite Or SQLType = SQLType.OverWriteIfNull _
       Or SQLType = SQLType.SQLDirect Or SQLType = SQLType.Check Or SQLType = SQLType.Requirement Then
        If SQL = "" And Table1 = "" Then Exit Sub
        If SQL = "" And Table1 <> "" Then
          Dim TNum As Integer = Import.MetaDB1.IndexOfTable(Table1)
          If TNum > -1 Then
            Dim MT As metaDBTable = Import.MetaDB1.metaDBTables(TNum)
            ' Without explicit SQL, the query comes from the metadata table name and is ordered by
            ' its primary key. A table unknown to the metadata is read in full with Select *.
            SQL = "Select [" & MT.DBTable & "].* From [" & MT.DBTable & "] Order By " & MT.PrimaryKey
          Else
            SQL = "Select * From [" & Table1 & "]"
          End If
        End If
        ' With no Table1 name, the first eight characters of the TableId text name the loaded
        ' table. For example a TableId starting "1a2b3c4d-" gives "1a2b3c4d". Table1 keeps that
        ' value, so ConvertInit and ConvertData later find the table under the same name.
        If Table1 = "" Then Table1 = Mid(TableId.ToString, 1, 8)
        ' A table already in DSet1 is reused as is when LoadInMemory1 is set. Otherwise it is
        ' dropped and read again, so each run sees current source data.
        If Import.DSet1.Tables.Contains(Table1) Then
          If Import.LoadInMemory1 Then
            Exit Sub
          Else
            Import.DSet1.Tables.Remove(Table1)
          End If
        End If
        If MaxRows > 0 Then
          Dim SH As New SQLHandler(SQL)
          SH.TopString = MaxRows
          S = SH.ToString
        Else
          S = SQL
        End If
        ' The fixed @ and & tokens are replaced before the general parameter substitution runs.
        ' @Filename and &Filename both take DBName1.
        change(S, "@Filename", Import.DBName1)
        change(S, "@DBName1", Import.DBName1)
        change(S, "@DBName2", Import.DBName2)
        change(S, "&Filename", Import.DBName1)
        change(S, "&DBName1", Import.DBName1)
        change(S, "&DBName2", Import.DBName2)
        ' SQLSource decides which connection the parameters are resolved against and, below, which
        ' connection runs the query. The source database is connection 1 and the other choice is
        ' connection 2.
        If SQLSource = SQLSource.SourceDatabase Then
          metaMisc.ParameterSubstitute(Import.Connect1, S, Import.Parameters)
        Else
          metaMisc.ParameterSubstitute(Import.Connect2, S, Import.Parameters)
        End If
        If SQLSource = SQLSource.SourceDatabase Then
          ' The connection preference is an open SQL client connection, then an OLE DB connection,
          ' then the connection string.
          If Not IsNothing(Import.SQLDBCon1) Then
            DTab1 = New dbTable(Import.SQLDBCon1, S, Table1, True, ErrMessage).DataTable
          ElseIf Not IsNothing(Import.OLEDBCon1) Then
            DTab1 = New dbTable(Import.OLEDBCon1, S, Table1, True, ErrMessage).DataTable
          Else
            DTab1 = New dbTable(Import.Connect1, S, Table1, True, False, ErrMessage).DataTable
          End If
        Else
          If Not IsNothing(Import.SQLDBCon2) Then
            DTab1 = New dbTable(Import.SQLDBCon2, S, Table1, True, ErrMessage).DataTable
          ElseIf Not IsNothing(Import.OLEDBCon2) Then
            DTab1 = New dbTable(Import.OLEDBCon2, S, Table1, True, ErrMessage).DataTable
          Else
            DTab1 = New dbTable(Import.Connect2, S, Table1, True, False, ErrMessage).DataTable
          End If
        End If
        ' A read error leaves DSet1 without the table and sets FatalError. The entry points then
        ' log ErrMessage instead of converting.
        If ErrMessage <> "" Then
          FatalError = True
          If ShowErrors Then MsgBox("Cannot decode source table: " & Table1 & vbCrLf & vbCrLf & ErrMessage, MsgBoxStyle.Critical)
          Exit Sub
        End If
        NTot = DTab1.Rows.Count
        ' Any Geom column is removed before the table is stored, so geometry values never reach
        ' the conversion.
        If DTab1.Columns.Contains("Geom") Then DTab1.Columns.Remove("Geom")
        Import.DSet1.Tables.Add(DTab1)

        ' The counters are reset and mirrored into DefinitionRow so the status display shows the
        ' new row total at 0 %. DoEvents lets the UI repaint during long runs.
        RowCount1 = NTot
        RowCount2 = 0
        UpdatedRows = 0
        ExclRows = 0
        Progress = "0 %"
        DefinitionRow("RowCount1") = NTot
        DefinitionRow("RowCount2") = 0
        DefinitionRow("UpdatedRows") = 0
        DefinitionRow("ExclRows") = 0
        DefinitionRow("Progress") = Progress
        Application.DoEvents()
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Runs this definition as a file export. It loads the source rows, prepares the target,
  ''' optionally drops inactive columns from the target table, converts, and logs counts for this
  ''' definition and its direct children. RemoveInActiveColumns only applies when ConvertInit
  ''' produced a DTab2.
  ''' </summary>
  Public Sub FileExport(Optional ByVal RemoveInActiveColumns As Boolean = False)
    Try
      FatalError = False
      ' The progress step and the abort check happen even for inactive definitions, so the overall
      ' progress count stays in step with the list of definitions.
      If Not IsNothing(Import.ParentForm) Then
        Import.ParentForm.FormMain.ProgressIncrement("Writing: " & Description)
        If Import.ParentForm.FormMain.Abort Then Exit Sub
      End If
      If Active Then
        ' Only top-level definitions, those with an empty sTableId, run here. Child definitions
        ' run through their parent's ConvertData.
        If sTableId = Guid.Empty Then
          Import.LogFile.AddMessage(Description)
          LoadData()
          ConvertInit()
          If RemoveInActiveColumns Then
            If Not IsNothing(DTab2) Then
              For Each ImportColumn In ImportColumns
                ' Columns are removed after ConvertInit, which may have taken DTab2 from metadata
                ' or from Import.DSet2. The exported table therefore carries only active mapped
                ' columns.
                If Not ImportColumn.Active AndAlso DTab2.Columns.Contains(ImportColumn.Column) Then DTab2.Columns.Remove(ImportColumn.Column)
              Next
            End If
          End If
          If FatalError Then
            Import.LogFile.AddMessage(ErrMessage)
          Else
            ConvertData()
            Import.LogFile.AddMessage(Description, "Rows Read:", RowCount1, "Rows Saved:", RowCount2, "Errors:", NErrs)
            For Each IDef In ImportDefinitions
              If IDef.Active Then Import.LogFile.AddMessage(IDef.Description, "Rows Read:", IDef.RowCount1, "Rows Saved:", IDef.RowCount2, "Errors:", IDef.NErrs)
            Next
          End If
          Import.LogFile.AddMessage("")
          Application.DoEvents()
        End If
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Runs a Check definition. The check query's result rows are written to the log, and the
  ''' counters are then saved.
  ''' </summary>
  Public Sub DatabaseCheck()
    Try
      FatalError = False
      If Not IsNothing(Import.ParentForm) Then
        Import.ParentForm.FormMain.ProgressIncrement("Checking: " & Description)
        If Import.ParentForm.FormMain.Abort Then Exit Sub
        If Active Then Import.ParentForm.SetStatusFocus(Me)
      End If
      If Active Then
        If SQLType = SQLType.Check Then
          LoadData()
          ConvertInit()
          If FatalError Then
            Import.LogFile.AddMessage(ErrMessage)
          Else
            Import.LogFile.AddMessage("")
            Import.LogFile.AddMessage(Description & ":")
            Import.LogFile.AddMessage("")
            Check()
            Import.LogFile.AddMessage("")
            ' RowCount1 was set by LoadData to the number of rows the check query returned. Each
            ' returned row is reported as one error, e.g. 3 rows logs "Errors: 3".
            Import.LogFile.AddMessage("Errors:", RowCount1)
          End If
          Save()
        End If
        Import.LogFile.AddMessage("")
        Application.DoEvents()
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Main database-import entry point. It dispatches on SQLType: Action runs a statement, SQLDirect
  ''' runs a templated statement per source row, the Insert and OverWrite families convert rows,
  ''' Check logs rows, and Requirement can abort the whole import. Only active top-level definitions
  ''' run.
  ''' </summary>
  Public Sub DatabaseImport()
    Try
      FatalError = False
      If Not IsNothing(Import.ParentForm) Then
        Import.ParentForm.FormMain.ProgressIncrement("Writing: " & Description)
        If Import.ParentForm.FormMain.Abort Then Exit Sub
        ' A failure while focusing the status display is swallowed, so UI problems do not stop the
        ' import.
        Try
          If Active Then Import.ParentForm.SetStatusFocus(Me)
        Catch ex As Exception
        End Try
      End If
      If Active Then
        If sTableId = Guid.Empty Then
          Import.LogFile.AddMessage(Description)
          If SQLType = SQLType.Action Then
            ActionInit()
            ActionQuery()
            Import.LogFile.AddMessage("")
            Import.LogFile.AddMessage(Description, "Rows:", RowCount1)
            Save()
          ElseIf SQLType = SQLType.SQLDirect Then
            LoadData()
            SQLDirectInit()
            If FatalError Then
              Import.LogFile.AddMessage(ErrMessage)
            Else
              SQLDirectExecute()
              Import.LogFile.AddMessage("")
              Import.LogFile.AddMessage(Description, "Rows Read:", RowCount1, "Rows Affected:", RowCount2, "Errors:", NErrs)
              Save()
            End If
          ElseIf SQLType = SQLType.Insert Or SQLType = SQLType.InsertIfMissing Then
            LoadData()
            ConvertInit()
            If FatalError Then
              Import.LogFile.AddMessage(ErrMessage)
            Else
              ConvertData()
              Save()
              Import.LogFile.AddMessage("")
              Import.LogFile.AddMessage(Description, "Rows Read:", RowCount1, "Rows Saved:", RowCount2, "Errors:", NErrs)
              For Each IDef In ImportDefinitions
                If IDef.Active Then
                  Import.LogFile.AddMessage("")
                  Import.LogFile.AddMessage(IDef.Description, "Rows Read:", IDef.RowCount1, "Rows Saved:", IDef.RowCount2, "Errors:", IDef.NErrs)
                  For Each IDef1 In IDef.ImportDefinitions
                    If IDef1.Active Then
                      Import.LogFile.AddMessage("")
                      Import.LogFile.AddMessage(IDef1.Description, "Rows Read:", IDef1.RowCount1, "Rows Saved:", IDef1.RowCount2, "Errors:", IDef1.NErrs)
                      For Each IDef2 In IDef1.ImportDefinitions
                        If IDef2.Active Then
                          Import.LogFile.AddMessage("")
                          Import.LogFile.AddMessage(IDef2.Description, "Rows Read:", IDef2.RowCount1, "Rows Saved:", IDef2.RowCount2, "Errors:", IDef2.NErrs)
                        End If
                      Next
                    End If
                  Next
                End If
              Next
            End If
          ElseIf SQLType = SQLType.BulkInsert Then
            LoadData()
            ConvertInit()
            If FatalError Then
              Import.LogFile.AddMessage(ErrMessage)
            Else
              ConvertData()
              Save()
              Import.LogFile.AddMessage("")
              ' Inserted rows are derived as saved minus updated. For example RowCount2 120 with
              ' UpdatedRows 20 logs "Rows Inserted: 100".
              Import.LogFile.AddMessage(Description, "Rows Read:", RowCount1, "Rows Saved:", RowCount2, "Rows Inserted:", RowCount2 - UpdatedRows, "Rows Updated:", UpdatedRows, "Errors:", NErrs)
            End If
          ElseIf SQLType = SQLType.OverWrite Or SQLType = SQLType.OverWriteIfNull Or SQLType = SQLType.OverWriteDelete Then
            LoadData()
            ConvertInit()
            If FatalError Then
              Import.LogFile.AddMessage(ErrMessage)
            Else
              ConvertData()
              Save()
              Import.LogFile.AddMessage("")
              Import.LogFile.AddMessage(Description, "Rows Read:", RowCount1, "Rows Saved:", RowCount2, "Rows Inserted:", RowCount2 - UpdatedRows, "Rows Updated:", UpdatedRows, "Errors:", NErrs)
              For Each IDef In ImportDefinitions
                If IDef.Active Then
                  Import.LogFile.AddMessage("")
                  Import.LogFile.AddMessage(IDef.Description, "Rows Read:", IDef.RowCount1, "Rows Saved:", IDef.RowCount2, "Rows Inserted:", IDef.RowCount2 - IDef.UpdatedRows, "Rows Updated:", IDef.UpdatedRows, "Errors:", IDef.NErrs)
                  For Each IDef1 In IDef.ImportDefinitions
                    If IDef1.Active Then
                      Import.LogFile.AddMessage("")
                      Import.LogFile.AddMessage(IDef1.Description, "Rows Read:", IDef1.RowCount1, "Rows Saved:", IDef1.RowCount2, "Errors:", IDef1.NErrs)
                      For Each IDef2 In IDef1.ImportDefinitions
                        If IDef2.Active Then
                          Import.LogFile.AddMessage("")
                          Import.LogFile.AddMessage(IDef2.Description, "Rows Read:", IDef2.RowCount1, "Rows Saved:", IDef2.RowCount2, "Errors:", IDef2.NErrs)
                        End If
                      Next
                    End If
                  Next
                End If
              Next
            End If
          ElseIf SQLType = SQLType.Check Then
            LoadData()
            ConvertInit()
            If FatalError Then
              Import.LogFile.AddMessage(ErrMessage)
            Else
              Check()
              Import.LogFile.AddMessage("")
              Import.LogFile.AddMessage(Description, "Rows Read:", RowCount1)
            End If
          ElseIf SQLType = SQLType.Requirement Then
            ' A Requirement passes only when its query returns at least one row. A missing table
            ' or an empty result sets Import.Abort for the whole import.
            LoadData()
            If IsNothing(DTab1) OrElse DTab1.Rows.Count = 0 Then
              Import.LogFile.AddMessage("")
              Import.LogFile.AddMessage(Description, "Failed Requirement")
              Import.LogFile.AddMessage("")
              Import.Abort = True
            End If
          End If
          Import.LogFile.AddMessage("")
          Application.DoEvents()
        End If
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Flushes converted rows and updates counters and progress. OverWrite True marks the per-row
  ''' calls made from ConvertData in the key-matching modes; False marks batch calls. The result is
  ''' False when the save reported row errors, and ConvertData then logs the offending source row.
  ''' </summary>
  Public Function SaveData(Optional ByVal OverWrite As Boolean = False) As Boolean
    Dim OK As Boolean
    Try
      OK = True
      ' For a file target there is no database link, so rows stay in DTab2 and only counters and
      ' progress are refreshed. The refresh runs for every row below 10, every 10th below 100,
      ' every 100th below 1000, every 1000th below 10000, every 10000th after that, and for the
      ' last five rows. For example 300 refreshes and 250 does not.
      If IsNothing(DTable2) Then
        RowCount1 = NRows
        RowCount2 = NRows
        ExclRows = 0
        If NRows < 10 Or
            (NRows < 100 And NRows Mod 10 = 0) Or
            (NRows < 1000 And (NRows Mod 100 = 0)) Or
            (NRows < 10000 And (NRows Mod 1000 = 0)) Or
            (NRows Mod 10000 = 0) Or NRows > NTot - 5 Then
          If NTot > 0 Then
            Progress = CInt(NRows / NTot * 100) & " %"
          Else
            Progress = "100 %"
          End If
          DefinitionRow("RowCount1") = RowCount1
          DefinitionRow("RowCount2") = RowCount2
          DefinitionRow("ExclRows") = NErrs
          DefinitionRow("Progress") = Progress
          Application.DoEvents()
        End If
      Else
        DTable2.LogFile = Import.LogFile
        ' BulkInsert sends the buffered rows in one bulk operation. Every other type goes through
        ' the regular row-by-row Save.
        If SQLType = Import.SQLType.BulkInsert Then
          DTable2.BulkSave(ErrMessage)
        Else
          DTable2.Save(ErrMessage)
        End If
        If DTable2.ErrCount > 0 Then
          NErrs = NErrs
          OK = False
        End If
        ' NErrs accumulates over the whole run, so RowCount2 below is always net of every error so
        ' far, not just this batch's.
        NErrs += DTable2.ErrCount
        RowCount1 = NRows
        ' For InsertIfMissing only genuinely new rows count as saved. For example NInserted 40 and
        ' NErrs 2 gives RowCount2 38, while other types use NRows - NErrs.
        If SQLType = Import.SQLType.InsertIfMissing Then
          RowCount2 = NInserted - NErrs
        Else
          RowCount2 = NRows - NErrs
        End If
        ExclRows = NErrs
        ' Batch calls always refresh progress. Per-row calls refresh for every row below 10, every
        ' 20th below 1000, every 100th row, and the last five rows.
        If Not OverWrite Or NRows < 10 Or (NRows < 1000 And NRows Mod 20 = 0) Or NRows Mod 100 = 0 Or NRows > NTot - 5 Then
          If NTot > 0 Then
            Progress = CInt(NRows / NTot * 100) & " %"
          Else
            Progress = "0 %"
          End If
          DefinitionRow("RowCount1") = NRows
          DefinitionRow("RowCount2") = RowCount2
          DefinitionRow("UpdatedRows") = UpdatedRows
          DefinitionRow("ExclRows") = NErrs
          DefinitionRow("Progress") = Progress
          Application.DoEvents()
        End If
        ' Children are flushed only on batch calls. Per-row calls made during a parent row's own
        ' conversion leave the children's buffered rows for the next batch.
        If Not OverWrite Then
          For Each IDef In ImportDefinitions
            If IDef.Active Then IDef.SaveData()
          Next
        End If
        ' Clearing after every save makes DTab2 a batch buffer. Each save sends only the rows
        ' added since the previous one.
        DTab2.Clear()
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
    Return OK
  End Function
  ''' <summary>
  ''' Prepares a run. It resets the counters and dedupe list, re-finds DefinitionRow, binds DTab1 to
  ''' the loaded source table, and builds DTab2 (and DTable2 for database targets) with the target's
  ''' columns. It also derives the key columns and then does the same for each active child.
  ''' </summary>
  Public Sub ConvertInit()
    Dim DRows() As DataRow
    Dim S As String
    Dim TNum As Integer
    Dim MT As metaDBTable
    Try
      NRows = 0
      NInserted = 0
      NErrs = 0
      KeyValueList.Clear()
      ' The Guid is compared through a DataTable Convert expression, since the filter string
      ' cannot hold a Guid literal. A missing row stops initialisation with a dialog.
      DRows = Import.DefinitionTab.Select("TableId=Convert('" & TableId.ToString & "', System.Guid)")
      If DRows.Length = 0 Then
        MsgBox("Error finding import definition table", MsgBoxStyle.Critical)
        Exit Sub
      End If
      DefinitionRow = DRows(0)
      If Table1 <> "" Then
        ' The source table must already have been loaded by LoadData. If it is absent, the method
        ' exits quietly without setting FatalError.
        If Not Import.DSet1.Tables.Contains(Table1) Then Exit Sub
        DTab1 = Import.DSet1.Tables(Table1)
        NTot = DTab1.Rows.Count
      End If
      If Table2 <> "" Then
        If Import.DBType2 = FileType.File Then
          MT = Import.MetaDB2.TableByName(Table2)
          If IsNothing(MT) Then
            FatalError = True
            MsgBox(ErrMessage, MsgBoxStyle.Exclamation)
            Exit Sub
          End If
          ' In test mode a cached target table is dropped so each test run starts empty. Outside
          ' test mode an existing table is reused, so several definitions writing the same target
          ' file table add to one DataTable.
          If Import.Test AndAlso Import.DSet2.Tables.Contains(Table2) Then
            Import.DSet2.Tables.Remove(Table2)
            If Not IsNothing(DTab2) Then DTab2.Clear()
          End If
          If Import.DSet2.Tables.Contains(Table2) Then
            DTab2 = Import.DSet2.Tables(Table2)
          Else
            If Import.Type = ImportType.AGSExport Then
              DTab2 = MT.Datatable2
' Removing a column invalidates the For Each enumerator, so after each removal the scan restarts
' from the first column. The loop ends when every remaining column has an active ImportColumn.
rep:
              For Each DataColumn As DataColumn In DTab2.Columns
                Dim ImportColumn As ImportColumn = ImportColumns.Find(ImportColumn.FindByColumn(DataColumn.ColumnName))
                If IsNothing(ImportColumn) OrElse Not ImportColumn.Active Then
                  DTab2.Columns.Remove(DataColumn)
                  GoTo rep
                End If
              Next
            Else
              DTab2 = MT.Datatable
            End If
            Import.DSet2.Tables.Add(DTab2)
          End If
        Else
          ' A one-row query is read only to obtain the target table's schema. Its syntax depends
          ' on a marker in the target connection string: a rownum filter for that connection, Top
          ' 1 with bracketed names otherwise. Clear then leaves DTab2 with columns but no rows.
          If InStr(Import.Connect2, "dk.geus.jupiter") <> 0 Then
            S = "Select * from " & Table2 & " where rownum = 1"
          Else
            S = "Select Top 1 * from [" & Table2 & "]"
          End If
          If Not IsNothing(Import.SQLDBCon2) Then
            DTable2 = New dbTable(Import.SQLDBCon2, S, Table2, True, ErrMessage)
          ElseIf Not IsNothing(Import.OLEDBCon2) Then
            DTable2 = New dbTable(Import.OLEDBCon2, S, Table2, True, ErrMessage)
          Else
            DTable2 = New dbTable(Import.Connect2, S, Table2, True, True, ErrMessage)
          End If
          If ErrMessage <> "" Then
            FatalError = True
            MsgBox(ErrMessage, MsgBoxStyle.Exclamation)
            Exit Sub
          End If
          DTab2 = DTable2.DataTable
          DTab2.Clear()
        End If
      End If
      ' Key columns are needed by the modes that look up existing target rows and by Distinct. An
      ' empty KeyValues falls back to the target's primary key from MetaDB2.
      If SQLType = SQLType.InsertIfMissing Or SQLType = SQLType.OverWrite Or SQLType = SQLType.OverWriteIfNull Or SQLType = SQLType.OverWriteDelete Or Distinct Then
        If KeyValues = "" Then
          TNum = Import.MetaDB2.IndexOfTable(Table2)
          If TNum > -1 Then KeyValues = Import.MetaDB2.metaDBTables(TNum).PrimaryKey
        End If
        ' KeyValues is passed to LineSplit with both comma and semicolon given as separators.
        ' Entries may carry a table prefix and brackets, which KeySelect and GetKeyColumnName
        ' strip.
        KeyColumns = LineSplit(Trim(KeyValues), ",;")
      End If
      For Each IDef In ImportDefinitions
        If IDef.Active Then IDef.ConvertInit()
      Next
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Returns the first column whose name matches without regard to case, or Nothing.
  ''' </summary>
  Public Function ImportColumnByName(ByVal Column As String) As ImportColumn
    For Each ic In ImportColumns
      If ic.Column = Column Then Return ic
    Next
    Return Nothing
  End Function
  ''' <summary>
  ''' Converts every selected source row. It first validates the column mappings of this definition
  ''' and up to three levels of active children, then filters and walks DTab1 with periodic saves.
  ''' It then makes a final save and marks this definition and four levels of active children as
  ''' done. It exits quietly when Table1, DTab2 or the loaded source table is missing.
  ''' </summary>
  Public Sub ConvertData()
    Dim NR, I As Integer
    Dim Selrow As DataRow()
    Try
      If Table1 = "" Then Exit Sub
      If IsNothing(DTab2) Then Exit Sub
      If Not Import.DSet1.Tables.Contains(Table1) Then Exit Sub
      CheckColumns()
      For Each IDef In ImportDefinitions
        If IDef.Active Then
          If Import.DSet1.Tables.Contains(IDef.Table1) Then
            IDef.CheckColumns()
            For Each IDef1 In IDef.ImportDefinitions
              If IDef1.Active Then
                If Import.DSet1.Tables.Contains(IDef1.Table1) Then
                  IDef1.CheckColumns()
                  For Each IDef2 In IDef1.ImportDefinitions
                    If IDef2.Active Then
                      If Import.DSet1.Tables.Contains(IDef2.Table1) Then
                        IDef2.CheckColumns()
                      End If
                    End If
                  Next
                End If
              End If
            Next
          End If
        End If
      Next
      Dim DRow1 As DataRow
      I = 0
      ' Filter is a DataTable.Select expression over the source rows. NTot is reset to the
      ' filtered count so progress percentages refer to the rows actually walked.
      Selrow = DTab1.Select(Filter)
      NTot = Selrow.Count
      For NR = 0 To Selrow.Count - 1
        ' Skip drops the first Skip filtered rows. Rownum above zero keeps only that single
        ' 1-based row. For example Rownum 3 converts only Selrow(2).
        If NR < Skip Then Continue For
        If Rownum > 0 Then
          If NR <> Rownum - 1 Then Continue For
        End If
        If Import.Test Then
          ' NRows is checked before each conversion and ConvertData raises it, so with TestRows2 5
          ' the loop converts six rows. Nothing is saved in test mode.
          If NRows > Import.TestRows2 Then Exit For
        Else
          ' Saving before converting row NR flushes everything converted so far. The abort flag is
          ' checked only on these save iterations.
          If NRows < 10 Or
            (NRows < 1000 And NRows Mod 20 = 0) Or
            NRows Mod 100 = 0 Or NRows > NTot - 5 Then

            SaveData()
            If Not IsNothing(Import.ParentForm) Then
              If Import.ParentForm.FormMain.Abort Then Exit For
            End If
          End If
        End If
        DRow1 = Selrow(NR)
        ' ConvertData returns False only for a missing target buffer, a failed key lookup read, or
        ' an unexpected error. Rows that are skipped return True and the loop continues.
        If Not ConvertData(DRow1) Then Exit For
      Next
      If Not Import.Test Then
        ' The final save catches rows added since the last scheduled save. Done is set on the
        ' object and in DefinitionRow so the status display shows completion.
        SaveData()
        DefinitionRow("Done") = True
        Done = True
        For Each IDef In ImportDefinitions
          If IDef.Active Then
            IDef.Done = True
            For Each IDef1 In IDef.ImportDefinitions
              If IDef1.Active Then
                IDef1.Done = True
                For Each IDef2 In IDef1.ImportDefinitions
                  If IDef2.Active Then
                    IDef2.Done = True
                    For Each IDef3 In IDef2.ImportDefinitions
                      If IDef3.Active Then IDef3.Done = True
                    Next
                  End If
                Next
              End If
            Next
          End If
        Next
        Application.DoEvents()
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Writes all rows of the check query to the log as a table. The Finally block closes DTable2
  ''' whether or not logging succeeds.
  ''' </summary>
  Public Sub Check()
    Try
      If Not Import.DSet1.Tables.Contains(Table1) Then Exit Sub
      If DTab1.Rows.Count > 0 Then Import.LogFile.AddTableMessage(DTab1)
      Progress = "100 %"
      DefinitionRow("Progress") = Progress
      Application.DoEvents()
    Catch ex As Exception
      MsgBox(ex.ToString)
    Finally
      If Not IsNothing(DTable2) Then DTable2.Close()
    End Try
  End Sub
  ''' <summary>
  ''' Prepares ImportColumns against the actual source and target tables before conversion. AutoMap
  ''' rebuilds the list from the column names both tables share. ByKeys fills in or adds same-named
  ''' columns. ByList validates each listed column, auto-assigns a source, and sets or clears the
  ''' Missing and Active flags, saving only the columns that changed.
  ''' </summary>
  Public Sub CheckColumns()
    Dim DCol1, DTab, DCol2, DTab2Expr As String
    Dim IndexA As Integer
    Try
      DTab = ""
      DCol1 = ""
      DTab2Expr = ""
      DCol2 = ""
      ' AutoMap discards any configured columns. Every source column that also exists in the
      ' target becomes an active one-to-one mapping.
      If Mapning = MapningType.AutoMap Then
        ImportColumns.Clear()
        For Each DCol As DataColumn In DTab1.Columns
          DCol1 = DCol.ColumnName
          If DTab2.Columns.Contains(DCol1) Then
            Dim ImportColumn As New ImportColumn(Me)
            ImportColumn.Column = DCol1
            ImportColumn.DataExpr = DCol1
            ImportColumn.Active = True
            ImportColumns.Add(ImportColumn)
          End If
        Next
      ElseIf Mapning = MapningType.ByKeys Then
        For Each DCol As DataColumn In DTab1.Columns
          DCol1 = DCol.ColumnName
          Dim ImportColumn As ImportColumn = Find(DCol1)
          If Not IsNothing(ImportColumn) Then
            ' An existing column gets the same-named source column only when it has no data
            ' expression, value or fallback of its own. Columns without a configured entry are
            ' added as new active one-to-one mappings.
            If ImportColumn.DataExpr = "" And ImportColumn.DataExpr2 = "" And ImportColumn.DataExpr3 = "" AndAlso nz(ImportColumn.Value, "") = "" AndAlso DTab2.Columns.Contains(DCol1) Then
              ImportColumn.DataExpr = DCol1
            End If
          Else
            If DTab2.Columns.Contains(DCol1) Then
              ImportColumn = New ImportColumn(Me)
              ImportColumn.Column = DCol1
              ImportColumn.DataExpr = DCol1
              ImportColumn.Active = True
              ImportColumns.Add(ImportColumn)
            End If
          End If
        Next
      ElseIf Mapning = MapningType.ByList Then
        For Each IC As ImportColumn In ImportColumns
          Dim Changed As Boolean = False
          DCol1 = ""
          DCol1 = IC.DataExpr
          DCol2 = IC.DataExpr2
          ' An active column with no source at all is pointed at the same-named source column. For
          ' example Table1 "Sites" and column "Name" gives DataExpr "Sites.Name".
          If IC.DataExpr = "" AndAlso nz(IC.Value, "") = "" AndAlso IC.DataExpr2 = "" AndAlso IC.DataExpr3 = "" AndAlso IC.Active AndAlso DTab1.Columns.Contains(IC.Column) Then
            IC.DataExpr = Table1 & "." & IC.Column
            DCol1 = IC.DataExpr
            Changed = True
          End If
          ' DataExpr and DataExpr2 are split at the first dot into table and column. An expression
          ' without a dot gets an empty table part, which sends it to the final target-only check
          ' below.
          IndexA = InStr(DCol1, ".")
          If IndexA > 0 Then
            DTab = Mid(DCol1, 1, IndexA - 1)
            DCol1 = Mid(DCol1, IndexA + 1)
          Else
            DTab = ""
          End If
          IndexA = InStr(DCol2, ".")
          If IndexA > 0 Then
            DTab2Expr = Mid(DCol2, 1, IndexA - 1)
            DCol2 = Mid(DCol2, IndexA + 1)
          Else
            DTab2Expr = ""
          End If
          ' Missing is cleared first and then set again only if this pass still finds a problem. A
          ' column fixed since the last run is therefore recovered.
          If IC.Missing Then
            IC.Missing = False
            Changed = True
          End If
          ' An active column with nothing to read is deactivated and logged, so ConvertData skips
          ' it instead of writing nulls.
          If IC.Active And DCol1 = "" AndAlso nz(IC.Value, "") = "" AndAlso IC.DataExpr2 = "" AndAlso IC.DataExpr3 = "" Then
            IC.Active = False
            Changed = True
            Import.LogFile.AddErrorMessage("Table: " & Description & " > Column: " & nz(IC.Caption, "") & " [" & IC.Column & "] deactivated - No data assigned")
          ElseIf DTab1.TableName = DTab And DTab1.TableName = DTab2Expr Then
            If IC.Active And Not DTab1.Columns.Contains(DCol1) And Not DTab1.Columns.Contains(DCol2) Then
              IC.Missing = True
              Changed = True
              Import.LogFile.AddErrorMessage("Table: " & Description & " > Column: " & nz(IC.Caption, "") & " [" & IC.Column & "] - Source table [" & Table1 & "] does not contain Source column: " & DCol1)
            End If
          ElseIf DTab1.TableName = DTab Then
            If IC.Active And Not DTab1.Columns.Contains(DCol1) Then
              IC.Missing = True
              Changed = True
              Import.LogFile.AddErrorMessage("Table: " & Description & " > Column: " & nz(IC.Caption, "") & " [" & IC.Column & "] - Source table [" & Table1 & "] does not contain Source column: " & DCol1)
            End If
          Else
            If IC.Active And Not DTab2.Columns.Contains(IC.Column) Then
              IC.Missing = True
              Changed = True
              Import.LogFile.AddErrorMessage("Table: " & Description & " > Target table [" & Table2 & "] does not contain target column: " & nz(IC.Caption, "") & " [" & IC.Column & "]")
            End If
          End If
          If Changed Then IC.Save()
        Next
        ' CTable is re-read so it reflects the ImportColumns rows just saved.
        If Not IsNothing(CTable) Then CTable.Read(ErrMessage)
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Builds the query that finds the existing target row for DRow. Each key column becomes one
  ''' condition from SQLBuilder and the conditions are joined with " and ". For example keys
  ''' "SampleNo;Site" with 5 and "A1" give "Select * From [T] Where [SampleNo] =  5 and [Site] =
  ''' 'A1'". Str adds the leading space before the number. Errors return an empty string.
  ''' </summary>
  Public Function KeySelect(DRow As DataRow) As String
    Dim S As String
    Dim KC As String
    Dim S1, S2 As String
    Dim IndexP As Integer

    Try
      S = ""
      For Each KC In KeyColumns
        If KC <> "" Then
          If S <> "" Then S += " and "
          IndexP = InStr(KC, ".")
          If IndexP > 0 Then
            S1 = Mid(KC, 1, IndexP - 1)
            S2 = Mid(KC, IndexP + 1)
          Else
            S1 = ""
            ' Without a dot, IndexP is 0, so Mid from position 1 keeps the whole name.
            S2 = Mid(KC, IndexP + 1)
          End If
          change(S2, "[", "")
          change(S2, "]", "")
          S += SQLBuilder(Import.Connect2, S2, DRow(S2))
        End If
      Next
      S = "Select * From [" & Table2 & "] Where " & S
    Catch ex As Exception
      MsgBox(ex.ToString)
      S = ""
    End Try
    Return S
  End Function
  ''' <summary>
  ''' Strips an optional table prefix and any brackets from a key column entry. For example
  ''' "Samples.[SampleNo]" gives "SampleNo", and an empty entry gives an empty string.
  ''' </summary>
  Public Function GetKeyColumnName(KeyColumn As String) As String
    Dim S1 As String
    Dim IndexP As Integer
    Try
      If KeyColumn = "" Then Return ""
      IndexP = InStr(KeyColumn, ".")
      If IndexP > 0 Then
        S1 = Mid(KeyColumn, IndexP + 1)
      Else
        S1 = Mid(KeyColumn, IndexP + 1)
      End If
      change(S1, "[", "")
      change(S1, "]", "")
    Catch ex As Exception
      MsgBox(ex.ToString)
      S1 = ""
    End Try
    Return S1
  End Function
  ''' <summary>
  ''' Builds the dedupe string for Distinct. Each key value is written followed by ";", and a column
  ''' that is absent or null contributes an empty slot. For example key values 7 and null give
  ''' "7;;".
  ''' </summary>
  Public Function GetKeyValues(DRow As DataRow) As String
    Dim S As String = ""
    Try
      For I As Integer = 0 To KeyColumns.Count - 1
        Dim KeyColumn = GetKeyColumnName(KeyColumns(I))
        If DRow.Table.Columns.Contains(KeyColumn) AndAlso Not IsDBNull(DRow(KeyColumn)) Then S &= DRow(KeyColumn).ToString
        S &= ";"
      Next
      Return S
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return ""
    End Try
  End Function

  ''' <summary>
  ''' Converts one source row into a new target row. It checks required columns, derives each
  ''' column's value from expressions, tokens, constants, source or parent columns, and validates
  ''' and formats the value. It then optionally de-duplicates, adds the row, and in the key-matching
  ''' modes inserts, replaces or merges it into the target. Finally it converts the active children
  ''' with this row as their parent. PRow1 is the parent source row and PRow2 the parent target row.
  ''' </summary>
  Public Function ConvertData(DRow1 As DataRow, Optional PRow1 As DataRow = Nothing, Optional PRow2 As DataRow = Nothing) As Boolean
    Dim DataValue1, DataValue2 As Object
    Dim i As Integer
    Dim DRow2, DRow3 As DataRow
    Dim DT1 As String = ""
    Dim DC1 As String = ""
    Dim DT2 As String = ""
    Dim DC2 As String = ""
    Dim AutoNumbering As Boolean = False
    Dim Msg As String = ""
    Try
      If IsNothing(DTab2) Then Return False
      DRow2 = DTab2.NewRow
      ' NRows is raised before any check, so skipped rows still count in the row numbers used in
      ' messages, in {Rownum} and in the test limit.
      NRows += 1
      ' This early pass rejects a row before any work when a required column has nothing to read.
      ' Columns with DataExpr3 are left out of it. Brace tokens and Parent references cannot be
      ' judged from DRow1 and are left to the main loop. Rejected rows here are logged but not
      ' counted in NErrs.
      For Each ImportColumn In RequiredImportColumns
        If ImportColumn.Active AndAlso ImportColumn.DataExpr3 = "" Then
          DataExprSplit(ImportColumn.DataExpr, DT1, DC1)
          DataExprSplit(ImportColumn.DataExpr2, DT2, DC2)
          If DC1 = "" And DC2 = "" And IsDBNull(ImportColumn.Value) Then
            If Not IgnoreMissingValues Then Import.LogFile.AddErrorMessage(Description & ": Row " & NRows & " skipped - Required value missing")
            GoTo ExitFunction
          Else
            If InStr(DC1, "{") > 0 Then

            ElseIf InStr(DC2, "{") > 0 Then

            ElseIf IsDBNull(ImportColumn.Value) Then
              If DT1 = "Parent1" Or DT1 = "Parent2" Then
              ElseIf DT2 = "Parent1" Or DT2 = "Parent2" Then

              ElseIf DC1 <> "" AndAlso (Not (DTab1.Columns.Contains(DC1) AndAlso Not IsDBNull(DRow1(DC1))) OrElse DRow1(DC1).ToString = "") Then
                If Not IgnoreMissingValues Then Import.LogFile.AddErrorMessage(Description & ": Row " & NRows & " skipped - Required value missing")
                GoTo ExitFunction
              ElseIf DC2 <> "" AndAlso (Not (DTab1.Columns.Contains(DC2) AndAlso Not IsDBNull(DRow1(DC2))) OrElse DRow1(DC2).ToString = "") Then
                If Not IgnoreMissingValues Then Import.LogFile.AddErrorMessage(Description & ": Row " & NRows & " skipped - Required value missing")
                GoTo ExitFunction
              End If
            End If
          End If
        End If
      Next
      For Each ImportColumn In ImportColumns
        If Not ImportColumn.Active Then Continue For
        ' A required column that CheckColumns flagged Missing rejects every row, counted as an
        ' error unless IgnoreMissingValues is set.
        If ImportColumn.Required And ImportColumn.Missing Then
          If Not IgnoreMissingValues Then NErrs += 1
          GoTo ExitFunction
        End If
        DataExprSplit(ImportColumn.DataExpr, DT1, DC1)
        DataExprSplit(ImportColumn.DataExpr2, DT2, DC2)
        ' DataValue2 is reset to DBNull for each column. The branches below that assign nothing
        ' then reach AssignValue with a null.
        DataValue2 = DBNull.Value
        ' For a Missing column the constant Value is the only usable data, so it bypasses every
        ' rule below.
        If ImportColumn.Missing Then
          DataValue2 = ImportColumn.Value
          GoTo AssignValue
        ElseIf Not IsNothing(ImportColumn.ImportExpr) Then
          DataValue1 = nulv(ImportColumn.ImportExpr.Eval(PRow1, PRow2, DRow1, DRow2), "")
          DBValueConvert(DataValue1.GetType.Name, DataValue1, DTab2.Columns(ImportColumn.Column).DataType.Name, DataValue2, ImportColumn.Column)
          DataValue2 = nz(DataValue2, ImportColumn.Value)
          ' A null expression result falls through to the ordinary source and value rules when the
          ' column has a source column or a non-empty Value. Otherwise the expression's result is
          ' used as it is.
          If (IsDBNull(DataValue2) Or IsNothing(DataValue2)) And (DC1 <> "" OrElse nz(ImportColumn.Value, "") <> "") Then
          Else
            GoTo AssignValue
          End If
        End If
        If ImportColumn.Required AndAlso DC1 = "" And DC2 = "" And IsDBNull(ImportColumn.Value) Then
          If Not IgnoreMissingValues Then Import.LogFile.AddErrorMessage(Description & ": Row " & NRows & " skipped - Required value missing")
          GoTo ExitFunction
        ElseIf DC1 = "" And DC2 = "" And IsDBNull(ImportColumn.Value) Then
          Continue For
        ElseIf DC1 = "{New Guid}" Or nz(ImportColumn.Value, "") = "{New Guid}" Then
          DataValue2 = Guid.NewGuid
        ElseIf DC1 = "{Filename}" Or nz(ImportColumn.Value, "") = "{Filename}" Then
          DataValue2 = Import.DBName1
        ElseIf DC1 = "{DBName1}" Or nz(ImportColumn.Value, "") = "{DBName1}" Then
          DataValue2 = FindName(Import.DBName1)
        ElseIf DC1 = "{DBName2}" Or nz(ImportColumn.Value, "") = "{DBName2}" Then
          DataValue2 = FindName(Import.DBName2)
        ElseIf DC1 = "{Table1}" Or nz(ImportColumn.Value, "") = "{Table1}" Then
          DataValue2 = Table1
        ElseIf DC1 = "{Table2}" Or nz(ImportColumn.Value, "") = "{Table2}" Then
          DataValue2 = Table2
        ElseIf DC1 = "{DateTime}" Or nz(ImportColumn.Value, "") = "{DateTime}" Then
          DataValue2 = Now
        ElseIf DC1 = "{Now}" Or nz(ImportColumn.Value, "") = "{Now}" Then
          DataValue2 = Now
        ElseIf DC1 = "{User}" Or nz(ImportColumn.Value, "") = "{User}" Then
          DataValue2 = Import.Sys.UserName
        ElseIf DC1 = "{UserId}" Or nz(ImportColumn.Value, "") = "{UserId}" Then
          DataValue2 = Import.Sys.UserId
        ElseIf DC1 = "{DBUser}" Or nz(ImportColumn.Value, "") = "{DBUser}" Then
          DataValue2 = Import.Sys.UserDBName
        ElseIf DC1 = "{Rownum}" Or nz(ImportColumn.Value, "") = "{Rownum}" Then
          DataValue2 = NRows
        ElseIf DC1 = "{AutoNumber}" Or nz(ImportColumn.Value, "") = "{AutoNumber}" Then
          ' The next number is read as the current maximum of the target column plus one, e.g. a
          ' maximum of 41 gives 42. Setting AutoNumbering makes Insert mode save each row at once,
          ' so the next row's maximum includes it.
          AutoNumbering = True
          Dim MaxSql As Object
          MaxSql = "SELECT Max(" & ImportColumn.Column & ") FROM [" & Table2 & "]"
          DataValue2 = nz(dbExecuteScalar.ExecuteScalar(Import.Connect2, MaxSql, Msg), 0) + 1
        ElseIf (DC1.StartsWith("&[") Or DC1.StartsWith("@[")) And DC1.EndsWith("]") Then
          DataValue2 = DC1
          metaMisc.ParameterSubstitute("", DataValue2, Import.Parameters)
          If DataValue2 = "Is Null" AndAlso DC2 <> "" AndAlso DTab1.Columns.IndexOf(DC2) > -1 Then
            DataValue1 = nulv(DRow1(DC2), "")
            DBValueConvert(DTab1.Columns(DC2).DataType.Name, DataValue1, DTab2.Columns(ImportColumn.Column).DataType.Name, DataValue2, ImportColumn.Column)
            DataValue2 = nz(DataValue2, ImportColumn.Value)
          Else
            DBValueConvert("String", DataValue2, DTab2.Columns(ImportColumn.Column).DataType.Name, DataValue2)
          End If
        ElseIf DC1 = "" And Not IsDBNull(ImportColumn.Value) Then
          DataValue2 = ImportColumn.Value
          If InStr(DataValue2, "&") > 0 Or InStr(DataValue2, "@") > 0 Then
            metaMisc.ParameterSubstitute("", DataValue2, Import.Parameters)
          End If
          DBValueConvert("String", DataValue2, DTab2.Columns(ImportColumn.Column).DataType.Name, DataValue2)
        ElseIf DT1 = "Parent1" Then
          If IsNothing(PRow1) Then
            Continue For
          End If
          DataValue1 = nulv(PRow1(DC1), "")
          If IsDBNull(DataValue1) AndAlso (DT2 = "Parent1" And PRow1.Table.Columns.IndexOf(DC2) > -1) Then
            DataValue1 = nulv(PRow1(DC2), "")
            DBValueConvert(PRow1.Table.Columns(DC2).DataType.Name, DataValue1, DTab2.Columns(ImportColumn.Column).DataType.Name, DataValue2, ImportColumn.Column)
          ElseIf IsDBNull(DataValue1) AndAlso (DT2 = "Parent2" And PRow2.Table.Columns.IndexOf(DC2) > -1) Then
            DataValue1 = nulv(PRow2(DC2), "")
            DBValueConvert(PRow2.Table.Columns(DC2).DataType.Name, DataValue1, DTab2.Columns(ImportColumn.Column).DataType.Name, DataValue2, ImportColumn.Column)
          Else
            DBValueConvert(PRow1.Table.Columns(DC1).DataType.Name, DataValue1, DTab2.Columns(ImportColumn.Column).DataType.Name, DataValue2, ImportColumn.Column)
          End If
          DataValue2 = nz(DataValue2, ImportColumn.Value)
        ElseIf DT1 = "Parent2" Then
          If IsNothing(PRow2) Then
            Continue For
          End If
          DataValue1 = nulv(PRow2(DC1), "")
          If IsDBNull(DataValue1) AndAlso (DT2 = "Parent1" And PRow1.Table.Columns.IndexOf(DC2) > -1) Then
            DataValue1 = nulv(PRow1(DC2), "")
            DBValueConvert(PRow1.Table.Columns(DC2).DataType.Name, DataValue1, DTab2.Columns(ImportColumn.Column).DataType.Name, DataValue2, ImportColumn.Column)
          ElseIf IsDBNull(DataValue1) AndAlso (DT2 = "Parent2" And PRow2.Table.Columns.IndexOf(DC2) > -1) Then
            DataValue1 = nulv(PRow2(DC2), "")
            DBValueConvert(PRow2.Table.Columns(DC2).DataType.Name, DataValue1, DTab2.Columns(ImportColumn.Column).DataType.Name, DataValue2, ImportColumn.Column)
          Else
            DBValueConvert(PRow2.Table.Columns(DC1).DataType.Name, DataValue1, DTab2.Columns(ImportColumn.Column).DataType.Name, DataValue2, ImportColumn.Column)
          End If
          DataValue2 = nz(DataValue2, ImportColumn.Value)
        ElseIf DTab1.Columns.IndexOf(DC1) > -1 And DTab2.Columns.IndexOf(ImportColumn.Column) > -1 Then
          DataValue1 = nulv(DRow1(DC1), "")
          If IsDBNull(DataValue1) AndAlso DC2 <> "" Then
            If DC2 = "{New Guid}" Then
              DataValue2 = Guid.NewGuid
            ElseIf DC2 = "{Filename}" Then
              DataValue2 = Import.DBName1
            ElseIf DC2 = "{DBName1}" Then
              DataValue2 = FindName(Import.DBName1)
            ElseIf DC2 = "{DBName2}" Then
              DataValue2 = FindName(Import.DBName2)
            ElseIf DC2 = "{Table1}" Then
              DataValue2 = Table1
            ElseIf DC2 = "{Table2}" Then
              DataValue2 = Table2
            ElseIf DC2 = "{DateTime}" Then
              DataValue2 = Now
            ElseIf DC2 = "{Rownum}" Then
              DataValue2 = NRows
            ElseIf (DC2.StartsWith("&[") Or DC2.StartsWith("@[")) And DC2.EndsWith("]") Then
              DataValue2 = DC2
              metaMisc.ParameterSubstitute("", DataValue2, Import.Parameters)
              DBValueConvert("String", DataValue2, DTab2.Columns(ImportColumn.Column).DataType.Name, DataValue2)
            ElseIf DTab1.Columns.IndexOf(DC2) > -1 Then
              DataValue1 = nulv(DRow1(DC2), "")
              DBValueConvert(DTab1.Columns(DC2).DataType.Name, DataValue1, DTab2.Columns(ImportColumn.Column).DataType.Name, DataValue2, ImportColumn.Column)
            End If
          Else
            DBValueConvert(DTab1.Columns(DC1).DataType.Name, DataValue1, DTab2.Columns(ImportColumn.Column).DataType.Name, DataValue2, ImportColumn.Column)
          End If
          DataValue2 = nz(DataValue2, ImportColumn.Value)
        ElseIf DTab1.Columns.IndexOf(DC2) > -1 AndAlso DTab2.Columns.IndexOf(ImportColumn.Column) > -1 Then
          DataValue1 = nulv(DRow1(DC2), "")
          DBValueConvert(DTab1.Columns(DC2).DataType.Name, DataValue1, DTab2.Columns(ImportColumn.Column).DataType.Name, DataValue2, ImportColumn.Column)
          DataValue2 = nz(DataValue2, ImportColumn.Value)
        Else
          ' Neither expression resolves to a readable column, so the column is left unset.
          Continue For
        End If
AssignValue:
        Try
          ' Factor scaling happens before the NullValue test, so NullValue is compared with the
          ' scaled value. For example Factor 10 turns 5 into 50, and a NullValue of 50 then nulls
          ' it.
          If Not IsDBNull(DataValue2) And Not IsDBNull(ImportColumn.Factor) Then DataValue2 *= ImportColumn.Factor
          If Not IsDBNull(DataValue2) And Not IsDBNull(ImportColumn.NullValue) Then
            If DataValue2 = ImportColumn.NullValue Then DataValue2 = DBNull.Value
          End If
          ' A required column that ends up null rejects the whole row, counted in NErrs unless
          ' IgnoreMissingValues is set.
          If nz(ImportColumn.Required, False) Then
            If IsDBNull(DataValue2) Then
              If Not IgnoreMissingValues Then
                Import.LogFile.AddRowMessage(Description & ": Row " & NRows & " skipped - Required value missing: ", DRow1, DTab1.Columns.Count)
                NErrs += 1
              End If
              GoTo ExitFunction
            End If
          End If
          ' A value outside MinValue or MaxValue rejects the whole row and is always counted in
          ' NErrs, whatever IgnoreMissingValues says.
          If Not IsDBNull(ImportColumn.MinValue) Then
            If DataValue2 < ImportColumn.MinValue Then
              Import.LogFile.AddRowMessage(Description & ": Row " & NRows & " skipped - Value outside bounds: ", DRow1, DTab1.Columns.Count)
              NErrs += 1
              GoTo ExitFunction
            End If
          End If
          If Not IsDBNull(ImportColumn.MaxValue) Then
            If DataValue2 > ImportColumn.MaxValue Then
              Import.LogFile.AddRowMessage(Description & ": Row " & NRows & " skipped - Value outside bounds: ", DRow1, DTab1.Columns.Count)
              NErrs += 1
              GoTo ExitFunction
            End If
          End If

          ' Minus one marks an unset formatting option. Char1, Char2 and DecimalPlaces stored as
          ' null therefore change nothing.
          Dim Char1 As Integer = nz(ImportColumn.Char1, -1)
          Dim Char2 As Integer = nz(ImportColumn.Char2, -1)
          Dim DecimalPlaces As Integer = nz(ImportColumn.DecimalPlaces, -1)
          Dim RemChars As String = nz(ImportColumn.RemChars, "")
          If Not IsDBNull(DataValue2) Then
            ' Values for columns whose name contains BOREHOLENO are passed through IsDGUNr and,
            ' when it holds, GetDGUNr before formatting.
            If InStr(ImportColumn.Column, "BOREHOLENO") > 0 Then
              If IsDGUNr(DataValue2) Then DataValue2 = GetDGUNr(DataValue2)
            End If
            ' Only the first matching rule applies: rounding for numeric values when DecimalPlaces
            ' is set, then the Char1..Char2 substring, then Char1 to the end, then MaxChars
            ' truncation. For example Char1 3 and Char2 5 turn "AB1234" into "123". A blank result
            ' from the text rules is replaced by the constant Value.
            If IsNumeric(DataValue2) And DecimalPlaces > -1 Then
              DRow2(ImportColumn.Column) = Math.Round(Val(DataValue2), DecimalPlaces)
            ElseIf Char1 > 0 And Char2 > 0 Then
              DRow2(ImportColumn.Column) = Mid(DataValue2.ToString, Char1, Char2 - Char1 + 1)
              If Trim(DRow2(ImportColumn.Column)) = "" Then DRow2(ImportColumn.Column) = ImportColumn.Value
            ElseIf Char1 > 0 Then
              DRow2(ImportColumn.Column) = Mid(DataValue2.ToString, Char1)
              If Trim(DRow2(ImportColumn.Column)) = "" Then DRow2(ImportColumn.Column) = ImportColumn.Value
            ElseIf ImportColumn.MaxChars > 0 Then
              DRow2(ImportColumn.Column) = Mid(DataValue2.ToString, 1, ImportColumn.MaxChars)
              If Trim(DRow2(ImportColumn.Column)) = "" Then DRow2(ImportColumn.Column) = ImportColumn.Value
            Else
              DRow2(ImportColumn.Column) = DataValue2
            End If
            ' RemChars only affects string target columns. The keyword "Trim" trims whitespace,
            ' and any other text is handed to remov.
            If RemChars <> "" Then
              If DTab2.Columns(ImportColumn.Column).DataType.Name = "String" Then
                If Not IsDBNull(DRow2(ImportColumn.Column)) Then
                  If RemChars = "Trim" Then
                    DRow2(ImportColumn.Column) = Trim(DRow2(ImportColumn.Column))
                  Else
                    remov(DRow2(ImportColumn.Column), RemChars)
                  End If
                End If
              End If
            End If
          End If
          If ImportColumn.Required AndAlso IsDBNull(DataValue2) Then
            Import.LogFile.AddRowMessage("Required value missing:", DRow1, 5)
          End If

        Catch ex As Exception
          Import.LogFile.AddErrorMessage("*** Error > Row: " & NRows & " Column: " & ImportColumn.Column)
          Import.LogFile.AddErrorMessage(ex.Message)
        End Try
      Next
      ' With Distinct, a row whose key string has already been produced in this run is dropped
      ' without an error. KeyValueList is cleared in ConvertInit.
      If Distinct Then
        Dim KV As String = GetKeyValues(DRow2)
        If KeyValueList.Contains(KV) Then GoTo ExitFunction
        KeyValueList.Add(KV)
      End If
      If Import.LogFileDatabase AndAlso DTab2.Columns.Contains("DataSourceId") Then DRow2("DataSourceId") = Import.DataSourceId
      ' The row goes into the DTab2 buffer. In the Insert modes it stays there until SaveData
      ' sends it.
      DTab2.Rows.Add(DRow2)

      ' The key-matching modes look up the target row with DRow2's key values. DTab2 is then
      ' re-pointed at the lookup result, and DRow2's values are copied into a new row or onto the
      ' found row before an immediate per-row save.
      If SQLType = Import.SQLType.InsertIfMissing Or
        SQLType = Import.SQLType.OverWrite Or
        SQLType = Import.SQLType.OverWriteIfNull Or
        SQLType = Import.SQLType.OverWriteDelete Then
        DTable2.SQLSelect = KeySelect(DRow2)
        Dim NT As Integer = 0
Repeat:
        DTable2.Read(Msg)
        If Msg <> "" Then
          MsgBox(Msg, MsgBoxStyle.Exclamation)
          Return False
        End If
        DTab2 = DTable2.DataTable
        ' No match means the row is inserted. When an OLE DB link writes into the same table as
        ' the parent target row, the lookup is retried once a second, up to nine times, before
        ' inserting.
        If DTable2.RowCount = 0 Then
          NT += 1
          If Not IsNothing(DTable2.OleDbCon) AndAlso Not IsNothing(PRow2) AndAlso DTable2.TableName = PRow2.Table.TableName And NT < 10 Then
            System.Threading.Thread.Sleep(1000)
            GoTo Repeat
          End If
          DRow3 = DTab2.NewRow
          DRow3.ItemArray = DRow2.ItemArray
          DTab2.Rows.Add(DRow3)
          NInserted += 1
        ElseIf SQLType = Import.SQLType.OverWriteDelete Then
          DRow3 = DTab2.Rows(0)
          DRow3.Delete()
          DRow3 = DTab2.NewRow
          DRow3.ItemArray = DRow2.ItemArray
          DTab2.Rows.Add(DRow3)
          NInserted += 1
          If LogOverwrites Then
            Import.LogFile.AddRowMessage(DTab2.TableName & " Updating row: " & NRows, DRow3, DTab2.Columns.Count)
          End If
        ElseIf SQLType = Import.SQLType.OverWrite Or SQLType = Import.SQLType.OverWriteIfNull Then
          DRow3 = DTab2.Rows(0)
          ' The table name is tested as a substring of this dash-joined list, ignoring case. Rows
          ' of the listed tables are merged only when a Locked column exists and the row is not
          ' locked.
          If InStr("AnalysisParameters-AnalysisMethods-AnalysisUnits-AnalysisMethods-AnalysisEquipments-AnalysisLaboratories-AnalysisFractions-AnalysisPreservations-" &
                   "AnalysisSites-AnalysisAttributes-AnalysisOdeurs-AnalysisColors-AnalysisLooks-AnalysisPurposes-AnalysisScopes", DTab2.TableName) > 0 Then
            If DTab2.Columns.Contains("Locked") AndAlso Not bz(DRow3("Locked"), False) Then
              For i = 0 To DTab2.Columns.Count - 1
                If SQLType = Import.SQLType.OverWrite Then
                  ' OverWrite takes each non-null new value and keeps the old value where the new
                  ' one is null. OverWriteIfNull only fills cells that are currently null.
                  DRow3(i) = nz(DRow2(i), DRow3(i))
                ElseIf SQLType = Import.SQLType.OverWriteIfNull Then
                  If IsDBNull(DRow3(i)) AndAlso Not IsDBNull(DRow2(i)) Then
                    DRow3(i) = DRow2(i)
                  End If
                End If
              Next
            End If
          Else
            For i = 0 To DTab2.Columns.Count - 1
              If SQLType = Import.SQLType.OverWrite Then
                DRow3(i) = nz(DRow2(i), DRow3(i))
              ElseIf SQLType = Import.SQLType.OverWriteIfNull Then
                If IsDBNull(DRow3(i)) AndAlso Not IsDBNull(DRow2(i)) Then
                  DRow3(i) = DRow2(i)
                End If
              End If
            Next
          End If
          ' UpdatedRows is raised for every matched row, including locked rows whose values were
          ' left unchanged.
          UpdatedRows += 1
          If LogOverwrites Then Import.LogFile.AddRowMessage(DTab2.TableName & " Updating row: " & NRows, DRow3, DTab2.Columns.Count)
        End If
        If Not Import.Test Then
          If Not SaveData(True) Then Import.LogFile.AddRowMessage(DTab1.TableName & ": Row: " & NRows & " Data:", DRow1, DTab1.Columns.Count)
        End If
      ElseIf SQLType = Import.SQLType.Insert Then
        ' Plain Insert saves each row at once only when auto-numbering or child definitions are
        ' present. Otherwise rows wait in DTab2 for the scheduled saves in ConvertData.
        If AutoNumbering Or ImportDefinitions.Count > 0 Then
          If Not Import.Test Then
            If Not SaveData(True) Then Import.LogFile.AddRowMessage(DTab1.TableName & ": Row: " & NRows & " Data:", DRow1, DTab1.Columns.Count)
          End If
        End If
      End If
      ' Children are converted here only when the source data is held in memory. A child on the
      ' same source table reuses this row. Otherwise the relation named by joining the two table
      ' names, e.g. "Sites" and "Samples" giving "SitesSamples", supplies the child rows. Without
      ' that relation every row of the child's table is converted for each parent row.
      If Import.LoadInMemory1 Then
        For i = 0 To ImportDefinitions.Count - 1
          If ImportDefinitions(i).Active AndAlso ImportDefinitions(i).Table1 <> "" Then
            If Table1 = ImportDefinitions(i).Table1 Then
              ImportDefinitions(i).ConvertData(DRow1, DRow1, DRow2)
            Else
              Dim RelName As String = Table1 & ImportDefinitions(i).Table1
              If Import.DSet1.Relations.Contains(RelName) Then
                Dim DRows1() As DataRow = DRow1.GetChildRows(RelName)
                For Each DRow As DataRow In DRows1
                  ImportDefinitions(i).ConvertData(DRow, DRow1, DRow2)
                Next
              Else
                If Import.DSet1.Tables.Contains(ImportDefinitions(i).Table1) Then
                  For Each DRow As DataRow In Import.DSet1.Tables(ImportDefinitions(i).Table1).Rows
                    ImportDefinitions(i).ConvertData(DRow, DRow1, DRow2)
                  Next
                End If
              End If
            End If

          End If
        Next
      End If
' Skipped and rejected rows also land here and return True, so the caller's loop keeps going.
ExitFunction:
      Return True
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return False
    End Try
  End Function
  ''' <summary>
  ''' Splits a "Table.Column" expression at the first dot. An expression without a dot is taken as a
  ''' column of Table1. For example "Parent1.Depth" gives ("Parent1", "Depth") and "Depth" gives
  ''' (Table1, "Depth").
  ''' </summary>
  Private Sub DataExprSplit(ByVal DataExpr As String, ByRef DataTable As String, ByRef DataColumn As String)
    Dim i As Integer
    Try
      DataTable = ""
      DataColumn = ""
      DataColumn = DataExpr
      i = InStr(DataColumn, ".")
      If i > 0 Then
        DataTable = Mid(DataColumn, 1, i - 1)
        DataColumn = Mid(DataColumn, i + 1)
      Else
        DataTable = Table1
        DataColumn = Mid(DataColumn, i + 1)
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' The input and output .NET type names are first classified into number, text, boolean, date,
  ''' GUID and shape groups. The pair of groups then chooses a conversion, and every unmatched pair
  ''' passes the value through unchanged. Name matching ignores case, so Guid matches "GUID". On an
  ''' error, vo keeps the value it had on entry and the exception is logged.
  ''' </summary>
  Public Sub DBValueConvert(ByVal viType As String, ByVal vi As Object, ByVal voType As String, ByRef vo As Object, Optional Fldname As String = "")
    ' Converts any value from one type to another
    Dim NumberFlagi, BoolFlagi, DateFlagi, TextFlagi, GUIDFlagi, ShapeFlagi As Boolean
    Dim DateFlago, NumberFlago, BoolFlago, TextFlago, GUIDFlago, ShapeFlago As Boolean
    Dim TD As Date
    Dim NA1, NA2, NA3 As String
    Dim H, Min, Mi As Integer
    Dim D, M, Y As Integer
    Dim Sec As Single
    Try
      NumberFlagi = False
      BoolFlagi = False
      TextFlagi = False
      DateFlagi = False
      GUIDFlagi = False
      NumberFlago = False
      BoolFlago = False
      TextFlago = False
      DateFlago = False
      If viType = "Boolean" Then
        BoolFlagi = True
      ElseIf viType = "Byte" Then
        NumberFlagi = True
      ElseIf viType = "Int16" Then
        NumberFlagi = True
      ElseIf viType = "Int32" Then
        NumberFlagi = True
      ElseIf viType = "Int64" Then
        NumberFlagi = True
      ElseIf viType = "Integer" Then
        NumberFlagi = True
      ElseIf viType = "Long" Then
        NumberFlagi = True
      ElseIf viType = "Single" Then
        NumberFlagi = True
      ElseIf viType = "Double" Then
        NumberFlagi = True
      ElseIf viType = "Text" Then
        TextFlagi = True
      ElseIf viType = "String" Then
        TextFlagi = True
      ElseIf viType = "DateTime" Then
        DateFlagi = True
      ElseIf viType = "GUID" Then
        GUIDFlagi = True
      ElseIf viType = "SqlGeometry" Then
        ShapeFlagi = True
      End If
      If voType = "Boolean" Then
        BoolFlago = True
      ElseIf voType = "Byte" Then
        NumberFlago = True
      ElseIf voType = "Int16" Then
        NumberFlago = True
      ElseIf voType = "Int32" Then
        NumberFlago = True
      ElseIf voType = "Int64" Then
        NumberFlago = True
      ElseIf voType = "Integer" Then
        NumberFlago = True
      ElseIf voType = "Long" Then
        NumberFlago = True
      ElseIf voType = "Single" Then
        NumberFlago = True
      ElseIf voType = "Double" Then
        NumberFlago = True
      ElseIf voType = "Text" Then
        TextFlago = True
      ElseIf voType = "String" Then
        TextFlago = True
      ElseIf voType = "DateTime" Then
        DateFlago = True
      ElseIf voType = "GUID" Then
        GUIDFlago = True
      ElseIf voType = "SqlGeometry" Then
        ShapeFlago = True
      End If

      ' Text to number. Numeric text has commas turned into dots before Val. Text containing a
      ' degree sign goes to LatLonConverter. Other text keeps only digits and signs, with commas
      ' and dots becoming dots. For example "~12,5m" becomes "12.5" and then 12.5. An unusable
      ' result becomes DBNull.
      If TextFlagi And NumberFlago Then
        If IsDBNull(vi) Then
          vo = DBNull.Value
        ElseIf IsNumeric(vi) Then
          Change(vi, ",", ".")
          vo = Val(vi)
        ElseIf InStr(nz(vi, ""), "°") > 0 Then
          vo = LatLonConverter(vi, Fldname)
        Else
          NA1 = Trim(vi)
          NA1 = repl(NA1, " ", "")
          vi = ""
          For Each CX In NA1.ToCharArray
            If Char.IsDigit(CX) OrElse CX = "+" OrElse CX = "-" Then
              vi = vi & CX
            ElseIf CX = "," Or CX = "." Then
              vi &= "."
            End If
          Next
          If Mid(vi, 1, 1) = "." Then vi = "0" & vi
          If IsNumeric(vi) Then
            vo = Val(vi)
          Else
            vo = DBNull.Value

          End If
        End If
      ElseIf NumberFlagi And DateFlago Then
        If IsDBNull(vi) Then
          vo = DBNull.Value
        ElseIf vi > 1800 And vi < 3000 Then
          vo = DateSerial(vi, 1, 1)
        Else
          NA1 = Format(vi, "000000")
          TD = DateSerial(1900, 1, 1) + CDate(Mid(NA1, 1, 2) & ":" & Mid(NA1, 3, 2) & ":" & Mid(NA1, 5, 2)).TimeOfDay
          If TD > New Date(1800, 1, 1) Then
            vo = TD
          Else
            vo = New Date(1900, 1, 1)
          End If
        End If
      ElseIf TextFlagi And BoolFlago Then
        vo = bz(vi, False)
      ElseIf TextFlagi And DateFlago Then
        If IsDBNull(vi) Then
          vo = DBNull.Value
        Else
          NA1 = Trim(vi)
          H = InStr(NA1, " ")
          If H = 0 Then H = InStr(NA1, "T")
          If H > 0 Then
            NA2 = Trim(Mid(NA1, 1, H))
            NA3 = Trim(Mid(NA1, H + 1))
          Else
            If InStr(NA1, ":") > 0 Then
              NA2 = "1900/01/01"
              NA3 = NA1
            Else
              NA2 = NA1
              NA3 = ""
            End If
          End If
          Dim A() As String
          A = NA2.Split("/-.".ToCharArray)
          If A.Length > 2 Then
            D = Int(A(0))
            If D > 31 Then
              D = CInt(Val(A(2)))
              M = CInt(Val(A(1)))
              Y = CInt(Val(A(0)))
            Else
              D = CInt(Val(A(0)))
              M = CInt(Val(A(1)))
              Y = CInt(Val(A(2)))
            End If
            TD = DateSerial(Y, M, D)
          End If
          If NA3 <> "" Then
            A = NA3.Split(":".ToCharArray)
            If A.Length > 3 Then
              H = Val(A(0))
              Min = Val(A(1))
              Sec = Val(A(2))
              Mi = Val(A(3))
              TD = DateSerial(Y, M, D) + TimeSerial(H, Min, Int(Sec)).TimeOfDay
              TD = TD.AddMilliseconds(Mi)
            ElseIf A.Length > 2 Then
              H = Val(A(0))
              Min = Val(A(1))
              Sec = Val(A(2))
              TD = DateSerial(Y, M, D) + TimeSerial(H, Min, Int(Sec)).TimeOfDay
              Mi = (Sec - Int(Sec)) * 1000
              TD = TD.AddMilliseconds(Mi)
            ElseIf A.Length > 1 Then
              H = Val(A(0))
              Min = Val(A(1))
              TD = DateSerial(Y, M, D) + TimeSerial(H, Min, 0).TimeOfDay
            End If
          End If
          ' Any result not after 1 January 1800 is replaced by 1 January 1900.
          If TD > New Date(1800, 1, 1) Then
            vo = TD
          Else
            vo = New Date(1900, 1, 1)
          End If
        End If
      ElseIf DateFlago Then
        If IsDBNull(vi) Then
          vo = DBNull.Value
        ElseIf vi > New Date(1800, 1, 1) Then
          vo = vi
        Else
          vo = New Date(1900, 1, 1)
        End If
      ElseIf TextFlagi And GUIDFlago Then
        If IsDBNull(vi) Then
          vo = DBNull.Value
        ElseIf vi.ToString = "" Then
          vo = DBNull.Value
        ElseIf vi.ToString = Guid.Empty.ToString Then
          vo = DBNull.Value
        Else
          vo = Guid.Parse(vi)
        End If
      ElseIf ShapeFlago Then
        If ShapeFlagi Then
          vo = vi
        Else
          vo = DBNull.Value
        End If
      Else
        vo = vi
      End If
    Catch ex As Exception
      Import.LogFile.AddErrorMessage(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' These overloads fill the unused key and value slots with empty strings. The five-key version
  ''' ignores empty slots.
  ''' </summary>
  Public Function DLookUp(Tablename As String, Column As String, Key1 As String, Value1 As Object) As Object
    Return DLookUp(Tablename, Column, Key1, "", "", "", "", Value1, "", "", "", "")
  End Function
  Public Function DLookUp(Tablename As String, Column As String, Key1 As String, Key2 As String, Value1 As Object, Value2 As Object) As Object
    Return DLookUp(Tablename, Column, Key1, Key2, "", "", "", Value1, Value2, "", "", "")
  End Function
  Public Function DLookUp(Tablename As String, Column As String, Key1 As String, Key2 As String, Key3 As String, Value1 As Object, Value2 As Object, Value3 As Object) As Object
    Return DLookUp(Tablename, Column, Key1, Key2, Key3, "", "", Value1, Value2, Value3, "", "")
  End Function
  Public Function DLookUp(Tablename As String, Column As String, Key1 As String, Key2 As String, Key3 As String, Key4 As String, Value1 As Object, Value2 As Object, Value3 As Object, Value4 As Object) As Object
    Return DLookUp(Tablename, Column, Key1, Key2, Key3, Key4, "", Value1, Value2, Value3, Value4, "")
  End Function
  ''' <summary>
  ''' Returns Column from the first row of a target table that matches up to five key/value pairs,
  ''' or DBNull when nothing matches or an error occurs. The whole table is read once and then
  ''' cached in Import.DSet2. Each used pair adds a quoted equality test, e.g. Key1 "Code" and
  ''' Value1 5 give "Code = '5'". With no usable pairs the filter is empty and the first row is
  ''' returned.
  ''' </summary>
  Public Function DLookUp(Tablename As String, Column As String, Key1 As String, Key2 As String, Key3 As String, Key4 As String, Key5 As String, Value1 As Object, Value2 As Object, Value3 As Object, Value4 As Object, Value5 As Object) As Object
    Dim Result As Object
    Dim DTab As DataTable
    Dim Filter As String = ""
    Dim FilterRes As DataRow()
    Try
      If Not Import.DSet2.Tables.Contains(Tablename) Then
        DTab = New dbTable(Import.Connect2, "Select * From [" & Tablename & "]", Tablename, True, False, ErrMessage).DataTable
        Import.DSet2.Tables.Add(DTab)
      Else
        DTab = Import.DSet2.Tables(Tablename)
      End If

      If Key1 <> "" And Not IsDBNull(Value1) Then
        Filter &= Key1 & " = '" & Value1 & "'"
      End If
      If Key2 <> "" And Not IsDBNull(Value2) Then
        If Filter <> "" Then Filter &= " And "
        Filter &= Key2 & " = '" & Value2 & "'"
      End If
      If Key3 <> "" And Not IsDBNull(Value3) Then
        If Filter <> "" Then Filter &= " And "
        Filter &= Key3 & " = '" & Value3 & "'"
      End If
      If Key4 <> "" And Not IsDBNull(Value4) Then
        If Filter <> "" Then Filter &= " And "
        Filter &= Key4 & " = '" & Value4 & "'"
      End If
      If Key5 <> "" And Not IsDBNull(Value5) Then
        If Filter <> "" Then Filter &= " And "
        Filter &= Key5 & " = '" & Value5 & "'"
      End If
      FilterRes = DTab.Select(Filter)
      If FilterRes.Length > 0 Then
        Result = FilterRes(0)(Column)
        Return Result
      Else
        Return System.DBNull.Value
      End If
    Catch ex As Exception
      Return System.DBNull.Value
    End Try
  End Function
  ''' <summary>
  ''' Turns one key value into a WHERE condition, choosing the literal syntax from the value's
  ''' runtime type and the connection string. DBNull gives "Is Null", numbers use Str, and strings
  ''' double their quotes, so O'Brien becomes 'O''Brien'. Guids are braced for .mdb and .accdb files
  ''' and quoted elsewhere.
  ''' </summary>
  Private Function SQLBuilder(ByVal SConn As String, ByVal name As String, ByVal v As Object) As String
    Dim S As String
    Try
      If IsDBNull(v) Then
        S = "[" & name & "] Is Null"
      ElseIf v.GetType = System.Type.GetType("System.boolean") Then
        S = ""

      ElseIf v.GetType = System.Type.GetType("System.Byte") Then
        S = ""

      ElseIf v.GetType = System.Type.GetType("System.DateTime") Then
        Dim ProdDate As Date
        Dim ProdDateText As String
        ' For connections carrying this marker, dates are written as to_date calls, with the month
        ' abbreviations -maj- and -okt- rewritten as -may- and -oct-. A time of exactly 00:00 uses
        ' the date-only format.
        If InStr(SConn, "dk.geus.jupiter") > 0 Then
          If TypeOf v Is Date Then
            ProdDate = CDate(v)
          ElseIf TypeOf v Is DateTime Then
            ProdDate = CDate(v)
          Else
            ProdDate = DateValue(v)
          End If
          If ProdDate.ToString("HH:mm") = "00:00" Then
            ProdDateText = "to_date('" & Format(ProdDate, "dd-MMM-yyyy") & "','dd-MON-yyyy')"
          Else
            ProdDateText = "to_date('" & Format(ProdDate, "dd-MMM-yyyy HH:mm") & "','dd-MON-yyyy hh24:mi')"
          End If
          change(ProdDateText, "-maj-", "-may-")
          change(ProdDateText, "-okt-", "-oct-")
          S = "[" & name & "] = " & ProdDateText
        ElseIf ((InStr(SConn, "SQLNCLI10") Or InStr(SConn, "SQLOLEDB") Or InStr(SConn, "SQL Server") Or InStr(SConn, "SQLServer")) <> Nothing) Then
          ProdDateText = "'" & v.ToString & "'"
          S = "[" & name & "] = " & ProdDateText
        Else
          ProdDateText = "#" & v.ToString & "#"
          S = "[" & name & "] = " & ProdDateText
        End If

      ElseIf v.GetType = System.Type.GetType("System.Double") Then
        S = "[" & name & "] = " & Str(v)

      ElseIf v.GetType = System.Type.GetType("System.Int16") Then
        S = "[" & name & "] = " & Str(v)

      ElseIf v.GetType = System.Type.GetType("System.Int32") Then
        S = "[" & name & "] = " & Str(v)

      ElseIf v.GetType = System.Type.GetType("System.Int64") Then
        S = "[" & name & "] = " & Str(v)

      ElseIf v.GetType = System.Type.GetType("System.Integer") Then
        S = "[" & name & "] = " & Str(v)

      ElseIf v.GetType = System.Type.GetType("System.Text") Then
        S = "[" & name & "] = '" & v & "'"

      ElseIf v.GetType = System.Type.GetType("System.String") Then
        S = "[" & name & "] = '" & Replace(v, "'", "''") & "'"

      ElseIf v.GetType = System.Type.GetType("System.Single") Then
        S = "[" & name & "] = " & Str(v)

      ElseIf v.GetType = System.Type.GetType("System.Guid") Then
        If InStr(SConn, ".mdb") > 0 Or InStr(SConn, ".accdb") > 0 Then
          S = "[" & name & "] = {" & v.ToString & "}"
        Else
          S = "[" & name & "] = '" & v.ToString & "'"
        End If

      Else
        S = "[" & name & "] = '" & v & "'"

      End If
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
      S = ""
    End Try
    Return S
  End Function
  ''' <summary>
  ''' Turns a degrees-and-minutes coordinate into decimal degrees. For X-type fields the part from
  ''' "E" is used, and for Y-type fields the part from "N". Spaces act like degree signs, and the
  ''' first character gives the hemisphere. At least three parts are needed: degrees, then minutes,
  ''' with any third part ignored. For example "N55°40.5°0 E12°30°0" gives 12.5 for X and 55.675 for
  ''' Y, and an S or W prefix makes the result negative.
  ''' </summary>
  Public Function LatLonConverter(ByVal vi As String, Optional Fldname As String = "") As Object

    Dim A() As String
    Dim LonLat As String
    Dim DegS, MSec, DecDeg As Single
    Dim I1, I2 As Integer
    Try
      I1 = InStr(vi, "E")
      I2 = InStr(vi, "N")
      If Fldname = "X" Or Fldname = "X1" Or Fldname = "X2" Or Fldname = "East" Then
        If I2 = 0 Then
        ElseIf I1 > I2 Then
          vi = Mid(vi, I1)
        Else
          vi = Mid(vi, I1, I2 - I1)
        End If
      ElseIf Fldname = "Y" Or Fldname = "Y1" Or Fldname = "Y2" Or Fldname = "North" Or Fldname = "South" Then
        If I1 = 0 Then
        ElseIf I2 > I1 Then
          vi = Mid(vi, I2)
        Else
          vi = Mid(vi, I2, I1 - I2)
        End If
      End If
      vi = Trim(vi)
      Change(vi, " ", "°")
      LonLat = Mid(vi, 1, 1)
      vi = Mid(vi, 2)
      A = vi.Split("°"c)
      If A.Length > 2 Then
        DegS = Val(A(0))
        MSec = Val(A(1))
        DecDeg = DegS + MSec / 60
        If LonLat = "S" Or LonLat = "W" Then
          DecDeg = DecDeg * -1.0
        End If
        Return DecDeg
      Else
        Return Nothing
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' Resets the counters before an Action statement runs.
  ''' </summary>
  Public Sub ActionInit()
    Try
      NRows = 0
      NInserted = 0
      NErrs = 0
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Runs the stored SQL as one statement on the source or target connection, chosen by SQLSource,
  ''' after GetSQL and parameter substitution. The affected-row count goes to UpdatedRows. The
  ''' definition is then marked done at 100 % and saved.
  ''' </summary>
  Public Sub ActionQuery()
    Dim S As String = ""
    Try
      If SQL = "" Then Exit Sub
      If SQLSource = SQLSource.SourceDatabase Then
        S = dbMisc.GetSQL(Import.Connect1, SQL)
        metaMisc.ParameterSubstitute(Import.Connect1, S, Import.Parameters)
        NRows = dbExecuteSQL.ExecuteSQL(Import.Connect1, S, ErrMessage, Import.LogFile)
      Else
        S = dbMisc.GetSQL(Import.Connect2, SQL)
        metaMisc.ParameterSubstitute(Import.Connect2, S, Import.Parameters)
        NRows = dbExecuteSQL.ExecuteSQL(Import.Connect2, S, ErrMessage, Import.LogFile)
      End If
      RowCount1 = 0
      RowCount2 = 0
      UpdatedRows = NRows
      ExclRows = 0
      DefinitionRow("RowCount1") = 0
      DefinitionRow("RowCount2") = 0
      DefinitionRow("UpdatedRows") = UpdatedRows
      DefinitionRow("Progress") = "100 %"
      DefinitionRow("ExclRows") = 0
      DefinitionRow("Done") = True
      Done = True
      Application.DoEvents()
      Save()
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Prepares a SQLDirect run like ConvertInit, except that DTab2 is a fresh single-column table.
  ''' It records each generated statement instead of target rows.
  ''' </summary>
  Public Sub SQLDirectInit()
    Dim DRows As DataRow()
    Try
      NRows = 0
      NInserted = 0
      NErrs = 0
      FatalError = False
      DRows = Import.DefinitionTab.Select("TableId=Convert('" & TableId.ToString & "', System.Guid)")
      If DRows.Length = 0 Then
        MsgBox("Error finding import definition table", MsgBoxStyle.Critical)
        Exit Sub
      End If
      DefinitionRow = DRows(0)
      If Table1 <> "" Then
        If Not Import.DSet1.Tables.Contains(Table1) Then Exit Sub
        DTab1 = Import.DSet1.Tables(Table1)
        NTot = DTab1.Rows.Count
      End If
      DTab2 = New DataTable
      DTab2.Columns.Add("SQLDirect")
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' For each source row after Skip, fills the SQLDirect template from that row's values, records
  ''' the statement in DTab2, and executes it on the target connection unless in test mode. Rows
  ''' affected add to RowCount2. Filter and Rownum are not applied here. Progress refreshes for
  ''' every row below 10, every 10th below 100, every 50th row and the last five rows.
  ''' </summary>
  Public Sub SQLDirectExecute()
    Dim S As String = ""
    Dim IRow1, IRow2 As DataRow
    Dim Num As Integer
    Try
      If SQLDirect = "" Then Exit Sub
      If IsNothing(DTab2) Then Exit Sub
      If Not Import.DSet1.Tables.Contains(Table1) Then Exit Sub
      NTot = DTab1.Rows.Count
      For NR = 0 To DTab1.Rows.Count - 1
        If NR < Skip Then Continue For
        NRows += 1
        If Import.Test Then
          If NRows > Import.TestRows2 Then Exit For
        End If
        IRow1 = DTab1.Rows(NR)
        S = SQLDirect
        ' Values come from the current source row, and "Is Null" is passed as the text for missing
        ' values.
        metaMisc.ParameterSubstitute(Import.Connect1, S, IRow1, False, "Is Null")
        IRow2 = DTab2.NewRow
        IRow2("SQLDirect") = S
        DTab2.Rows.Add(IRow2)
        RowCount1 = NRows
        If Not Import.Test Then
          Num = dbExecuteSQL.ExecuteSQL(Import.Connect2, S, ErrMessage, Import.LogFile)
          Import.LogFile.AddMessage(S)
          Import.LogFile.AddMessage("Rows Affected: " & Num)
        End If
        RowCount2 += Num
        If ErrMessage <> "" Then NErrs += 1
        If NRows < 10 Or
          (NRows < 100 And NRows Mod 10 = 0) Or
          NRows Mod 50 = 0 Or
        NRows > NTot - 5 Then
          If NTot > 0 Then
            Progress = CInt(NRows / NTot * 100) & " %"
          Else
            Progress = "100 %"
          End If
          DefinitionRow("RowCount1") = RowCount1
          DefinitionRow("RowCount2") = RowCount2
          DefinitionRow("ExclRows") = NErrs
          DefinitionRow("Progress") = Progress
          Application.DoEvents()
          If Not IsNothing(Import.ParentForm) Then
            If Import.ParentForm.FormMain.Abort Then Exit For
          End If
        End If
      Next
      DefinitionRow("RowCount1") = RowCount1
      DefinitionRow("RowCount2") = RowCount2
      DefinitionRow("ExclRows") = NErrs
      DefinitionRow("Progress") = "100 %"
      DefinitionRow("Done") = True
      Done = True
      Application.DoEvents()
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Case-insensitive membership test on the column names in ImportColumns.
  ''' </summary>
  Public Function Contains(Column As String) As Boolean
    Try
      For Each ic In ImportColumns
        If ic.Column = Column Then Return True
      Next
      Return False
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return False
    End Try
  End Function
  ''' <summary>
  ''' Returns the position of the first column whose name matches without regard to case, or -1.
  ''' </summary>
  Public Function IndexOf(Column As String) As Integer
    Try
      For N = 0 To ImportColumns.Count - 1
        If ImportColumns(N).Column = Column Then Return N
      Next
      Return -1
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return -1
    End Try
  End Function
  ''' <summary>
  ''' Returns the first column whose name matches without regard to case, or Nothing.
  ''' </summary>
  Public Function Find(Column As String) As ImportColumn
    Try
      For N = 0 To ImportColumns.Count - 1
        If ImportColumns(N).Column = Column Then Return ImportColumns(N)
      Next
      Return Nothing
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' Returns the names of the active columns in list order. When none are active the array is never
  ''' allocated and Nothing is returned rather than an empty array.
  ''' </summary>
  Public Function ColumnList() As String()
    Dim SA() As String = Nothing
    Dim N As Integer = 0
    Try
      For Each ImportColumn In ImportColumns
        If ImportColumn.Active Then
          ReDim Preserve SA(N)
          SA(N) = ImportColumn.Column
          N += 1
        End If
      Next
      Return SA
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' Builds, but does not run, an INSERT ... SELECT statement equivalent to the column mapping. The
  ''' target is qualified as DBName2.Table2. Each column takes its expression, its DataExpr wrapped
  ''' in ISNULL with Value as the fallback, or its Value alone. For example DataExpr "S.Depth" with
  ''' Value 0 gives "ISNULL(S.Depth,0) AS Depth". FROM, WHERE and ORDER BY are taken from the stored
  ''' SQL through SQLHandler.
  ''' </summary>
  Public Function SQLConvert() As String
    Dim F, V As String
    Dim TSQL As SQLHandler
    Try
      F = ""
      V = ""
      TSQL = New SQLHandler(Import.Connect2, SQL)
      SQLConvert = "INSERT INTO " & Import.DBName2 & "." & Table2
      For Each IC In ImportColumns
        If IC.Active Then
          If F <> "" Then F += ", "
          F += IC.Column
          If V <> "" Then V += "," & vbCrLf
          If Not IsNothing(IC.ImportExpr) Then
            V += "  (" & IC.ImportExpr.Expr & ") AS " & IC.Column
          ElseIf IC.DataExpr <> "" Then
            If nz(IC.Value, "") <> "" Then
              V += "   ISNULL(" & IC.DataExpr & "," & IC.Value.ToString & ") AS " & IC.Column
            Else
              V += "   " & IC.DataExpr & " AS " & IC.Column
            End If
          Else
            V += "   " & IC.Value.ToString & " AS " & IC.Column
          End If
        End If
      Next
      SQLConvert = SQLConvert & vbCrLf & "  (" & F & ")" & vbCrLf
      SQLConvert = SQLConvert & "SELECT" & vbCrLf
      SQLConvert = SQLConvert & V & vbCrLf
      SQLConvert = SQLConvert & "FROM" & vbCrLf
      SQLConvert = SQLConvert & TSQL.FromString & vbCrLf
      SQLConvert = SQLConvert & "WHERE" & vbCrLf
      SQLConvert = SQLConvert & TSQL.WhereString & vbCrLf
      SQLConvert = SQLConvert & "ORDER BY" & vbCrLf
      SQLConvert = SQLConvert & TSQL.OrderbyString
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return Nothing
    End Try
  End Function
End Class
