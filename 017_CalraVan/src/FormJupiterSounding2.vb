' Edits the water-level soundings of one borehole: LoadData fills the code combo boxes and the
' borehole list, and each selection then feeds the next, from borehole to intake to the reading
' list to the edit controls. The handlers share the BRow, WTable, WTab and MTab fields, so
' bNew_Click and bUpdate_Click rely on a borehole and an intake having been selected first. While
' a list's DataSource is replaced, its Tag reads "InActive", and the handlers skip their work
' unless the Tag reads "Active". Saving recomputes the derived levels through
' JupiterCalculateWatlevelRow, which bUpdateAll_Click also runs over every stored reading of the
' borehole. Option Compare Text makes each string comparison with = here ignore case, including
' the Tag checks and the reference-point codes.
Option Compare Text

Imports System.Windows.Forms
Imports DBUtilities
Imports JupiterUtilities3
Imports LogUtilities
Imports MetaDataUtilities2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Utilities

Public Class FormJupiterSounding2
    ''' <summary>
    ''' Supplies DB and ConnectData in the constructor and the page id that bList_Click passes on.
    ''' </summary>
    Public FormData As FormData
    Private DB As DB
    ''' <summary>
    ''' Connection string for every query in the form; its text also decides which
    ''' string-concatenation operator the code-list queries use.
    ''' </summary>
    Private ConnectData As String
    Private BTab As DataTable
    ''' <summary>
    ''' Row of the borehole now selected; bUpdate_Click passes it to JupiterCalculateWatlevelRow for
    ''' its elevation and vertical reference.
    ''' </summary>
    Private BRow As DataRow
    Private ITab As DataTable
    Private IRow As DataRow
    Private MTab As DataTable
    ''' <summary>
    ''' Measuring-point rows for the selected intake, filled in IntakeList_SelectedIndexChanged and
    ''' read again when a reading is recalculated on save.
    ''' </summary>
    Private MRow As DataRow
    ''' <summary>
    ''' Owns WTab; bUpdate_Click calls its Save, so it must be the instance that loaded the rows
    ''' bound to WatLevelList.
    ''' </summary>
    Private WTable As dbTable
    Private WTab As DataTable
    Private WRow As DataRow
    Private ProTab As DataTable
    Private ProRow As DataRow
    Private PurTab As DataTable
    Private PurRow As DataRow
    Private ExtTab As DataTable
    Private ExtRow As DataRow

    ''' <summary>
    ''' Borehole key used to build every query; LoadData sets it first, and each new borehole
    ''' selection replaces it.
    ''' </summary>
    Private BoreholeNo As String = ""
    Private IntakeNo As String = ""

    ''' <summary>
    ''' Shows the wait cursor while the pickers are set up and LoadData runs, and the Finally block
    ''' restores the normal cursor even when loading fails.
    ''' </summary>
    Public Sub New(FormData As FormData)

        Try
            ' Dette kald er nødvendig af designeren.
            InitializeComponent()

            ' Tilføj eventuel initialisering efter InitializeComponent().
            Me.FormData = FormData
            DB = Me.FormData.DB
            ConnectData = Me.FormData.ConnectData

            Me.Cursor = Cursors.WaitCursor

            'Time
            CType(TimeOfMeas.DateTimePickerElement.CurrentBehavior, RadDateTimePickerCalendar).ShowTimePicker = True
            ' 330, 250 = width, height, width works
            CType(TimeOfMeas.DateTimePickerElement.CurrentBehavior, RadDateTimePickerCalendar).DropDownMinSize = New Size(330, 250)

            LoadData()

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Sets the window caption from the setup code: "DK" gives the Danish text, and any other value
    ''' gives English.
    ''' </summary>
    Public Sub Language()
        If GlobalSettings.sys.Setup = "DK" Then
            Text = "Opret Anlæg"
        Else
            Text = "Add Plant"
        End If

    End Sub

    ''' <summary>
    ''' Loads one code list per combo box, then the borehole, and the explicit handler call at the
    ''' end starts the chain that fills intakes, readings and editors.
    ''' </summary>
    Public Sub LoadData()

        Dim SQL As String = ""
        Dim Tab As DataTable

        Try


            'REFPOINT
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) > 0 Then
                Tab = (New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText from [Code] " &
                                                "where [CodeType] = 97 " &
                                                "order by [Code]", "Code", False, False, SQL)).DataTable
            Else
                Tab = (New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText from [Code] " &
                                                "where [CodeType] = 97 " &
                                                "order by [Code]", "Code", False, False, SQL)).DataTable
            End If
            ' Runs after each code query; ClearWatLevel later sets each of these combos to the
            ' SelectedValue "", and the empty arguments here line up with that.
            dbMisc.AddDataRow(Tab, "", "")

            ' DisplayMember shows the joined "code - text" string, while ValueMember keeps the
            ' bare code, which is what the reading rows store.
            REFPOINT.DataSource = Tab
            REFPOINT.DisplayMember = "CodeText"
            REFPOINT.ValueMember = "Code"


            'PROJECT DataSource , DisplayMember , ValueMember 
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) <> 0 Then
                Tab = (New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText from [Code] " &
                                                "where [CodeType] = 148 " &
                                                "order by [Code]", "Code", False, False, SQL)).DataTable
            Else
                Tab = (New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText from [Code] " &
                                                "where [CodeType] = 148 " &
                                                "order by [Code]", "Code", False, False, SQL)).DataTable
            End If
            dbMisc.AddDataRow(Tab, "", "")

            PROJECT.DataSource = Tab
            PROJECT.DisplayMember = "CodeText"
            PROJECT.ValueMember = "Code"

            'CATEGORY
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) <> 0 Then
                Tab = (New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText from [Code] " &
                            "where [CodeType] = 91 " &
                            "order by [Code]", "Code", False, False, SQL)).DataTable
            Else
                Tab = (New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText from [Code] " &
                                               "where [CodeType] = 91 " &
                                               "order by [Code]", "Code", False, False, SQL)).DataTable
            End If
            dbMisc.AddDataRow(Tab, "", "")

            CATEGORY.DataSource = Tab
            CATEGORY.DisplayMember = "CodeText"
            CATEGORY.ValueMember = "Code"


            'METHOD DataSource , DisplayMember , ValueMember 
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) <> 0 Then
                Tab = (New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText from [Code] " &
                                                "where [CodeType] = 93 " &
                                                "order by [Code]", "Code", False, False, SQL)).DataTable
            Else
                Tab = (New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText from [Code] " &
                                                "where [CodeType] = 93 " &
                                                "order by [Code]", "Code", False, False, SQL)).DataTable
            End If
            dbMisc.AddDataRow(Tab, "", "")

            METHOD.DataSource = Tab
            METHOD.DisplayMember = "CodeText"
            METHOD.ValueMember = "Code"

            'QUALITY
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) <> 0 Then
                Tab = (New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText from [Code] " &
                                                "where [CodeType] = 92 " &
                                                "order by [Code]", "Code", False, False, SQL)).DataTable
            Else
                Tab = (New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText from [Code] " &
                                             "where [CodeType] = 92 " &
                                             "order by [Code]", "Code", False, False, SQL)).DataTable
            End If
            dbMisc.AddDataRow(Tab, "", "")

            QUALITY.DataSource = Tab
            QUALITY.DisplayMember = "CodeText"
            QUALITY.ValueMember = "Code"

            'EXTREMES
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) <> 0 Then
                Tab = (New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText from [Code] " &
                                                "where [CodeType] = 731 " &
                                                "order by [Code]", "Code", False, False, SQL)).DataTable
            Else
                Tab = (New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText from [Code] " &
                                                "where [CodeType] = 731 " &
                                                "order by [Code]", "Code", False, False, SQL)).DataTable
            End If
            dbMisc.AddDataRow(Tab, "", "")

            EXTREMES.DataSource = Tab
            EXTREMES.DisplayMember = "CodeText"
            EXTREMES.ValueMember = "Code"

            'SITUATION
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) <> 0 Then
                Tab = (New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText from [Code] " &
                                                "where [CodeType] = 732 " &
                                                "order by [Code]", "Code", False, False, SQL)).DataTable
            Else
                Tab = (New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText from [Code] " &
                                               "where [CodeType] = 732 " &
                                               "order by [Code]", "Code", False, False, SQL)).DataTable
            End If
            dbMisc.AddDataRow(Tab, "", "")

            SITUATION.DataSource = Tab
            SITUATION.DisplayMember = "CodeText"
            SITUATION.ValueMember = "Code"


            'VERTICAREF
            If InStr(ConnectData, "dk.geus.jupiter", CompareMethod.Text) <> 0 Then
                Tab = (New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText from [Code] " &
                                                "where [CodeType] = 225 " &
                                                "order by [Code]", "Code", False, False, SQL)).DataTable
            Else
                Tab = (New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText from [Code] " &
                                                "where [CodeType] = 225 " &
                                                "order by [Code]", "Code", False, False, SQL)).DataTable
            End If

            dbMisc.AddDataRow(Tab, "", "")

            VERTICAREF.DataSource = Tab
            VERTICAREF.DisplayMember = "CodeText"
            VERTICAREF.ValueMember = "Code"

            'Borehole 

            BoreholeList.Tag = "InActive"

            ' The starting borehole comes from the global current-form row, and only when that
            ' row's table has a BoreholeNo column; otherwise BoreholeNo stays an empty string.
            If Not IsNothing(GlobalSettings.cFormData.DataRow) Then
                If GlobalSettings.cFormData.DTab.Columns.Contains("BoreholeNo") Then
                    BoreholeNo = GlobalSettings.cFormData.DataRow("BoreholeNo")
                End If
            End If

            ' Single quotes in the key are doubled before they are placed in the literal, and
            ' every other query in the form does the same.
            BTab = (New dbTable(ConnectData, "Select Borehole.* " &
                                        "From Borehole " &
                                        "Where Borehole.BoreholeNo = '" & Replace(BoreholeNo, "'", "''") & "}'", "Borehole", False, True, SQL)).DataTable
            BoreholeList.DataSource = BTab
            BoreholeList.DisplayMember = "BoreholeNo"
            BoreholeList.ValueMember = "BoreholeNo"

            BoreholeList.Tag = "Active"
            ' Binding happened while the Tag was inactive, so the handler is called by hand once
            ' to load the intakes and readings for the first borehole.
            BoreholeList_SelectedValueChanged(Nothing, Nothing)


        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        If IsNothing(Parent) Then
            Close()
        Else
            CType(Parent, HostWindow).Close()
        End If

    End Sub

    ''' <summary>
    ''' Takes the selected borehole row into BRow, updates BoreholeNo and the ZDVR90 display, then
    ''' rebinds the intake list and cascades to its handler.
    ''' </summary>
    Private Sub BoreholeList_SelectedValueChanged(sender As Object, e As EventArgs) Handles BoreholeList.SelectedValueChanged
        Dim SQL As String = ""

        Try
            If BoreholeList.Tag = "Active" AndAlso Not IsNothing(BoreholeList.SelectedItem) Then
                ' DataBoundItem is a DataRowView here, and .Row gives the underlying DataRow kept
                ' in BRow for later recalculation.
                BRow = BoreholeList.SelectedItem.DataBoundItem.Row
                If IsNothing(BRow) Then
                    ClearWatLevel()
                Else
                    BoreholeNo = BRow("BoreholeNo")
                    ZDVR90.Value = BRow("ZDVR90")
                    IntakeList.Tag = "InActive"

                    ITab = (New dbTable(ConnectData, "Select INTAKE.* " &
                                            "FROM INTAKE " &
                                            "WHERE INTAKE.BOREHOLENO = '{" & Replace(BoreholeNo, "'", "''") & "}' " &
                                            "ORDER BY INTAKE.BOREHOLENO, INTAKE.INTAKENO",
                                            "INTAKE", False, True, SQL)).DataTable
                    IntakeList.DataSource = ITab
                    IntakeList.DisplayMember = "INTAKENO"
                    IntakeList.ValueMember = "INTAKENO"
                    IntakeList.Tag = "Active"
                    IntakeList_SelectedIndexChanged(sender, e)

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' For the selected intake, loads up to 250 readings newest first and the measuring points,
    ''' builds a Display text for each list, and then refreshes the editors.
    ''' </summary>
    Private Sub IntakeList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles IntakeList.SelectedIndexChanged
        Dim WRow As DataRow
        Dim SQL As String = ""

        Try
            If IntakeList.Tag = "Active" Then
                'Get WatLevels
                IntakeNo = IntakeList.SelectedValue
                WatLevelList.Tag = "InActive"
                ' WTable is kept in the field rather than only its DataTable, because
                ' bUpdate_Click saves edits through this same instance.
                WTable = New dbTable(ConnectData, "SELECT Top 250 WatLevel.* " &
                                            "FROM WatLevel " &
                                            "WHERE BoreholeNo = '" & Replace(BoreholeNo, "'", "''") & "' " &
                                            "ORDER BY TIMEOFMEAS DESC",
                                            "WatLevel", True, True, SQL)
                WTab = WTable.DataTable
                'Add column to use in List
                WTab.Columns.Add("Display")

                For Each WRow In WTab.Rows
                    ' A label is the measurement time as dd/MM/yyyy HH:mm with the reading number
                    ' in brackets; for example, number 12 with WatLevMSL 8.456 and Situation 1
                    ' reads "<time> (12) Kote: 8.46 Drift".
                    WRow("Display") = Format(WRow("TIMEOFMEAS"), "dd/MM/yyyy HH:mm") & " (" & WRow("WatlevelNo") & ")"

                    If Not IsDBNull(WRow("WatLevMSL")) Then
                        WRow("Display") = WRow("Display") + " Kote: " + Format(WRow("WatLevMSL"), "0.00")
                    End If

                    ' Situation 0 appends " Ro" and Situation 1 appends " Drift"; any other value
                    ' appends nothing.
                    If nz(WRow("Situation"), 0) = 0 Then
                        WRow("Display") += " Ro"
                    ElseIf nz(WRow("Situation"), 0) = 1 Then
                        WRow("Display") += " Drift"
                    End If

                Next
                ' Marks every row Unchanged, so filling Display is not left as a pending edit when
                ' WTable.Save runs later.
                WTab.AcceptChanges()
                WatLevelList.DataSource = WTab
                WatLevelList.DisplayMember = "Display"
                WatLevelList.ValueMember = "WatLevelNo"
                WatLevelList.Tag = "Active"

                'WatLevMeasPoint
                MTab = (New dbTable(ConnectData, "SELECT WATLEVMP.* " &
                                                "FROM WATLEVMP " &
                                                "WHERE BoreholeNo = '" & Replace(BoreholeNo, "'", "''") &
                                                "' AND IntakeNo = '" & Replace(IntakeNo.ToString, "'", "''") & "}' " &
                                                "ORDER BY StartDate DESC",
                                                "WATLEVMP", False, True, SQL)).DataTable
                'Add column to use in List
                MTab.Columns.Add("Display")

                ' Each measuring-point label gives the start date, the end date, the elevation to
                ' two decimals in metres, and then the vertical reference.
                For Each MRow In MTab.Rows
                    MRow("Display") = (CDate(MRow("StartDate")).ToString("d") & " - " & CDate(nz(MRow("EndDate"), #1/1/2100#)).ToString("d") & "     " &
                    Format(nz(MRow("Elevation"), -999), "#0.00") & " m  -   ") + nz(MRow("VERTICAREF"), "")
                Next
                WATLEVMPList.DataSource = MTab
                WATLEVMPList.DisplayMember = "Display"
                WATLEVMPList.ValueMember = "WATLEVMPNO"
            End If

            'Enabled
            WATLEVELNO_SelectedIndexChanged(sender, e)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Resets every editor to blank and the time to now; it is used when the selected list item has
    ''' no bound row.
    ''' </summary>
    Private Sub ClearWatLevel()


        Try
            TimeOfMeas.Value = Now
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

    ''' <summary>
    ''' Enables only the inputs that fit the chosen reference point: T leaves the ground-level depth
    ''' editable, M the measuring-point list and the depth below it, and K the sea-level value and
    ''' its vertical reference.
    ''' </summary>
    Private Sub REFPOINT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles REFPOINT.SelectedIndexChanged
        Dim rv As DataRowView = Nothing
        Try
            If Not IsNothing(rv) Then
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

    ''' <summary>
    ''' Builds a new reading for the current borehole and intake, places it first in the list to
    ''' match the newest-first order, selects it and loads it into the editors. Nothing is written
    ''' to the database until bUpdate_Click.
    ''' </summary>
    Private Sub bNew_Click(sender As Object, e As EventArgs) Handles bNew.Click
        Dim WRow As DataRow
        Dim SQL As String = ""

        Try
            WatLevelList.Tag = "InActive"

            ' WTab must come from an earlier intake selection; without one, NewRow fails and the
            ' exception is shown in a message box.
            WRow = WTab.NewRow

            WRow("BoreholeNo") = BoreholeNo
            WRow("IntakeNo") = IntakeNo
            ' The next number is the highest WatLevelNo in the whole WATLEVEL table plus one; for
            ' example, a highest value of 4711 gives 4712.
            WRow("WatLevelNo") = nz(dbExecuteScalar.ExecuteScalar(ConnectData, "SELECT MAX(WatLevelNo) FROM WATLEVEL", SQL), 0) + 1
            WRow("TIMEOFMEAS") = Now
            WRow("REFPOINT") = nz(REFPOINT.SelectedValue, "M")
            WRow("PROJECT") = nz(PROJECT.SelectedValue, "VANET")
            WRow("CATEGORY") = nz(CATEGORY.SelectedValue, "V")
            WRow("METHOD") = nz(METHOD.SelectedValue, "N")
            WRow("QUALITY") = nz(QUALITY.SelectedValue, "G")
            WRow("EXTREMES") = DBNull.Value
            WRow("SITUATION") = nz(SITUATION.SelectedValue, "0")
            ' These four lines clear the depth editors, not columns of WRow, so the new row's
            ' level fields stay as NewRow created them.
            WATERLEVEL.Value = DBNull.Value
            WATLEVGRSU.Value = DBNull.Value
            WATLEVMP.Value = DBNull.Value
            WATLEVMSL.Value = DBNull.Value
            WRow("VERTICAREF") = "DVR90"
            REMARK.Text = ""
            ' The " - Ny" suffix marks the row in the list as not yet saved.
            WRow("Display") = Format(WRow("TIMEOFMEAS"), "dd/MM/yyyy HH:mm") & " - Ny"

            WTab.Rows.InsertAt(WRow, 0)

            WatLevelList.DataSource = WTab
            WatLevelList.DisplayMember = "Display"
            WatLevelList.ValueMember = "WatLevelNo"
            ' Selecting by the new number makes the following handler call load this row into the
            ' editors.
            WatLevelList.SelectedValue = WRow("WatLevelNo")
            WatLevelList.Tag = "Active"

            WATLEVELNO_SelectedIndexChanged(sender, e)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected reading's columns into the edit controls; a selected item with no bound
    ''' row clears them instead.
    ''' </summary>
    Private Sub WATLEVELNO_SelectedIndexChanged(sender As Object, e As EventArgs) Handles WatLevelList.SelectedIndexChanged
        Dim rv As DataRowView
        Dim SQL As String = ""
        Try
            If WatLevelList.Tag = "Active" AndAlso Not IsNothing(WatLevelList.SelectedItem) Then
                rv = CType(WatLevelList.SelectedItem.DataBoundItem, DataRowView)
                If IsNothing(rv) Then
                    ClearWatLevel()
                Else
                    TimeOfMeas.Value = nz(rv("TIMEOFMEAS"), #1/1/1900#)
                    TimeOfMeas.MinDate = #1/1/1900#
                    TimeOfMeas.MaxDate = #1/1/2030#
                    REFPOINT.SelectedValue = nz(rv("REFPOINT"), "")
                    PROJECT.SelectedValue = nz(rv("Project"), "")
                    CATEGORY.SelectedValue = nz(rv("CATEGORY"), "")
                    METHOD.SelectedValue = nz(rv("METHOD"), "")
                    QUALITY.SelectedValue = nz(rv("QUALITY"), "")
                    EXTREMES.SelectedValue = nz(rv("EXTREMES"), "")
                    SITUATION.SelectedValue = nz(rv("SITUATION"), "").ToString
                    ' The four depth editors get the raw column values, so a null in the row is
                    ' shown as an empty editor.
                    WATERLEVEL.Value = rv("WATERLEVEL")
                    WATLEVGRSU.Value = rv("WATLEVGRSU")
                    WATLEVMP.Value = rv("WATLEVMP")
                    WATLEVMSL.Value = rv("WATLEVMSL")
                    VERTICAREF.SelectedValue = nz(rv("VERTICAREF"), "")
                    REMARK.Text = nz(rv("REMARK"), "")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        End Try
    End Sub


    ''' <summary>
    ''' Writes the editor values back into the selected reading's DataRow, recalculates its derived
    ''' levels, and saves all changed WatLevel rows through WTable.
    ''' </summary>
    Private Sub bUpdate_Click(sender As Object, e As EventArgs) Handles bUpdate.Click
        Dim rv As DataRowView
        Dim Row As DataRow
        Dim SQL As String = ""

        Try
            If Not IsNothing(WatLevelList.SelectedItem) Then
                rv = CType(WatLevelList.SelectedItem.DataBoundItem, DataRowView)
                Row = rv.Row
                Row("TIMEOFMEAS") = TimeOfMeas.Value
                Row("REFPOINT") = nulv(REFPOINT.SelectedValue, "")
                Row("PROJECT") = nulv(PROJECT.SelectedValue, "")
                Row("CATEGORY") = nulv(CATEGORY.SelectedValue, "")
                Row("METHOD") = nulv(METHOD.SelectedValue, "")
                Row("QUALITY") = nulv(QUALITY.SelectedValue, "")
                Row("EXTREMES") = nulv(EXTREMES.SelectedValue, "")
                Row("SITUATION") = nulv(SITUATION.SelectedValue, "")
                Row("WATERLEVEL") = nulv((WATERLEVEL.Value), -999)
                Row("WATLEVMP") = nulv((WATLEVMP.Value), -999)
                Row("WATLEVMSL") = nulv((WATLEVMSL.Value), -999)
                Row("WATLEVGRSU") = nulv((WATLEVGRSU.Value), -999)
                Row("VERTICAREF") = nulv(VERTICAREF.SelectedValue, "")
                Row("REMARK") = nulv(REMARK.Text, "")

                ' Uses BRow and MTab from the last borehole and intake selection, so the reading
                ' is always matched against that borehole's measuring points.
                JupiterCalculateWatlevelRow(Row, BRow, MTab)

                WTable.Save(SQL)
                ' A non-empty SQL after Save is treated as error text and shown, and the method
                ' then stops.
                If SQL <> "" Then
                    MsgBox(SQL, MsgBoxStyle.Critical, "Fejl")
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Opens another page filtered to the current borehole and intake, and only when both lists
    ''' have a selected value.
    ''' </summary>
    Private Sub bList_Click(sender As Object, e As EventArgs) Handles bList.Click

        Dim Where As String

        Try
            If Not IsNothing(BoreholeList.SelectedValue) AndAlso
                        Not IsNothing(IntakeList.SelectedValue) Then

                Where = "BoreholeNo = '" & Replace(BoreholeNo, "'", "''") & "' AND IntakeNo = '" & Replace(IntakeNo.ToString, "'", "''") & "}'"
                GlobalSettings.cFormMain.OpenPage(DB, FormData.metaPage.PageId, Guid.Parse("{1C06DE63-BAB4-435E-BFAB-4547399267CC}"), Where, False, False)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Recalculates and saves every reading of one borehole, intake by intake; it deletes readings
    ''' that have no time, and readings that repeat the last kept one.
    ''' </summary>
    Public Sub JupiterCalculateWatlevel(SConn As String, BoreholeNo As String)
        Dim BTab As DataTable
        Dim BRow As DataRow
        Dim ITab As DataTable
        Dim IRow As DataRow
        Dim MTab As DataTable
        Dim WTable As New dbTable
        Dim WTab As DataTable
        Dim WRow As DataRow
        Dim FWRow As DataRow = Nothing
        Dim SQL As String = ""

        Try
            BoreholeNo = GetDGUNr(BoreholeNo)

            BTab = (New dbTable(SConn, "SELECT * FROM Borehole WHERE BoreholeNo = '" & Replace(BoreholeNo, "'", "''") & "'",
                                       "Borehole", False, True, SQL)).DataTable
            ' All locals shadow the form fields of the same names, so this batch run leaves the
            ' form's selection state untouched.
            For Each BRow In BTab.Rows
                ITab = (New dbTable(SConn, "SELECT * FROM Intake WHERE BoreholeNo = '" & Replace(BoreholeNo, "'", "''") & "' ORDER BY IntakeNo",
                                    "Intake", False, True, SQL)).DataTable
                For Each IRow In ITab.Rows
                    MTab = (New dbTable(SConn, "SELECT * FROM WatLevMP WHERE BoreholeNo = '" & Replace(BoreholeNo, "'", "''") & "' AND IntakeNo = " & IRow("IntakeNo").ToString,
                                    "WatLevMP", False, True, SQL)).DataTable

                    ' Readings come newest first, so repeats sharing a time tend to sit side by
                    ' side and can be caught by comparing each row with FWRow.
                    WTable = New dbTable(SConn, "SELECT * FROM WatLevel WHERE BoreholeNo = '" & Replace(BoreholeNo, "'", "''") & "' AND IntakeNo = " & IRow("IntakeNo").ToString & " ORDER BY TimeOfMeas DESC",
                                    "WatLevel", False, True, SQL)
                    WTab = WTable.DataTable
                    For Each WRow In WTab.Rows


                        ' A reading without a time cannot be matched to a measuring point, so it
                        ' is deleted rather than recalculated.
                        If IsDBNull(WRow("TimeOfMeas")) Then
                            WRow.Delete()
                        ElseIf Not IsNothing(FWRow) AndAlso
                            FWRow("BoreholeNo") = WRow("BoreholeNo") AndAlso
                            FWRow("IntakeNo") = WRow("IntakeNo") AndAlso
                            FWRow("TimeOfMeas") = WRow("TimeOfMeas") AndAlso
                            FWRow("WATERLEVEL") = WRow("WATERLEVEL") Then
                            WRow.Delete()
                        Else
                            JupiterCalculateWatlevelRow(WRow, BRow, MTab)
                            FWRow = WRow
                        End If
                    Next
                    ' Saves once per intake, after all of that intake's rows have been deleted or
                    ' recalculated.
                    WTable.Save(SQL)
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Fills a reading's derived depth and sea-level columns from whichever level was entered,
    ''' based on its RefPoint. A reading with no time, or with a RefPoint other than M or T, is left
    ''' unchanged.
    ''' </summary>
    Public Sub JupiterCalculateWatlevelRow(WRow As DataRow, BRow As DataRow, MTab As DataTable)
        Dim MRow As DataRow = Nothing
        Dim Elevation As Single
        Dim ZDVR90 As Single
        Dim UseExistingMP As Boolean
        Dim Refpoint As String
        Dim ExistingElevation As Single

        Try

            ' -999 is the value supplied here alongside the borehole elevation, and the later
            ' tests of Elevation > -900 exclude it and any other value of -900 or below.
            Elevation = nz(BRow("Elevation"), -999)
            ZDVR90 = nz(BRow("ZDVR90"), -999)
            UseExistingMP = False
            Refpoint = nz(WRow("RefPoint"), "")

            If IsDBNull(WRow("TimeOfMeas")) Then

            Else

                ' The first measuring point whose period contains the reading time wins. The end
                ' bound is EndDate plus one day, so when EndDate holds only a date, readings taken
                ' at any time on that day still match.
                For Each MRow In MTab.Rows
                    If WRow("TimeOfMeas") >= nz(MRow("StartDate"), #1/1/1901#) And
                    WRow("TimeOfMeas") <= DateAdd(DateInterval.Day, 1, CDate(nz(MRow("EndDate"), #1/1/2100#))) Then

                        ' A matching period without an elevation counts as no usable point, so an
                        ' M reading then only triggers the warning below.
                        If IsDBNull(MRow("Elevation")) Then
                            UseExistingMP = False
                        Else
                            UseExistingMP = True
                            ExistingElevation = MRow("Elevation")
                        End If

                        Exit For
                    End If

                Next

                If Refpoint = "M" Then
                    'MÅLEPUNKT er refpoint
                    If IsDBNull(WRow("WATLEVMP")) And IsDBNull(WRow("WATERLEVEL")) Then

                    Else
                        ' With a point elevation of 12.5 and a depth of 3.2, WATLEVMSL is 9.3;
                        ' with a borehole elevation of 14.0, WATLEVGRSU is then 14.0 − 9.3 = 4.7.
                        If UseExistingMP Then
                            If IsDBNull(WRow("WATERLEVEL")) Then
                                ' When only WATLEVMP was entered, it becomes WATERLEVEL, and the
                                ' two columns then carry the same depth below the measuring point.
                                WRow("WATERLEVEL") = WRow("WATLEVMP")
                            End If
                            WRow("WATLEVMP") = WRow("WATERLEVEL")

                            WRow("WATLEVMSL") = Math.Round(ExistingElevation - WRow("WATERLEVEL"), 3)

                            If Elevation > -900 Then
                                WRow("WATLEVGRSU") = Math.Round(Elevation - WRow("WATLEVMSL"), 2)
                            Else
                                WRow("WATLEVGRSU") = DBNull.Value
                            End If

                            ' MRow still refers to the matched point here, because the loop left
                            ' with Exit For when it found it.
                            WRow("VERTICAREF") = MRow("VERTICAREF")
                        Else
                            MsgBox("Målepunktsdata ikke korrekt")
                        End If
                    End If
                ElseIf Refpoint = "T" Then
                    'TERRÆN er refpoint
                    If IsDBNull(WRow("WATLEVGRSU")) And IsDBNull(WRow("WATERLEVEL")) Then

                    Else
                        ' When only one of the two depths is filled, it is copied into the other,
                        ' since for ground reference both describe the same depth below terrain.
                        WRow("WATLEVGRSU") = nz(WRow("WATLEVGRSU"), WRow("WATERLEVEL"))
                        WRow("WATERLEVEL") = nz(WRow("WATERLEVEL"), WRow("WATLEVGRSU"))

                        If Not IsDBNull(WRow("WATERLEVEL")) And Elevation > -900 Then
                            ' For example, a borehole elevation of 20.00 and a depth of 5.25 give
                            ' a WATLEVMSL of 14.75; when the elevation is unknown, any existing
                            ' WATLEVMSL is left as it is.
                            WRow("WATLEVMSL") = Math.Round(Elevation - WRow("WATERLEVEL"), 2)
                        End If

                        WRow("VERTICAREF") = BRow("VERTICAREF")
                    End If
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the batch recalculation for the borehole now shown; the WatLevel rows already bound to
    ''' the form are not reloaded.
    ''' </summary>
    Private Sub bUpdateAll_Click(sender As Object, e As EventArgs) Handles bUpdateAll.Click
        JupiterCalculateWatlevel(ConnectData, BoreholeNo)
    End Sub
End Class
