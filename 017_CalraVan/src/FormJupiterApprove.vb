' Lets the user approve, reject or delete the sample rows chosen in a shared grid, whose rows,
' table and connection all come from the FormData passed to the constructor. The text boxes are
' bound to the grid's data source, so they follow its current row. Approve and reject change
' SampleStatus and Remark on the selected rows in memory, then save, refresh and rebind. Delete
' asks first, then removes each sample's analysis, remark and document rows before the sample row
' itself. Option Compare Text makes every string "=" in the file ignore letter case, including the
' owner codes and table names.
Option Compare Text

Public Class FormJupiterApprove
    ''' <summary>
    ''' Shared with the caller: DTab, DataRows, RadGrid, DBTableName, Save and RefreshData are all
    ''' read through this field, so it must be set before LoadData or any button handler runs.
    ''' </summary>
    Public FormData As FormData
    Private DB As MetaDataUtilities2.DB
    Private ConnectData As String
    Private DBTable As String
    ''' <summary>
    ''' True when the connection text contains "test" in any letter case.
    ''' </summary>
    Private UseTest As Boolean = False

    Sub New(FormData As FormData)
        Dim WhereClause As String = ""
        Dim Message As String = ""

        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Language()
            ' Language runs before this assignment because it reads only GlobalSettings. LoadData
            ' runs after it because it needs FormData.DTab and FormData.RadGrid.
            Me.FormData = FormData
            DB = Me.FormData.DB
            ConnectData = Me.FormData.ConnectData
            DBTable = Me.FormData.metaDBTable.DBTable
            ' ToLower is needed here because String.Contains compares ordinally; Option Compare
            ' Text does not affect .NET string methods.
            UseTest = ConnectData.ToLower.Contains("test")

            LoadData()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Language()
        ' Because of Option Compare Text, a Setup of "dk" also selects the Danish captions.
        If GlobalSettings.sys.Setup = "DK" Then
            Me.Text = "Godkendelse af prøver"
            LblPlantId.Text = "Anlæg Id."
            LblBoreholeNo.Text = "Boring (DGU Nr.):"
            LblSampleSiteId.Text = "Prøvested Id.:"
            LblSampleId.Text = "Prøve Id.:"
            LblSampleDate.Text = "Prøve Dato.:"
            LblRemark.Text = "Bemærkning:"

            bApproveSelected.Text = "Godkend Valgte"
            bRejectSelected.Text = "Forkast Valgte"
            bDeleteSelected.Text = "Slet Valgte"
            bExit.Text = "Exit"
        Else
            Me.Text = "Approval of samples"
            LblPlantId.Text = "Plant Id."
            LblBoreholeNo.Text = "Borehole No.:"
            LblSampleSiteId.Text = "Sample Site Id.:"
            LblSampleId.Text = "Sample Id.:"
            LblSampleDate.Text = "Sample Date:"
            LblRemark.Text = "Remark:"

            bApproveSelected.Text = "Approve Selected"
            bRejectSelected.Text = "Reject Selected"
            bDeleteSelected.Text = "Delete Selected"
            bExit.Text = "Exit"
        End If
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        Dim DockWindow As Telerik.WinControls.UI.Docking.DockWindow

        ' With no parent the form closes itself. When it is hosted, the parent is converted to a
        ' Telerik DockWindow and that window is closed, so the dock pane goes away along with the
        ' form.
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            DockWindow = Me.Parent
            DockWindow.Close()
        End If
    End Sub

    ''' <summary>
    ''' Also called again after approve and reject, so every step here must be safe to repeat on an
    ''' already loaded form.
    ''' </summary>
    Sub LoadData()
        Dim Message As String = ""

        Try

            ' Data owner codes for the drop-down. In the shown code approve and reject read the
            ' owner from each row's own column, not from this list. Of these codes, only KO, RE,
            ' RG and NS have explicit cases in JupiterSampleStatus.
            Dim DTab As New DataTable
            DTab.Columns.Add("Code", GetType(System.String))
            DTab.Columns.Add("Description", GetType(System.String))

            DBUtilities.dbMisc.AddDataRow(DTab, "BB", "Brøndborer (BB)")
            DBUtilities.dbMisc.AddDataRow(DTab, "GE", "GEUS (GE)")
            DBUtilities.dbMisc.AddDataRow(DTab, "KO", "Kommune (KO)")
            DBUtilities.dbMisc.AddDataRow(DTab, "MC", "Miljøcenter (MC)")
            DBUtilities.dbMisc.AddDataRow(DTab, "MS", "Miljøstyrelsen (MS)")
            DBUtilities.dbMisc.AddDataRow(DTab, "NS", "Naturstyrelsen (NS)")
            DBUtilities.dbMisc.AddDataRow(DTab, "RE", "Region (RE)")
            DBUtilities.dbMisc.AddDataRow(DTab, "RG", "Rådgiver (RG)")
            DBUtilities.dbMisc.AddDataRow(DTab, "VV", "Vandværk (VV)")

            DataOwnerList.DataSource = DTab
            DataOwnerList.ValueMember = "Code"
            DataOwnerList.DisplayMember = "Description"

            ' Preselects the "RE" entry by its Code value, not by its description text.
            DataOwnerList.SelectedValue = "RE"

            ' Each control gets at most one Text binding from LoadData, so removing the first
            ' entry clears it. Without this, a repeat call would add a second binding to the same
            ' Text property, which WinForms rejects with an exception.
            If PlantId.DataBindings.Count > 0 Then PlantId.DataBindings.RemoveAt(0)
            If BoreholeNo.DataBindings.Count > 0 Then BoreholeNo.DataBindings.RemoveAt(0)
            If SampleSiteId.DataBindings.Count > 0 Then SampleSiteId.DataBindings.RemoveAt(0)
            If SampleId.DataBindings.Count > 0 Then SampleId.DataBindings.RemoveAt(0)
            If SampleDate.DataBindings.Count > 0 Then SampleDate.DataBindings.RemoveAt(0)
            If Remark.DataBindings.Count > 0 Then Remark.DataBindings.RemoveAt(0)


            ' PlantId, BoreholeNo and SampleSiteId are bound only when the grid's table has those
            ' columns, so one form serves sample tables with different keys.
            If FormData.DTab.Columns.Contains("PlantId") Then PlantId.DataBindings.Add(New Binding("Text", FormData.RadGrid.DataSource, "PlantId"))
            If FormData.DTab.Columns.Contains("BoreholeNo") Then BoreholeNo.DataBindings.Add(New Binding("Text", FormData.RadGrid.DataSource, "BoreholeNo"))
            If FormData.DTab.Columns.Contains("SampleSiteId") Then SampleSiteId.DataBindings.Add(New Binding("Text", FormData.RadGrid.DataSource, "SampleSiteId"))
            ' SampleId, SampleDate and Remark are bound without a check. If one is missing,
            ' creating the binding fails and the catch shows the exception, leaving the later
            ' boxes unbound.
            SampleId.DataBindings.Add(New Binding("Text", FormData.RadGrid.DataSource, "SampleId"))
            SampleDate.DataBindings.Add(New Binding("Text", FormData.RadGrid.DataSource, "SampleDate"))
            Remark.DataBindings.Add(New Binding("Text", FormData.RadGrid.DataSource, "Remark"))

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Every row in FormData.DataRows gets the same treatment. The status comes from
    ''' JupiterSampleStatus with action 0, and the text typed in Remark is copied onto the row.
    ''' </summary>
    Private Sub bApproveSelected_Click(sender As Object, e As EventArgs) Handles bApproveSelected.Click
        Dim PlantId As Long
        Dim BoreholeNo As String
        Dim SampleSiteId As Long
        Dim DataOwner As String
        Dim SampleId As Long
        Dim Message As String = ""
        Dim MessageAPI As String = ""

        Try
            ' Me.Message is the on-form log box. The plain name Message in this method means the
            ' local string that holds one log line.
            Me.Message.Text = ""

            ' The progress total is the number of selected rows, and each processed row advances
            ' it by one.
            GlobalSettings.cFormMain.ProgressBegin("Godkender", 0, FormData.DataRows.Count)

            For Each Row As DataRow In Me.FormData.DataRows
                Message = ""
                If FormData.DTab.Columns.Contains("PlantId") Then
                    ' The value is converted to Long implicitly. A DBNull here throws, which
                    ' leaves the loop through the catch, so Save is not reached and ProgressEnd
                    ' still runs in Finally.
                    PlantId = Row("PlantId")
                    Message = "Anlæg: " & PlantId
                End If

                If FormData.DTab.Columns.Contains("BoreholeNo") Then
                    BoreholeNo = Row("BoreholeNo")
                    If Message <> "" Then Message = Message & "; "
                    Message = Message & " Boring: " & BoreholeNo
                End If

                If FormData.DTab.Columns.Contains("SampleSiteId") Then
                    SampleSiteId = Row("SampleSiteId")
                    If Message <> "" Then Message = Message & "; "
                    Message = Message & " Prøvested: " & SampleSiteId
                End If

                SampleId = Row("SampleId")

                ' When the table has no owner column, the owner is empty, and JupiterSampleStatus
                ' then returns -999.
                If FormData.DTab.Columns.Contains("Dataowner") Then DataOwner = Utilities.Strings.nz(Row("Dataowner"), "") Else DataOwner = ""

                If Message <> "" Then Message = Message & "; "
                ' Example: PlantId 12 and SampleId 345, with no BoreholeNo or SampleSiteId column,
                ' give "Anlæg: 12;  Prøve: 345". The double space appears because each part starts
                ' with a space after the "; " separator.
                Message = Message & " Prøve: " & SampleId

                ' Example: owner "KO" gives status 2 and owner "RE" gives 6. Unlisted owners such
                ' as "VV" give -999.
                Row.Item("SampleStatus") = JupiterSampleStatus(0, DataOwner)
                ' Overwrites any earlier remark on every selected row with the single text in the
                ' Remark box, including an empty one.
                Row.Item("Remark") = Remark.Text

                ' The progress caption shows the row identity before the status suffix is appended
                ' below.
                GlobalSettings.cFormMain.ProgressIncrement(Message, 1)

                If MessageAPI = "" Then
                    Message = Message & "; Godkendt"
                Else
                    Message = Message & "; " & MessageAPI
                End If
                ' A new line is added only between entries, so the log has no leading blank line.
                If Me.Message.Text <> "" Then Me.Message.Text = Me.Message.Text & vbNewLine
                Me.Message.Text = Me.Message.Text & Message

                ' Abort is checked after each row is edited. Rows already changed before an abort
                ' are still saved, because Save follows the loop.
                If GlobalSettings.cFormMain.Abort Then
                    Exit For
                End If
            Next

            ' The edits exist only on the in-memory rows until this Save. RefreshData then reloads
            ' the grid, and LoadData recreates the text-box bindings against the refreshed
            ' RadGrid.DataSource.
            FormData.Save("")
            FormData.RefreshData("", True)

            LoadData()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs on success, error and abort alike, so the main form's progress display is
            ' always closed.
            GlobalSettings.cFormMain.ProgressEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Clears the log whenever the SampleId box gets a new binding context or shows a different
    ''' sample, so old results do not appear next to another row.
    ''' </summary>
    Private Sub SampleId_BindingContextChanged(sender As Object, e As EventArgs) Handles SampleId.BindingContextChanged
        Me.Message.Text = ""
    End Sub

    Private Sub SampleId_TextChanged(sender As Object, e As EventArgs) Handles SampleId.TextChanged
        Me.Message.Text = ""
    End Sub

    ''' <summary>
    ''' Works like approve but uses action 1, and it reads SampleId and DataOwner more leniently, as
    ''' described below.
    ''' </summary>
    Private Sub bRejectSelected_Click(sender As Object, e As EventArgs) Handles bRejectSelected.Click
        Dim PlantId As Long
        Dim BoreholeNo As String
        Dim SampleSiteId As Long
        Dim DataOwner As String
        Dim SampleId As Long
        Dim Message As String = ""
        Dim MessageAPI As String = ""

        Try
            Me.Message.Text = ""

            GlobalSettings.cFormMain.ProgressBegin("Forkaster", 0, FormData.DataRows.Count)
            For Each Row As DataRow In Me.FormData.DataRows
                Message = ""
                If FormData.DTab.Columns.Contains("PlantId") Then
                    PlantId = Row("PlantId")
                    Message = "Anlæg: " & PlantId
                End If

                If FormData.DTab.Columns.Contains("BoreholeNo") Then
                    BoreholeNo = Row("BoreholeNo")
                    If Message <> "" Then Message = Message & "; "
                    Message = Message & " Boring: " & BoreholeNo
                End If

                If FormData.DTab.Columns.Contains("SampleSiteId") Then
                    SampleSiteId = Row("SampleSiteId")
                    If Message <> "" Then Message = Message & "; "
                    Message = Message & " Prøvested: " & SampleSiteId
                End If

                ' A null SampleId becomes -1 instead of throwing, so it shows as "Prøve: -1" in
                ' the log.
                SampleId = Utilities.Strings.nz(Row("SampleId"), -1)

                ' The DataOwner column is read without checking that it exists. On a table without
                ' it the row lookup throws, and the catch ends the whole run before Save.
                DataOwner = Utilities.Strings.nz(Row("DataOwner"), "")

                If Message <> "" Then Message = Message & "; "
                Message = Message & " Prøve: " & SampleId

                ' Example: owner "RE" gives 7 and owner "NS" gives 11. Each reject code is the
                ' matching approve code plus one.
                Row.Item("SampleStatus") = JupiterSampleStatus(1, DataOwner)
                Row.Item("Remark") = Remark.Text

                GlobalSettings.cFormMain.ProgressIncrement(Message, 1)

                If MessageAPI = "" Then
                    Message = Message & "; Forkastet"
                Else
                    Message = Message & "; " & MessageAPI
                End If
                If Me.Message.Text <> "" Then Me.Message.Text = Me.Message.Text & vbNewLine
                Me.Message.Text = Me.Message.Text & Message

                If GlobalSettings.cFormMain.Abort Then
                    Exit For
                End If
            Next

            FormData.Save("")
            FormData.RefreshData("", True)

            LoadData()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.ProgressEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes go straight to the database through separate dbTable objects for each selected
    ''' sample. Unlike approve and reject, this handler does not call FormData.Save.
    ''' </summary>
    Private Sub bDeletedSelected_Click(sender As Object, e As EventArgs) Handles bDeleteSelected.Click
        Dim PlantId As Long
        Dim BoreholeNo As String
        Dim SampleSiteId As Long
        Dim DataOwner As String
        Dim SampleId As Long
        Dim Message As String = ""
        Dim MessageAPI As String = ""
        Dim DBtab As DBUtilities.dbTable = Nothing
        Dim DTab As DataTable = Nothing
        Dim DBtabAnalysis As DBUtilities.dbTable = Nothing
        Dim DTabAnalysis As DataTable = Nothing
        Dim DBtabRemark As DBUtilities.dbTable = Nothing
        Dim DTabRemark As DataTable = Nothing
        Dim DBtabDoc As DBUtilities.dbTable = Nothing
        Dim DTabDoc As DataTable = Nothing

        Try
            Dim Answer As Boolean
            Answer = False
            ' Nothing is deleted unless the user answers Yes. Any other answer leaves Answer False
            ' and skips the whole block.
            If GlobalSettings.sys.Setup = "DK" Then
                Answer = MessageBox.Show("Slet Rækker?", "", System.Windows.Forms.MessageBoxButtons.YesNo) = DialogResult.Yes
            Else
                Answer = MessageBox.Show("Delete Rows?", "", System.Windows.Forms.MessageBoxButtons.YesNo) = DialogResult.Yes
            End If

            If Answer Then
                Message = ""
                Me.Message.Text = ""
                GlobalSettings.cFormMain.ProgressBegin("Sletter", 0, FormData.DataRows.Count)
                For Each Row As DataRow In Me.FormData.DataRows
                    Message = ""
                    If FormData.DTab.Columns.Contains("PlantId") Then
                        PlantId = Row("PlantId")
                        Message = "Anlæg: " & PlantId
                    End If

                    If FormData.DTab.Columns.Contains("BoreholeNo") Then
                        BoreholeNo = Row("BoreholeNo")
                        If Message <> "" Then Message = Message & "; "
                        Message = Message & " Boring: " & BoreholeNo
                    End If

                    If FormData.DTab.Columns.Contains("SampleSiteId") Then
                        SampleSiteId = Row("SampleSiteId")
                        If Message <> "" Then Message = Message & "; "
                        Message = Message & " Prøvested: " & SampleSiteId
                    End If

                    ' A null SampleId becomes -1, and that value goes into the WHERE clauses
                    ' below.
                    SampleId = Utilities.Strings.nz(Row("SampleId"), -1)

                    DataOwner = Utilities.Strings.nz(Row("DataOwner"), "")

                    If Message <> "" Then Message = Message & "; "
                    Message = Message & " Prøve: " & SampleId

                    ' FormData.DBTableName chooses one family of four tables: sample, analysis,
                    ' remark and document. Every query selects the rows whose SampleId equals this
                    ' sample. The match on the table name ignores letter case.
                    If FormData.DBTableName = "PLTCHEMSAMPLE" Then
                        ' The SQL is built by joining SampleId into the text. This works because
                        ' SampleId is a Long, so the text is a plain number.
                        DBtab = New DBUtilities.dbTable(ConnectData, "SELECT PltChemSample.* FROM PltChemSample WHERE PltChemSample.SampleId = " & SampleId, "PltChemSample", False, 0, False, MessageAPI)
                        ' After each load, any text left in MessageAPI is shown in a message box,
                        ' and the code then carries on with the next table.
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTab = DBtab.DataTable
                        DBtabAnalysis = New DBUtilities.dbTable(ConnectData, "SELECT PltChemAnalysis.* FROM PltChemAnalysis WHERE PltChemAnalysis.SampleId = " & SampleId, "PltChemAnalysis", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabAnalysis = DBtabAnalysis.DataTable
                        DBtabRemark = New DBUtilities.dbTable(ConnectData, "SELECT PltChemSampleRemark.* FROM PltChemSampleRemark WHERE PltChemSampleRemark.SampleId = " & SampleId, "PltChemSampleRemark", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabRemark = DBtabRemark.DataTable
                        DBtabDoc = New DBUtilities.dbTable(ConnectData, "SELECT PltChemSampleDoc.* FROM PltChemSampleDoc WHERE PltChemSampleDoc.SampleId = " & SampleId, "PltChemSampleDoc", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabDoc = DBtabDoc.DataTable
                    ElseIf FormData.DBTableName = "PLTAIRSAMPLE" Then
                        DBtab = New DBUtilities.dbTable(ConnectData, "SELECT PltAirSample.* FROM PltAirSample WHERE PltAirSample.SampleId = " & SampleId, "PltAirSample", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTab = DBtab.DataTable
                        DBtabAnalysis = New DBUtilities.dbTable(ConnectData, "SELECT PltAirAnalysis.* FROM PltAirAnalysis WHERE PltAirAnalysis.SampleId = " & SampleId, "PltAirAnalysis", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabAnalysis = DBtabAnalysis.DataTable
                        DBtabRemark = New DBUtilities.dbTable(ConnectData, "SELECT PltAirSampleRemark.* FROM PltAirSampleRemark WHERE PltAirSampleRemark.SampleId = " & SampleId, "PltAirSampleRemark", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabRemark = DBtabRemark.DataTable
                        DBtabDoc = New DBUtilities.dbTable(ConnectData, "SELECT PltAirSampleDoc.* FROM PltAirSampleDoc WHERE PltAirSampleDoc.SampleId = " & SampleId, "PltAirSampleDoc", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabDoc = DBtabDoc.DataTable
                    ElseIf FormData.DBTableName = "GRWCHEMSAMPLE" Then
                        DBtab = New DBUtilities.dbTable(ConnectData, "SELECT GRWChemSample.* FROM GRWChemSample WHERE GRWChemSample.SampleId = " & SampleId, "GRWChemSample", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTab = DBtab.DataTable
                        DBtabAnalysis = New DBUtilities.dbTable(ConnectData, "SELECT GRWChemAnalysis.* FROM GRWChemAnalysis WHERE GRWChemAnalysis.SampleId = " & SampleId, "GRWChemAnalysis", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabAnalysis = DBtabAnalysis.DataTable
                        ' In this family the remark table name has no "Chem" part, unlike the
                        ' sample, analysis and document tables beside it.
                        DBtabRemark = New DBUtilities.dbTable(ConnectData, "SELECT GRWSampleRemark.* FROM GRWSampleRemark WHERE GRWSampleRemark.SampleId = " & SampleId, "GRWSampleRemark", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabRemark = DBtabRemark.DataTable
                        DBtabDoc = New DBUtilities.dbTable(ConnectData, "SELECT GRWChemSampleDoc.* FROM GRWChemSampleDoc WHERE GRWChemSampleDoc.SampleId = " & SampleId, "GRWChemSampleDoc", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabDoc = DBtabDoc.DataTable
                    ElseIf FormData.DBTableName = "GRWAIRSAMPLE" Then
                        DBtab = New DBUtilities.dbTable(ConnectData, "SELECT GRWAirSample.* FROM GRWAirSample WHERE GRWAirSample.SampleId = " & SampleId, "GRWAirSample", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTab = DBtab.DataTable
                        DBtabAnalysis = New DBUtilities.dbTable(ConnectData, "SELECT GRWAirAnalysis.* FROM GRWAirAnalysis WHERE GRWAirAnalysis.SampleId = " & SampleId, "GRWAirAnalysis", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabAnalysis = DBtabAnalysis.DataTable
                        DBtabRemark = New DBUtilities.dbTable(ConnectData, "SELECT GRWAirSampleRemark.* FROM GRWAirSampleRemark WHERE GRWAirSampleRemark.SampleId = " & SampleId, "GRWAirSampleRemark", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabRemark = DBtabRemark.DataTable
                        DBtabDoc = New DBUtilities.dbTable(ConnectData, "SELECT GRWAirSampleDoc.* FROM GRWAirSampleDoc WHERE GRWAirSampleDoc.SampleId = " & SampleId, "GRWAirSampleDoc", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabDoc = DBtabDoc.DataTable
                    ElseIf FormData.DBTableName = "GRWSOILSAMPLE" Then
                        DBtab = New DBUtilities.dbTable(ConnectData, "SELECT GRWSoilSample.* FROM GRWSoilSample WHERE GRWSoilSample.SampleId = " & SampleId, "GRWSoilSample", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTab = DBtab.DataTable
                        DBtabAnalysis = New DBUtilities.dbTable(ConnectData, "SELECT GRWSoilAnalysis.* FROM GRWSoilAnalysis WHERE GRWSoilAnalysis.SampleId = " & SampleId, "GRWSoilAnalysis", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabAnalysis = DBtabAnalysis.DataTable
                        DBtabRemark = New DBUtilities.dbTable(ConnectData, "SELECT GRWSoilSampleRemark.* FROM GRWSoilSampleRemark WHERE GRWSoilSampleRemark.SampleId = " & SampleId, "GRWSoilSampleRemark", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabRemark = DBtabRemark.DataTable
                        DBtabDoc = New DBUtilities.dbTable(ConnectData, "SELECT GRWSoilSampleDoc.* FROM GRWSoilSampleDoc WHERE GRWSoilSampleDoc.SampleId = " & SampleId, "GRWSoilSampleDoc", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabDoc = DBtabDoc.DataTable
                    ElseIf FormData.DBTableName = "POIWATERSAMPLE" Then
                        DBtab = New DBUtilities.dbTable(ConnectData, "SELECT PoiWaterSample.* FROM PoiWaterSample WHERE PoiWaterSample.SampleId = " & SampleId, "PoiWaterSample", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTab = DBtab.DataTable
                        DBtabAnalysis = New DBUtilities.dbTable(ConnectData, "SELECT POIWaterAnalysis.* FROM POIWaterAnalysis WHERE POIWaterAnalysis.SampleId = " & SampleId, "POIWaterAnalysis", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabAnalysis = DBtabAnalysis.DataTable
                        DBtabRemark = New DBUtilities.dbTable(ConnectData, "SELECT POIWaterSampleRemark.* FROM POIWaterSampleRemark WHERE POIWaterSampleRemark.SampleId = " & SampleId, "POIWaterSampleRemark", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabRemark = DBtabRemark.DataTable
                        DBtabDoc = New DBUtilities.dbTable(ConnectData, "SELECT POIWaterSampleDoc.* FROM POIWaterSampleDoc WHERE POIWaterSampleDoc.SampleId = " & SampleId, "POIWaterSampleDoc", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabDoc = DBtabDoc.DataTable
                    ElseIf FormData.DBTableName = "POIAIRSAMPLE" Then
                        DBtab = New DBUtilities.dbTable(ConnectData, "SELECT POIAirSample.* FROM POIAirSample WHERE POIAirSample.SampleId = " & SampleId, "POIAirSample", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTab = DBtab.DataTable
                        DBtabAnalysis = New DBUtilities.dbTable(ConnectData, "SELECT POIAirAnalysis.* FROM POIAirAnalysis WHERE POIAirAnalysis.SampleId = " & SampleId, "POIAirAnalysis", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabAnalysis = DBtabAnalysis.DataTable
                        DBtabRemark = New DBUtilities.dbTable(ConnectData, "SELECT POIAirSampleRemark.* FROM POIAirSampleRemark WHERE POIAirSampleRemark.SampleId = " & SampleId, "POIAirSampleRemark", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabRemark = DBtabRemark.DataTable
                        DBtabDoc = New DBUtilities.dbTable(ConnectData, "SELECT POIAirSampleDoc.* FROM POIAirSampleDoc WHERE POIAirSampleDoc.SampleId = " & SampleId, "POIAirSampleDoc", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabDoc = DBtabDoc.DataTable
                    ElseIf FormData.DBTableName = "POISOILSAMPLE" Then
                        DBtab = New DBUtilities.dbTable(ConnectData, "SELECT PoiSoilSample.* FROM PoiSoilSample WHERE PoiSoilSample.SampleId = " & SampleId, "PoiSoilSample", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTab = DBtab.DataTable
                        DBtabAnalysis = New DBUtilities.dbTable(ConnectData, "SELECT POISoilAnalysis.* FROM POISoilAnalysis WHERE POISoilAnalysis.SampleId = " & SampleId, "POISoilAnalysis", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabAnalysis = DBtabAnalysis.DataTable
                        DBtabRemark = New DBUtilities.dbTable(ConnectData, "SELECT POISoilSampleRemark.* FROM POISoilSampleRemark WHERE POISoilSampleRemark.SampleId = " & SampleId, "POISoilSampleRemark", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabRemark = DBtabRemark.DataTable
                        DBtabDoc = New DBUtilities.dbTable(ConnectData, "SELECT POISoilSampleDoc.* FROM POISoilSampleDoc WHERE POISoilSampleDoc.SampleId = " & SampleId, "POISoilSampleDoc", False, 0, False, MessageAPI)
                        If MessageAPI <> "" Then MsgBox(MessageAPI)
                        DTabDoc = DBtabDoc.DataTable
                    End If

                    ' Child tables are cleared before the sample table, so rows that refer to the
                    ' SampleId are gone before the sample row itself is removed.
                    If DBtabAnalysis.RowCount > 0 Then
                        For Each RowChild As DataRow In DTabAnalysis.Rows
                            ' DataRow.Delete only marks a freshly loaded row as Deleted and does
                            ' not remove it from Rows. That is why the For Each can keep going,
                            ' and why Save still finds the rows it must delete.
                            RowChild.delete
                        Next
                        DBtabAnalysis.Save(MessageAPI)
                    End If
                    If DBtabRemark.RowCount > 0 Then
                        For Each RowChild As DataRow In DTabRemark.Rows
                            RowChild.delete
                        Next
                        DBtabRemark.Save(MessageAPI)
                    End If
                    If DBtabDoc.RowCount > 0 Then
                        For Each RowChild As DataRow In DTabDoc.Rows
                            RowChild.delete
                        Next
                        DBtabDoc.Save(MessageAPI)
                    End If
                    ' The sample row goes last, after its analysis, remark and document rows have
                    ' been saved as deleted.
                    If DBtab.RowCount > 0 Then
                        For Each RowChild As DataRow In DTab.Rows
                            RowChild.delete
                        Next
                        DBtab.Save(MessageAPI)
                    End If

                    GlobalSettings.cFormMain.ProgressIncrement(Message, 1)

                    ' Each log line ends with " Deleted" while MessageAPI is empty, or with the
                    ' MessageAPI text otherwise.
                    If MessageAPI = "" Then
                        Message = Message & " Deleted"
                    Else
                        Message = Message & "; " & MessageAPI
                    End If
                    If Me.Message.Text <> "" Then Me.Message.Text = Me.Message.Text & vbNewLine
                    Me.Message.Text = Me.Message.Text & Message

                    If GlobalSettings.cFormMain.Abort Then
                        Exit For
                    End If
                Next

                ' Each sample's deletes were already saved through its own dbTable, so the handler
                ' only reloads the grid here.
                FormData.RefreshData("", True)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            GlobalSettings.cFormMain.ProgressEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Maps an action and an owner code to a SampleStatus value. Action 0 approves and action 1
    ''' rejects. Owners "LA" and "RG", and any code not listed, get -999. KO gives 2 or 3, RE gives
    ''' 6 or 7, and NS gives 10 or 11. Option Compare Text makes "ko" match "KO".
    ''' </summary>
    Private Function JupiterSampleStatus(Action As Integer, DataOwner As String) As Integer

        If Action = 0 Then ' Godkend
            If DataOwner = "LA" Then Return -999
            If DataOwner = "KO" Then Return 2
            If DataOwner = "RE" Then Return 6
            If DataOwner = "RG" Then Return -999
            If DataOwner = "NS" Then Return 10
            Return -999
        ElseIf Action = 1 Then ' Forkast
            If DataOwner = "LA" Then Return -999
            If DataOwner = "KO" Then Return 3
            If DataOwner = "RE" Then Return 7
            If DataOwner = "RG" Then Return -999
            If DataOwner = "NS" Then Return 11
            Return -999
        ElseIf Action = 10 Or Action = 11 Then
            Return 0
        End If
        Return 0
    End Function
End Class
