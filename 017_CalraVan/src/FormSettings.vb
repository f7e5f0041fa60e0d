' Edits where the program finds its eight databases (system, import, quick import, draw, chart,
' MBuilder, GIS and map) and its application, database and work folders, all held on one shared
' sysDefinition object. The constructor binds each type combo to a private copy of a small type
' table and each name combo to the DB list of its matching format. It then loads the current
' values from Sys while bLoading makes the SelectedValueChanged handlers do nothing. Save writes
' the controls back to Sys, derives the folders, persists them and offers a reload. Restore
' rebuilds every value from the executable's location. Option Compare Text makes string
' comparisons here case-insensitive.
Option Compare Text
Imports SystemUtilities2.sysDefinition
Imports DBUtilities.dbMisc
Imports QuickImportUtilities.QuickImportFunctions
Imports ImportUtilities2.ImportFunctions
Imports DrawUtilities2.DrawFunctions
Imports Telerik.WinControls.UI

Imports MetaDataUtilities2
Imports SystemUtilities2
Imports SQLUtilities.SQLFunctions
Imports ChartUtilities2
Imports Utilities.Strings

Public Class FormSettings
    Public Sys As sysDefinition
    Public ConnectSystem As String
    Public ConnectImport As String
    Public ConnectQuickImport As String
    Public ConnectDraw As String
    Public ConnectChart As String
    Public ConnectDraw3D As String
    Public ConnectMBuilder As String
    Public ConnectGIS As String
    Public ConnectMap As String
    ''' <summary>
    ''' Holds the database type choices as an id and a label. Each type combo is bound to its own
    ''' Copy, so no two combos share one table. The ids stored here are the values the selection
    ''' handlers match against DB.DBType.
    ''' </summary>
    Dim DBTypeTab As New DataTable
    ''' <summary>
    ''' True only while the constructor fills the controls. The SelectedValueChanged handlers check
    ''' it so that setting SelectedValue during loading keeps the connection text read from Sys
    ''' instead of replacing it with the list entry's text.
    ''' </summary>
    Dim bLoading As Boolean

    Public Sub New(ByVal Sys As sysDefinition)

        Try
            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Me.Sys = Sys
            ' Language reads Sys.Setup, so it must run after Sys is assigned.
            Call Language()

            bLoading = True

            DBTypeTab.Columns.Add("DBTypeId", GetType(Integer))
            DBTypeTab.Columns.Add("DBType", GetType(String))

            Call AddDataRow(DBTypeTab, 0, "MSAccess")
            Call AddDataRow(DBTypeTab, 1, "SQLServer")
            Call AddDataRow(DBTypeTab, 5, "WebService")

            DBSystemType.DataSource = DBTypeTab.Copy
            DBSystemType.ValueMember = "DBTypeId"
            DBSystemType.DisplayMember = "DBType"

            Try
                ' Each name lookup has its own empty Catch. If a format lookup fails, that combo
                ' is left unbound and the remaining combos and the values from Sys still load.
                DBSystem.DataSource = DBFormats.Find(DBFormat.FindByDBFormat("CalraVanSystem")).DBList
                DBSystem.ValueMember = "DBShort"
                DBSystem.DisplayMember = "DBShort"
            Catch ex As Exception
            End Try

            DBImportType.DataSource = DBTypeTab.Copy
            DBImportType.ValueMember = "DBTypeId"
            DBImportType.DisplayMember = "DBType"

            Try
                DBImport.DataSource = DBFormats.Find(DBFormat.FindByDBFormat("CalraVanImport")).DBList
                DBImport.ValueMember = "DBShort"
                DBImport.DisplayMember = "DBShort"
            Catch ex As Exception
            End Try

            DBQuickImportType.DataSource = DBTypeTab.Copy
            DBQuickImportType.ValueMember = "DBTypeId"
            DBQuickImportType.DisplayMember = "DBType"

            Try
                DBQuickImport.DataSource = DBFormats.Find(DBFormat.FindByDBFormat("CalraVanQuickImport")).DBList
                DBQuickImport.ValueMember = "DBShort"
                DBQuickImport.DisplayMember = "DBShort"
            Catch ex As Exception
            End Try

            DBDrawType.DataSource = DBTypeTab.Copy
            DBDrawType.ValueMember = "DBTypeId"
            DBDrawType.DisplayMember = "DBType"

            Try
                DBDraw.DataSource = DBFormats.Find(DBFormat.FindByDBFormat("CalraVanDraw")).DBList
                DBDraw.ValueMember = "DBShort"
                DBDraw.DisplayMember = "DBShort"
            Catch ex As Exception
            End Try

            DBChartType.DataSource = DBTypeTab.Copy
            DBChartType.ValueMember = "DBTypeId"
            DBChartType.DisplayMember = "DBType"

            Try
                DBChart.DataSource = DBFormats.Find(DBFormat.FindByDBFormat("CalraVanChart")).DBList
                DBChart.ValueMember = "DBShort"
                DBChart.DisplayMember = "DBShort"
            Catch ex As Exception
            End Try

            DBMBuilderType.DataSource = DBTypeTab.Copy
            DBMBuilderType.ValueMember = "DBTypeId"
            DBMBuilderType.DisplayMember = "DBType"

            Try
                DBMBuilder.DataSource = DBFormats.Find(DBFormat.FindByDBFormat("CalraVanMBuilder")).DBList
                DBMBuilder.ValueMember = "DBShort"
                DBMBuilder.DisplayMember = "DBShort"
            Catch ex As Exception
            End Try

            DBGISType.DataSource = DBTypeTab.Copy
            DBGISType.ValueMember = "DBTypeId"
            DBGISType.DisplayMember = "DBType"

            Try
                DBGIS.DataSource = DBFormats.Find(DBFormat.FindByDBFormat("CalraVanGIS")).DBList
                DBGIS.ValueMember = "DBShort"
                DBGIS.DisplayMember = "DBShort"
            Catch ex As Exception
            End Try

            DBMapType.DataSource = DBTypeTab.Copy
            DBMapType.ValueMember = "DBTypeId"
            DBMapType.DisplayMember = "DBType"

            Try
                DBMap.DataSource = DBFormats.Find(DBFormat.FindByDBFormat("CalraVanMap")).DBList
                DBMap.ValueMember = "DBShort"
                DBMap.DisplayMember = "DBShort"
            Catch ex As Exception
            End Try

            ' SelectedValue is matched against DBShort. Because bLoading is still True, no handler
            ' overwrites the connect text set on the next line.
            DBSystem.SelectedValue = Sys.SystemDBName
            DBSystemConnect.Text = Sys.ConnectSystem

            DBImport.SelectedValue = Sys.ImportDBName
            DBImportConnect.Text = Sys.ConnectImport

            DBQuickImport.SelectedValue = Sys.QuickImportDBName
            DBQuickImportConnect.Text = Sys.ConnectQuickImport

            DBDraw.SelectedValue = Sys.DrawDBName
            DBDrawConnect.Text = Sys.ConnectDraw

            DBChart.SelectedValue = Sys.ChartDBName
            DBChartConnect.Text = Sys.ConnectChart

            DBMBuilder.SelectedValue = Sys.MBuilderDBName
            DBMBuilderConnect.Text = Sys.ConnectMBuilder

            DBGIS.SelectedValue = Sys.GISDBName
            DBGISConnect.Text = Sys.ConnectGIS

            DBMap.SelectedValue = Sys.MapDBName
            DBMapConnect.Text = Sys.ConnectMap

            AppPath.Text = Sys.Path
            DbPath.Text = Sys.DbPath
            WorkPath.Text = Sys.WrkPath
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Resetting bLoading in Finally lets the selection handlers work again even if loading
            ' threw part way through.
            bLoading = False
        End Try

    End Sub

    Private Sub Language()
        ' Sys.Setup is compared without regard to case. Any value other than "DK" gives the
        ' English captions.
        If Sys.Setup = "DK" Then
            Me.Text = "System Databaser"
            lblDBSystem.Text = "System Database:"
            lblDBImport.Text = "Import Database:"
            lblDBQuickImport.Text = "Quick Import Database:"
            lblDBDraw.Text = "Tegnings Database:"
            lblDBChart.Text = "Graf Database:"
            lblMBuilder.Text = "Model Database:"
            lblDBGIS.Text = "GIS Udtræks Database:"
            lblDBMap.Text = "Kort Database:"
            lblDBType.Text = "Database Type"
            lblDBName.Text = "Database Navn"
            lblDBConnect.Text = "Database Link"

            lblAppPath.Text = "Folder - Applikation:"
            lblDbPath.Text = "Folder - Databaser:"
            lblWorkPath.Text = "Folder - Arbejdsområde:"

            bDefault.Text = "Standard"
            bSave.Text = "Opdater"
            bExit.Text = "Exit"
        Else
            Me.Text = "System Databases"
            lblDBSystem.Text = "System Database:"
            lblDBImport.Text = "Import Database:"
            lblDBQuickImport.Text = "Quick Import Database:"
            lblDBDraw.Text = "Drawing Database:"
            lblDBChart.Text = "Graf Database:"
            lblMBuilder.Text = "MBuilder Database:"
            lblDBGIS.Text = "GIS Export Database:"
            lblDBMap.Text = "Map Database:"
            lblDBType.Text = "Database Type"
            lblDBName.Text = "Database Navn"
            lblDBConnect.Text = "Database Link"
            bDefault.Text = "Restore"
            bSave.Text = "Save"
            bExit.Text = "Exit"
        End If
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' A form with no parent is closed directly. Any parent it has is cast to a Telerik docking
        ' HostWindow and that host window is closed instead, which removes the docked form with
        ' it.
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

    Private Sub bSave_Click(sender As Object, e As EventArgs) Handles bSave.Click
        Try
            ' DisplayMember and ValueMember are both DBShort, so the combo Text is the short
            ' database name that was read from Sys.SystemDBName on load.
            Sys.SystemDBName = DBSystem.Text
            Sys.ConnectSystem = DBSystemConnect.Text

            Sys.ImportDBName = DBImport.Text
            Sys.ConnectImport = DBImportConnect.Text

            Sys.QuickImportDBName = DBQuickImport.Text
            Sys.ConnectQuickImport = DBQuickImportConnect.Text

            Sys.DrawDBName = DBDraw.Text
            Sys.ConnectDraw = DBDrawConnect.Text

            Sys.ChartDBName = DBChart.Text
            Sys.ConnectChart = DBChartConnect.Text

            Sys.MBuilderDBName = DBMBuilder.Text
            Sys.ConnectMBuilder = DBMBuilderConnect.Text

            Sys.GISDBName = DBGIS.Text
            Sys.ConnectGIS = DBGISConnect.Text

            Sys.MapDBName = DBMap.Text
            Sys.ConnectMap = DBMapConnect.Text

            Sys.Path = AppPath.Text

            ' Every folder is derived again from the application folder. For example, an AppPath
            ' of D:\CV gives D:\CV\Access, D:\CV\Db and D:\CV\Work.
            Sys.AccPath = Sys.Path & "\Access"
            Sys.BinPath = Sys.Path & "\Bin"
            Sys.CachePath = Sys.Path & "\Cache"
            Sys.DbPath = Sys.Path & "\Db"
            Sys.DefPath = Sys.Path & "\Def"
            Sys.ImagePath = Sys.Path & "\Images"
            Sys.LibPath = Sys.Path & "\Lib"
            Sys.MapPath = Sys.Path & "\Map"
            Sys.WrkPath = Sys.Path & "\Work"

            ' This runs after the derivation so the Db and Work folders from their boxes replace
            ' the derived ones. The derived values are passed as the second argument to nz.
            Sys.DbPath = nz(DbPath.Text, Sys.DbPath)
            Sys.WrkPath = nz(WorkPath.Text, Sys.WrkPath)

            ' The settings are saved before the prompt, so pressing Cancel still keeps the new
            ' values. Cancel only skips the reload and leaves the form open.
            DBSettings.Save(Sys)
            If MsgBox("This function requires the system to reload. Do you want to proceed?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                ' Reload runs on the main form held in GlobalSettings. This form is closed
                ' afterwards, in the same way as the Exit button.
                GlobalSettings.cFormMain.Reload()

                If IsNothing(Me.Parent) Then
                    Me.Close()
                Else
                    CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bFindDBSystem_Click(sender As Object, e As EventArgs) Handles bFindDBSystem.Click
        ' The selected type id is passed to FindDB. An empty result leaves the current connect
        ' text unchanged. The other Find buttons follow the same pattern for their own type combo
        ' and connect box.
        Dim Connect As String = DBModule.FindDB(DBSystemType.SelectedValue, "", False, False)

        If Connect <> "" Then
            DBSystemConnect.Text = Connect
        End If
    End Sub

    Private Sub bFindDBImport_Click(sender As Object, e As EventArgs) Handles bFindDBImport.Click
        Dim Connect As String = DBModule.FindDB(DBImportType.SelectedValue, "", False, False)

        If Connect <> "" Then
            DBImportConnect.Text = Connect
        End If
    End Sub

    Private Sub bFindDBQuickImport_Click(sender As Object, e As EventArgs) Handles bFindDBQuickImport.Click
        Dim Connect As String = DBModule.FindDB(DBQuickImportType.SelectedValue, "", False, False)

        If Connect <> "" Then
            DBQuickImportConnect.Text = Connect
        End If
    End Sub

    Private Sub bFindDBDrawing_Click(sender As Object, e As EventArgs) Handles bFindDBDraw.Click
        Dim Connect As String = DBModule.FindDB(DBDrawType.SelectedValue, "", False, False)

        If Connect <> "" Then
            DBDrawConnect.Text = Connect
        End If
    End Sub

    Private Sub bFindDBCAD_Click(sender As Object, e As EventArgs) Handles bFindDBChart.Click
        Dim Connect As String = DBModule.FindDB(DBChartType.SelectedValue, "", False, False)

        If Connect <> "" Then
            DBChartConnect.Text = Connect
        End If
    End Sub

    Private Sub bFindDBMBuilder_Click(sender As Object, e As EventArgs) Handles bFindDBMBuilder.Click
        Dim Connect As String = DBModule.FindDB(DBMBuilderType.SelectedValue, "", False, False)

        If Connect <> "" Then
            DBMBuilderConnect.Text = Connect
        End If
    End Sub

    Private Sub bFindDBGIS_Click(sender As Object, e As EventArgs) Handles bFindDBGIS.Click
        Dim Connect As String = DBModule.FindDB(DBGISType.SelectedValue, "", False, False)

        If Connect <> "" Then
            DBGISConnect.Text = Connect
        End If
    End Sub

    Private Sub bFindDBMap_Click(sender As Object, e As EventArgs) Handles bFindDBMap.Click
        Dim Connect As String = DBModule.FindDB(DBMapType.SelectedValue, "", False, False)

        If Connect <> "" Then
            DBMapConnect.Text = Connect
        End If
    End Sub

    Private Sub FormSettings_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Try
            '### QuickFix Due To wrong AnchorStyles in Telerik
            DBSystemType.Select(0, 0)
            DBImportType.Select(0, 0)
            DBDrawType.Select(0, 0)
            DBChartType.Select(0, 0)
            DBMBuilderType.Select(0, 0)
            DBGISType.Select(0, 0)
            DBMapType.Select(0, 0)

            DBSystem.Select(0, 0)
            DBImport.Select(0, 0)
            DBDraw.Select(0, 0)
            DBChart.Select(0, 0)
            DBMBuilder.Select(0, 0)
            DBGIS.Select(0, 0)
            DBMap.Select(0, 0)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub DBSystem_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBSystem.SelectedValueChanged
        ' Changes made while loading are ignored. After loading, choosing a name fills in the type
        ' and connection stored on that DB entry, replacing whatever was typed in the connect box.
        If bLoading Then Exit Sub

        ' The selected item is treated as a DB from the DBList bound in the constructor. Its
        ' DBType must be one of the DBTypeTab ids for the type combo to show a match.
        Dim SelectedDB As DB = DBSystem.SelectedItem

        DBSystemType.SelectedValue = SelectedDB.DBType

        DBSystemConnect.Text = SelectedDB.DBConnect

    End Sub

    Private Sub DBMap_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBMap.SelectedValueChanged
        ' This handler has the same behaviour as DBSystem's, applied to the map row.
        If bLoading Then Exit Sub

        Dim SelectedDB As DB = DBMap.SelectedItem

        DBMapType.SelectedValue = SelectedDB.DBType

        DBMapConnect.Text = SelectedDB.DBConnect
    End Sub

    Private Sub DBDrawing_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBDraw.SelectedValueChanged
        If bLoading Then Exit Sub

        Dim SelectedDB As DB = DBDraw.SelectedItem

        DBDrawType.SelectedValue = SelectedDB.DBType

        DBDrawConnect.Text = SelectedDB.DBConnect

    End Sub

    Private Sub DBCAD_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBChart.SelectedValueChanged
        If bLoading Then Exit Sub

        Dim SelectedDB As DB = DBChart.SelectedItem

        DBChartType.SelectedValue = SelectedDB.DBType

        DBChartConnect.Text = SelectedDB.DBConnect

    End Sub

    Private Sub DBMBuilder_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBMBuilder.SelectedValueChanged
        If bLoading Then Exit Sub

        Dim SelectedDB As DB = DBMBuilder.SelectedItem

        DBMBuilderType.SelectedValue = SelectedDB.DBType

        DBMBuilderConnect.Text = SelectedDB.DBConnect

    End Sub

    Private Sub DBGIS_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBGIS.SelectedValueChanged
        If bLoading Then Exit Sub

        Dim SelectedDB As DB = DBGIS.SelectedItem

        DBGISType.SelectedValue = SelectedDB.DBType

        DBGISConnect.Text = SelectedDB.DBConnect

    End Sub

    Private Sub DBImport_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBImport.SelectedValueChanged
        If bLoading Then Exit Sub

        Dim SelectedDB As DB = DBImport.SelectedItem

        DBImportType.SelectedValue = SelectedDB.DBType

        DBImportConnect.Text = SelectedDB.DBConnect

    End Sub

    Private Sub bDefault_Click(sender As Object, e As EventArgs) Handles bDefault.Click
        Try
            ' The derived folders below assume Sys.Path is the install root. For example,
            ' C:\CalraVan gives C:\CalraVan\Access and C:\CalraVan\Db.
            Sys.Path = System.Reflection.Assembly.GetExecutingAssembly.Location

            ' When the program runs from a bin\Debug build folder, a fixed install path is used
            ' instead of the build location. The test ignores case.
            If InStr(Sys.Path, "bin\Debug\CalraVan.exe", CompareMethod.Text) > 0 Then Sys.Path = "C:\CalraVan\Bin\CalraVan.exe"

            change(Sys.Path, "\Bin\CalraVan.exe", "")
            change(Sys.Path, "\Bin\Debug\CalraVan.exe", "")
            Sys.AccPath = Sys.Path & "\Access"
            Sys.BinPath = Sys.Path & "\Bin"
            Sys.CachePath = Sys.Path & "\Cache"
            Sys.DbPath = Sys.Path & "\Db"
            Sys.DefPath = Sys.Path & "\Def"
            Sys.ImagePath = Sys.Path & "\Images"
            Sys.LibPath = Sys.Path & "\Lib"
            Sys.MapPath = Sys.Path & "\Map"
            Sys.WrkPath = Sys.Path & "\Work"

            ' Every derived folder except BinPath goes through CheckDir before the database files
            ' inside them are named.
            CheckDir(Sys.AccPath)
            CheckDir(Sys.CachePath)
            CheckDir(Sys.DbPath)
            CheckDir(Sys.DefPath)
            CheckDir(Sys.ImagePath)
            CheckDir(Sys.LibPath)
            CheckDir(Sys.MapPath)
            CheckDir(Sys.WrkPath)

            ' Each database is given an .mdb file under the Access folder plus a matching short
            ' name. For example, the root C:\CalraVan gives C:\CalraVan\Access\GG20Sys.mdb for the
            ' system database.
            Sys.ConnectSystem = Sys.AccPath & "\GG20Sys.mdb"
            Sys.SystemDBName = "GG20Sys"

            Sys.ConnectImport = Sys.AccPath & "\GG20Import.mdb"
            Sys.ImportDBName = "GG20Import"


            Sys.ConnectDraw = Sys.AccPath & "\GG20Draw.mdb"
            Sys.DrawDBName = "GG20Draw"

            Sys.ConnectChart = Sys.AccPath & "\GG20Chart.mdb"
            Sys.ChartDBName = "GG20Chart"

            Sys.ConnectQuickImport = Sys.AccPath & "\GG20QuickImport.mdb"
            Sys.QuickImportDBName = "GG20QuickImport"

            ' Draw3D is reset on Sys as well, even though no control on this form shows it.
            Sys.ConnectDraw3D = Sys.AccPath & "\GG20Draw3D.mdb"
            Sys.Draw3DDBName = "GG20Draw3D"

            Sys.ConnectMBuilder = Sys.AccPath & "\GG20MBuilder.mdb"
            Sys.MBuilderDBName = "GG20MBuilder"

            Sys.ConnectGIS = Sys.AccPath & "\GG20GIS.mdb"
            Sys.GISDBName = "GG20GIS"

            Sys.ConnectMap = Sys.AccPath & "\GG20Map.mdb"
            Sys.MapDBName = "GG20Map"

            ' bLoading is False here, so setting SelectedValue can run the selection handler,
            ' which copies that entry's own connection into the box. The next line then writes the
            ' default back, so the order of these two lines matters.
            DBSystem.SelectedValue = Sys.SystemDBName
            DBSystemConnect.Text = Sys.ConnectSystem

            DBImport.SelectedValue = Sys.ImportDBName
            DBImportConnect.Text = Sys.ConnectImport

            DBDraw.SelectedValue = Sys.DrawDBName
            DBDrawConnect.Text = Sys.ConnectDraw

            DBChart.SelectedValue = Sys.ChartDBName
            DBChartConnect.Text = Sys.ConnectChart

            DBQuickImport.SelectedValue = Sys.QuickImportDBName
            DBQuickImportConnect.Text = Sys.ConnectQuickImport

            DBMBuilder.SelectedValue = Sys.MBuilderDBName
            DBMBuilderConnect.Text = Sys.ConnectMBuilder

            DBGIS.SelectedValue = Sys.GISDBName
            DBGISConnect.Text = Sys.ConnectGIS

            DBMap.SelectedValue = Sys.MapDBName
            DBMapConnect.Text = Sys.ConnectMap

            ' Restore changes only Sys and the controls. The defaults are written to storage only
            ' when Save is pressed.
            AppPath.Text = Sys.Path
            DbPath.Text = Sys.DbPath
            WorkPath.Text = Sys.WrkPath
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bBackup_Click(sender As Object, e As EventArgs) Handles bBackup.Click
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bFindAppPath_Click(sender As Object, e As EventArgs) Handles bFindAppPath.Click
        Try
            ' The browser opens at the stored Sys.Path, not at the current box text.
            ' ShowNewFolderButton is False, so only an existing folder can be picked.
            Dim browser As New FolderBrowserDialog()

            browser.SelectedPath = Sys.Path
            browser.Description = "Select Application Path"
            browser.ShowNewFolderButton = False

            browser.ShowDialog(Me)

            ' An empty SelectedPath leaves the box unchanged.
            If browser.SelectedPath <> "" Then
                AppPath.Text = browser.SelectedPath
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bFindDbPath_Click(sender As Object, e As EventArgs) Handles bFindDbPath.Click
        Try
            Dim browser As New FolderBrowserDialog()

            ' The database folder browser starts at the stored Sys.DbPath and does not offer to
            ' create a new folder.
            browser.SelectedPath = Sys.DbPath
            browser.Description = "Select Database Path"
            browser.ShowNewFolderButton = False

            browser.ShowDialog(Me)

            If browser.SelectedPath <> "" Then
                DbPath.Text = browser.SelectedPath
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bFindWorkPath_Click(sender As Object, e As EventArgs) Handles bFindWorkPath.Click
        Try
            Dim browser As New FolderBrowserDialog()

            ' The work folder browser starts at the stored Sys.WrkPath. A path chosen here takes
            ' effect only through Save, where it replaces the folder derived from AppPath.
            browser.SelectedPath = Sys.WrkPath
            browser.Description = "Select Work Path"
            browser.ShowNewFolderButton = False

            browser.ShowDialog(Me)

            If browser.SelectedPath <> "" Then
                WorkPath.Text = browser.SelectedPath
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
