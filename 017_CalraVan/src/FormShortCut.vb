' Edits one database shortcut in a dialog that can be shown alone or docked inside a Telerik host
' window. The constructor fills the database, form and SQL controls from the shortcut passed in,
' creating the format's metadata object on demand so the form list can be bound. The buttons write
' edits back and save the global settings, remove the shortcut from both lists that hold it, open
' its page or a relink dialog, export it to a .gsm file or attach that file to a mail. Update and
' delete then rebuild the main window's shortcut tree, and most actions finish by closing the form
' or its host window.
Option Compare Text

Imports MetaDataUtilities2
Imports Telerik.WinControls.UI

Public Class FormShortCut
    Public DBShortcut As DBShortcut
    Public MetaDB As metaDB

    ''' <summary>
    ''' With no shortcut the constructor returns right after InitializeComponent, leaving captions
    ''' untranslated and every control unbound. Any exception while binding is shown in a message
    ''' box rather than raised.
    ''' </summary>
    Public Sub New(DBShortcut As DBShortcut)
        Try
            ' This call is required by the designer.
            InitializeComponent()
            ' Add any initialization after the InitializeComponent().
            If IsNothing(DBShortcut) Then Exit Sub

            Language()

            Me.DBShortcut = DBShortcut

            ' Load Shortcuts
            DBName.DataSource = GlobalSettings.DBFormats.Find(DBFormat.FindByDBFormat(Me.DBShortcut.DB.DBFormat.DBFormat)).DBList
            DBName.ValueMember = "DBId"
            DBName.DisplayMember = "DBShort"
            DBName.SelectedItem = DBShortcut.DB
            Shortcut.Text = Me.DBShortcut.Shortcut
            ' The metadata object is built only when missing and stored on the format, so later
            ' dialogs for the same format find it already set. FormRelationList must exist before
            ' it can serve as the data source.
            If IsNothing(DBShortcut.DB.DBFormat.MetaDB) Then DBShortcut.DB.DBFormat.MetaDB = New MetaDataUtilities2.metaDB(GlobalSettings.sys.ConnectSystem, DBShortcut.DB.DBFormat.DBFormat)
            FormRelationId.DataSource = Me.DBShortcut.DB.DBFormat.MetaDB.FormRelationList
            FormRelationId.ValueMember = "FormRelationId"
            FormRelationId.DisplayMember = "FormName"
            ' SelectedValue is matched against the ValueMember set above, so it has to come after
            ' the binding.
            FormRelationId.SelectedValue = Me.DBShortcut.FormRelationId
            SQLSelect.Text = Me.DBShortcut.SQL
            StartUp.Checked = Me.DBShortcut.StartUp
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Danish captions are used when the system setup is DK and English for any other value. Only
    ''' the captions differ between the branches.
    ''' </summary>
    Private Sub Language()
        If GlobalSettings.sys.Setup = "DK" Then
            Me.Text = "Genvej"
            lblDBName.Text = "Database:"
            lblShortcut.Text = "Genvej:"
            lblFormRelationId.Text = "Formular:"
            lblSQLSelect.Text = "SQL Select:"
            lblStartUp.Text = "Indlæs ved Start?"
            bSave.Text = "Gem Fil"
            bMail.Text = "Mail"
            bUpdate.Text = "Opdater"
            bDelete.Text = "Slet"
            bOpen.Text = "Åben"
            bCancel.Text = "Fortryd"

        Else
            Me.Text = "Shortcut"
            lblDBName.Text = "Database:"
            lblShortcut.Text = "Shortcut:"
            lblFormRelationId.Text = "Form Relation:"
            lblSQLSelect.Text = "SQL Select:"
            lblStartUp.Text = "Load at Start?"
            bSave.Text = "Save File"
            bMail.Text = "Mail"
            bUpdate.Text = "Update"
            bDelete.Text = "Delete"
            bOpen.Text = "Open"
            bCancel.Text = "Cancel"
        End If
    End Sub

    Private Sub bSQLManager_Click(sender As Object, e As EventArgs) Handles bSQLManager.Click
        Try
            ' Docks the shared SQL manager instance, then floats it at 800 by 600 and brings it
            ' forward.
            Dim hWindow As Telerik.WinControls.UI.Docking.HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(GlobalSettings.cFormSQLManager, Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
            hWindow.DefaultFloatingSize = New Size(800, 600)
            hWindow.DockState = Telerik.WinControls.UI.Docking.DockState.Floating
            hWindow.Select()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the controls back into the same shortcut object, taking DBId from the selected
    ''' database so the two stay in step. The tree is reloaded before its node is looked up by
    ''' ShortcutId, since the old nodes are replaced by the reload.
    ''' </summary>
    Private Sub bUpdate_Click(sender As Object, e As EventArgs) Handles bUpdate.Click
        DBShortcut.DB = DBName.SelectedItem
        DBShortcut.DBId = DBShortcut.DB.DBId
        DBShortcut.Shortcut = Shortcut.Text
        DBShortcut.FormRelationId = FormRelationId.SelectedValue
        DBShortcut.SQL = SQLSelect.Text
        DBShortcut.StartUp = StartUp.Checked

        GlobalSettings.DBSettings.Save(GlobalSettings.sys)

        GlobalSettings.cFormMain.LoadDBShortcutList()
        GlobalSettings.cFormMain.DBShortcutList.SelectedNode = GlobalSettings.cFormMain.FindNode(GlobalSettings.cFormMain.DBShortcutList, DBShortcut.ShortcutId)

        ' A parent means the form is docked, so the host window is closed rather than the form
        ' alone. Delete, cancel and open end with the same choice.
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub


    Private Sub bDelete_Click(sender As Object, e As EventArgs) Handles bDelete.Click
        ' The shortcut is referenced from both its database and its format, so it is removed from
        ' both lists before saving. After the reload the tree selects the format's node, because
        ' the shortcut's own node is gone.
        DBShortcut.DB.DBShortcuts.Remove(DBShortcut)
        DBShortcut.DB.DBFormat.DBShortcuts.Remove(DBShortcut)
        GlobalSettings.DBSettings.Save(GlobalSettings.sys)

        GlobalSettings.cFormMain.LoadDBShortcutList()
        GlobalSettings.cFormMain.DBShortcutList.SelectedNode = GlobalSettings.cFormMain.FindNode(GlobalSettings.cFormMain.DBShortcutList, DBShortcut.DB.DBFormat.DBFormat)

        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

    Private Sub bCancel_Click(sender As Object, e As EventArgs) Handles bCancel.Click
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

    Private Sub bOpen_Click(sender As Object, e As EventArgs) Handles bOpen.Click
        Try
            If IsNothing(DBShortcut.DB.DBFormat.MetaDB) Then DBShortcut.DB.DBFormat.MetaDB = New metaDB(GlobalSettings.sys.ConnectSystem, DBShortcut.DB.DBFormat.DBFormat)
            ' If the database file exists, a new page is docked using the shortcut's page, form
            ' relation and SQL. Otherwise the user may open the link editor as an 748 by 348
            ' floating window. The dialog closes either way, even when the user declines.
            If DBShortcut.DB.Exist Then
                Dim hWindow As Telerik.WinControls.UI.Docking.HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(New FormPage3(GlobalSettings.sys, DBShortcut.DB, DBShortcut.PageId, DBShortcut.FormRelationId, DBShortcut.SQL, False), Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
                hWindow.Margin = New Padding(0)
                hWindow.DefaultFloatingSize = New Size(800, 600)
            Else
                If MsgBox("Cannot locate database file: " & DBShortcut.DB.FileName & " - Edit Link?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim hWindow As Telerik.WinControls.UI.Docking.HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(New FormDBLink(GlobalSettings.sys, DBShortcut.DB), Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
                    hWindow.DefaultFloatingSize = New Size(748, 348)
                    hWindow.DockState = Telerik.WinControls.UI.Docking.DockState.Floating
                End If
            End If

            If IsNothing(Me.Parent) Then
                Me.Close()
            Else
                CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' An open-file dialog serves as a save picker: CheckFileExists is off so a new name can be
    ''' typed, and the first filter shows .gsm files. Cancelling writes nothing.
    ''' </summary>
    Private Sub bSave_Click(sender As Object, e As EventArgs) Handles bSave.Click
        Try
            Dim openFileDialog1 As New OpenFileDialog()
            openFileDialog1.FileName = DBShortcut.Filename
            openFileDialog1.Filter = "*.gsm|*.gsm|All files (*.*)|*.*"
            openFileDialog1.FilterIndex = 1
            openFileDialog1.Multiselect = False
            openFileDialog1.RestoreDirectory = True
            openFileDialog1.CheckFileExists = False

            If openFileDialog1.ShowDialog() = DialogResult.OK Then
                DBShortcut.WriteGSM(openFileDialog1.FileName)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bMail_Click(sender As Object, e As EventArgs) Handles bMail.Click
        Try
            ' WriteGSM is called with an empty path, then a mail is built with the shortcut name
            ' and the shortcut's Filename with .gsm appended. The saved mail file is opened with
            ' its associated program.
            DBShortcut.WriteGSM("")
            Dim Mail As New MailUtilities3.MailHandler3(GlobalSettings.sys, "someone@example.com", "someone@example.com", DBShortcut.Shortcut, "", DBShortcut.Filename() & ".gsm", "", "")
            Mail.Save()

            System.Diagnostics.Process.Start(Mail.Filename)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
