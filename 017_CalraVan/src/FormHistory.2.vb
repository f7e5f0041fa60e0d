' Builds a read-only history viewer for one record: it accepts only a Guid key for a table that
' the metadata marks as history-enabled, and shows a message and returns early otherwise. Once
' those checks pass, it fills pickers with database usernames, users and history-enabled tables.
' It then loads that record's history rows, newest first, into the grid. Any exception is shown in
' a message box instead of being thrown.
Imports MetaDataUtilities2

Partial Public Class FormHistory
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New(DB As MetaDataUtilities2.DB, DBTable As String, KeyValue As Object)
        MyBase.New()

        ' Add any initialization after the InitializeComponent() call.
        Dim tempErr As String = ""

        Try
            ' This call is required by the designer.
            InitializeComponent()

            Me.DB = DB
            Me.MetaDB = DB.DBFormat.MetaDB

            Me.ConnectData = DB.Connect()

            ' The connection is already open at this point, so a non-Guid key leaves the form with
            ' a connection but empty pickers and grid.
            If Not (TypeOf KeyValue Is Guid) Then
                MsgBox("History not defined for this database table")
                Exit Sub
            End If

            Dim foundTable As metaDBTable = MetaDB.metaDBTables.Find(Function(metaDBTable As metaDBTable) _
                metaDBTable.DBTable = DBTable
            )

            If IsNothing(foundTable) Then
                MsgBox("Cannot decode database table")
                Exit Sub
            End If

            If Not foundTable.History Then
                MsgBox("History not active for this database table")
                Exit Sub
            End If

            Me.DBTable = DBTable
            Me.KeyValue = CType(KeyValue, System.Guid)

            Dim tempDBUserList As DataTable = (New DBUtilities.dbTable(Me.ConnectData, "SELECT Distinct DBUsername FROM HistoryTransactions ORDER BY DBUsername", "HistoryTransactions", True, False, tempErr, Nothing)).DataTable
            ' A blank row at index 0 puts an empty choice at the top of the username list.
            Dim rowDummy As DataRow = tempDBUserList.NewRow()
            rowDummy("DBUsername") = ""
            tempDBUserList.Rows.InsertAt(rowDummy, 0)

            DBUserList.DataSource = tempDBUserList
            DBUserList.ValueMember = "DBUsername"
            DBUserList.DisplayMember = "DBUsername"

            Dim tempUserList As DataTable = (New DBUtilities.dbTable(Me.ConnectData, "SELECT Users.* FROM Users ORDER BY Username", "Users", True, False, tempErr, Nothing)).DataTable

            tempUserList.Columns.Add("Display")

            For Each row As DataRow In tempUserList.Rows
                row("Display") = Utilities.Strings.nz(row("Username"), "") + " (" + Utilities.Strings.nz(row("Mail"), "") + ")"
            Next

            ' A placeholder row with an empty Guid takes index 0 of the user list, and its Display
            ' column is left unset.
            Dim rowZero As DataRow = tempUserList.NewRow()
            rowZero("UserId") = System.Guid.Empty
            tempUserList.Rows.InsertAt(rowZero, 0)

            UserList.DataSource = tempUserList
            UserList.ValueMember = "UserId"
            UserList.DisplayMember = "Display"

            ' Only tables with History set are listed, sorted by name, so the table selected below
            ' is always present because it passed the same check.
            DBTableList.DataSource = MetaDB.metaDBTables.Where(Function(metaDBTable As metaDBTable) metaDBTable.History).OrderBy(Function(metaDBTable As metaDBTable) metaDBTable.DBTable)
            DBTableList.ValueMember = "DBTable"

            DBTableList.SelectedValue = DBTable

            KeyValueText.Text = Me.KeyValue.ToString()

            HistoryGrid.AutoGenerateColumns = False

            HistoryGrid.AllowDeleteRow = False
            HistoryGrid.AllowEditRow = False
            HistoryGrid.AllowAddNewRow = False

            ' Guid.ToString gives the form without braces, so braces are added around it in the
            ' filter text.
            Dim historyTable As DataTable = (New DBUtilities.dbTable(Me.ConnectData, "SELECT * FROM qryHistory WHERE qryHistory.DBTable = '" & Me.DBTable & "' AND qryHistory.KeyValue = '{" & Me.KeyValue.ToString() & "}' ORDER BY qryHistory.Date DESC", "History", True, False, tempErr, Nothing)).DataTable
            HistoryGrid.DataSource = historyTable

            Language()

            IsHistoryOn()

            ' Only the table and key boxes start checked, and this is set before Adjust runs.
            cDBUser.Checked = False
            cUser.Checked = False
            cTransaction.Checked = False
            cDBTable.Checked = True
            cAction.Checked = False
            cKeyValue.Checked = True

            Adjust()

            ' IsLoading is cleared only when every step succeeds, so early exits and caught
            ' exceptions leave it unchanged.
            IsLoading = False
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try

    End Sub

End Class
