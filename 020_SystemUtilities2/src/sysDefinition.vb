' Holds one installation's settings: database names and connection strings for each subsystem,
' folder paths, GIS options and two flags. Load(DataRow) fills the public fields from a settings
' row, and Update and Save write them back into a row with the same columns. Load() and SaveDB go
' to the System table through ConnectSystem, so that field must be filled first, usually by
' Load(DataRow). Load() refreshes only Setup and Version, and SaveDB writes only Setup. Every
' method catches its own exceptions and shows them in a message box instead of passing them to the
' caller.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

Public Class sysDefinition
    Public UserDBName As String
    Public ConnectUser As String
    Public SystemDBName As String
    Public ConnectSystem As String
    Public ImportDBName As String
    Public ConnectImport As String
    Public QuickImportDBName As String
    Public ConnectQuickImport As String
    Public DrawDBName As String
    Public ConnectDraw As String
    Public ChartDBName As String
    Public ConnectChart As String
    Public Draw3DDBName As String
    Public ConnectDraw3D As String
    Public MBuilderDBName As String
    Public ConnectMBuilder As String
    Public GISDBName As String
    Public ConnectGIS As String
    Public MapDBName As String
    Public ConnectMap As String
    Public Setup As String
    Public Version As String
    ''' <summary>
    ''' None of the Load methods or the constructors here set InstallationId through LoginDate, so
    ''' callers must assign them.
    ''' </summary>
    Public InstallationId As Guid
    Public CompanyId As Guid
    Public CompanyName As String
    Public CompanyCode As String
    Public UserId As Guid
    Public UserName As String
    Public UserMail As String
    Public LoginDate As Date
    ''' <summary>
    ''' Never read from a row and never written by Update; Load(DataRow) always sets it to the same
    ''' fixed text.
    ''' </summary>
    Public ConnectLicense As String
    Public CachePath As String
    ''' <summary>
    ''' Load(DataRow) passes -999 as the fallback for this field when it reads the row.
    ''' </summary>
    Public MaxCacheTime As Integer
    Public Path As String
    Public AccPath As String
    Public BinPath As String
    Public DbPath As String
    Public DefPath As String
    Public LibPath As String
    Public ImagePath As String
    Public MapPath As String
    Public WrkPath As String
    Public ArcGISPath As String
    Public MapInfoPath As String
    Public GoogleEarthPath As String
    Public QGISPath As String
    ''' <summary>
    ''' Load(DataRow) and Update both use -999 as the fallback, as they do for MaxCacheTime.
    ''' </summary>
    Public GISType As Integer
    Public HistOn As Boolean
    Private ConfirmUpdates As Boolean
    Public AdvancedMenu As Boolean = False

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Load has its own Try block, so the object is always created. Fields read before a failing
    ''' column keep their values, and later fields stay at their defaults.
    ''' </summary>
    Public Sub New(ByVal DataRow As DataRow)
        Try
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            Dim SQLTable As DataTable
            ' The row's table is checked for column names, because the drawing and 3D columns can
            ' appear under either of two names.
            SQLTable = DataRow.Table

            ' Each value goes through Utilities.Strings.nz with a default that suits the field: ""
            ' for text, -999 for numbers and False for flags. A missing column throws, which stops
            ' the load at that point.
            SystemDBName = Utilities.Strings.nz(DataRow("SystemDBName"), "")
            ConnectSystem = Utilities.Strings.nz(DataRow("ConnectSystem"), "")
            ImportDBName = Utilities.Strings.nz(DataRow("ImportDBName"), "")
            ConnectImport = Utilities.Strings.nz(DataRow("ConnectImport"), "")
            QuickImportDBName = Utilities.Strings.nz(DataRow("QuickImportDBName"), "")
            ConnectQuickImport = Utilities.Strings.nz(DataRow("ConnectQuickImport"), "")
            ' If the table has DrawingDBName, the drawing pair is read from DrawingDBName and
            ' ConnectDrawing. Update always writes DrawDBName and ConnectDraw, so a row loaded
            ' under the first names is saved under the second.
            If SQLTable.Columns.Contains("DrawingDBName") Then
                DrawDBName = Utilities.Strings.nz(DataRow("DrawingDBName"), "")
                ConnectDraw = Utilities.Strings.nz(DataRow("ConnectDrawing"), "")
            Else
                DrawDBName = Utilities.Strings.nz(DataRow("DrawDBName"), "")
                ConnectDraw = Utilities.Strings.nz(DataRow("ConnectDraw"), "")
            End If
            ' The same alternate-name rule applies here: CADDBName and ConnectCAD are read if
            ' present, but Update writes Draw3DDBName and ConnectDraw3D.
            If SQLTable.Columns.Contains("CADDBName") Then
                Draw3DDBName = Utilities.Strings.nz(DataRow("CADDBName"), "")
                ConnectDraw3D = Utilities.Strings.nz(DataRow("ConnectCAD"), "")
            Else
                Draw3DDBName = Utilities.Strings.nz(DataRow("Draw3DDBName"), "")
                ConnectDraw3D = Utilities.Strings.nz(DataRow("ConnectDraw3D"), "")
            End If
            ChartDBName = Utilities.Strings.nz(DataRow("ChartDBName"), "")
            ConnectChart = Utilities.Strings.nz(DataRow("ConnectChart"), "")
            MBuilderDBName = Utilities.Strings.nz(DataRow("MBuilderDBName"), "")
            ConnectMBuilder = Utilities.Strings.nz(DataRow("ConnectMBuilder"), "")
            GISDBName = Utilities.Strings.nz(DataRow("GISDBName"), "")
            ConnectGIS = Utilities.Strings.nz(DataRow("ConnectGIS"), "")
            MapDBName = Utilities.Strings.nz(DataRow("MapDBName"), "")
            ConnectMap = Utilities.Strings.nz(DataRow("ConnectMap"), "")
            Setup = Utilities.Strings.nz(DataRow("Setup"), "")
            Version = Utilities.Strings.nz(DataRow("Version"), "")
            UserName = Utilities.Strings.nz(DataRow("UserName"), "")
            ' Assigned a constant rather than a column value, so it is identical for every row
            ' loaded.
            ConnectLicense = "WS=""https://licenseserver.example/service.asmx"" DBShort=""CalraVanLicense"" DBType=""SQL Server"" Username=""<license-username>"" Password=""<license-password>"""
            CachePath = Utilities.Strings.nz(DataRow("CachePath"), "")
            MaxCacheTime = Utilities.Strings.nz(DataRow("MaxCacheTime"), -999)
            Path = Utilities.Strings.nz(DataRow("Path"), "")
            AccPath = Utilities.Strings.nz(DataRow("AccPath"), "")
            BinPath = Utilities.Strings.nz(DataRow("BinPath"), "")
            DbPath = Utilities.Strings.nz(DataRow("DbPath"), "")
            DefPath = Utilities.Strings.nz(DataRow("DefPath"), "")
            LibPath = Utilities.Strings.nz(DataRow("LibPath"), "")
            ImagePath = Utilities.Strings.nz(DataRow("ImagePath"), "")
            MapPath = Utilities.Strings.nz(DataRow("MapPath"), "")
            WrkPath = Utilities.Strings.nz(DataRow("WrkPath"), "")
            ArcGISPath = Utilities.Strings.nz(DataRow("ArcGISPath"), "")
            MapInfoPath = Utilities.Strings.nz(DataRow("MapInfoPath"), "")
            GoogleEarthPath = Utilities.Strings.nz(DataRow("GoogleEarthPath"), "")
            QGISPath = Utilities.Strings.nz(DataRow("QGISPath"), "")
            GISType = Utilities.Strings.nz(DataRow("GISType"), -999)
            HistOn = Utilities.Strings.nz(DataRow("HistOn"), False)
            AdvancedMenu = Utilities.Strings.nz(DataRow("AdvancedMenu"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads only Setup and Version and leaves every other field as it was. This lets Load()
    ''' refresh those two values from the System table without clearing the paths and connections.
    ''' </summary>
    Public Sub LoadSimple(ByVal DataRow As DataRow)
        Try
            Dim SQLTable As DataTable
            SQLTable = DataRow.Table
            Setup = Utilities.Strings.nz(DataRow("Setup"), "")
            Version = Utilities.Strings.nz(DataRow("Version"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Load()
        Dim ErrorMessage As String = ""
        Try
            ' TOP 1 means the loop runs at most once. An empty System table leaves Setup and
            ' Version unchanged, and no error is shown.
            Dim SystemTable As DataTable = New DBUtilities.dbTable((ConnectSystem), "SELECT Top 1 * FROM System", "System", False, False, ErrorMessage, Nothing).DataTable
            For Each DataRow As DataRow In SystemTable.Rows
                LoadSimple(DataRow)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub
    ''' <summary>
    ''' Update fills the new row before it is added to the table. Update swallows its own errors, so
    ''' a partly filled row is still added.
    ''' </summary>
    Public Sub Save(ByVal DataTable As DataTable)
        Try
            Dim DataRow As DataRow
            DataRow = DataTable.NewRow
            Update(DataRow)
            DataTable.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The target row must have every column named below. The user id, the company fields and
    ''' ConnectLicense are not written.
    ''' </summary>
    Public Sub Update(ByVal DataRow As DataRow)
        Try
            ' Utilities.Strings.nulv gets the same defaults that Load(DataRow) uses with nz, so a
            ' field that round-trips keeps its type.
            DataRow("SystemDBName") = Utilities.Strings.nulv(SystemDBName, "")
            DataRow("ConnectSystem") = Utilities.Strings.nulv(ConnectSystem, "")
            DataRow("ImportDBName") = Utilities.Strings.nulv(ImportDBName, "")
            DataRow("ConnectImport") = Utilities.Strings.nulv(ConnectImport, "")
            DataRow("QuickImportDBName") = Utilities.Strings.nulv(QuickImportDBName, "")
            DataRow("ConnectQuickImport") = Utilities.Strings.nulv(ConnectQuickImport, "")
            DataRow("DrawDBName") = Utilities.Strings.nulv(DrawDBName, "")
            DataRow("ConnectDraw") = Utilities.Strings.nulv(ConnectDraw, "")
            DataRow("ChartDBName") = Utilities.Strings.nulv(ChartDBName, "")
            DataRow("ConnectChart") = Utilities.Strings.nulv(ConnectChart, "")
            DataRow("Draw3DDBName") = Utilities.Strings.nulv(Draw3DDBName, "")
            DataRow("ConnectDraw3D") = Utilities.Strings.nulv(ConnectDraw3D, "")
            DataRow("MBuilderDBName") = Utilities.Strings.nulv(MBuilderDBName, "")
            DataRow("ConnectMBuilder") = Utilities.Strings.nulv(ConnectMBuilder, "")
            DataRow("GISDBName") = Utilities.Strings.nulv(GISDBName, "")
            DataRow("ConnectGIS") = Utilities.Strings.nulv(ConnectGIS, "")
            DataRow("MapDBName") = Utilities.Strings.nulv(MapDBName, "")
            DataRow("ConnectMap") = Utilities.Strings.nulv(ConnectMap, "")
            DataRow("Setup") = Utilities.Strings.nulv(Setup, "")
            DataRow("Version") = Utilities.Strings.nulv(Version, "")
            ' This column is "Username", while Load(DataRow) reads "UserName".
            DataRow("Username") = Utilities.Strings.nulv(UserName, "")
            DataRow("CachePath") = Utilities.Strings.nulv(CachePath, "")
            DataRow("MaxCacheTime") = Utilities.Strings.nulv(MaxCacheTime, -999)
            DataRow("Path") = Utilities.Strings.nulv(Path, "")
            DataRow("AccPath") = Utilities.Strings.nulv(AccPath, "")
            DataRow("BinPath") = Utilities.Strings.nulv(BinPath, "")
            DataRow("DbPath") = Utilities.Strings.nulv(DbPath, "")
            DataRow("DefPath") = Utilities.Strings.nulv(DefPath, "")
            DataRow("LibPath") = Utilities.Strings.nulv(LibPath, "")
            DataRow("ImagePath") = Utilities.Strings.nulv(ImagePath, "")
            DataRow("MapPath") = Utilities.Strings.nulv(MapPath, "")
            DataRow("WrkPath") = Utilities.Strings.nulv(WrkPath, "")
            DataRow("ArcGISPath") = Utilities.Strings.nulv(ArcGISPath, "")
            DataRow("MapInfoPath") = Utilities.Strings.nulv(MapInfoPath, "")
            DataRow("GoogleEarthPath") = Utilities.Strings.nulv(GoogleEarthPath, "")
            DataRow("QGISPath") = Utilities.Strings.nulv(QGISPath, "")
            DataRow("GISType") = Utilities.Strings.nulv(GISType, -999)
            ' The two Boolean flags are assigned directly, without nulv.
            DataRow("HistOn") = HistOn
            DataRow("AdvancedMenu") = AdvancedMenu
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Public Sub SaveDB()
        Dim ErrorMessage As String = ""
        Try
            ' Single quotes are doubled so that Setup fits inside the SQL string literal; for
            ' example, it's becomes it''s. The statement has no WHERE clause, so every row in
            ' System gets the same Setup. This matches Load(), which reads only the top row.
            DBUtilities.dbExecuteSQL.ExecuteSQL(ConnectSystem, "UPDATE System SET Setup = '" & Replace(Setup, "'", "''") & "'", ErrorMessage, Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
