' Undoes history entries and aligns user records for a Telerik history form. The undo handlers
' open a timestamped HTML log in the LogFile field, call HistUndo for either the selected grid
' rows or the selected transaction, close the log, show it in WebBrowser and reload the history.
' The filter checkboxes all route to Adjust, which enables or disables the matching filter
' control. bAlignUsers_Click adds missing Users rows from the license database for user ids found
' in History and Projects, then aligns company, Active and permission flags per mail address.
' SqlText escapes every text value put into these SQL literals.
Option Compare Text
Imports DBUtilities
Imports LogUtilities
Imports Telerik.WinControls.UI
Imports System.Windows.Forms

Partial Public Class FormHistory
    Inherits Telerik.WinControls.UI.RadForm

	''' <summary>
	''' Undoes each selected grid row on its own. Any exception is caught without a message, and the
	''' Finally block still restores the cursor and ends the progress bar.
	''' </summary>
	Private Sub bUndoSingleUpdate_Click(sender As Object, e As EventArgs) Handles bUndoSingleUpdate.Click
		Try
            ' Only a Nothing collection exits early. An empty selection still opens a log and sets
            ' a progress range of 0 to -1, and the loop then does nothing.
            If IsNothing(HistoryGrid.SelectedRows) Then Exit Sub
			Cursor = Cursors.WaitCursor
			' The name has minute resolution, so two undos started within the same minute build
			' the same file name.
			LogFileName = sys.WrkPath + "\History_{" + Format(Now(), "yyyyMMdd-HHmm") + "}_Log.htm"
			LogFile = New LogUtilities.LogFile(LogFileName, sys.WrkPath)
			LogFile.AddHeader("History - Undo", "H4")
			' The range is 0 to Count-1, with one increment per row. For example, three selected
			' rows give a range of 0 to 2 and three increments.
			cFormMain.ProgressBegin("Undoing", 0, HistoryGrid.SelectedRows.Count - 1)
            For Each R As GridViewRowInfo In HistoryGrid.SelectedRows
                ' HistoryId identifies the entry to undo. Sequence is used only in the progress
                ' text.
                Dim HistId = CType(R.DataBoundItem("HistoryId"), Guid)
                Dim Seq = CType(R.DataBoundItem("Sequence"), Long)
                cFormMain.ProgressIncrement("Update: " & Seq, 1)
                ' Passing -1 as the transaction and a real history id selects a single-entry undo.
                ' bUndoTransaction_Click uses the opposite pairing, a transaction id with
                ' Guid.Empty.
                HistUndo(-1, HistId)
            Next
			' The log is closed before navigating so the browser shows the finished file.
			' LoadHistory then refreshes the grid so the undone rows get shaded.
			LogFile.Close()
			WebBrowser.Navigate(LogFile.Name)
			LoadHistory()
		Catch ex As Exception

		Finally
			Cursor = Cursors.Default
			cFormMain.ProgressEnd()
		End Try

	End Sub

	''' <summary>
	''' Undoes every entry of the transaction chosen in TransactionList. ProgressEnd runs in Finally
	''' even though this handler never calls ProgressBegin.
	''' </summary>
	Private Sub bUndoTransaction_Click(sender As Object, e As EventArgs) Handles bUndoTransaction.Click
		Try
			LogFileName = sys.WrkPath + "\History_{" + Format(Now(), "yyyyMMdd-HHmm") + "}_Log.htm"
			LogFile = New LogUtilities.LogFile(LogFileName, sys.WrkPath)
			LogFile.AddHeader("History - Undo", "H4")
			Cursor = Cursors.WaitCursor
			' A Nothing selection converts to 0. A value that cannot convert to Long throws, and
			' the Catch block ignores it silently.
			Dim TrnId = CType(TransactionList.SelectedValue, Long)
			HistUndo(TrnId, Guid.Empty)
			LogFile.Close()
			WebBrowser.Navigate(LogFile.Name)
			LoadHistory()
		Catch ex As Exception

		Finally
			Cursor = Cursors.Default
			cFormMain.ProgressEnd()
		End Try
	End Sub

	''' <summary>
	''' Each of the six filter checkboxes has a handler like this one that only calls Adjust, so
	''' every toggle re-syncs all the filter controls.
	''' </summary>
	Private Sub cDBUser_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cDBUser.ToggleStateChanged
		Adjust()
	End Sub

	Private Sub cUser_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cUser.ToggleStateChanged
		Adjust()
	End Sub

	Private Sub cTransaction_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cTransaction.ToggleStateChanged
		Adjust()
	End Sub

	Private Sub cDBTable_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cDBTable.ToggleStateChanged
		Adjust()
	End Sub

	Private Sub cAction_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cAction.ToggleStateChanged
		Adjust()
	End Sub

	Private Sub cKeyValue_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cKeyValue.ToggleStateChanged
		Adjust()
	End Sub

	''' <summary>
	''' Sets each filter control's Enabled state to match its checkbox, so a filter can be edited
	''' only while it is switched on.
	''' </summary>
	Private Sub Adjust()
		Try
			DBUserList.Enabled = cDBUser.Checked
			UserList.Enabled = cUser.Checked
			TransactionList.Enabled = cTransaction.Checked
			DBTableList.Enabled = cDBTable.Checked
			ActionList.Enabled = cAction.Checked
			KeyValueText.Enabled = cKeyValue.Checked
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Shades rows whose Undone value is nonzero light gray and others white. Both branches set a
	''' color because row elements are reused while scrolling, and a stale gray would otherwise
	''' remain.
	''' </summary>
	Private Sub HistoryGrid_RowFormatting(sender As Object, e As RowFormattingEventArgs) Handles HistoryGrid.RowFormatting
		Try
            Dim Row As GridViewRowInfo = e.RowElement.RowInfo
            If Row.Cells("Undone").Value = 0 Then
                e.RowElement.BackColor = Color.White
            Else
                e.RowElement.BackColor = Color.LightGray
            End If
            ' BackColor only paints while DrawFill is on.
            e.RowElement.DrawFill = True
        Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Runs in four phases. First, three passes take user ids from History.UserId,
	''' Projects.InsertUserId and Projects.UpdateUserId that have no Users row, look them up in the
	''' license database and append Users rows. Next, each mail address is aligned. Finally, the
	''' user list and history grid are rebound. Application.DoEvents after each status message lets
	''' the label repaint during the long run.
	''' </summary>
	Private Sub bAlignUsers_Click(sender As Object, e As EventArgs) Handles bAlignUsers.Click
        ' Holds the company resolved for the current license row. In the final phase it carries
        ' over between rows and mails while the license CompanyId stays the same.
        Dim uCompanyId As Guid
        Dim Error1 As String = ""
        ' Counts the Users rows appended by the three insert passes.
        Dim cNo As Integer = 0
		Try
            FormMain.Msg.Text = "Finding users with a history"
			Application.DoEvents()
			' The LEFT OUTER JOIN keeps only ids with no matching Users row, and DISTINCT returns
			' each id once.
			Dim Usr As DataTable = New dbTable(ConnectData, "SELECT DISTINCT History.UserId FROM History LEFT OUTER JOIN Users ON History.UserId = Users.UserId WHERE (Users.UserId IS NULL) AND (History.UserId IS NOT NULL)", "History", True, False, Error1, Nothing).DataTable
			If Usr.Rows.Count > 0 Then
				' Loads at most one existing row, mainly to get an editable table with the Users
				' schema that new rows can be appended to and saved.
				Dim UsrAdd = New dbTable(ConnectData, "SELECT Top 1 Users.* FROM Users", "Users", True, False, Error1, Nothing)
                Dim UsrAddDT As DataTable = UsrAdd.DataTable
				For Each U As DataRow In Usr.Rows
                    ' The id is wrapped in braces for the GUID literal. Zero license rows add
                    ' nothing for this id, and several rows add one Users row each.
                    Dim LicusrTbl As DataTable = New dbTable(sys.ConnectLicense, "SELECT qryUsers.* FROM qryUsers WHERE UserId = '{" + U("UserId").ToString + "}'", "Users", True, False, Error1, Nothing).DataTable
                    For Each LU As DataRow In LicusrTbl.Rows
                        ' A company matches either by id or by the license CompanyCode stored in
                        ' JupiterId.
                        Dim CmpTbl As dbTable = New dbTable(ConnectData, "Select Companies.* FROM Companies WHERE (Companies.CompanyId = '{" + LU("CompanyId").ToString + "}' OR Companies.JupiterId = '" + SqlText(LU("CompanyCode")) + "')", "Companies", True, False, Error1, Nothing)
                        If Error1 <> "" Then
                            MsgBox("Error selecting company for user: " + LU("Mail"))
                            ' Abandons the remaining license rows of this user and continues with
                            ' the next user id.
                            GoTo 100
                        End If
                        Dim CmpTblDT As DataTable = CmpTbl.DataTable
                        Dim CmpTRow As DataRow
                        If CmpTblDT.Rows.Count = 0 Then
                            ' With no matching company, a detached blank Companies row stands in,
                            ' so the new user receives that row's default CompanyId.
                            CmpTRow = CmpTblDT.NewRow
                            If Error1 <> "" Then
                                MsgBox("Error selecting company for user: " + LU("Mail"))
                                GoTo 100
                            End If
                        Else
                            CmpTRow = CmpTblDT.Rows(0)
                            uCompanyId = CmpTRow("CompanyId")
                        End If

                        Dim newr = UsrAddDT.NewRow
                        newr("CompanyId") = CmpTRow("CompanyId")
                        newr("Company") = LU("Company")
                        newr("UserId") = U("UserId")
                        newr("Username") = LU("Username")
                        ' Name is copied only when the Users table has that column.
                        If UsrAddDT.Columns.Contains("Name") Then newr("Name") = LU("Name")
                        newr("Mail") = LU("Mail")
                        newr("Active") = LU("Active")
                        UsrAddDT.Rows.Add(newr)
                        cNo = cNo + 1
                    Next
100:
				Next
				' Saves once per pass. An error is shown, but the routine goes on to the next
				' pass.
				UsrAdd.Save(Error1)
				If Error1 <> "" Then MsgBox(Error1)
			End If

			FormMain.Msg.Text = "Finding users who have updated projects"
			Application.DoEvents()
			' Same procedure as the History pass, applied to the ids that inserted projects.
			Dim CDUs As DataTable = New dbTable(ConnectData, "SELECT DISTINCT Projects.InsertUserId FROM Projects LEFT OUTER JOIN Users ON Projects.InsertUserId = Users.UserId WHERE (Users.UserId IS NULL) AND (Projects.InsertUserId IS NOT NULL)", "Projects", True, False, Error1, Nothing).DataTable
			If CDUs.Rows.Count > 0 Then
				Dim UsrAdd = New dbTable(ConnectData, "SELECT Top 1 Users.* FROM Users", "Users", True, False, Error1, Nothing)
                Dim UsrAddDT As DataTable = UsrAdd.DataTable
				For Each CDU As DataRow In CDUs.Rows
                    Dim LicusrTbl As DataTable = New dbTable(sys.ConnectLicense, "SELECT qryUsers.* FROM qryUsers WHERE UserId = '{" + CDU("InsertUserId").ToString + "}'", "Users", True, False, Error1, Nothing).DataTable
                    For Each LU As DataRow In LicusrTbl.Rows
                        Dim CmpTbl As dbTable = New dbTable(ConnectData, "Select Companies.* FROM Companies WHERE (Companies.CompanyId = '{" + LU("CompanyId").ToString + "}' OR Companies.JupiterId = '" + SqlText(LU("CompanyCode")) + "')", "Companies", True, False, Error1, Nothing)
                        If Error1 <> "" Then
                            MsgBox("Error selecting company for user: " + LU("Mail"))
                            GoTo 101
                        End If
                        Dim CmpTblDT As DataTable = CmpTbl.DataTable
                        Dim CmpTRow As DataRow
                        If CmpTblDT.Rows.Count = 0 Then
                            CmpTRow = CmpTblDT.NewRow
                            If Error1 <> "" Then
                                MsgBox("Error selecting company for user: " + LU("Mail"))
                                GoTo 101
                            End If
                        Else
                            CmpTRow = CmpTblDT.Rows(0)
                            uCompanyId = CmpTRow("CompanyId")
                        End If

                        Dim newr = UsrAddDT.NewRow
                        newr("CompanyId") = CmpTRow("CompanyId")
                        newr("Company") = LU("Company")
                        newr("UserId") = CDU("InsertUserId")
                        newr("Company") = LU("Company")
                        newr("Username") = LU("Username")
                        If UsrAddDT.Columns.Contains("Name") Then newr("Name") = LU("Name")
                        newr("Mail") = LU("Mail")
                        newr("Active") = LU("Active")
                        UsrAddDT.Rows.Add(newr)
                        cNo = cNo + 1
                    Next
101:
                Next
				UsrAdd.Save(Error1)
				If Error1 <> "" Then MsgBox(Error1)
			End If

			' Third pass, for the ids that last updated projects. The status label is not changed
			' for this pass.
			CDUs = New dbTable(ConnectData, "SELECT DISTINCT Projects.UpdateUserId FROM Projects LEFT OUTER JOIN Users ON Projects.UpdateUserId = Users.UserId WHERE (Users.UserId IS NULL) AND (Projects.UpdateUserId IS NOT NULL)", "Projects", True, False, Error1, Nothing).DataTable
			If CDUs.Rows.Count > 0 Then
				Dim UsrAdd = New dbTable(ConnectData, "SELECT Top 1 Users.* FROM Users", "Users", True, False, Error1, Nothing)
                Dim UsrAddDT As DataTable = UsrAdd.DataTable
				For Each CDU As DataRow In CDUs.Rows
                    Dim UsrLi As DataTable = New dbTable(sys.ConnectLicense, "SELECT qryUsers.* FROM qryUsers WHERE UserId = '{" + CDU("UpdateUserId").ToString + "}'", "Users", True, False, Error1, Nothing).DataTable
                    For Each LU As DataRow In UsrLi.Rows
                        Dim CmpTbl As dbTable = New dbTable(ConnectData, "Select Companies.* FROM Companies WHERE (Companies.CompanyId = '{" + LU("CompanyId").ToString + "}' OR Companies.JupiterId = '" + SqlText(LU("CompanyCode")) + "')", "Companies", True, False, Error1, Nothing)
                        If Error1 <> "" Then
                            MsgBox("Error selecting company for user: " + LU("Mail"))
                            GoTo 102
                        End If
                        Dim CmpTblDT As DataTable = CmpTbl.DataTable
                        Dim CmpTRow As DataRow
                        If CmpTblDT.Rows.Count = 0 Then
                            CmpTRow = CmpTblDT.NewRow
                            If Error1 <> "" Then
                                MsgBox("Error selecting company for user: " + LU("Mail"))
                                GoTo 102
                            End If
                        Else
                            CmpTRow = CmpTblDT.Rows(0)
                            uCompanyId = CmpTRow("CompanyId")
                        End If

                        Dim newr = UsrAddDT.NewRow
                        newr("CompanyId") = CmpTRow("CompanyId")
                        newr("Company") = LU("Company")
                        newr("UserId") = CDU("UpdateUserId")
                        newr("Username") = LU("Username")
                        If UsrAddDT.Columns.Contains("Name") Then newr("Name") = LU("Name")
                        newr("Mail") = LU("Mail")
                        newr("Active") = LU("Active")
                        UsrAddDT.Rows.Add(newr)
                        cNo = cNo + 1
                    Next
102:
                Next
				UsrAdd.Save(Error1)
				If Error1 <> "" Then MsgBox(Error1)
			End If

			' Remembers the last license CompanyId looked up, so the Companies query reruns only
			' when that id changes.
			Dim cuCompanyId As Guid = Guid.Empty
            ' DISTINCT covers CompanyId, Company and Mail together, so a mail stored under two
            ' companies is handled twice.
            Dim CompTbl As DataTable = New dbTable(ConnectData, "SELECT DISTINCT Users.CompanyId, Users.Company, Users.Mail FROM Users WHERE Mail is not null ORDER BY Users.Company, Users.Mail", "Users", True, False, Error1, Nothing).DataTable
            For Each R As DataRow In CompTbl.Rows
                FormMain.Msg.Text = "Aligning users - Now handling: " + R("Mail")
                Application.DoEvents()
                ' These flags become the union over all Users rows with this mail. For example,
                ' rows with Read True and Read False both end with Read True at the later loop. nz
                ' treats DBNull as False.
                Dim cCRead As Boolean = False
                Dim cCWrite As Boolean = False
                Dim cCDelete As Boolean = False
				Dim UsrTbl As dbTable = New dbTable(ConnectData, "SELECT Users.* FROM Users WHERE Users.Mail = '" + SqlText(R("Mail")) + "'", "Users", True, False, Error1, Nothing)
				Dim uTable As DataTable = UsrTbl.DataTable
                For Each uTRow As DataRow In uTable.Rows
                    If Utilities.Strings.nz(uTRow("Read"), False) Then cCRead = True
                    If Utilities.Strings.nz(uTRow("Write"), False) Then cCWrite = True
                    If Utilities.Strings.nz(uTRow("Delete"), False) Then cCDelete = True
                Next

                Dim LicTable As DataTable = New dbTable(sys.ConnectLicense, "SELECT qryUsers.* FROM qryUsers WHERE qryUsers.Mail = '" + SqlText(R("Mail")) + "'", "Users", True, False, Error1, Nothing).DataTable

				For Each uLRow As DataRow In LicTable.Rows
                    Dim up As Guid = uLRow("CompanyId")
					If up <> cuCompanyId Then
						' Only active companies count. With no match, uCompanyId becomes
						' Guid.Empty, which leaves a non-null CompanyId unchanged.
						Dim CmpTbl As dbTable = New dbTable(ConnectData, "Select Companies.* FROM Companies WHERE (Companies.CompanyId = '{" + uLRow("CompanyId").ToString + "}' OR Companies.JupiterId = '" + SqlText(uLRow("CompanyCode")) + "') AND Companies.Active <> 0", "Companies", True, False, Error1, Nothing)
						If CmpTbl.RowCount > 0 Then
                            Dim CmpTblDT As DataTable = CmpTbl.DataTable
                            Dim CmpTRow As DataRow
							CmpTRow = CmpTblDT.Rows(0)
                            uCompanyId = CmpTRow("CompanyId")
						Else
							uCompanyId = Guid.Empty
						End If
                        cuCompanyId = uLRow("CompanyId")
                    End If
					' Looks for this license user among the Users rows already loaded for this
					' mail.
					Dim U2 As DataRow() = uTable.Select("UserId='" + uLRow("UserId").ToString + "'")
                    Dim kjj As DataRow
                    If U2.Length = 0 Then
                        kjj = uTable.NewRow
						' New rows take CompanyId from the distinct Users row being processed, not
						' from the license row. The changeComp step may replace it.
						kjj("CompanyId") = R("CompanyId")
                        kjj("Company") = uLRow("Company")
                        kjj("UserId") = uLRow("UserId")
                        kjj("Username") = uLRow("Username")
                        If uTable.Columns.Contains("Name") Then kjj("Name") = uLRow("Name")
                        kjj("Mail") = uLRow("Mail")
                        kjj("Active") = uLRow("Active")
                        uTable.Rows.Add(kjj)
                    Else
                        ' Existing rows get only Active refreshed from the license.
                        kjj = U2(0)
                        kjj("Active") = uLRow("Active")
                    End If
					' A null CompanyId is always replaced, even by Guid.Empty. A set CompanyId
					' changes only when an active company was resolved and it differs. For
					' example, stored A with resolved B changes to B, while stored A with none
					' resolved stays A.
					Dim changeComp As Boolean
					If Not IsDBNull(kjj("CompanyId")) Then
						If uCompanyId <> Guid.Empty Then
							changeComp = CType(kjj("CompanyId"), Guid) <> uCompanyId
						Else
							changeComp = False
						End If
					Else
						changeComp = True
					End If
					If changeComp Then kjj("CompanyId") = uCompanyId

				Next
                For Each uTRow As DataRow In uTable.Rows
                    uTRow("Read") = cCRead
                    uTRow("Write") = cCWrite
                    uTRow("Delete") = cCDelete
                Next
                ' Saves the added and changed rows for this mail. Error1 is not checked here.
                UsrTbl.Save(Error1)
            Next

            ' The list is unbound before the new table is built, then rebound with a Display
            ' column of the form "Username (Mail)". nz blanks any null parts.
            UserList.DataSource = Nothing
            Dim UTbl2 As DataTable = New dbTable(ConnectData, "SELECT Users.* FROM Users ORDER BY Username", "Users", True, False, Error1, Nothing).DataTable
            UTbl2.Columns.Add("Display")

            For Each R As DataRow In UTbl2.Rows
                R("Display") = Utilities.Strings.nz(R("Username"), "") + " (" + Utilities.Strings.nz(R("Mail"), "") + ")"
            Next

            ' Inserts a blank first entry with UserId Guid.Empty and an empty display text.
            Dim nR As DataRow = UTbl2.NewRow
            nR("UserId") = Guid.Empty
            UTbl2.Rows.InsertAt(nR, 0)
            UserList.DataSource = UTbl2
            UserList.ValueMember = "UserId"
            UserList.DisplayMember = "Display"

            HistoryGrid.DataSource = Nothing
            ' Reloads the history for the form's DBTable and the key text wrapped in braces, with
            ' the newest entries first.
            Dim HistT As DataTable = New dbTable(ConnectData, "SELECT * FROM qryHistory WHERE qryHistory.DBTable = '" + SqlText(DBTable) + "' AND qryHistory.KeyValue = '{" + SqlText(KeyValueText.Text) + "}' ORDER BY qryHistory.Date DESC", "History", True, False, Error1, Nothing).DataTable
            HistoryGrid.DataSource = HistT

        FormMain.Msg.Text = "Finished"

        Catch ex As Exception
			' Unlike the other handlers, this one shows the full exception text.
			MsgBox(ex.ToString)
		End Try
	End Sub

    ''' <summary>
    ''' Returns "" for Nothing or DBNull, and otherwise doubles each single quote for use inside a
    ''' SQL string literal. For example, it's becomes it''s.
    ''' </summary>
    Private Shared Function SqlText(Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
        Return Value.ToString.Replace("'", "''")
    End Function

End Class
