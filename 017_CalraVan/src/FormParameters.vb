' Builds and reads a data-entry form for a list of metaParameter objects on a host control, with
' one numbered caption label and one editor per parameter stacked 24 pixels apart. Refresh creates
' the editors: a check box, date picker or text box, or a drop-down list whose items GetDataSource
' builds from either a SQL query or a literal "value;display;…" list. PutValues copies parameter
' values into the editors, and GetValues copies editor contents back into the same metaParameter
' objects. Drop-down queries can reference other parameters, so changing one list reloads every
' list whose Combo text names it, after the values above it have been read. Editors are found by
' the key "ParameterValue" plus ParameterId, so that naming scheme ties all the methods together.
Option Compare Text
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports MetaDataUtilities2
Imports DBUtilities
Imports Utilities.Strings
Public Class FormParameters
    ''' <summary>
    ''' Top, CaptionLeft, ValueLeft and ValueRight are pixel offsets for the layout. Connect1 and
    ''' Connect2 are the connections GetDataSource picks between. Control is typed Object, so its
    ''' Width and Controls members are resolved late, and Parameters is the shared list that every
    ''' method reads and updates in place.
    ''' </summary>
    Public ConnectData As String, Connect1 As String, Connect2 As String, Control As Object, Top As Integer, CaptionLeft As Integer, ValueLeft As Integer, ValueRight As Integer, Parameters As List(Of metaParameter)
    ''' <summary>
    ''' When True, Refresh ignores any Combo setting and gives each parameter a plain check box,
    ''' date picker or text box.
    ''' </summary>
    Public Simple As Boolean
    ''' <summary>
    ''' Stores the layout and data settings and builds the form at once. Connect1 starts as a copy
    ''' of ConnectData, and any exception is shown in a message box rather than thrown.
    ''' </summary>
    Public Sub New(ConnectData As String, Control As Control, Parameters As List(Of metaParameter), Top As Integer, CaptionLeft As Integer, ValueLeft As Integer, ValueRight As Integer, Optional Simple As Boolean = False)
        Try
            Me.ConnectData = ConnectData
            Connect1 = ConnectData
            Me.Control = Control
            Me.Parameters = Parameters
            Me.Top = Top
            Me.CaptionLeft = CaptionLeft
            Me.ValueLeft = ValueLeft
            Me.ValueRight = ValueRight
            Me.Simple = Simple
            Refresh()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the caption and editor for every parameter in list order, so the numbering and
    ''' vertical position follow the order of Parameters and not ParameterId. It can be called
    ''' again: existing controls with the same keys are removed before new ones are added.
    ''' </summary>
    Public Sub Refresh()
        'Krter den Skemaet:
        Dim dtParameters As DataTable, Icn As Integer, bCty As RadLabel, bChk As RadCheckBox, bDts As RadDateTimePicker, bTxt As RadTextBox, bCbx As RadDropDownList, ct As String = ""
        Try
            ' Lets pending window messages run before the host's control collection is changed.
            Application.DoEvents()
            Application.DoEvents()
            Icn = 0
            For Each dRow As metaParameter In Parameters
                Icn = Icn + 1
                bCty = New RadLabel
                ' Removes an earlier caption with the same key so a repeated Refresh does not
                ' leave duplicates stacked under the new label.
                Dim hl As Integer = control.Controls.IndexOfKey("ParameterCaption" + dRow.ParameterId.ToString)
                If hl > -1 Then
                    control.Controls.RemoveAt(hl)
                End If
                bCty.Name = "ParameterCaption" + dRow.ParameterId.ToString
                bCty.Left = CaptionLeft
                ' Rows start one step below Top. With Top = 10, the third parameter sits at 3 * 24
                ' + 10 = 82.
                bCty.Top = Icn * 24 + Top
                ' The caption fills the gap up to the editor column, leaving a 6-pixel margin.
                ' With CaptionLeft 10 and ValueLeft 200, the width is 184.
                bCty.Width = ValueLeft - CaptionLeft - 6
                bCty.Height = 22
                ' Produces text such as "3.    Depth:": the row number, four spaces, the Nz result
                ' of the set-up caption and the parameter name, then a colon.
                bCty.Text = CStr(Icn) + ".    " + Nz(TextSetup(dRow.Caption), dRow.Parameter) + ":"
                control.Controls.Add(bCty)
                hl = control.Controls.IndexOfKey("ParameterValue" + dRow.ParameterId.ToString)
                If hl > -1 Then
                    control.Controls.RemoveAt(hl)
                End If
                ' A parameter with no Combo text, or any parameter when Simple is set, gets an
                ' editor chosen by DataType. Every other parameter gets a drop-down list.
                If dRow.Combo = "" Or Simple = True Then
                    If dRow.DataType = "Boolean" Then
                        bChk = New RadCheckBox
                        bChk.Name = "ParameterValue" + dRow.ParameterId.ToString
                        bChk.Left = ValueLeft
                        bChk.Top = Icn * 24 + Top
                        bChk.Enabled = True
                        ' The check box state is taken from bz applied to the current value and
                        ' the default.
                        bChk.Checked = bz(dRow.Value, dRow.DefaultValue)
                        control.Controls.Add(bChk)
                    ElseIf dRow.DataType = "Date" Then
                        bDts = New RadDateTimePicker
                        bDts.Name = "ParameterValue" + dRow.ParameterId.ToString
                        bDts.Left = ValueLeft
                        bDts.Top = Icn * 24 + Top
                        bDts.Format = DateTimePickerFormat.Custom
                        bDts.CustomFormat = "yyyy.MM.dd"
                        bDts.Enabled = True
                        ' The picker shows the current value, then the default, and #1/1/1900# if
                        ' the Nz calls reach the last argument.
                        bDts.Value = Nz(dRow.Value, Nz(dRow.DefaultValue, #1/1/1900#))
                        control.Controls.Add(bDts)
                    Else
                        bTxt = New RadTextBox
                        bTxt.Name = "ParameterValue" + dRow.ParameterId.ToString
                        bTxt.Left = ValueLeft
                        bTxt.Top = Icn * 24 + Top
                        ' The text box stretches to the host's width minus both margins and is
                        ' anchored left and right, so it widens with the host. Resize applies the
                        ' same rule later.
                        bTxt.Width = control.width - ValueLeft - ValueRight
                        bTxt.Anchor = AnchorStyles.Right + AnchorStyles.Left + AnchorStyles.Top
                        bTxt.Enabled = True
                        bTxt.Text = Nz(Nz(dRow.Value, dRow.DefaultValue), "").ToString
                        control.Controls.Add(bTxt)
                    End If
                Else
                    bCbx = New RadDropDownList
                    bCbx.Name = "ParameterValue" + dRow.ParameterId.ToString
                    bCbx.Left = ValueLeft
                    bCbx.Top = Icn * 24 + Top
                    bCbx.Width = control.width - ValueLeft - ValueRight
                    bCbx.DropDownSizingMode = SizingMode.UpDownAndRightBottom
                    bCbx.Anchor = AnchorStyles.Right + AnchorStyles.Left + AnchorStyles.Top
                    'Parameters tilfjes her:
                    Try
                        ' Items are built from a fresh table. A Nothing result, for example after
                        ' a query error, leaves the list empty but still adds it to the form.
                        dtParameters = GetDataSource(dRow.Combo)
                        If Not IsNothing(dtParameters) Then
                            ' A one-column table has only "Value", so it is used as both the shown
                            ' text and the item value. Otherwise "Display" is shown and "Value" is
                            ' stored.
                            If dtParameters.Columns.Count = 1 Then
                                For Each mrow As DataRow In dtParameters.Rows
                                    bCbx.Items.Add(New RadListDataItem(CStr(Nz(mrow("Value"), "")), mrow("Value")))
                                Next
                            Else
                                For Each mrow As DataRow In dtParameters.Rows
                                    bCbx.Items.Add(New RadListDataItem(CStr(Nz(mrow("Display"), "")), mrow("Value")))
                                Next
                            End If
                            ' Selection is matched on the string form of the current value only.
                            ' Nothing or an empty string leaves no item selected, and DefaultValue
                            ' is not consulted here.
                            If IsNothing(dRow.Value) Then
                            ElseIf CStr(dRow.value.ToString) = "" Then
                            Else
                                For Each item As RadListDataItem In bCbx.Items
                                    If CStr(item.Value.ToString) = CStr(dRow.Value.ToString) Then
                                        item.Selected = True
                                        Exit For
                                    End If
                                Next
                            End If

                        End If
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                    ' A parameter without a name gets a disabled list. GetValues and PutValues
                    ' also skip such parameters.
                    If dRow.Parameter = "" Then bCbx.Enabled = False Else bCbx.Enabled = True
                    ' The Tag carries the parameter so the selection handler can learn which name
                    ' changed.
                    bCbx.Tag = dRow
                    control.Controls.Add(bCbx)

                    ' Handlers are attached to each newly created list, and the list they replace
                    ' was removed from the host above.
                    AddHandler bCbx.SelectedIndexChanged, AddressOf RadDropDownList_SelectedIndexChanged
                    AddHandler bCbx.MouseDoubleClick, AddressOf RadDropDownList_MouseDoubleClick
                    Application.DoEvents()
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the text unchanged when no set-up is configured. Otherwise it passes the text, the
    ''' set-up name and the text again to GetPropertyvalue.
    ''' </summary>
    Public Function TextSetup(Text As String) As String
        If GlobalSettings.sys.Setup = "" Then
            Return Text
        Else
            Return GetPropertyvalue(Text, GlobalSettings.sys.Setup, Text)
        End If
    End Function
    ''' <summary>
    ''' Returns the item table for a Combo string, or Nothing after a reported failure. Text
    ''' containing "Select" in any case is run as a query. Any other text is split on ";" into
    ''' value/display pairs.
    ''' </summary>
    Private Function GetDataSource(ByVal Combo As String) As DataTable
        Dim dtParameters As New DataTable, drTemp As DataRow, fstr As String = "", F As Integer, drv As DataRow, SetList As String = ""
        Dim f1 As Integer, i As Integer, Fld As String
        Try
            ' An optional prefix before the first ";" chooses which connection is tried first.
            ' "Source;Select …" or a query with no ";" at all prefers Connect1, and any other
            ' prefix prefers Connect2. An empty connection is skipped.
            If InStr(Combo, "Select", vbTextCompare) > 0 Then
                f1 = InStr(Combo, ";", vbTextCompare)
                If f1 > 0 Then
                    Fld = Mid(Combo, 1, f1 - 1)
                    SetList = Mid(Combo, f1 + 1)
                Else
                    Fld = "Source"
                    SetList = Combo
                End If
                If Fld = "Source" Then
                    If Connect1 <> "" Then
                        ' Parameter references in the query text are substituted from the current
                        ' Parameters values before it runs. This is why the callers read editor
                        ' values first.
                        metaMisc.ParameterSubstitute(Connect1, SetList, Parameters, False)
                        dtParameters = New dbTable(Connect1, SetList, "", True, False, fstr, Nothing).DataTable
                    ElseIf Connect2 <> "" Then
                        metaMisc.ParameterSubstitute(Connect2, SetList, Parameters, False)
                        dtParameters = New dbTable(Connect2, SetList, "", True, False, fstr, Nothing).DataTable
                    End If
                Else
                    If Connect2 <> "" Then
                        metaMisc.ParameterSubstitute(Connect2, SetList, Parameters, False)
                        dtParameters = New dbTable(Connect2, SetList, "", True, False, fstr, Nothing).DataTable
                    ElseIf Connect1 <> "" Then
                        metaMisc.ParameterSubstitute(Connect1, SetList, Parameters, False)
                        dtParameters = New dbTable(Connect1, SetList, "", True, False, fstr, Nothing).DataTable
                    End If
                End If
                ' A non-empty fstr after the dbTable call makes the function return Nothing
                ' instead of a partial table.
                If fstr <> "" Then
                    GetDataSource = Nothing
                    Exit Function
                End If

                If Not IsNothing(dtParameters) Then
                    ' Each query result gets a leading blank row shown as " ", so the user can
                    ' pick "no value". Tables with Value/Display or DrawingId/Display columns keep
                    ' their own column names.
                    If dtParameters.Columns.Contains("Value") AndAlso dtParameters.Columns.Contains("Display") Then
                        drTemp = dtParameters.NewRow
                        drTemp.Item("Value") = System.DBNull.Value
                        drTemp.Item("Display") = " "
                        dtParameters.Rows.InsertAt(drTemp, 0)
                    ElseIf dtParameters.Columns.Contains("DrawingId") AndAlso dtParameters.Columns.Contains("Display") Then
                        drTemp = dtParameters.NewRow
                        drTemp.Item("DrawingId") = System.DBNull.Value
                        drTemp.Item("Display") = " "
                        dtParameters.Rows.InsertAt(drTemp, 0)
                    ElseIf dtParameters.Columns.Count > 0 Then
                        drTemp = dtParameters.NewRow
                        drTemp.Item(0) = System.DBNull.Value
                        If dtParameters.Columns.Count > 1 Then
                            ' With two or more columns, an integer first column gets -1 in the
                            ' blank row instead of DBNull, and a string second column gets " ".
                            If dtParameters.Columns(0).DataType.Name = "Int16" OrElse dtParameters.Columns(0).DataType.Name = "Int32" OrElse dtParameters.Columns(0).DataType.Name = "Int64" Then
                                drTemp(0) = -1
                            Else
                                drTemp(0) = System.DBNull.Value
                            End If
                            If dtParameters.Columns(1).DataType.Name = "String" Then
                                drTemp(1) = " "
                            Else
                                drTemp(1) = DBNull.Value
                            End If
                        End If
                        dtParameters.Rows.InsertAt(drTemp, 0)
                        ' Columns are renamed through temporary names so that renaming column 0 to
                        ' "Value" cannot clash with a later column already called "Value" or
                        ' "Display".
                        If dtParameters.Columns.Count > 0 Then dtParameters.Columns.Item(0).ColumnName = "xxxxValue"
                        If dtParameters.Columns.Count > 1 Then dtParameters.Columns.Item(1).ColumnName = "xxxxDisplay"
                        If dtParameters.Columns.Count > 0 Then dtParameters.Columns.Item(0).ColumnName = "Value"
                        If dtParameters.Columns.Count > 1 Then dtParameters.Columns.Item(1).ColumnName = "Display"

                        ' Builds the shown text of each row. Columns from index 2 on are appended
                        ' with " - ", skipping DBNull and Boolean cells.
                        If dtParameters.Columns.Count > 1 Then
                            For Each drv In dtParameters.Rows
                                ' For Guid keys, only the extra columns are appended. The key
                                ' itself is never added to the text.
                                If dtParameters.Columns("Value").DataType Is GetType(System.Guid) Then
                                    For i = 2 To dtParameters.Columns.Count - 1
                                        If IsDBNull(drv(i)) Then
                                            'DBNUll
                                        ElseIf TypeOf drv(i) Is Boolean Then
                                        Else
                                            drv("Display") = Nz(drv("Display"), "") + " - " + drv(i).ToString
                                        End If
                                    Next
                                ElseIf IsDBNull(drv("Display")) And Not IsDBNull(drv("Value")) Then
                                    ' A row without display text shows its value instead. For
                                    ' example, value 12 with DBNull display shows "12".
                                    drv("Display") = (Nz(drv("Value"), "")).ToString()
                                ElseIf Not IsDBNull(drv("Value")) Then
                                    ' For non-Guid values, extra columns are appended first, and
                                    ' then the value is added in brackets unless the text already
                                    ' shows it.
                                    For i = 2 To dtParameters.Columns.Count - 1
                                        If IsDBNull(drv(i)) Then
                                            'DBNUll
                                        ElseIf TypeOf drv(i) Is Boolean Then
                                        Else
                                            drv("Display") = Nz(drv("Display"), "") + " - " + drv(i).ToString
                                        End If
                                    Next
                                    If TypeOf drv("Value") Is Guid Then
                                    Else
                                        Dim querystr As String = Nz(drv("Value"), "").ToString, listdisp As String = Nz(drv("Display"), "").ToString

                                        ' Value 12 with display "Pump" becomes "Pump   (12)".
                                        ' Displays "12", "12: Pump" or "12 - Pump" stay as they
                                        ' are, and the comparisons ignore case.
                                        If querystr = listdisp Then
                                            'Mske ikke noget:
                                        ElseIf InStr(listdisp, querystr + ":", vbTextCompare) Or InStr(listdisp, querystr + " - ", vbTextCompare) Then
                                            'Mske ikke noget:
                                        Else
                                            drv("Display") = Nz(drv("Display"), "") + "   (" + querystr + ")"
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Else
                ' A literal list always yields two columns and gets no blank row.
                dtParameters.Columns.Add("Value")
                dtParameters.Columns.Add("Display")
                Dim sCombo() = Combo.Split(";")
                ' Items are read in pairs. "1;Red;2;Blue" gives two rows, while a trailing
                ' unpaired entry, as in "1;Red;2", is dropped.
                For f = 0 To sCombo.Length - 1 Step 2
                    If f = sCombo.Length - 1 Then
                        Exit For
                    End If
                    drTemp = dtParameters.NewRow
                    drTemp.Item(0) = sCombo(f)
                    drTemp.Item(1) = sCombo(f + 1)
                    dtParameters.Rows.Add(drTemp)
                Next
            End If
            Return dtParameters
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Cascades a selection: every other drop-down whose Combo text mentions this parameter's name
    ''' is reloaded with items computed from the new values.
    ''' </summary>
    Private Sub RadDropDownList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs)
        Dim Cbx As RadDropDownList, dRow As metaParameter, Pr As metaParameter, cbp As RadDropDownList, drTemp As DataRow
        Dim dtParameters As DataTable
        Try
            Cbx = CType(sender, RadDropDownList)
            dRow = CType(Cbx.Tag, metaParameter)
            For Each Pr In Parameters
                If Pr.Combo <> "" Then
                    ' References are found by case-insensitive substring search for the name after
                    ' "&" or "@", with or without square brackets.
                    If InStr(Pr.Combo, "&" + dRow.Parameter, vbTextCompare) > 0 Or InStr(Pr.Combo, "@" + dRow.Parameter, vbTextCompare) > 0 Or
                       InStr(Pr.Combo, "&[" + dRow.Parameter + "]", vbTextCompare) > 0 Or InStr(Pr.Combo, "@[" + dRow.Parameter + "]", vbTextCompare) > 0 Then
                        ' Only parameters whose ParameterId is below the dependent one are read
                        ' back, so the query is substituted with the values of the parameters
                        ' before it.
                        GetValues(Pr.ParameterId)
                        cbp = control.Controls("ParameterValue" + Pr.ParameterId.ToString)
                        ' The old items are discarded, so any earlier selection in the dependent
                        ' list is lost.
                        cbp.Items.Clear()
                        dtParameters = GetDataSource(Pr.Combo)
                        If dtParameters.Columns.Count = 1 Then
                            For Each drTemp In dtParameters.Rows
                                cbp.Items.Add(New RadListDataItem(CStr(Nz(drTemp("Value"), "")), drTemp("Value")))
                            Next
                        Else
                            For Each drTemp In dtParameters.Rows
                                cbp.Items.Add(New RadListDataItem(CStr(Nz(drTemp("Display"), "")), drTemp("Value")))
                            Next
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Double-clicking a drop-down reads every editor's value and rebinds that list to a freshly
    ''' built table. This refreshes lists whose queries depend on values typed since Refresh.
    ''' </summary>
    Private Sub RadDropDownList_MouseDoubleClick(sender As Object, e As Telerik.WinControls.NCMouseEventArgs)
        Dim Cbx As RadDropDownList, Pr As metaParameter
        Try
            Cbx = CType(sender, RadDropDownList)
            For Each Pr In Parameters
                If Pr.Combo <> "" And Cbx.Name = "ParameterValue" + Pr.ParameterId.ToString Then
                    GetValues()

                    ' Binds through DataSource rather than adding items, and the loop stops at the
                    ' first parameter whose key matches the list.
                    Cbx.DataSource = GetDataSource(Pr.Combo)
                    Exit For
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Re-applies the width rule for text boxes and drop-downs after the host changes size. Check
    ''' boxes and date pickers keep their size. With host width 500, ValueLeft 200 and ValueRight
    ''' 20, the width becomes 280.
    ''' </summary>
    Public Sub Resize()
        Dim Prm As metaParameter, Cnt As Object
        Try
            For Each Prm In Parameters
                Cnt = control.Controls("ParameterValue" + Prm.ParameterId.ToString)
                If Not IsNothing(Cnt) Then
                    If Cnt.GetType Is GetType(RadCheckBox) Then

                    ElseIf Cnt.GetType Is GetType(RadTextBox) Then
                        CType(Cnt, RadTextBox).Width = control.width - ValueLeft - ValueRight
                    ElseIf Cnt.GetType Is GetType(RadDropDownList) Then
                        CType(Cnt, RadDropDownList).Width = control.width - ValueLeft - ValueRight
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies each editor's contents into Value and Text of its parameter. Index limits the copy to
    ''' parameters with ParameterId below it, and the default reads IDs below 999.
    ''' </summary>
    Public Sub GetValues(Optional Index As Integer = 999)
        Dim Cnt As Object, Prm As metaParameter
        Try
            For Each Prm In Parameters
                ' Unnamed parameters and parameters without an editor on the host are skipped.
                If Prm.Parameter <> "" And Prm.ParameterId < Index Then
                    If control.Controls.IndexOfKey("ParameterValue" + Prm.ParameterId.ToString) > -1 Then

                        Cnt = control.Controls("ParameterValue" + Prm.ParameterId.ToString)
                        If Cnt.GetType Is GetType(RadCheckBox) Then
                            Prm.Value = CType(Cnt, RadCheckBox).Checked
                            Prm.Text = CType(Cnt, RadCheckBox).Checked.ToString
                        ElseIf Cnt.GetType Is GetType(RadTextBox) Then
                            Prm.Value = CType(Cnt, RadTextBox).Text
                            Prm.Text = Trim(CType(Cnt, RadTextBox).Text)
                        ElseIf Cnt.GetType Is GetType(RadDateTimePicker) Then
                            Prm.Value = CType(Cnt, RadDateTimePicker).Value
                            Prm.Text = Trim(CType(Cnt, RadDateTimePicker).Text)
                        ElseIf Cnt.GetType Is GetType(RadDropDownList) Then
                            ' When no item is selected but text was typed into the list, the typed
                            ' text becomes the value. Empty text leaves Value as Nothing.
                            Prm.Value = CType(Cnt, RadDropDownList).SelectedValue
                            Prm.Text = Trim(CType(Cnt, RadDropDownList).Text)
                            If IsNothing(Prm.Value) Then
                                If Prm.Text = "" Then
                                Else
                                    Prm.Value = Prm.Text
                                End If
                            End If
                        End If
                        ' For BoreholeNoList, the comma-separated entry is rewritten by
                        ' GetDGUNrList, and Value and Text both receive the result.
                        If Prm.Parameter = "BoreholeNoList" Then
                            Prm.Text = GetDGUNrList(Prm.Text)
                            Prm.Value = Prm.Text
                        End If
                    End If

                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Turns a comma-separated list into a quoted, comma-separated list. Each part goes through
    ''' getDGUnr, loses at most one leading and one trailing quote, has its remaining quotes doubled
    ''' and is wrapped in quotes.
    ''' </summary>
    Private Function GetDGUNrList(fldv As String) As String
        Dim file As String, fs As String
        Try
            file = ""
            Dim names() As String = fldv.Split(",")
            For k As Integer = 0 To names.Length - 1
                fs = names(k)
                fs = getDGUnr(fs)
                If Mid(fs, 1, 1) = "'" Then
                    fs = Mid(fs, 2)
                End If
                If Len(fs) > 0 AndAlso Mid(fs, Len(fs), 1) = "'" Then
                    fs = Mid(fs, 1, Len(fs) - 1)
                End If
                ' If getDGUnr returns x and y'z for the two parts, the result is 'x','y''z'. A
                ' failure shows the exception and returns an empty string.
                fs = "'" + Replace(fs, "'", "''") + "'"
                If file <> "" Then
                    file = file + ","
                End If
                file = file + fs
            Next
            GetDGUNrList = file
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Writes the parameter values into their editors. It first normalises Value by DataType,
    ''' writing the normalised value back into the parameter itself.
    ''' </summary>
    Public Sub PutValues()
        'Os fylder skemaet ud:
        Dim Cnt As Object, Prm As metaParameter
        Try
            For Each Prm In Parameters
                If Prm.Parameter <> "" Then
                    If control.Controls.IndexOfKey("ParameterValue" + Prm.ParameterId.ToString) > -1 Then
                        Cnt = control.Controls("ParameterValue" + Prm.ParameterId.ToString)
                        ' Numeric types fall back to -999, Date to #1/1/1900#, Guid to Guid.Empty
                        ' (as text unless the value already is a Guid), and Boolean goes through
                        ' bz.
                        If Prm.DataType = "String" Then
                            Prm.Value = Nz(Prm.Value, Nz(Prm.DefaultValue, "")).ToString
                        ElseIf Prm.DataType = "Integer" Or Prm.DataType = "Long" Or Prm.DataType = "Single" Or Prm.DataType = "Double" Then
                            Prm.Value = Nz(Prm.Value, Prm.DefaultValue, -999)
                        ElseIf Prm.DataType = "Guid" Then
                            If TypeOf Prm.Value Is Guid Then
                                Prm.Value = Nz(Prm.Value, Prm.DefaultValue, Guid.Empty)
                            Else
                                Prm.Value = Nz(Prm.Value, Prm.DefaultValue, Guid.Empty.ToString)
                            End If
                        ElseIf Prm.DataType = "Date" Then
                            Prm.Value = Nz(Prm.Value, Prm.DefaultValue, #1/1/1900#)
                        ElseIf Prm.DataType = "Boolean" Then
                            Prm.Value = bz(Prm.Value, False)
                        Else
                            Prm.Value = Nz(Prm.Value, Prm.DefaultValue)
                        End If
                        ' Nothing or empty values leave the editor as Refresh set it.
                        If IsNothing(Prm.Value) Then
                        ElseIf CStr(Prm.value.ToString) = "" Then
                        ElseIf Cnt.GetType Is GetType(RadCheckBox) Then
                            CType(Cnt, RadCheckBox).Checked = Prm.Value
                        ElseIf Cnt.GetType Is GetType(RadTextBox) Then
                            CType(Cnt, RadTextBox).Text = Prm.Value.ToString
                        ElseIf Cnt.GetType Is GetType(RadDateTimePicker) Then
                            CType(Cnt, RadDateTimePicker).Text = Prm.Value.ToString
                        ElseIf Cnt.GetType Is GetType(RadDropDownList) Then
                            Dim Cbp As RadDropDownList = CType(Cnt, RadDropDownList)
                            ' The value is converted to the item value type first, so a Guid or
                            ' Integer key matches items whose values came from typed columns.
                            If Prm.DataType = "Guid" Then
                                Cbp.SelectedValue = Guid.Parse(Prm.Value.ToString())
                            ElseIf Prm.DataType = "Integer" Then
                                Cbp.SelectedValue = CInt(Prm.Value)
                            ElseIf Prm.DataType = "Long" Then
                                Cbp.SelectedValue = CLng(Prm.Value)
                            Else
                                Cbp.SelectedValue = Prm.Value
                            End If
                            ' If typed matching selected nothing, the code falls back to comparing
                            ' string forms. For example, "5" selects an item whose value is the
                            ' integer 5.
                            If IsNothing(Cbp.SelectedValue) OrElse IsDBNull(Cbp.SelectedValue) OrElse CStr(Cbp.SelectedValue.ToString) = "" Then
                                For Each item As RadListDataItem In Cbp.Items
                                    If CStr(item.Value.ToString) = CStr(Prm.Value.ToString) Then
                                        item.Selected = True
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
