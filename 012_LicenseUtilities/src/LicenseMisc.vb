' Checks the license held in two registry values at login and records logins and logouts in the
' log. LicenseLogin reads an installation id from one value and a semicolon-separated license
' record from the other. It requires the two ids to match and the current time to lie strictly
' inside the record's dates, and otherwise returns an error code. An out-of-date record makes it
' rebuild the registry from the database once and retry. On success it writes a login entry and
' copies the user into Sys.
Option Compare Text

Imports DBUtilities
Imports SystemUtilities2
Imports Utilities
Imports LogUtilities
Imports Microsoft.Win32.Registry

Public Module LicenseMisc
    ''' <summary>
    ''' Returns the error code of the Installation loaded for the id, or a code chosen here when
    ''' registry data is missing or does not parse; Sys is updated in place.
    ''' </summary>
    Public Function LicenseLogin(ByRef Sys As sysDefinition) As Installation.InstallationErrorCode
        Dim LicenseText As String = ""
        Dim InstallationId As Guid
        ' Counts registry rebuilds, so after one rebuild a second date failure returns
        ' LicenseInValid.
        Dim ActionId As Integer = 0
        Try
Repeat:
            ' A missing value comes back as an empty string, which is treated as a new
            ' installation.
            LicenseText = DeCompressString(GetValue("HKEY_CURRENT_USER\SOFTWARE\SOLVOZO\Inspire", "Hexc", ""))

            If LicenseText = "" Then
                Sys.InstallationId = Guid.NewGuid
                Return Installation.InstallationErrorCode.NewInstallation
            End If

            Dim InstallationId2 As Guid
            If Not Guid.TryParse(LicenseText, InstallationId2) Then
                Sys.InstallationId = Guid.NewGuid
                Return Installation.InstallationErrorCode.LicenseParseError
            End If

            If InstallationId2 = Guid.Empty Then
                Sys.InstallationId = Guid.NewGuid
                Return Installation.InstallationErrorCode.NewInstallation
            End If

            LicenseText = DeCompressString(GetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "LicenseNo", ""))

            If LicenseText = "" Then
                Sys.InstallationId = Guid.NewGuid
                Return Installation.InstallationErrorCode.NewInstallation
            End If
            ' Fields by position: installation id; user id; license type; start date; end date.
            ' Fields after the fifth are ignored.
            Dim TextArray() As String = LicenseText.Split(";"c)
            Dim LicenseType As Installation.LicenseType
            Dim DateFrom As Date
            Dim DateTo As Date

            ' With four or fewer fields InstallationId keeps its default, which cannot equal the
            ' non-empty registry id, so the match check below returns LicenseParseError.
            If TextArray.Length > 4 Then
                If Not Guid.TryParse(TextArray(0), InstallationId) Then
                    Sys.InstallationId = Guid.NewGuid
                    Return Installation.InstallationErrorCode.LicenseParseError
                End If

                If Not Guid.TryParse(TextArray(1), Sys.UserId) Then
                    Sys.UserId = Guid.NewGuid
                    Return Installation.InstallationErrorCode.LicenseParseError
                End If

                ' Type text containing "Single" in any case means single user; anything else,
                ' including an empty field, means concurrent users.
                If InStr(TextArray(2), "Single", CompareMethod.Text) > 0 Then
                    LicenseType = Installation.LicenseType.SingleUser
                Else
                    LicenseType = Installation.LicenseType.ConcurrentUsers
                End If

                ' CDate throws on text it cannot read as a date, and the Catch then returns
                ' LicenseParseError.
                DateFrom = CDate(TextArray(3))
                DateTo = CDate(TextArray(4))
            End If

            If InstallationId2 = InstallationId Then
                Sys.InstallationId = InstallationId2
            Else
                Return Installation.InstallationErrorCode.LicenseParseError
            End If

            ' Valid only when DateFrom < now < DateTo; a time equal to either bound counts as
            ' invalid.
            If Date.Compare(DateFrom, Now) >= 0 Or Date.Compare(DateTo, Now) <= 0 Then
                ActionId += 1
                If ActionId < 2 Then
                    ' Loads the installation from the license database and calls SetRegistry
                    ' before jumping back to read the registry again.
                    Dim Inst As New Installation(Sys.ConnectLicense, Sys.InstallationId)
                    Inst.SetRegistry()
                    GoTo Repeat
                End If
                Return Installation.InstallationErrorCode.LicenseInValid
            End If

            Dim CurrentInstallation As New Installation(Sys.ConnectLicense, Sys.InstallationId)
            ' Only a server-inaccessible error returns before logging. Other errors still write a
            ' login entry and fill Sys before they are returned.
            If CurrentInstallation.InstallationError = Installation.InstallationErrorCode.LicenseServerInaccessible Then
                Return CurrentInstallation.InstallationError
            End If

            Dim Log As New Log(CurrentInstallation, Log.ActionType.Login, Now, Sys.Version, "")
            Sys.UserId = CurrentInstallation.UserId
            Sys.UserName = CurrentInstallation.User.Username
            Return CurrentInstallation.InstallationError

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Installation.InstallationErrorCode.LicenseParseError
        End Try

    End Function

    ''' <summary>
    ''' Writes a logout entry unless the installation's logout time is less than 2 seconds ago, so a
    ''' second logout in that window adds nothing. All exceptions are swallowed.
    ''' </summary>
    Public Sub LicenseLogout(ByRef Sys As sysDefinition)

        Try
            Dim Inst As New Installation(Sys.ConnectLicense, Sys.InstallationId)
            If DateDiff(DateInterval.Second, Inst.DateLogOut, Now) > 2 Then
                Dim Log As New Log(Inst, Log.ActionType.Logout, Now, Sys.Version, "")
            End If

        Catch ex As Exception

        End Try

    End Sub


End Module
