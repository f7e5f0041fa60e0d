' Repairs the local Users table and controls history logging for the form. The load-users handler
' finds user ids that are used by History rows and by project insert and update stamps but have no
' local Users row. It looks each id up in the license database, finds or creates its company, adds
' the Users rows, then rebinds the user list and reloads the history grid for the current table
' and key. The toggle button writes the flipped state to HistorySettings and then reads it back,
' so the button text and colour show what was stored. Option Compare Text makes the string
' comparisons here, such as the Setup and DBFormat checks, case-insensitive.
Option Compare Text
Imports LogUtilities
Imports MetaDataUtilities2
Imports Telerik.WinControls.UI
Imports DBUtilities
Imports Utilities
Partial Public Class FormHistory
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs the same lookup-and-insert pattern three times, for history user ids, project insert
    ''' ids and project update ids, then refreshes both bound controls. Each pass saves its own
    ''' Users rows before the next pass starts, so a later query already sees the users added by an
    ''' earlier pass. n counts every Users row added across the three passes.
    ''' </summary>
    Private Sub bLoadUsers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bLoadUsers.Click
        Dim n As Integer = 0
        Dim sError As String = ""
        Try
            FormMain.Msg.Text = "Finding users with a history"
            ' DoEvents lets the status label repaint before the blocking queries run.
            Application.DoEvents()

            ' The left join with Users.UserId IS NULL keeps only ids that have no local user, and
            ' IS NOT NULL drops history rows with no user. DISTINCT means each missing id is
            ' looked up once.
            Dim dbDT As DataTable = New dbTable(ConnectData, "SELECT DISTINCT History.UserId FROM History LEFT OUTER JOIN Users ON History.UserId = Users.UserId WHERE (Users.UserId IS NULL) AND (History.UserId IS NOT NULL)", "History", True, False, sError, Nothing).DataTable
            Dim Row As DataRow
            Dim Row1 As DataRow
            Dim CompanyId As Guid
            If dbDT.Rows.Count > 0 Then
                ' Top 1 loads the Users schema with at most one existing row, so new rows can be
                ' appended and written in one Save after the loop.
                Dim dbUsers As New dbTable(ConnectData, "SELECT Top 1 Users.* FROM Users", "Users", True, False, sError, Nothing)
                Dim Users As DataTable = dbUsers.DataTable
                For Each Row In dbDT.Rows
                    'Get users from the license database
                    Dim UsersLicense As DataTable = New dbTable(GlobalSettings.sys.ConnectLicense, "SELECT qryUsers.* FROM qryUsers WHERE UserId = '{" + Replace(Row("UserId").ToString, "'", "''") + "}'", "Users", True, False, sError, Nothing).DataTable
                    ' If the license database has no row for the id, nothing is added for it. If
                    ' it has several rows, each one adds a Users row with the same UserId.
                    For Each User As DataRow In UsersLicense.Rows
                        ' A company matches either by its id or by the license company code stored
                        ' in JupiterId. When several match, the first row is used.
                        Dim dbCompany As New dbTable(ConnectData, "Select Companies.* FROM Companies WHERE (Companies.CompanyId = '{" + Replace(User("CompanyId").ToString, "'", "''") + "}' OR Companies.JupiterId = '" + Replace(User("CompanyCode").ToString, "'", "''") + "')", "Companies", True, False, sError, Nothing)
                        If sError <> "" Then
                            MsgBox("Error selecting company for user: " + User("Mail"))
                            Continue For
                        End If
                        Dim Companies As DataTable = dbCompany.DataTable
                        If Companies.Rows.Count = 0 Then
                            ' Row1 is a new, unfilled row that is never added or saved. The user's
                            ' CompanyId is therefore copied from that empty row, and no company is
                            ' written in this pass, unlike the insert-id pass.
                            Row1 = Companies.NewRow
                            If sError <> "" Then
                                MsgBox("Error selecting company for user: " + User("Mail"))
                                Continue For
                            End If
                        Else
                            Row1 = Companies.Rows(0)
                            CompanyId = CType(Row1("CompanyId"), Guid)
                        End If
                        Dim Row2 As DataRow = Users.NewRow
                        Row2("CompanyId") = Row1("CompanyId")
                        Row2("Company") = User("Company")
                        Row2("UserId") = Row("UserId")
                        Row2("Username") = User("Username")
                        ' The Name column is copied only when the local Users table has it.
                        If Users.Columns.Contains("Name") Then Row2("Name") = User("Name")
                        Row2("Mail") = User("Mail")
                        Row2("Active") = User("Active")
                        Users.Rows.Add(Row2)
                        n += 1
                    Next
                Next
                ' Save errors are shown, but the method goes on to the next pass.
                dbUsers.Save(sError)
                If sError <> "" Then MsgBox(sError)
            End If

            FormMain.Msg.Text = "Finding users who have updated projects"
            Application.DoEvents()

            'Finding users without a valid insertuserid
            dbDT = New dbTable(ConnectData, "SELECT DISTINCT Projects.InsertUserId FROM Projects LEFT OUTER JOIN Users ON Projects.InsertUserId = Users.UserId WHERE (Users.UserId IS NULL) AND (Projects.InsertUserId IS NOT NULL)", "Projects", True, False, sError, Nothing).DataTable
            If dbDT.Rows.Count > 0 Then
                Dim dbUsers As New dbTable(ConnectData, "SELECT Top 1 Users.* FROM Users", "Users", True, False, sError, Nothing)
                Dim Users As DataTable = dbUsers.DataTable
                For Each Row In dbDT.Rows
                    'Get users from the license database
                    Dim UsersLicense As DataTable = New dbTable(GlobalSettings.sys.ConnectLicense, "SELECT qryUsers.* FROM qryUsers WHERE UserId = '{" + Replace(Row("InsertUserId").ToString, "'", "''") + "}'", "Users", True, False, sError, Nothing).DataTable
                    For Each User As DataRow In UsersLicense.Rows
                        '2. add the user to the local database
                        Dim dbCompany As New dbTable(ConnectData, "Select Companies.* FROM Companies WHERE (Companies.CompanyId = '{" + Replace(User("CompanyId").ToString, "'", "''") + "}' OR Companies.JupiterId = '" + Replace(User("CompanyCode").ToString, "'", "''") + "')", "Companies", True, False, sError, Nothing)
                        If sError <> "" Then
                            MsgBox("Error selecting company for user: " + User("Mail"))
                            Continue For
                        End If
                        Dim Companies As DataTable = dbCompany.DataTable
                        If Companies.Rows.Count = 0 Then
                            ' In this pass a missing company is built from the license data as
                            ' inactive. It is saved at once, so it exists before the user row that
                            ' points to it is saved.
                            Row1 = Companies.NewRow
                            Row1("CompanyId") = User("CompanyId")
                            Row1("Company") = User("Company")
                            Row1("JupiterId") = User("CompanyCode")
                            Row1("Active") = False
                            Companies.Rows.Add(Row1)
                            dbCompany.Save(sError)
                            If sError <> "" Then
                                MsgBox("Error saving company for user: " + User("Mail"))
                                ' If the company cannot be saved, this license user is skipped and
                                ' no Users row is added.
                                Continue For
                            End If
                        Else
                            Row1 = Companies.Rows(0)
                            CompanyId = CType(Row1("CompanyId"), Guid)
                        End If
                        Dim Row2 As DataRow = Users.NewRow
                        Row2("CompanyId") = Row1("CompanyId")
                        Row2("Company") = User("Company")
                        Row2("UserId") = Row("InsertUserId")
                        Row2("Company") = User("Company")
                        Row2("Username") = User("Username")
                        If Users.Columns.Contains("Name") Then Row2("Name") = User("Name")
                        Row2("Mail") = User("Mail")
                        Row2("Active") = User("Active")
                        Users.Rows.Add(Row2)
                        n += 1
                    Next
                Next
                dbUsers.Save(sError)
                If sError <> "" Then MsgBox(sError)
            End If

            'Finding users without a valid updateuserid
            dbDT = New dbTable(ConnectData, "SELECT DISTINCT Projects.UpdateUserId FROM Projects LEFT OUTER JOIN Users ON Projects.UpdateUserId = Users.UserId WHERE (Users.UserId IS NULL) AND (Projects.UpdateUserId IS NOT NULL)", "Projects", True, False, sError, Nothing).DataTable
            If dbDT.Rows.Count > 0 Then
                Dim dbUsers As New dbTable(ConnectData, "SELECT Top 1 Users.* FROM Users", "Users", True, False, sError, Nothing)
                Dim Users As DataTable = dbUsers.DataTable
                For Each Row In dbDT.Rows
                    'Get users from the license database
                    Dim UsersLicense As DataTable = New dbTable(GlobalSettings.sys.ConnectLicense, "SELECT qryUsers.* FROM qryUsers WHERE UserId = '{" + Replace(Row("UpdateUserId").ToString, "'", "''") + "}'", "Users", True, False, sError, Nothing).DataTable
                    For Each User As DataRow In UsersLicense.Rows
                        '2. add the user to the local database
                        Dim dbCompany As New dbTable(ConnectData, "Select Companies.* FROM Companies WHERE (Companies.CompanyId = '{" + Replace(User("CompanyId").ToString, "'", "''") + "}' OR Companies.JupiterId = '" + Replace(User("CompanyCode").ToString, "'", "''") + "')", "Companies", True, False, sError, Nothing)
                        If sError <> "" Then
                            MsgBox("Error selecting company for user: " + User("Mail"))
                            Continue For
                        End If
                        Dim Companies As DataTable = dbCompany.DataTable
                        If Companies.Rows.Count = 0 Then
                            Row1 = Companies.NewRow
                            If sError <> "" Then
                                MsgBox("Error selecting company for user: " + User("Mail"))
                                Continue For
                            End If
                        Else
                            Row1 = Companies.Rows(0)
                            CompanyId = CType(Row1("CompanyId"), Guid)
                        End If
                        Dim Row2 As DataRow = Users.NewRow
                        Row2("CompanyId") = Row1("CompanyId")
                        Row2("Company") = User("Company")
                        Row2("UserId") = Row("UpdateUserId")
                        Row2("Username") = User("Username")
                        If Users.Columns.Contains("Name") Then Row2("Name") = User("Name")
                        Row2("Mail") = User("Mail")
                        Row2("Active") = User("Active")
                        Users.Rows.Add(Row2)
                        n += 1
                    Next
                Next
                dbUsers.Save(sError)
                If sError <> "" Then MsgBox(sError)
            End If

            ' The list is unbound before the new table is built, so the old binding is dropped
            ' before the new columns are set.
            UserList.DataSource = Nothing
            Dim Users1 As DataTable = New dbTable(ConnectData, "SELECT Users.* FROM Users ORDER BY Username", "Users", True, False, sError, Nothing).DataTable
            ' Display is added only to the in-memory table. nz turns a null into an empty string,
            ' so Username "jdoe" with a null Mail shows "jdoe ()".
            Users1.Columns.Add("Display")
            For Each Row In Users1.Rows
                Row("Display") = nz(Row("Username"), "") + " (" + nz(Row("Mail"), "") + ")"
            Next
            ' A blank first row with UserId Guid.Empty and no Display text is inserted as the
            ' empty choice at the top of the list.
            Row = Users1.NewRow
            Row("UserId") = Guid.Empty
            Users1.Rows.InsertAt(Row, 0)
            UserList.DataSource = Users1
            UserList.ValueMember = "UserId"
            UserList.DisplayMember = "Display"

            HistoryGrid.DataSource = Nothing
            ' Loads history only for the current DBTable and the key typed in KeyValueText, braced
            ' as a GUID literal, newest first.
            Dim History As DataTable = New dbTable(ConnectData, "SELECT * FROM qryHistory WHERE qryHistory.DBTable = '" + Replace(DBTable, "'", "''") + "' AND qryHistory.KeyValue = '{" + Replace(KeyValueText.Text, "'", "''") + "}' ORDER BY qryHistory.Date DESC", "History", True, False, sError, Nothing).DataTable
            HistoryGrid.DataSource = History

            FormMain.Msg.Text = "Finished"

        Catch ex As Exception
            ' Any exception shows its full text. Users saved by earlier passes remain saved.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bToggleHistory_Click(sender As Object, e As EventArgs) Handles bToggleHistory.Click
        ' Tag holds the state last read by IsHistoryOn. The flipped value is written first, then
        ' IsHistoryOn reads it back, so the button reflects what was saved rather than what was
        ' requested.
        SetHistory(Not bToggleHistory.Tag)
        IsHistoryOn()
    End Sub

    ''' <summary>
    ''' Reads the stored history state, updates the button to match and returns the state. Tag is
    ''' set only for supported databases.
    ''' </summary>
    Private Function IsHistoryOn() As Boolean
        Dim HistoryOn As Boolean
        Dim sError As String = ""
        Try
            ' Only the CalraVan format on SQL Server or SQL Server CE has HistorySettings; any
            ' other database gets a disabled button.
            If DB.DBFormat.DBFormat = "CalraVan" AndAlso (DB.DBType = DB.DatabaseType.SQLServerCE Or DB.DBType = DB.DatabaseType.SQLServer) Then
                ' nz turns a NULL value, or an empty HistorySettings table, into False, so either
                ' case reads as history off.
                HistoryOn = nz(dbExecuteScalar.ExecuteScalar(ConnectData, "SELECT Top 1 HistoryOn FROM HistorySettings", sError, Nothing), False)
                bToggleHistory.Tag = HistoryOn
                If HistoryOn Then
                    ' A DK setup gets Danish button text; any other setup gets English.
                    If GlobalSettings.sys.Setup = "DK" Then
                        bToggleHistory.Text = "Historik Startet"
                    Else
                        bToggleHistory.Text = "History On"
                    End If
                    bToggleHistory.ForeColor = Color.Black
                Else
                    If GlobalSettings.sys.Setup = "DK" Then
                        bToggleHistory.Text = "Historik Stoppet"
                    Else
                        bToggleHistory.Text = "History Off"
                    End If
                    ' Red text marks history as off.
                    bToggleHistory.ForeColor = Color.Red
                End If
            Else
                ' On unsupported databases the button is disabled and Tag is left as it was.
                bToggleHistory.Enabled = False
                If GlobalSettings.sys.Setup = "DK" Then
                    bToggleHistory.Text = "Historik Ikke Installeret"
                Else
                    bToggleHistory.Text = "History Not Installed"
                End If
                bToggleHistory.ForeColor = Color.Black
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On an exception the function returns False, and the button keeps whatever text and
            ' Tag it had.
            HistoryOn = False
        End Try
        Return HistoryOn
    End Function

    ''' <summary>
    ''' Treats HistorySettings as a single-row table, creating the row when the table is empty.
    ''' Inside this method the name IsHistoryOn refers to the parameter, not the function.
    ''' </summary>
    Private Sub SetHistory(IsHistoryOn As Boolean)
        Dim Row As DataRow
        Dim sError As String = ""
        Try
            Dim dbHistory As New dbTable(ConnectData, "SELECT Top 1 * FROM HistorySettings", "HistorySettings", True, False, sError, Nothing)
            Dim dt As DataTable = dbHistory.DataTable
            If dbHistory.RowCount = 0 Then
                Row = dt.NewRow
                dt.Rows.Add(Row)
            Else
                Row = dt.Rows(0)
            End If
            If IsHistoryOn Then
                ' The flag is stored as 1 or 0. IsHistoryOn reads it back as a Boolean.
                Row("HistoryOn") = 1
            Else
                Row("HistoryOn") = 0
            End If
            ' Any save error is left in sError and is not shown here.
            dbHistory.Save(sError)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
