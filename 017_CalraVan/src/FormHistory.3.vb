' Lets a user browse recorded change history. A transaction list is loaded, filtered by database
' user or application user, and the history grid is then filled from qryHistory, either for the
' chosen transaction or for the checked filter controls. Selecting a history row copies its values
' back into those filter controls and shows its old and new column values from HistoryValues.
' Class-level values such as DBUsername, UserId, Mail, TransactionId, DBTable, Action and KeyValue
' are set by the button handlers and read by the query builders. Option Compare Text makes string
' comparisons such as Setup = "DK" case-insensitive.
Option Compare Text

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports DBUtilities
Imports MetaDataUtilities2
Imports LogUtilities
Imports Utilities

Partial Class FormHistory
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Sets captions for Danish or English and builds the Action/ActionName lookup. The first row
    ''' has value -1 and a blank name, so "no action" can be chosen; LoadHistory only filters on
    ''' Action when it is above -1. Codes 0, 1 and 2 are shown as inserted, updated and deleted.
    ''' </summary>
    Private Sub Language()
        Dim Table As DataTable

        Table = New DataTable
        Table.Columns.Add("Action", GetType(Integer))
        Table.Columns.Add("ActionName", GetType(String))
        dbMisc.AddDataRow(Table, -1, "")

        ' Any Setup value other than DK, in any letter case, gets the English captions.
        If GlobalSettings.sys.Setup = "DK" Then
            Me.Text = "Historik"
            lblDBUser.Text = "Database Bruger:"
            lblTransactionList.Text = "Transaktion:"
            lblKeyValueText.Text = "Nøgle Værdi:"
            RadPageView.Pages("Page1").Text = "Historik"
            RadPageView.Pages("Page2").Text = "Log"
            bLoadUserTransactions.Text = "Indlæs Bruger Transaktioner"
            bLoadMyTransactions.Text = "Indlæs Mine Transaktioner"
            bLoadHistory.Text = "Indlæs Historik"
            bLoadUsers.Text = "Indlæs Brugere"
            bAlignUsers.Text = "Ensret Brugere"
            bUndoSingleUpdate.Text = "Undo Enkelt Opdatering"
            bUndoTransaction.Text = "Undo Transaktion"
            bRefresh.Text = "Genlæs"
            bExit.Text = "Exit"
            HistoryGrid.Columns("TransactionId").HeaderText = "Transaktion"
            HistoryGrid.Columns("Sequence").HeaderText = "Nr."
            HistoryGrid.Columns("DBTable").HeaderText = "DB Tabel"
            HistoryGrid.Columns("Action").HeaderText = "Aktion"
            HistoryGrid.Columns("Username").HeaderText = "Bruger"
            HistoryGrid.Columns("DBUsername").HeaderText = "DB Bruger"
            HistoryGrid.Columns("Date").HeaderText = "Tidspunkt"
            HistoryGrid.Columns("KeyValue").HeaderText = "Nøgle Værdi"
            HistoryGrid.Columns("Undone").HeaderText = "Undone?"
            dbMisc.AddDataRow(Table, 0, "Indsat")
            dbMisc.AddDataRow(Table, 1, "Opdateret")
            dbMisc.AddDataRow(Table, 2, "Slettet")
        Else
            Me.Text = "History"
            lblDBUser.Text = "Database User:"
            lblTransactionList.Text = "Transaction:"
            lblKeyValueText.Text = "Key Value:"
            RadPageView.Pages("Page1").Text = "History"
            RadPageView.Pages("Page2").Text = "Log"
            bLoadUserTransactions.Text = "Load User Transactions"
            bLoadHistory.Text = "Load History"
            bLoadUsers.Text = "Load Users"
            bRefresh.Text = "Referesh"
            bExit.Text = "Exit"
            HistoryGrid.Columns("DBTable").HeaderText = "DB Tabel"
            HistoryGrid.Columns("Action").HeaderText = "Action"
            HistoryGrid.Columns("Username").HeaderText = "User"
            HistoryGrid.Columns("DBUsername").HeaderText = "DB User"
            HistoryGrid.Columns("Date").HeaderText = "Time"
            HistoryGrid.Columns("KeyValue").HeaderText = "Key Value"
            HistoryGrid.Columns("Undone").HeaderText = "Undone?"
            dbMisc.AddDataRow(Table, 0, "Insertet")
            dbMisc.AddDataRow(Table, 1, "Updated")
            dbMisc.AddDataRow(Table, 2, "Deleted")
        End If

        ActionList.DataSource = Table
        ActionList.ValueMember = "Action"
        ActionList.DisplayMember = "ActionName"

        ' The grid's combo column is bound to a separate copy of the table, so it and ActionList
        ' do not share one DataTable instance.
        CType(HistoryGrid.Columns("Action"), GridViewComboBoxColumn).DataSource = Table.Copy
        CType(HistoryGrid.Columns("Action"), GridViewComboBoxColumn).ValueMember = "Action"
        CType(HistoryGrid.Columns("Action"), GridViewComboBoxColumn).DisplayMember = "ActionName"
    End Sub

    ''' <summary>
    ''' Mirrors the selected history row into the filter controls, so LoadHistory can reuse them,
    ''' and loads that row's column-level values. It exits when there is no current row, for example
    ''' after the grid's DataSource is cleared.
    ''' </summary>
    Private Sub HistoryGrid_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles HistoryGrid.CurrentRowChanged
        Dim ErrorText As String = ""

        Try
            If IsNothing(e.CurrentRow) Then Exit Sub

            Dim HistoryId As Guid = e.CurrentRow.DataBoundItem("HistoryId")
            Dim DBUsername As String = e.CurrentRow.DataBoundItem("DBUsername")
            ' UserId may be DBNull, and nz turns that into Guid.Empty; the other fields are cast
            ' directly from the bound row.
            Dim UserId As Guid = nz(e.CurrentRow.DataBoundItem("UserId"), Guid.Empty)
            Dim DBTable As String = e.CurrentRow.DataBoundItem("DBTable")
            Dim Action As Integer = e.CurrentRow.DataBoundItem("Action")

            DBUserList.SelectedValue = DBUsername
            UserList.SelectedValue = UserId
            DBTableList.SelectedValue = DBTable
            ActionList.SelectedValue = Action
            KeyValueText.Text = e.CurrentRow.DataBoundItem("KeyValue").ToString

            ' HistoryId is quoted in braces, as '{guid}', the same way every GUID filter in this
            ' class is written. ErrorText is passed in but not inspected afterwards.
            Dim Table As DataTable = New dbTable(ConnectData, "SELECT HistoryValues.* FROM HistoryValues WHERE HistoryValues.HistoryId = '{" & HistoryId.ToString & "}'", "HistoryValues", True, False, ErrorText).DataTable

            ' Columns are generated from the query result, so HistoryId, Column, ValueOld and
            ' ValueNew must exist; a missing one throws and is shown by the handler below.
            HistoryValuesGrid.AutoGenerateColumns = True
            HistoryValuesGrid.AllowDeleteRow = False
            HistoryValuesGrid.AllowEditRow = False
            HistoryValuesGrid.AllowAddNewRow = False
            HistoryValuesGrid.DataSource = Table

            ' HistoryId is hidden because every row here carries the same id as the selected
            ' history row.
            HistoryValuesGrid.Columns("HistoryId").IsVisible = False
            HistoryValuesGrid.Columns("Column").IsVisible = True
            HistoryValuesGrid.Columns("Column").MinWidth = 120
            HistoryValuesGrid.Columns("Column").MaxWidth = 120

            If GlobalSettings.sys.Setup = "DK" Then
                HistoryValuesGrid.Columns("Column").HeaderText = "Kolonne"
                HistoryValuesGrid.Columns("ValueOld").HeaderText = "Gl. Værdi"
                HistoryValuesGrid.Columns("ValueNew").HeaderText = "Ny Værdi"
            Else
                HistoryValuesGrid.Columns("Column").HeaderText = "Column"
                HistoryValuesGrid.Columns("ValueOld").HeaderText = "Old Value"
                HistoryValuesGrid.Columns("ValueNew").HeaderText = "New Value"
            End If

            HistoryValuesGrid.Columns("Column").HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
            HistoryValuesGrid.Columns("ValueOld").HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
            HistoryValuesGrid.Columns("ValueNew").HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' When the form is docked inside a HostWindow, the host is closed instead of the form; a form
    ''' without a parent closes itself.
    ''' </summary>
    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        If IsNothing(Parent) Then
            Me.Close()
        Else
            Dim o As HostWindow = CType(Parent, HostWindow)
            o.Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds an optional WHERE from the database user and the application user, then loads the
    ''' 5000 newest transactions by TransactionId. When a mail address is known, it is used instead
    ''' of UserId. Quotes are doubled, so o'brien becomes 'o''brien'.
    ''' </summary>
    Private Sub LoadTransactions(DBUsername As String, UserId As Guid, Mail As String)
        Dim Table As DataTable
        Dim Row As DataRow
        Dim Where As String = ""
        Dim ErrorText As String = ""

        Try
            HistoryValuesGrid.DataSource = Nothing

            If DBUsername <> "" Then
                If Where <> "" Then Where &= " AND "
                Where &= "qryHistoryTransactions.DBUsername = '" & DBUsername.Replace("'", "''") & "'"
            End If

            If UserId <> Guid.Empty Then
                If Where <> "" Then Where &= " AND "
                If Mail <> "" Then
                    Where &= "qryHistoryTransactions.Mail = '" & Mail.Replace("'", "''") & "'"
                Else
                    Where &= "qryHistoryTransactions.UserId = '{" & UserId.ToString & "}'"
                End If
            End If

            ' With no database user and an empty UserId, there is no WHERE, and the newest 5000
            ' transactions of all users are listed.
            If Where <> "" Then Where = "WHERE " & Where

            Table = New DBUtilities.dbTable(ConnectData, "SELECT Top 5000 qryHistoryTransactions.* FROM qryHistoryTransactions " & Where & " ORDER BY qryHistoryTransactions.TransactionId DESC", "HistoryTransactions", True, False, ErrorText).DataTable

            Table.Columns.Add("Display")

            ' Display joins the non-null parts with " - ". For TransactionId 42 with only
            ' Description "Order" set, it reads "42 - Order".
            For Each Row In Table.Rows
                Row("Display") = CStr(Row("TransactionId"))
                If Not IsDBNull(Row("Date")) Then Row("Display") = Row("Display") + " - " + Format(Row("Date"), "yyyy.MM.dd hh:mm:ss")
                If Not IsDBNull(Row("Description")) Then Row("Display") = Row("Display") + " - " + Row("Description")
                If Not IsDBNull(Row("Mail")) Then Row("Display") = Row("Display") + " - " + Row("Mail")
            Next

            TransactionList.DataSource = Table
            TransactionList.ValueMember = "TransactionId"
            TransactionList.DisplayMember = "Display"

            ' A blank entry with TransactionId -1 is put at the top after binding. LoadHistory's
            ' TransactionId > 0 check treats it as no transaction filter.
            Row = Table.NewRow
            Row("TransactionId") = -1
            Row("Display") = ""
            Table.Rows.InsertAt(Row, 0)


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Loads every history row of the chosen transaction, newest first, unless the form is still
    ''' loading or nothing is selected. Choosing the blank -1 entry queries TransactionId = -1.
    ''' </summary>
    Private Sub TransactionList_SelectedValueChanged(sender As Object, e As EventArgs) Handles TransactionList.SelectedValueChanged
        Dim ErrorText As String = ""
        Dim TransactionId As Long

        Try
            If IsLoading Then Exit Sub
            If IsNothing(TransactionList.SelectedValue) Then Exit Sub

            TransactionId = TransactionList.SelectedItem.DataBoundItem("TransactionId")

            ' The grid is emptied before the query, so when the query throws, the previous
            ' transaction's rows are not left on screen.
            HistoryGrid.DataSource = Nothing
            Dim DataTable As DataTable = New dbTable(ConnectData, "SELECT * FROM qryHistory WHERE qryHistory.TransactionId = " & CStr(TransactionId) & " ORDER BY qryHistory.Date DESC", "History", True, False, ErrorText).DataTable
            HistoryGrid.DataSource = DataTable


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A non-empty key value takes precedence over the selected transaction. The text is wrapped in
    ''' braces, so "abc" is queried as '{abc}'. After the grid is rebound, IsHistoryOn is called.
    ''' </summary>
    Private Sub bRefresh_Click(sender As Object, e As EventArgs) Handles bRefresh.Click
        Dim Table As DataTable
        Dim ErrorText As String = ""

        Try
            HistoryGrid.DataSource = Nothing
            If KeyValueText.Text <> "" Then
                Table = New dbTable(ConnectData, "SELECT * FROM qryHistory WHERE  qryHistory.KeyValue = '{" & KeyValueText.Text.Replace("'", "''") & "}' ORDER BY qryHistory.Date DESC", "History", True, False, ErrorText).DataTable
            Else
                If IsNothing(TransactionList.SelectedValue) Then Exit Sub
                ' SelectedValue is converted to Long implicitly; a value that cannot be converted
                ' throws and is reported below.
                Dim TransactionId As Long = TransactionList.SelectedValue
                Table = New dbTable(ConnectData, "SELECT * FROM qryHistory WHERE qryHistory.TransactionId = " & CStr(TransactionId) & " ORDER BY qryHistory.Date DESC", "History", True, False, ErrorText).DataTable
            End If
            HistoryGrid.DataSource = Table
            IsHistoryOn()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each user filter applies only when its checkbox is ticked and a value is selected; otherwise
    ''' it is reset to empty. The filters are stored in class-level values before LoadTransactions
    ''' runs. Afterwards only cTransaction stays ticked, so the next LoadHistory filters by
    ''' transaction alone, and then Adjust is called.
    ''' </summary>
    Private Sub bLoadUserTransactions_Click(sender As Object, e As EventArgs) Handles bLoadUserTransactions.Click
        Dim DataRow As DataRow

        Try
            If Not IsNothing(DBUserList.SelectedValue) AndAlso cDBUser.Checked Then
                DBUsername = CStr(DBUserList.SelectedValue)
            Else
                DBUsername = ""
            End If

            If Not IsNothing(UserList.SelectedItem) AndAlso cUser.Checked Then
                UserId = UserList.SelectedValue
                ' Mail comes from the bound user row, and nz turns DBNull into "", which makes
                ' LoadTransactions fall back to UserId.
                DataRow = CType(UserList.SelectedItem.DataBoundItem, DataRowView).Row
                Mail = nz(DataRow("Mail"), "")
            Else
                UserId = Guid.Empty
                Mail = ""
            End If

            LoadTransactions(DBUsername, UserId, Mail)
            cDBUser.Checked = False
            cUser.Checked = False
            cTransaction.Checked = True
            cDBTable.Checked = False
            cAction.Checked = False
            cKeyValue.Checked = False

            Adjust()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the signed-in user's id with an empty mail, so the transactions are filtered by
    ''' UserId rather than by Mail, across all database users.
    ''' </summary>
    Private Sub bLoadMyTransactions_Click(sender As Object, e As EventArgs) Handles bLoadMyTransactions.Click
        LoadTransactions("", GlobalSettings.sys.UserId, "")
        cDBUser.Checked = False
        cUser.Checked = False
        cTransaction.Checked = True
        cDBTable.Checked = False
        cAction.Checked = False
        cKeyValue.Checked = False

        Adjust()
    End Sub

    Private Sub bLoadHistory_Click(sender As Object, e As EventArgs) Handles bLoadHistory.Click
        LoadHistory()
    End Sub

    ''' <summary>
    ''' Reads every filter control and keeps a condition only when its value is set and its checkbox
    ''' is ticked, joining the conditions with AND. The 1000 newest rows by Date are shown. When no
    ''' condition applies, the grid stays cleared and no query runs.
    ''' </summary>
    Private Sub LoadHistory()
        Dim ErrorText As String = ""
        Dim Where As String = ""

        Try
            DBUsername = CStr(DBUserList.SelectedValue)
            UserId = UserList.SelectedValue
            Mail = ""

            If Not IsNothing(UserList.SelectedItem) Then
                Dim DataRow As DataRow = CType(UserList.SelectedItem.DataBoundItem, DataRowView).Row
                Mail = nz(DataRow("Mail"), "")
            End If

            TransactionId = TransactionList.SelectedValue
            DBTable = DBTableList.SelectedValue
            Action = ActionList.SelectedValue
            Key = Trim(KeyValueText.Text)
            If Key = "" Then
                KeyValue = Guid.Empty
            Else
                ' Guid.Parse throws on text that is not a GUID; the handler below shows the error,
                ' and the grid is left unchanged because it has not been cleared yet.
                KeyValue = Guid.Parse(Key)
            End If

            HistoryGrid.DataSource = Nothing

            If DBUsername <> "" AndAlso cDBUser.Checked Then
                If Where <> "" Then Where &= " And "
                Where &= " qryHistory.DBUsername = '" & DBUsername.Replace("'", "''") & "'"
            End If

            If UserId <> Guid.Empty AndAlso cUser.Checked Then
                If Where <> "" Then Where &= " AND "
                If Mail <> "" Then
                    Where &= "qryHistory.Mail = '" & Mail.Replace("'", "''") & "'"
                Else
                    Where &= "qryHistory.UserId = '{" & UserId.ToString & "}'"
                End If
            End If

            ' Requiring a value above 0 skips the blank -1 entry of the transaction list.
            If TransactionId > 0 AndAlso cTransaction.Checked Then
                If Where <> "" Then Where &= " AND "
                Where &= "qryHistory.TransactionId = " & CStr(TransactionId)
            End If

            If DBTable <> "" AndAlso cDBTable.Checked Then
                If Where <> "" Then Where &= " AND "
                Where &= "qryHistory.DBTable = '" & DBTable.Replace("'", "''") & "'"
            End If

            ' -1 is the blank "any action" row that Language adds.
            If Action > -1 AndAlso cAction.Checked Then
                If Where <> "" Then Where &= " AND "
                Where &= "qryHistory.Action = " & CStr(Action)
            End If

            ' KeyValue.ToString gives the hyphenated form, which is wrapped in braces as in the
            ' other GUID filters.
            If KeyValue <> Guid.Empty AndAlso cKeyValue.Checked Then
                If Where <> "" Then Where &= " AND "
                Where &= "qryHistory.KeyValue = '{" & KeyValue.ToString & "}'"
            End If

            ' At least one checked, non-empty filter is required, so an unrestricted history query
            ' is never issued from here.
            If Where = "" Then Exit Sub

            Dim Table As DataTable = New dbTable(ConnectData, "SELECT Top 1000 * FROM qryHistory WHERE " & Where & " ORDER BY qryHistory.Date DESC", "History", True, False, ErrorText).DataTable
            HistoryGrid.DataSource = Table

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
