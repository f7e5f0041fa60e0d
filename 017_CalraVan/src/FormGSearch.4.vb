' Keeps the search form's filter inputs in step with their checkboxes and fills dependent lists
' from the database. Each checkbox handler ends by calling Adjust, which enables an input only
' while its checkbox is ticked and then calls SetBGColor to shade it white or light gray. Choosing
' a project reloads its phases, points and selections, and then runs the point handler to reload
' intakes. The two parameter lists mirror each other's selection through a Tag guard and add the
' chosen value to the comma-separated Parameters text. Option Compare Text makes the string
' comparisons here case-insensitive, including the Tag checks.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Windows


Partial Public Class FormGSearch
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Recomputes the state of every filter input from its checkbox, so any handler can call it
    ''' after any change. Enabled is always set before SetBGColor because SetBGColor reads Enabled
    ''' to pick the color.
    ''' </summary>
    Private Sub Adjust()
        Try
            RegionList.Enabled = cRegion.Checked
            SetBGColor(RegionList)

            MunicipalityList.Enabled = cMunicipality.Checked
            SetBGColor(MunicipalityList)

            ProjectList.Enabled = cProject.Checked
            SetBGColor(ProjectList)

            ProjectPhaseList.Enabled = cProjectPhase.Checked
            SetBGColor(ProjectPhaseList)

            PointList.Enabled = cPoint.Checked
            SetBGColor(PointList)

            PointTypeList.Enabled = cPointType.Checked
            SetBGColor(PointTypeList)

            CoordinatesList.Enabled = cCoordinates.Checked
            SetBGColor(CoordinatesList)

            CoordinateBoundaries.enabled = cCoordinateBoundaries.checked
            setBGColor(CoordinateBoundaries)

            IntakeList.Enabled = cIntake.Checked
            SetBGColor(IntakeList)

            AquiferList.Enabled = cAquifer.Checked
            SetBGColor(AquiferList)

            SelectionList.Enabled = cSelection.Checked
            SetBGColor(SelectionList)

            MediumList.Enabled = cMedium.Checked
            SetBGColor(MediumList)

            PurposeList.Enabled = cPurpose.Checked
            SetBGColor(PurposeList)

            StartDate.Enabled = cStartDate.Checked
            SetBGColor(StartDate)

            EndDate.Enabled = cEndDate.Checked
            SetBGColor(EndDate)

            ' A single checkbox, cParameter, governs both ParameterList and ParameterList2.
            ParameterList.Enabled = cParameter.Checked
            SetBGColor(ParameterList)

            ParameterList2.Enabled = cParameter.Checked
            SetBGColor(ParameterList2)

            GroupList.Enabled = cGroup.Checked
            SetBGColor(GroupList)

            Parameters.Enabled = cParameters.Checked
            SetBGColor(Parameters)

            MinusGroupList.Enabled = cMinusGroup.Checked
            SetBGColor(MinusGroupList)

            MinusParameters.Enabled = cMinusParameters.Checked
            SetBGColor(MinusParameters)

            UnitList.Enabled = cUnit.Checked
            SetBGColor(UnitList)

            AttributeList.Enabled = cAttribute.Checked
            SetBGColor(AttributeList)

            Criteria.Enabled = cCriteria.Checked
            SetBGColor(Criteria)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Control is untyped, so the calls are late-bound. The color goes on the first child of the
    ''' first child of the control's root element. A control without that element structure raises
    ''' an error, which the Catch ignores, so the control keeps its old color.
    ''' </summary>
    Sub SetBGColor(ByVal Control)
        Try
            If Control.Enabled Then
                Control.RootElement.Children(0).Children(0).BackColor = Color.White
            Else
                Control.RootElement.Children(0).Children(0).BackColor = Color.LightGray
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every plain checkbox handler below only calls Adjust, which rebuilds the state of the whole
    ''' form rather than just the toggled input.
    ''' </summary>
    Private Sub cRegion_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cRegion.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cMunicipality_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cMunicipality.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cProject_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cProject.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cProjectPhase_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cProjectPhase.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cPoint_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cPoint.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cPointType_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cPointType.ToggleStateChanged
        Adjust()
    End Sub

    ''' <summary>
    ''' cCoordinates and cCoordinateBoundaries are kept in the same state. Ticking one sets the
    ''' other, whose handler then writes back a value that already matches.
    ''' </summary>
    Private Sub cCoordinates_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cCoordinates.ToggleStateChanged
        cCoordinateBoundaries.Checked = cCoordinates.Checked
        Adjust()
    End Sub
    Private Sub cCoordinateBoundaries_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cCoordinateBoundaries.ToggleStateChanged
        cCoordinates.Checked = cCoordinateBoundaries.Checked
        Adjust()
    End Sub

    Private Sub cIntake_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cIntake.ToggleStateChanged
        Adjust()
    End Sub
    Private Sub cAquifer_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cAquifer.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cSelection_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cSelection.ToggleStateChanged
        Adjust()
    End Sub

    ''' <summary>
    ''' Adjust has no line for cActive, so toggling it only refreshes the other inputs.
    ''' </summary>
    Private Sub cActive_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cActive.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cMedia_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cMedium.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cPurpose_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cPurpose.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cStartDate_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cStartDate.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cEndDate_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cEndDate.ToggleStateChanged
        Adjust()
    End Sub

    ''' <summary>
    ''' cParameter, cParameters and cGroup exclude one another. Ticking one unticks the other two,
    ''' and each of those raises its own handler and Adjust. Unticking one leaves the others alone,
    ''' so all three may be off at once.
    ''' </summary>
    Private Sub cParameter_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cParameter.ToggleStateChanged
        If (cParameter.Checked) Then
            cParameters.Checked = False
            cGroup.Checked = False
        End If
        Adjust()
    End Sub

    Private Sub cParameters_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cParameters.ToggleStateChanged
        If (cParameters.Checked) Then
            cParameter.Checked = False
            cGroup.Checked = False
        End If
        Adjust()
    End Sub

    Private Sub cGroup_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cGroup.ToggleStateChanged
        If (cGroup.Checked) Then
            cParameter.Checked = False
            cParameters.Checked = False
        End If
        Adjust()
    End Sub

    Private Sub cUnit_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cUnit.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cCriteria_ToggleStateChanged(sender As Object, args As Telerik.WinControls.UI.StateChangedEventArgs) Handles cCriteria.ToggleStateChanged
        Adjust()
    End Sub


    ''' <summary>
    ''' Runs only when the selected value is a Guid, so a null or other value leaves the dependent
    ''' lists as they were. Phases, points and selections are loaded for that project, each ordered
    ''' as its query states.
    ''' </summary>
    Private Sub ProjectList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ProjectList.SelectedIndexChanged
        Dim SQLString As String = ""
        Try

            If (TypeOf (ProjectList.SelectedValue) Is Guid) Then
                Dim ProjectId As Guid = ProjectList.SelectedValue
                Dim dtPat As DataTable = New DBUtilities.dbTable(ConnectData, "SELECT * FROM ProjectPhases WHERE ProjectId = {" & ProjectId.ToString & "} ORDER BY PhaseStart, Phase",
                    "ProjectPhases", True, False, SQLString, Nothing).DataTable
                ProjectPhaseList.DataSource = dtPat
                ProjectPhaseList.ValueMember = "PhaseId"
                ProjectPhaseList.DisplayMember = "Phase"

                Dim dtPont As DataTable = New DBUtilities.dbTable(ConnectData, "SELECT * FROM Points WHERE ProjectId = {" & ProjectId.ToString & "} ORDER BY PointNo",
                    "Points", True, False, SQLString, Nothing).DataTable
                PointList.DataSource = dtPont
                PointList.ValueMember = "PointId"
                PointList.DisplayMember = "PointNo"

                ' Called directly so the intake list follows the point list's new current item
                ' after rebinding, using the same sender and event arguments.
                PointList_SelectedIndexChanged(sender, e)

                Dim dtSel As DataTable = New DBUtilities.dbTable(ConnectData, "SELECT * FROM Selections WHERE ProjectId = {" & ProjectId.ToString & "} ORDER BY Selection",
                    "Selections", True, False, SQLString, Nothing).DataTable

                ' Add display list
                dtSel.Columns.Add("Display")
                ' The added Display column joins the Selection and Description values with " - ",
                ' and SelectionList shows that text while keeping SelectionId as its value.
                For Each row In dtSel.Rows
                    row("Display") = Utilities.Strings.nz(row("Selection"), "?") + " - " + CStr(Utilities.Strings.nz(row("Description"), ""))
                Next

                SelectionList.DataSource = dtSel
                SelectionList.ValueMember = "SelectionId"
                SelectionList.DisplayMember = "Display"

            End If


        Catch ex As Exception
            ' A failure in any of the three loads ends the handler here and shows the full
            ' exception text. Lists bound before the failure keep their new data.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Reloads IntakeList for the point whose Guid is selected. The project handler also calls this
    ''' method right after it rebinds PointList.
    ''' </summary>
    Private Sub PointList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles PointList.SelectedIndexChanged
        Dim SQLString As String = ""
        Try

            If (TypeOf (PointList.SelectedValue) Is Guid) Then

                Dim PointId As Guid = PointList.SelectedValue
                Dim dtInta As DataTable = New DBUtilities.dbTable(ConnectData, "SELECT * FROM Intakes WHERE PointId = {" & PointId.ToString & "} ORDER BY IntakeNo",
                    "Intakes", True, False, SQLString, Nothing).DataTable
                IntakeList.DataSource = dtInta
                IntakeList.ValueMember = "IntakeId"
                IntakeList.DisplayMember = "IntakeNo"

            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' ParameterList and ParameterList2 select the same parameter. While one list sets the other's
    ''' SelectedValue, the other's Tag is "InActive". Its handler returns at once, so the two
    ''' handlers do not call each other in a loop.
    ''' </summary>
    Private Sub ParameterList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ParameterList.SelectedIndexChanged
        Dim str As String
        Dim NewStr As String
        Try
            If ParameterList.Tag = "InActive" Then Return

            ' Only an Integer value is added, so a null or other value changes nothing. The value
            ' goes into the comma-separated Parameters text. Empty text becomes just that value.
            If (TypeOf (ParameterList.SelectedValue) Is Integer) Then
                ParameterList2.Tag = "InActive"
                ParameterList2.SelectedValue = ParameterList.SelectedValue
                ParameterList2.Tag = "Active"
                str = ParameterList.SelectedValue
                NewStr = Trim(Parameters.Text)
                Utilities.Strings.change(NewStr, " ,", ",")
                Utilities.Strings.change(NewStr, ", ", ",")
                If NewStr = "" Then
                    NewStr = str
                Else
                    ' Both strings are wrapped in commas so that only whole entries match. With
                    ' text "112,7", selecting 12 finds no ",12," in ",112,7," and gives
                    ' "112,7,12". Selecting 7 finds ",7," and leaves the text unchanged.
                    If InStr("," & NewStr & ",", "," & str & ",", CompareMethod.Text) > 0 Then
                    Else
                        NewStr = NewStr & "," & str
                    End If
                End If
                Parameters.Text = NewStr
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the ParameterList handler, with the roles of the two lists swapped. It uses the
    ''' same Tag guard and the same rule for adding to the Parameters text.
    ''' </summary>
    Private Sub ParameterList2_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ParameterList2.SelectedIndexChanged
        Dim str As String
        Dim NewStr As String
        Try
            If ParameterList2.Tag = "InActive" Then Return

            If (TypeOf (ParameterList2.SelectedValue) Is Integer) Then
                ParameterList.Tag = "InActive"
                ParameterList.SelectedValue = ParameterList2.SelectedValue
                ParameterList.Tag = "Active"
                str = ParameterList2.SelectedValue
                NewStr = Trim(Parameters.Text)
                Utilities.Strings.change(NewStr, " ,", ",")
                Utilities.Strings.change(NewStr, ", ", ",")
                If NewStr = "" Then
                    NewStr = str
                Else
                    ' Same whole-entry check as above. A value already in the text, in any letter
                    ' case, is not added a second time.
                    If InStr("," & NewStr & ",", "," & str & ",", CompareMethod.Text) > 0 Then
                    Else
                        NewStr = NewStr & "," & str
                    End If
                End If
                Parameters.Text = NewStr
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
