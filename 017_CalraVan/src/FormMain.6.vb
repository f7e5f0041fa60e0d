' Part of the main ribbon window: it builds the window's state at startup and opens data forms
' when an outside request arrives. On load, Reload closes open document windows, loads settings
' and the license, fills the ribbon lists and menu, and sets the shared cFormMain reference.
' LoadCommands then hands command-line files to FileHandler. Separately, the window procedure
' forwards a drag-list message to a BuildString instance, whose StringOK event delivers an
' attribute string; the handler uses it to dock a filtered FormPage3 through cFormMain, so it
' relies on Reload having run. Option Compare Text makes the string comparisons here
' case-insensitive.
Option Compare Text
Imports System.Net
Imports DBUtilities
Imports JupiterUtilities3
Imports LicenseUtilities
Imports MetaDataUtilities2
Imports SQLUtilities
Imports TelerikUtilities
Imports Utilities
Partial Public Class FormMain
    Inherits Telerik.WinControls.UI.RadRibbonForm

#Region " BuildString "
    ''' <summary>
    ''' WithEvents is required for the Handles clause on BS_StringOK below.
    ''' </summary>
    Private WithEvents BS As BuildString = New BuildString()
    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            ' This message goes only to BS, with its LParam, and is not passed to the base class;
            ' every other message gets the default handling.
            Case BuildString.DRAGLISTMSG
                BS.dl(m.LParam)
            Case Else
                MyBase.WndProc(m)
        End Select
    End Sub

    Private Sub BS_StringOK(Result As String) Handles BS.StringOK
        ' An upper bound of 20 gives 21 slots; GetAttributevalues fills names and values in
        ' parallel and sets attributeCount.
        Dim attributeName(20) As String
        Dim attributeValue(20) As String
        Dim attributeCount As Integer
        Dim Parameters As New List(Of metaParameter)
        Dim DBFormatName As String = ""
        Dim DBName As String = ""
        Dim FormRelationId As Guid
        Dim Skip As Integer = 0
        Dim ParameterIndex As Integer = 0

        ParameterIndex = 0
        Try
            ' Restoring and activating the window makes sure the form docked below is visible to
            ' the user.
            If Me.WindowState = FormWindowState.Minimized Then
                Me.WindowState = FormWindowState.Normal
            End If
            Me.Activate()

            If Len(Result) > 0 Then
                GetAttributevalues(Result, attributeName, attributeValue, attributeCount)
                For i = 0 To attributeCount - 1
                    ' Three names are reserved for choosing the target, and the match ignores
                    ' case. Any other attribute, for example one named CustomerId, becomes a
                    ' String parameter with that name and value, used later to fill placeholders
                    ' in the filter.
                    Select Case attributeName(i)
                        Case "DBFormat"
                            DBFormatName = attributeValue(i)
                        Case "DBName"
                            DBName = attributeValue(i)
                        Case "FormRelationId"
                            ' A malformed GUID throws here and ends in the message box at the
                            ' bottom.
                            FormRelationId = Guid.Parse(attributeValue(i))
                        Case Else
                            ParameterIndex = ParameterIndex + ParameterIndex
                            Parameters.Add(New metaParameter(ParameterIndex, attributeName(i), attributeValue(i), "String"))
                    End Select
                Next

                Dim DBFormat As DBFormat = DBFormatByName(DBFormatName)
                ' An unknown format or database name ends the request without opening anything or
                ' showing a message.
                If IsNothing(DBFormat) Then Exit Sub
                ' The meta definition is created on first use from the system connection and kept
                ' on the DBFormat for later requests.
                If IsNothing(DBFormat.MetaDB) Then DBFormat.MetaDB = New metaDB(sys.ConnectSystem, DBFormat.DBFormat)
                Dim SelectedDB As MetaDataUtilities2.DB = DBFormat.DBByDBShort(DBName)
                If IsNothing(SelectedDB) Then Exit Sub

                ' Only the first page of the meta database is searched for the form relation.
                Dim metaPage As metaPage = DBFormat.MetaDB.metaPages(0)
                Dim FormRelation As metaFormRelation = metaPage.FormRelationById(FormRelationId)
                Dim metaForm As metaForm = FormRelation.metaForm

                Dim WhereString As String = ""
                ' With no detail select, the filter is the table's key selection; otherwise it is
                ' the WHERE part of the stored SQL, read through the selected database's
                ' connection.
                If metaForm.SQLSelectDetail = "" Then
                    WhereString = metaForm.metaDBTable.KeySelect("")
                Else
                    Dim SQLHandler As New SQLUtilities.SQLHandler(SelectedDB.Connect, DBUtilities.dbMisc.GetSQL(SelectedDB.Connect, metaForm.SQLSelectDetail))
                    WhereString = SQLHandler.WhereString
                End If
                ' Placeholders in the filter are replaced with the collected parameters before the
                ' form is built.
                metaMisc.ParameterSubstitute(SelectedDB.Connect, WhereString, Parameters, False)

                ' The form is docked through cFormMain and fills the document area; its default
                ' floating size comes from passing 800x600 to FormResize.
                Dim HostWindow As Telerik.WinControls.UI.Docking.HostWindow = cFormMain.DockMain.DockControl(New FormPage3(sys, SelectedDB, metaPage.PageId, FormRelationId, WhereString, False), Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
                HostWindow.Margin = New Padding(0)
                HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))
                HostWindow.Select()
                cFormMain.DockMain.ActivateWindow(HostWindow)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region
    Public Sub Reload()
        Dim FormValue As Object
        Dim Command As String
        Dim SettingsFile As String
        Dim Result As Installation.InstallationErrorCode
        Try
            Loading = True
MyNext:
            ' Closing a window changes DockWindows, so after each close the loop restarts from
            ' MyNext instead of continuing the enumeration. It ends when a full pass finds no
            ' matching form; windows whose first child is not one of the listed forms stay open.
            For Each DockWindow As Telerik.WinControls.UI.Docking.DockWindow In DockMain.DockWindows
                If DockWindow.HasChildren Then
                    FormValue = DockWindow.Controls(0)
                    If TypeOf FormValue Is FormPage3 _
                        OrElse TypeOf FormValue Is FormReport _
                        OrElse TypeOf FormValue Is FormSQLManager _
                        OrElse TypeOf FormValue Is FormMBuilder _
                        OrElse TypeOf FormValue Is FormMap _
                        OrElse TypeOf FormValue Is FormChart _
                        OrElse TypeOf FormValue Is FormDraw _
                        OrElse TypeOf FormValue Is FormPDFCreate _
                        OrElse TypeOf FormValue Is FormDefinition Then
                        DockWindow.Close()
                        GoTo MyNext
                    End If
                End If
            Next

            Command = Microsoft.VisualBasic.Command
            ' The settings file named by the command line's Settings attribute is loaded before
            ' the license login, which receives sys.
            SettingsFile = GetAttributevalue(Command, "Settings", "")
            LoadGlobalSettings(SettingsFile)
            sys.Version = "20.04.41"
            sys.LoginDate = Now
            Result = LicenseMisc.LicenseLogin(sys)
            bUsername.Text = sys.UserName
            bVersion.Text = sys.Version
            ' The Or adds TLS 1.1 and 1.2 to whatever protocols are already enabled, without
            ' removing any.
            ServicePointManager.SecurityProtocol = ServicePointManager.SecurityProtocol Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Language()
            CheckUpdates()
            LoadDbList(False)
            LoadDBShortcutList()
            LoadImportList()
            LoadDrawList()
            LoadMBuilderList()
            LoadChartList0()
            LoadChartList1()
            LoadMapList()
            LoadReportList()
            LoadMenu()

            DBList.Select()

            ' cFormMain is set only after the lists are loaded; BS_StringOK and any other code
            ' that uses cFormMain depends on this assignment.
            cFormMain = Me
            LoadBehaviors()
            cFormMain.DatabasesTab.IsSelected = True
            ProgressEnd()

            ' Any login result other than Success or Trial opens the license form in a window that
            ' can only float, sized from 500x620.
            If Result <> Installation.InstallationErrorCode.Success And Result <> Installation.InstallationErrorCode.Trial Then
                cFormLicense = New FormLicense(sys, Result)
                Dim HostWindow As Telerik.WinControls.UI.Docking.HostWindow = DockMain.DockControl(cFormLicense, Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
                HostWindow.Margin = New Padding(0)
                HostWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(500, 620))
                HostWindow.DockState = Telerik.WinControls.UI.Docking.DockState.Floating
                HostWindow.AllowedDockState = Telerik.WinControls.UI.Docking.AllowedDockState.Floating
                HostWindow.Select()
            End If

            Loading = False
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    Private Sub CheckUpdates()
        Try
            Dim Update = False

            ' The update button is shown in red only when Update is set; otherwise it is hidden
            ' and reset to black.
            If Update Then
                bUpdate.Visibility = Telerik.WinControls.ElementVisibility.Visible
                bUpdate.ForeColor = Color.Red
            Else
                bUpdate.Visibility = Telerik.WinControls.ElementVisibility.Hidden
                bUpdate.ForeColor = Color.Black
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub FormMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reload runs first so that sys, including WrkPath, is ready before any command-line file
        ' is opened.
        Reload()
        LoadCommands()
    End Sub

    Private Sub LoadCommands()
        Dim FileLines As String

        Try
            For Each Line As String In My.Application.CommandLineArgs
                ' Processing stops at the first argument containing "Settings=", whatever its
                ' case; that argument and all later ones are not handled as files.
                If InStr(Line, "Settings=", CompareMethod.Text) > 0 Then Exit For
                MsgBox("LoadCommands: " & Line)
                FileLines = Line
                ' An argument without a colon is treated as relative to sys.WrkPath, so "a.xml"
                ' becomes WrkPath\a.xml; paths with a drive letter pass through unchanged.
                If InStr(FileLines, ":", CompareMethod.Text) = 0 Then FileLines = sys.WrkPath & "\" & FileLines
                FileHandler(FileLines)
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub LoadBehaviors()
        Try
            ' The theme is set for the whole application, not just this form.
            Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "Windows8"
            TopMostCheckBox.Checked = Me.TopMost
            AdvancedViewCheckBox.Checked = sys.AdvancedMenu
            SetMenuDisplay(sys.AdvancedMenu)
            DBWindow.DockState = Telerik.WinControls.UI.Docking.DockState.AutoHide
            DockMain.Padding = New Padding(0)
            DockMain.RootElement.Padding = New Padding(0)
            DockMain.Margin = New Padding(0)
            ' Newly docked documents are inserted behind the existing document tabs.
            DockMain.DocumentManager.DocumentInsertOrder = Telerik.WinControls.UI.Docking.DockWindowInsertOrder.ToBack
            Me.AllowDrop = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub LoadMenu()
        Dim SQL As String = ""
        Try
            ' Clearing the source first lets repeated calls rebind to a fresh table that holds
            ' only active formats, sorted by name.
            DBFormatList.DataSource = Nothing
            Dim FormatsTable As New dbTable(sys.ConnectSystem, "Select * From sysDBFormats Where Active <> 0 Order By DBFormat", "sysDBFormats", True, False, SQL, Nothing)
            DBFormatList.DataSource = FormatsTable.DataTable
            DBFormatList.ValueMember = "DBFormat"
            DBFormatList.DisplayMember = "DBFormat"
            ' This preselects the row whose DBFormat is "CalraVan", if such a row exists.
            DBFormatList.SelectedValue = "CalraVan"

            FormsTab.Select()
            DBWindow.Select()
            ' These shortcuts are Alt+D for Databases, Alt+F for Forms and Ctrl+F for the forms
            ' search.
            DatabasesTab.Shortcuts.Add(New Telerik.WinControls.RadShortcut(Keys.Alt, Keys.D))
            FormsTab.Shortcuts.Add(New Telerik.WinControls.RadShortcut(Keys.Alt, Keys.F))
            FormsSearchButton.Shortcuts.Add(New Telerik.WinControls.RadShortcut(Keys.Control, Keys.F))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
