' Maintains rows of the DRWFirm table for a municipality chosen in a drop-down: look up, create,
' edit and delete them. The constructor takes its connection and calling row from FormData, fills
' the municipality and postal code lists through LoadData, and preselects values from that row.
' Search or bNew loads rows into DRWFirmTable and binds them to FirmList. Selecting an item copies
' its fields into the edit boxes, and bUpdate and bDelete write back through that same
' DRWFirmTable. FirmList.Tag is shared state: "InActive" while the list is being rebound, so that
' selection events are ignored, and "Active" once binding is done. Option Compare Text makes the
' string comparisons below, such as the Tag and table-name checks, case-insensitive.
Option Compare Text

Public Class FormJupiterAddFirm
    ''' <summary>
    ''' LoadData must run before MunicipalityList.SelectedValue is set, because the list has no data
    ''' source until then. The Finally block restores the cursor whether or not preselection
    ''' succeeds.
    ''' </summary>
    Sub New(ByVal FormData As FormData)
        Try
            ' This call is required by the designer.
            InitializeComponent()
            Me.FormData = FormData
            DB = FormData.DB
            ConnectData = FormData.ConnectData
            Me.Cursor = Cursors.WaitCursor
            LoadData()
            ' DRWFIRM rows carry the firm's own Guid, while DRWFIRMREF rows point to the firm
            ' through Guid_DRWFIRM. Other tables only preselect the municipality, and only if they
            ' have that column. FirmGuid set here is what Search uses when the search text is
            ' empty.
            If FormData.DTab.TableName = "DRWFIRM" Then
                MunicipalityList.SelectedValue = FormData.DataRow("MUNICIPALITYNO2007")
                FirmId.Text = FormData.DataRow("FirmId").ToString
                FirmGuid.Text = FormData.DataRow("Guid").ToString
            ElseIf FormData.DTab.TableName = "DRWFIRMREF" Then
                MunicipalityList.SelectedValue = FormData.DataRow("MUNICIPALITYNO2007")
                FirmId.Text = FormData.DataRow("FirmId").ToString
                FirmGuid.Text = FormData.DataRow("Guid_DRWFIRM").ToString
            Else
                If FormData.DTab.Columns.Contains("MUNICIPALITYNO2007") Then
                    MunicipalityList.SelectedValue = FormData.DataRow("MUNICIPALITYNO2007")
                End If
            End If
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Holds the caller's DB, connection string, table and row; it is read only in the constructor.
    ''' </summary>
    Public FormData As FormData
    Private DB As MetaDataUtilities2.DB

    Private ConnectData As String

    'Jupiter related
    Dim MunicipalityTab As DataTable
    Dim PostalCodeTab As DataTable

    ''' <summary>
    ''' Wrapper that owns the currently loaded firm rows and writes them back on Save. Search and
    ''' bNew each replace it, so bUpdate and bDelete always act on the most recent load.
    ''' </summary>
    Private DRWFirmTable As DBUtilities.dbTable
    Private DRWFirmTab As DataTable

    Private MunicipalityNo As Integer

    ''' <summary>
    ''' Fills both lookup lists. A failure in either query is shown in a message box, and the
    ''' remaining steps are skipped.
    ''' </summary>
    Sub LoadData()

        Dim Err As String = ""
        Dim dr, drPostalCodeTab As DataRow

        Try
            MunicipalityTab = New DBUtilities.dbTable(ConnectData, "SELECT * FROM MUNICIPALITY2007 ORDER BY NAME", "MUNICIPALITY2007", False, False, Err, Nothing).DataTable
            ' Display is computed only in memory for the drop-down, e.g. Name "Aby" with number
            ' 101 shows as "Aby (101)".
            MunicipalityTab.Columns.Add("Display", GetType(System.String))
            For Each dr In MunicipalityTab.Rows
                dr.Item("Display") = dr.Item("Name") + " (" + dr.Item("MunicipalityNo2007").ToString + ")"
            Next

            MunicipalityList.DataSource = MunicipalityTab
            MunicipalityList.ValueMember = "MunicipalityNo2007"
            MunicipalityList.DisplayMember = "Display"

            ' Code rows of type 80 supply the postal code list, shown as "Code - LongText".
            PostalCodeTab = New DBUtilities.dbTable(ConnectData, "SELECT CODE.* FROM [CODE] WHERE [CODETYPE] = 80 ORDER BY [CODE]", "CODE", False, False, Err, Nothing).DataTable
            PostalCodeTab.Columns.Add("Display", GetType(System.String))
            For Each drPostalCodeTab In PostalCodeTab.Rows
                drPostalCodeTab.Item("Display") = drPostalCodeTab.Item("Code") + " - " + drPostalCodeTab.Item("LongText")
            Next

            ' Inserts an empty first entry keyed "-1" at index 0. Clear assigns -1 to
            ' PostalcodeList.SelectedValue.
            drPostalCodeTab = PostalCodeTab.NewRow
            drPostalCodeTab.Item("Code") = "-1"
            drPostalCodeTab.Item("Display") = ""
            PostalCodeTab.Rows.InsertAt(drPostalCodeTab, 0)
            PostalcodeList.DataSource = PostalCodeTab
            PostalcodeList.ValueMember = "Code"
            PostalcodeList.DisplayMember = "Display"

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Pressing Enter in the FirmList text runs the same search as the Search button.
    ''' </summary>
    Private Sub FIRMLIST_KeyDown(sender As Object, e As KeyEventArgs) Handles FirmList.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Search()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The order of the branches decides how the text is read. Empty text with a known FirmGuid
    ''' searches by that guid. Numeric text searches by FirmId. Guid-shaped text searches by guid.
    ''' Text longer than 30 characters with a known FirmGuid is taken as the display line of the
    ''' current firm and searches by FirmGuid. Any other text runs a wildcard search inside the
    ''' selected municipality. Empty text with no guid lists the whole municipality.
    ''' </summary>
    Private Sub Search()
        Dim Guid As String
        Dim SQL As String = ""
        Dim Err As String = ""

        Try
            Me.Cursor = Cursors.WaitCursor
            GlobalSettings.cFormMain.Message("Searching ...")
            ' Stops FirmList_SelectedIndexChanged from copying fields while the data source is
            ' swapped below.
            FirmList.Tag = "InActive"
            If FirmList.Text = "" AndAlso FirmGuid.Text <> "" Then
                Guid = FirmGuid.Text
                SQL = "SELECT * FROM DRWFirm WHERE GUID = '{" + Replace(Guid, "'", "''") + "}'"
            ElseIf IsNumeric(FirmList.Text) Then
                Guid = FirmList.Text
                SQL = "SELECT * FROM DRWFirm WHERE FirmId = " + Guid
            ElseIf Utilities.Strings.IsGuid(FirmList.Text) Then
                Guid = FirmList.Text
                SQL = "SELECT * FROM DRWFirm WHERE GUID = '{" + Guid + "}'"
            ElseIf Len(FirmList.Text) > 30 AndAlso FirmGuid.Text <> "" Then
                Guid = FirmGuid.Text
                SQL = "SELECT * FROM DRWFirm WHERE GUID = '{" + Replace(Guid, "'", "''") + "}'"
            ElseIf FirmList.Text <> "" Then
                ' The text is lower-cased and wrapped in %, e.g. "Vej" becomes "%vej%", to match
                ' the lower-cased expression in the query. It is then passed through the change
                ' calls with * and %% as arguments.
                Guid = "%" & LCase(FirmList.Text) & "%"
                Utilities.Strings.change(Guid, "*", "%")
                Utilities.Strings.change(Guid, "%%", "%")
                ' Joining the searchable columns with '_' into a single string lets one LIKE
                ' pattern match text in any of them.
                SQL = "SELECT DRWFirm.* FROM DRWFirm WHERE DRWFirm.MUNICIPALITYNO2007 = " & MunicipalityList.SelectedValue & " and Lower('_' || Firmname || '_' || Contactname || '_' || Address1 || '_' || Address2 || '_' || PostalNo || '_' || Phone || '_' || Mobile || '_' || Email || '_' || PARTICIPANTVATNO  || '_' || EANNO) like '" + Replace(Guid, "'", "''") + "' ORDER BY Firmname, Contactname"
            Else
                SQL = "SELECT DRWFirm.* FROM DRWFirm WHERE DRWFirm.MUNICIPALITYNO2007 = " & MunicipalityList.SelectedValue & " ORDER BY Firmname, Contactname"
            End If

            ' Empties the edit boxes first, so values from the previous selection do not remain
            ' when the new result is empty or fails.
            Clear()
            DRWFirmTable = New DBUtilities.dbTable(ConnectData, SQL, "DRWFIRM", True, False, Err, Nothing)
            DRWFirmTab = DRWFirmTable.DataTable

            ' A Nothing DataTable means the query failed, so the method stops before columns are
            ' added to it.
            If IsNothing(DRWFirmTab) Then
                MsgBox("Søgning gav fejl")
                Exit Sub
            End If
            ' These are notices only: an empty or very large result is still bound to the list
            ' below.
            If DRWFirmTable.RowCount = 0 Then
                MsgBox("Søgning gav intet resultat")
            ElseIf DRWFirmTable.RowCount >= 2000 Then
                MsgBox("Søgning resulterede i mere end 2000 virksomheder")
            End If

            ' FIRMADR is the list's display text: the non-null fields joined by ",  " with FirmId
            ' in parentheses, e.g. FIRMNAME "A", ADDRESS1 "B", FIRMID 7 gives "A,  B,  (7)". The
            ' Guid variable is reused as the buffer.
            DRWFirmTab.Columns.Add("FIRMADR")
            For Each dr As DataRow In DRWFirmTab.Rows
                Guid = ""
                If Not IsDBNull(dr("FIRMNAME")) Then
                    Guid = dr("FIRMNAME")
                End If
                If Guid <> "" Then
                    Guid = Guid & ",  "
                End If
                If Not IsDBNull(dr("ADDRESS1")) Then
                    Guid = Guid + dr("ADDRESS1")
                End If
                If Not IsDBNull(dr("ADDRESS2")) Then
                    Guid = Guid + ",  " + dr("ADDRESS2")
                End If
                If Not IsDBNull(dr("POSTALNO")) Then
                    Guid = Guid & ",  " & dr("POSTALNO")
                End If
                If Not IsDBNull(dr("PHONE")) Then
                    Guid = Guid & ",  " & dr("PHONE")
                End If
                If Not IsDBNull(dr("MOBILE")) Then
                    Guid = Guid & ",  " & dr("MOBILE")
                End If
                If Not IsDBNull(dr("EMAIL")) Then
                    Guid = Guid & ",  " & dr("EMAIL")
                End If
                If Not IsDBNull(dr("CONTACTNAME")) Then
                    Guid = Guid + ",  " + dr("CONTACTNAME")
                End If
                If Not IsDBNull(dr("PARTICIPANTVATNO")) Then
                    Guid = Guid + ",  " + dr("PARTICIPANTVATNO")
                End If
                If Not IsDBNull(dr("EANNO")) Then
                    Guid = Guid + ",  " + dr("EANNO")
                End If
                If Not IsDBNull(dr("FIRMID")) Then
                    Guid = Guid & ",  (" & dr("FIRMID") & ")"
                End If
                dr("FIRMADR") = Guid
            Next

            ' Leaves every row Unchanged after the computed FIRMADR values are filled in, so only
            ' later edits from bUpdate or bDelete count as changes.
            DRWFirmTab.AcceptChanges()
            FirmList.DataSource = DRWFirmTab
            FirmList.DisplayMember = "FIRMADR"
            FirmList.ValueMember = "GUID"
            If DRWFirmTab.Rows.Count > 0 Then
                FirmList.SelectedIndex = 0
            End If
            ' Set only after binding is complete. The direct call then fills the edit boxes for
            ' row 0, since events fired during binding were ignored.
            FirmList.Tag = "Active"

            FirmList_SelectedIndexChanged(Nothing, Nothing)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
            GlobalSettings.cFormMain.Message("")
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when Tag is "Active". It reads the DataRowView behind the selected item, and nz
    ''' turns database nulls into "" before each field reaches its box. With no item selected, the
    ''' boxes are cleared.
    ''' </summary>
    Private Sub FirmList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles FirmList.SelectedIndexChanged
        Dim drv As DataRowView

        Try
            If FirmList.Tag = "Active" AndAlso Not IsNothing(FirmList.SelectedItem) Then
                drv = FirmList.SelectedItem.DataBoundItem
                If Not IsNothing(drv) Then
                    FirmId.Text = Utilities.Strings.nz(drv("FIRMID"), "")
                    FirmGuid.Text = Utilities.Strings.nz(drv("Guid"), "").ToString
                    FirmName.Text = Utilities.Strings.nz(drv("FirmName"), "")
                    Address1.Text = Utilities.Strings.nz(drv("ADDRESS1"), "")
                    Address2.Text = Utilities.Strings.nz(drv("ADDRESS2"), "")
                    ' Converted to text to match the string Code values that PostalcodeList uses
                    ' as keys.
                    PostalcodeList.SelectedValue = Utilities.Strings.nz(drv("POSTALNO"), "").ToString
                    Phone.Text = Utilities.Strings.nz(drv("PHONE"), "")
                    Mobile.Text = Utilities.Strings.nz(drv("MOBILE"), "")
                    Email.Text = Utilities.Strings.nz(drv("EMAIL"), "")
                    ContactName.Text = Utilities.Strings.nz(drv("CONTACTNAME"), "")
                    ParticipantvatNo.Text = Utilities.Strings.nz(drv("PARTICIPANTVATNO"), "")
                    DebitorNo.Text = Utilities.Strings.nz(drv("DEBITORNO"), "")
                    EANNo.Text = Utilities.Strings.nz(drv("EANNO"), "")
                    Remark.Text = Utilities.Strings.nz(drv("REMARK"), "")
                End If
            ElseIf FirmList.Tag = "Active" AndAlso IsNothing(FirmList.SelectedItem) Then
                Clear()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every edit box. The postal code list is set to -1, the key of the empty entry
    ''' LoadData inserts.
    ''' </summary>
    Private Sub Clear()
        Try
            FirmId.Text = ""
            FirmGuid.Text = ""
            FirmName.Text = ""
            Address1.Text = ""
            Address2.Text = ""
            PostalcodeList.SelectedValue = -1
            Phone.Text = ""
            Mobile.Text = ""
            Email.Text = ""
            ContactName.Text = ""
            ParticipantvatNo.Text = ""
            DebitorNo.Text = ""
            EANNo.Text = ""
            Remark.Text = ""
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The FirmId = -1 query is used to get an updatable, empty DRWFirm table. A placeholder row is
    ''' added with a new Guid, a timestamped name, default address text and postal code 2000, and it
    ''' is saved at once. The list is then bound to a table holding only that row, ready for editing
    ''' and bUpdate.
    ''' </summary>
    Private Sub bNew_Click(sender As Object, e As EventArgs) Handles bNew.Click
        Dim dr As DataRow
        Dim Err As String = ""
        Try
            Me.Cursor = Cursors.WaitCursor
            GlobalSettings.cFormMain.Message("Adding new firm ...")
            DRWFirmTable = New DBUtilities.dbTable(ConnectData, "SELECT * FROM DRWFirm WHERE FirmId = -1", "DRWFIRM", True, False, Err, Nothing)
            DRWFirmTab = DRWFirmTable.DataTable
            dr = DRWFirmTab.NewRow
            dr("MunicipalityNo2007") = Utilities.Strings.nulv(MunicipalityList.SelectedValue, "")
            dr("Guid") = Guid.NewGuid.ToString
            dr("FirmName") = "Nyt Firma: " + Format(Now, "yyyyMMdd HH:mm")
            dr("Address1") = "Skal Angives ..."
            dr("PostalNo") = 2000
            DRWFirmTab.Rows.Add(dr)
            DRWFirmTable.Save(Err)

            FirmList.DataSource = DRWFirmTab
            FirmList.DisplayMember = "FIRMADR"
            FirmList.ValueMember = "GUID"
            If DRWFirmTab.Rows.Count > 0 Then
                FirmList.SelectedIndex = 0
            End If
            FirmList.Tag = "Active"

            Call FirmList_SelectedIndexChanged(Nothing, Nothing)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub bSearch_Click(sender As Object, e As EventArgs) Handles bSearch.Click
        Call Search()
    End Sub

    ''' <summary>
    ''' Needs a prior Search or bNew, because it writes into a row of DRWFirmTab and saves through
    ''' DRWFirmTable. Save reports problems through Err, which is shown when it is not empty.
    ''' </summary>
    Private Sub bUpdate_Click(sender As Object, e As EventArgs) Handles bUpdate.Click
        Dim dr As DataRow
        Dim Err As String = ""
        Try
            If FirmList.Tag = "Active" AndAlso Not IsNothing(FirmList.SelectedItem) Then
                GlobalSettings.cFormMain.Message("Updating firm ...")
                If DRWFirmTab.Rows.Count > 0 Then
                    ' DataBoundItem is the DataRowView from DRWFirmTab, so Row is the same DataRow
                    ' that DRWFirmTable.Save writes back.
                    dr = DirectCast(FirmList.SelectedItem.DataBoundItem, DataRowView).Row
                    dr("MunicipalityNo2007") = Utilities.Strings.nulv(MunicipalityList.SelectedValue, "")
                    dr("FirmName") = Utilities.Strings.nulv(FirmName.Text, "")
                    dr("ADDRESS1") = Utilities.Strings.nulv(Address1.Text, "")
                    dr("ADDRESS2") = Utilities.Strings.nulv(Address2.Text, "")
                    dr("POSTALNO") = Utilities.Strings.nulv(PostalcodeList.SelectedValue, "")
                    dr("PHONE") = Utilities.Strings.nulv(Phone.Text, "")
                    dr("MOBILE") = Utilities.Strings.nulv(Mobile.Text, "")
                    dr("EMAIL") = Utilities.Strings.nulv(Email.Text, "")
                    dr("CONTACTNAME") = Utilities.Strings.nulv(ContactName.Text, "")
                    dr("PARTICIPANTVATNO") = Utilities.Strings.nulv(ParticipantvatNo.Text, "")
                    dr("DEBITORNO") = Utilities.Strings.nulv(DebitorNo.Text, "")
                    dr("EANNO") = Utilities.Strings.nulv(EANNo.Text, "")
                    dr("REMARK") = Utilities.Strings.nulv(Remark.Text, "")
                    DRWFirmTable.Save(Err)
                    If Err <> "" Then
                        MessageBox.Show(Err)
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the selected row deleted in DRWFirmTab and saves at once, with no confirmation step.
    ''' Save's message goes into Res.
    ''' </summary>
    Private Sub bDelete_Click(sender As Object, e As EventArgs) Handles bDelete.Click
        Dim dr As DataRow
        Dim Err As String = ""
        Dim Res As String = ""
        Try
            If FirmList.Tag = "Active" AndAlso Not IsNothing(FirmList.SelectedItem) Then
                Me.Cursor = Cursors.WaitCursor
                If DRWFirmTab.Rows.Count > 0 Then
                    dr = DirectCast(FirmList.SelectedItem.DataBoundItem, DataRowView).Row
                    dr.Delete()
                    DRWFirmTable.Save(Res)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' When the form is docked, its parent is a Telerik HostWindow, and closing that window closes
    ''' the docked form. A form with no parent closes itself.
    ''' </summary>
    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            DirectCast(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub
End Class
