Option Compare Text

Imports Telerik.WinControls.UI.Docking
Imports SystemUtilities2
Imports LicenseUtilities

''' <summary>
''' The licence window: the result of the licence check over FormLogin's registration fields. The
''' registration is sent and the licence fetched only through LicenseUtilities (Installation,
''' User); nothing here passes the check.
''' </summary>
Public Class FormLicense
    Inherits FormLogin

    'Variables
    Private Sys As sysDefinition
    Private Result As Installation.InstallationErrorCode
    Private Inst As Installation

    Public Sub New(Sys As sysDefinition, Result As Installation.InstallationErrorCode)
        MyBase.New()
        Try
            ' This call is required by the designer.
            InitializeComponent()
            Me.Sys = Sys
            Me.Result = Result

            Language()
            FormLoad()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Language()
        ' Any value other than "DK" falls back to English.
        If Sys.Setup = "DK" Then
            Text = "Licens"
            lInstallNo.Text = "Installations Nr:"
            lCompany.Text = "Firma:"
            lUsername.Text = "Brugernavn:"
            lUserMail.Text = "Mail:"
            lPassword.Text = "Adgangskode:"
            lLicenseNo.Text = "Licens Nr:"
            lLicenseStart.Text = "Licens Startdato:"
            lLicenseEndDate.Text = "Licens Slutdato:"
            lLicense.Text = "Licens?"
            bGetLicenseNo.Text = "Hent Licens Nr"
            bLogin.Text = "Log ind"
        Else
            Text = "License"
        End If
    End Sub

    Private Sub FormLoad()
        InstallNo.Text = Sys.InstallationId.ToString
        Company.Text = Sys.CompanyName
        Username.Text = Sys.UserName
        UserMail.Text = Sys.UserMail
        ShowResult()
    End Sub

    Private Sub ShowResult()
        Dim DK As Boolean = (Sys.Setup = "DK")

        Select Case Result
            Case Installation.InstallationErrorCode.Success
                lResult.Text = If(DK, "Licensen er gyldig.", "The license is valid.")
            Case Installation.InstallationErrorCode.Trial
                lResult.Text = If(DK, "Prøvelicens.", "Trial license.")
            Case Installation.InstallationErrorCode.NewInstallation
                lResult.Text = If(DK, "Installationen er ikke registreret. Udfyld firma, brugernavn og mail og tryk Hent Licens Nr.",
                                  "The installation is not registered. Enter company, user name and mail and press Get License No.")
            Case Installation.InstallationErrorCode.RegistrationTerminated
                lResult.Text = If(DK, "Registreringen er afsluttet.", "The registration is complete.")
            Case Installation.InstallationErrorCode.LicenseInValid
                lResult.Text = If(DK, "Licensen er ikke gyldig.", "The license is not valid.")
            Case Installation.InstallationErrorCode.LicenseNotValidated
                lResult.Text = If(DK, "Licensen er ikke valideret.", "The license is not validated.")
            Case Installation.InstallationErrorCode.LicenseMissingInformation
                lResult.Text = If(DK, "Firma, brugernavn og mail skal udfyldes.", "Company, user name and mail must be entered.")
            Case Installation.InstallationErrorCode.LicenseMailError
                lResult.Text = If(DK, "Mailadressen er ikke gyldig.", "The mail address is not valid.")
            Case Installation.InstallationErrorCode.LicenseParseError
                lResult.Text = If(DK, "Licensen på denne computer kan ikke læses.", "The license on this computer cannot be read.")
            Case Installation.InstallationErrorCode.LicenseServerInaccessible
                lResult.Text = If(DK, "Licensserveren kan ikke nås.", "The license server cannot be reached.")
            Case Installation.InstallationErrorCode.ConcurrentUsersExceeded
                lResult.Text = If(DK, "Alle samtidige licenser er i brug.", "All concurrent licenses are in use.")
            Case Else
                lResult.Text = Result.ToString
        End Select
    End Sub

    ''' <summary>
    ''' Shows what the licence database holds for this installation.
    ''' </summary>
    Private Sub ShowLicense()
        Company.Text = Inst.User.CompanyUser
        Username.Text = Inst.User.Username
        UserMail.Text = Inst.User.Mail
        Password.Text = Inst.User.Password
        LicenseNo.Text = Inst.LicenseNo
        LicenseStart.Text = Inst.Company.LicenseStart.ToShortDateString
        LicenseEndDate.Text = Inst.Company.LicenseEnd.ToShortDateString
        License.Checked = Inst.Company.License
    End Sub

    ''' <summary>
    ''' Sends the registration details to the licence database. A new installation gets its rows
    ''' there; the licence number is written to this computer only when the check succeeds.
    ''' </summary>
    Private Sub bGetLicenseNo_Click(sender As Object, e As EventArgs) Handles bGetLicenseNo.Click
        Try
            Inst = New Installation(Sys.ConnectLicense, Sys.InstallationId)
            If Inst.InstallationError = Installation.InstallationErrorCode.LicenseServerInaccessible OrElse IsNothing(Inst.User) Then
                Result = Installation.InstallationErrorCode.LicenseServerInaccessible
                ShowResult()
                Exit Sub
            End If

            Inst.User.CompanyUser = Trim(Company.Text)
            Inst.User.Username = Trim(Username.Text)
            Inst.User.Mail = Trim(UserMail.Text)
            ' Without a password of the user's own, the one the licence database gave stays.
            If Password.Text <> "" Then Inst.User.Password = Password.Text

            ' Check asks for the first missing detail; nothing is sent until they are all there.
            If Not Inst.Check() AndAlso (Inst.InstallationError = Installation.InstallationErrorCode.LicenseMissingInformation _
                                         OrElse Inst.InstallationError = Installation.InstallationErrorCode.LicenseMailError) Then
                Result = Inst.InstallationError
                ShowResult()
                Exit Sub
            End If

            Inst.User.UpdateRow()
            Inst.Save()
            If Inst.InstallationError = Installation.InstallationErrorCode.Success Then Inst.SetRegistry()

            Result = Inst.InstallationError
            ShowLicense()
            ShowResult()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the licence check again, as at start. A licence in order closes the window.
    ''' </summary>
    Private Sub bLogin_Click(sender As Object, e As EventArgs) Handles bLogin.Click
        Try
            Result = LicenseMisc.LicenseLogin(Sys)
            InstallNo.Text = Sys.InstallationId.ToString
            ShowResult()

            If Result = Installation.InstallationErrorCode.Success Or Result = Installation.InstallationErrorCode.Trial Then
                ForcedClosing()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the window whatever the licence state; the main window calls it as it closes.
    ''' </summary>
    Public Sub ForcedClosing()
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, DockWindow).Close()
        End If
    End Sub

End Class
