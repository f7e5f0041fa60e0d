' Loads the license database into one DataSet of company, license, installation, user, log, page
' and version tables, keeping each both as a dbTable wrapper, which runs the query and later
' saves, and as that wrapper's DataTable. One constructor loads every row. The other loads only
' rows reachable from one installation id, and if that installation does not exist it inserts a
' user row and an installation row, saves, and reloads. Both load paths stop at the first query
' that reports an error, and only a complete load reaches BuildDataSet, which adds the tables and
' relations. Save pushes pending edits back through each wrapper.
Option Compare Text

Imports DBUtilities
Imports SystemUtilities2
Imports Utilities
Imports LogUtilities


Public Class LicenseDataSet
    ''' <summary>
    ''' Connection data passed unchanged to every dbTable constructor; it must be set before either
    ''' load method runs.
    ''' </summary>
    Public ConnectData As String
    ''' <summary>
    ''' Replaced with a fresh DataSet at the start of each load, so BuildDataSet can add tables with
    ''' the same names again without a duplicate-name error.
    ''' </summary>
    Public DSet As New DataSet
    ''' <summary>
    ''' Each xxxDataTable wrapper runs its query and saves changes, and the matching xxxDataTab is
    ''' its DataTable, which callers read and edit.
    ''' </summary>
    Public CompaniesDataTable As dbTable
    Public CompaniesDataTab As DataTable
    Public LicensesDataTable As dbTable
    Public LicensesDataTab As DataTable
    Public InstallationsDataTable As dbTable
    Public InstallationsDataTab As DataTable
    Public UsersDataTable As dbTable
    Public UsersDataTab As DataTable
    Public LogsDataTable As dbTable
    Public LogsDataTab As DataTable
    Public PagesDataTable As dbTable
    Public PagesDataTab As DataTable
    Public VersionsDataTable As dbTable
    Public VersionsDataTab As DataTable
    ''' <summary>
    ''' Filled only by LoadByInstallationId. It has no dbTable wrapper, so Save never writes it, and
    ''' BuildDataSet does not add it to DSet.
    ''' </summary>
    Public ConcurrentUsersDataTab As DataTable

    ''' <summary>
    ''' Leaves every table Nothing; a caller must set ConnectData and call a load method before
    ''' using the tables or Save.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Loads every row of every table. An exception is only shown in a message box and leaves the
    ''' object partly loaded.
    ''' </summary>
    Public Sub New(ConnectData As String)
        Try
            Me.ConnectData = ConnectData
            LoadAll()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the data linked to InstallationId and creates the installation first when the database
    ''' does not know it.
    ''' </summary>
    Public Sub New(ConnectData As String, InstallationId As Guid)
        Try
            Me.ConnectData = ConnectData
            LoadByInstallationId(InstallationId)
            ' InstallationsDataTable is Nothing when the load stopped before the Installations
            ' query, so nothing is created then. A row count of 0 means the id is not in the
            ' database yet.
            If Not IsNothing(InstallationsDataTable) AndAlso InstallationsDataTable.RowCount = 0 Then
                NewInstallation(InstallationId)
                ' The reload makes every table, including the companies and licenses now reachable
                ' through the new user, match the rows just saved.
                LoadByInstallationId(InstallationId)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The joins run from installation to user, user to company, and company to licenses. Pages and
    ''' versions are loaded whole, and only this installation's newest log row is kept.
    ''' </summary>
    Public Sub LoadByInstallationId(InstallationId As Guid)
        ' Stays Guid.Empty when the installation has no company row.
        Dim CompanyId As Guid = Guid.Empty
        ' dbTable reports failures through this string, and each step returns as soon as it is
        ' non-empty, so BuildDataSet runs only after every query succeeds.
        Dim ErrMsg As String = ""
        Try
            DSet = New DataSet

            ' The installation id is written into the SQL text in braces, and the company is
            ' reached through the installation's user.
            CompaniesDataTable = New dbTable(ConnectData, "SELECT Companies.* " &
                                             "FROM (Installations INNER JOIN (Companies INNER JOIN Users ON (Users.CompanyId = Companies.CompanyId)) ON (Installations.UserId = Users.UserId)) " &
                                             "WHERE (Installations.InstallationId = {" & InstallationId.ToString & "})", "Companies", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then Return
            CompaniesDataTab = CompaniesDataTable.DataTable

            ' If several company rows come back, the id of the last row is the one kept.
            For Each CompaniesRow As Object In CompaniesDataTab.Rows
                CompanyId = CType(CompaniesRow("CompanyId"), Guid)
            Next

            LicensesDataTable = New dbTable(ConnectData, "SELECT Licenses.* " &
                                            "FROM (Licenses INNER JOIN (Companies INNER JOIN (Users INNER JOIN Installations ON (Installations.UserId = Users.UserId)) ON (Users.CompanyId = Companies.CompanyId)) ON (Licenses.CompanyId = Companies.CompanyId)) " &
                                            "WHERE (Installations.InstallationId = {" & InstallationId.ToString & "})", "Licenses", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then Return
            LicensesDataTab = LicensesDataTable.DataTable

            InstallationsDataTable = New dbTable(ConnectData, "SELECT Installations.* " &
                                                 "FROM Installations WHERE (Installations.InstallationId = {" & InstallationId.ToString & "})",
                                                 "Installations", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then Return
            InstallationsDataTab = InstallationsDataTable.DataTable

            UsersDataTable = New dbTable(ConnectData, "SELECT Users.* " &
                                         "FROM (Installations INNER JOIN Users ON (Installations.UserId = Users.UserId)) " &
                                         "WHERE (Installations.InstallationId = {" & InstallationId.ToString & "})",
                                         "Users", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then Return
            UsersDataTab = UsersDataTable.DataTable

            ' A user without a password gets the first 8 characters of a new GUID, e.g. a GUID
            ' starting 3f2a9c1d-4b... gives 3f2a9c1d. The change stays in the DataTable until
            ' Save.
            For Each UsersRow As Object In UsersDataTab.Rows
                If IsDBNull(UsersRow("Password")) Then
                    UsersRow("Password") = Mid(Guid.NewGuid.ToString, 1, 8)
                End If
            Next

            ' Only the DataTable of this wrapper is kept and an empty table name is passed, so
            ' this result is read-only here.
            ConcurrentUsersDataTab = New dbTable(ConnectData,
                                                 "SELECT qryConcurrentInstallations.* " &
                                                 "FROM qryConcurrentInstallations " &
                                                 "WHERE (qryConcurrentInstallations.CompanyId = {" & CompanyId.ToString & "}) " &
                                                 "ORDER BY qryConcurrentInstallations.Company, qryConcurrentInstallations.Username",
                                                 "", True, False, ErrMsg, Nothing).DataTable
            If ErrMsg <> "" Then Return

            ' TOP 1 with ORDER BY Date1 DESC keeps just the latest entry, and the table also
            ' supplies the schema that Log creates new rows from.
            LogsDataTable = New dbTable(ConnectData,
                                        "SELECT TOP 1 Log.* " &
                                        "FROM Log " &
                                        "WHERE (Log.InstallationId = {" & InstallationId.ToString & "}) ORDER BY Log.Date1 DESC",
                                        "Log", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then Return
            LogsDataTab = LogsDataTable.DataTable

            PagesDataTable = New dbTable(ConnectData, "SELECT Pages.* " &
                                         "FROM Pages",
                                         "Pages", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then Return
            PagesDataTab = PagesDataTable.DataTable

            VersionsDataTable = New dbTable(ConnectData, "SELECT Versions.* " &
                                            "FROM Versions ORDER BY Versions.VersionNo DESC",
                                            "Versions", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then Return
            VersionsDataTab = VersionsDataTable.DataTable

            BuildDataSet()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the same tables without filters, with companies and users sorted by name. Log gets one
    ''' row, whichever the database returns first, because TOP 1 has no ORDER BY.
    ''' ConcurrentUsersDataTab is not touched.
    ''' </summary>
    Public Sub LoadAll()
        Dim ErrMsg As String = ""
        Try
            DSet = New DataSet

            CompaniesDataTable = New dbTable(ConnectData, "SELECT Companies.* FROM Companies ORDER BY Company", "Companies", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then Return
            CompaniesDataTab = CompaniesDataTable.DataTable

            LicensesDataTable = New dbTable(ConnectData, "SELECT Licenses.* FROM Licenses", "Licenses", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then Return
            LicensesDataTab = LicensesDataTable.DataTable

            InstallationsDataTable = New dbTable(ConnectData, "SELECT Installations.* FROM Installations", "Installations", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then Return
            InstallationsDataTab = InstallationsDataTable.DataTable

            UsersDataTable = New dbTable(ConnectData, "SELECT Users.* FROM Users ORDER BY Username", "Users", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then Return
            UsersDataTab = UsersDataTable.DataTable

            LogsDataTable = New dbTable(ConnectData, "SELECT TOP 1 Log.* FROM Log", "Log", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then Return
            LogsDataTab = LogsDataTable.DataTable

            PagesDataTable = New dbTable(ConnectData, "SELECT Pages.* FROM Pages", "Pages", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then Return
            PagesDataTab = PagesDataTable.DataTable

            VersionsDataTable = New dbTable(ConnectData, "SELECT Versions.* FROM Versions ORDER BY Versions.VersionNo DESC", "Versions", True, False, ErrMsg, Nothing)
            If ErrMsg <> "" Then Return
            VersionsDataTab = VersionsDataTable.DataTable

            BuildDataSet()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Must run only after all seven tables are loaded. Any exception, such as a missing column, is
    ''' caught here and leaves the DataSet partly built.
    ''' </summary>
    Private Sub BuildDataSet()
        Try
            DSet.Tables.Add(CompaniesDataTab)
            DSet.Tables.Add(LicensesDataTab)
            DSet.Tables.Add(InstallationsDataTab)
            DSet.Tables.Add(UsersDataTab)
            DSet.Tables.Add(LogsDataTab)
            DSet.Tables.Add(PagesDataTab)
            DSet.Tables.Add(VersionsDataTab)

            ' The final False creates relations without constraints, so child rows whose parent
            ' was not loaded do not throw. PageLicenses takes Licenses.PageId as the parent column
            ' and Pages.PageId as the child.
            DSet.Relations.Add("CompanyUsers", CompaniesDataTab.Columns("CompanyId"), UsersDataTab.Columns("CompanyId"), False)
            DSet.Relations.Add("UserInstallations", UsersDataTab.Columns("UserId"), InstallationsDataTab.Columns("UserId"), False)
            DSet.Relations.Add("InstallationLogs", InstallationsDataTab.Columns("InstallationId"), LogsDataTab.Columns("InstallationId"), False)
            DSet.Relations.Add("CompanyLicenses", CompaniesDataTab.Columns("CompanyId"), LicensesDataTab.Columns("CompanyId"), False)
            DSet.Relations.Add("PageLicenses", LicensesDataTab.Columns("PageId"), PagesDataTab.Columns("PageId"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Companies are saved before users, and users before the installations that point to them. All
    ''' calls share ErrMsg, and a failure reported there does not stop the later saves.
    ''' </summary>
    Public Sub Save()
        Dim ErrMsg As String = ""
        Try

            CompaniesDataTable.Save(ErrMsg)
            LicensesDataTable.Save(ErrMsg)
            UsersDataTable.Save(ErrMsg)
            InstallationsDataTable.Save(ErrMsg)
            LogsDataTable.Save(ErrMsg)
            PagesDataTable.Save(ErrMsg)
            VersionsDataTable.Save(ErrMsg)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a user under a fixed company id and an installation row pointing to that user, then
    ''' saves both. The constructor calls it only when the installation id was not found.
    ''' </summary>
    Private Sub NewInstallation(InstallationId As Guid)
        Try
            Dim UserId As Guid = Guid.NewGuid

            Dim NewUsersRow As DataRow
            NewUsersRow = UsersDataTab.NewRow
            ' Fixed company id given to every user created here.
            NewUsersRow("CompanyId") = Guid.Parse("CA093334-1315-4FD3-9BC2-F3640494D82E")
            NewUsersRow("UserId") = UserId
            ' Same 8-character random password rule as in LoadByInstallationId.
            NewUsersRow("Password") = Mid(Guid.NewGuid.ToString, 1, 8)
            NewUsersRow("Active") = True
            UsersDataTab.Rows.Add(NewUsersRow)

            Dim NewInstallationsRow As DataRow
            NewInstallationsRow = InstallationsDataTab.NewRow
            NewInstallationsRow("UserId") = UserId
            NewInstallationsRow("InstallationId") = InstallationId
            NewInstallationsRow("DateInstall") = Now
            InstallationsDataTab.Rows.Add(NewInstallationsRow)

            ' Writes every table, not only the two new rows; the caller then reloads.
            Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
