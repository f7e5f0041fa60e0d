' Holds the program's shared state and fills in startup settings. The public fields give every
' module one sys definition, references to the forms, and the database, format, find and replace
' lists. LoadGlobalSettings must run first: it creates sys, lets CheckSettings fill blanks, loads
' DBSettings from a file, and runs CheckSettings again so anything the file left blank is
' defaulted. It then copies the lists out and binds the find list to the main form. Option Compare
' Text makes every string = and <> here ignore case.
Option Compare Text

Imports MetaDataUtilities2
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports SystemUtilities2
Imports Utilities.Strings

Module GlobalSettings

    Public CalraVan As New DataSet
    Public MetaDBList As New List(Of MetaDataUtilities2.metaDB)
    ''' <summary>
    ''' Created anew by LoadGlobalSettings; CheckSettings reads and writes it, so nothing here works
    ''' before that call.
    ''' </summary>
    Public sys As sysDefinition
    Public cFormMain As FormMain
    Public cFormPage As FormPage3
    Public cFormData As FormData
    Public cFormPivot As FormPivot
    Public cFormSQLManager As FormSQLManager
    Public cFormExpression As FormExpression
    Public cFormSelector As FormSelector
    Public cFormDraw As FormDraw
    Public cFormMBuilder As FormMBuilder
    Public cFormChart As FormChart
    Public cFormMap As FormMap
    Public cFormReport As FormReport
    Public cFormQuickImporter As FormQuickImporter
    Public cFormImportExport As FormImportExport
    Public cFormBrowser As FormBrowser
    Public cFormEditor As FormEditor
    Public cFormAddPoint As FormAddPoint
    Public cFormAddSection As FormAddSection
    Public cFormAddArea As FormAddArea
    Public cFormAddAlignment As FormAddAlignment
    Public cFormLayerHelper As FormLayerHelper
    Public cFormLicense As FormLicense

    ''' <summary>
    ''' Built from sys and a settings file; LoadSettingsDialog can later replace it with one read
    ''' from a user-chosen file.
    ''' </summary>
    Public DBSettings As DBSettings
    Public DBFormats As List(Of DBFormat)
    Public DBList As List(Of DB)
    Public FindList As List(Of DBFind)
    Public ReplaceList As List(Of DBReplace)

    Public Sub LoadGlobalSettings(Optional ByVal Filename As String = "")
        sys = New sysDefinition

        CheckSettings()
        DBSettings = New DBSettings(sys, Filename)

        CheckSettings()

        DBFormats = DBSettings.DBFormats
        DBList = DBSettings.DBList
        ' FindByDBID returns a match predicate; an entry with the empty Guid and a blank short
        ' name is added only when missing, so repeated loads do not duplicate it.
        If IsNothing(DBList.Find(DB.FindByDBID(Guid.Empty))) Then
            Dim newDB As DB
            newDB = New DB
            newDB.DBId = Guid.Empty
            newDB.DBShort = ""
            DBList.Add(newDB)
        End If


        FindList = DBSettings.FindList
        ReplaceList = DBSettings.ReplaceList

        'Note you need to do active to load data
        With FormMain.FormsFindList
            .Tag = "InActive"
            .DataSource = FindList
            .ValueMember = "Text"
            .DisplayMember = "Text"
            ' Setting DataSource selects the first entry, so the text is cleared while the Tag
            ' still reads InActive, before the box is switched on.
            .Text = ""
            .Tag = "Active"
        End With

        FormMain.bSetup.Text = sys.Setup

    End Sub

    Public Sub CheckSettings()
        'Automatic load of important system settings
        'Export all paths as strings
        'Values from register will overrule settings

        Dim I As Integer

        ' Any exception stops the remaining steps without notice, leaving later defaults unset,
        ' and callers get no error.
        Try
            ' In VB an unset (Nothing) string equals "", so these blank checks also catch fields
            ' that were never assigned.
            If sys.Setup = "" Then sys.Setup = "DK"

            'Calculate path
            sys.Path = Reflection.Assembly.GetExecutingAssembly.Location

            'Check for debug
            If InStr(sys.Path, "bin\Debug\CalraVan.exe", CompareMethod.Text) > 0 Then
                ' A debug build is pointed at the fixed install folder so it uses the installed
                ' data folders instead of the build output.
                sys.Path = "C:\CalraVan\Bin\CalraVan.exe"
            End If

            ' The exe part is stripped to leave the install folder. For example,
            ' C:\CalraVan\Bin\CalraVan.exe becomes C:\CalraVan (on Mono, / becomes \ first).
            sys.Path = sys.Path.Replace(IO.Path.DirectorySeparatorChar, "\")
            Change(sys.Path, "\Bin\CalraVan.exe", "")
            Change(sys.Path, "\Bin\Debug\CalraVan.exe", "")

            ' Registry.GetValue returns Nothing when the key is absent, which also compares equal
            ' to "", so a missing key is written too; both branches write, so the user key always
            ' ends holding sys.Path.
            If Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "Path", "") = "" Then
                Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "Path", sys.Path)
            ElseIf Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "Path", "") <> sys.Path Then
                Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "Path", sys.Path)
            End If

            Try
                ' Writing the machine-wide key normally needs administrator rights; its failure is
                ' ignored so startup continues.
                Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\CalraVan", "Path", sys.Path)
            Catch e As Exception

            End Try

            If sys.ConnectLicense = "" Then
                sys.ConnectLicense = "WS=""https://licenseserver.example/service.asmx"" DBShort=""CalraVanLicense"" DBType=""SQL Server"" Username=""<username>"" Password=""<password>"""
            End If

            ' Folders hang off the install path, so C:\CalraVan gives C:\CalraVan\Access. DbPath
            ' and WrkPath go through nz, so a value already present, such as one from the settings
            ' file on the second pass, is kept; the rest are always rebuilt.
            sys.AccPath = sys.Path & "\Access"
            sys.BinPath = sys.Path & "\Bin"
            sys.CachePath = sys.Path & "\Cache"
            sys.DbPath = nz(sys.DbPath, sys.Path & "\Db")
            sys.DefPath = sys.Path & "\Def"
            sys.ImagePath = sys.Path & "\Images"
            sys.LibPath = sys.Path & "\Lib"
            sys.MapPath = sys.Path & "\Map"
            sys.WrkPath = nz(sys.WrkPath, sys.Path & "\Work")

            'Check if directories exists. If not try to make them
            CheckDir(sys.AccPath)
            CheckDir(sys.CachePath)
            CheckDir(sys.DbPath)
            CheckDir(sys.DefPath)
            CheckDir(sys.ImagePath)
            CheckDir(sys.LibPath)
            CheckDir(sys.MapPath)
            CheckDir(sys.WrkPath)

            ' Each connection defaults to an Access database file in AccPath, for example
            ' C:\CalraVan\Access\GG20Sys.mdb. The matching DB name is set only in that case, so a
            ' connection from settings keeps its own name.
            If sys.ConnectSystem = "" Then
                sys.ConnectSystem = sys.AccPath & "\GG20Sys.mdb"
                sys.SystemDBName = "GG20Sys"
            End If

            If sys.ConnectImport = "" Then
                sys.ConnectImport = sys.AccPath & "\GG20Import.mdb"
                sys.ImportDBName = "GG20Import"
            End If

            If sys.ConnectQuickImport = "" Then
                sys.ConnectQuickImport = sys.AccPath & "\GG20QuickImport.mdb"
                sys.QuickImportDBName = "GG20QuickImport"
            End If

            If sys.ConnectDraw = "" Then
                sys.ConnectDraw = sys.AccPath & "\GG20Draw.mdb"
                sys.DrawDBName = "GG20Draw"
            End If

            If sys.ConnectChart = "" Then
                sys.ConnectChart = sys.AccPath & "\GG20Chart.mdb"
                sys.ChartDBName = "GG20Chart"
            End If

            If sys.ConnectMBuilder = "" Then
                sys.ConnectMBuilder = sys.AccPath & "\GG20MBuilder.mdb"
                sys.MBuilderDBName = "GG20MBuilder"
            End If

            If sys.ConnectGIS = "" Then
                sys.ConnectGIS = sys.AccPath & "\GG20GIS.mdb"
                sys.GISDBName = "GG20GIS"
            End If

            If sys.ConnectMap = "" Then
                sys.ConnectMap = sys.AccPath & "\GG20Map.mdb"
                sys.MapDBName = "GG20Map"
            End If

            ' The install folder comes from the registry, and the executable name is appended only
            ' when a folder was found.
            sys.MapInfoPath = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\MapInfo\MapInfo\Professional", "ProgramDirectory", "")
            If sys.MapInfoPath <> "" Then sys.MapInfoPath = sys.MapInfoPath & "\MAPINFOW.EXE"

            ' The registry install folder is used when present; otherwise two usual locations
            ' under Program Files are tried in order, with Dir returning "" meaning the file is
            ' absent. If neither exists the path is left blank.
            sys.GoogleEarthPath = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Google\Google Earth Plus", "InstallDir", "")

            If sys.GoogleEarthPath = "" Then
                sys.GoogleEarthPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Google\Google Earth\GoogleEarth.exe"
                If Dir(sys.GoogleEarthPath) = "" Then
                    sys.GoogleEarthPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Google\Google Earth\client\GoogleEarth.exe"
                    If Dir(sys.GoogleEarthPath) = "" Then
                        sys.GoogleEarthPath = ""
                    End If
                End If
            Else
                sys.GoogleEarthPath = sys.GoogleEarthPath & "\GoogleEarth.exe"
            End If

            If sys.UserName = "" Then
                sys.UserName = System.Security.Principal.WindowsIdentity.GetCurrent.Name
                I = InStr(sys.UserName, "/", CompareMethod.Text)
                If I > 0 Then sys.UserName = Mid(sys.UserName, I + 1)
                I = InStr(sys.UserName, "\", CompareMethod.Text)
                If I > 0 Then sys.UserName = Mid(sys.UserName, I + 1)
            End If

        Catch e As Exception

        End Try

    End Sub

    Public Sub CheckDir(ByVal Directory As String)
        Try
            ' A failure to create the folder is swallowed, so callers cannot assume the folder
            ' exists afterwards.
            If My.Computer.FileSystem.DirectoryExists(Directory) = False Then MkDir(Directory)
        Catch e As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick an XML settings file and rebuilds DBSettings from it; cancelling keeps
    ''' the current settings, and errors are shown in a message box.
    ''' </summary>
    Public Sub LoadSettingsDialog()

        Dim D As OpenFileDialog

        D = New OpenFileDialog

        Try

            'Load settings from selected file

            With D
                .DefaultExt = "xml"
                .Filter = "*.xml|*.xml|All files (*.*)|*.*"
                .FilterIndex = 1
                .Multiselect = False
                .RestoreDirectory = True
                .CheckFileExists = True
            End With

            'Call the ShowDialog method to show the dialog box.
            If D.ShowDialog() = DialogResult.OK Then
                DBSettings = New DBSettings(sys, D.FileName)
            End If

        Catch e As Exception
            MessageBox.Show(e.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Reads a settings file in the older DataSet XML layout and adds its pages, find entries and
    ''' replace entries to DBFormats, FindList and ReplaceList, which must already exist; entries
    ''' are appended, not replaced.
    ''' </summary>
    Private Sub ConvertSettings(ByVal SFile As String)
        'Convert from old settings format to new one

        Dim Settings As New DataSet

        Dim Load As DBFormat
        Dim rows() As DataRow
        Dim row2 As DataRow
        Dim x As Integer
        Dim dbrow As DataRow
        Dim NewDB As DB
        Dim row As DataRow

        Try

            ' With a missing file the DataSet stays empty, so Tables("DBPages") is Nothing and the
            ' Select below throws into the catch, which shows the error.
            If Dir(SFile) = "" Or SFile = "" Then
                'Cancel
            Else
                Settings.ReadXml(SFile, XmlReadMode.ReadSchema)
            End If

            'Start conversion

            '-------------------------------------------------------------------------------------
            '          Pages
            '-------------------------------------------------------------------------------------

            Load = New DBFormat("")

            ' Sorting by format and then short name groups each format's rows together, which the
            ' change test below relies on.
            rows = Settings.Tables("DBPages").Select("", "DBFormat, DBShort")

            Dim Row3 As Short

            For x = 0 To rows.Length - 1
                row2 = rows(x)

                If nz(row2.Item("DBFormat"), "") = "GeoGIS" Then
                    Row3 = 0
                End If

                'Create new DBFormat if needed

                If Load.DBFormat <> nz(row2.Item("DBFormat"), "") Then
                    Load = New DBFormat(nz(row2.Item("DBFormat"), ""))
                    DBFormats.Add(Load)
                End If

                'Make db
                NewDB = New DB(Nothing)
                NewDB.DBShort = nz(row2.Item("DBShort"), "")
                NewDB.DBType = nz(row2.Item("DBType"), "")
                NewDB.DBFormat = Load
                NewDB.DBConnect = nz(row2.Item("DB"), "")
                NewDB.DBDate = #1/1/1900#
                NewDB.DBActive = True
                ' Each converted database goes into its own format's DBList, not into the global
                ' DBList.
                Load.DBList.Add(NewDB)

            Next
            '-------------------------------------------------------------------------------------
            '          Find list
            '-------------------------------------------------------------------------------------
            Dim Find As DBFind

            For Each row In Settings.Tables("FindList").Rows
                Find = New DBFind(nz(row.Item("Text"), ""))
                FindList.Add(Find)
            Next

            '-------------------------------------------------------------------------------------
            '          Replace list
            '-------------------------------------------------------------------------------------

            Dim Replace As DBReplace

            For Each row In Settings.Tables("ReplaceList").Rows
                Replace = New DBReplace(nz(row.Item("Text"), ""))
                ReplaceList.Add(Replace)
            Next

            Settings = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try

    End Sub

End Module
