' Keeps the application's settings in an XML-backed DataSet and mirrors it into object lists
' (system definition, database formats with their databases, find and replace texts). A
' constructor picks the file, and Load reads it with its schema. UpdateDataSet then adds any
' missing tables, columns and relations and points the table fields at them, and Load turns the
' rows into objects. Save works the other way: it builds a new DataSet, has every object write its
' rows into it, and writes the file. Option Compare Text makes the string comparisons here, such
' as the Dir() results against "", ignore case.
Option Compare Text
Imports System.Windows.Forms
Imports SystemUtilities2

''' <summary>
''' Every public method catches its own exceptions and shows them in a message box instead of
''' rethrowing, so a caller cannot detect a failed load or save from the return.
''' </summary>
Public Class DBSettings

  ''' <summary>
  ''' Replaced during Load by a sysDefinition built from the System table, and handed back to the
  ''' caller through the ByRef constructor argument.
  ''' </summary>
  Public sys As sysDefinition
  Public Filename As String
  ''' <summary>
  ''' Recreated by Load and by Save; the DataTable fields below point into whichever DataSet
  ''' UpdateDataSet last ran on.
  ''' </summary>
  Public DSet As DataSet
  Public SystemDataTab As DataTable
  Public DBFormatDataTab As DataTable
  Public DBDataTab As DataTable
  Public DBShortcutDataTab As DataTable
  Public FindDataTab As DataTable
  Public ReplaceDataTab As DataTable

  Public DBFormats As New List(Of DBFormat)
  ''' <summary>
  ''' A flat list of the DB objects gathered from every entry in DBFormats, filled during Load.
  ''' </summary>
  Public DBList As New List(Of DB)
  Public FindList As New List(Of DBFind)
  Public ReplaceList As New List(Of DBReplace)

  ''' <summary>
  ''' Fixes the settings path under the local application data folder, moves an existing file from
  ''' the Sys.BinPath location there, then loads it. The ByRef Sys receives the loaded system
  ''' definition.
  ''' </summary>
  Public Sub New(ByRef Sys As sysDefinition, Filename As String)
    Try
      Me.sys = Sys
      ' The folder is created first so that the File.Move below and a later Save have an existing
      ' target directory.
      Dim Folder As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "CalraVan")
      If Not System.IO.Directory.Exists(Folder) Then System.IO.Directory.CreateDirectory(Folder)
      Me.Filename = Utilities.Strings.nz(Filename, System.IO.Path.Combine(Folder, "CalraVanSettings.xml"))
      ' The move happens only when the target file does not exist yet, so a file already at the
      ' new location is never overwritten by the one under BinPath.
      If Not System.IO.File.Exists(Me.Filename) AndAlso System.IO.File.Exists(Utilities.Strings.nz(Filename, Sys.BinPath & "\CalraVanSettings.xml")) Then
        System.IO.File.Move(Utilities.Strings.nz(Filename, Sys.BinPath & "\CalraVanSettings.xml"), Me.Filename)
      End If
      Load()
      ' Copies the definition that Load may have rebuilt back into the caller's variable.
      Sys = Me.sys
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Leaves Filename unset. Load then treats it as equal to "" and starts from an empty DataSet,
  ''' and Save would have no file to write to.
  ''' </summary>
  Public Sub New(ByRef Sys As sysDefinition)
    Try
      Me.sys = Sys
      Load()
      Sys = Me.sys
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Order matters here. The backup is taken before any reading, UpdateDataSet must run before the
  ''' table fields are used, and formats are read before the find and replace lists.
  ''' </summary>
  Sub Load()
    Try
      DBFormats.Clear()
      FindList.Clear()
      ReplaceList.Clear()
      DSet = New DataSet
      ' Copies the current file before it is read, so the copy reflects the last saved state.
      MakeBackup()
      If Filename = "" Then
        DSet.DataSetName = "CalraVanSettings"
      ElseIf Dir(Filename) = "" AndAlso Dir(Filename & "BCK") <> "" Then
        If MsgBox("Settings file has been deleted. Use Backup?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
          DSet.ReadXml(Filename & "BCK", XmlReadMode.ReadSchema)
        Else
          DSet.DataSetName = "CalraVanSettings"
        End If
      ElseIf Dir(Filename) = "" Then
        DSet.DataSetName = "CalraVanSettings"
      Else
        ' ReadSchema reads the inline schema that Save writes, so typed columns such as Guid, Date
        ' and Boolean come back with their types instead of as strings.
        DSet.ReadXml(Filename, XmlReadMode.ReadSchema)
      End If
      ' Upgrades whatever was read, or the empty DataSet, to the current layout, so the loops
      ' below can rely on every table and column being present.
      UpdateDataSet()
      ' Each row replaces sys, so with several rows the last one wins. With no rows, the
      ' sysDefinition passed in stays in place.
      For Each DBRow As DataRow In SystemDataTab.Rows
        sys = New sysDefinition(DBRow)
      Next
      ' The DB objects of each format are added to the flat DBList after the format itself is
      ' added. DBList is not cleared here, unlike DBFormats, FindList and ReplaceList.
      For Each FormatRow As DataRow In DBFormatDataTab.Rows
        Dim DBFormat As New DBFormat(Nothing, FormatRow)
        DBFormats.Add(DBFormat)
        For Each DB In DBFormat.DBList
          DBList.Add(DB)
        Next
      Next
      ' Each row's Text goes through nz with "" as the fallback value before it becomes a DBFind.
      ' The replace loop below does the same.
      For Each DBSearchRow As DataRow In FindDataTab.Rows
        FindList.Add(New DBFind(Utilities.Strings.nz(DBSearchRow("Text"), "")))
      Next
      For Each DBSearchRow As DataRow In ReplaceDataTab.Rows
        ReplaceList.Add(New DBReplace(Utilities.Strings.nz(DBSearchRow("Text"), "")))
      Next
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Builds the formats from two database queries instead of the file. Each DBFormat row becomes a
  ''' DBFormat object, and its child rows under the relation named FormatDBList become DB objects
  ''' attached to it.
  ''' </summary>
  Private Sub LoadDB()
    Dim SQLText As String = ""
    Try
      DBFormats.Clear()
      DSet = New DataSet
      Dim DBFormat As DataTable = New DBUtilities.dbTable(sys.ConnectUser, "SELECT * FROM qryDBFormats ORDER BY DBFormat", "DBFormats", True, False, SQLText, Nothing).DataTable
      DSet.Tables.Add(DBFormat)
      Dim DBList As DataTable = New DBUtilities.dbTable(sys.ConnectUser, "SELECT * FROM qryDBList ORDER BY DBShort", "DBList", True, False, SQLText, Nothing).DataTable
      DSet.Tables.Add(DBList)
      For Each tabFormat In DBFormat.Rows
        ' This overload of DBFormat takes only the format name, unlike Load, which passes a whole
        ' row.
        Dim DBFormat2 As New DBFormat(tabFormat("DBFormat"))
        DBFormats.Add(DBFormat2)
        For Each tabDB In tabFormat.GetChildRows("FormatDBList")
          DBFormat2.DBList.Add(New DB(DBFormat2, tabDB))
        Next
      Next
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub


  ''' <summary>
  ''' Keeps a rolling set of backups whose suffix comes from the day of the month divided by 6 and
  ''' formatted as two digits. For example, day 12 gives 2 and the suffix "02", day 31 gives 5.17
  ''' and "05", and day 1 gives 0.17 and "00". A file written in an earlier month with the same
  ''' suffix is overwritten.
  ''' </summary>
  Private Sub MakeBackup()
    Try
      ' The copy runs only if Dir finds the file, so a first run with no settings file makes no
      ' backup.
      If Dir(Filename) <> "" Then System.IO.File.Copy(Filename, Filename & "BCK" & Format(Now.Day / 6, "00"), True)
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Adds any tables and columns that are missing, drops the retired Drawing and CAD columns, and
  ''' adds the two relations. Every step checks before it acts, so it is safe on a freshly read
  ''' file, on an empty DataSet, and when run twice.
  ''' </summary>
  Private Sub UpdateDataSet()
    Try
      With DSet
        ' add new tables and columns
        Const DBSettingsTable As String = "System"
        ' Columns added to a file that lacked them start empty in existing rows. Code reading
        ' these rows must therefore cope with DBNull.
        If Not .Tables.Contains(DBSettingsTable) Then .Tables.Add(DBSettingsTable)
        If Not .Tables(DBSettingsTable).Columns.Contains("SystemDBName") Then .Tables(DBSettingsTable).Columns.Add("SystemDBName", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("ConnectSystem") Then .Tables(DBSettingsTable).Columns.Add("ConnectSystem", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("ImportDBName") Then .Tables(DBSettingsTable).Columns.Add("ImportDBName", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("ConnectImport") Then .Tables(DBSettingsTable).Columns.Add("ConnectImport", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("QuickImportDBName") Then .Tables(DBSettingsTable).Columns.Add("QuickImportDBName", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("ConnectQuickImport") Then .Tables(DBSettingsTable).Columns.Add("ConnectQuickImport", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("DrawDBName") Then .Tables(DBSettingsTable).Columns.Add("DrawDBName", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("ConnectDraw") Then .Tables(DBSettingsTable).Columns.Add("ConnectDraw", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("ChartDBName") Then .Tables(DBSettingsTable).Columns.Add("ChartDBName", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("ConnectChart") Then .Tables(DBSettingsTable).Columns.Add("ConnectChart", GetType(String))
        ' Removing a column drops its values from every row, so they are lost at the next Save.
        If .Tables(DBSettingsTable).Columns.Contains("DrawingDBName") Then .Tables(DBSettingsTable).Columns.Remove("DrawingDBName")
        If .Tables(DBSettingsTable).Columns.Contains("ConnectDrawing") Then .Tables(DBSettingsTable).Columns.Remove("ConnectDrawing")
        If Not .Tables(DBSettingsTable).Columns.Contains("Draw3DDBName") Then .Tables(DBSettingsTable).Columns.Add("Draw3DDBName", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("ConnectDraw3D") Then .Tables(DBSettingsTable).Columns.Add("ConnectDraw3D", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("MBuilderDBName") Then .Tables(DBSettingsTable).Columns.Add("MBuilderDBName", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("ConnectMBuilder") Then .Tables(DBSettingsTable).Columns.Add("ConnectMBuilder", GetType(String))
        If .Tables(DBSettingsTable).Columns.Contains("CADDBName") Then .Tables(DBSettingsTable).Columns.Remove("CADDBName")
        If .Tables(DBSettingsTable).Columns.Contains("ConnectCAD") Then .Tables(DBSettingsTable).Columns.Remove("ConnectCAD")
        If Not .Tables(DBSettingsTable).Columns.Contains("GISDBName") Then .Tables(DBSettingsTable).Columns.Add("GISDBName", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("ConnectGIS") Then .Tables(DBSettingsTable).Columns.Add("ConnectGIS", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("MapDBName") Then .Tables(DBSettingsTable).Columns.Add("MapDBName", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("ConnectMap") Then .Tables(DBSettingsTable).Columns.Add("ConnectMap", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("Setup") Then .Tables(DBSettingsTable).Columns.Add("Setup", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("Version") Then .Tables(DBSettingsTable).Columns.Add("Version", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("Username") Then .Tables(DBSettingsTable).Columns.Add("Username", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("CachePath") Then .Tables(DBSettingsTable).Columns.Add("CachePath", GetType(String))
        ' MaxCacheTime and GISType are typed Integer and the flags below Boolean. Values read from
        ' the file must therefore convert to these types, or the row fails to load.
        If Not .Tables(DBSettingsTable).Columns.Contains("MaxCacheTime") Then .Tables(DBSettingsTable).Columns.Add("MaxCacheTime", GetType(Integer))
        If Not .Tables(DBSettingsTable).Columns.Contains("Path") Then .Tables(DBSettingsTable).Columns.Add("Path", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("AccPath") Then .Tables(DBSettingsTable).Columns.Add("AccPath", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("BinPath") Then .Tables(DBSettingsTable).Columns.Add("BinPath", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("DbPath") Then .Tables(DBSettingsTable).Columns.Add("DbPath", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("DefPath") Then .Tables(DBSettingsTable).Columns.Add("DefPath", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("LibPath") Then .Tables(DBSettingsTable).Columns.Add("LibPath", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("ImagePath") Then .Tables(DBSettingsTable).Columns.Add("ImagePath", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("MapPath") Then .Tables(DBSettingsTable).Columns.Add("MapPath", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("WrkPath") Then .Tables(DBSettingsTable).Columns.Add("WrkPath", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("ArcGISPath") Then .Tables(DBSettingsTable).Columns.Add("ArcGISPath", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("MapInfoPath") Then .Tables(DBSettingsTable).Columns.Add("MapInfoPath", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("GoogleEarthPath") Then .Tables(DBSettingsTable).Columns.Add("GoogleEarthPath", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("QGISPath") Then .Tables(DBSettingsTable).Columns.Add("QGISPath", GetType(String))
        If Not .Tables(DBSettingsTable).Columns.Contains("GISType") Then .Tables(DBSettingsTable).Columns.Add("GISType", GetType(Integer))
        If Not .Tables(DBSettingsTable).Columns.Contains("HistOn") Then .Tables(DBSettingsTable).Columns.Add("HistOn", GetType(Boolean))
        If Not .Tables(DBSettingsTable).Columns.Contains("ConfirmUpdates") Then .Tables(DBSettingsTable).Columns.Add("ConfirmUpdates", GetType(Boolean))
        If Not .Tables(DBSettingsTable).Columns.Contains("AdvancedMenu") Then .Tables(DBSettingsTable).Columns.Add("AdvancedMenu", GetType(Boolean))
        Const DBFormatsTable As String = "DBFormats"
        If Not .Tables.Contains(DBFormatsTable) Then .Tables.Add(DBFormatsTable)
        If Not .Tables(DBFormatsTable).Columns.Contains("DBFormat") Then .Tables(DBFormatsTable).Columns.Add("DBFormat", GetType(String))
        If Not .Tables(DBFormatsTable).Columns.Contains("Description") Then .Tables(DBFormatsTable).Columns.Add("Description", GetType(String))
        If Not .Tables(DBFormatsTable).Columns.Contains("Prefix") Then .Tables(DBFormatsTable).Columns.Add("Prefix", GetType(String))
        If Not .Tables(DBFormatsTable).Columns.Contains("SeedDB") Then .Tables(DBFormatsTable).Columns.Add("SeedDB", GetType(String))
        If Not .Tables(DBFormatsTable).Columns.Contains("Version") Then .Tables(DBFormatsTable).Columns.Add("Version", GetType(String))
        If Not .Tables(DBFormatsTable).Columns.Contains("Active") Then .Tables(DBFormatsTable).Columns.Add("Active", GetType(Boolean))
        Const DBListTable As String = "DBList"
        If Not .Tables.Contains(DBListTable) Then .Tables.Add(DBListTable)
        If Not .Tables(DBListTable).Columns.Contains("DBFormat") Then .Tables(DBListTable).Columns.Add("DBFormat", GetType(String))
        If Not .Tables(DBListTable).Columns.Contains("DBId") Then .Tables(DBListTable).Columns.Add("DBId", GetType(Guid))
        If Not .Tables(DBListTable).Columns.Contains("DBShort") Then .Tables(DBListTable).Columns.Add("DBShort", GetType(String))
        If Not .Tables(DBListTable).Columns.Contains("DBConnect") Then .Tables(DBListTable).Columns.Add("DBConnect", GetType(String))
        If Not .Tables(DBListTable).Columns.Contains("DBType") Then .Tables(DBListTable).Columns.Add("DBType", GetType(Integer))
        If Not .Tables(DBListTable).Columns.Contains("DBExclusively") Then .Tables(DBListTable).Columns.Add("DBExclusively", GetType(Boolean))
        If Not .Tables(DBListTable).Columns.Contains("DBPageId") Then .Tables(DBListTable).Columns.Add("DBPageId", GetType(Guid))
        If Not .Tables(DBListTable).Columns.Contains("DBIdentityProvider") Then .Tables(DBListTable).Columns.Add("DBIdentityProvider", GetType(String))
        If Not .Tables(DBListTable).Columns.Contains("DBUsername") Then .Tables(DBListTable).Columns.Add("DBUsername", GetType(String))
        If Not .Tables(DBListTable).Columns.Contains("DBPassword") Then .Tables(DBListTable).Columns.Add("DBPassword", GetType(String))
        If Not .Tables(DBListTable).Columns.Contains("DBDate") Then .Tables(DBListTable).Columns.Add("DBDate", GetType(Date))
        If Not .Tables(DBListTable).Columns.Contains("DBActive") Then .Tables(DBListTable).Columns.Add("DBActive", GetType(Boolean))
        ' QueryDBList gets its table and column but no field, and no object list is filled from
        ' it.
        Const QueryDBListTable As String = "QueryDBList"
        If Not .Tables.Contains(QueryDBListTable) Then .Tables.Add("QueryDBList")
        If Not .Tables(QueryDBListTable).Columns.Contains("QueryDB") Then .Tables(QueryDBListTable).Columns.Add("QueryDB", GetType(String))

        Const DBShortTable As String = "DBShortcuts"
        If Not .Tables.Contains(DBShortTable) Then .Tables.Add(DBShortTable)
        If Not .Tables(DBShortTable).Columns.Contains("DBId") Then .Tables(DBShortTable).Columns.Add("DBId", GetType(Guid)) ' Link to DBList through Id
        If Not .Tables(DBShortTable).Columns.Contains("ShortcutId") Then .Tables(DBShortTable).Columns.Add("ShortcutId", GetType(Guid))
        If Not .Tables(DBShortTable).Columns.Contains("Shortcut") Then .Tables(DBShortTable).Columns.Add("Shortcut", GetType(String))
        If Not .Tables(DBShortTable).Columns.Contains("PageId") Then .Tables(DBShortTable).Columns.Add("PageId", GetType(Guid))
        If Not .Tables(DBShortTable).Columns.Contains("FormRelationId") Then .Tables(DBShortTable).Columns.Add("FormRelationId", GetType(Guid))
        If Not .Tables(DBShortTable).Columns.Contains("SQL") Then .Tables(DBShortTable).Columns.Add("SQL", GetType(String))
        If Not .Tables(DBShortTable).Columns.Contains("StartUp") Then .Tables(DBShortTable).Columns.Add("StartUp", GetType(Boolean))
        If Not .Tables(DBShortTable).Columns.Contains("Maximize") Then .Tables(DBShortTable).Columns.Add("Maximize", GetType(Boolean))
        Const FindsTable As String = "FindList"
        If Not .Tables.Contains(FindsTable) Then .Tables.Add(FindsTable)
        If Not .Tables(FindsTable).Columns.Contains("Text") Then .Tables(FindsTable).Columns.Add("Text", GetType(String))
        Const ReplaceTable As String = "ReplaceList"
        If Not .Tables.Contains(ReplaceTable) Then .Tables.Add(ReplaceTable)
        If Not .Tables(ReplaceTable).Columns.Contains("Text") Then .Tables(ReplaceTable).Columns.Add("Text", GetType(String))

        ' Add Relationship
        If Not .Relations.Contains(DBListTable) Then .Relations.Add(DBListTable, .Tables(DBFormatsTable).Columns("DBFormat"), .Tables(DBListTable).Columns("DBFormat"))
        ' By default DataRelationCollection.Add also creates constraints. DBFormat values in
        ' DBFormats and DBId values in DBList must therefore be unique, and a child row whose key
        ' has no parent row is rejected.
        If Not .Relations.Contains(DBShortTable) Then .Relations.Add(DBShortTable, .Tables(DBListTable).Columns("DBId"), .Tables(DBShortTable).Columns("DBId"))
      End With

      ' The fields are re-read after every DataSet replacement, so they never point into a DataSet
      ' that has been discarded.
      SystemDataTab = DSet.Tables("System")
      DBFormatDataTab = DSet.Tables("DBFormats")
      DBDataTab = DSet.Tables("DBList")
      DBShortcutDataTab = DSet.Tables("DBShortcuts")
      FindDataTab = DSet.Tables("FindList")
      ReplaceDataTab = DSet.Tables("ReplaceList")
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Rebuilds the file from the in-memory objects only, so rows that no object writes back are
  ''' dropped. Sys is stored as the current definition before anything is saved.
  ''' </summary>
  Public Sub Save(ByRef Sys As sysDefinition)
    Try
      Me.sys = Sys
      ' A fresh DataSet instead of the loaded one means deleted objects leave no stale rows
      ' behind.
      DSet = New DataSet
      DSet.DataSetName = "CalraVanSettings"
      UpdateDataSet()
      ' The system row and the system database are written before the formats. Sys.SaveDB is the
      ' only step here that goes beyond the settings DataSet.
      Sys.Save(SystemDataTab)
      Sys.SaveDB()
      ' Parents are saved before children: format, then each DB, then its shortcuts. The relation
      ' constraints created in UpdateDataSet reject a child row whose parent key is not yet
      ' present.
      For Each DBFormat In DBFormats
        DBFormat.Save(DBFormatDataTab)
        For Each DB In DBFormat.DBList
          DB.Save(DBDataTab)
          For Each DBShortcut In DB.DBShortcuts
            DBShortcut.Save(DBShortcutDataTab)
          Next
        Next
      Next
      ' The Find and Replace lists are written by the same kind of Save call, each into its own
      ' table. Both loops reuse the variable name FindText.
      For Each FindText In FindList
        FindText.Save(FindDataTab)
      Next
      For Each FindText In ReplaceList
        FindText.Save(ReplaceDataTab)
      Next
      ' WriteSchema stores the table layout and column types in the file. This is what lets Load
      ' read it back with XmlReadMode.ReadSchema.
      DSet.WriteXml(Filename, XmlWriteMode.WriteSchema)
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub

End Class
