' Runs one stored import or export job: it reads the job's settings from the import database,
' works out metadata and connection strings for the source (side 1) and the target (side 2), and
' runs the job. Load reads the job row, the description for the current setup, the definition rows
' and the column rows into one DataSet, copies the values into public fields, and builds
' ImportDefinition objects that each get this instance. LoadData fills DSet1 from a reader chosen
' by DBFormat1 and hands tables to the definitions. Execute opens connections, writes a log, loads
' data when needed, and then writes or converts, choosing the path by Type first and by DBFormat2
' or DBType2 after that. Save and Delete write the stored rows back, and the shared sniffers guess
' a FileFormat from a database's table names or from a text file's content and name. Option
' Compare Text makes string comparisons with = in this file ignore case.
Option Compare Text

Imports DBUtilities
Imports DBUtilities.dbMisc
Imports LogUtilities
Imports SQLUtilities
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Utilities.Strings

''' <summary>
''' Fields ending in 1 describe the source side and fields ending in 2 the target side: LoadData
''' reads side 1 into DSet1, and Execute writes to side 2 through Connect2 or DBName2. Load fills
''' the fields and Save writes them back, so any change made to a field between those two calls is
''' what gets stored.
''' </summary>
Public Class Import
    Public Sys As sysDefinition
    ''' <summary>
    ''' Connection string to the system database, copied from Sys. Load uses it to build the
    ''' metadata shared through DBFormats, and LoadData uses it to build the Standat definition.
    ''' </summary>
    Public ConnectSystem As String
    ''' <summary>
    ''' Connection string to the database that holds the Imports, ImportDescriptions,
    ''' ImportDefinitions and qryImportColumns tables, which Load reads and Save writes.
    ''' GetDefaultImportId is shared, so it takes this string as an argument instead.
    ''' </summary>
    Public ConnectImport As String
    ''' <summary>
    ''' List shared with the caller. Load stores a metaDB on the matching entry's MetaDB, so
    ''' instances given the same list reuse one metaDB per format name. GetDBConnect looks up
    ''' connection strings in each entry's DBList.
    ''' </summary>
    Public DBFormats As List(Of DBFormat)
    ''' <summary>
    ''' Read from the job row. Save uses it to find the other jobs in the same group whose
    ''' DefaultImport flag it clears.
    ''' </summary>
    Public GroupId As Guid
    Public ImportId As Guid
    Public Sequence As Integer
    ''' <summary>
    ''' Job name. It is first read from Imports and then replaced by the ImportDescriptions row for
    ''' the current Sys.Setup when one exists. It also names the log file, the SQL script and the
    ''' progress display.
    ''' </summary>
    Public Import As String
    Public Description As String
    Public Filename As String
    Public Type As ImportType
    Public DBType1 As FileType
    Public DBFormat1 As FileFormat
    Public DBName1 As String
    Public Mandatory1 As Boolean
    ''' <summary>
    ''' Connection string that GetDBConnect returns for side 1. Execute opens both an OLEDB and a
    ''' SQL connection from it, and the Mimo close branches query it directly.
    ''' </summary>
    Public Connect1 As String
    Public SQLDBCon1 As System.Data.SqlClient.SqlConnection
    Public OLEDBCon1 As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Read from the job row, but Load forces it to True when DBType1 is File. For other sources it
    ''' decides whether LoadData has the definitions load their tables into memory.
    ''' </summary>
    Public LoadInMemory1 As Boolean
    Public DecimalSymbol1 As String
    Public Delimiter1 As String
    Public HeaderRow1 As Boolean
    Public DBType2 As FileType
    Public DBFormat2 As FileFormat
    Public DBName2 As String
    Public Mandatory2 As Boolean
    Public Connect2 As String
    Public SQLDBCon2 As System.Data.SqlClient.SqlConnection
    Public OLEDBCon2 As System.Data.OleDb.OleDbConnection
    Public DecimalSymbol2 As String
    Public Delimiter2 As String
    Public HeaderRow2 As Boolean
    ''' <summary>
    ''' Defaults to 100 when null. LoadData passes TestRows1 to each definition's LoadData call when
    ''' the source is loaded in memory. TestRows2 is only read and saved here.
    ''' </summary>
    Public TestRows1 As Integer
    Public TestRows2 As Integer
    Public IncludeEmptyTables As Boolean
    Public FileMask As String
    ''' <summary>
    ''' After Load this holds the name resolved through LogFile.GetName, not the stored pattern, and
    ''' Save writes this resolved value back into the LogFileName column.
    ''' </summary>
    Public LogFileMask As String
    Public LogFileName As String
    ''' <summary>
    ''' When True, ImportDatabaseLog copies the finished log text into an Imports row of the target
    ''' database at the end of each Execute.
    ''' </summary>
    Public LogFileDatabase As Boolean
    Public ScriptFile As String
    ''' <summary>
    ''' Holds nine entries after Load, built from parameter numbers 1 to 9 of the job row, so
    ''' Parameters(0) is parameter 1. LoadData and Execute read Parameters(0) to Parameters(2) by
    ''' position, as endpoint, project, protocol, token or project id depending on the format.
    ''' </summary>
    Public Parameters As New List(Of metaParameter)
    Public DefaultImport As Boolean
    Public Active As Boolean
    ''' <summary>
    ''' One object per ImportDefinitions row, in Sequence then Description order, and Execute
    ''' processes them in this order. After Load, each object also lists in its own
    ''' ImportDefinitions the definitions whose sTableId equals its TableId.
    ''' </summary>
    Public ImportDefinitions As New List(Of ImportDefinition)
    ''' <summary>
    ''' Holds the four tables Load reads so that relations can link them. Save walks the
    ''' ImportDescriptions relation to reach the description rows.
    ''' </summary>
    Public ImportSet As DataSet
    Public ImportTable As dbTable
    Public ImportTab As DataTable
    Public DescriptionTable As dbTable
    Public DescriptionTab As DataTable
    Public DefinitionTable As dbTable
    Public DefinitionTab As DataTable
    Public ColumnTable As dbTable
    Public ColumnTab As DataTable
    ''' <summary>
    ''' Only the SegY branch of LoadData sets this. It stores the reader object here instead of
    ''' filling DSet1.
    ''' </summary>
    Public Object1 As Object
    ''' <summary>
    ''' Source data. LoadData fills it from file readers, and Execute replaces it with an empty set
    ''' before loading whenever its load condition holds. The CSV, ExcelTable and Ixbevo2020 targets
    ''' are written from it.
    ''' </summary>
    Public DSet1 As New DataSet
    ''' <summary>
    ''' Target set for the AGS, Ixbevo2005 and GeoXML2005 exports. Execute gives it a name, runs
    ''' each definition's FileExport, hands it to the writer, and then replaces it with an empty
    ''' set.
    ''' </summary>
    Public DSet2 As New DataSet
    ''' <summary>
    ''' Table and relation metadata of the source, used by LoadRelations for keys and relations and
    ''' by ImportInit for default definitions. MetaDB2 describes the target and is passed to the
    ''' AGS, Ixbevo2005, GeoXML2005, ExcelTable and AutoGraf readers or writers.
    ''' </summary>
    Public MetaDB1 As metaDB
    Public MetaDB2 As metaDB
    Public LogFile As LogFile
    ''' <summary>
    ''' Renewed at the start of each Execute and stored as ExecuteId in the database log row, so
    ''' every run gets its own id.
    ''' </summary>
    Public DataSourceId As Guid = Guid.NewGuid
    Public ParentForm As Object
    ''' <summary>
    ''' Reset to False before the conversion and check loops. Once it is True, the ExcelImport loop
    ''' and the database conversion loop stop at the next definition.
    ''' </summary>
    Public Abort As Boolean = False
    Public Test As Boolean = False
    ''' <summary>
    ''' Token passed to the Stanlab readers in LoadData. This class never sets it.
    ''' </summary>
    Public MpAccessToken As String

    ''' <summary>
    ''' Builds a job without reading the import database. ImportId stays empty and Load is not
    ''' called, so the table fields stay Nothing and Type comes from the argument. Any exception is
    ''' shown in a message box, and the partly set object is still returned.
    ''' </summary>
    Public Sub New(Sys As sysDefinition, DBFormats As List(Of DBFormat), FileName As String, Type As ImportType, ParentForm As Object)
        Try
            Me.Sys = Sys
            Me.DBFormats = DBFormats
            ConnectSystem = Sys.ConnectSystem
            ConnectImport = Sys.ConnectImport
            Me.Filename = FileName
            Me.Type = Type
            Me.ParentForm = ParentForm
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a job from its stored rows by calling Load. Filename is the file to read for file
    ''' sources and may be left empty. ParentForm is passed on to metaDB for Access sources.
    ''' </summary>
    Public Sub New(Sys As sysDefinition, DBFormats As List(Of DBFormat), ImportId As Guid, Optional Filename As String = "", Optional ParentForm As Object = Nothing)
        Try
            Me.Sys = Sys
            Me.DBFormats = DBFormats
            ConnectSystem = Sys.ConnectSystem
            ConnectImport = Sys.ConnectImport
            Me.ImportId = ImportId
            Me.Filename = Filename
            Me.ParentForm = ParentForm
            Load()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the job, its description for the current setup, its definitions and their columns,
    ''' then copies the job row into fields, resolves both sides, and creates the definition
    ''' objects. Load can be called again, because Parameters and ImportDefinitions are cleared
    ''' before they are refilled. For non-Access formats, however, MetaDB1 and MetaDB2 keep the
    ''' values from an earlier call, since they are only looked up while still Nothing.
    ''' </summary>
    Public Sub Load()
        Dim DRow0, DRow As DataRow
        ' j counts passes through the DB1Sniffer block, so the default definitions are created at
        ' most once per call.
        Dim i, j As Integer

        Dim deb As String = ""
        Try
            ImportSet = New DataSet
            ' Expected to return one row. The description fallback reads Rows(0), and the loop
            ' below sets the fields once per row, so with extra rows the values of the last row
            ' would remain.
            ImportTable = New dbTable(ConnectImport, "Select * From Imports Where Imports.ImportId = {" + ImportId.ToString + "}", "Imports", True, False, deb)
            ImportTab = ImportTable.DataTable

            ' Descriptions are kept per Sys.Setup. When the current setup has none, a row copying
            ' the Imports name is added and saved at once, so later loads and Save find a
            ' description row to read and update.
            DescriptionTable = New dbTable(ConnectImport,
                "Select * From ImportDescriptions Where ImportDescriptions.ImportId = {" + ImportId.ToString + "} And Setup = '" + Sys.Setup + "'", "ImportDescriptions", True, False, deb)
            DescriptionTab = DescriptionTable.DataTable
            If DescriptionTab.Rows.Count = 0 Then
                DRow = DescriptionTab.NewRow
                DRow("ImportId") = ImportId
                DRow("Setup") = Sys.Setup
                DRow("Import") = ImportTab.Rows(0)("Import")
                DescriptionTab.Rows.Add(DRow)
                DescriptionTable.Save()
            End If

            ' Ordering by Sequence and then Description sets the order of ImportDefinitions, and
            ' so the order in which Execute reads and converts the tables.
            DefinitionTable = New dbTable(ConnectImport, "Select * from ImportDefinitions Where ImportId = {" + ImportId.ToString + "} Order By Sequence, Description", "ImportDefinitions", True, False, deb)
            DefinitionTab = DefinitionTable.DataTable

            ColumnTable = New dbTable(ConnectImport,
                "Select * from qryImportColumns Where ImportId = {" + ImportId.ToString + "} Order By Sequence, Description", "ImportColumns", True, False, deb)
            ColumnTab = ColumnTable.DataTable

            ' The tables are moved into one DataSet so the relations below can be built. ImportTab
            ' and the other fields still point at the same DataTable objects.
            ImportSet.Tables.Add(ImportTab)
            ImportSet.Tables.Add(DescriptionTab)
            ImportSet.Tables.Add(DefinitionTab)
            ImportSet.Tables.Add(ColumnTab)

            ' createConstraints is False, so no unique or foreign-key constraint is added and rows
            ' without a matching parent raise no error. The relations serve only GetChildRows.
            ImportSet.Relations.Add("ImportDescriptions", ImportTab.Columns("ImportId"), DescriptionTab.Columns("ImportId"), False)
            ImportSet.Relations.Add("ImportDefinitions", ImportTab.Columns("ImportId"), DefinitionTab.Columns("ImportId"), False)
            ' Columns hang off definitions by TableId, not ImportId, which is why the column query
            ' also filters on ImportId itself.
            ImportSet.Relations.Add("ImportColumns", DefinitionTab.Columns("TableId"), ColumnTab.Columns("TableId"), False)

            For Each DRow0 In ImportTab.Rows
                GroupId = CType(DRow0("GroupId"), Guid)
                Sequence = nz(DRow0("Sequence"), 1)
                Import = nz(DRow0("Import"), "")
                Description = nz(DRow0("Description"), "")

                ' The description row overrides the name and description read just above. With
                ' several child rows, the last one wins.
                For Each DRow In DRow0.GetChildRows("ImportDescriptions")
                    Import = nz(DRow("Import"), "")
                    Description = nz(DRow("Description"), "")
                Next

                ' nz supplies the default for a null column: DatabaseImport for Type, MSAccess for
                ' the database types, 0 (MSAccess) for the formats, and an empty string or False
                ' for the rest.
                Type = CType(nz(DRow0("Type"), ImportType.DatabaseImport), ImportType)
                DBType1 = CType(nz(DRow0("DBType1"), FileType.MSAccess), FileType)
                DBFormat1 = CType(nz(DRow0("DBFormat1"), 0), FileFormat)
                DBName1 = nz(DRow0("DBName1"), "")
                Mandatory1 = nz(DRow0("Mandatory1"), False)
                LoadInMemory1 = nz(DRow0("LoadInMemory1"), False)
                DecimalSymbol1 = nz(DRow0("DecimalSymbol1"), "")
                Delimiter1 = nz(DRow0("Delimiter1"), "")
                HeaderRow1 = nz(DRow0("HeaderRow1"), False)

                ' File sources always count as in memory here. Execute's load condition still
                ' leaves out DBType1 File, except for the three export types it lists.
                If DBType1 = FileType.File Then LoadInMemory1 = True

                DBType2 = CType(nz(DRow0("DBType2"), FileType.MSAccess), FileType)
                DBFormat2 = CType(nz(DRow0("DBFormat2"), 0), FileFormat)
                DBName2 = nz(DRow0("DBName2"), "")
                Mandatory2 = nz(DRow0("Mandatory2"), False)
                DecimalSymbol2 = nz(DRow0("DecimalSymbol2"), "")
                Delimiter2 = nz(DRow0("Delimiter2"), "")
                HeaderRow2 = nz(DRow0("HeaderRow2"), False)

                TestRows1 = nz(DRow0("TestRows1"), 100)
                TestRows2 = nz(DRow0("TestRows2"), 100)
                IncludeEmptyTables = nz(DRow0("IncludeEmptyTables"), False)
                LogFileMask = nz(DRow0("LogFileMask"), "")
                FileMask = nz(DRow0("FileMask"), "")
                ScriptFile = nz(DRow0("ScriptFile"), "")
                LogFileName = nz(DRow0("LogFileName"), "")
                LogFileDatabase = nz(DRow0("LogFileDatabase"), False)

                ' Cleared first so that a repeated Load does not append a second set of nine.
                Parameters.Clear()
                For i = 1 To 9
                    Parameters.Add(New metaParameter(DRow0, i))
                Next

                ' Without a stored name, the job name is used with spaces and slashes turned into
                ' underscores and dots removed. For example, "Soil data v1.2/x" becomes
                ' "Soil_data_v12_x".
                If LogFileName = "" Then
                    LogFileName = Import
                    change(LogFileName, " ", "_")
                    change(LogFileName, "/", "_")
                    change(LogFileName, ".", "")
                Else
                    ' A stored name may contain placeholders for the job name and the two database
                    ' names, in & or @ form, with or without brackets. After those,
                    ' metaMisc.ParameterSubstitute handles any parameter placeholders. For
                    ' example, "@Import_log" with the Import name "Wells" becomes "Wells_log".
                    change(LogFileName, "&[Import]", Import)
                    change(LogFileName, "&Import", Import)
                    change(LogFileName, "@[Import]", Import)
                    change(LogFileName, "@Import", Import)
                    change(LogFileName, "&[DBName1]", DBName1)
                    change(LogFileName, "&DBName1", DBName1)
                    change(LogFileName, "@[DBName1]", DBName1)
                    change(LogFileName, "@DBName1", DBName1)
                    change(LogFileName, "&[DBName2]", DBName2)
                    change(LogFileName, "&DBName2", DBName2)
                    change(LogFileName, "@[DBName2]", DBName2)
                    change(LogFileName, "@DBName2", DBName2)
                    metaMisc.ParameterSubstitute("", LogFileName, Parameters, True)
                End If
                ' Both branches go through LogFile.GetName with the work path, and the result is
                ' what Execute passes to the LogFile constructor.
                LogFileName = LogFile.GetName(LogFileName, Sys.WrkPath)

                DefaultImport = nz(DRow0("DefaultImport"), False)
                Active = nz(DRow0("Active"), False)
            Next

            ' Cleared before refilling so that a repeated Load keeps no definition objects from
            ' the earlier call.
            ImportDefinitions.Clear()

' Resolves MetaDB1 and Connect1. The code jumps back here once when the job has no definitions,
' after ImportInit has created them from MetaDB1.
DB1Sniffer:
            Dim DBFormat1Name As String = GetFileFormatName(DBFormat1)
            ' An Access source gets fresh metadata, read from the database named in DBName1, on
            ' every pass. Other formats use metadata cached on the matching DBFormats entry, and
            ' only look it up while MetaDB1 is still Nothing.
            If DBFormat1 = FileFormat.MSAccess Then
                MetaDB1 = New metaDB(DBName1, FindName(DBName1), ParentForm)
            Else
                If Information.IsNothing(MetaDB1) Then
                    For Each DBFormat In DBFormats
                        If DBFormat.DBFormat = DBFormat1Name Then
                            ' The AGS caches are dropped so these two formats get new metadata on
                            ' each Load. GetFileFormatName returns "Ags31" and "Ags4", which equal
                            ' these strings only because Option Compare Text makes = ignore case.
                            If DBFormat1Name = "AGS31" Or DBFormat1Name = "AGS4" Then
                                DBFormat.MetaDB = Nothing
                            End If
                            If Information.IsNothing(DBFormat.MetaDB) Then
                                DBFormat.MetaDB = New metaDB(ConnectSystem, DBFormat1Name)
                            End If
                            MetaDB1 = DBFormat.MetaDB
                            ' Stops at the first entry whose name matches. If none matches,
                            ' MetaDB1 stays Nothing, and later steps that need it, such as
                            ' ImportInit and LoadRelations, return early.
                            Exit For
                        End If
                    Next
                End If
            End If

            Connect1 = GetDBConnect(DBFormat1Name, DBName1)

            ' ImportInit needs MetaDB1, so it runs only after the block above. j prevents a second
            ' call even if DefinitionTab is still empty after the jump back.
            If DefinitionTab.Rows.Count = 0 And j = 0 Then
                ImportInit()
                j += 1
                GoTo DB1Sniffer
            End If

            ' Side 2 is resolved the same way but without the retry. For non-Access formats,
            ' MetaDB2 is kept across calls just like MetaDB1.
            Dim DBFormat2Name As String = GetFileFormatName(DBFormat2)
            If DBFormat2 = FileFormat.MSAccess Then
                MetaDB2 = New metaDB(DBName2, FindName(DBName2), ParentForm)
            Else
                If Information.IsNothing(MetaDB2) Then
                    For Each DBFormat In DBFormats
                        If DBFormat.DBFormat = DBFormat2Name Then
                            If DBFormat2Name = "AGS31" Or DBFormat2Name = "AGS4" Then
                                DBFormat.MetaDB = Nothing
                            End If
                            If Information.IsNothing(DBFormat.MetaDB) Then
                                DBFormat.MetaDB = New metaDB(ConnectSystem, DBFormat2Name)
                            End If
                            MetaDB2 = DBFormat.MetaDB
                            Exit For
                        End If
                    Next
                End If
            End If

            Connect2 = GetDBConnect(DBFormat2Name, DBName2)

            ' Built only after both sides are resolved, so Connect1, Connect2, MetaDB1 and MetaDB2
            ' are already set when each ImportDefinition is constructed with this instance.
            For Each DRow In DefinitionTab.Rows
                ImportDefinitions.Add(New ImportDefinition(Me, DRow))
            Next

            ' Links child definitions: every definition whose sTableId equals another's TableId is
            ' added to that one's list. For example, if A has TableId X and B has sTableId X, then
            ' A lists B. Definitions with an empty sTableId form the top level that the
            ' ExcelImport branch of Execute runs.
            For Each ImportDefinition1 In ImportDefinitions
                For Each ImportDefinition2 In ImportDefinitions
                    If ImportDefinition1.TableId = ImportDefinition2.sTableId Then
                        ImportDefinition1.ImportDefinitions.Add(ImportDefinition2)
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Lets each parameter take its value from one data row, and the list overload below does the
    ''' same from several rows. Both must run after Load, which creates the parameters.
    ''' </summary>
    Public Sub LoadParameters(DRow As DataRow)
        Try
            For Each Parameter In Parameters
                Parameter.GetValue(DRow)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub LoadParameters(DRows As List(Of DataRow))
        Try
            For Each Parameter In Parameters
                Parameter.GetValue(DRows)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the connection string stored for DBName under the format named DBFormat, matching
    ''' names without regard to case. An Access path without a provider gets the Jet 4.0 OLEDB
    ''' prefix, so "data\site.mdb" becomes "Provider=Microsoft.Jet.OLEDB.4.0;Data
    ''' Source=data\site.mdb". An unlisted name that contains .mdb is treated as a path in the same
    ''' way, and any other unlisted name gives an empty string.
    ''' </summary>
    Public Function GetDBConnect(DBFormat As String, DBName As String) As String
        Dim DB As DB = Nothing
        Dim Found As Boolean = False

        Try
            For Each DBFormat1 As DBFormat In DBFormats
                If DBFormat1.DBFormat = DBFormat Then
                    For Each DB In DBFormat1.DBList
                        If DB.DBShort = DBName Then
                            Found = True
                            Exit For
                        End If
                    Next
                End If
            Next

            If Found Then
                If InStr(DB.Connect, ".mdb", CompareMethod.Text) > 0 And
                        InStr(DB.Connect, "Provider=", CompareMethod.Text) = 0 Then
                    Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DB.Connect
                Else
                    Return DB.Connect
                End If
            ElseIf InStr(DBName, ".mdb", CompareMethod.Text) > 0 Then
                Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DBName
            Else
                Return ""
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Picks the import id for a type: first a job marked DefaultImport, otherwise any job of that
    ''' type, otherwise Guid.Empty. The enum is joined as its number, so ExcelImport gives "[Type] =
    ''' 30". No ORDER BY is given, so when there are several candidates, the row the database
    ''' returns first wins.
    ''' </summary>
    Public Shared Function GetDefaultImportId(ConnectImport As String, ImportType As ImportType) As Guid
        Dim deb As String = ""
        Try
            Dim DTab As DataTable = New dbTable(ConnectImport, "Select * From Imports Where [Type] = " & ImportType & " And DefaultImport = True", "Imports", True, False, deb).DataTable
            For Each DRow As DataRow In DTab.Rows
                Return CType(DRow("ImportId"), Guid)
            Next

            DTab = New dbTable(ConnectImport, "Select * From Imports Where [Type] = " & ImportType, "Imports", True, False, deb).DataTable
            For Each DRow As DataRow In DTab.Rows
                Return CType(DRow("ImportId"), Guid)
            Next
            Return Guid.Empty
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Guid.Empty
        End Try
    End Function

    ''' <summary>
    ''' Copies the public fields back into the loaded job row and its description rows, then saves
    ''' Imports and ImportDescriptions. Definitions and columns are not written here. Load must have
    ''' run first, since ImportTable and the ImportDescriptions relation come from it.
    ''' </summary>
    Public Sub Save()
        Dim deb As String = ""
        Try
            ImportTab = ImportTable.DataTable
            For Each DRow0 As DataRow In ImportTab.Rows
                DRow0("Sequence") = Sequence
                For Each DRow In DRow0.GetChildRows("ImportDescriptions")
                    DRow("Import") = nulv(Import, "")
                    DRow("Description") = nulv(Description, "")
                Next
                DRow0("Type") = Type
                DRow0("DBType1") = DBType1
                DRow0("DBFormat1") = DBFormat1
                DRow0("DBName1") = nulv(DBName1, "")
                DRow0("Mandatory1") = nulv(Mandatory1, "")
                DRow0("LoadInMemory1") = nulv(LoadInMemory1, "")
                DRow0("DecimalSymbol1") = nulv(DecimalSymbol1, "")
                DRow0("Delimiter1") = nulv(Delimiter1, "")
                DRow0("HeaderRow1") = nulv(HeaderRow1, "")
                DRow0("DBType2") = DBType2
                DRow0("DBFormat2") = DBFormat2
                DRow0("DBName2") = nulv(DBName2, "")
                DRow0("Mandatory2") = nulv(Mandatory2, "")
                DRow0("DecimalSymbol2") = nulv(DecimalSymbol2, "")
                DRow0("Delimiter2") = nulv(Delimiter2, "")
                DRow0("HeaderRow2") = nulv(HeaderRow2, "")
                DRow0("TestRows1") = TestRows1
                DRow0("TestRows2") = TestRows2
                DRow0("IncludeEmptyTables") = IncludeEmptyTables
                DRow0("FileMask") = nulv(FileMask, "")
                DRow0("LogFileMask") = nulv(LogFileMask, "")
                DRow0("LogFileName") = nulv(LogFileName, "")
                DRow0("LogFileDatabase") = nulv(LogFileDatabase, "")
                DRow0("ScriptFile") = nulv(ScriptFile, "")

                ' Each parameter writes its own columns into the job row.
                For Each Parameter In Parameters
                    Parameter.Update(DRow0)
                Next

                DRow0("DefaultImport") = DefaultImport
                DRow0("Active") = Active

                ' Keeps the default flag on this job alone within its group by clearing it on
                ' every other job with the same GroupId. That save happens before this job's own
                ' row is saved.
                If DefaultImport Then
                    Dim DTable3 As dbTable = New dbTable(ConnectImport, "Select * From Imports Where GroupId = '" + GroupId.ToString + "' And ImportId <> '" + ImportId.ToString + "'", "Imports", True, False, deb)
                    For Each DRow1 In DTable3.DataTable.Rows
                        DRow1("DefaultImport") = False
                    Next
                    DTable3.Save(deb)
                End If
            Next
            ImportTable.Save(deb)
            DescriptionTable.Save(deb)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the loaded job row deleted and saves it. This method does not touch the description,
    ''' definition or column rows.
    ''' </summary>
    Public Sub Delete()
        Dim deb As String = ""
        Try
            ImportTab = ImportTable.DataTable
            For Each DRow As DataRow In ImportTab.Rows
                DRow.Delete()
            Next
            ImportTable.Save(deb)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills DSet1 (or Object1 for SegY) from the source chosen by DBFormat1, then gives the
    ''' definitions their tables. Database imports read nothing here. File readers run only when
    ''' CheckFile accepts Filename, so an empty name quietly leaves DSet1 as it was.
    ''' </summary>
    Public Sub LoadData()
        Try
            If Type = ImportType.DatabaseImport Then
            Else
                If DBFormat1 = FileFormat.JupiterXL Then
                ElseIf DBFormat1 = FileFormat.CSVFile Then
                    If CheckFile(Filename) Then DSet1 = New ImportCSV(Filename, DecimalSymbol1, Delimiter1, HeaderRow1).DSet
                ElseIf DBFormat1 = FileFormat.DbfFile Then
                    If CheckFile(Filename) Then DSet1 = New ImportDbf(Filename).DSet
                ElseIf DBFormat1 = FileFormat.ExcelFile Then
                    If CheckFile(Filename) Then DSet1 = New ImportExcel(Filename, HeaderRow1).DSet
                ElseIf DBFormat1 = FileFormat.ExcelTableFile Then
                    ' Excel table files are read with the target metadata, MetaDB2.
                    If CheckFile(Filename) Then DSet1 = New ImportExcel2(MetaDB2, Filename, True).DSet
                ElseIf DBFormat1 = FileFormat.XMLFile Then
                    ' ReadXml adds the file's schema and rows to the existing DSet1 instead of
                    ' replacing it, so tables from an earlier read stay in the set.
                    If CheckFile(Filename) Then DSet1.ReadXml(Filename, XmlReadMode.ReadSchema)
                ElseIf DBFormat1 = FileFormat.LandXMLFile Then
                    If CheckFile(Filename) Then DSet1 = New ImportLandXML(Filename).DSet
                ElseIf DBFormat1 = FileFormat.KmlFile Then
                    If CheckFile(Filename) Then DSet1 = New ImportKML(Filename).DSet
                ElseIf DBFormat1 = FileFormat.StandatFile Then
                    ' The special name StandatDefinition reads the Standat definition from
                    ' metadata in the system database instead of from a file.
                    If Filename = "StandatDefinition" Then
                        Dim MetaDB01 As metaDB = New metaDB(ConnectSystem, "Standat")
                        DSet1 = New ImportStandat(MetaDB01).DSet
                    Else
                        If CheckFile(Filename) Then DSet1 = New ImportStandat(Filename).DSet
                    End If
                ElseIf DBFormat1 = FileFormat.Stancode Then
                    ' The two Stancode readers take no file name.
                    DSet1 = New ImportStancode().DSet
                ElseIf DBFormat1 = FileFormat.Stancode2 Then
                    DSet1 = New ImportStancode2().DSet
                ElseIf DBFormat1 = FileFormat.StancodeFile Then
                    If CheckFile(Filename) Then DSet1 = New ImportStancodeData(Filename).DSet
                ElseIf DBFormat1 = FileFormat.StancodeFile2 Then
                    If CheckFile(Filename) Then DSet1 = New ImportStancodeData2(Filename).DSet
                ElseIf DBFormat1 = FileFormat.StanlabPackages Then
                    Dim Deb As String = ""
                    Dim i As Integer = 0
                    ' Parameters(0) holds the endpoint. Without it, the method stops before the
                    ' definitions get any tables.
                    If Parameters(0).Value.ToString = "" Then
                        MsgBox("Please select EndPoint")
                        Exit Sub
                    End If
                    DSet1 = New ImportStanlabPackages(MpAccessToken, Parameters(1).Value, Parameters(2).Value, Parameters(0).Value).DSet
                ElseIf DBFormat1 = FileFormat.StanlabRequisitions Then
                    Dim Deb As String = ""
                    Dim i As Integer = 0
                    Dim UpdateDate As Date
                    If Parameters(0).Value.ToString = "" Then
                        MsgBox("Please select EndPoint")
                        Exit Sub
                    End If
                    ' With a project in Parameters(1), the requisition reader is given a list of
                    ' sample ids built below. Without a project, it is given the last update date
                    ' stored in the target's DB table and no list.
                    If Parameters(1).Value.ToString <> "" Then
                        Dim DSet As New DataSet
                        ' Samples of the project from the last six months are read from the target
                        ' database, but requests and request groups are read only for samples from
                        ' the last three months. Dates are compared as yyyyMMdd strings, so a
                        ' sample four months old has no request rows here.
                        Dim DTable1 As dbTable = New dbTable(Connect2, "SELECT AnalysisSamples.* FROM Points INNER JOIN AnalysisSamples ON Points.PointId = AnalysisSamples.PointId WHERE Points.ProjectId = '{" + Parameters(1).Value.ToString.Replace("'", "''") + "}' AND AnalysisSamples.SampleDate > '" + DateAdd(DateInterval.Month, -6, Now).ToString("yyyyMMdd") + "'", "AnalysisSamples", True, False, Deb)
                        Dim DTable2 As dbTable = New dbTable(Connect2, "SELECT AnalysisRequests.* FROM (Points INNER JOIN AnalysisSamples ON Points.PointId = AnalysisSamples.PointId) INNER JOIN AnalysisRequests ON AnalysisSamples.SampleId = AnalysisRequests.SampleId WHERE Points.ProjectId = '{" + Parameters(1).Value.ToString.Replace("'", "''") + "}' AND AnalysisSamples.SampleDate > '" + DateAdd(DateInterval.Month, -3, Now).ToString("yyyyMMdd") + "'", "AnalysisRequests", True, False, Deb)
                        Dim DTable3 As dbTable = New dbTable(Connect2, "SELECT AnalysisRequestGroups.* FROM (Points INNER JOIN (AnalysisSamples INNER JOIN (AnalysisRequests INNER JOIN AnalysisRequestGroups ON (AnalysisRequestGroups.RequestId = AnalysisRequests.RequestId)) ON (AnalysisRequests.SampleId = AnalysisSamples.SampleId)) ON (AnalysisSamples.PointId = Points.PointId)) WHERE Points.ProjectId = '{" + Parameters(1).Value.ToString.Replace("'", "''") + "}' AND AnalysisSamples.SampleDate > '" + DateAdd(DateInterval.Month, -3, Now).ToString("yyyyMMdd") + "'", "AnalysisRequestGroups", True, False, Deb)
                        DSet.Tables.Add(DTable1.DataTable)
                        DSet.Tables.Add(DTable2.DataTable)
                        DSet.Tables.Add(DTable3.DataTable)
                        ' These relations, with constraints off, let GetChildRows walk from a
                        ' sample to its requests and on to their groups.
                        DSet.Relations.Add("AnalysisRequests", DTable1.DataTable.Columns("SampleId"), DTable2.DataTable.Columns("SampleId"), False)
                        DSet.Relations.Add("AnalysisRequestGroups", DTable2.DataTable.Columns("RequestId"), DTable3.DataTable.Columns("RequestId"), False)

                        Dim ExcludeSamples As String = ""

                        ' A sample is added to the list when it has no request rows. It is also
                        ' added once for each request that has no group, or for which no request
                        ' seen so far, this one included, was reported, deleted or in group
                        ' reference Arkiv. IsReported is set per sample, so after one such
                        ' request, later requests of that sample only need a group. The list holds
                        ' ids in double quotes joined by commas, and one id can appear several
                        ' times.
                        For Each DRow As DataRow In DTable1.DataTable.Rows
                            Dim Include As Boolean = False
                            Dim HasGroup As Boolean = False
                            Dim IsReported As Boolean = False
                            For Each DRow1 In DRow.GetChildRows("AnalysisRequests")
                                Include = True
                                If nz(DRow1("Reported"), False) Then IsReported = True
                                If nz(DRow1("Deleted"), False) Then IsReported = True
                                If nz(DRow1("GroupReference"), "") = "Arkiv" Then IsReported = True
                                HasGroup = False
                                For Each DRow2 In DRow1.GetChildRows("AnalysisRequestGroups")
                                    HasGroup = True
                                Next
                                If Not HasGroup Or Not IsReported Then
                                    i += 1
                                    If ExcludeSamples <> "" Then ExcludeSamples += ","
                                    ExcludeSamples += """" + DRow("SampleId").ToString + """"
                                End If
                            Next
                            If Not Include Then
                                i += 1
                                If ExcludeSamples <> "" Then ExcludeSamples += ","
                                ExcludeSamples += """" + DRow("SampleId").ToString + """"
                            End If
                        Next

                        ' When no sample was added to the list, which includes a project with no
                        ' recent samples, the method stops before the definitions get tables.
                        If ExcludeSamples <> "" Then
                            DSet1 = New ImportStanlabRequisition(MpAccessToken, UpdateDate, ExcludeSamples, Parameters(0).Value).DSet
                        Else
                            MsgBox("No samples found for evaluation")
                            Exit Sub
                        End If
                    Else
                        ' Without a project, the update date comes from the target's DB table,
                        ' with a constant default when it is null.
                        UpdateDate = nz(dbExecuteScalar.ExecuteScalar(Connect2, "SELECT ARequestsUpdateDate FROM DB", Deb), #1/1/2010#)
                        DSet1 = New ImportStanlabRequisition(MpAccessToken, UpdateDate, "", Parameters(0).Value).DSet
                    End If
                ElseIf DBFormat1 = FileFormat.MimoConnector Then
                    ' The server comes from DBName1, with Filename as the nz fallback.
                    ' Parameters(0) is the protocol and Parameters(1) the token, and nothing is
                    ' read when the server ends up empty. The second connector reads the same way
                    ' with ImportMimo2.
                    Dim Server As String = nz(DBName1, Filename)
                    Dim Protocol As String = Parameters(0).Value
                    Dim AccessToken As String = Parameters(1).Value
                    If Server <> "" Then
                        Dim Mimo As New ImportMimo(Server, Protocol, AccessToken)
                        Mimo.Load()
                        DSet1 = Mimo.DSet
                    End If
                ElseIf DBFormat1 = FileFormat.MimoConnector2 Then
                    Dim Server As String = nz(DBName1, Filename)
                    Dim Protocol As String = Parameters(0).Value
                    Dim AccessToken As String = Parameters(1).Value
                    If Server <> "" Then
                        Dim Mimo As New ImportMimo2(Server, Protocol, AccessToken)
                        Mimo.Load()
                        DSet1 = Mimo.DSet
                    End If
                ElseIf DBFormat1 = FileFormat.AgsFile Then
                    ' All three AGS variants use the same reader with the source metadata. The
                    ' version only affects which metadata Load picked through the format name.
                    If CheckFile(Filename) Then DSet1 = New ImportAGS(MetaDB1, Filename).DSet
                ElseIf DBFormat1 = FileFormat.AgsFile31 Then
                    If CheckFile(Filename) Then DSet1 = New ImportAGS(MetaDB1, Filename).DSet
                ElseIf DBFormat1 = FileFormat.AgsFile40 Then
                    If CheckFile(Filename) Then DSet1 = New ImportAGS(MetaDB1, Filename).DSet
                ElseIf DBFormat1 = FileFormat.AutoGrafFile Then
                    ' AutoGraf reads with the target metadata and Parameters(0).
                    If CheckFile(Filename) Then DSet1 = New ImportAutoGraf(MetaDB2, Filename, Parameters(0).Value).DSet
                ElseIf DBFormat1 = FileFormat.SgfFile Then
                    If CheckFile(Filename) Then DSet1 = New ImportSGF(Filename).DSet
                ElseIf DBFormat1 = FileFormat.GEFFile Then
                    If CheckFile(Filename) Then DSet1 = New ImportGEF(Filename).DSet
                ElseIf DBFormat1 = FileFormat.GRUFile Then
                    If CheckFile(Filename) Then DSet1 = New ImportGRU(Filename).DSet
                ElseIf DBFormat1 = FileFormat.CPDFile Then
                    If CheckFile(Filename) Then DSet1 = New ImportCPD(Filename).DSet
                ElseIf DBFormat1 = FileFormat.CPTTxt1File Then
                    If CheckFile(Filename) Then DSet1 = New ImportCPTTxt1(Filename).DSet
                ElseIf DBFormat1 = FileFormat.CPTTxt2File Then
                    If CheckFile(Filename) Then DSet1 = New ImportCPTTxt2(Filename).DSet
                ElseIf DBFormat1 = FileFormat.CPTTxt3File Then
                    If CheckFile(Filename) Then DSet1 = New ImportCPTTxt3(Filename).DSet
                ElseIf DBFormat1 = FileFormat.CPTTxt4File Then
                    If CheckFile(Filename) Then DSet1 = New ImportCPTTxt4(Filename).DSet
                ElseIf DBFormat1 = FileFormat.LasFile Then
                    If CheckFile(Filename) Then DSet1 = New ImportLAS(Filename).DSet
                ElseIf DBFormat1 = FileFormat.Ixbevo2005File Then
                    If CheckFile(Filename) Then DSet1 = New ImportIxbevo2005(MetaDB1, Filename).DSet
                ElseIf DBFormat1 = FileFormat.GeoXML2005File Then
                    If CheckFile(Filename) Then DSet1 = New ImportGeoXML2005(MetaDB1, Filename).DSet
                ElseIf DBFormat1 = FileFormat.Ixbevo2020File Then
                    If CheckFile(Filename) Then DSet1 = New ImportIxbevo2020(Filename).DSet
                ElseIf DBFormat1 = FileFormat.SegYFile Then
                    ' SegY files go to Object1, and DSet1 is left unchanged.
                    If CheckFile(Filename) Then Object1 = New SegYUtilities.SegY(Filename)
                End If
            End If

            ' For database sources loaded in memory, each definition loads its own rows with
            ' TestRows1. For file sources, a definition's DTab1 is set to the DSet1 table named in
            ' its Table1, and a missing table leaves DTab1 as it was. Database sources that are
            ' not loaded in memory get nothing here.
            For Each ImportDefinition_ In ImportDefinitions
                If DBType1 <> FileType.File Then
                    If LoadInMemory1 Then ImportDefinition_.LoadData(TestRows1, False)
                Else
                    If Not Information.IsNothing(DSet1) And ImportDefinition_.Table1 <> "" Then
                        If DSet1.Tables.Contains(ImportDefinition_.Table1) Then
                            ImportDefinition_.DTab1 = DSet1.Tables(ImportDefinition_.Table1)
                        End If
                    End If
                End If
            Next

            ' Only database imports build keys and relations here. The other type branches do
            ' nothing.
            If Type = ImportType.DatabaseImport Then
                LoadRelations()
            ElseIf Type = ImportType.ExcelImport Then
            ElseIf Type = ImportType.ExcelExport Then
            ElseIf Type = ImportType.XMLImport Then
            ElseIf Type = ImportType.XMLExport Then
            ElseIf Type = ImportType.StandatImport Then
            ElseIf Type = ImportType.StandatExport Then
            ElseIf Type = ImportType.AGSImport Then
            ElseIf Type = ImportType.AGSExport Then
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False without a message for an empty name, and with a message when Dir finds no such
    ''' file.
    ''' </summary>
    Private Function CheckFile(Filename As String) As Boolean
        If Filename = "" Then
            Return False
        ElseIf Dir(Filename) = "" Then
            MsgBox("Wrong Filename or Path")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Adds primary keys and relations from MetaDB1 to the DSet1 tables whose names match MetaDB1
    ''' tables, and only for database imports. Keys are added for all tables first, then relations.
    ''' Each key and each relation has its own Try, so a failure shows a message and the rest still
    ''' go ahead.
    ''' </summary>
    Public Sub LoadRelations()
        Dim DTab, DTab1 As DataTable
        Dim PrimaryKeys As List(Of String)
        Dim PrimaryKey As DataColumn()
        Dim Col As Integer

        Try
            If Type = ImportType.DatabaseImport Then
                If IsNothing(MetaDB1) Then Exit Sub
                If IsNothing(MetaDB1.metaDBTables) Then Exit Sub

                For Each metaDBTable In MetaDB1.metaDBTables
                    If DSet1.Tables.Contains(metaDBTable.DBTable) Then
                        DTab = DSet1.Tables(metaDBTable.DBTable)
                        Try
                            PrimaryKeys = metaDBTable.PrimaryKeys
                            If PrimaryKeys.Count > 0 Then
                                ' Key columns are looked up by name. A missing column leaves
                                ' Nothing in the array, and Constraints.Add then throws, as it
                                ' also does when the key columns hold duplicate values.
                                ReDim PrimaryKey(PrimaryKeys.Count - 1)
                                For Col = 0 To PrimaryKeys.Count - 1
                                    PrimaryKey(Col) = DTab.Columns(PrimaryKeys(Col))
                                Next
                                ' Every table's key constraint is named Primary. Names only need
                                ' to be unique within one table's collection, but a second call on
                                ' the same tables throws for the repeated name and shows the
                                ' error.
                                DTab.Constraints.Add("Primary", PrimaryKey, True)
                            End If
                        Catch ex As Exception
                            MsgBox(ex.ToString)
                        End Try
                    End If
                Next
                For Each metaDBTable In MetaDB1.metaDBTables
                    If DSet1.Tables.Contains(metaDBTable.DBTable) Then
                        DTab = DSet1.Tables(metaDBTable.DBTable)
                        ' A relation listed on table A that points to table B makes B's
                        ' RelatedColumns the parent and A's Columns the child, matched by
                        ' position.
                        For Each metaDBRelation In metaDBTable.MetaDBRelations
                            If DSet1.Tables.Contains(metaDBRelation.RelatedDBTable) Then
                                DTab1 = DSet1.Tables(metaDBRelation.RelatedDBTable)

                                Dim Columns As List(Of String) = metaDBRelation.Columns.Cast(Of String)
                                If Not Information.IsNothing(Columns) Then
                                    Dim ChildColumn(Columns.Count - 1) As DataColumn
                                    For Col = 0 To Columns.Count - 1
                                        ChildColumn(Col) = DTab.Columns(Columns(Col))
                                    Next
                                    Dim RelatedColumns As List(Of String) = metaDBRelation.RelatedColumns.Cast(Of String)
                                    If Not Information.IsNothing(RelatedColumns) Then
                                        Dim ParentColumn(RelatedColumns.Count - 1) As DataColumn
                                        For Col = 0 To RelatedColumns.Count - 1
                                            ParentColumn(Col) = DTab1.Columns(RelatedColumns(Col))
                                        Next
                                        Try
                                            ' Relations already present by name are skipped.
                                            ' Constraints stay off, so child rows without a parent
                                            ' are allowed.
                                            If Not DSet1.Relations.Contains(metaDBRelation.Relation) Then
                                                DSet1.Relations.Add(metaDBRelation.Relation, ParentColumn, ChildColumn, False)
                                            End If
                                        Catch ex As Exception
                                            MsgBox(ex.ToString)
                                        End Try
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Guesses a database's format from the table names it contains, loading only the table list.
    ''' Each test needs all of its tables, and the first match in order wins, so a database with
    ''' Com, Job and Bor as well as Projects, Points and Strata is GeoGIS2005. Any failure while
    ''' opening it gives Unknown without a message.
    ''' </summary>
    Public Shared Function DBSniffer(Filename) As FileFormat
        Try
            Dim MetaDB0 As New metaDB("", Filename, FindName(Filename), metaDB.LoadContent.TablesOnly)

            ' Order matters. GeoGIS2005System is told apart from CalraVanSystem only by the
            ' absence of sysViews, and JupiterXL is tested last with just two tables.
            If MetaDB0.ContainsTable("Com") And
               MetaDB0.ContainsTable("Job") And
               MetaDB0.ContainsTable("Bor") Then
                Return FileFormat.GeoGIS2005
            ElseIf MetaDB0.ContainsTable("sysTables") And
                   MetaDB0.ContainsTable("sysTableFields") And
                   Not MetaDB0.ContainsTable("sysViews") Then
                Return FileFormat.GeoGIS2005System
            ElseIf MetaDB0.ContainsTable("Import") And
                   MetaDB0.ContainsTable("ImportDef") And
                   MetaDB0.ContainsTable("ImportDescr") Then
                Return FileFormat.GeoGIS2005Import
            ElseIf MetaDB0.ContainsTable("psSet") And
                   MetaDB0.ContainsTable("PsAre") And
                   MetaDB0.ContainsTable("psCur") Then
                Return FileFormat.GeoGIS2005Draw
            ElseIf MetaDB0.ContainsTable("CADBoring") And
                   MetaDB0.ContainsTable("CADCone") And
                   MetaDB0.ContainsTable("CADText") Then
                Return FileFormat.GeoGIS2005Cad

            ElseIf MetaDB0.ContainsTable("Projects") And
                   MetaDB0.ContainsTable("Points") And
                   MetaDB0.ContainsTable("Strata") Then
                Return FileFormat.CalraVan
            ElseIf MetaDB0.ContainsTable("sysTables") And
                   MetaDB0.ContainsTable("sysTableColumns") And
                   MetaDB0.ContainsTable("sysViews") Then
                Return FileFormat.CalraVanSystem
            ElseIf MetaDB0.ContainsTable("Imports") And
                   MetaDB0.ContainsTable("ImportDefinitions") And
                   MetaDB0.ContainsTable("ImportColumns") Then
                Return FileFormat.CalraVanImport
            ElseIf MetaDB0.ContainsTable("drDrawing") And
                   MetaDB0.ContainsTable("drAreas") And
                   MetaDB0.ContainsTable("drCurves") Then
                Return FileFormat.CalraVanDraw
            ElseIf MetaDB0.ContainsTable("3DDrawing") And
                   MetaDB0.ContainsTable("3DCones") And
                   MetaDB0.ContainsTable("3DTexts") Then
                Return FileFormat.CalraVanCad
            ElseIf MetaDB0.ContainsTable("Maps") And
                   MetaDB0.ContainsTable("MapLayers") And
                   MetaDB0.ContainsTable("MapClasses") Then
                Return FileFormat.CalraVanMap

            ElseIf MetaDB0.ContainsTable("Borehole") And
                   MetaDB0.ContainsTable("Lithsamp") Then
                Return FileFormat.JupiterXL
            Else
                Return FileFormat.Unknown
            End If
        Catch ex As Exception
            Return FileFormat.Unknown
        End Try
    End Function

    ''' <summary>
    ''' Guesses a file's format first from markers in its opening text, then from extensions found
    ''' anywhere in the name. All tests ignore case, so a CSV whose header holds the words Field and
    ''' Group is StandatFile before the extension is even checked. A missing file gives Unknown
    ''' without a message, while other errors show one.
    ''' </summary>
    Public Shared Function ASCIISniffer(Filename As String) As FileFormat
        Dim Text As String = ""
        Try
            If Not IO.File.Exists(Filename) Then Return FileFormat.Unknown
            Dim Reader As New System.IO.StreamReader(Filename)
            Dim i As Integer = 0
            ' Reads at most 101 lines, each cut to 255 characters and ended with CR LF. The exit
            ' test runs after a line is added, so the loop stops after the line read when i
            ' reaches 101, or at the end of the file.
            Do
                i += 1
                Text += Mid(Reader.ReadLine, 1, 255) + vbCrLf
                If Reader.Peek = -1 Or i > 100 Then Exit Do
            Loop
            Reader.Close()

            If InStr(Text, "HA=", CompareMethod.Text) > 0 And
                InStr(Text, "HB=", CompareMethod.Text) > 0 Then
                Return FileFormat.SgfFile
            ElseIf InStr(Text, "FIELD", CompareMethod.Text) > 0 And
                InStr(Text, "GROUP", CompareMethod.Text) > 0 Then
                Return FileFormat.StandatFile
            ElseIf InStr(Text, "|000", CompareMethod.Text) > 0 And
            InStr(Text, "|101", CompareMethod.Text) > 0 Then
                Return FileFormat.CPTTxt2File
            ElseIf InStr(Text, "job number", CompareMethod.Text) > 0 And
                InStr(Text, "trigger adapter serie nr", CompareMethod.Text) > 0 Then
                Return FileFormat.CPTTxt3File
            ElseIf InStr(Text, "Program UNIPLOT", CompareMethod.Text) > 0 Then
                Return FileFormat.CPTTxt4File
            ElseIf (InStr(Text, "#", CompareMethod.Text) > 0 And
            InStr(Text, "%", CompareMethod.Text) > 0 And
            InStr(Text, "qc", CompareMethod.Text) > 0 And
            InStr(Text, "fs", CompareMethod.Text) > 0 And
            InStr(Filename, ".txt", CompareMethod.Text) > 0) Then
                ' CPTTxt1 needs all four short markers plus .txt in the name. Because qc and fs
                ' match inside any word, this test comes after the stricter content tests.
                Return FileFormat.CPTTxt1File

            ElseIf InStr(Filename, ".csv", CompareMethod.Text) > 0 Or
                InStr(Filename, ".asc", CompareMethod.Text) > 0 Or
                InStr(Filename, ".dat", CompareMethod.Text) > 0 Or
                InStr(Filename, ".txt", CompareMethod.Text) > 0 Or
                InStr(Filename, ".lis", CompareMethod.Text) > 0 Or
                InStr(Filename, ".lst", CompareMethod.Text) > 0 Then
                ' Extensions are found anywhere in the path, not only at the end. "data.xlsx"
                ' contains ".xls" and gives ExcelFile, and "page.html" gives HtmlFile. Because
                ' this check comes first, a .csv file mentioning Ixbevo2020 is still CSVFile.
                Return FileFormat.CSVFile
            ElseIf InStr(Filename, ".htm", CompareMethod.Text) > 0 Then
                Return FileFormat.HtmlFile
            ElseIf InStr(Filename, ".xls", CompareMethod.Text) > 0 Then
                Return FileFormat.ExcelFile
            ElseIf InStr(Text, "Ixbevo2020", CompareMethod.Text) > 0 Then
                Return FileFormat.Ixbevo2020File
            ElseIf InStr(Text, "www.landxml.org", CompareMethod.Text) > 0 Then
                Return FileFormat.LandXMLFile
            ElseIf InStr(Filename, ".xml", CompareMethod.Text) > 0 Then
                Return FileFormat.XMLFile
            ElseIf InStr(Filename, ".kml", CompareMethod.Text) > 0 Then
                Return FileFormat.KmlFile
            ElseIf InStr(Filename, ".ags", CompareMethod.Text) > 0 Then
                ' The AGS version is taken from a quoted 3.1 or 4.0 in the text. With neither, the
                ' plain AgsFile format is returned.
                If InStr(Text, """3.1""", CompareMethod.Text) > 0 Then
                    Return FileFormat.AgsFile31
                ElseIf InStr(Text, """4.0""", CompareMethod.Text) > 0 Then
                    Return FileFormat.AgsFile40
                Else
                    Return FileFormat.AgsFile
                End If
            ElseIf InStr(Filename, ".GEF", CompareMethod.Text) > 0 Then
                Return FileFormat.GEFFile
            ElseIf InStr(Filename, ".GRU", CompareMethod.Text) > 0 Then
                Return FileFormat.GRUFile
            ElseIf InStr(Filename, ".CPD", CompareMethod.Text) > 0 Then
                Return FileFormat.CPDFile
            ElseIf InStr(Filename, ".las", CompareMethod.Text) > 0 Then
                Return FileFormat.LasFile
            ElseIf InStr(Filename, ".svg", CompareMethod.Text) > 0 Then
                Return FileFormat.SvgFile
            ElseIf InStr(Filename, ".ext", CompareMethod.Text) > 0 Then
                Return FileFormat.Ixbevo2005File
            ElseIf InStr(Filename, ".sgy", CompareMethod.Text) > 0 Or
                   InStr(Filename, ".segy", CompareMethod.Text) > 0 Then
                Return FileFormat.SegYFile
            ElseIf InStr(Filename, ".dbf", CompareMethod.Text) > 0 Then
                Return FileFormat.DbfFile
            ElseIf InStr(Filename, ".gsm", CompareMethod.Text) > 0 Then
                Return FileFormat.GsmFile
            ElseIf InStr(Filename, ".shl", CompareMethod.Text) > 0 Then
                Return FileFormat.ShlFile
            Else
                Return FileFormat.Unknown
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return FileFormat.Unknown
        End Try
    End Function

    ''' <summary>
    ''' Returns the extension, without a dot, for the source format. Formats with no file, such as
    ''' SQLServer, give an empty string.
    ''' </summary>
    Public Function DefaultExtension1() As String
        Return DefaultExtension(DBFormat1)
    End Function

    Public Function DefaultExtension2() As String
        Return DefaultExtension(DBFormat2)
    End Function

    ''' <summary>
    ''' Formats not listed, for example AgsFile31 and ExcelTableFile, also end at the empty string.
    ''' </summary>
    Private Shared Function DefaultExtension(Fileformat As FileFormat) As String
        If Fileformat = FileFormat.MSAccess Then Return "mdb"
        If Fileformat = FileFormat.SQLServer Then Return ""
        If Fileformat = FileFormat.GeoGIS2005 Then Return "mdb"
        If Fileformat = FileFormat.GeoGIS2005System Then Return "mdb"
        If Fileformat = FileFormat.GeoGIS2005Import Then Return "mdb"
        If Fileformat = FileFormat.GeoGIS2005Draw Then Return "mdb"
        If Fileformat = FileFormat.GeoGIS2005Cad Then Return "mdb"
        If Fileformat = FileFormat.CalraVan Then Return "mdb"
        If Fileformat = FileFormat.CalraVanSystem Then Return "mdb"
        If Fileformat = FileFormat.CalraVanImport Then Return "mdb"
        If Fileformat = FileFormat.CalraVanDraw Then Return "mdb"
        If Fileformat = FileFormat.CalraVanCad Then Return "mdb"
        If Fileformat = FileFormat.CalraVanMap Then Return "mdb"
        If Fileformat = FileFormat.CalraVanChart Then Return "mdb"
        If Fileformat = FileFormat.JupiterXL Then Return "mdb"
        If Fileformat = FileFormat.JupiterXLInput Then Return "mdb"
        If Fileformat = FileFormat.gIntAgs31 Then Return "gpj"
        If Fileformat = FileFormat.gIntAgs40 Then Return "gpj"
        If Fileformat = FileFormat.gIntDatGel Then Return "gpj"
        If Fileformat = FileFormat.CSVFile Then Return "csv"
        If Fileformat = FileFormat.FixedformatFile Then Return "txt"
        If Fileformat = FileFormat.HtmlFile Then Return "htm"
        If Fileformat = FileFormat.KmlFile Then Return "kml"
        If Fileformat = FileFormat.ExcelFile Then Return "xls"
        If Fileformat = FileFormat.XMLFile Then Return "xml"
        If Fileformat = FileFormat.LandXMLFile Then Return "xml"
        If Fileformat = FileFormat.StandatFile Then Return "std"
        If Fileformat = FileFormat.AgsFile Then Return "ags"
        If Fileformat = FileFormat.SgfFile Then Return "std"
        If Fileformat = FileFormat.GEFFile Then Return "GEF"
        If Fileformat = FileFormat.CPTTxt1File Then Return "Txt"
        If Fileformat = FileFormat.CPTTxt2File Then Return "cpt"
        If Fileformat = FileFormat.CPTTxt3File Then Return "csv"
        If Fileformat = FileFormat.CPTTxt4File Then Return "A00"
        If Fileformat = FileFormat.LasFile Then Return "las"
        If Fileformat = FileFormat.Ixbevo2005File Then Return "ext"
        If Fileformat = FileFormat.GeoXML2005File Then Return "xml"
        If Fileformat = FileFormat.Ixbevo2020File Then Return "xml"
        If Fileformat = FileFormat.SegYFile Then Return "sgy"
        If Fileformat = FileFormat.ShapeFile Then Return "shp"
        If Fileformat = FileFormat.TabFile Then Return "tab"
        If Fileformat = FileFormat.SvgFile Then Return "svg"
        If Fileformat = FileFormat.GsmFile Then Return "gsm"
        If Fileformat = FileFormat.ShlFile Then Return "shl"
        If Fileformat = FileFormat.Unknown Then Return ""
        Return ""
    End Function

    ''' <summary>
    ''' Turns a format into the name Load uses to find DBFormats entries and build metaDB, and the
    ''' name GetDBConnect matches. Formats not listed, such as LandXMLFile, return an empty string.
    ''' </summary>
    Private Shared Function GetFileFormatName(Fileformat As FileFormat) As String
        If Fileformat = FileFormat.MSAccess Then Return "MSAccess"
        If Fileformat = FileFormat.SQLServer Then Return "SQLServer"
        If Fileformat = FileFormat.GeoGIS2005 Then Return "GeoGIS2005"
        If Fileformat = FileFormat.GeoGIS2005System Then Return "GeoGIS2005System"
        If Fileformat = FileFormat.GeoGIS2005Import Then Return "GeoGIS2005Import"
        If Fileformat = FileFormat.GeoGIS2005Draw Then Return "GeoGIS2005Draw"
        If Fileformat = FileFormat.GeoGIS2005Cad Then Return "GeoGIS2005Cad"
        If Fileformat = FileFormat.CalraVan Then Return "CalraVan"
        If Fileformat = FileFormat.CalraVanSystem Then Return "CalraVanSystem"
        If Fileformat = FileFormat.CalraVanImport Then Return "CalraVanImport"
        If Fileformat = FileFormat.CalraVanDraw Then Return "CalraVanDraw"
        If Fileformat = FileFormat.CalraVanCad Then Return "CalraVanCad"
        If Fileformat = FileFormat.CalraVanMap Then Return "CalraVanMap"
        If Fileformat = FileFormat.CalraVanChart Then Return "CalraVanChart"
        If Fileformat = FileFormat.JupiterXL Then Return "JupiterXL"
        If Fileformat = FileFormat.JupiterXLInput Then Return "JupiterXLInput"
        If Fileformat = FileFormat.JupiterXLAnalysis Then Return "JupiterXLAnalysis"
        If Fileformat = FileFormat.gIntAgs31 Then Return "gIntAgs31"
        If Fileformat = FileFormat.gIntAgs40 Then Return "gIntAgs40"
        If Fileformat = FileFormat.gIntDatGel Then Return "gIntDatGel"
        If Fileformat = FileFormat.CSVFile Then Return "CSVFile"
        If Fileformat = FileFormat.FixedformatFile Then Return "FixedformatFile"
        If Fileformat = FileFormat.HtmlFile Then Return "HtmlFile"
        If Fileformat = FileFormat.KmlFile Then Return "KmlFile"
        If Fileformat = FileFormat.ExcelFile Then Return "ExcelFile"
        If Fileformat = FileFormat.ExcelTableFile Then Return "ExcelTableFile"
        If Fileformat = FileFormat.XMLFile Then Return "XMLFile"
        If Fileformat = FileFormat.StandatFile Then Return "StandatFile"
        If Fileformat = FileFormat.AgsFile Then Return "Ags"
        If Fileformat = FileFormat.AgsFile31 Then Return "Ags31"
        If Fileformat = FileFormat.AgsFile40 Then Return "Ags4"
        If Fileformat = FileFormat.SgfFile Then Return "SgfFile"
        If Fileformat = FileFormat.GEFFile Then Return "GEFFile"
        If Fileformat = FileFormat.GRUFile Then Return "GRUFile"
        If Fileformat = FileFormat.CPTTxt1File Then Return "CPTTxt1File"
        If Fileformat = FileFormat.CPTTxt2File Then Return "CPTTxt2File"
        If Fileformat = FileFormat.CPTTxt3File Then Return "CPTTxt3File"
        If Fileformat = FileFormat.CPTTxt4File Then Return "CPTTxt4File"
        If Fileformat = FileFormat.LasFile Then Return "LasFile"
        ' Ixbevo2005File and GeoXML2005File share the GeoGIS2005 name, and Ixbevo2020File the
        ' CalraVan name. Those files therefore use the metadata and connections registered for
        ' the database format.
        If Fileformat = FileFormat.Ixbevo2005File Then Return "GeoGIS2005"
        If Fileformat = FileFormat.GeoXML2005File Then Return "GeoGIS2005"
        If Fileformat = FileFormat.Ixbevo2020File Then Return "CalraVan"
        If Fileformat = FileFormat.SegYFile Then Return "SegYFile"
        If Fileformat = FileFormat.ShapeFile Then Return "ShapeFile"
        If Fileformat = FileFormat.TabFile Then Return "TabFile"
        If Fileformat = FileFormat.SvgFile Then Return "SvgFile"
        If Fileformat = FileFormat.GsmFile Then Return "GsmFile"
        If Fileformat = FileFormat.ShlFile Then Return "ShlFile"
        If Fileformat = FileFormat.Unknown Then Return "Unknown"
        Return ""
    End Function

    ''' <summary>
    ''' Runs the job: it logs the settings, opens connections, loads data when the condition below
    ''' holds, and then takes the first matching branch on Type, or on DBFormat2 or DBType2 when no
    ''' type branch matches. ParentForm may be Nothing; when set, it is used late bound for
    ''' progress, messages and abort. The Finally block closes the connections, closes the log and
    ''' writes the database log.
    ''' </summary>
    Public Sub Execute(ParentForm As Object)
        Dim debug As String = ""
        Try
            Test = False
            ' A new id for each run, which ImportDatabaseLog later stores as ExecuteId.
            DataSourceId = Guid.NewGuid
            Me.ParentForm = ParentForm

            If Not IsNothing(ParentForm) Then
                If Filename <> "" Then ParentForm.FormMain.Msg.Text = "Import: " + Import + " > " + FindName(Filename)
                ParentForm.FormMain.ProgressBegin("", Import, 0, ImportDefinitions.Count)
            End If
            ' Lets the form repaint before the log and connections are set up.
            System.Windows.Forms.Application.DoEvents()

            ' The log is created before the connections so that their names can be logged. It must
            ' exist for the Finally block, which closes it and reads its file.
            LogFile = New LogFile(LogFileName, Sys.WrkPath)
            LogFile.AddHeader(Import, "H4")
            LogFile.AddHeader("Parameters", "H5")
            LogFile.AddMessage("Connect1: " & DBName1)
            ' Both helpers get the same string. The ACodes check below tries the OLEDB connection
            ' first, then the SQL one, then the string itself, so it does not depend on which of
            ' the two yields an object.
            OLEDBCon1 = OleDbConnect(Connect1)
            SQLDBCon1 = SqlConnect(Connect1)

            OLEDBCon2 = OleDbConnect(Connect2)
            SQLDBCon2 = SqlConnect(Connect2)

            LogFile.AddMessage("Connect2: " & DBName2)
            LogFile.AddLine()

            ' A combo parameter whose shown text differs from its stored value is logged as text
            ' followed by value, for example North (7). Other parameters log the value only.
            For Each Parameter In Parameters
                If Parameter.Combo <> "" Then
                    If nz(Parameter.Value, "").ToString <> Parameter.Text Then
                        LogFile.AddMessage(Parameter.ParameterId, Parameter.Parameter, ":", nz(Parameter.Text, "").ToString + " (" + nz(Parameter.Value, "").ToString + ")")
                    Else
                        LogFile.AddMessage(Parameter.ParameterId, Parameter.Parameter, ":", nz(Parameter.Value, "").ToString)
                    End If
                Else
                    LogFile.AddMessage(Parameter.ParameterId, Parameter.Parameter, ":", nz(Parameter.Value, "").ToString)
                End If
            Next
            LogFile.AddLine()

            ' And binds tighter than Or, so this reads (Ixbevo2020Export Or CSVExport Or
            ' ExcelTableExport) Or (DBType1 <> File And LoadInMemory1). For those three export
            ' types the data is loaded even from a file source.
            If Type = ImportType.Ixbevo2020Export Or
               Type = ImportType.CSVExport Or
               Type = ImportType.ExcelTableExport Or
               DBType1 <> FileType.File And LoadInMemory1 Then

                LogFile.AddHeader("Loading Data", "H5")
                ' A new empty set replaces anything LoadData put in DSet1, so data loaded earlier
                ' by LoadData is not carried into this run.
                DSet1 = New DataSet
                For Each ImportDefinition1 In ImportDefinitions
                    ImportDefinition1.FatalError = False
                    ' Abort is only read from the form, so without a ParentForm the loop reads
                    ' every definition.
                    If Not IsNothing(ParentForm) Then
                        ParentForm.FormMain.ProgressIncrement("Reading: " + ImportDefinition1.Description)
                        If ParentForm.FormMain.Abort Then Exit For
                        If ImportDefinition1.Active Then
                            ParentForm.SetStatusFocus(ImportDefinition1)
                        End If
                    End If
                    If ImportDefinition1.Active Then
                        ImportDefinition1.LoadData()
                    End If
                    ' Inactive definitions are still logged, with whatever counts they hold.
                    LogFile.AddMessage(ImportDefinition1.Sequence,
                                       ImportDefinition1.Description,
                                       "Rows Read:",
                                       ImportDefinition1.RowCount1,
                                       "Errors:",
                                       ImportDefinition1.NErrs)

                    LogFile.AddErrorMessage(ImportDefinition1.ErrMessage)
                    LogFile.AddMessage()
                    System.Windows.Forms.Application.DoEvents()
                Next

                LogFile.AddHeader("Loading Relations", "H5")
                ' LoadRelations acts only when Type is DatabaseImport. For other types, this step
                ' logs its header and adds nothing.
                LoadRelations()
            End If

            If Not IsNothing(ParentForm) Then
                ' The progress bar is restarted for the write or convert phase, with the same
                ' definition count.
                ParentForm.FormMain.ProgressBegin("", Import, 0, ImportDefinitions.Count)
            End If

            ' The AGS export passes True to FileExport, while the Ixbevo and GeoXML exports pass
            ' False. DSet2 is emptied after the write so the next run starts clean.
            If Type = ImportType.AGSExport Then
                DSet2 = New DataSet("AGS31")
                For Each ImportDefinition1 In ImportDefinitions
                    ImportDefinition1.FileExport(True)
                Next

                If Not IsNothing(ParentForm) Then
                    ParentForm.FormMain.Msg.Text = "Saving Data to File ..."
                    System.Windows.Forms.Application.DoEvents()
                End If
                LogFile.AddHeader("Saving Data", "H5")
                ' The AGS writer gets the target metadata and the target name DBName2, together
                ' with the filled DSet2.
                Dim AgsEport As New ImportAGS(MetaDB2, DBName2, DSet2)
                AgsEport.Write()
                DSet2 = New DataSet
            ElseIf Type = ImportType.Ixbevo2005Export Then
                DSet2 = New DataSet("Ixbevo2005")
                For Each ImportDefinition1 In ImportDefinitions
                    ImportDefinition1.FileExport(False)
                Next

                If Not IsNothing(ParentForm) Then
                    ParentForm.FormMain.Msg.Text = "Saving Data to File ..."
                    System.Windows.Forms.Application.DoEvents()
                End If
                LogFile.AddHeader("Saving Data", "H5")
                Dim Ixbevo2005Export As New ImportIxbevo2005(MetaDB2, DBName2, DSet2)
                Ixbevo2005Export.Write()
                DSet2 = New DataSet
            ElseIf Type = ImportType.GeoXML2005Export Then
                DSet2 = New DataSet("GeoXML2005")
                For Each ImportDefinition1 In ImportDefinitions
                    ImportDefinition1.FileExport(False)
                Next

                If Not IsNothing(ParentForm) Then
                    ParentForm.FormMain.Msg.Text = "Saving Data to File ..."
                    System.Windows.Forms.Application.DoEvents()
                End If
                LogFile.AddHeader("Saving Data", "H5")
                Dim geoXML2005Export As New ImportGeoXML2005(MetaDB2, DBName2, DSet2)
                geoXML2005Export.Write()
                DSet2 = New DataSet
            ElseIf Type = ImportType.ExcelImport Then
                LogFile.AddHeader("Converting Data", "H5")
                Abort = False
                metaMisc.HistoryNewTransaction(Connect2, True, Import)
                For Each ImportDefinition In ImportDefinitions
                    If Abort Then Exit For
                    ' Only active definitions without a parent (an empty sTableId) run here, after
                    ' a history transaction is opened on the target. A Table1 containing All
                    ' Sheets runs the definition once per DSet1 table whose name lacks Print_Area,
                    ' swapping that name into Table1. With sheets Wells and Print_Area1, it runs
                    ' once with Table1 set to Wells. The original Table1 is restored before Save,
                    ' so the stored definition keeps its All Sheets value.
                    If ImportDefinition.Active And ImportDefinition.sTableId = Guid.Empty Then
                        If InStr(ImportDefinition.Table1, "All Sheets", CompareMethod.Text) > 0 Then
                            ImportDefinition.oTable1 = ImportDefinition.Table1
                            For Each Sheet As DataTable In DSet1.Tables
                                If InStr(Sheet.TableName, "Print_Area", CompareMethod.Text) = 0 Then
                                    ImportDefinition.Table1 = Sheet.TableName
                                    ImportDefinition.DatabaseImport()
                                End If
                            Next
                            ImportDefinition.Table1 = ImportDefinition.oTable1
                            ImportDefinition.Save()
                        Else
                            ImportDefinition.DatabaseImport()
                        End If
                    End If
                Next
            ElseIf Type = ImportType.DatabaseCheck Then
                LogFile.AddHeader("Database Check", "H5")
                Abort = False
                ' Every definition is checked. Abort is reset but not read in this loop.
                For Each ImportDefinition In ImportDefinitions
                    ImportDefinition.DatabaseCheck()
                Next
            ElseIf Type = ImportType.MimoConnectorClose Then
                LogFile.AddHeader("Mimo Connector Close", "H5")
                ' Here the Mimo server is taken from Connect2, while the points come from the
                ' source through Connect1. Parameters(2) is converted to the project Guid, and the
                ' project id itself is added after the point ids before ClosePoints.
                Dim Server As String = Connect2
                Dim Protocol As String = Parameters(0).Value
                Dim AccessToken As String = Parameters(1).Value
                If Server <> "" Then
                    Dim ProjectId As Guid = Parameters(2).Value
                    Dim DTab As DataTable = New dbTable(Connect1, "SELECT * FROM Points WHERE ProjectId = '{" + ProjectId.ToString + "}'", "Points", True, False, debug).DataTable
                    Dim PointIds As New List(Of Guid)
                    For Each DRow In DTab.Rows
                        PointIds.Add(DRow("PointId"))
                    Next
                    PointIds.Add(ProjectId)
                    Dim Mimo As New ImportMimo(Server, Protocol, AccessToken)
                    Mimo.ClosePoints(PointIds)
                End If
            ElseIf Type = ImportType.MimoConnectorClose2 Then
                LogFile.AddHeader("Mimo Connector Close", "H5")
                Dim Server As String = Connect2
                Dim Protocol As String = Parameters(0).Value
                Dim AccessToken As String = Parameters(1).Value
                If Server <> "" Then
                    Dim ProjectId As Guid = Parameters(2).Value
                    ' One CloseProject call is made for each matching Projects row with a non-null
                    ' FRef, each through its own ImportMimo2 object.
                    Dim DTab As DataTable = New dbTable(Connect1, "SELECT * FROM Projects WHERE ProjectId = '{" + ProjectId.ToString + "}'", "Projects", True, False, debug).DataTable
                    For Each DRow In DTab.Rows
                        If Not IsDBNull(DRow("FRef")) Then
                            Dim Mimo As New ImportMimo2(Server, Protocol, AccessToken)
                            Mimo.CloseProject(DRow("FRef"))
                        End If
                    Next
                End If
            ElseIf DBFormat2 = FileFormat.CSVFile Then
                ' The CSV and Ixbevo2020 exports write DSet1 as filled by the loading phase.
                ' Their export types are part of the load condition above.
                If Not IsNothing(ParentForm) Then
                    ParentForm.FormMain.Msg.Text = "Saving Data to File ..."
                    System.Windows.Forms.Application.DoEvents()
                End If
                LogFile.AddHeader("Saving Data", "H5")
                ' The CSV writer gets side 2's target name, delimiter, decimal symbol and header
                ' flag.
                Dim CSV As New ImportCSV2(DBName2, DSet1, Delimiter2, DecimalSymbol2, HeaderRow2)
                CSV.Save()
            ElseIf DBFormat2 = FileFormat.ExcelFile Then
            ElseIf DBFormat2 = FileFormat.ExcelTableFile Then
                If Not IsNothing(ParentForm) Then
                    ParentForm.FormMain.Msg.Text = "Saving Data to File ..."
                    System.Windows.Forms.Application.DoEvents()
                End If
                LogFile.AddHeader("Saving Data", "H5")
                ' The Excel table writer uses the source metadata, MetaDB1, whereas LoadData's
                ' Excel table reader uses MetaDB2. IncludeEmptyTables is passed to Save.
                Dim Excel2 As New ImportExcel2(MetaDB1, DBName2, DSet1)
                Excel2.Save(IncludeEmptyTables)
            ElseIf DBFormat2 = FileFormat.Ixbevo2005File Then
            ElseIf DBFormat2 = FileFormat.Ixbevo2020File Then
                If Not IsNothing(ParentForm) Then
                    ParentForm.FormMain.Msg.Text = "Saving Data to File ..."
                    System.Windows.Forms.Application.DoEvents()
                End If
                LogFile.AddHeader("Saving Data", "H5")
                Dim Ixbevo2020Export As New ImportIxbevo2020(DBName2, DSet1)
                Ixbevo2020Export.Save()
            ElseIf DBType2 <> FileType.File Then
                ' Before any row is written, the code system stored in DB.ACodes is compared
                ' between source and target. It runs only when both sides are CalraVan. Any
                ' difference stops the run here. Because this is Exit Sub inside the Try, the
                ' Finally block still closes the connections and writes the log.
                If DBFormat1 = FileFormat.CalraVan AndAlso DBFormat2 = FileFormat.CalraVan Then
                    Dim Sys1 As String = ""
                    If Not IsNothing(OLEDBCon1) Then
                        Sys1 = nz(dbExecuteScalar.ExecuteScalar(OLEDBCon1, "SELECT Top 1 DB.ACodes FROM DB", debug), "")
                    ElseIf Not IsNothing(SQLDBCon1) Then
                        Sys1 = nz(dbExecuteScalar.ExecuteScalar(SQLDBCon1, "SELECT Top 1 DB.ACodes FROM DB", debug), "")
                    Else
                        Sys1 = nz(dbExecuteScalar.ExecuteScalar(Connect1, "SELECT Top 1 DB.ACodes FROM DB", debug), "")
                    End If
                    Dim Sys2 As String = ""
                    If Not IsNothing(OLEDBCon2) Then
                        Sys2 = nz(dbExecuteScalar.ExecuteScalar(OLEDBCon2, "SELECT Top 1 DB.ACodes FROM DB", debug), "")
                    ElseIf Not IsNothing(SQLDBCon2) Then
                        Sys2 = nz(dbExecuteScalar.ExecuteScalar(SQLDBCon2, "SELECT Top 1 DB.ACodes FROM DB", debug), "")
                    Else
                        Sys2 = nz(dbExecuteScalar.ExecuteScalar(Connect2, "SELECT Top 1 DB.ACodes FROM DB", debug), "")
                    End If
                    If Sys1 <> Sys2 Then
                        ' The message language follows Sys.Setup: DK gives the Danish text.
                        If Sys.Setup = "DK" Then
                            MsgBox("Import kan ikke gennemføres, da fra og til databaser benytter forskellige kodesystemer (Standat <> StanCodes)")
                        Else
                            MsgBox("Cannot Import, because from and to databases uses different code systems (Standat <> StanCodes)")
                        End If
                        Exit Sub
                    End If
                End If

                ' Unlike the ExcelImport branch, this loop passes every definition to
                ' DatabaseImport without any Active or parent test.
                LogFile.AddHeader("Converting Data", "H5")
                Abort = False
                metaMisc.HistoryNewTransaction(Connect2, True, Import)
                For Each ImportDefinition In ImportDefinitions
                    If Abort Then Exit For
                    ImportDefinition.DatabaseImport()
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Each connection is closed only if its helper returned one.
            If Not IsNothing(OLEDBCon1) Then OLEDBCon1.Close()
            If Not IsNothing(SQLDBCon1) Then SQLDBCon1.Close()
            If Not IsNothing(OLEDBCon2) Then OLEDBCon2.Close()
            If Not IsNothing(SQLDBCon2) Then SQLDBCon2.Close()

            ' The log file is closed before ImportDatabaseLog reads it back into the database.
            LogFile.Close()
            ImportDatabaseLog()

            If Not IsNothing(ParentForm) Then
                ParentForm.FormMain.Msg.Text = "Finished ..."
                ParentForm.FormMain.ProgressEnd()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Creates one saved definition per MetaDB1 table, each with a new Guid and named after its
    ''' table, for example "Table: Points" for table Points. It does nothing without MetaDB1. It
    ''' does not add the new objects to ImportDefinitions; Load builds that list from DefinitionTab
    ''' afterwards.
    ''' </summary>
    Public Sub ImportInit()
        Try
            If IsNothing(MetaDB1) Then Exit Sub
            For Each metaDBTable In MetaDB1.metaDBTables
                Dim ImportDefinition As ImportDefinition = New ImportDefinition(Me, Guid.NewGuid)
                ImportDefinition.Table1 = metaDBTable.DBTable
                ImportDefinition.Description = "Table: " & metaDBTable.DBTable
                ImportDefinition.Save()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the run in the target database's Imports table when LogFileDatabase is set. The Top 1
    ''' query only fetches a table with that schema to add one row to, and a non-empty debug text
    ''' after it ends the method quietly. The row holds the run id, job, file, user, time, the full
    ''' log text read with the system default encoding, and Success.
    ''' </summary>
    Public Sub ImportDatabaseLog()
        Dim deb As String = ""
        Try
            If LogFileDatabase Then
                Dim DTable1 As dbTable = New dbTable(Connect2, "SELECT Top 1 * From Imports ORDER BY ImportDate DESC", "Imports", True, False, deb)
                If deb <> "" Then Exit Sub
                Dim DTable As DataTable = DTable1.DataTable
                Dim DRow As DataRow = DTable.NewRow
                DRow("ExecuteId") = DataSourceId
                DRow("ImportId") = ImportId
                DRow("Description") = nz(Import, Description)
                DRow("Filename") = Filename
                DRow("UserId") = Sys.UserId
                DRow("UserName") = Sys.UserName
                DRow("ImportDate") = Now
                Dim Reader As New System.IO.StreamReader(LogFile.Name, System.Text.Encoding.Default)
                DRow("Log") = Reader.ReadToEnd
                Reader.Close()
                DRow("Success") = Success()
                DTable.Rows.Add(DRow)
                DTable1.Save(deb)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' True unless an active definition reports NErrs above zero. Inactive definitions are ignored,
    ''' and an empty list gives True.
    ''' </summary>
    Public Function Success() As Boolean
        Try
            Success = True
            For Each ImportDefinition As ImportDefinition In ImportDefinitions
                If ImportDefinition.Active Then
                    If ImportDefinition.NErrs > 0 Then
                        Success = False
                        Exit For
                    End If
                End If
            Next
            Return Success
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the SQL of each active definition to a file named after the job in the work path, for
    ''' example Wells.SQL for job Wells. Any earlier file is overwritten, and each block is followed
    ''' by three line breaks.
    ''' </summary>
    Public Sub SQLConvert()
        Dim Filename As String = ""
        Try
            Dim SW As New System.IO.StreamWriter(Sys.WrkPath + "\" + Import + ".SQL", False, System.Text.Encoding.Default)
            For Each ImportDefinition In ImportDefinitions
                If ImportDefinition.Active Then
                    SW.Write(ImportDefinition.SQLConvert)
                    SW.Write(vbCrLf + vbCrLf + vbCrLf)
                End If
            Next
            SW.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' 1 stands for the source side and 2 for the target side, like the 1 and 2 suffixes of the
    ''' fields above.
    ''' </summary>
    Public Enum SQLSource
        SourceDatabase = 1
        TargetDatabase = 2
    End Enum

    Public Enum SQLType
        Action = 0
        [Insert] = 1
        InsertIfMissing = 2
        OverWrite = 3
        OverWriteIfNull = 4
        OverWriteDelete = 5
        BulkInsert = 6
        SQLDirect = 8
        Check = 10
        Requirement = 20
    End Enum

    ''' <summary>
    ''' Save stores the number in the Imports Type column, and Load and GetDefaultImportId read it
    ''' back, so changing a value changes the meaning of saved jobs.
    ''' </summary>
    Public Enum ImportType
        DatabaseImport = 0
        DatabaseCheck = 5
        CSVImport = 10
        CSVExport = 11
        DBFImport = 20
        DBFExport = 21
        ExcelImport = 30
        ExcelExport = 31
        ExcelTableImport = 34
        ExcelTableExport = 35
        XMLImport = 40
        XMLExport = 41
        KMLImport = 50
        LandXMLImport = 55
        StandatImport = 60
        StandatExport = 61
        StancodeImport = 62
        StancodeImport2 = 63
        StancodeDataImport = 64
        StancodeDataImport2 = 65
        StanlabImport = 67
        AGSImport = 70
        AGSExport = 71
        AutografImport = 78
        SGFImport = 80
        GEFImport = 90
        GRUImport = 92
        CPDImport = 94
        CPTTxtImport = 96
        LASImport = 100
        Ixbevo2005Import = 200
        Ixbevo2005Export = 201
        GeoXML2005Import = 210
        GeoXML2005Export = 211
        Ixbevo2020Import = 220
        Ixbevo2020Export = 221
        MimoConnectorImport = 250
        MimoConnectorClose = 252
        MimoConnectorImport2 = 254
        MimoConnectorClose2 = 256
        SegYImport = 300
        SegYExport = 301
        SQLInsert = 400
        SQLDeleteInsert = 401
        DataMapper = 410
        LoadFiles = 420
        LoadFilesXML = 421
        LoadZip = 422
        ExcelOpenXML = 430
        Vector = 500
        DirVectorData = 501
        SpatialQuery = 510
        OGRQuery = 511
        GISSERVER_SDE = 520
        GISSERVER_NET = 521
        MP = 600
        ' The kinds the program's file opener names (FormMain.FileHandler); numbered from 10000 on.
        None = -1
        Generic_Table_database = 10000
        ''' <summary>
        ''' Each member without a value is one more than the member before it, so IUPAC_Sequence is
        ''' 10001 and Sense is 10019.
        ''' </summary>
        IUPAC_Sequence
        BOLD
        Celsius
        SegregatedBone
        NovaFish
        NovaSample
        Gobi
        DNA_Primer
        Flexprimer
        MotusJson
        XForms
        Sandbox
        NovaBlood
        NovaTissue
        Receptor_place
        Receptor_plate
        Receptor_vial
        Receptor_tissue
        Sense
    End Enum

    ''' <summary>
    ''' Stored as DBType1 and DBType2 in the job row. MSAccess, SQLServer, Oracle and File have the
    ''' same numbers as the FileFormat members of the same name.
    ''' </summary>
    Public Enum FileType
        None = -1
        MSAccess = 0
        SQLServer = 1
        Oracle = 2
        File = 7
        WebService = 200
        WebServiceGEUS = 2010
        Shape = 300
        Folder = 310
        ' The kinds the import form names (FormImportExport).
        URI = 10000
        ''' <summary>
        ''' xIniFile takes 10001.
        ''' </summary>
        xIniFile
    End Enum

    ''' <summary>
    ''' Stored as DBFormat1 and DBFormat2 in the job row. Load maps a null to 0, which is MSAccess.
    ''' </summary>
    Public Enum FileFormat
        None = -1
        MSAccess = 0
        SQLServer = 1
        Oracle = 2
        WebService = 5
        WebServiceJupiter = 6
        File = 7
        GeoGIS2005 = 10
        GeoGIS2005System = 11
        GeoGIS2005Import = 12
        GeoGIS2005Draw = 13
        GeoGIS2005Cad = 14
        CalraVan = 20
        CalraVanSystem = 21
        CalraVanImport = 22
        CalraVanDraw = 23
        CalraVanCad = 24
        CalraVanMap = 25
        CalraVanChart = 26
        JupiterXL = 30
        JupiterXLInput = 32
        JupiterXLAnalysis = 34
        gIntAgs31 = 50
        gIntAgs40 = 55
        gIntDatGel = 60
        CSVFile = 100
        FixedformatFile = 101
        HtmlFile = 200
        KmlFile = 220
        ExcelFile = 250
        ExcelMLFile = 252
        ExcelTableFile = 254
        WordFile = 260
        PdfFile = 270
        XMLFile = 280
        LandXMLFile = 290
        StandatFile = 300
        Stancode = 320
        Stancode2 = 322
        StancodeFile = 330
        StancodeFile2 = 332
        StanlabRequisitions = 340
        StanlabPackages = 342
        MimoConnector = 360
        MimoConnector2 = 362
        AgsFile = 400
        AgsFile31 = 401
        AgsFile40 = 410
        AutoGrafFile = 450
        SgfFile = 500
        GEFFile = 520
        GRUFile = 530
        CPDFile = 540
        CPTTxt1File = 542
        CPTTxt2File = 543
        CPTTxt3File = 544
        CPTTxt4File = 545
        LasFile = 550
        Ixbevo2005File = 600
        GeoXML2005File = 610
        Ixbevo2020File = 620
        SegYFile = 650
        ShapeFile = 700
        DbfFile = 710
        TabFile = 800
        SvgFile = 900
        GsmFile = 1000
        ShlFile = 1010
        Unknown = 9999
        ' The formats the program's file opener names (FormMain.FileHandler); numbered from 10000 on.
        Text
        ''' <summary>
        ''' Text takes 10000 because it follows Unknown = 9999, and each later member adds one, so
        ''' Dansk_skaldyr is 10001 and IGG2016 is 10033. Inserting a member in this list shifts
        ''' every number after it.
        ''' </summary>
        Dansk_skaldyr
        Foraminifera
        Serranidae_egg
        Squid_beaks
        DBase
        GenbankSequence
        Browser
        Bold
        BarCodes
        Celsius
        Bone
        NovaFish
        NovaSample
        Gobi
        PrimerSequence
        CroSeq_Alignment
        GenotypePrimer
        Flexprimer
        Flexsite
        XForms
        Sandbox
        NovaBlood
        NovaSerum
        NovaMicroRNA
        NovaRNALibrary
        NovaTissue
        Receptor_place
        Receptor_plate
        Receptor_vial
        Receptor_tissue
        Sense
        Drawing
        IGG2016
    End Enum

    Public Enum MapningType    ' Mapningstype
        ByList = 0       ' By Code list
        ByKeys = 1       ' By Join from 1-n and n-1
        AutoMap = 2       ' By Search in all Keys
    End Enum
End Class
