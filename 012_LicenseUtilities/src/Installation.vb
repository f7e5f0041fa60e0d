' Represents one installation record and decides whether it may run. It is built either from a
' user and one installation row, or from connection data and an installation id; in the second
' case it loads its own LicenseDataSet, takes company, user and version data from it, derives a
' compressed license number and sets the company license flag. Checks then walks a fixed order of
' rules into InstallationError, and Save writes the fields back, persists the dataset and reruns
' Checks. Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports Microsoft.Win32


Public Class Installation
    Public _UserId As Guid
    Public Property UserId As Guid
        Get
            Return Me._UserId
        End Get
        Set(ByVal Value As Guid)
            Me._UserId = Value
        End Set
    End Property
    Public _InstallationId As Guid
    Public Property InstallationId As Guid
        Get
            Return Me._InstallationId
        End Get
        Set(ByVal Value As Guid)
            Me._InstallationId = Value
        End Set
    End Property
    Public _LicenseNo As String
    Public Property LicenseNo As String
        Get
            Return Me._LicenseNo
        End Get
        Set(ByVal Value As String)
            Me._LicenseNo = Value
        End Set
    End Property
    Public _Version As String
    Public Property Version As String
        Get
            Return Me._Version
        End Get
        Set(ByVal Value As String)
            Me._Version = Value
        End Set
    End Property
    Public _DateInstall As DateTime
    Public Property DateInstall As DateTime
        Get
            Return Me._DateInstall
        End Get
        Set(ByVal Value As DateTime)
            Me._DateInstall = Value
        End Set
    End Property
    Public _DateLogIn As DateTime
    Public Property DateLogIn As DateTime
        Get
            Return Me._DateLogIn
        End Get
        Set(ByVal Value As DateTime)
            Me._DateLogIn = Value
        End Set
    End Property
    Public _DateLogOut As DateTime
    Public Property DateLogOut As DateTime
        Get
            Return Me._DateLogOut
        End Get
        Set(ByVal Value As DateTime)
            Me._DateLogOut = Value
        End Set
    End Property
    Public _CurrentVersion As String
    Public Property CurrentVersion As String
        Get
            Return Me._CurrentVersion
        End Get
        Set(ByVal Value As String)
            Me._CurrentVersion = Value
        End Set
    End Property
    Public ConnectData As String
    Public LicenseDataSet As LicenseDataSet
    Public Company As Company
    Public User As User
    Public Logs As New List(Of Log)
    Public Licenses As New List(Of License)
    Public Pages As New List(Of Page)
    Public Versions As New List(Of Version)
    ''' <summary>
    ''' Filled only by the connection-data constructor, as the row count of the concurrent-users
    ''' table; Checks compares it with Company.LicenseConcurrent.
    ''' </summary>
    Public ConcurrentUsers As Integer
    Public InstallationError As InstallationErrorCode
    ''' <summary>
    ''' Row that UpdateRow writes to and Delete removes.
    ''' </summary>
    Public DataRow As DataRow

    ''' <summary>
    ''' Compared against Company.LicenseType in Checks; only ConcurrentUsers brings in the
    ''' seat-limit rule.
    ''' </summary>
    Public Enum LicenseType
        SingleUser = 0
        ConcurrentUsers = 1
    End Enum

    Public Enum InstallationErrorCode
        Success = 0
        NewInstallation = 1
        LicenseInValid = 2
        Trial = 3
        RegistrationTerminated = 4
        LicenseNotValidated = 5
        LicenseMissingInformation = 7
        LicenseMailError = 8
        LicenseParseError = 10
        LicenseServerInaccessible = 50
        ConcurrentUsersExceeded = 100
        None = 99
    End Enum

    ''' <summary>
    ''' Company and LicenseDataSet come from the given user, so User.Company must be set; an
    ''' exception is shown in a message box and leaves the object partly filled.
    ''' </summary>
    Public Sub New(User As User, DataRow As DataRow)
        Try
            Me.User = User
            Me.Company = Me.User.Company
            Me.LicenseDataSet = Me.Company.LicenseDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub New(ConnectData As String, InstallationId As Guid)
        Try
            Me.InstallationId = InstallationId

            Me.ConnectData = ConnectData
            LicenseDataSet = New LicenseDataSet(connectdata, Me.InstallationId)

            ' If the dataset or its installations table is missing, nothing is loaded and only the
            ' server-inaccessible code is recorded.
            If Not IsNothing(LicenseDataSet) AndAlso Not IsNothing(LicenseDataSet.InstallationsDataTab) Then

                ' No As clause, so the loop reuses the DataRow field: each Load overwrites the
                ' last, leaving the final installation row both loaded and held for UpdateRow and
                ' Delete.
                For Each DataRow In LicenseDataSet.InstallationsDataTab.Rows
                    Load(DataRow)
                Next

                ' Company ends as the last company row, and User as the first user of the last
                ' company that has users.
                For Each DataRow As DataRow In LicenseDataSet.CompaniesDataTab.Rows
                    Company = New Company(LicenseDataSet, DataRow)
                    If Company.Users.Count > 0 Then
                        User = Company.Users(0)
                    End If
                Next

                For Each DataRow As DataRow In LicenseDataSet.VersionsDataTab.Rows
                    Versions.Add(New Version(DataRow))
                Next

                ' Must follow both loops, because the number is built from the loaded ids, install
                ' date and company license fields.
                LicenseNo = SetLicenseNo()

                ' Both bounds are strict, so the license counts only while Now lies between
                ' LicenseStart and LicenseEnd.
                If Company.LicenseStart < Now And Company.LicenseEnd > Now Then
                    Company.License = True
                Else
                    Company.License = False
                End If

                ConcurrentUsers = LicenseDataSet.ConcurrentUsersDataTab.Rows.Count

                Checks()

            Else
                InstallationError = InstallationErrorCode.LicenseServerInaccessible
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Each column is read through Utilities.Strings.nz with a typed default: Guid.Empty, an empty
    ''' string or a fixed 1900 date.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim Notes As String = ""

        Try

            UserId = Utilities.Strings.nz(DataRow("UserId"), Guid.Empty)

            InstallationId = Utilities.Strings.nz(DataRow("InstallationId"), Guid.Empty)
            LicenseNo = Utilities.Strings.nz(DataRow("LicenseNo"), "")
            Version = Utilities.Strings.nz(DataRow("Version"), "")
            DateInstall = Utilities.Strings.nz(DataRow("DateInstall"), New DateTime(1900, 1, 1))
            DateLogIn = Utilities.Strings.nz(DataRow("DateLogIn"), New DateTime(1900, 1, 1))
            DateLogOut = Utilities.Strings.nz(DataRow("DateLogOut"), New DateTime(1900, 1, 1))
            CurrentVersion = Utilities.Strings.nz(DataRow("CurrentVersion"), "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of Load, using the same defaults; needs DataRow to be set.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("UserId") = Utilities.Strings.nulv(UserId, Guid.Empty)
            DataRow("InstallationId") = Utilities.Strings.nulv(InstallationId, Guid.Empty)
            DataRow("LicenseNo") = Utilities.Strings.nulv(LicenseNo, "")
            DataRow("Version") = Utilities.Strings.nulv(Version, "")
            DataRow("DateInstall") = Utilities.Strings.nulv(DateInstall, New DateTime(1900, 1, 1))
            DataRow("DateLogIn") = Utilities.Strings.nulv(DateLogIn, New DateTime(1900, 1, 1))
            DataRow("DateLogOut") = Utilities.Strings.nulv(DateLogOut, New DateTime(1900, 1, 1))
            DataRow("CurrentVersion") = Utilities.Strings.nulv(CurrentVersion, "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' No Try here, so a failing dataset save reaches the caller; Checks runs last so
    ''' InstallationError reflects the saved values.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        LicenseDataSet.Save()
        Checks()
    End Sub

    ''' <summary>
    ''' Persists at once, unlike License.Delete, which only marks the row.
    ''' </summary>
    Public Sub Delete()

        Try
            DataRow.Delete()
            LicenseDataSet.Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the compressed text InstallationId;UserId;LicenseType;start;end, or an empty string
    ''' on error. For the hard-coded company id the range is DateInstall to one month later
    ''' (AddMonths clamps, so the 31st maps to the last day of a shorter month); otherwise it is the
    ''' company license range. ToShortDateString follows the current culture, so the same data can
    ''' give different numbers on differently configured machines.
    ''' </summary>
    Public Function SetLicenseNo()
        Dim Notes As String = ""

        Try
            If Company.CompanyId = Guid.Parse("CA093334-1315-4FD3-9BC2-F3640494D82E") Then
                Return Utilities.Strings.CompressString(InstallationId.ToString + ";" + UserId.ToString + ";" + Company.LicenseType.ToString + ";" + DateInstall.ToShortDateString + ";" + Me.DateInstall.AddMonths(1).ToShortDateString)
            Else
                Return Utilities.Strings.CompressString(InstallationId.ToString + ";" + UserId.ToString + ";" + Company.LicenseType.ToString + ";" + Company.LicenseStart.ToShortDateString + ";" + Company.LicenseEnd.ToShortDateString)
            End If

        Catch ex As Exception
            SetLicenseNo = ""
            MsgBox(ex.ToString)
        End Try

    End Function

    Public Sub SetRegistry()
        Try
            Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\SOLVOZO\Inspire", "Hexc", Utilities.Strings.CompressString(InstallationId.ToString))
            Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "LicenseNo", LicenseNo.ToString)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub ClearRegistry()
        Try
            ' Values are blanked with empty strings, not removed.
            Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\SOLVOZO\Inspire", "Hexc", "")
            Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "LicenseNo", "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' On the first missing user field it prompts and returns False without running Checks, leaving
    ''' InstallationError unchanged; otherwise True only when Checks yields Success.
    ''' </summary>
    Public Function Check() As Boolean

        If User.CompanyUser = "" Then
            MsgBox("Enter Company Name")
            Return False
        End If

        If User.Username = "" Then
            MsgBox("Enter User Name")
            Return False
        End If

        If User.Mail = "" Then
            MsgBox("Enter Mail")
            Return False
        End If

        Checks()

        If InstallationError = InstallationErrorCode.Success Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The first matching rule sets InstallationError, so reordering branches changes which code
    ''' wins when several apply.
    ''' </summary>
    Public Sub Checks()

        If User.CompanyUser = "" Or User.Username = "" Then
            InstallationError = InstallationErrorCode.LicenseMissingInformation
        ElseIf User.Mail = "" Then
            InstallationError = InstallationErrorCode.LicenseMissingInformation
        ElseIf Not (InStr(User.Mail, ".", CompareMethod.Text) <> 0 AndAlso InStr(User.Mail, "@", CompareMethod.Text) <> 0) OrElse User.Mail.Length < 5 Then
            InstallationError = InstallationErrorCode.LicenseMailError
        ElseIf Not Company.License And Not Company.CompanyId = Guid.Parse("CA093334-1315-4FD3-9BC2-F3640494D82E") Then
            InstallationError = InstallationErrorCode.LicenseInValid
        ElseIf Not User.Active Then
            InstallationError = InstallationErrorCode.LicenseInValid
        ElseIf Company.CompanyId = Guid.Parse("CA093334-1315-4FD3-9BC2-F3640494D82E") And DateInstall.AddMonths(1) < Now Then
            InstallationError = InstallationErrorCode.LicenseInValid
        ElseIf Company.LicenseType = LicenseType.ConcurrentUsers AndAlso Company.LicenseConcurrent > 0 AndAlso ConcurrentUsers > Company.LicenseConcurrent Then
            InstallationError = InstallationErrorCode.ConcurrentUsersExceeded
        Else
            InstallationError = InstallationErrorCode.Success
        End If
    End Sub


End Class
