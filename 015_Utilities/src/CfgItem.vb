' Keeps a cached, change-tracked copy of the server's registry settings, pairing each setting's
' value field with a Boolean flag. A getter fills its value field from the registry on first use,
' and a setter stores the value and raises the flag. Save walks every setting, writes each one
' whose flag is raised and whose value passes a non-empty or non-negative check, then lowers that
' flag. The key path is RegistryPrefix, then "Dravaza\RAMServer", then RegistrySuffix, so the
' prefix and suffix setters must run before the first getter or Save, because values already
' cached are not reread when the path changes. Connection strings, the system database value and
' the user password pass through Crypto on the way in and out; the other values are stored as
' plain strings or integers.
Option Strict On
Option Explicit On
Imports System.IO

Imports System.Web



''' <summary>
''' Holds the server settings read from and written to the registry key RegistryPrefix +
''' "Dravaza\RAMServer" + RegistrySuffix. Getters load lazily and cache the value. Setters only
''' mark a value as changed, and nothing reaches the registry until Save is called.
''' </summary>
Public Class CfgItem

    ''' <summary>
    ''' Value fields. Strings use "" and most integers use 0 as the not-yet-loaded marker, so a
    ''' setting that really is empty or zero in the registry is read again on every get.
    ''' </summary>
    Dim sConnectionString As String = ""
    Dim sSystemDB As String = ""
    Dim sBaseUrl As String = ""
    Dim sSMTPServer As String = ""
    Dim sSMTPSender As String = ""
    Dim sMailTemplate As String = ""
    Dim iIntervalMail As Int32 = 0
    Dim iIntervalCleanup As Int32 = 0
    Dim sTempFolder As String = ""
    Dim sWebservice As String = ""
    Dim sUserCompany As String = ""
    Dim sUserLogon As String = ""
    Dim sUserPassword As String = ""

    Dim sDataPath As String = ""
    Dim sBinPath As String = ""
    Dim sIndexCatalog As String = ""
    Dim sAllowLoginCookie As String = ""
    Dim iViewerSizeWarning As Int32 = 0
    Dim sLanguage As String = ""
    ''' <summary>
    ''' Stays Nothing until the CustomConnectionStrings property is read or set; while it is
    ''' Nothing, Save leaves the numbered connection string values alone.
    ''' </summary>
    Dim aCustomConnectionStrings() As Config.CustomConnectionString
    Dim sAutoLogon As String = ""
    Dim sApplicationName As String = ""
    ''' <summary>
    ''' Starts at -1 rather than 0 so that a stored 0 still counts as loaded; the getter treats any
    ''' negative value as not loaded.
    ''' </summary>
    Dim iLastWebFolder As Int32 = -1
    Dim sSiteMaster As String = ""
    Dim sRamkortUser As String = ""
    Dim sRamkortPassword As String = ""

    ''' <summary>
    ''' Change flags, one per setting. A setter raises its flag, and Save lowers it only after
    ''' writing the value, so a value rejected by Save's checks stays flagged.
    ''' </summary>
    Dim bConnectionString As Boolean = False
    Dim bSystemDB As Boolean = False
    Dim bBaseUrl As Boolean = False
    Dim bSMTPServer As Boolean = False
    Dim bSMTPSender As Boolean = False
    Dim bMailTemplate As Boolean = False
    Dim bIntervalMail As Boolean = False
    Dim bIntervalCleanup As Boolean = False
    Dim bTempFolder As Boolean = False
    Dim bWebservice As Boolean = False
    Dim bUserCompany As Boolean = False
    Dim bUserLogon As Boolean = False
    Dim bUserPassword As Boolean = False

    Dim bDataPath As Boolean = False
    Dim bBinPath As Boolean = False
    Dim bIndexCatalog As Boolean = False
    Dim bAllowLoginCookie As Boolean = False
    Dim bViewerSizeWarning As Boolean = False
    Dim bLanguage As Boolean = False
    ''' <summary>
    ''' Raised by the CustomConnectionStrings setter but not consulted by Save, which writes the
    ''' list whenever the array is not Nothing.
    ''' </summary>
    Dim bCustomConnectionStrings As Boolean = False
    Dim bAutoLogon As Boolean = False
    Dim bApplicationName As Boolean = False
    Dim bLastWebFolder As Boolean = False


    ''' <summary>
    ''' BaseRegistryPrefix is the root that SetRegistryPrefix builds on. RegistryPrefix is the full
    ''' root used by every read and write, and it must end in a backslash because
    ''' "Dravaza\RAMServer" is appended to it directly.
    ''' </summary>
    Dim BaseRegistryPrefix As String = "HKEY_LOCAL_MACHINE\SOFTWARE\"
    Dim RegistryPrefix As String = "HKEY_LOCAL_MACHINE\SOFTWARE\"
    ''' <summary>
    ''' Empty by default, so the key path ends at "RAMServer" until SetRegistrySuffix is called.
    ''' </summary>
    Dim RegistrySuffix As String = ""

    Dim bSiteMaster As Boolean = False
    Dim bRamkortUser As Boolean = False
    Dim bRamkortPassword As Boolean = False

    ''' <summary>
    ''' Also resets RegistryPrefix, so any earlier SetRegistryPrefix call is lost and must be
    ''' repeated afterwards. The prefix is used as given, with no backslash added.
    ''' </summary>
    Sub SetBaseRegistryPrefix(ByVal prefix As String)
        BaseRegistryPrefix = prefix
        RegistryPrefix = prefix
    End Sub

    Sub SetRegistryPrefix(ByVal prefix As String)
        ' Example: the base "HKEY_LOCAL_MACHINE\SOFTWARE\" with prefix "Site1" gives
        ' "HKEY_LOCAL_MACHINE\SOFTWARE\Site1\", and an empty prefix leaves the base unchanged. The
        ' inner AddBackslash covers a base that was set without its trailing backslash.
        RegistryPrefix = AddBackslash(AddBackslash(BaseRegistryPrefix) + prefix)
    End Sub

    Sub SetRegistrySuffix(ByVal suffix As String)
        ' Ensures a leading backslash, so "Test" becomes "\Test" and the key ends in
        ' "RAMServer\Test"; an empty suffix becomes "\" alone. A Nothing suffix throws on
        ' StartsWith.
        If suffix.StartsWith("\") = False Then
            RegistrySuffix = "\" & suffix
        Else
            RegistrySuffix = suffix
        End If
    End Sub

    ''' <summary>
    ''' Appends one backslash when it is missing: "C:\Data" gives "C:\Data\", and "C:\Data\" comes
    ''' back unchanged. An empty string yields "\", and Nothing is passed back as Nothing.
    ''' </summary>
    Private Function AddBackslash(ByVal path As String) As String
        If path IsNot Nothing Then
            If path.EndsWith("\") = False Then
                Return path + "\"
            End If
        End If
        Return path
    End Function

    ''' <summary>
    ''' Removes the numbered name and value pairs that Save writes for custom connection strings. It
    ''' starts at 1 and stops at the first number whose name is missing or empty, so pairs after a
    ''' gap in the numbering stay in place.
    ''' </summary>
    Private Sub DeleteCustomConnectionStrings()
        Dim regkey As Microsoft.Win32.RegistryKey

        ' The key is opened writable so the numbered values can be deleted through it. When it
        ' cannot be opened, nothing is deleted.
        ' The hive is taken from the front of RegistryPrefix and the rest is the subkey path.
        Dim hive As Microsoft.Win32.RegistryKey = If(RegistryPrefix.StartsWith("HKEY_CURRENT_USER\"), My.Computer.Registry.CurrentUser, My.Computer.Registry.LocalMachine)
        ' Mid strips the hive name, so "HKEY_LOCAL_MACHINE\SOFTWARE\" becomes "SOFTWARE\" before
        ' the fixed key part and the suffix are appended.
        regkey = hive.OpenSubKey(Mid(RegistryPrefix, InStr(RegistryPrefix, "\") + 1) + "Dravaza\RAMServer" + RegistrySuffix, True)
        If regkey IsNot Nothing Then
            Dim i As Int32 = 1
            Dim bStop As Boolean = True
            Dim sItem As String = ""
            While bStop
                Try
                    ' The name is read through the full path rather than through regkey; a missing
                    ' name returns the "" default and ends the loop.
                    sItem = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "CustomConnectionStringName" & CStr(i), ""), String)
                    If sItem.Length > 0 Then
                        regkey.DeleteValue("CustomConnectionStringName" & CStr(i))
                        regkey.DeleteValue("CustomConnectionString" & CStr(i))
                    Else
                        bStop = False
                    End If
                    i = i + 1
                Catch ex As Exception
                    bStop = False
                End Try
            End While
        End If
    End Sub

    ''' <summary>
    ''' Each setting is written only when its flag is raised and its value is non-empty (for
    ''' strings) or non-negative (for integers), so a string set to "" never clears the registry
    ''' value. Registry.SetValue creates the key if needed, and Int32 values are stored as DWORD
    ''' values.
    ''' </summary>
    Sub Save()
        ' One Crypto instance encrypts every encrypted value in this pass, always with False as
        ' the second argument, as in the getters' DecryptText calls.
        Dim crypt As New Crypto


        If (sConnectionString <> "") And (bConnectionString = True) Then
            ' Stored encrypted; the ConnectionString getter and GetConnectionString decrypt it.
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "ConnectionString", crypt.EncryptText(sConnectionString, False))
            bConnectionString = False
        End If

        If (sSystemDB <> "") And (bSystemDB = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "SystemDB", crypt.EncryptText(sSystemDB, False))
            bSystemDB = False
        End If

        If (sBaseUrl <> "") And (bBaseUrl = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "BaseUrl", sBaseUrl)
            bBaseUrl = False
        End If

        If (sSMTPServer <> "") And (bSMTPServer = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "SMTPServer", sSMTPServer)
            bSMTPServer = False
        End If

        If (sSMTPSender <> "") And (bSMTPSender = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "SMTPSender", sSMTPSender)
            bSMTPSender = False
        End If

        If (sMailTemplate <> "") And (bMailTemplate = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "MailTemplate", sMailTemplate)
            bMailTemplate = False
        End If

        ' The >= 0 check lets 0 be saved. The getter treats 0 as not loaded and rereads the
        ' registry, which then returns the saved 0.
        If (iIntervalMail >= 0) And (bIntervalMail = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "IntervalMail", iIntervalMail)
            bIntervalMail = False
        End If

        If (iIntervalCleanup >= 0) And (bIntervalCleanup = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "IntervalCleanup", iIntervalCleanup)
            bIntervalCleanup = False
        End If


        If (sTempFolder <> "") And (bTempFolder = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "TempFolder", sTempFolder)
            bTempFolder = False
        End If

        If (sWebservice <> "") And (bWebservice = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "Webservice", sWebservice)
            bWebservice = False
        End If

        If (sUserCompany <> "") And (bUserCompany = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "UserCompany", sUserCompany)
            bUserCompany = False
        End If

        If (sUserLogon <> "") And (bUserLogon = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "UserLogon", sUserLogon)
            bUserLogon = False
        End If

        If (sUserPassword <> "") And (bUserPassword = True) Then
            ' Encrypted like the connection string; RamkortPassword, further down, is written as
            ' plain text.
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "UserPassword", crypt.EncryptText(sUserPassword, False))
            bUserPassword = False
        End If





        If (sDataPath <> "") And (bDataPath = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "DataPath", sDataPath)
            bDataPath = False
        End If

        If (sBinPath <> "") And (bBinPath = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "BinPath", sBinPath)
            bBinPath = False
        End If

        If (sIndexCatalog <> "") And (bIndexCatalog = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "IndexCatalog", sIndexCatalog)
            bIndexCatalog = False
        End If

        If (sAllowLoginCookie <> "") And (bAllowLoginCookie = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "AllowLoginCookie", sAllowLoginCookie)
            bAllowLoginCookie = False
        End If

        If (iViewerSizeWarning >= 0) And (bViewerSizeWarning = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "ViewerSizeWarning", iViewerSizeWarning)
            bViewerSizeWarning = False
        End If

        If (sLanguage <> "") And (bLanguage = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "Language", sLanguage)
            bLanguage = False
        End If

        ' Not gated by bCustomConnectionStrings: any array that is not Nothing replaces the stored
        ' list, including one filled just by reading the property. Old pairs are deleted first so
        ' that a shorter list leaves no trailing entries; an empty array deletes them all and
        ' writes none.
        If aCustomConnectionStrings IsNot Nothing Then
            Dim i As Int32
            DeleteCustomConnectionStrings()
            ' Array index i - 1 maps to registry number i, so element 0 becomes
            ' CustomConnectionStringName1 and CustomConnectionString1. Only the connection string
            ' is encrypted; the name is written as is.
            For i = 1 To aCustomConnectionStrings.Length
                Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "CustomConnectionStringName" & CStr(i), aCustomConnectionStrings(i - 1).Name)
                Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "CustomConnectionString" & CStr(i), crypt.EncryptText(aCustomConnectionStrings(i - 1).ConnectionString, False))
            Next
        End If

        If (sAutoLogon <> "") And (bAutoLogon = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "AutoLogon", sAutoLogon)
            bAutoLogon = False
        End If

        If (sApplicationName <> "") And (bApplicationName = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "ApplicationName", sApplicationName)
            bApplicationName = False
        End If

        ' LastWebFolder may be saved as 0, which the getter keeps because its not-loaded marker is
        ' negative.
        If (iLastWebFolder >= 0) And (bLastWebFolder = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "LastWebFolder", iLastWebFolder)
            bLastWebFolder = False
        End If


        If (sSiteMaster <> "") And (bSiteMaster = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "SiteMaster", sSiteMaster)
            bSiteMaster = False
        End If

        If (sRamkortUser <> "") And (bRamkortUser = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "RamkortUser", sRamkortUser)
            bRamkortUser = False
        End If

        If (sRamkortPassword <> "") And (bRamkortPassword = True) Then
            Microsoft.Win32.Registry.SetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "RamkortPassword", sRamkortPassword)
            bRamkortPassword = False
        End If

        crypt = Nothing
        ' When BaseRegistryPrefix is the local-machine default, it is switched to the current-user
        ' root and Save runs again. That nested call sees a different base and sets it back, so
        ' there is exactly one extra pass and the base ends at the local-machine root. The extra
        ' pass writes through the unchanged RegistryPrefix, and because the flags are already
        ' lowered, only the custom connection string block repeats.
        If BaseRegistryPrefix = "HKEY_LOCAL_MACHINE\SOFTWARE\" Then
            BaseRegistryPrefix = "HKEY_CURRENT_USER\SOFTWARE\"
            Save()
        Else
            BaseRegistryPrefix = "HKEY_LOCAL_MACHINE\SOFTWARE\"
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the list from the registry on each read by walking CustomConnectionStringName1 and
    ''' CustomConnectionString1, then 2, and so on, decrypting each connection string.
    ''' </summary>
    Property CustomConnectionStrings As Config.CustomConnectionString()
        Get
            Dim crypt As New Crypto
            Dim i As Int32
            Dim bStop As Boolean
            Dim sName As String
            Dim sValue As String

            ' The cached array is cleared on every get, so the property reflects the registry and
            ' drops any list assigned through the setter but not yet saved.
            aCustomConnectionStrings = Nothing
            If (aCustomConnectionStrings Is Nothing) OrElse (aCustomConnectionStrings.Length = 0) Then
                i = 0
                bStop = True
                While bStop
                    Try
                        ' sName and sValue are reset to Nothing before each read, so a GetValue
                        ' that throws leaves Nothing behind and the check below ends the loop.
                        sName = Nothing
                        sName = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "CustomConnectionStringName" & CStr(i + 1), ""), String)
                        sValue = Nothing
                        sValue = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "CustomConnectionString" & CStr(i + 1), ""), String)
                    Catch ex As Exception

                    End Try

                    ' Stops at the first number where either part is missing or empty. With no
                    ' pairs at all, the property returns Nothing rather than an empty array.
                    If (sName Is Nothing) OrElse (sValue Is Nothing) OrElse ((sName.Length = 0) Or (sValue.Length = 0)) Then
                        bStop = False
                    Else
                        ' Grows the array by one element per pair found; i is the zero-based
                        ' index, and i + 1 is the registry number.
                        ReDim Preserve aCustomConnectionStrings(i)
                        aCustomConnectionStrings(i).Name = sName
                        aCustomConnectionStrings(i).ConnectionString = crypt.DecryptText(sValue, False)
                    End If
                    i = i + 1
                End While
            End If
            crypt = Nothing
            Return aCustomConnectionStrings
        End Get
        Set(ByVal Value As Config.CustomConnectionString())
            bCustomConnectionStrings = True
            aCustomConnectionStrings = Value
        End Set
    End Property


    Property ConnectionString() As String
        Get
            ' Loaded and decrypted only while the cache is empty. A value set through the setter
            ' is returned unchanged until Save stores it, and setting "" makes the next get reload
            ' from the registry.
            If sConnectionString = "" Then
                Dim crypt As New Crypto
                sConnectionString = crypt.DecryptText(CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "ConnectionString", ""), String), False)
                crypt = Nothing
            End If
            Return sConnectionString
        End Get
        Set(ByVal Value As String)
            bConnectionString = True
            sConnectionString = Value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same lazy load as ConnectionString, then adds a trailing semicolon to the cached
    ''' field itself, so later ConnectionString reads also end in ";". Example: "Server=db1" with
    ''' iUserId 7 returns "Server=db1;UserId=7", and an empty string returns ";UserId=7".
    ''' </summary>
    Function GetConnectionString(ByVal iUserId As Int32) As String
        If sConnectionString = "" Then
            Dim crypt As New Crypto
            sConnectionString = crypt.DecryptText(CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "ConnectionString", ""), String), False)
            crypt = Nothing
        End If
        If Right(sConnectionString, 1) <> ";" Then
            sConnectionString = sConnectionString & ";"
        End If
        Return sConnectionString & "UserId=" & CStr(iUserId)
    End Function

    Property SystemDB() As String
        Get
            ' Same decrypt-on-first-read pattern as ConnectionString, under the SystemDB value
            ' name.
            If sSystemDB = "" Then
                Dim crypt As New Crypto
                sSystemDB = crypt.DecryptText(CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "SystemDB", ""), String), False)
                crypt = Nothing
            End If
            Return sSystemDB
        End Get
        Set(ByVal Value As String)
            bSystemDB = True
            sSystemDB = Value
        End Set
    End Property

    Property BaseUrl() As String
        Get
            ' Registry.GetValue returns Nothing when the key itself is absent. VB compares Nothing
            ' as equal to "", so the next get tries the registry again.
            If sBaseUrl = "" Then sBaseUrl = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "BaseUrl", ""), String)
            Return sBaseUrl
        End Get
        Set(ByVal Value As String)
            bBaseUrl = True
            sBaseUrl = Value
        End Set
    End Property

    Property SMTPServer() As String
        Get
            If sSMTPServer = "" Then sSMTPServer = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "SMTPServer", ""), String)
            Return sSMTPServer
        End Get
        Set(ByVal Value As String)
            bSMTPServer = True
            sSMTPServer = Value
        End Set
    End Property

    Property SMTPSender() As String
        Get
            If sSMTPSender = "" Then sSMTPSender = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "SMTPSender", ""), String)
            Return sSMTPSender
        End Get
        Set(ByVal Value As String)
            bSMTPSender = True
            sSMTPSender = Value
        End Set
    End Property

    Property MailTemplate() As String
        Get
            If sMailTemplate = "" Then sMailTemplate = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "MailTemplate", ""), String)
            Return sMailTemplate
        End Get
        Set(ByVal Value As String)
            bMailTemplate = True
            sMailTemplate = Value
        End Set
    End Property

    Property IntervalMail() As Int32
        Get
            ' A missing value yields the default 0, which leaves the field at its not-loaded
            ' marker, so each get reads the registry again until a non-zero value is stored or
            ' set.
            If iIntervalMail = 0 Then iIntervalMail = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "IntervalMail", 0), Int32)
            Return iIntervalMail
        End Get
        Set(ByVal Value As Int32)
            bIntervalMail = True
            iIntervalMail = Value
        End Set
    End Property

    Property IntervalCleanup() As Int32
        Get
            If iIntervalCleanup = 0 Then iIntervalCleanup = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "IntervalCleanup", 0), Int32)
            Return iIntervalCleanup
        End Get
        Set(ByVal Value As Int32)
            bIntervalCleanup = True
            iIntervalCleanup = Value
        End Set
    End Property

    Property TempFolder() As String
        Get
            If sTempFolder = "" Then sTempFolder = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "TempFolder", ""), String)
            ' A trailing backslash is added to the result on every get, while the cached field
            ' keeps the form in which it was read or set, so Save writes the value without the
            ' added backslash.
            Return AddBackslash(sTempFolder)
        End Get
        Set(ByVal Value As String)
            bTempFolder = True
            sTempFolder = Value
        End Set
    End Property

    Property Webservice() As String
        Get
            If sWebservice = "" Then sWebservice = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "Webservice", ""), String)
            Return sWebservice
        End Get
        Set(ByVal Value As String)
            bWebservice = True
            sWebservice = Value
        End Set
    End Property

    Property UserCompany() As String
        Get
            If sUserCompany = "" Then sUserCompany = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "UserCompany", ""), String)
            Return sUserCompany
        End Get
        Set(ByVal Value As String)
            bUserCompany = True
            sUserCompany = Value
        End Set
    End Property

    Property UserLogon() As String
        Get
            If sUserLogon = "" Then sUserLogon = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "UserLogon", ""), String)
            Return sUserLogon
        End Get
        Set(ByVal Value As String)
            bUserLogon = True
            sUserLogon = Value
        End Set
    End Property

    Property UserPassword() As String
        Get
            If sUserPassword = "" Then
                Dim crypt As New Crypto
                ' Decrypted on first read; a set value is kept in plain form until Save encrypts
                ' it.
                sUserPassword = crypt.DecryptText(CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "UserPassword", ""), String), False)
                crypt = Nothing
            End If
            Return sUserPassword
        End Get
        Set(ByVal Value As String)
            bUserPassword = True
            sUserPassword = Value
        End Set
    End Property


    Property DataPath() As String
        Get
            If sDataPath = "" Then sDataPath = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "DataPath", ""), String)
            ' Same trailing-backslash handling as TempFolder, so an unset path comes back as "\".
            Return AddBackslash(sDataPath)
        End Get
        Set(ByVal Value As String)
            bDataPath = True
            sDataPath = Value
        End Set
    End Property

    Property BinPath() As String
        Get
            If sBinPath = "" Then sBinPath = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "BinPath", ""), String)
            ' Same trailing-backslash handling as DataPath.
            Return AddBackslash(sBinPath)
        End Get
        Set(ByVal Value As String)
            bBinPath = True
            sBinPath = Value
        End Set
    End Property

    Property IndexCatalog() As String
        Get
            If sIndexCatalog = "" Then sIndexCatalog = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "IndexCatalog", ""), String)
            Return sIndexCatalog
        End Get
        Set(ByVal Value As String)
            bIndexCatalog = True
            sIndexCatalog = Value
        End Set
    End Property

    Property AllowLoginCookie() As Boolean
        Get
            If sAllowLoginCookie = "" Then sAllowLoginCookie = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "AllowLoginCookie", ""), String)
            ' Only the exact string "1" counts as True; an unset or any other stored value gives
            ' False. The setter stores "1" or "0", which Save writes as a string value.
            If sAllowLoginCookie = "1" Then Return True Else Return False
        End Get
        Set(ByVal Value As Boolean)
            bAllowLoginCookie = True
            If Value = True Then
                sAllowLoginCookie = "1"
            Else
                sAllowLoginCookie = "0"
            End If
        End Set
    End Property

    Property ViewerSizeWarning() As Int32
        Get
            ' 0 doubles as the not-loaded marker, as with IntervalMail.
            If iViewerSizeWarning = 0 Then iViewerSizeWarning = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "ViewerSizeWarning", 0), Int32)
            Return iViewerSizeWarning
        End Get
        Set(ByVal Value As Int32)
            bViewerSizeWarning = True
            iViewerSizeWarning = Value
        End Set
    End Property

    Property Language() As String
        Get
            If sLanguage = "" Then sLanguage = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "Language", ""), String)
            Return sLanguage
        End Get
        Set(ByVal Value As String)
            bLanguage = True
            sLanguage = Value
        End Set
    End Property

    Property AutoLogon() As Boolean
        Get
            If sAutoLogon = "" Then sAutoLogon = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "AutoLogon", ""), String)
            ' Same "1" and "0" string encoding as AllowLoginCookie.
            If sAutoLogon = "1" Then Return True Else Return False
        End Get
        Set(ByVal Value As Boolean)
            bAutoLogon = True
            If Value = True Then
                sAutoLogon = "1"
            Else
                sAutoLogon = "0"
            End If
        End Set
    End Property

    Property ApplicationName() As String
        Get
            If sApplicationName = "" Then sApplicationName = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "ApplicationName", ""), String)
            Return sApplicationName
        End Get
        Set(ByVal Value As String)
            bApplicationName = True
            sApplicationName = Value
        End Set
    End Property

    Property LastWebFolder() As Int32
        Get
            ' Any negative value, including the initial -1 or a negative value that was set,
            ' triggers a read. A missing registry value gives 0, which then stays cached.
            If iLastWebFolder < 0 Then iLastWebFolder = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "LastWebFolder", 0), Int32)
            Return iLastWebFolder
        End Get
        Set(ByVal Value As Int32)
            bLastWebFolder = True
            iLastWebFolder = Value
        End Set
    End Property


    Property SiteMaster() As String
        Get
            If sSiteMaster = "" Then sSiteMaster = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "SiteMaster", ""), String)
            Return sSiteMaster
        End Get
        Set(ByVal Value As String)
            bSiteMaster = True
            sSiteMaster = Value
        End Set
    End Property

    Property RamkortUser() As String
        Get
            If sRamkortUser = "" Then sRamkortUser = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "RamkortUser", ""), String)
            Return sRamkortUser
        End Get
        Set(ByVal Value As String)
            bRamkortUser = True
            sRamkortUser = Value
        End Set
    End Property

    Property RamkortPassword() As String
        Get
            ' Read without decryption, matching Save, which writes this value unencrypted.
            If sRamkortPassword = "" Then sRamkortPassword = CType(Microsoft.Win32.Registry.GetValue(RegistryPrefix + "Dravaza\RAMServer" + RegistrySuffix, "RamkortPassword", ""), String)
            Return sRamkortPassword
        End Get
        Set(ByVal Value As String)
            bRamkortPassword = True
            sRamkortPassword = Value
        End Set
    End Property



End Class
