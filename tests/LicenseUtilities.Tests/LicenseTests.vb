' Tests licence login against values in the current user's registry, and the installation checks
' against a licence database built in memory. LicenseLoginTests clears the two registry values
' before and after each test, then shows how LicenseLogin answers a missing value, an unparsable
' one and an installation id with no licence number. InstallationTests uses LoadInstallation to
' join one company, user and installation through data relations. It then runs Installation.Checks
' over one failing case after another. One further test covers a licence server that cannot be
' reached.
Imports Microsoft.Win32
Imports LicenseUtilities
Imports SystemUtilities2
Imports Xunit

Public Class LicenseLoginTests
    Implements IDisposable

    ' The registry places LicenseLogin reads (Mono keeps its own registry under ~/.mono/registry).
    Private Const InstallationKey As String = "SOFTWARE\SOLVOZO\Inspire"
    Private Const LicenseKey As String = "SOFTWARE\CalraVan"

    ''' <summary>
    ''' xUnit makes a new instance for each test, so this clearing runs before every test and
    ''' Dispose runs after it. That keeps each test's registry state separate from the others.
    ''' </summary>
    Public Sub New()
        ClearRegistry()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ClearRegistry()
    End Sub

    ' Only the two values are removed; the program keeps other settings under the same keys.
    Private Shared Sub ClearRegistry()
        Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey(InstallationKey, True)
            ' Passing False means a missing value raises no error. A missing key gives Nothing
            ' from OpenSubKey and is skipped.
            If Key IsNot Nothing Then Key.DeleteValue("Hexc", False)
        End Using
        Using Key As RegistryKey = Registry.CurrentUser.OpenSubKey(LicenseKey, True)
            If Key IsNot Nothing Then Key.DeleteValue("LicenseNo", False)
        End Using
    End Sub

    <Fact>
    Public Sub NoKeyInTheRegistryIsANewInstallation()
        Dim sys As New sysDefinition
        ' With no stored value, LicenseLogin reports a new installation and still gives sys a
        ' non-empty InstallationId.
        Assert.Equal(Installation.InstallationErrorCode.NewInstallation, LicenseMisc.LicenseLogin(sys))
        Assert.NotEqual(Guid.Empty, sys.InstallationId)
    End Sub

    <Fact>
    Public Sub AKeyThatIsNoInstallationIdIsAParseError()
        ' The value is stored compressed, the same way the third test stores a real id, but its
        ' text is not a Guid.
        Registry.SetValue("HKEY_CURRENT_USER\" & InstallationKey, "Hexc", Utilities.Strings.CompressString("not an installation id"))
        Dim sys As New sysDefinition
        Assert.Equal(Installation.InstallationErrorCode.LicenseParseError, LicenseMisc.LicenseLogin(sys))
        ' Even after a parse error, sys is given an id.
        Assert.NotEqual(Guid.Empty, sys.InstallationId)
    End Sub

    <Fact>
    Public Sub AnInstallationIdWithoutLicenceNumberIsANewInstallation()
        Dim id As Guid = Guid.NewGuid
        Registry.SetValue("HKEY_CURRENT_USER\" & InstallationKey, "Hexc", Utilities.Strings.CompressString(id.ToString))
        Dim sys As New sysDefinition
        Assert.Equal(Installation.InstallationErrorCode.NewInstallation, LicenseMisc.LicenseLogin(sys))
        ' The stored id is not kept when no licence number goes with it; a different id takes its
        ' place.
        Assert.NotEqual(id, sys.InstallationId)
    End Sub

End Class

Public Class InstallationTests

    <Fact>
    Public Sub ALicenceServerThatRefusesLeavesTheInstallationInaccessible()
        ' Nothing listens on this port of this machine, so the licence database answers nothing.
        Dim Inst As New Installation("WS=""http://127.0.0.1:9/DBServer.asmx"" DBShort=""License""", Guid.NewGuid)
        ' When the service named in WS gives no answer, the constructor records
        ' LicenseServerInaccessible and leaves Company unset.
        Assert.Equal(Installation.InstallationErrorCode.LicenseServerInaccessible, Inst.InstallationError)
        Assert.Null(Inst.Company)
    End Sub

    ''' <summary>
    ''' A licence database in memory: one company with one user and one installation, joined by the
    ''' relations LicenseDataSet builds.
    ''' </summary>
    Private Shared Function LoadInstallation(CompanyId As Guid, Mail As String, DateInstall As Date, LicenseConcurrent As Integer) As Installation
        ' Each column is written as "Name:Type" and split at the colon, and the type is looked up
        ' as "System." plus its type name. For example, "LicenseStart:DateTime" gives a
        ' LicenseStart column of System.DateTime.
        Dim L As New LicenseDataSet
        L.CompaniesDataTab = New DataTable("Companies")
        For Each c In {"CompanyId:Guid", "Company:String", "LicenseType:Int32", "LicenseStart:DateTime", "LicenseEnd:DateTime", "LicenseConcurrent:Int32"}
            L.CompaniesDataTab.Columns.Add(c.Split(":"c)(0), Type.GetType("System." & c.Split(":"c)(1)))
        Next
        L.UsersDataTab = New DataTable("Users")
        For Each c In {"CompanyId:Guid", "UserId:Guid", "CompanyUser:String", "AddressUser:String", "CVRUser:String", "EANUser:String",
                       "Username:String", "Name:String", "Mail:String", "Password:String", "Active:Boolean"}
            L.UsersDataTab.Columns.Add(c.Split(":"c)(0), Type.GetType("System." & c.Split(":"c)(1)))
        Next
        L.InstallationsDataTab = New DataTable("Installations")
        For Each c In {"UserId:Guid", "InstallationId:Guid", "LicenseNo:String", "Version:String", "DateInstall:DateTime",
                       "DateLogIn:DateTime", "DateLogOut:DateTime", "CurrentVersion:String"}
            L.InstallationsDataTab.Columns.Add(c.Split(":"c)(0), Type.GetType("System." & c.Split(":"c)(1)))
        Next
        L.DSet.Tables.AddRange({L.CompaniesDataTab, L.UsersDataTab, L.InstallationsDataTab})
        ' The relations are added with createConstraints False, so no key constraints are created.
        ' Company reaches its users, and users their installations, through these relations.
        L.DSet.Relations.Add("CompanyUsers", L.CompaniesDataTab.Columns("CompanyId"), L.UsersDataTab.Columns("CompanyId"), False)
        L.DSet.Relations.Add("UserInstallations", L.UsersDataTab.Columns("UserId"), L.InstallationsDataTab.Columns("UserId"), False)

        Dim UserId As Guid = Guid.NewGuid
        ' The company has a ConcurrentUsers licence running from a year ago to a year ahead, with
        ' the given concurrent limit. The user is active, and the installation's install, login
        ' and logout dates all equal DateInstall.
        Dim CompanyRow = L.CompaniesDataTab.Rows.Add(CompanyId, "Geo", Installation.LicenseType.ConcurrentUsers, Now.AddYears(-1), Now.AddYears(1), LicenseConcurrent)
        L.UsersDataTab.Rows.Add(CompanyId, UserId, "Geo", "", "", "", "ann", "Ann", Mail, "pw", True)
        L.InstallationsDataTab.Rows.Add(UserId, Guid.NewGuid, "", "1", DateInstall, DateInstall, DateInstall, "1")

        ' Building the Company is what produces its Users and their Installations from the rows.
        ' Assert.Same checks that the installation points back to this very object.
        Dim Company As New Company(L, CompanyRow)
        Dim Inst As Installation = Company.Users(0).Installations(0)
        Assert.Same(Company, Inst.Company)
        Return Inst
    End Function

    <Fact>
    Public Sub ChecksRefuseMissingDetailsBadMailAnExpiredTrialAndTooManyUsers()
        Dim Trial As Guid = Guid.Parse("CA093334-1315-4FD3-9BC2-F3640494D82E")

        ' An empty mail address counts as missing information.
        Dim Inst = LoadInstallation(Trial, "", Now, 0)
        Inst.Checks()
        Assert.Equal(Installation.InstallationErrorCode.LicenseMissingInformation, Inst.InstallationError)

        ' An address with no @ is refused as a mail error.
        Inst = LoadInstallation(Trial, "ann.example", Now, 0)
        Inst.Checks()
        Assert.Equal(Installation.InstallationErrorCode.LicenseMailError, Inst.InstallationError)

        ' A company's licence counts only once Installation has set License from its period.
        Inst = LoadInstallation(Guid.NewGuid, "ann@geo.example", Now, 0)
        Inst.Checks()
        Assert.Equal(Installation.InstallationErrorCode.LicenseInValid, Inst.InstallationError)

        ' The trial company's installations run out a month after they were installed.
        Inst = LoadInstallation(Trial, "ann@geo.example", Now.AddMonths(-2), 0)
        Inst.Checks()
        Assert.Equal(Installation.InstallationErrorCode.LicenseInValid, Inst.InstallationError)

        ' A non-trial company with License set by hand and 3 concurrent users, against a limit of
        ' 2, exceeds the limit.
        Inst = LoadInstallation(Guid.NewGuid, "ann@geo.example", Now, 2)
        Inst.Company.License = True
        Inst.ConcurrentUsers = 3
        Inst.Checks()
        Assert.Equal(Installation.InstallationErrorCode.ConcurrentUsersExceeded, Inst.InstallationError)
    End Sub

End Class
