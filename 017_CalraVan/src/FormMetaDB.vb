' Manages database formats and their metadata through five tasks. It can load a format's metadata
' from a data database, rebuild it from the system store, save or load a profile file, or delete
' the format. The constructor prefills the controls and builds the localized task list, then
' FormInit binds the type and format lists and selects task 4. The TaskId chosen in TaskList (1–5)
' decides both which inputs are enabled and which routine bExecute runs. The routines change the
' shared DBFormats collection and refresh cFormMain's menu, database list, dock windows and status
' text. Option Compare Text makes every "=" and InStr on strings here case-insensitive, so format
' names match regardless of case.
Option Compare Text

Imports DBUtilities.dbMisc
Imports SystemUtilities2
Imports Utilities.Strings

Public Class FormMetaDB

    Dim ConnectMeta As String

    ''' <summary>
    ''' Supplies the language code (Setup), the system connection (ConnectSystem) and the folders
    ''' (Path, DefPath) that the routines below read.
    ''' </summary>
    Dim Sys As sysDefinition

    ''' <summary>
    ''' Set only from the constructor argument; within this form it is read only to prefill the
    ''' type, connect and format controls.
    ''' </summary>
    Public DB As MetaDataUtilities2.DB

    ''' <summary>
    ''' Profile names built by LoadProfiles and extended by MetaDBSaveProfile; it is sorted before
    ''' each binding to the Profile combo, and that combo's DataSource is this same list instance.
    ''' </summary>
    Dim Profiles As New List(Of String)

    ''' <summary>
    ''' Language must run before FormInit because it fills TaskList, and FormInit then selects task
    ''' 4 in it. Any exception is shown in a message box and the form is still created.
    ''' </summary>
    Sub New(Sys As sysDefinition, DB As MetaDataUtilities2.DB, Optional DBFormat As String = "")

        ' This call is required by the designer.
        Try

            InitializeComponent()

            ' Setup parameters
            Me.Sys = Sys

            ' Setup parent DB
            Me.DB = DB

            ' Language setting
            Language()

            If Not IsNothing(DB) Then

                ' These assignments are made before FormInit sets the DataSources, and FormInit
                ' then applies its own format preselection.
                DBType.SelectedValue = DB.DBType
                DBConnect.Text = DB.DBConnect

                ' Dband Setting
                If Not IsNothing(DB.DBFormat) Then

                    DBFormatList.SelectedValue = DB.DBFormat.DBFormat

                End If

            Else

                ' The DBFormat argument is used only when no DB is given and it is non-empty; it
                ' goes into Text, so a name not in the list can still be typed in.
                If Not DBFormat = "" Then

                    DBFormatList.Text = DBFormat

                End If

            End If

            ' Add any initialization after the InitializeComponent() call.
            FormInit()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Exceptions here are swallowed silently, so a failure leaves the lists partly bound with no
    ''' message.
    ''' </summary>
    Sub FormInit()

        Dim Format As String = ""

        Try

            ' Database type
            DBType.DataSource = System.Enum.GetValues(GetType(MetaDataUtilities2.DB.DatabaseType))

            ' Format setup
            ' Load View
            DBFormatList.DataSource = DBFormats.OrderBy(Function(DBFormat) DBFormat.DBFormat)
            ' Value and display are both the format name, so SelectedValue and Text name the same
            ' format for a chosen item, and the routines below compare either one against
            ' DBFormats.
            DBFormatList.ValueMember = "DBFormat"
            DBFormatList.DisplayMember = "DBFormat"
            ' CalraVan is preselected whenever that format exists in DBFormats.
            DBFormatList.SelectedValue = "CalraVan"

            ' Opgave
            TaskList.SelectedValue = 4

            ' Existing Profiles
            LoadProfiles()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds a TaskId/Task table whose IDs 1–5 are the same in both languages; only the display
    ''' text changes, so bExecute_Click and TaskList_SelectedValueChanged can switch on the ID
    ''' alone. Errors are swallowed.
    ''' </summary>
    Private Sub Language()

        Dim T As New DataTable

        Try


            ' Table setup
            T.Columns.Add("TaskId", GetType(Integer))
            T.Columns.Add("Task", GetType(String))

            ' Language setting
            ' Danish
            If Sys.Setup = "DK" Then

                ' Setup "DK" (any case, given Option Compare Text) selects Danish; any other value
                ' falls through to the English rows.
                AddDataRow(T, 1, "Indlæs fra Data Database", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                AddDataRow(T, 2, "Indlæs fra Meta Database", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                AddDataRow(T, 3, "Gem Profil", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                AddDataRow(T, 4, "Indlæs Profil", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                AddDataRow(T, 5, "Slet", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                LblTaskList.Text = "Opgave:"


                LblDBFormat.Text = "Database Format:"
                LblDBType.Text = "Database Type:"
                LblDBConnect.Text = "Database Connect:"

                bExecute.Text = "Udfør"
                bExit.Text = "Exit"

            Else


                AddDataRow(T, 1, "Load from Data Database", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                AddDataRow(T, 2, "Load from Meta Database", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                AddDataRow(T, 3, "Save Profile", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                AddDataRow(T, 4, "Load Profile", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                AddDataRow(T, 5, "Delete", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                LblTaskList.Text = "Task:"

                LblDBFormat.Text = "Database Format:"
                LblDBType.Text = "Database Type:"
                LblDBConnect.Text = "Database Connect:"

                bExecute.Text = "Execute"
                bExit.Text = "Exit"

            End If

            ' Dataoutput
            TaskList.DataSource = T
            ' Binding after the rows are added makes SelectedValue return the integer TaskId that
            ' the Select Case blocks convert with CInt.
            TaskList.ValueMember = "TaskId"
            TaskList.DisplayMember = "Task"

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Asks FindDB for a source of the currently selected database type; an empty result leaves the
    ''' connect text unchanged.
    ''' </summary>
    Private Sub bFindDB_Click(sender As Object, e As EventArgs) Handles bFindDB.Click

        Try

            Dim DatSource As String = MetaDataUtilities2.DBModule.FindDB(DBType.SelectedValue, "", False, False)

            If Not DatSource = "" Then

                DBConnect.Text = DatSource

            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Clears the format name and connect string so a new format can be entered.
    ''' </summary>
    Private Sub bNew_Click(sender As Object, e As EventArgs)

        Try

            ' Initialize  
            DBFormatList.Text = ""
            DBConnect.Text = ""

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Private Sub bExecute_Click(sender As Object, e As EventArgs) Handles bExecute.Click

        Try

            ' If nothing is selected, CInt of Nothing gives 0, which matches no case, so nothing
            ' runs; exceptions from the tasks not caught inside them are swallowed here.
            Select Case CInt(TaskList.SelectedValue)
                Case 1
                    MetaDBLoad()
                Case 2
                    MetaDBReload()
                Case 3
                    MetaDBSaveProfile()
                Case 4
                    MetaDBLoadProfile()
                Case 5
                    MetaDBDelete()
            End Select

        Catch ex As Exception

        End Try

    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click

        ' With no parent the form is standalone and closes itself; otherwise the parent is cast to
        ' a docking HostWindow, and closing that host removes the form too.
        If IsNothing(Me.Parent) Then

            Me.Close()

        Else

            CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()

        End If

    End Sub

    ''' <summary>
    ''' Deletes the format named in the format box after a Yes/No confirmation, then drops it from
    ''' DBFormats and refreshes the main menu and database list.
    ''' </summary>
    Private Sub MetaDBDelete()

        Try

            Dim DBFormat As String = DBFormatList.Text

            ' Check if user is sure
            If MsgBox("Delete Meta Database Format: " + DBFormat + " ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                ' The name is taken from Text, not SelectedValue, so a typed name is used as it
                ' stands.
                Dim MetaDB As New MetaDataUtilities2.metaDB(Sys.ConnectSystem, DBFormat)

                MetaDB.Delete(Me)

                For Each OneFormat In DBFormats

                    If OneFormat.DBFormat = DBFormat Then

                        DBFormats.Remove(OneFormat)

                        ' Exit For is needed because removing from the collection being enumerated
                        ' invalidates the For Each enumerator for the next step.
                        Exit For

                    End If


                Next

                ' Reload GIS menu
                cFormMain.LoadMenu()

                ' Initialize Database List
                cFormMain.LoadDbList(False)

            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Two paths meet here. If the typed name matches an entry in DBFormats, that format's metadata
    ''' is reloaded from DBConnect. Otherwise a new DBFormat is built from the connect string and,
    ''' after saving, a FormDBLink window is opened and this form closes.
    ''' </summary>
    Private Sub MetaDBLoad()

        Dim OneDBFormat As MetaDataUtilities2.DBFormat = Nothing

        Try

            Dim Connect As String = ""

            Dim ShortConnect As String = ""

            Dim UpdateDB As Boolean = False

            ' Check for open forms
            Dim DockWindow As Telerik.WinControls.UI.Docking.DockWindow

            Dim Form As Object

            Dim formcount As Integer = 0

            ' Go through DBFormats
            For Each DBFormat In DBFormats

                ' Find load database format
                If DBFormat.DBFormat = DBFormatList.Text Then

                    ' Each match overwrites OneDBFormat and sets UpdateDB, which later selects the
                    ' reload path instead of creating a format.
                    OneDBFormat = DBFormat

                    ' Database reload in progress
                    UpdateDB = True

                    cFormMain.Msg.Text = "Working ..."

                    ' DoEvents lets the status text repaint before the long work below.
                    Application.DoEvents()

                    ' Find open forms
                    For Each DockWindow In cFormMain.DockMain.DockWindows

                        ' Find open forms
                        If DockWindow.HasChildren Then

                            Form = DockWindow.Controls(0)

                            ' Only these form types count as open forms; windows of other types
                            ' stay open and do not trigger the prompt.
                            If (TypeOf Form Is FormPage3 OrElse
                                    TypeOf Form Is FormReport OrElse
                                    TypeOf Form Is FormSQLManager OrElse
                                    TypeOf Form Is FormMBuilder OrElse
                                    TypeOf Form Is FormChart OrElse
                                    TypeOf Form Is FormDraw OrElse
                                    TypeOf Form Is FormPDFCreate) OrElse
                               TypeOf Form Is FormDefinition Then

                                formcount += 1

                            End If

                        End If

                    Next

                    If formcount > 0 Then

                        If MsgBox("This function requires all open forms to be closed. Do you want to proceed?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

' Closing a window changes DockWindows, so after each Close the GoTo restarts the scan from this
' label; the loop ends once a full pass finds no matching form.
Ok1:


                            For Each DockWindow In cFormMain.DockMain.DockWindows

                                ' Find open forms
                                If DockWindow.HasChildren Then

                                    Form = DockWindow.Controls(0)

                                    If (TypeOf Form Is FormPage3 OrElse
                                            TypeOf Form Is FormReport OrElse
                                            TypeOf Form Is FormSQLManager OrElse
                                            TypeOf Form Is FormMBuilder OrElse
                                            TypeOf Form Is FormChart OrElse
                                            TypeOf Form Is FormDraw OrElse
                                            TypeOf Form Is FormPDFCreate) OrElse
                               TypeOf Form Is FormDefinition Then

                                        ' Close all open forms
                                        DockWindow.Close()

                                        GoTo Ok1


                                    End If


                                End If

                            Next

                        Else

                            ' Cancel leaves without loading anything; the status text still reads
                            ' "Working ...".
                            Exit Sub

                        End If

                    End If

                End If

            Next

            ' A bare file path is treated as a Jet database: for example "C:\Data\x.mdb" becomes
            ' "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\Data\x.mdb". The text box itself is
            ' rewritten, so the reload, the new metaDB and FormDBLink all receive the prefixed
            ' string.
            If InStr(DBConnect.Text, "Data Source=", CompareMethod.Text) = 0 Then

                DBConnect.Text = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + DBConnect.Text

            End If

            ' First connect
            If UpdateDB = True Then

                ' The format's metadata object is created from the system store only when it does
                ' not exist yet, so Reload always has an instance to work on.
                If IsNothing(OneDBFormat.MetaDB) Then

                    OneDBFormat.MetaDB = New MetaDataUtilities2.metaDB(Sys.ConnectSystem, OneDBFormat.DBFormat)

                End If

                ' Reload
                OneDBFormat.MetaDB.Reload(DBConnect.Text, cFormMain)

            Else

                ' New DBFormat
                OneDBFormat = New MetaDataUtilities2.DBFormat(DBFormatList.Text)

                ' Establish MetaDB
                OneDBFormat.MetaDB = New MetaDataUtilities2.metaDB(Sys.ConnectSystem, DBConnect.Text, OneDBFormat.DBFormat, CType(0, MetaDataUtilities2.metaDB.LoadContent), cFormMain)

            End If

            ' Save MetaDB
            OneDBFormat.MetaDB.Save(Nothing)

            ' Message
            cFormMain.Msg.Text = "MetaDB Loaded."

            ' Reload GIS menu
            cFormMain.LoadMenu()

            ' Set Project Database
            cFormMain.LoadDbList(False)

            ' If new DBFormat
            If Not UpdateDB Then

                ' The prefixing above adds "Provider=" to any text lacking "Data Source=", so the
                ' FindName branch is reached only when the text has "Data Source=" but no
                ' "Provider=".
                If InStr(DBConnect.Text, "Provider=", CompareMethod.Text) > 0 Then

                    ' Find Catalog from DBConnect
                    Connect = GetAttributevalue(DBConnect.Text, "Initial Catalog", "")

                Else

                    ' Find database properties
                    Connect = FindName(DBConnect.Text)

                End If

                ' Finding database connect name
                Dim F As Telerik.WinControls.UI.Docking.HostWindow = cFormMain.DockMain.DockControl(New FormDBLink(Sys, Connect, DBType.SelectedValue, DBConnect.Text, OneDBFormat.DBFormat), Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
                ' FormDBLink is docked, then switched to a floating window of 618 by 324 pixels;
                ' this form then closes itself the same way bExit does.
                F.DefaultFloatingSize = New System.Drawing.Size(618, 324)
                F.DockState = Telerik.WinControls.UI.Docking.DockState.Floating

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

    ''' <summary>
    ''' Rebuilds the selected format's metadata from the system store, replacing the in-memory
    ''' MetaDB, after the open forms that depend on it are closed.
    ''' </summary>
    Private Sub MetaDBReload()

        Try

            Dim formcount As Integer = 0

            ' Read database
            For Each DBFormat In DBFormats

                ' SelectedValue is preferred; nz falls back to the typed Text when nothing in the
                ' list is selected.
                If DBFormat.DBFormat = nz(DBFormatList.SelectedValue, DBFormatList.Text) Then

                    cFormMain.Msg.Text = "Working ..."

                    Application.DoEvents()

                    ' Check for open forms
                    Dim DockWindow As Telerik.WinControls.UI.Docking.DockWindow

                    Dim Form As Object

                    ' Find open forms
                    For Each DockWindow In cFormMain.DockMain.DockWindows

                        ' Find open forms
                        If DockWindow.HasChildren Then

                            Form = DockWindow.Controls(0)

                            ' This list also includes FormMap, unlike the one in MetaDBLoad.
                            If (TypeOf Form Is FormPage3 OrElse
                                    TypeOf Form Is FormReport OrElse
                                    TypeOf Form Is FormSQLManager OrElse
                                    TypeOf Form Is FormMBuilder OrElse
                                    TypeOf Form Is FormMap OrElse
                                    TypeOf Form Is FormChart OrElse
                                    TypeOf Form Is FormDraw OrElse
                                    TypeOf Form Is FormPDFCreate) OrElse
                               TypeOf Form Is FormDefinition Then

                                formcount += 1


                            End If

                        End If

                    Next

                    If formcount > 0 Then

                        ' There is no Else branch here: choosing Cancel skips the closing, but the
                        ' reload below still runs.
                        If MsgBox("This function requires all open forms to be closed. Do you want to proceed?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then

Ok1:

                            For Each DockWindow In cFormMain.DockMain.DockWindows

                                ' Find open forms
                                If DockWindow.HasChildren Then

                                    Form = DockWindow.Controls(0)

                                    If (TypeOf Form Is FormPage3 OrElse
                                            TypeOf Form Is FormReport OrElse
                                            TypeOf Form Is FormSQLManager OrElse
                                            TypeOf Form Is FormMBuilder OrElse
                                            TypeOf Form Is FormMap OrElse
                                            TypeOf Form Is FormChart OrElse
                                            TypeOf Form Is FormDraw OrElse
                                            TypeOf Form Is FormPDFCreate) OrElse
                               TypeOf Form Is FormDefinition Then

                                        ' Close all open forms
                                        DockWindow.Close()

                                        GoTo Ok1

                                    End If

                                End If

                            Next

                        End If

                    End If

                    ' A fresh metaDB replaces the old object in full instead of being refreshed in
                    ' place.
                    DBFormat.MetaDB = New MetaDataUtilities2.metaDB(Sys.ConnectSystem, DBFormat.DBFormat)

                    cFormMain.Msg.Text = "MetaDB reloaded."

                End If

            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Fills Profiles from the *.ProfileXML files directly under Sys.Path\Def, sorted by name. It
    ''' is called once from FormInit and only appends, so calling it again would add duplicate
    ''' names.
    ''' </summary>
    Private Sub LoadProfiles()

        Try

            ' Load profiles
            Try

                ' Errors from the file scan are reported by the inner handler, so the outer one
                ' only catches failures outside it.
                Dim strFiles As Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(Sys.Path + "\Def", FileIO.SearchOption.SearchTopLevelOnly, "*.ProfileXML")

                Dim i As Integer

                For i = 0 To strFiles.Count - 1

                    ' Get profile name
                    Profiles.Add(FindName(strFiles.Item(i)))

                Next

                ' List
                Profiles.Sort()

                ' Dataoutput
                Profile.DataSource = Profiles

            Catch ex As Exception

                MessageBox.Show(ex.ToString)

            End Try

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Loads the selected format's metadata from the system store and writes it to
    ''' DefPath\&lt;profile name&gt;.ProfileXML, then adds the name to the combo list and selects
    ''' it. An empty profile name only shows a warning.
    ''' </summary>
    Private Sub MetaDBSaveProfile()

        Try

            For Each DBFormat In DBFormats

                If DBFormat.DBFormat = nz(DBFormatList.SelectedValue, DBFormatList.Text) Then

                    ' Cursor and status are set before the name check, but the Finally block
                    ' resets both on every exit path, including the empty-name warning and errors.
                    Cursor = Cursors.AppStarting

                    cFormMain.Msg.Text = "Working ..."

                    Application.DoEvents()

                    ' Checks
                    If Profile.Text = "" Then

                        MsgBox("Enter profile name", vbExclamation)

                    Else

                        ' Load MetaDB
                        Dim MetaDB As New MetaDataUtilities2.metaDB

                        ' Parameters
                        MetaDB.DBFormat = DBFormat.DBFormat
                        ' DBFormat and ConnectSystem must be set before Load, since this metaDB is
                        ' built with the parameterless constructor.
                        MetaDB.ConnectSystem = Sys.ConnectSystem

                        ' Load
                        MetaDB.Load()

                        ' Profile name
                        Dim Name As String = Profile.Text

                        ' Make profile
                        Dim FileName As String = Sys.DefPath + "\" + Name + ".ProfileXML"

                        ' Save profile
                        MetaDB.SaveProfile(FileName)

                        ' Remove MetaDB
                        MetaDB = Nothing

                        ' Add to list
                        If Not Profiles.Contains(Name) Then

                            ' Contains keeps the list free of duplicates when an existing profile
                            ' is overwritten.
                            Profiles.Add(Name)

                        End If

                        ' List
                        Profiles.Sort()

                        ' Dataoutput
                        Profile.DataSource = Nothing
                        ' Clearing DataSource first forces the combo to rebind, because the same
                        ' List instance is assigned again and would not otherwise refresh.
                        Profile.DataSource = Profiles

                        ' Select profile
                        Profile.SelectedValue = Name

                    End If

                End If

            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        Finally

            ' Message
            cFormMain.Msg.Text = ""

            Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Loads the selected format's metadata if it is not in memory yet, then builds a metaDB from
    ''' the chosen profile file in DefPath.
    ''' </summary>
    Private Sub MetaDBLoadProfile()

        Try

            ' Find format
            For Each DBFormat In DBFormats

                If DBFormat.DBFormat = nz(DBFormatList.SelectedValue, DBFormatList.Text) Then

                    cFormMain.Msg.Text = "Working ..."

                    Application.DoEvents()

                    ' Check if MetaDB does not exist
                    If IsNothing(DBFormat.MetaDB) Then

                        ' Message
                        cFormMain.Msg.Text = "Loading metadata ..."

                        ' The wait cursor and the status message are reset just below, after the
                        ' load.
                        Cursor = Cursors.AppStarting

                        Application.DoEvents()

                        ' Load MetaDB
                        DBFormat.MetaDB = New MetaDataUtilities2.metaDB(Sys.ConnectSystem, DBFormat.DBFormat)

                        ' Message
                        cFormMain.Msg.Text = ""

                        Cursor = Cursors.Default

                    End If

                    ' Profile name
                    Dim Name As String = Profile.SelectedValue

                    ' Make profile
                    Dim FileName As String = Sys.DefPath + "\" + Name + ".ProfileXML"

                    ' Load profile
                    Dim MetaDB As New MetaDataUtilities2.metaDB(FileName)

                End If

            Next

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Enables the inputs each task uses: task 1 needs database type and connect string, tasks 3
    ''' and 4 need a profile name, and tasks 2 and 5 use none of these. The format list is never
    ''' disabled because every task reads it.
    ''' </summary>
    Private Sub TaskList_SelectedValueChanged(sender As Object, e As EventArgs) Handles TaskList.SelectedValueChanged

        Try

            Select Case CInt(TaskList.SelectedValue)
                Case 1
                    LblDBType.Enabled = True
                    DBType.Enabled = True
                    LblDBConnect.Enabled = True
                    DBConnect.Enabled = True
                    LblProfile.Enabled = False
                    Profile.Enabled = False
                Case 2
                    LblDBType.Enabled = False
                    DBType.Enabled = False
                    LblDBConnect.Enabled = False
                    DBConnect.Enabled = False
                    LblProfile.Enabled = False
                    Profile.Enabled = False
                Case 3
                    LblDBType.Enabled = False
                    DBType.Enabled = False
                    LblDBConnect.Enabled = False
                    DBConnect.Enabled = False
                    LblProfile.Enabled = True
                    Profile.Enabled = True
                Case 4
                    LblDBType.Enabled = False
                    DBType.Enabled = False
                    LblDBConnect.Enabled = False
                    DBConnect.Enabled = False
                    LblProfile.Enabled = True
                    Profile.Enabled = True
                Case 5
                    LblDBType.Enabled = False
                    DBType.Enabled = False
                    LblDBConnect.Enabled = False
                    DBConnect.Enabled = False
                    LblProfile.Enabled = False
                    Profile.Enabled = False
            End Select


        Catch ex As Exception

        End Try

    End Sub

End Class
