' Builds the SQL WHERE string of the search form and prepares the form's lists. WSQL appends one
' condition, through GetAND and in a fixed order, for each checked criterion whose input has a
' value. Single choices come from the lists, and multiple ones come from text boxes through
' GetParameters. FormInit binds the export list from the page's metadata and the region and
' municipality lists from the data connection. It then sets the date range and calls Adjust last.
' The municipality list's Tag turns "Active" only after that list is bound and its first value is
' set.
Option Compare Text

Imports DBUtilities

Partial Public Class FormJSearch
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' The WHERE string from the checked criteria, joined with GetAND. bExecute hands it to the
    ''' page, bSQL to the SQL manager.
    ''' </summary>
    Private Function WSQL() As String
        Dim W As String = ""
        Try
            ' The region becomes a test on municipality numbers, using the list that RMList
            ' returns for the region, written out by GetIntegerList.
            If cRegion.Checked AndAlso Not IsNothing(RegionList.SelectedValue) Then W = GetAND(W) & "MUNICIPALITYNO2007 IN (" & GetIntegerList(RMList(CStr(RegionList.SelectedValue))) & ")"
            If cMunicipality.Checked AndAlso Not IsNothing(MunicipalityList.SelectedValue) Then W = GetAND(W) & "MUNICIPALITYNO2007 = " & Val(MunicipalityList.SelectedValue)
            If cLocality.Checked AndAlso Not IsNothing(LocalityList.SelectedValue) Then W = GetAND(W) & "LOCALITYID = " & Val(LocalityList.SelectedValue)
            If cCompanyType.Checked AndAlso Not IsNothing(CompanyTypeList.SelectedValue) Then W = GetAND(W) & "COMPANYTYPE = " & QuoteLiteral(CStr(CompanyTypeList.SelectedValue))
            ' A single choice and its text-box list have separate checkboxes; with both checked,
            ' both conditions are joined with AND, so only values meeting both remain.
            If cCompanyTypes.Checked AndAlso Trim(CompanyTypes.Text) <> "" Then W = GetAND(W) & "COMPANYTYPE IN (" & GetStringList(GetParameters(CompanyTypes.Text)) & ")"
            If cDRWPlant.Checked AndAlso Not IsNothing(DRWPlantList.SelectedValue) Then W = GetAND(W) & "PLANTID = " & Val(DRWPlantList.SelectedValue)
            If cDRWPlants.Checked AndAlso Trim(DRWPlants.Text) <> "" Then W = GetAND(W) & "PLANTID IN (" & GetIntegerList(GetParameters(DRWPlants.Text)) & ")"
            If cMeasuringstation.Checked AndAlso Not IsNothing(MeasuringstationList.SelectedValue) Then W = GetAND(W) & "MEASURINGSTATIONID = " & Val(MeasuringstationList.SelectedValue)
            ' Borehole numbers pass through GetDGUNr before quoting, and the typed list passes
            ' through GetDGUNrList.
            If cBorehole.Checked AndAlso Not IsNothing(BoreholeList.SelectedValue) Then W = GetAND(W) & "BOREHOLENO = " & QuoteLiteral(GetDGUNr(CStr(BoreholeList.SelectedValue)))
            If cBoreholes.Checked AndAlso Trim(Boreholes.Text) <> "" Then W = GetAND(W) & "BOREHOLENO IN (" & GetDGUNrList(GetParameters(Boreholes.Text)) & ")"
            If cIntake.Checked AndAlso Not IsNothing(IntakeList.SelectedValue) Then W = GetAND(W) & "INTAKENO = " & Val(IntakeList.SelectedValue)
            If cIntakeUsage.Checked AndAlso Not IsNothing(IntakeUsageList.SelectedValue) Then W = GetAND(W) & "INTAKEUSAGE = " & QuoteLiteral(CStr(IntakeUsageList.SelectedValue))
            If cIntakeUsages.Checked AndAlso Trim(IntakeUsages.Text) <> "" Then W = GetAND(W) & "INTAKEUSAGE IN (" & GetStringList(GetParameters(IntakeUsages.Text)) & ")"
            If cSampleSite.Checked AndAlso Not IsNothing(SampleSiteList.SelectedValue) Then W = GetAND(W) & "SAMPLESITEID = " & Val(SampleSiteList.SelectedValue)
            If cCoordinateBoundaries.Checked AndAlso Trim(CoordinateBoundaries.Text) <> "" Then
                Dim X1, Y1, X2, Y2 As Double
                GetCoordinates(CoordinateBoundaries.Text, X1, Y1, X2, Y2)
                ' Min and Max order each axis, so the corners can come in either order: X1 = 500
                ' and X2 = 200 give XUTM >= 200 AND XUTM <= 500.
                W = GetAND(W) & "XUTM >= " & Str(Math.Min(X1, X2)) & " AND XUTM <= " & Str(Math.Max(X1, X2)) &
                    " AND YUTM >= " & Str(Math.Min(Y1, Y2)) & " AND YUTM <= " & Str(Math.Max(Y1, Y2))
            End If
            ' ACTIVE is compared as a number; Val turns text that does not start with a number
            ' into 0.
            If cActive.Checked AndAlso Not IsNothing(ActiveList.SelectedValue) Then W = GetAND(W) & "ACTIVE = " & Val(ActiveList.SelectedValue)
            If cPurpose.Checked AndAlso Not IsNothing(PurposeList.SelectedValue) Then W = GetAND(W) & "PURPOSE = " & QuoteLiteral(CStr(PurposeList.SelectedValue))
            If cPurposes.Checked AndAlso Trim(Purposes.Text) <> "" Then W = GetAND(W) & "PURPOSE IN (" & GetStringList(GetParameters(Purposes.Text)) & ")"
            If cExtent.Checked AndAlso Not IsNothing(ExtentList.SelectedValue) Then W = GetAND(W) & "EXTENT = " & QuoteLiteral(CStr(ExtentList.SelectedValue))
            If cExtents.Checked AndAlso Trim(Extents.Text) <> "" Then W = GetAND(W) & "EXTENT IN (" & GetStringList(GetParameters(Extents.Text)) & ")"
            If cStartDate.Checked Then W = GetAND(W) & "SAMPLEDATE >= " & QuoteLiteral(Format(StartDate.Value, "yyyy-MM-dd"))
            If cEndDate.Checked Then W = GetAND(W) & "SAMPLEDATE <= " & QuoteLiteral(Format(EndDate.Value, "yyyy-MM-dd"))
            If cStatus.Checked AndAlso Not IsNothing(StatusList.SelectedValue) Then W = GetAND(W) & "STATUS = " & QuoteLiteral(CStr(StatusList.SelectedValue))
            If cCompoundNo.Checked AndAlso Not IsNothing(CompoundNoList.SelectedValue) Then W = GetAND(W) & "COMPOUNDNO = " & Val(CompoundNoList.SelectedValue)
            If cCompoundNos.Checked AndAlso Trim(CompoundNoGroups.Text) <> "" Then W = GetAND(W) & "COMPOUNDNO IN (" & GetIntegerList(GetParameters(CompoundNoGroups.Text)) & ")"
            If cUnit.Checked AndAlso Not IsNothing(UnitList.SelectedValue) Then W = GetAND(W) & "UNIT = " & QuoteLiteral(CStr(UnitList.SelectedValue))
            ' The brackets keep an OR in the free text from joining the surrounding ANDs.
            If cCriteria.Checked AndAlso Trim(Criteria.Text) <> "" Then W = GetAND(W) & "(" & Criteria.Text & ")"
        Catch ex As Exception
            ' After an error, the conditions built so far are returned.
            MessageBox.Show(ex.ToString)
        End Try
        Return W
    End Function

    ''' <summary>
    ''' Fills the export list with the page's form relations and the region and municipality lists
    ''' of the chosen database, then brings the inputs in line with their checkboxes.
    ''' </summary>
    Private Sub FormInit()
        ' Err receives the error text of the dbTable queries below.
        Dim Err As String = ""
        Try
            ' The exports are the form relations of page PageId, with FormRelationId as the value
            ' and Remark as the text.
            ExportList.DataSource = DB.DBFormat.MetaDB.PageById(PageId).metaFormRelations
            ExportList.ValueMember = "FormRelationId"
            ExportList.DisplayMember = "Remark"

            ' DISTINCT lists each region once, and the region text serves as both value and
            ' display.
            RegionList.DataSource = New dbTable(ConnectData, "SELECT DISTINCT REGION FROM MUNICIPALITY2007 ORDER BY REGION", "REGION", True, False, Err, Nothing).DataTable
            RegionList.ValueMember = "REGION"
            RegionList.DisplayMember = "REGION"

            ' The Tag stays "InActive" while the list is bound and its first value is set.
            MunicipalityList.Tag = "InActive"
            MunicipalityList.DataSource = New dbTable(ConnectData, "SELECT * FROM MUNICIPALITY2007 ORDER BY MUNICIPALITYNO2007", "MUNICIPALITY2007", True, False, Err, Nothing).DataTable
            MunicipalityList.ValueMember = "MUNICIPALITYNO2007"
            MunicipalityList.DisplayMember = "MUNICIPALITYNO2007"
            ' The first municipality comes from the current row of the main data form, and only
            ' when that form's table has a MunicipalityNo2007 column.
            If GlobalSettings.cFormData.DTab.Columns.Contains("MunicipalityNo2007") Then MunicipalityList.SelectedValue = GlobalSettings.cFormData.DataRow("MunicipalityNo2007")
            MunicipalityList.Tag = "Active"
            PurposeList.Tag = "Active"
            IntakeUsageList.Tag = "Active"
            ExtentList.Tag = "Active"
            ' Called once directly, with Nothing as sender and arguments, after every Tag is
            ' "Active".
            MunicipalityList_SelectedIndexChanged(Nothing, Nothing)

            ' The range starts on 1 January two years before the current year.
            StartDate.Value = DateSerial(Now.Year - 2, 1, 1)
            EndDate.Value = New Date(2100, 12, 31)
            ' Adjust runs after all lists and dates are set.
            Adjust()
        Catch ex As Exception
        End Try
    End Sub

End Class
