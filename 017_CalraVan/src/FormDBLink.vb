' Edits one database link, a DB object, in a form that is usually hosted in a docking window. The
' constructors fill the fields either from an existing DB or from separate values. FormInit binds
' the type, format and identity-provider lists from the system database, and change handlers keep
' the enabled fields, the page list and the .mdb path in step with the chosen type and format.
' bUpdate_Click checks the fields, finds or creates the DBFormat in GlobalSettings.DBFormats, can
' create an Access file from a seed, updates or adds the DB, saves the settings and refreshes the
' main form's tree. Option Compare Text makes every =, <> and InStr string test here
' case-insensitive.
Option Compare Text

Imports DBUtilities.dbTable
Imports MetaDataUtilities2.DB
Imports Telerik.WinControls.UI.Data
Imports Utilities.Strings
Imports MapUtilities2.Geometry
Imports SystemUtilities2.sysDefinition
Imports DBUtilities.dbMisc
Imports Utilities
Imports Utilities.Files
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports MailUtilities3
Imports MetaDataUtilities2
Imports System.IO

Public Class FormDBLink
    ''' <summary>
    ''' Supplies Setup, DbPath, AccPath and ConnectSystem, which every query and file path in this
    ''' form uses.
    ''' </summary>
    Dim Sys As SystemUtilities2.sysDefinition
    ''' <summary>
    ''' The link being edited. bUpdate_Click replaces it with the matched or newly created DB, and
    ''' the open, delete, mail, native-open and test-login handlers all act on it rather than on the
    ''' raw field values.
    ''' </summary>
    Public DB As DB

    ''' <summary>
    ''' Language and FormInit run first because the stored values below can only be selected once
    ''' the lists are bound. Passing Nothing gives a blank DB and keeps the FormInit defaults.
    ''' </summary>
    Sub New(ByVal Sys As SystemUtilities2.sysDefinition, ByVal DB As DB)
        Try
            ' This call is required by the designer.
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
            Me.Sys = Sys
            Language()
            FormInit()
            If IsNothing(DB) Then
                Me.DB = New DB
            Else
                Me.DB = DB
                ' Setting this text fires DBShort_TextChanged, which may rewrite the connect
                ' field. DBConnect is assigned two lines later, so the stored connect string wins.
                DBShort.Text = DB.DBShort
                DBType.SelectedValue = DB.DBType
                DBConnect.Text = DB.DBConnect
                DBExclusively.Checked = DB.DBExclusively
                ' Selecting the format fires DBFormatList_SelectedValueChanged, which rebinds
                ' DBPageList. It therefore has to come before the page is selected.
                If Not IsNothing(DB.DBFormat) Then
                    DBFormatList.SelectedValue = DB.DBFormat.DBFormat
                End If
                If Not IsNothing(DB.DBPageId) Then
                    DBPageList.SelectedValue = DB.DBPageId
                End If
                ' Selecting a provider fires DBIdentityProvider_SelectedIndexChanged, which
                ' enables or disables the username and password fields.
                If Not IsNothing(DB.DBIdentityProvider) Then
                    DBIdentityProvider.SelectedValue = DB.DBIdentityProvider
                End If
                DBUsername.Text = DB.DBUsername
                DBPassword.Text = DB.DBPassword
            End If

        Catch ex As Exception
            ' A failure only shows a message, and the form stays open with the fields filled as
            ' far as they got.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Prefills the form for a link that does not exist yet. The new blank DB supplies only the
    ''' single-user default, and Update builds the real DB from the fields.
    ''' </summary>
    Sub New(ByVal Sys As SystemUtilities2.sysDefinition, ByVal DBShort As String, ByVal DBType As DB.DatabaseType, ByVal DBConnect As String, ByVal DBFormat As String)
        Try
            ' This call is required by the designer.
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
            Me.Sys = Sys
            Language()
            FormInit()
            DB = New DB
            ' As in the other constructor, DBConnect is set after DBShort so the given connect
            ' string overrides what the TextChanged handler writes.
            Me.DBShort.Text = DBShort
            Me.DBType.SelectedValue = DBType
            Me.DBConnect.Text = DBConnect
            DBExclusively.Checked = DB.DBExclusively
            DBFormatList.SelectedValue = DBFormat
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Setup "DK" selects Danish captions and any other value selects English. Because of Option
    ''' Compare Text, "dk" matches as well.
    ''' </summary>
    Private Sub Language()
        If Sys.Setup = "DK" Then
            Me.Text = "Database Link Editor"
            lblDBShort.Text = "Database Navn:"
            lblDBType.Text = "Database Type:"
            lblDB.Text = "Database Connect:"
            lblDBExclusively.Text = "Åben som enkelt bruger?"
            lblDBFormat.Text = "Database Format:"
            lblDBPage.Text = "Database Side:"
            lblDBIdentityProvider.Text = "Database IdentityProvider:"
            lblDBUsername.Text = "Database Brugernavn:"
            lblDBPassword.Text = "Database Password:"
            lblDisplayPassword.Text = "Se Password?"
            bNew.Text = "Nyt Link"
            bUpdate.Text = "Opdater"
            bDelete.Text = "Slet"
            bOpen.Text = "Åben"
            bExit.Text = "Exit"

        Else
            Me.Text = "Database Link Editor"
            lblDBShort.Text = "Database Name:"
            lblDBType.Text = "Database Type:"
            lblDB.Text = "Database Connect:"
            lblDBExclusively.Text = "Open as single user?"
            lblDBFormat.Text = "Database Format:"
            lblDBPage.Text = "Database Page:"
            lblDBIdentityProvider.Text = "Database IdentityProvider:"
            lblDBUsername.Text = "Database Username:"
            lblDBPassword.Text = "Database Password:"
            lblDisplayPassword.Text = "Display Password?"
            bNew.Text = "New Link"
            bUpdate.Text = "Update"
            bDelete.Text = "Delete"
            bOpen.Text = "Open"
            bExit.Text = "Exit"
        End If
    End Sub

    ''' <summary>
    ''' Binds the three lists that the constructors and Update read. Message receives the dbTable
    ''' text, but nothing here checks it.
    ''' </summary>
    Sub FormInit()
        Dim T As DataTable
        Dim Message As String = ""
        Try
            ' Only active formats are listed; "CalraVan" is preselected if among them. Any error
            ' here is ignored and leaves the lists as far as they got.
            T = New DBUtilities.dbTable(Sys.ConnectSystem, "Select * From sysDBFormats Where Active <> 0 Order By DBFormat", "sysDBFormats", True, False, Message, Nothing).DataTable
            ' The type list shows every value of DatabaseType, including types that bUpdate_Click
            ' later rejects.
            Me.DBType.DataSource = System.Enum.GetValues(GetType(MetaDataUtilities2.DB.DatabaseType))
            Me.DBFormatList.DataSource = T
            Me.DBFormatList.ValueMember = "DBFormat"
            Me.DBFormatList.DisplayMember = "DBFormat"
            Me.DBFormatList.SelectedValue = "CalraVan"

            ' The first SELECT adds one blank row with Sequence 0 and value "", so it sorts ahead
            ' of providers with a higher Sequence. TOP 1 adds that row only when
            ' sysDBIdentityProviders has at least one row. Each real row's value is PartnerUrl and
            ' PartnerIdentifier joined by "|", and that string is what gets stored in
            ' DB.DBIdentityProvider.
            T = New DBUtilities.dbTable(Sys.ConnectSystem, "SELECT TOP 1 0 AS Sequence, '' AS DBIdentityProvider, '' AS DBIdentityProviderValue FROM sysDBIdentityProviders UNION SELECT Sequence, DBIdentityProvider, PartnerUrl + '|' + PartnerIdentifier AS DBIdentityProviderValue FROM sysDBIdentityProviders WHERE Active <> 0 ORDER BY Sequence, DBIdentityProvider", "sysDBIdentityProviders", True, False, Message, Nothing).DataTable
            Me.DBIdentityProvider.DataSource = T
            Me.DBIdentityProvider.ValueMember = "DBIdentityProviderValue"
            Me.DBIdentityProvider.DisplayMember = "DBIdentityProvider"
            ' Selecting "" picks the blank row at index 0, which the SelectedIndexChanged handler
            ' treats as username and password login.
            Me.DBIdentityProvider.SelectedValue = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For Jupiter3_Local, the connect text has to be filled first. FormWSDBList then opens as a
    ''' floating document and receives this form. Every other type asks DBModule.FindDB for a path
    ''' and keeps the current connect text when "" comes back.
    ''' </summary>
    Private Sub bFindDB_Click(sender As Object, e As EventArgs) Handles bFindDB.Click
        Dim DBPath As String

        Try
            If Me.DBType.SelectedValue = MetaDataUtilities2.DB.DatabaseType.Jupiter3_Local Then
                If Trim(Me.DBConnect.Text) = "" Then
                    MsgBox("Enter connect string for web-service", MsgBoxStyle.Critical)
                Else
                    Dim WSDBList As New FormWSDBList(Me)
                    Dim Window As HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(WSDBList, DockPosition.Fill, DockType.Document)
                    Window.DefaultFloatingSize = FormUtilities.FormResize(Me, New System.Drawing.Size(500, 300))
                    Window.DockState = DockState.Floating
                End If
            Else
                DBPath = MetaDataUtilities2.DBModule.FindDB(CType(Me.DBType.SelectedValue, DB.DatabaseType), "", False, False)
                If DBPath <> "" Then
                    Me.DBConnect.Text = DBPath
                End If
                ' The name is filled from the path only for MS_Access_CalraVan and only while it
                ' is empty. Setting it fires DBShort_TextChanged, which rebuilds the connect path
                ' from the name.
                If Me.DBShort.Text = "" And Me.DBType.SelectedValue = DatabaseType.MS_Access_CalraVan Then
                    Me.DBShort.Text = Utilities.Strings.FindName(DBPath)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Clears name and connect for every type, but proposes a new file only for MS_Access_CalraVan.
    ''' The base name is the format list's display text.
    ''' </summary>
    Private Sub bNew_Click(sender As Object, e As EventArgs) Handles bNew.Click
        Dim DBShort As String = ""
        Dim DBPath As String = ""
        Dim DBConnect As String = ""
        Dim I As Integer

        Try
            Me.DBShort.Text = ""
            Me.DBConnect.Text = ""

            If Me.DBType.SelectedValue = DatabaseType.MS_Access_CalraVan Then
                I = 0
                DBShort = Me.DBFormatList.Text
                ' Picks the first free numbered file, e.g. format "CalraVan" gives "CalraVan-001",
                ' then "-002" and on, until Dir finds no such .mdb in Sys.DbPath.
                Do
                    I = I + 1
                    DBPath = DBShort & Format(I, "-000")
                    DBConnect = Me.Sys.DbPath & "\" & DBPath & ".mdb"
                Loop Until Dir(DBConnect) = ""
                ' DBShort is set first, and its TextChanged handler builds a path from the
                ' still-empty connect field. The next line then overwrites that with the probed
                ' path.
                Me.DBShort.Text = DBPath
                Me.DBConnect.Text = DBConnect
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' For MS_Access_CalraVan with a non-blank name, the connect becomes whatever FindPath returns
    ''' for the current connect text, plus "\", the name and ".mdb". A renamed link therefore points
    ''' at a file of the same name. Other types leave the connect text alone.
    ''' </summary>
    Private Sub DBShort_TextChanged(sender As Object, e As EventArgs) Handles DBShort.TextChanged
        Dim DBConnect As String = ""
        Try
            If Me.DBType.SelectedValue = MetaDataUtilities2.DB.DatabaseType.MS_Access_CalraVan Then
                If Trim(Me.DBShort.Text) <> "" Then
                    DBConnect = FindPath(Me.DBConnect.Text)
                    Me.DBConnect.Text = DBConnect & "\" & Me.DBShort.Text & ".mdb"
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters here. The fields are validated, the format is resolved and its MetaDB loaded,
    ''' the Access file is created if needed, the DB is matched or created, and only then are the
    ''' settings saved and the tree reloaded.
    ''' </summary>
    Private Sub bUpdate_Click(sender As Object, e As EventArgs) Handles bUpdate.Click
        Dim DBFormat As DBFormat
        Dim DB As DB
        Dim RowChanged As Boolean = False
        Dim FormatFound As Boolean = False

        Try
            ' The main form's search box is cleared before the tree is reloaded at the end.
            GlobalSettings.cFormMain.SearchBox.Text = ""
            If Me.DBShort.Text = "" Then
                MsgBox("Database Name required", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' Only these five types are accepted. Any other DatabaseType value stops the update
            ' with a message.
            If Not (Me.DBType.SelectedValue = DatabaseType.MS_Access_CalraVan Or
                    Me.DBType.SelectedValue = DatabaseType.MS_Access_CalraVan_WebService Or
                    Me.DBType.SelectedValue = DatabaseType.Jupiter3_Local Or
                    Me.DBType.SelectedValue = DatabaseType.Jupiter3_Public Or
                    Me.DBType.SelectedValue = DatabaseType.SQLServer) Then
                MsgBox("Select Database Type", MsgBoxStyle.Critical)
                Exit Sub
            End If
            If Me.DBConnect.Text = "" Then
                MsgBox("Enter Database Connect", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' A format is matched on the selected value and marked Active, which the following
            ' save writes back.
            For Each DBFormat In GlobalSettings.DBFormats
                If DBFormat.DBFormat = Me.DBFormatList.SelectedValue Then
                    'Effecuates a update and therefore sets the format list entry as active
                    DBFormat.Active = True
                    FormatFound = True
                    Exit For
                End If
            Next
            'If no dbformat entry, then make a new dbformat entry and initiate metaDB structure:
            If Not FormatFound Then
                DBFormat = New DBFormat(Me.DBFormatList.SelectedValue)
                GlobalSettings.DBFormats.Add(DBFormat)
            End If
            ' MetaDB is loaded on demand from the system connection. SeedDB and metaPages below
            ' both need it.
            If IsNothing(DBFormat.MetaDB) Then
                DBFormat.MetaDB = New MetaDataUtilities2.metaDB(Sys.ConnectSystem, DBFormat.DBFormat)
            End If
            'Create DB File if non existing:
            Dim Path As String
            If Me.DBType.SelectedValue = DatabaseType.MS_Access_CalraVan Then
                ' The connect may be a full provider string, in which case the Data Source is
                ' pulled out of it; otherwise the text itself is the file path.
                If Mid(Me.DBConnect.Text, 1, 9) = "Provider=" Then
                    Path = DBUtilities.dbMisc.ConnectGetDataSource(Me.DBConnect.Text)
                Else
                    Path = Me.DBConnect.Text
                End If
                ' A missing file with a seed defined offers to copy the seed from Sys.AccPath.
                ' Answering No still goes on and saves the link. A missing file with no seed stops
                ' here, and an existing file is used as it is.
                If Not FileExists(Path) AndAlso DBFormat.MetaDB.SeedDB <> "" Then
                    If MsgBox("Create Database: " & Path & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        FileCopy(Sys.AccPath & "\" & DBFormat.MetaDB.SeedDB, Path)
                        System.Windows.Forms.Application.DoEvents()
                    End If
                ElseIf Not FileExists(Path) Then
                    MsgBox("No seed database defined for this database format. Cannot create database.", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            End If
            'Retrieve db from Format:
            For Each DB In DBFormat.DBList
                If DB.DBShort = Me.DBShort.Text Then
                    Me.DB = DB
                    RowChanged = True
                    Exit For
                End If
            Next
            If RowChanged Then
                Me.DB.DBShort = Me.DBShort.Text
                Me.DB.DBType = CType(Me.DBType.SelectedValue, DatabaseType)
                Me.DB.DBConnect = Me.DBConnect.Text
                Me.DB.DBExclusively = Me.DBExclusively.Checked
                ' The page is the selected one, or else the format's first metaPage. With neither,
                ' DBPageId keeps its current value.
                If Not IsNothing(Me.DBPageList.SelectedValue) Then
                    Me.DB.DBPageId = Me.DBPageList.SelectedValue
                ElseIf Me.DB.DBFormat.MetaDB.metaPages.Count > 0 Then
                    Me.DB.DBPageId = Me.DB.DBFormat.MetaDB.metaPages(0).PageId
                End If
                Me.DB.DBActive = True
                Me.DB.DBUsername = Me.DBUsername.Text
                Me.DB.DBPassword = Me.DBPassword.Text
                ' SelectedValue is the "url|identifier" string of the chosen provider, or "" for
                ' the blank row.
                Me.DB.DBIdentityProvider = Me.DBIdentityProvider.SelectedValue
            Else
                ' A new DB is added both to its format's DBList and to GlobalSettings.DBList.
                Me.DB = New DB(DBFormat, Me.DBShort.Text, CType(Me.DBType.SelectedValue, DatabaseType), Me.DBConnect.Text)
                Me.DB.DBExclusively = Me.DBExclusively.Checked
                If Not IsNothing(Me.DBPageList.SelectedValue) Then
                    Me.DB.DBPageId = Me.DBPageList.SelectedValue
                ElseIf Me.DB.DBFormat.MetaDB.metaPages.Count > 0 Then
                    Me.DB.DBPageId = Me.DB.DBFormat.MetaDB.metaPages(0).PageId
                End If
                Me.DB.DBUsername = Me.DBUsername.Text
                Me.DB.DBPassword = Me.DBPassword.Text
                Me.DB.DBIdentityProvider = Me.DBIdentityProvider.SelectedValue
                DBFormat.DBList.Add(Me.DB)
                GlobalSettings.DBList.Add(Me.DB)
            End If

            ' Saves all links, reloads the main tree without the option LoadDbList takes, and
            ' selects and expands the node found for the DB's DBId.
            GlobalSettings.DBSettings.Save(Sys)
            GlobalSettings.cFormMain.LoadDbList(False)
            GlobalSettings.cFormMain.DBList.SelectedNode = GlobalSettings.cFormMain.FindNode(GlobalSettings.cFormMain.DBList, Me.DB.DBId)
            If Not IsNothing(GlobalSettings.cFormMain.DBList.SelectedNode) Then
                GlobalSettings.cFormMain.DBList.SelectedNode.Expand()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when there is no DB or the DB has no format, as with the blank DB from the
    ''' first constructor. Otherwise it removes the DB from its format's DBList and saves.
    ''' </summary>
    Private Sub bDelete_Click(sender As Object, e As EventArgs) Handles bDelete.Click
        Try
            If IsNothing(DB) Then Exit Sub
            If IsNothing(DB.DBFormat) Then Exit Sub
            With DB.DBFormat
                .DBList.Remove(DB)
            End With
            GlobalSettings.DBSettings.Save(Sys)
            GlobalSettings.cFormMain.LoadDbList(False)
            ' Reselects the format's node. The inner Try silently ignores a missing node, because
            ' Expand on Nothing would otherwise throw.
            Try
                GlobalSettings.cFormMain.DBList.SelectedNode = GlobalSettings.cFormMain.FindNode(GlobalSettings.cFormMain.DBList, DB.DBFormat.DBFormat)
                GlobalSettings.cFormMain.DBList.SelectedNode.Expand()
            Catch ex As Exception
            End Try

            ' Inside a docking window, the host HostWindow is closed; otherwise the form closes
            ' itself.
            If IsNothing(Me.Parent) Then
                Me.Close()
            Else
                CType(Me.Parent, HostWindow).Close()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets which fields apply to each type. For SQLServer and any other type, only the test-login
    ''' button is changed (hidden), and the other controls keep their previous state.
    ''' </summary>
    Private Sub DBType_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBType.SelectedValueChanged
        bTestLogin.Visible = False

        If Me.DBType.SelectedValue = DatabaseType.MS_Access_CalraVan Then
            DBExclusively.Enabled = True
            DBIdentityProvider.Enabled = False
            DBUsername.Enabled = False
            DBPassword.Enabled = False
            bTestLogin.Visible = False
            bOpenNative.Enabled = True
        ElseIf Me.DBType.SelectedValue = DatabaseType.MS_Access_CalraVan_WebService Then
            DBExclusively.Enabled = False
            DBIdentityProvider.Enabled = False
            DBUsername.Enabled = True
            DBPassword.Enabled = True
            bTestLogin.Visible = False
            bOpenNative.Enabled = True
        ElseIf Me.DBType.SelectedValue = DatabaseType.Jupiter3_Local Then
            DBExclusively.Enabled = False
            DBIdentityProvider.Enabled = True
            DBUsername.Enabled = True
            DBPassword.Enabled = True
            bTestLogin.Visible = True
            bOpenNative.Enabled = False
        ElseIf Me.DBType.SelectedValue = DatabaseType.Jupiter3_Public Then
            DBExclusively.Enabled = False
            DBIdentityProvider.Enabled = True
            DBUsername.Enabled = True
            DBPassword.Enabled = True
            bTestLogin.Visible = True
            bOpenNative.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs the Update handler first, then opens the DB's page in a new FormPage3 and closes this
    ''' form. It goes on to open even when Update stopped at a validation message, using whatever DB
    ''' the field then holds.
    ''' </summary>
    Private Sub bOpen_Click(sender As Object, e As EventArgs) Handles bOpen.Click
        Try
            bUpdate_Click(sender, e)
            Dim Window As HostWindow = FormMain.DockMain.DockControl(New FormPage3(Sys, DB, DB.DBPageId, Guid.Empty, "", True), DockPosition.Fill, DockType.Document)
            Window.DefaultFloatingSize = FormUtilities.FormResize(Me, New System.Drawing.Size(800, 600))
            If TypeOf Me.Parent Is HostWindow Then
                CType(Me.Parent, HostWindow).Close()
            Else
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, HostWindow).Close()
        End If
    End Sub

    ''' <summary>
    ''' For the web-service type, FindDB supplies a target path, and a linked Access database with
    ''' full content is built there from DB.Connect and opened. Choosing no path ("") ends the
    ''' handler. Every other type opens DB.FileName with the shell.
    ''' </summary>
    Private Sub bOpenNative_Click(sender As Object, e As EventArgs) Handles bOpenNative.Click
        Try
            If DB.DBType = DatabaseType.MS_Access_CalraVan_WebService Then
                Dim path = DBModule.FindDB(DatabaseType.MS_Access_CalraVan, "", False, False)
                If path = "" Then
                    Exit Sub
                Else
                    DB.DBFormat.MetaDB.CreateMSAccessLinkDatabase(DB.Connect, path, GlobalSettings.cFormMain, MetaDataUtilities2.metaDB.LoadContent.FullContent)
                End If
                Process.Start(path)
            Else
                Process.Start(DB.FileName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 is the blank row added in FormInit and means username and password login. Choosing
    ''' any provider disables both fields and their labels.
    ''' </summary>
    Private Sub DBIdentityProvider_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles DBIdentityProvider.SelectedIndexChanged
        If DBIdentityProvider.SelectedIndex = 0 Then
            DBUsername.Enabled = True
            DBPassword.Enabled = True
            lblDBUsername.Enabled = True
            lblDBPassword.Enabled = True
        Else
            DBUsername.Enabled = False
            DBPassword.Enabled = False
            lblDBUsername.Enabled = False
            lblDBPassword.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' TopMost is turned off so the message boxes are not hidden behind the form. The outer Finally
    ''' turns it back on even when the inner Catch has shown an error.
    ''' </summary>
    Private Sub bTestLogin_Click(sender As Object, e As EventArgs) Handles bTestLogin.Click
        Dim Message As String
        Dim Test As Boolean

        Try
            Try
                Me.TopMost = False
                If Me.DBType.SelectedValue = MetaDataUtilities2.DB.DatabaseType.Jupiter3_Local Then
                    ' The Local test uses the DB object's stored settings, not the current field
                    ' values, so edits have to be saved with Update first. The token is decrypted
                    ' and shown.
                    DB.GetToken()
                    Dim V As New Utilities.Crypto
                    Message = V.DecryptText(DB.Token, False)
                    MsgBox(Message)
                ElseIf Me.DBType.SelectedValue = MetaDataUtilities2.DB.DatabaseType.Jupiter3_Public Then
                    If InStr(DBConnect.Text, "Test") <> 0 Then
                        Test = True
                    Else
                        Test = False
                    End If
                    ' The Public test builds its client from the current connect, username and
                    ' password fields and shows the privileges text it returns.
                    Dim Jupiter As New DBUtilities.dbJupiter3(DBConnect.Text, DBUsername.Text, DBPassword.Text)
                    Message = Jupiter.GetPriviledges
                    MsgBox(Message)
                Else
                    MsgBox("Funktionen er ikke relevant for denne database type")
                End If
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Finally
            Me.TopMost = True
        End Try
    End Sub

    Private Sub DisplayPassword_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles DisplayPassword.ToggleStateChanged
        If DisplayPassword.Checked Then
            ' A PasswordChar of Chr(0) turns masking off, and "*" turns it back on.
            DBPassword.PasswordChar = Chr(0) 'null character - thus ensuring all characters are showing
        Else
            DBPassword.PasswordChar = "*"c
        End If
    End Sub

    ''' <summary>
    ''' Builds a shortcut for the current DB with no form relation or SQL and writes it as a .gsm
    ''' file. A mail is then created with that file name as an attachment name, saved, and opened
    ''' with the shell.
    ''' </summary>
    Private Sub bMail_Click(sender As Object, e As EventArgs) Handles bMail.Click
        Dim Mail As MailHandler3
        Dim Shortcut As DBShortcut
        Try

            Shortcut = New DBShortcut
            Shortcut.DB = DB
            Shortcut.DBId = DB.DBId
            Shortcut.Shortcut = DB.DBShort
            Shortcut.FormRelationId = Guid.Empty
            Shortcut.SQL = ""
            Shortcut.StartUp = False

            Shortcut.WriteGSM("")
            Mail = New MailHandler3(Sys, "someone@example.com", "someone@example.com", Shortcut.Shortcut, "", Shortcut.Filename & ".gsm", "", "")
            Mail.Save()
            Process.Start(Mail.Filename)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the page list whenever the format changes. The DataRowView guard skips the event
    ''' that fires while FormInit has set DataSource but not yet DisplayMember, when Text still
    ''' shows the row type name.
    ''' </summary>
    Private Sub DBFormatList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBFormatList.SelectedValueChanged
        Dim T As DataTable
        Dim Message As String = ""
        Dim DBFormat As String
        Try
            DBFormat = DBFormatList.Text
            If DBFormat = "System.Data.DataRowView" Then Exit Sub
            ' Single quotes are doubled in both the format and the setup so they cannot break the
            ' SQL string.
            T = New DBUtilities.dbTable(Sys.ConnectSystem, "SELECT Pages.PageId, Pages.Sequence, PageDescriptions.Name, PageDescriptions.Title FROM Pages INNER JOIN PageDescriptions ON Pages.PageId = PageDescriptions.PageId Where Pages.DBFormat = '" & Replace(DBFormat, "'", "''") & "' AND PageDescriptions.Setup = '" & Replace(Sys.Setup, "'", "''") & "' ORDER BY Pages.Sequence", "Pages", True, False, Message, Nothing).DataTable
            ' The list is enabled only when a format has more than one page. With zero or one page
            ' it is cleared, so SelectedValue becomes Nothing and Update falls back to the first
            ' metaPage.
            If T.Rows.Count > 1 Then
                lblDBPage.Enabled = True
                DBPageList.Enabled = True
                DBPageList.DataSource = T
                DBPageList.ValueMember = "PageId"
                DBPageList.DisplayMember = "Name"
            Else
                lblDBPage.Enabled = False
                DBPageList.Enabled = False
                DBPageList.DataSource = Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub FormDBLink_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter

    End Sub
End Class
