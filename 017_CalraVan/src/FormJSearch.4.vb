' Keeps the search form's filter controls in step with the checkboxes that switch each filter on
' or off, and fills the dependent borehole, intake and compound group lists from database queries
' as selections change. Every checkbox handler ends in Adjust, which enables or disables each
' input to match its checkbox and greys disabled ones through SetBGColor. Paired single and
' multiple variants of the same filter are kept mutually exclusive by their handlers. A locality
' selection loads boreholes, which in turn loads intakes, and picking a compound number appends it
' to a comma-separated group text. Text comparison mode makes string equality and InStr here
' ignore case.
Option Compare Text

Imports DBUtilities
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data

Partial Public Class FormJSearch
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Recomputes the whole form state at once instead of touching only the toggled control, so it
    ''' can be called from any handler in any order and gives the same result.
    ''' </summary>
    Private Sub Adjust()
        Try
            ' Each input is enabled only while its checkbox is checked, and its background is
            ' refreshed straight after. Because the Catch below is empty, an exception on one row
            ' leaves every later row in its old state with no message.
            RegionList.Enabled = cRegion.Checked
            SetBGColor(RegionList)
            MunicipalityList.Enabled = cMunicipality.Checked
            SetBGColor(MunicipalityList)
            LocalityList.Enabled = cLocality.Checked
            SetBGColor(LocalityList)
            ProjectPhaseList.Enabled = cProjectPhase.Checked
            SetBGColor(ProjectPhaseList)
            CompanyTypeList.Enabled = cCompanyType.Checked
            SetBGColor(CompanyTypeList)
            CompanyTypes.Enabled = cCompanyTypes.Checked
            SetBGColor(CompanyTypes)
            DRWPlantList.Enabled = cDRWPlant.Checked
            SetBGColor(DRWPlantList)
            DRWPlants.Enabled = cDRWPlants.Checked
            SetBGColor(DRWPlants)
            MeasuringstationList.Enabled = cMeasuringstation.Checked
            SetBGColor(MeasuringstationList)
            BoreholeList.Enabled = cBorehole.Checked
            SetBGColor(BoreholeList)
            Boreholes.Enabled = cBoreholes.Checked
            SetBGColor(Boreholes)
            IntakeList.Enabled = cIntake.Checked
            SetBGColor(IntakeList)
            IntakeUsageList.Enabled = cIntakeUsage.Checked
            SetBGColor(IntakeUsageList)
            IntakeUsages.Enabled = cIntakeUsages.Checked
            SetBGColor(IntakeUsages)
            SampleSiteList.Enabled = cSampleSite.Checked
            SetBGColor(SampleSiteList)
            CoordinateBoundaries.Enabled = cCoordinateBoundaries.Checked
            SetBGColor(CoordinateBoundaries)
            ActiveList.Enabled = cActive.Checked
            SetBGColor(ActiveList)
            PurposeList.Enabled = cPurpose.Checked
            SetBGColor(PurposeList)
            Purposes.Enabled = cPurposes.Checked
            SetBGColor(Purposes)
            ExtentList.Enabled = cExtent.Checked
            SetBGColor(ExtentList)
            Extents.Enabled = cExtents.Checked
            SetBGColor(Extents)
            StartDate.Enabled = cStartDate.Checked
            SetBGColor(StartDate)
            EndDate.Enabled = cEndDate.Checked
            SetBGColor(EndDate)
            StatusList.Enabled = cStatus.Checked
            SetBGColor(StatusList)
            CompoundNoList.Enabled = cCompoundNo.Checked
            SetBGColor(CompoundNoList)
            CompoundNoGroups.Enabled = cCompoundNos.Checked
            SetBGColor(CompoundNoGroups)
            UnitList.Enabled = cUnit.Checked
            SetBGColor(UnitList)
            Criteria.Enabled = cCriteria.Checked
            SetBGColor(Criteria)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Takes Object so any control can be passed; member access is late bound and resolved at run
    ''' time.
    ''' </summary>
    Public Sub SetBGColor(Control As Object)
        Try
            ' Reads Enabled after Adjust has set it, so the color always follows the current
            ' state: white when enabled, light grey when disabled.
            If Control.Enabled Then
                ' Colors the first child of the first child of the control's root element.
                ' Controls whose element tree lacks that path throw here, and the empty Catch
                ' leaves their color unchanged.
                Control.RootElement.Children(0).Children(0).BackColor = Color.White
            Else
                Control.RootElement.Children(0).Children(0).BackColor = Color.LightGray
            End If
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Single checkboxes with no partner only need the form state refreshed.
    ''' </summary>
    Private Sub cRegion_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cRegion.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cMunicipality_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cMunicipality.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cLocality_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cLocality.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cProjectPhase_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cProjectPhase.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cCompanyType_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cCompanyType.ToggleStateChanged
        ' Checking one of a single/multiple pair unchecks its partner. That assignment raises the
        ' partner's own handler, which finds its box unchecked, skips its If and just calls
        ' Adjust, so no loop forms. Example: checking cCompanyType while cCompanyTypes is on runs
        ' Adjust twice, once from each handler, ending with only CompanyTypeList enabled.
        If cCompanyType.Checked Then cCompanyTypes.Checked = False
        Adjust()
    End Sub

    Private Sub cCompanyTypes_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cCompanyTypes.ToggleStateChanged
        If cCompanyTypes.Checked Then cCompanyType.Checked = False
        Adjust()
    End Sub

    Private Sub cDRWPlant_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cDRWPlant.ToggleStateChanged
        If cDRWPlant.Checked Then cDRWPlants.Checked = False
        Adjust()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to cDRWPlants and is the partner of cDRWPlant above.
    ''' </summary>
    Private Sub cPlantIdList_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cDRWPlants.ToggleStateChanged
        If cDRWPlants.Checked Then cDRWPlant.Checked = False
        Adjust()
    End Sub

    Private Sub cMeasuringstation_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cMeasuringstation.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cBorehole_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cBorehole.ToggleStateChanged
        If cBorehole.Checked Then cBoreholes.Checked = False
        Adjust()
    End Sub

    Private Sub cBoreholes_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cBoreholes.ToggleStateChanged
        If cBoreholes.Checked Then cBorehole.Checked = False
        Adjust()
    End Sub

    Private Sub cIntake_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cIntake.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cIntakeUsage_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cIntakeUsage.ToggleStateChanged
        If cIntakeUsage.Checked Then cIntakeUsages.Checked = False
        Adjust()
    End Sub

    Private Sub cIntakeUsages_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cIntakeUsages.ToggleStateChanged
        If cIntakeUsages.Checked Then cIntakeUsage.Checked = False
        Adjust()
    End Sub

    Private Sub cSampleSite_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cSampleSite.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cCoordinateBoundaries_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cCoordinateBoundaries.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cActive_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cActive.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cPurpose_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cPurpose.ToggleStateChanged
        If cPurpose.Checked Then cPurposes.Checked = False
        Adjust()
    End Sub

    Private Sub cPurposes_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cPurposes.ToggleStateChanged
        If cPurposes.Checked Then cPurpose.Checked = False
        Adjust()
    End Sub


    Private Sub cExtent_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cExtent.ToggleStateChanged
        If cExtent.Checked Then cExtents.Checked = False
        Adjust()
    End Sub

    Private Sub cExtents_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cExtents.ToggleStateChanged
        If cExtents.Checked Then cExtent.Checked = False
        Adjust()
    End Sub

    Private Sub cStartDate_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cStartDate.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cEndDate_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cEndDate.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cStatus_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cStatus.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cCompoundNo_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cCompoundNo.ToggleStateChanged
        If cCompoundNo.Checked Then cCompoundNos.Checked = False
        Adjust()
    End Sub

    Private Sub cCompoundNos_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cCompoundNos.ToggleStateChanged
        If cCompoundNos.Checked Then cCompoundNo.Checked = False
        Adjust()
    End Sub

    Private Sub cUnit_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cUnit.ToggleStateChanged
        Adjust()
    End Sub

    Private Sub cCriteria_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles cCriteria.ToggleStateChanged
        Adjust()
    End Sub

    ''' <summary>
    ''' Fills the borehole list with the points of the selected locality, then refreshes intakes for
    ''' the new borehole selection.
    ''' </summary>
    Private Sub LocalityList_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles LocalityList.SelectedIndexChanged
        Dim ErrorText As String = ""
        Try
            ' Loads nothing when SelectedValue is of any other type, which includes Nothing when
            ' no row is selected; the borehole list then keeps its previous data.
            If TypeOf LocalityList.SelectedValue Is Integer Or TypeOf LocalityList.SelectedValue Is Long Then
                Dim ProjectId As Guid = LocalityList.SelectedValue
                ' Points are ordered by PointNo so the list shows them in that order. The id is
                ' written inside braces in the query text.
                Dim Data As DataTable = New dbTable(ConnectData, "SELECT * FROM Points WHERE ProjectId = {" + ProjectId.ToString + "} ORDER BY PointNo", "Points", True, False, ErrorText, Nothing).DataTable
                BoreholeList.DataSource = Data
                ' Binds PointId as the value and PointNo as the shown text of each borehole row.
                BoreholeList.ValueMember = "PointId"
                BoreholeList.DisplayMember = "PointNo"
                ' Calls the borehole handler directly, passing the same sender and args, so the
                ' intake list is refreshed for the newly bound borehole list in the same step.
                BoreholeList_SelectedIndexChanged(sender, e)
            End If
        Catch ex As Exception
            ' Any failure while querying or binding is shown in full in a message box, and the
            ' borehole list stays as it was.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Loads the intakes of the selected borehole, ordered by IntakeNo.
    ''' </summary>
    Private Sub BoreholeList_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles BoreholeList.SelectedIndexChanged
        Dim ErrorText As String = ""
        Try
            ' With text comparison mode, a Tag of "active" or "ACTIVE" also passes. Without a
            ' matching Tag the intake list is never reloaded from here.
            If BoreholeList.Tag = "Active" Then
                ' Only string values are used as the borehole number; values of other types leave
                ' the intake list unchanged.
                If TypeOf BoreholeList.SelectedValue Is String Then
                    ' Each single quote in the value is doubled so it stays inside the quoted
                    ' string literal of the query.
                    Dim Data As DataTable = New dbTable(ConnectData, "SELECT * FROM Intake WHERE BoreholeNo = '" + Replace(CStr(BoreholeList.SelectedValue), "'", "''") + "' ORDER BY IntakeNo", "Intake", True, False, ErrorText, Nothing).DataTable
                    IntakeList.DataSource = Data
                    ' IntakeNo serves as both the value and the shown text of each intake row.
                    IntakeList.ValueMember = "IntakeNo"
                    IntakeList.DisplayMember = "IntakeNo"
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a comma-separated list of compound numbers in CompoundNoGroups by appending each
    ''' newly selected number that is not already in it.
    ''' </summary>
    Private Sub ParameterList_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles CompoundNoList.SelectedIndexChanged
        Dim Id As String
        Try
            ' Accepts string or integer values; an integer is converted to text on assignment to
            ' Id.
            If TypeOf CompoundNoList.SelectedValue Is String OrElse TypeOf CompoundNoList.SelectedValue Is Integer Then
                Id = CompoundNoList.SelectedValue
                ' Only outer spaces are trimmed, so spaces inside the existing text stay part of
                ' the entries.
                Dim NewGroup As String = Trim(CompoundNoGroups.Text)
                ' An empty group text starts the list with the selected id alone.
                If NewGroup = "" Then
                    NewGroup = Id
                ElseIf InStr("," + NewGroup + ",", "," + Id + ",") > 0 Then
                Else
                    NewGroup = NewGroup + "," + Id
                End If
                ' The text is written back even when unchanged, so a duplicate selection leaves
                ' CompoundNoGroups exactly as it was.
                CompoundNoGroups.Text = NewGroup
            End If
        Catch ex As Exception
            ' A failure while reading the selection or writing the group text is shown in full in
            ' a message box, and the group text is left as it was.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
