' Builds the lookup tables behind the search form's drop-down lists, binds each list to its table,
' sets a default date range and then copies selections from the active form. Fixed lists (exports,
' row limits, coordinate types) are built in memory with Danish or English captions depending on
' Sys.Setup. Lookup lists are loaded through dbTable on ConnectData and given a computed Display
' column. Option Compare Text makes every string comparison here case-insensitive, so Sys.Setup =
' "DK" also matches "dk". Any exception ends FormInit at that point, and any list not yet bound
' stays unbound.
Option Compare Text

Imports Telerik.WinControls.UI

Imports DBUtilities
Imports DBUtilities.dbMisc

Imports Utilities.Strings

Partial Public Class FormGSearch
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs the steps in a fixed order: build all tables, bind the lists, set the dates, call
    ''' Adjust, then apply values from GlobalSettings.cFormData. Selections copied from the active
    ''' form only take effect once the lists already hold the matching rows.
    ''' </summary>
    Public Sub FormInit()
        Try

            ' One error string is shared by every dbTable call below, so each load writes into the
            ' same variable.
            Dim Err As String = ""


            'Eksport 
            Dim DTabExport As New DataTable
            ' The export list's value member is a Guid. Both language branches use the same Guid
            ' for each entry, so code that reads SelectedValue works the same whichever captions
            ' are shown.
            DTabExport.Columns.Add("Export", GetType(System.Guid))
            DTabExport.Columns.Add("Description", GetType(System.String))
            If Sys.Setup = "DK" Then
                AddDataRow(DTabExport, System.Guid.Parse("{AA13E811-5BD8-4C0F-9B10-CF26DB463487}"), "Projekter")
                AddDataRow(DTabExport, System.Guid.Parse("{F362F24C-7C30-4363-9953-BC1F33FBB155}"), "Punkter")
                AddDataRow(DTabExport, System.Guid.Parse("{741F5BA5-3A7B-44DC-A2CC-C8EB07E08216}"), "Pejlinger")
                AddDataRow(DTabExport, System.Guid.Parse("{96B86F9E-35BD-416F-857B-3641E875C0EE}"), "Analyseværdier Værdier")
                AddDataRow(DTabExport, System.Guid.Parse("{ED91BFC2-3369-4EEA-8C74-FDA8E5AADEF3}"), "Analyseværdier Værdier - Statistik")
                AddDataRow(DTabExport, System.Guid.Parse("{28277AE4-A29C-4A2A-8F70-9143CE86A379}"), "Analyseværdier Værdier - Pivot - Punkter Vandret")
                AddDataRow(DTabExport, System.Guid.Parse("{DFFD156A-AAF6-4DEE-A57D-8BA12B9489B2}"), "Analyseværdier Værdier - Pivot - Punkter Lodret")
            Else
                AddDataRow(DTabExport, System.Guid.Parse("{AA13E811-5BD8-4C0F-9B10-CF26DB463487}"), "Projects")
                AddDataRow(DTabExport, System.Guid.Parse("{F362F24C-7C30-4363-9953-BC1F33FBB155}"), "Points")
                AddDataRow(DTabExport, System.Guid.Parse("{741F5BA5-3A7B-44DC-A2CC-C8EB07E08216}"), "Water Levels")
                AddDataRow(DTabExport, System.Guid.Parse("{96B86F9E-35BD-416F-857B-3641E875C0EE}"), "Analysis Values")
                AddDataRow(DTabExport, System.Guid.Parse("{ED91BFC2-3369-4EEA-8C74-FDA8E5AADEF3}"), "Analysis Values - Statistics")
                AddDataRow(DTabExport, System.Guid.Parse("{28277AE4-A29C-4A2A-8F70-9143CE86A379}"), "Analysis Values - Pivot - Points Horizontal")
                AddDataRow(DTabExport, System.Guid.Parse("{DFFD156A-AAF6-4DEE-A57D-8BA12B9489B2}"), "Analysis Values - Pivot - Points Vertical")
            End If

            'Max Rows
            Dim DTabMaxRows As New DataTable
            ' Int16 holds every value offered, up to 10000, since its maximum is 32767. The value
            ' -1 is the entry captioned as all rows.
            DTabMaxRows.Columns.Add("MaxRows", GetType(System.Int16))
            DTabMaxRows.Columns.Add("Description", GetType(System.String))
            If Sys.Setup = "DK" Then
                AddDataRow(DTabMaxRows, -1, "Alle Rækker")
                AddDataRow(DTabMaxRows, 1, "1 Række")
                AddDataRow(DTabMaxRows, 5, "5 Rækker")
                AddDataRow(DTabMaxRows, 10, "10 Rækker")
                AddDataRow(DTabMaxRows, 100, "100 Rækker")
                AddDataRow(DTabMaxRows, 1000, "1000 Rækker")
                AddDataRow(DTabMaxRows, 10000, "10000 Rækker")
            Else
                AddDataRow(DTabMaxRows, -1, "All Rows")
                AddDataRow(DTabMaxRows, 1, "1 Row")
                AddDataRow(DTabMaxRows, 5, "5 Rows")
                AddDataRow(DTabMaxRows, 10, "10 Rows")
                AddDataRow(DTabMaxRows, 100, "100 Rows")
                AddDataRow(DTabMaxRows, 1000, "1000 Rows")
                AddDataRow(DTabMaxRows, 10000, "10000 Rows")
            End If

            'Regions
            Dim DTabRegions As DataTable = (New dbTable(ConnectData, "SELECT * FROM Regions ORDER BY RegionNo", "Regions", True, False, Err)).DataTable
            ' The added Display column is untyped, so it holds strings. Each row's caption joins
            ' the number and name, e.g. RegionNo 3 with Region "North" gives "3 - North".
            DTabRegions.Columns.Add("Display")
            For Each DRow In DTabRegions.Rows
                DRow("Display") = DRow("RegionNo") & " - " & nz(DRow("Region"), "")
            Next

            'Municipalities
            Dim DTabMunicipalities As DataTable = (New dbTable(ConnectData, "SELECT * FROM Municipalities ORDER BY MunicipalityNo", "Municipalities", True, False, Err)).DataTable
            DTabMunicipalities.Columns.Add("Display")
            For Each DRow In DTabMunicipalities.Rows
                DRow("Display") = DRow("MunicipalityNo") & " - " & nz(DRow("Municipality"), "")
            Next

            'PointTypes
            Dim DTabPointTypes As DataTable = (New dbTable(ConnectData, "SELECT * FROM PointTypes WHERE Setup = '" & Replace(Sys.Setup, "'", "''") & "' ORDER BY PointType", "PointTypes", True, False, Err)).DataTable
            DTabPointTypes.Columns.Add("Display")
            For Each DRow In DTabPointTypes.Rows
                DRow("Display") = nz(DRow("PointType"), "") + " - " + CStr(nz(DRow("Description"), ""))
            Next

            'Coordinates
            Dim DTabCoordinates As New DataTable
            ' The coordinate type values 1, 2 and 5 are the same in both languages; only the
            ' captions change.
            DTabCoordinates.Columns.Add("Type", GetType(System.Int32))
            DTabCoordinates.Columns.Add("Description", GetType(System.String))
            If Sys.Setup = "DK" Then
                AddDataRow(DTabCoordinates, 1, "Primære Koordinater")
                AddDataRow(DTabCoordinates, 2, "Sekundære Koordinater")
                AddDataRow(DTabCoordinates, 5, "UTM32EUREF89")
            Else
                AddDataRow(DTabCoordinates, 1, "Primary Coordinates")
                AddDataRow(DTabCoordinates, 2, "Secondary Coordinates")
                AddDataRow(DTabCoordinates, 5, "UTM32EUREF89")
            End If

            'Active Status
            Dim DTabActiveStatus As New DataTable
            ' Unlike the other fixed lists, these captions are English for every Sys.Setup value.
            ' 0 is captioned as all rows and 1 as only active and approved rows.
            DTabActiveStatus.Columns.Add("ActiveStatus", GetType(System.Int16))
            DTabActiveStatus.Columns.Add("Description", GetType(System.String))
            AddDataRow(DTabActiveStatus, 0, "All Rows")
            AddDataRow(DTabActiveStatus, 1, "Only Active and Approved Rows")

            'Media
            Dim DTabMedia As DataTable = (New dbTable(ConnectData, "SELECT * FROM AnalysisMedia ORDER BY MediumId", "AnalysisMedias", True, False, Err)).DataTable
            DTabMedia.Columns.Add("Display")
            For Each DRow In DTabMedia.Rows
                DRow("Display") = nz(DRow("MediumId"), "") & " - " & nz(DRow("Medium"), "")
            Next

            'Purposes
            Dim DTabAnalysisPurposes As DataTable = (New dbTable(ConnectData, "SELECT * FROM AnalysisPurposes ORDER BY PurposeId", "AnalysisPurposes", True, False, Err)).DataTable
            DTabAnalysisPurposes.Columns.Add("Display")
            For Each DRow In DTabAnalysisPurposes.Rows
                DRow("Display") = nz(DRow("PurposeId"), "") & " - " & nz(DRow("Purpose"), "")
            Next

            'Parameters    
            Dim DTabParameters As DataTable = (New dbTable(ConnectData, "SELECT * FROM AnalysisParameters ORDER BY ParameterId", "AnalysisParameters", True, False, Err)).DataTable
            DTabParameters.Columns.Add("Display")
            For Each DRow In DTabParameters.Rows
                DRow("Display") = nz(DRow("ParameterId"), "") & " - " & nz(DRow("Parameter"), "")
            Next

            'Parameters2    
            Dim DTabParameters2 As DataTable = (New dbTable(ConnectData, "SELECT * FROM AnalysisParameters ORDER BY Parameter", "AnalysisParameters", True, False, Err)).DataTable
            DTabParameters2.Columns.Add("Display")
            For Each DRow In DTabParameters2.Rows
                DRow("Display") = nz(DRow("Parameter"), "") + " - " + CStr(nz(DRow("ParameterId"), ""))
            Next

            'Groups
            Dim DTabGroup As DataTable = (New dbTable(ConnectData, "SELECT * FROM AnalysisGroups ORDER BY AnalysisGroups.Type, AnalysisGroups.GroupName", "AnalysisGroups", True, False, Err)).DataTable
            DTabGroup.Columns.Add("Display")
            ' A blank row with GroupId = Guid.Empty is put at index 0 before the caption loop. The
            ' loop then reaches it too and, because its GroupName is empty, captions it "-".
            Dim DRowGroupEmpty As DataRow = DTabGroup.NewRow
            DRowGroupEmpty("GroupId") = System.Guid.Empty
            DTabGroup.Rows.InsertAt(DRowGroupEmpty, 0)
            For Each DRow In DTabGroup.Rows
                ' Because of Option Compare Text this comparison is case-insensitive. Any group
                ' whose GroupName comes back empty is shown as "-", not only the inserted blank
                ' row.
                If nz(DRow("GroupName"), "") = "" Then
                    DRow("Display") = "-"
                Else
                    DRow("Display") = nz(DRow("GroupName"), "") + " - " + CStr(nz(DRow("Description"), ""))
                End If
            Next

            'AnalysisUnits
            Dim DTabAnalysisUnits As DataTable = (New dbTable(ConnectData, "SELECT * FROM AnalysisUnits ORDER BY UnitId", "AnalysisUnits", True, False, Err)).DataTable
            DTabAnalysisUnits.Columns.Add("Display")
            For Each DRow In DTabAnalysisUnits.Rows
                DRow("Display") = nz(DRow("UnitId"), "") & " - " & nz(DRow("Unit"), "")
            Next

            'AnalysisAttributes
            Dim DTabAnalysisAttributes As DataTable = (New dbTable(ConnectData, "SELECT * FROM AnalysisAttributes ORDER BY Attribute", "AnalysisAttributes", True, False, Err)).DataTable

            'Aquifers
            Dim DTabAquifers As DataTable = (New dbTable(ConnectData, "SELECT Aquifers.AquiferId, Projects.ProjectNo, Projects.Title, Aquifers.AquiferNo, Aquifers.Aquifer FROM (Aquifers INNER JOIN Projects ON (Aquifers.ProjectId = Projects.ProjectId)) ORDER BY Projects.ProjectNo, Aquifers.AquiferNo", "Aquifers", True, False, Err)).DataTable
            DTabAquifers.Columns.Add("Display")
            Dim DRowAquifer As DataRow
            For Each DRowAquifer In DTabAquifers.Rows
                ' Example caption: ProjectNo "P1", Title "Site", AquiferNo 2 and Aquifer "Upper"
                ' give "P1 - Site: 2 Upper".
                DRowAquifer("Display") = nz(DRowAquifer("ProjectNo"), "") + " - " + nz(DRowAquifer("Title"), "") + ": " + CStr(nz(DRowAquifer("AquiferNo"), "")) + " " + nz(DRowAquifer("Aquifer"), "")
            Next

            'Add Empty Row
            DRowAquifer = DTabAquifers.NewRow
            DRowAquifer("AquiferId") = System.Guid.Empty
            DTabAquifers.Rows.InsertAt(DRowAquifer, 0)

            ' Each list's DataSource is assigned before ValueMember and DisplayMember, and the
            ' same pattern is repeated for every list below.
            Me.AquiferList.DataSource = DTabAquifers
            Me.AquiferList.ValueMember = "AquiferId"
            Me.AquiferList.DisplayMember = "Display"

            Me.ExportList.DataSource = DTabExport
            Me.ExportList.ValueMember = "Export"
            Me.ExportList.DisplayMember = "Description"

            Me.MaxRowsList.DataSource = DTabMaxRows
            Me.MaxRowsList.ValueMember = "MaxRows"
            Me.MaxRowsList.DisplayMember = "Description"

            Me.RegionList.DataSource = DTabRegions
            Me.RegionList.ValueMember = "RegionNo"
            Me.RegionList.DisplayMember = "Display"

            ' Tag is "InActive" only while the data source and members are assigned, and "Active"
            ' afterwards. Any change event raised during binding therefore sees the inactive tag.
            Me.MunicipalityList.Tag = "InActive"
            Me.MunicipalityList.DataSource = DTabMunicipalities
            Me.MunicipalityList.ValueMember = "MunicipalityNo"
            Me.MunicipalityList.DisplayMember = "Display"
            Me.MunicipalityList.Tag = "Active"
            ' The handler is called once by hand with Nothing for both sender and event arguments,
            ' so it must not depend on either. It runs after Tag is back to "Active".
            MunicipalityList_SelectedValueChanged(Nothing, Nothing)

            Me.PointTypeList.DataSource = DTabPointTypes
            Me.PointTypeList.ValueMember = "PointType"
            Me.PointTypeList.DisplayMember = "Display"

            Me.CoordinatesList.DataSource = DTabCoordinates
            Me.CoordinatesList.ValueMember = "Type"
            Me.CoordinatesList.DisplayMember = "Description"

            Me.MediumList.DataSource = DTabMedia
            Me.MediumList.ValueMember = "MediumId"
            Me.MediumList.DisplayMember = "Display"

            Me.PurposeList.DataSource = DTabAnalysisPurposes
            Me.PurposeList.ValueMember = "PurposeId"
            Me.PurposeList.DisplayMember = "Display"

            ' ParameterList2 is bound while ParameterList is still tagged "InActive".
            ' ParameterList is reset to "Active" only after both parameter lists are bound.
            Me.ParameterList.Tag = "InActive"
            Me.ParameterList.DataSource = DTabParameters
            Me.ParameterList.ValueMember = "ParameterId"
            Me.ParameterList.DisplayMember = "Display"
            Me.ParameterList2.DataSource = DTabParameters2
            Me.ParameterList2.ValueMember = "ParameterId"
            Me.ParameterList2.DisplayMember = "Display"
            Me.ParameterList.Tag = "Active"
            ' This handler is also called by hand with Nothing arguments, once both parameter
            ' lists are bound.
            ParameterList_SelectedIndexChanged(Nothing, Nothing)

            Me.GroupList.Tag = "InActive"
            Me.GroupList.DataSource = DTabGroup
            Me.GroupList.ValueMember = "GroupId"
            Me.GroupList.DisplayMember = "Display"
            Me.GroupList.Tag = "Active"

            Me.MinusGroupList.Tag = "InActive"
            ' MinusGroupList gets a copy of the group table, including its blank first row. The
            ' two group lists therefore have separate rows and separate positions, and a selection
            ' in one does not move the other.
            Me.MinusGroupList.DataSource = DTabGroup.Copy
            Me.MinusGroupList.ValueMember = "GroupId"
            Me.MinusGroupList.DisplayMember = "Display"
            Me.MinusGroupList.Tag = "Active"

            Me.UnitList.DataSource = DTabAnalysisUnits
            Me.UnitList.ValueMember = "UnitId"
            Me.UnitList.DisplayMember = "Display"

            Me.AttributeList.DataSource = DTabAnalysisAttributes
            Me.AttributeList.ValueMember = "Attribute"
            Me.AttributeList.DisplayMember = "Attribute"

            ' The start date is 1 January of the year two before the current one; if Now falls in
            ' year Y, the start is 1 January of Y-2.
            StartDate.Value = DateSerial(Now.Year - 2, 1, 1)
            EndDate.Value = New Date(2100, 12, 31)

            ' Adjust runs only after every list above has its data source and the dates are set.
            Adjust()

            'Set selected values from active form 
            'MunicipalityNo - se MunicipalityList_SelectedValueChanged
            If GlobalSettings.cFormData.DTab.Columns.Contains("MunicipalityNo") Then
                MunicipalityList.SelectedValue = GlobalSettings.cFormData.DataRow.Item("MunicipalityNo")
            End If

            'ProjectId
            If GlobalSettings.cFormData.DTab.Columns.Contains("ProjectId") Then
                ' A ProjectId is applied the same way as MunicipalityNo: only when the column
                ' exists in the active form's table.
                ProjectList.SelectedValue = GlobalSettings.cFormData.DataRow.Item("ProjectId")
            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
