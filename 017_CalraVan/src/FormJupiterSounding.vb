' Shows, adds and edits water-level soundings for one borehole, with code tables from the database
' feeding the drop-downs. Control runs as a cascade. LoadData fills the lookups, takes the
' borehole from the row current in GlobalSettings.cFormData and calls
' BoreholeList_SelectedValueChanged. That handler loads the intakes and calls
' IntakeList_SelectedIndexChanged, which loads the newest 25 water levels and the measuring
' points, then calls WATLEVELNO_SelectedIndexChanged to fill the edit fields. While a list's
' DataSource is rebound its Tag is "InActive", so its handler ignores the events rebinding raises.
' bUpdate_Click writes the fields back, derives the missing levels with
' JupiterCalculateWatlevelRow from BRow and MTab, and saves through WTable;
' JupiterCalculateWatlevel runs the same calculation in bulk by borehole number.
Option Compare Text
Imports DBUtilities
Imports DBUtilities.dbMisc
Imports Telerik.WinControls.UI
Imports Utilities

''' <summary>
''' The fields hold the tables of each cascade level, so later handlers read what earlier ones
''' loaded. BRow and MTab in particular must belong to the selected borehole and intake when
''' bUpdate_Click passes them to JupiterCalculateWatlevelRow.
''' </summary>
Public Class FormJupiterSounding
    Public FormData As FormData
    Private DB As MetaDataUtilities2.DB
    Private ConnectData As String
    Private BTab As System.Data.DataTable, BRow As System.Data.DataRow
    Private ITab As System.Data.DataTable, IRow As System.Data.DataRow
    Private MTab As System.Data.DataTable, MRow As System.Data.DataRow
    ''' <summary>
    ''' The dbTable itself is kept, not only its DataTable, because bUpdate_Click calls WTable.Save
    ''' on it after editing rows of WTab.
    ''' </summary>
    Private WTable As DBUtilities.dbTable
    Private WTab As System.Data.DataTable, WRow As System.Data.DataRow
    Private ProTab As System.Data.DataTable, ProRow As System.Data.DataRow
    Private PurTab As System.Data.DataTable, PurRow As System.Data.DataRow
    Private ExtTab As System.Data.DataTable, ExtRow As System.Data.DataRow

    ''' <summary>
    ''' BoreholeGuid is set in LoadData from the calling form's row and overwritten from the
    ''' selected borehole row; IntakeGuid is set by the intake handler and read by bNew_Click and
    ''' bList_Click.
    ''' </summary>
    Private BoreholeGuid As Guid
    Private BoreholeId As Long
    Private BoreholeNo As String = ""
    Private IntakeGuid As Guid
    Private IntakeId As Long
    Private IntakeNo As String = ""
    Public Sub New(FormData As FormData)
        Try
            InitializeComponent()
            Me.FormData = FormData
            DB = Me.FormData.DB
            ConnectData = Me.FormData.ConnectData

            Cursor = Cursors.WaitCursor
            ' The behaviour is cast to RadDateTimePickerCalendar so the drop-down shows a time
            ' picker, letting the time of day of a sounding be chosen along with the date; the
            ' larger minimum size makes room for it.
            CType(TimeOfMeas.DateTimePickerElement.CurrentBehavior, RadDateTimePickerCalendar).ShowTimePicker = True
            CType(TimeOfMeas.DateTimePickerElement.CurrentBehavior, RadDateTimePickerCalendar).DropDownMinSize = New Size(330, 250)

            ' Everything the form shows is loaded here in the constructor, so the form is filled
            ' before it is first displayed.
            LoadData()
        Catch ex As Exception

        Finally
            ' Restored in Finally so the wait cursor is cleared whether LoadData succeeds or
            ' throws.
            Cursor = Cursors.Default
        End Try

    End Sub
    Public Sub Language()
        ' The window title is Danish when the setup is "DK" and English otherwise.
        If GlobalSettings.sys.Setup = "DK" Then
            Text = "Opret Anlæg"
        Else
            Text = "Add Plant"
        End If
    End Sub
    Public Sub LoadData()
        Dim SError As String = ""
        Try
            ' Each lookup below is read from the Code table for one CodeType, with text "code -
            ' LongText". When ConnectData contains the marker text, the query joins strings with
            ' ||; otherwise it uses +. These are two SQL dialects with the same result.
            Dim dtCode As DataTable
            '-- Referencepunkt
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) > 0 Then
                dtCode = New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 97 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            Else
                dtCode = New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 97 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            End If

            ' A row with an empty code is added to every lookup so a combo can show no choice;
            ' ClearWatLevel relies on this when it sets SelectedValue to "".
            AddDataRow(dtCode, "", "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            REFPOINT.DataSource = dtCode
            REFPOINT.DisplayMember = "CodeText"
            REFPOINT.ValueMember = "Code"

            '-- Pejleprojekt
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) Then
                dtCode = New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 148 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            Else
                dtCode = New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 148 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            End If
            AddDataRow(dtCode, "", "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            PROJECT.DataSource = dtCode
            PROJECT.DisplayMember = "CodeText"
            PROJECT.ValueMember = "Code"

            '-- Pejlekategori
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) Then
                dtCode = New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 91 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            Else
                dtCode = New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 91 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            End If
            AddDataRow(dtCode, "", "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            CATEGORY.DataSource = dtCode
            CATEGORY.DisplayMember = "CodeText"
            CATEGORY.ValueMember = "Code"

            '-- Metode
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) Then
                dtCode = New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 93 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            Else
                dtCode = New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 93 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            End If
            AddDataRow(dtCode, "", "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            METHOD.DataSource = dtCode
            METHOD.DisplayMember = "CodeText"
            METHOD.ValueMember = "Code"

            '-- Kvalitet
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) Then
                dtCode = New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 92 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            Else
                dtCode = New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 92 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            End If
            AddDataRow(dtCode, "", "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            QUALITY.DataSource = dtCode
            QUALITY.DisplayMember = "CodeText"
            QUALITY.ValueMember = "Code"

            '-- Pejleekstrem
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) Then
                dtCode = New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 731 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            Else
                dtCode = New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 731 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            End If
            AddDataRow(dtCode, "", "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            EXTREMES.DataSource = dtCode
            EXTREMES.DisplayMember = "CodeText"
            EXTREMES.ValueMember = "Code"

            '-- Situation
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) Then
                dtCode = New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 732 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            Else
                dtCode = New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 732 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            End If
            AddDataRow(dtCode, "", "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            SITUATION.DataSource = dtCode
            SITUATION.DisplayMember = "CodeText"
            SITUATION.ValueMember = "Code"

            '-- Vertikalreference
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) Then
                dtCode = New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 225 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            Else
                dtCode = New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText " &
                                                  "from [Code] where [CodeType] = 225 order by [Code]", "Code", False, False, SError, Nothing).DataTable
            End If
            AddDataRow(dtCode, "", "", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            VERTICAREF.DataSource = dtCode
            VERTICAREF.DisplayMember = "CodeText"
            VERTICAREF.ValueMember = "Code"

            '-- Dataejer
            Dim dtOwner As New DataTable
            ' The data-owner list is built in memory rather than read from the Code table, with
            ' Code as the stored value and Description as the shown text.
            dtOwner.Columns.Add("Code", GetType(String))
            dtOwner.Columns.Add("Description", GetType(String))
            AddDataRow(dtOwner, "BB", "Brøndborer (BB)", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            AddDataRow(dtOwner, "GE", "GEUS (GE)", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            AddDataRow(dtOwner, "KO", "Kommune (KO)", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            AddDataRow(dtOwner, "MC", "Miljøcenter (MC)", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            AddDataRow(dtOwner, "MS", "Miljøstyrelsen (MS)", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            AddDataRow(dtOwner, "NS", "Naturstyrelsen (NS)", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            AddDataRow(dtOwner, "RE", "Region (RE)", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            AddDataRow(dtOwner, "RG", "Rådgiver (RG)", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            AddDataRow(dtOwner, "VV", "Vandværk (VV)", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            DATAOWNER.DataSource = dtOwner
            DATAOWNER.ValueMember = "Code"
            DATAOWNER.DisplayMember = "Description"
            ' New forms start with owner "VV"; selecting a sounding later replaces this with the
            ' row's own DATAOWNER.
            DATAOWNER.SelectedValue = "VV"

            ' Kept inactive so binding BTab below does not start the cascade before DisplayMember
            ' and ValueMember are set.
            BoreholeList.Tag = "InActive"
            ' The calling form's current row gives the borehole: its Guid when that table is
            ' Borehole, otherwise its GUID_BOREHOLE column. With neither, BoreholeGuid keeps the
            ' value it already had.
            If Not IsNothing(GlobalSettings.cFormData.DataRow) Then
                If GlobalSettings.cFormData.DTab.TableName = "Borehole" And GlobalSettings.cFormData.DTab.Columns.Contains("GUID") Then
                    BoreholeGuid = GlobalSettings.cFormData.DataRow("Guid")
                ElseIf GlobalSettings.cFormData.DTab.Columns.Contains("GUID_BOREHOLE") Then
                    BoreholeGuid = GlobalSettings.cFormData.DataRow("GUID_BOREHOLE")
                End If
            End If
            ' The Guid is written in braces inside the SQL literal, so BTab holds only the
            ' borehole with that Guid.
            BTab = New dbTable(ConnectData, "Select Borehole.* From Borehole Where Borehole.Guid = '{" & BoreholeGuid.ToString & "}'", "Borehole", False, True, SError, Nothing).DataTable
            BoreholeList.DataSource = BTab
            BoreholeList.DisplayMember = "BoreholeNo"
            BoreholeList.ValueMember = "Guid"
            BoreholeList.Tag = "Active"
            ' Called directly because the Tag guard blocked the event raised while binding, so the
            ' intake, sounding and field loading starts here.
            BoreholeList_SelectedValueChanged(Nothing, Nothing)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' The form may run on its own or docked inside a Telerik HostWindow; when docked, the host
        ' window is closed instead of the form.
        If IsNothing(Parent) Then
            Close()
        Else
            CType(Parent, Docking.HostWindow).Close()
        End If
    End Sub
    Private Sub BoreholeList_SelectedValueChanged(sender As Object, e As EventArgs) Handles BoreholeList.SelectedValueChanged
        Dim SError As String = ""
        Try
            ' The "Active" check skips the events fired while LoadData rebinds the list.
            If BoreholeList.Tag = "Active" Then
                If Not IsNothing(BoreholeList.SelectedItem) Then
                    ' BRow is kept in the field because bUpdate_Click passes it to
                    ' JupiterCalculateWatlevelRow for the ground elevation and vertical reference.
                    BRow = BoreholeList.SelectedItem.DataBoundItem.Row
                    If IsNothing(BRow) Then
                        ' With no bound row behind the selection, the edit fields are cleared and
                        ' no intakes are loaded.
                        ClearWatLevel()
                        Exit Try
                    End If
                    BoreholeGuid = BRow("Guid")
                    ZDVR90.Value = BRow("ZDVR90")
                    IntakeList.Tag = "InActive"
                    ' All intakes of the borehole, ordered by borehole and intake number, so the
                    ' first listed intake is the lowest numbered.
                    ITab = New dbTable(ConnectData, "Select INTAKE.* FROM INTAKE " &
                                                    "WHERE INTAKE.GUID_BOREHOLE = '{" & BoreholeGuid.ToString & "}' " &
                                                    "ORDER BY INTAKE.BOREHOLENO, INTAKE.INTAKENO", "INTAKE", False, True, SError, Nothing).DataTable
                    IntakeList.DataSource = ITab
                    IntakeList.DisplayMember = "INTAKENO"
                    IntakeList.ValueMember = "Guid"
                    IntakeList.Tag = "Active"
                    ' Called by hand because rebinding happened with the Tag inactive, so the
                    ' sounding lists would otherwise stay stale.
                    IntakeList_SelectedIndexChanged(sender, e)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub IntakeList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles IntakeList.SelectedIndexChanged
        Dim SError As String = ""
        Try
            If IntakeList.Tag = "Active" Then
                ' IntakeGuid is taken from the list value (the intake Guid) and used in every
                ' query below and by bNew_Click and bList_Click.
                IntakeGuid = IntakeList.SelectedValue
                WatLevelList.Tag = "InActive"
                ' Both forms return the 25 newest soundings of the intake. ROWNUM is applied
                ' outside the ordered subquery so the limit comes after sorting by TIMEOFMEAS
                ' descending; the other dialect uses TOP with the same ORDER BY.
                If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) > 0 Then
                    WTable = New dbTable(ConnectData, "SELECT * FROM (
SELECT WatLevel.* FROM WatLevel WHERE GUID_INTAKE = '{" & IntakeGuid.ToString & "}' ORDER BY TIMEOFMEAS DESC) WHERE ROWNUM <= 25", "WatLevel", True, True, SError, Nothing)
                Else
                    WTable = New dbTable(ConnectData, "SELECT Top 25 WatLevel.* FROM WatLevel WHERE GUID_INTAKE = '{" & IntakeGuid.ToString & "}' ORDER BY TIMEOFMEAS DESC", "WatLevel", True, True, SError, Nothing)
                End If
                WTab = WTable.DataTable
                ' Display is a column added only on the client to give each list entry readable
                ' text.
                WTab.Columns.Add("Display")
                For Each WRow As DataRow In WTab.Rows
                    ' For example, sounding number 7 with WatLevMSL 42.05 and Situation 0 shows as
                    ' "dd/MM/yyyy HH:mm (7) Kote: 42.05 Ro". Kote is left out when WatLevMSL is
                    ' null.
                    WRow("Display") = Format(WRow("TIMEOFMEAS"), "dd/MM/yyyy HH:mm") & " (" & CStr(WRow("WatlevelNo")) & ")"
                    If Not IsDBNull(WRow("WatLevMSL")) Then WRow("Display") = WRow("Display") + " Kote: " + Format(WRow("WatLevMSL"), "0.00")
                    ' Situation 0 adds " Ro" and 1 adds " Drift"; any other value adds nothing.
                    If nz(WRow("Situation"), 0) = 0 Then
                        WRow("Display") += " Ro"
                    ElseIf nz(WRow("Situation"), 0) = 1 Then
                        WRow("Display") += " Drift"
                    End If
                Next
                ' AcceptChanges returns the rows to Unchanged after the Display edits, so only
                ' edits made later in the form show as pending changes.
                WTab.AcceptChanges()
                WatLevelList.DataSource = WTab
                WatLevelList.DisplayMember = "Display"
                WatLevelList.ValueMember = "GUID"
                WatLevelList.Tag = "Active"

                ' Measuring points are ordered newest StartDate first. JupiterCalculateWatlevelRow
                ' takes the first row whose period covers the sounding, so with overlapping
                ' periods the newest one wins.
                MTab = New dbTable(ConnectData, "SELECT WATLEVMP.* FROM WATLEVMP WHERE GUID_INTAKE = '{" & IntakeGuid.ToString & "}' ORDER BY StartDate DESC", "WATLEVMP", False, True, SError, Nothing).DataTable
                MTab.Columns.Add("Display")
                For Each MRow In MTab.Rows

                    ' The text is "start - end     elevation m  -   reference". nz is given
                    ' #1/1/2100# for a missing EndDate and -999 for a missing Elevation.
                    MRow("Display") = CDate(MRow("StartDate")).ToString("d") & " - " &
                                      CDate(nz(MRow("EndDate"), #1/1/2100#)).ToString("d") & "     " &
                                      Format(nz(MRow("Elevation"), -999), "#0.00") & " m  -   " +
                                      nz(MRow("VERTICAREF"), "")
                Next
                WATLEVMPList.DataSource = MTab
                WATLEVMPList.DisplayMember = "Display"
                WATLEVMPList.ValueMember = "Guid"
            End If
            ' Runs even when the intake list is inactive; the sounding handler has its own Tag
            ' guard.
            WATLEVELNO_SelectedIndexChanged(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Resets every input to an empty state. The "" values match the blank rows LoadData added to
    ''' each lookup, and the time is set to now.
    ''' </summary>
    Private Sub ClearWatLevel()
        Try
            TimeOfMeas.Value = Now()
            REFPOINT.SelectedValue = ""
            PROJECT.SelectedValue = ""
            CATEGORY.SelectedValue = ""
            METHOD.SelectedValue = ""
            QUALITY.SelectedValue = ""
            EXTREMES.SelectedValue = ""
            SITUATION.SelectedValue = ""
            WATERLEVEL.Text = ""
            WATLEVGRSU.Text = ""
            WATLEVMP.Text = ""
            WATLEVMSL.Text = ""
            VERTICAREF.SelectedValue = ""
            REMARK.Text = ""
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub REFPOINT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles REFPOINT.SelectedIndexChanged
        Dim BRow As DataRowView
        Try
            If Not IsNothing(BRow) Then
                ' Code T enables only WATLEVGRSU; M enables the measuring-point list and
                ' WATERLEVEL; K enables WATLEVMSL and VERTICAREF. Any other code leaves the
                ' Enabled states unchanged. T and M are also the two reference points
                ' JupiterCalculateWatlevelRow computes for.
                If REFPOINT.SelectedValue = "T" Then
                    WATLEVMPList.Enabled = False
                    WATERLEVEL.Enabled = False
                    WATLEVGRSU.Enabled = True
                    WATLEVMP.Enabled = False
                    WATLEVMSL.Enabled = False
                    VERTICAREF.Enabled = False
                ElseIf REFPOINT.SelectedValue = "M" Then
                    WATLEVMPList.Enabled = True
                    WATERLEVEL.Enabled = True
                    WATLEVGRSU.Enabled = False
                    WATLEVMP.Enabled = False
                    WATLEVMSL.Enabled = False
                    VERTICAREF.Enabled = False
                ElseIf REFPOINT.SelectedValue = "K" Then
                    WATLEVMPList.Enabled = False
                    WATERLEVEL.Enabled = False
                    WATLEVGRSU.Enabled = False
                    WATLEVMP.Enabled = False
                    WATLEVMSL.Enabled = True
                    VERTICAREF.Enabled = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub bNew_Click(sender As Object, e As EventArgs) Handles bNew.Click
        Dim WRow As System.Data.DataRow
        Dim SError As String = ""
        Try
            ' Made inactive so inserting and rebinding below do not load fields from whichever row
            ' the list lands on first.
            WatLevelList.Tag = "InActive"
            ' NewRow from WTab gives the new row the client-only Display column as well as the
            ' WatLevel columns.
            WRow = WTab.NewRow
            WRow("GUID_INTAKE") = IntakeGuid
            WRow("GUID") = Guid.NewGuid
            WRow("TIMEOFMEAS") = Now()
            ' Each code column is taken from the combo as currently shown, with a literal code
            ' given to nz as the second argument.
            WRow("REFPOINT") = nz(REFPOINT.SelectedValue, "M")
            WRow("PROJECT") = nz(PROJECT.SelectedValue, "VANET")
            WRow("CATEGORY") = nz(CATEGORY.SelectedValue, "V")
            WRow("METHOD") = nz(METHOD.SelectedValue, "N")
            WRow("QUALITY") = nz(QUALITY.SelectedValue, "G")
            WRow("EXTREMES") = DBNull.Value
            WRow("SITUATION") = nz(SITUATION.SelectedValue, "0")
            WRow("DATAOWNER") = nz(DATAOWNER.SelectedValue, "RE")
            ' The numeric inputs are emptied on screen; the new row's level columns are left unset
            ' until bUpdate_Click copies the inputs in.
            WATERLEVEL.Value = DBNull.Value
            WATLEVGRSU.Value = DBNull.Value
            WATLEVMP.Value = DBNull.Value
            WATLEVMSL.Value = DBNull.Value
            WRow("VERTICAREF") = "DVR90"
            REMARK.Text = ""
            ' The new entry is marked " - Ny" in the list instead of a number and level, since it
            ' has neither yet.
            WRow("Display") = Format(WRow("TIMEOFMEAS"), "dd/MM/yyyy HH:mm") & " - Ny"
            ' Inserted at position 0 so it appears at the top, in line with the newest-first order
            ' of the other soundings.
            WTab.Rows.InsertAt(WRow, 0)
            WatLevelList.DataSource = WTab
            WatLevelList.DisplayMember = "Display"
            WatLevelList.ValueMember = "Guid"
            ' The new row is selected by its Guid before the list is made active again.
            WatLevelList.SelectedValue = WRow("GUID")
            WatLevelList.Tag = "Active"

            ' Loads the fields from the new row by hand, since its selection happened while the
            ' guard was off. Nothing is saved until bUpdate_Click.
            WATLEVELNO_SelectedIndexChanged(sender, e)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub WATLEVELNO_SelectedIndexChanged(sender As Object, e As EventArgs) Handles WatLevelList.SelectedIndexChanged
        Dim WRow As DataRowView
        Dim SError As String = ""
        Try
            If WatLevelList.Tag = "Active" Then
                If Not IsNothing(WatLevelList.SelectedItem) Then
                    ' Here DataBoundItem is used as a DataRowView directly, unlike the borehole
                    ' handler, which takes its Row.
                    WRow = WatLevelList.SelectedItem.DataBoundItem
                    If IsNothing(WRow) Then
                        ClearWatLevel()
                    Else
                        ' nz is given #1/1/1900# for a row without a time. The date range is then
                        ' limited to 1900 through 2030.
                        TimeOfMeas.Value = nz(WRow("TIMEOFMEAS"), #1/1/1900#)
                        TimeOfMeas.MinDate = #1/1/1900#
                        TimeOfMeas.MaxDate = #1/1/2030#
                        REFPOINT.SelectedValue = nz(WRow("REFPOINT"), "")
                        PROJECT.SelectedValue = nz(WRow("Project"), "")
                        CATEGORY.SelectedValue = nz(WRow("CATEGORY"), "")
                        METHOD.SelectedValue = nz(WRow("METHOD"), "")
                        QUALITY.SelectedValue = nz(WRow("QUALITY"), "")
                        EXTREMES.SelectedValue = nz(WRow("EXTREMES"), "")
                        SITUATION.SelectedValue = nz(WRow("SITUATION"), "").ToString
                        ' The four level values go to the controls as they are, including DBNull
                        ' for missing readings.
                        WATERLEVEL.Value = WRow("WATERLEVEL")
                        WATLEVGRSU.Value = WRow("WATLEVGRSU")
                        WATLEVMP.Value = WRow("WATLEVMP")
                        WATLEVMSL.Value = WRow("WATLEVMSL")
                        VERTICAREF.SelectedValue = nz(WRow("VERTICAREF"), "")
                        REMARK.Text = nz(WRow("REMARK"), "")
                        DATAOWNER.SelectedValue = nz(WRow("DATAOWNER"), "")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Only the row selected in WatLevelList is updated, and it is saved at once.
    ''' </summary>
    Private Sub bUpdate_Click(sender As Object, e As EventArgs) Handles bUpdate.Click
        Dim WRow As System.Data.DataRow, WRowView As DataRowView
        Dim SError As String = ""
        Try
            If Not IsNothing(WatLevelList.SelectedItem) Then
                WRowView = WatLevelList.SelectedItem.DataBoundItem
                ' Edits go to the underlying DataRow so they land in WTab, the table WTable.Save
                ' writes.
                WRow = WRowView.Row
                WRow("TIMEOFMEAS") = TimeOfMeas.Value
                WRow("REFPOINT") = nulv(REFPOINT.SelectedValue, "")
                WRow("PROJECT") = nulv(PROJECT.SelectedValue, "")
                WRow("CATEGORY") = nulv(CATEGORY.SelectedValue, "")
                WRow("METHOD") = nulv(METHOD.SelectedValue, "")
                WRow("QUALITY") = nulv(QUALITY.SelectedValue, "")
                WRow("EXTREMES") = nulv(EXTREMES.SelectedValue, "")
                WRow("SITUATION") = nulv(SITUATION.SelectedValue, "")
                ' The numeric inputs go through nulv with -999, and the code and text fields with
                ' "".
                WRow("WATERLEVEL") = nulv(WATERLEVEL.Value, -999)
                WRow("WATLEVMP") = nulv(WATLEVMP.Value, -999)
                WRow("WATLEVMSL") = nulv(WATLEVMSL.Value, -999)
                WRow("WATLEVGRSU") = nulv(WATLEVGRSU.Value, -999)
                WRow("VERTICAREF") = nulv(VERTICAREF.SelectedValue, "")
                WRow("REMARK") = nulv(REMARK.Text, "")
                WRow("DATAOWNER") = nulv(DATAOWNER.SelectedValue, "")
                ' The derived columns are computed before the save so the typed and the calculated
                ' values are written together; BRow and MTab must still match the selected
                ' borehole and intake.
                JupiterCalculateWatlevelRow(WRow, BRow, MTab)
                WTable.Save(SError)
                ' A non-empty SError after the save is shown as an error and ends the handler.
                If SError <> "" Then
                    MsgBox(SError, MsgBoxStyle.Critical, "Fejl")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub bList_Click(sender As Object, e As EventArgs) Handles bList.Click
        Try
            ' A list page opens only when a borehole and an intake are selected. It is filtered to
            ' WatLevel rows of the current IntakeGuid and opened through the main form's OpenPage.
            If Not IsNothing(BoreholeList.SelectedValue) AndAlso Not IsNothing(IntakeList.SelectedValue) Then
                Dim sqlFilter As String = "WatLevel.GUID_INTAKE = '{" & IntakeGuid.ToString & "}'"
                GlobalSettings.cFormMain.OpenPage(DB, FormData.metaPage.PageId, Guid.Parse("{1C06DE63-BAB4-435E-BFAB-4547399267CC}"), sqlFilter, False, False)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Bulk recalculation: loads boreholes by number, their measuring points and soundings, runs
    ''' JupiterCalculateWatlevelRow on each sounding that has a time, then saves. WatLevMPNo and
    ''' WatLevelNo of -1 mean no filter on that number.
    ''' </summary>
    Public Sub JupiterCalculateWatlevel(SConn As String, BoreholeNo As String, Optional WatLevMPNo As Integer = -1, Optional WatLevelNo As Integer = -1)
        Dim SError As String = ""
        Try
            Dim WTable As New dbTable

            ' The number is normalised with GetDGUNr and its quotes doubled, because it is placed
            ' inside SQL string literals.
            BoreholeNo = Utilities.Strings.GetDGUNr(BoreholeNo)
            Dim SqlBoreholeNo As String = If(BoreholeNo, "").Replace("'", "''")
            Dim myBorehole As DataTable = New dbTable(SConn, "Select * From Borehole Where BoreholeNo = '" & SqlBoreholeNo & "'", "Borehole", False, True, SError, Nothing).DataTable
            Dim myWatLevMP As DataTable

            Dim DRow As DataRow, DTab As DataTable

            For Each DRow In myBorehole.Rows
                ' With WatLevMPNo given, only that measuring point is loaded; otherwise all of the
                ' borehole's points are. No ORDER BY is used, so the first covering period in
                ' table order is used.
                If WatLevMPNo > -1 Then
                    myWatLevMP = New dbTable(SConn, "Select * From WatLevMP Where BoreholeNo = '" & SqlBoreholeNo & "' and WatLevMPNo = " & WatLevMPNo, "WatLevMP", False, True, SError, Nothing).DataTable
                Else
                    myWatLevMP = New dbTable(SConn, "Select * From WatLevMP Where BoreholeNo = '" & SqlBoreholeNo & "'", "WatLevMP", False, True, SError, Nothing).DataTable
                End If
                Dim aRow As DataRow

                ' With WatLevelNo given, that one sounding is recalculated; otherwise only
                ' soundings whose WATLEVMSL is still null are loaded.
                If WatLevelNo > -1 Then
                    WTable = New dbTable(SConn, "Select * From WatLevel Where BoreholeNo = '" & SqlBoreholeNo & "' and WatLevelNo = " & WatLevelNo, "WatLevel", False, True, SError, Nothing)
                    DTab = WTable.DataTable
                Else
                    WTable = New dbTable(SConn, "Select * From WatLevel Where BoreholeNo = '" & SqlBoreholeNo & "' and WATLEVMSL is null", "WatLevel", False, True, SError, Nothing)
                    DTab = WTable.DataTable
                End If

                For Each aRow In DTab.Rows
                    ' Soundings without TimeOfMeas are skipped, because no measuring-point period
                    ' can be matched to them.
                    If IsDBNull(aRow("TimeOfMeas")) Then
                    Else
                        JupiterCalculateWatlevelRow(aRow, DRow, myWatLevMP)
                    End If
                Next
            Next
            ' The save runs once, after the loop, on the WTable from the last iteration.
            WTable.Save(SError)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Derives the missing water-level columns of WRow from whichever reading is present. Ground
    ''' elevation comes from BRow and the measuring-point elevation from the first MTab row whose
    ''' period covers TimeOfMeas. RefPoint "M" works from the measuring point and "T" from the
    ''' ground; other codes leave WRow unchanged.
    ''' </summary>
    Public Sub JupiterCalculateWatlevelRow(WRow As DataRow, BRow As DataRow, MTab As System.Data.DataTable)
        Dim MRow As DataRow
        Dim Exist As Boolean
        Dim RefPoint As String
        Dim ELV_GRS, ELV_TOC, ELV_MP As Single
        Try
            ' -999 is given to nz for missing elevations; the checks against -900 later separate
            ' it from real elevations.
            ELV_GRS = nz(BRow("Elevation"), -999)
            ELV_TOC = nz(BRow("ZDVR90"), -999)

            Exist = False
            RefPoint = nz(WRow("RefPoint"), "")

            ' Without a measurement time no measuring-point period can be matched, so nothing is
            ' changed.
            If IsDBNull(WRow("TimeOfMeas")) Then
                Exit Sub
            End If

            ' Find the RefPoints valid at the date of measurement
            For Each MRow In MTab.Rows
                ' The end is extended by one day so a sounding taken later on the end date still
                ' matches a period that stored that date at midnight. nz is given #1/1/1901# and
                ' #1/1/2100# for open start and end dates.
                If WRow("TimeOfMeas") >= nz(MRow("StartDate"), #1/1/1901#) And
                   WRow("TimeOfMeas") <= DateAdd(DateInterval.Day, 1, nz(MRow("EndDate"), #1/1/2100#)) Then
                    ' A covering period without an Elevation leaves Exist False, which the M
                    ' branch reports as bad measuring-point data.
                    If IsDBNull(MRow("Elevation")) Then
                        Exist = False
                    Else
                        Exist = True
                        ELV_MP = MRow("Elevation")
                    End If
                    Exit For
                End If
            Next

            ' Example for M: measuring-point elevation 45.20 and WATERLEVEL 3.15 give WATLEVMSL
            ' 45.20 - 3.15 = 42.05. Ground at 44.70 then gives WATLEVGRSU 44.70 - 42.05 = 2.65.
            If RefPoint = "M" Then

                ' With neither reading present there is nothing to derive from.
                If IsDBNull(WRow("WATLEVMP")) And IsDBNull(WRow("WATERLEVEL")) Then
                    Exit Sub
                End If

                If Exist = True Then
                    ' WATERLEVEL and WATLEVMP hold the same depth below the measuring point, so a
                    ' missing one is copied from the other.
                    If IsDBNull(WRow("WATERLEVEL")) Then WRow("WATERLEVEL") = WRow("WATLEVMP")
                    If IsDBNull(WRow("WATLEVMP")) Then WRow("WATLEVMP") = WRow("WATERLEVEL")
                    ' Rounded to 3 decimals, while the depth below ground is rounded to 2.
                    WRow("WATLEVMSL") = Math.Round(ELV_MP - WRow("WATERLEVEL"), 3)

                    ' Only a real ground elevation (above -900) gives a depth below ground;
                    ' otherwise the column is cleared.
                    If ELV_GRS > -900 Then
                        WRow("WATLEVGRSU") = Math.Round(ELV_GRS - WRow("WATLEVMSL"), 2)
                    Else
                        WRow("WATLEVGRSU") = DBNull.Value
                    End If
                    ' The vertical reference is taken from the matched measuring point, since its
                    ' Elevation is the one used.
                    WRow("VERTICAREF") = MRow("VERTICAREF")
                Else
                    ' Reached when no period covers the time or the covering one has no Elevation;
                    ' the levels are left unchanged.
                    MsgBox("Målepunktsdata ikke korrekt")
                End If

            ElseIf RefPoint = "T" Then
                ' Example for T: ground at 44.70 and WATERLEVEL 2.50 give WATLEVMSL 44.70 - 2.50 =
                ' 42.20; no measuring point is needed.
                If IsDBNull(WRow("WATLEVGRSU")) And IsDBNull(WRow("WATERLEVEL")) Then
                    Exit Sub
                End If

                ' Under T the two columns are paired through nz in both directions, so the one
                ' that is present can stand in for the other.
                WRow("WATLEVGRSU") = nz(WRow("WATLEVGRSU"), WRow("WATERLEVEL"))
                WRow("WATERLEVEL") = nz(WRow("WATERLEVEL"), WRow("WATLEVGRSU"))

                ' WATLEVMSL is only set when there is a reading and a real ground elevation (above
                ' -900).
                If Not IsDBNull(WRow("WATERLEVEL")) And ELV_GRS > -900 Then
                    WRow("WATLEVMSL") = Math.Round(ELV_GRS - WRow("WATERLEVEL"), 2)
                End If
                ' The vertical reference comes from the borehole row here, unlike M, which takes
                ' it from the measuring point.
                WRow("VERTICAREF") = BRow("VERTICAREF")

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
