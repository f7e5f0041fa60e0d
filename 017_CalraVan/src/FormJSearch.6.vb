' Reconfigures the search form's thirty filter check boxes whenever the user picks a different
' export type in ExportList. The selected item's value is matched against fixed GUIDs. Each
' matching branch writes a complete preset of Enabled and Checked states for the same thirty
' boxes, so within a matched branch the result never depends on what the previous export type left
' behind. After the preset is written the form's Adjust routine runs. Any exception raised along
' the way is shown to the user in a message box rather than propagated out of the event.
Imports System.Data.SqlClient
Imports System.Windows
Imports DBUtilities
Imports CalraVan.GlobalFunctions2020
Imports MapUtilities2.MapFunctions
Imports MapUtilities2.SectionFunctions
Imports Telerik.WinControls.UI

Partial Public Class FormJSearch
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Handles every selection change of ExportList and acts only on a Guid value. When nothing is
    ''' selected, SelectedValue is Nothing and the TypeOf test is False, so neither the boxes nor
    ''' Adjust are touched. A Guid that matches none of the thirteen branches passes through the If
    ''' chain without changing any box, but still reaches Adjust, so the boxes keep whatever states
    ''' they already had.
    ''' </summary>
    Private Sub ExportList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles ExportList.SelectedIndexChanged

        ' One Try covers the whole handler, so a failure in any branch or in Adjust lands in the
        ' Catch below. Boxes written before the failure keep their new states, which leaves a
        ' partly applied preset.
        Try
            ' SelectedValue is typed Object, and this TypeOf test guards every CType cast in the
            ' conditions below, each of which would throw if the value were not a Guid. For
            ' example, a list with no selection skips straight to End Try.
            If TypeOf ExportList.SelectedValue Is Guid Then
                ' Each condition compares the selected Guid by value against GUIDs parsed from
                ' literals; Guid.Parse accepts the braced form and ignores letter case. Several
                ' export types share one preset by joining their GUIDs with Or. Because the first
                ' matching branch wins, a GUID added to two conditions would only ever reach the
                ' earlier one.
                If CType(ExportList.SelectedValue, Guid) = Guid.Parse("{20CE2697-AC20-4963-B009-4FCBC81AB8A8}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{6EA7E301-D6CB-49B8-8FED-27855698BB39}") Then
                    ' Drainage
                    cRegion.Enabled = True
                    ' Every branch starts the same way: region enabled but cleared, municipality
                    ' enabled and checked, coordinate boundaries enabled but cleared. These three
                    ' are the only boxes whose Enabled and Checked states are identical across all
                    ' thirteen presets.
                    cRegion.Checked = False

                    cMunicipality.Enabled = True
                    ' Municipality is ticked by default in every preset, and in this first preset
                    ' it is the only box that starts ticked.
                    cMunicipality.Checked = True

                    ' cLocality is offered in every preset, but it is pre-checked only in the
                    ' sample-site preset and the three facility presets at the end of the chain.
                    cLocality.Enabled = True
                    cLocality.Checked = False

                    ' In every branch a box that is disabled is also explicitly cleared, so a
                    ' filter the chosen export type cannot use never stays ticked from an earlier
                    ' selection.
                    cProjectPhase.Enabled = False
                    cProjectPhase.Checked = False

                    ' The paired boxes cCompanyType/cCompanyTypes, cDRWPlant/cDRWPlants,
                    ' cBorehole/cBoreholes, cIntakeUsage/cIntakeUsages, cPurpose/cPurposes,
                    ' cExtent/cExtents and cCompoundNo/cCompoundNos receive the same Enabled value
                    ' as each other in every branch. Keep each pair in step when editing a preset
                    ' so that pattern holds.
                    cCompanyType.Enabled = False
                    cCompanyType.Checked = False

                    cCompanyTypes.Enabled = False
                    cCompanyTypes.Checked = False

                    ' cDRWPlant is pre-checked only in the GoD-Drift, discharge and wind-turbine
                    ' presets; its plural partner cDRWPlants is never pre-checked in any preset.
                    cDRWPlant.Enabled = False
                    cDRWPlant.Checked = False

                    cDRWPlants.Enabled = False
                    cDRWPlants.Checked = False

                    ' cMeasuringstation is enabled only in the waste-water discharge preset; every
                    ' other branch disables and clears it.
                    cMeasuringstation.Enabled = False
                    cMeasuringstation.Checked = False

                    cBorehole.Enabled = False
                    cBorehole.Checked = False

                    cBoreholes.Enabled = False
                    cBoreholes.Checked = False

                    ' cIntake is enabled only in the DGU, analysis and GoD-Drift presets. This is
                    ' a narrower set than the intake-usage pair, which the water-well preset also
                    ' enables.
                    cIntake.Enabled = False
                    cIntake.Checked = False

                    cIntakeUsage.Enabled = False
                    cIntakeUsage.Checked = False

                    cIntakeUsages.Enabled = False
                    cIntakeUsages.Checked = False

                    ' cSampleSite is enabled only in the soil sample-site preset and the three
                    ' facility presets. It is pre-checked only in those three facility presets.
                    cSampleSite.Enabled = False
                    cSampleSite.Checked = False

                    cCoordinateBoundaries.Enabled = True
                    cCoordinateBoundaries.Checked = False

                    ' cActive is offered in every preset except this one and the soil sample-site
                    ' preset, and no preset pre-checks it.
                    cActive.Enabled = False
                    cActive.Checked = False

                    cPurpose.Enabled = False
                    cPurpose.Checked = False

                    cPurposes.Enabled = False
                    cPurposes.Checked = False

                    ' The purpose and extent pairs are enabled together only in the analysis and
                    ' discharge presets; the VAF preset enables the purpose pair without the
                    ' extent pair.
                    cExtent.Enabled = False
                    cExtent.Checked = False

                    cExtents.Enabled = False
                    cExtents.Checked = False

                    ' The start and end date boxes are always enabled or disabled together. Seven
                    ' of the thirteen presets offer them, and none pre-checks them.
                    cStartDate.Enabled = False
                    cStartDate.Checked = False

                    cEndDate.Enabled = False
                    cEndDate.Checked = False

                    cStatus.Enabled = False
                    cStatus.Checked = False

                    ' The block from cCompoundNo through cExcludeAttribute is switched as one
                    ' group. It is disabled in the first five presets and enabled in the last
                    ' eight. Where it is enabled, cCompoundNo and cApprovedValues are pre-checked
                    ' and the other four are left clear.
                    cCompoundNo.Enabled = False
                    cCompoundNo.Checked = False

                    cCompoundNos.Enabled = False
                    cCompoundNos.Checked = False

                    cUnit.Enabled = False
                    cUnit.Checked = False

                    cCriteria.Enabled = False
                    cCriteria.Checked = False

                    cApprovedValues.Enabled = False
                    cApprovedValues.Checked = False

                    cExcludeAttribute.Enabled = False
                    cExcludeAttribute.Checked = False

                ElseIf CType(ExportList.SelectedValue, Guid) = Guid.Parse("{1AF6DA22-4147-46B8-BF11-13FD31D1FD9E}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{039B62F3-B90D-4B4D-B75B-2DB1ADEE62EE}") Then
                    ' Plant
                    cRegion.Enabled = True
                    ' Differs from the drainage preset by offering the company-type pair, the DRW
                    ' plant pair and cActive, with cCompanyType pre-checked.
                    cRegion.Checked = False

                    cMunicipality.Enabled = True
                    cMunicipality.Checked = True

                    cLocality.Enabled = True
                    cLocality.Checked = False

                    cProjectPhase.Enabled = False
                    cProjectPhase.Checked = False

                    ' cCompanyType is pre-checked in the plant, analysis, GoD-Drift, discharge and
                    ' wind-turbine presets. The water-well and DGU presets offer it but leave it
                    ' clear.
                    cCompanyType.Enabled = True
                    cCompanyType.Checked = True

                    cCompanyTypes.Enabled = True
                    cCompanyTypes.Checked = False

                    cDRWPlant.Enabled = True
                    cDRWPlant.Checked = False

                    cDRWPlants.Enabled = True
                    cDRWPlants.Checked = False

                    cMeasuringstation.Enabled = False
                    cMeasuringstation.Checked = False

                    cBorehole.Enabled = False
                    cBorehole.Checked = False

                    cBoreholes.Enabled = False
                    cBoreholes.Checked = False

                    cIntake.Enabled = False
                    cIntake.Checked = False

                    cIntakeUsage.Enabled = False
                    cIntakeUsage.Checked = False

                    cIntakeUsages.Enabled = False
                    cIntakeUsages.Checked = False

                    cSampleSite.Enabled = False
                    cSampleSite.Checked = False

                    cCoordinateBoundaries.Enabled = True
                    cCoordinateBoundaries.Checked = False

                    cActive.Enabled = True
                    cActive.Checked = False

                    cPurpose.Enabled = False
                    cPurpose.Checked = False

                    cPurposes.Enabled = False
                    cPurposes.Checked = False

                    cExtent.Enabled = False
                    cExtent.Checked = False

                    cExtents.Enabled = False
                    cExtents.Checked = False

                    cStartDate.Enabled = False
                    cStartDate.Checked = False

                    cEndDate.Enabled = False
                    cEndDate.Checked = False

                    cStatus.Enabled = False
                    cStatus.Checked = False

                    cCompoundNo.Enabled = False
                    cCompoundNo.Checked = False

                    cCompoundNos.Enabled = False
                    cCompoundNos.Checked = False

                    cUnit.Enabled = False
                    cUnit.Checked = False

                    cCriteria.Enabled = False
                    cCriteria.Checked = False

                    cApprovedValues.Enabled = False
                    cApprovedValues.Checked = False

                    cExcludeAttribute.Enabled = False
                    cExcludeAttribute.Checked = False

                ElseIf CType(ExportList.SelectedValue, Guid) = Guid.Parse("{03AD0A95-028A-44D0-B7AF-D5198EDC28D8}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{BBCB7EE9-F5C3-4D9D-AC9D-BC13C4EA7093}") Then
                    ' Water-well
                    cRegion.Enabled = True
                    ' Compared with the plant preset, company type is offered but not ticked, and
                    ' the borehole pair and the intake-usage pair become available. cIntake itself
                    ' stays disabled here even though the intake-usage boxes are enabled.
                    cRegion.Checked = False

                    cMunicipality.Enabled = True
                    cMunicipality.Checked = True

                    cLocality.Enabled = True
                    cLocality.Checked = False

                    cProjectPhase.Enabled = False
                    cProjectPhase.Checked = False

                    cCompanyType.Enabled = True
                    cCompanyType.Checked = False

                    cCompanyTypes.Enabled = True
                    cCompanyTypes.Checked = False

                    cDRWPlant.Enabled = True
                    cDRWPlant.Checked = False

                    cDRWPlants.Enabled = True
                    cDRWPlants.Checked = False

                    cMeasuringstation.Enabled = False
                    cMeasuringstation.Checked = False

                    cBorehole.Enabled = True
                    cBorehole.Checked = False

                    cBoreholes.Enabled = True
                    cBoreholes.Checked = False

                    cIntake.Enabled = False
                    cIntake.Checked = False

                    cIntakeUsage.Enabled = True
                    cIntakeUsage.Checked = False

                    cIntakeUsages.Enabled = True
                    cIntakeUsages.Checked = False

                    cSampleSite.Enabled = False
                    cSampleSite.Checked = False

                    cCoordinateBoundaries.Enabled = True
                    cCoordinateBoundaries.Checked = False

                    cActive.Enabled = True
                    cActive.Checked = False

                    cPurpose.Enabled = False
                    cPurpose.Checked = False

                    cPurposes.Enabled = False
                    cPurposes.Checked = False

                    cExtent.Enabled = False
                    cExtent.Checked = False

                    cExtents.Enabled = False
                    cExtents.Checked = False

                    cStartDate.Enabled = False
                    cStartDate.Checked = False

                    cEndDate.Enabled = False
                    cEndDate.Checked = False

                    cStatus.Enabled = False
                    cStatus.Checked = False

                    cCompoundNo.Enabled = False
                    cCompoundNo.Checked = False

                    cCompoundNos.Enabled = False
                    cCompoundNos.Checked = False

                    cUnit.Enabled = False
                    cUnit.Checked = False

                    cCriteria.Enabled = False
                    cCriteria.Checked = False

                    cApprovedValues.Enabled = False
                    cApprovedValues.Checked = False

                    cExcludeAttribute.Enabled = False
                    cExcludeAttribute.Checked = False

                ElseIf CType(ExportList.SelectedValue, Guid) = Guid.Parse("{1C06DE63-BAB4-435E-BFAB-4547399267CC}") Then
                    ' DGU-nr
                    cRegion.Enabled = True
                    ' Matches the water-well preset except that cIntake and both date boxes are
                    ' enabled and cBorehole starts ticked.
                    cRegion.Checked = False

                    cMunicipality.Enabled = True
                    cMunicipality.Checked = True

                    cLocality.Enabled = True
                    cLocality.Checked = False

                    cProjectPhase.Enabled = False
                    cProjectPhase.Checked = False

                    cCompanyType.Enabled = True
                    cCompanyType.Checked = False

                    cCompanyTypes.Enabled = True
                    cCompanyTypes.Checked = False

                    cDRWPlant.Enabled = True
                    cDRWPlant.Checked = False

                    cDRWPlants.Enabled = True
                    cDRWPlants.Checked = False

                    cMeasuringstation.Enabled = False
                    cMeasuringstation.Checked = False

                    cBorehole.Enabled = True
                    ' This is the only preset that pre-checks cBorehole; cBoreholes is never
                    ' pre-checked anywhere.
                    cBorehole.Checked = True

                    cBoreholes.Enabled = True
                    cBoreholes.Checked = False

                    cIntake.Enabled = True
                    cIntake.Checked = False

                    cIntakeUsage.Enabled = True
                    cIntakeUsage.Checked = False

                    cIntakeUsages.Enabled = True
                    cIntakeUsages.Checked = False

                    cSampleSite.Enabled = False
                    cSampleSite.Checked = False

                    cCoordinateBoundaries.Enabled = True
                    cCoordinateBoundaries.Checked = False

                    cActive.Enabled = True
                    cActive.Checked = False

                    cPurpose.Enabled = False
                    cPurpose.Checked = False

                    cPurposes.Enabled = False
                    cPurposes.Checked = False

                    cExtent.Enabled = False
                    cExtent.Checked = False

                    cExtents.Enabled = False
                    cExtents.Checked = False

                    cStartDate.Enabled = True
                    cStartDate.Checked = False

                    cEndDate.Enabled = True
                    cEndDate.Checked = False

                    cStatus.Enabled = False
                    cStatus.Checked = False

                    cCompoundNo.Enabled = False
                    cCompoundNo.Checked = False

                    cCompoundNos.Enabled = False
                    cCompoundNos.Checked = False

                    cUnit.Enabled = False
                    cUnit.Checked = False

                    cCriteria.Enabled = False
                    cCriteria.Checked = False

                    cApprovedValues.Enabled = False
                    cApprovedValues.Checked = False

                    cExcludeAttribute.Enabled = False
                    cExcludeAttribute.Checked = False

                ElseIf CType(ExportList.SelectedValue, Guid) = Guid.Parse("{BBDC981B-9A5E-493D-B5E1-DDAA36A2603A}") Then
                    ' BBW Logs Sample Sites (Soil Measurements)
                    cRegion.Enabled = True
                    ' The narrowest preset. Apart from the three common boxes, only cLocality
                    ' (ticked) and cSampleSite (left clear) are enabled.
                    cRegion.Checked = False

                    cMunicipality.Enabled = True
                    cMunicipality.Checked = True

                    cLocality.Enabled = True
                    cLocality.Checked = True

                    cProjectPhase.Enabled = False
                    cProjectPhase.Checked = False

                    cCompanyType.Enabled = False
                    cCompanyType.Checked = False

                    cCompanyTypes.Enabled = False
                    cCompanyTypes.Checked = False

                    cDRWPlant.Enabled = False
                    cDRWPlant.Checked = False

                    cDRWPlants.Enabled = False
                    cDRWPlants.Checked = False

                    cMeasuringstation.Enabled = False
                    cMeasuringstation.Checked = False

                    cBorehole.Enabled = False
                    cBorehole.Checked = False

                    cBoreholes.Enabled = False
                    cBoreholes.Checked = False

                    cIntake.Enabled = False
                    cIntake.Checked = False

                    cIntakeUsage.Enabled = False
                    cIntakeUsage.Checked = False

                    cIntakeUsages.Enabled = False
                    cIntakeUsages.Checked = False

                    cSampleSite.Enabled = True
                    cSampleSite.Checked = False

                    cCoordinateBoundaries.Enabled = True
                    cCoordinateBoundaries.Checked = False

                    cActive.Enabled = False
                    cActive.Checked = False

                    cPurpose.Enabled = False
                    cPurpose.Checked = False

                    cPurposes.Enabled = False
                    cPurposes.Checked = False

                    cExtent.Enabled = False
                    cExtent.Checked = False

                    cExtents.Enabled = False
                    cExtents.Checked = False

                    cStartDate.Enabled = False
                    cStartDate.Checked = False

                    cEndDate.Enabled = False
                    cEndDate.Checked = False

                    cStatus.Enabled = False
                    cStatus.Checked = False

                    cCompoundNo.Enabled = False
                    cCompoundNo.Checked = False

                    cCompoundNos.Enabled = False
                    cCompoundNos.Checked = False

                    cUnit.Enabled = False
                    cUnit.Checked = False

                    cCriteria.Enabled = False
                    cCriteria.Checked = False

                    cApprovedValues.Enabled = False
                    cApprovedValues.Checked = False

                    cExcludeAttribute.Enabled = False
                    cExcludeAttribute.Checked = False

                ElseIf CType(ExportList.SelectedValue, Guid) = Guid.Parse("{B33D0DA5-6C18-4789-A494-7E369B25423F}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{05CCF0DC-90F5-4F80-B347-DF84C9B1CD8E}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{FBF8320A-0D07-409B-A75A-12D9075D4B66}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{F80BD667-0CED-4E2B-940C-AB295FBFDD08}") Then
                    ' Pollution analyses + ' SurfaceWater Analyses + ' Groundwater Analyses + ' Plant Waste Water Analyses
                    cRegion.Enabled = True
                    ' Four analysis export types share this preset. It enables every box except
                    ' project phase, measuring station, sample site and status, and pre-checks
                    ' municipality, company type, compound number and approved values.
                    cRegion.Checked = False

                    cMunicipality.Enabled = True
                    cMunicipality.Checked = True

                    cLocality.Enabled = True
                    cLocality.Checked = False

                    cProjectPhase.Enabled = False
                    cProjectPhase.Checked = False

                    cCompanyType.Enabled = True
                    cCompanyType.Checked = True

                    cCompanyTypes.Enabled = True
                    cCompanyTypes.Checked = False

                    cDRWPlant.Enabled = True
                    cDRWPlant.Checked = False

                    cDRWPlants.Enabled = True
                    cDRWPlants.Checked = False

                    cMeasuringstation.Enabled = False
                    cMeasuringstation.Checked = False

                    cBorehole.Enabled = True
                    cBorehole.Checked = False

                    cBoreholes.Enabled = True
                    cBoreholes.Checked = False

                    cIntake.Enabled = True
                    cIntake.Checked = False

                    cIntakeUsage.Enabled = True
                    cIntakeUsage.Checked = False

                    cIntakeUsages.Enabled = True
                    cIntakeUsages.Checked = False

                    cSampleSite.Enabled = False
                    cSampleSite.Checked = False

                    cCoordinateBoundaries.Enabled = True
                    cCoordinateBoundaries.Checked = False

                    cActive.Enabled = True
                    cActive.Checked = False

                    cPurpose.Enabled = True
                    cPurpose.Checked = False

                    cPurposes.Enabled = True
                    cPurposes.Checked = False

                    cExtent.Enabled = True
                    cExtent.Checked = False

                    cExtents.Enabled = True
                    cExtents.Checked = False

                    cStartDate.Enabled = True
                    cStartDate.Checked = False

                    cEndDate.Enabled = True
                    cEndDate.Checked = False

                    cStatus.Enabled = False
                    cStatus.Checked = False

                    cCompoundNo.Enabled = True
                    cCompoundNo.Checked = True

                    cCompoundNos.Enabled = True
                    cCompoundNos.Checked = False

                    cUnit.Enabled = True
                    cUnit.Checked = False

                    cCriteria.Enabled = True
                    cCriteria.Checked = False

                    cApprovedValues.Enabled = True
                    cApprovedValues.Checked = True

                    cExcludeAttribute.Enabled = True
                    cExcludeAttribute.Checked = False

                ElseIf CType(ExportList.SelectedValue, Guid) = Guid.Parse("{65A96EA4-982A-496E-9824-5A00653A2A3F}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{65A96EA4-982A-496E-9824-5A00653A2A3F}") Then
                    ' P-IGT waste water
                    cRegion.Enabled = True
                    ' Besides the location and coordinate boxes, this preset enables only the
                    ' borehole pair, cActive, cStatus and the compound-number group. It pre-checks
                    ' status, compound number and approved values, while the company and plant
                    ' boxes stay off.
                    cRegion.Checked = False

                    cMunicipality.Enabled = True
                    cMunicipality.Checked = True

                    cLocality.Enabled = True
                    cLocality.Checked = False

                    cProjectPhase.Enabled = False
                    cProjectPhase.Checked = False

                    cCompanyType.Enabled = False
                    cCompanyType.Checked = False

                    cCompanyTypes.Enabled = False
                    cCompanyTypes.Checked = False

                    cDRWPlant.Enabled = False
                    cDRWPlant.Checked = False

                    cDRWPlants.Enabled = False
                    cDRWPlants.Checked = False

                    cMeasuringstation.Enabled = False
                    cMeasuringstation.Checked = False

                    cBorehole.Enabled = True
                    cBorehole.Checked = False

                    cBoreholes.Enabled = True
                    cBoreholes.Checked = False

                    cIntake.Enabled = False
                    cIntake.Checked = False

                    cIntakeUsage.Enabled = False
                    cIntakeUsage.Checked = False

                    cIntakeUsages.Enabled = False
                    cIntakeUsages.Checked = False

                    cSampleSite.Enabled = False
                    cSampleSite.Checked = False

                    cCoordinateBoundaries.Enabled = True
                    cCoordinateBoundaries.Checked = False

                    cActive.Enabled = True
                    cActive.Checked = False

                    cPurpose.Enabled = False
                    cPurpose.Checked = False

                    cPurposes.Enabled = False
                    cPurposes.Checked = False

                    cExtent.Enabled = False
                    cExtent.Checked = False

                    cExtents.Enabled = False
                    cExtents.Checked = False

                    cStartDate.Enabled = False
                    cStartDate.Checked = False

                    cEndDate.Enabled = False
                    cEndDate.Checked = False

                    ' cStatus is enabled in this preset and in the six that follow it, and it is
                    ' pre-checked whenever it is enabled.
                    cStatus.Enabled = True
                    cStatus.Checked = True

                    cCompoundNo.Enabled = True
                    cCompoundNo.Checked = True

                    cCompoundNos.Enabled = True
                    cCompoundNos.Checked = False

                    cUnit.Enabled = True
                    cUnit.Checked = False

                    cCriteria.Enabled = True
                    cCriteria.Checked = False

                    cApprovedValues.Enabled = True
                    cApprovedValues.Checked = True

                    cExcludeAttribute.Enabled = True
                    cExcludeAttribute.Checked = False
                ElseIf CType(ExportList.SelectedValue, Guid) = Guid.Parse("{C8113688-850F-4C78-A5F1-462AF8D48908}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{C8113688-850F-4C78-A5F1-462AF8D48908}") Then
                    ' Waste Water GoD-Drift
                    cRegion.Enabled = True
                    ' Offers the same company, plant, borehole and intake boxes as the analysis
                    ' preset, but drops purpose, extent and dates and adds status. It is the only
                    ' preset that pre-checks both cCompanyType and cCompanyTypes, and it also
                    ' ticks cDRWPlant.
                    cRegion.Checked = False

                    cMunicipality.Enabled = True
                    cMunicipality.Checked = True

                    cLocality.Enabled = True
                    cLocality.Checked = False

                    cProjectPhase.Enabled = False
                    cProjectPhase.Checked = False

                    cCompanyType.Enabled = True
                    cCompanyType.Checked = True

                    cCompanyTypes.Enabled = True
                    cCompanyTypes.Checked = True

                    cDRWPlant.Enabled = True
                    cDRWPlant.Checked = True

                    cDRWPlants.Enabled = True
                    cDRWPlants.Checked = False

                    cMeasuringstation.Enabled = False
                    cMeasuringstation.Checked = False

                    cBorehole.Enabled = True
                    cBorehole.Checked = False

                    cBoreholes.Enabled = True
                    cBoreholes.Checked = False

                    cIntake.Enabled = True
                    cIntake.Checked = False

                    cIntakeUsage.Enabled = True
                    cIntakeUsage.Checked = False

                    cIntakeUsages.Enabled = True
                    cIntakeUsages.Checked = False

                    cSampleSite.Enabled = False
                    cSampleSite.Checked = False

                    cCoordinateBoundaries.Enabled = True
                    cCoordinateBoundaries.Checked = False

                    cActive.Enabled = True
                    cActive.Checked = False

                    cPurpose.Enabled = False
                    cPurpose.Checked = False

                    cPurposes.Enabled = False
                    cPurposes.Checked = False

                    cExtent.Enabled = False
                    cExtent.Checked = False

                    cExtents.Enabled = False
                    cExtents.Checked = False

                    cStartDate.Enabled = False
                    cStartDate.Checked = False

                    cEndDate.Enabled = False
                    cEndDate.Checked = False

                    cStatus.Enabled = True
                    cStatus.Checked = True

                    cCompoundNo.Enabled = True
                    cCompoundNo.Checked = True

                    cCompoundNos.Enabled = True
                    cCompoundNos.Checked = False

                    cUnit.Enabled = True
                    cUnit.Checked = False

                    cCriteria.Enabled = True
                    cCriteria.Checked = False

                    cApprovedValues.Enabled = True
                    cApprovedValues.Checked = True

                    cExcludeAttribute.Enabled = True
                    cExcludeAttribute.Checked = False

                ElseIf CType(ExportList.SelectedValue, Guid) = Guid.Parse("{FD9AC97E-4D3D-472C-9181-0610006F0177}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{767A3FE5-3F8A-42E9-BC5B-7F955F5B4EB6}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{3ADF4751-CF91-45A3-94DC-63EED54465CA}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{6DD3E53E-14DD-47AC-8787-DA06E7785C89}") Then
                    ' Waste Water; Discharges Subsoil + ' Waste Water; Discharges to Watercourse + ' Waste Water; Discharges to Soil Rain + ' WasteWater MultiPoints SealedAsphalt
                    cRegion.Enabled = True
                    ' Four discharge export types share this preset. It is the only one that
                    ' enables cMeasuringstation. It turns off the borehole and intake boxes while
                    ' offering purpose, extent and dates, and ticks company type, DRW plant,
                    ' status, compound number and approved values.
                    cRegion.Checked = False

                    cMunicipality.Enabled = True
                    cMunicipality.Checked = True

                    cLocality.Enabled = True
                    cLocality.Checked = False

                    cProjectPhase.Enabled = False
                    cProjectPhase.Checked = False

                    cCompanyType.Enabled = True
                    cCompanyType.Checked = True

                    cCompanyTypes.Enabled = True
                    cCompanyTypes.Checked = False

                    cDRWPlant.Enabled = True
                    cDRWPlant.Checked = True

                    cDRWPlants.Enabled = True
                    cDRWPlants.Checked = False

                    cMeasuringstation.Enabled = True
                    cMeasuringstation.Checked = False

                    cBorehole.Enabled = False
                    cBorehole.Checked = False

                    cBoreholes.Enabled = False
                    cBoreholes.Checked = False

                    cIntake.Enabled = False
                    cIntake.Checked = False

                    cIntakeUsage.Enabled = False
                    cIntakeUsage.Checked = False

                    cIntakeUsages.Enabled = False
                    cIntakeUsages.Checked = False

                    cSampleSite.Enabled = False
                    cSampleSite.Checked = False

                    cCoordinateBoundaries.Enabled = True
                    cCoordinateBoundaries.Checked = False

                    cActive.Enabled = True
                    cActive.Checked = False

                    cPurpose.Enabled = True
                    cPurpose.Checked = False

                    cPurposes.Enabled = True
                    cPurposes.Checked = False

                    cExtent.Enabled = True
                    cExtent.Checked = False

                    cExtents.Enabled = True
                    cExtents.Checked = False

                    cStartDate.Enabled = True
                    cStartDate.Checked = False

                    cEndDate.Enabled = True
                    cEndDate.Checked = False

                    cStatus.Enabled = True
                    cStatus.Checked = True

                    cCompoundNo.Enabled = True
                    cCompoundNo.Checked = True

                    cCompoundNos.Enabled = True
                    cCompoundNos.Checked = False

                    cUnit.Enabled = True
                    cUnit.Checked = False

                    cCriteria.Enabled = True
                    cCriteria.Checked = False

                    cApprovedValues.Enabled = True
                    cApprovedValues.Checked = True

                    cExcludeAttribute.Enabled = True
                    cExcludeAttribute.Checked = False

                ElseIf CType(ExportList.SelectedValue, Guid) = Guid.Parse("{DE0C17A9-CA4A-4E1C-B658-4CB4F78E5FAD}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{DE0C17A9-CA4A-4E1C-B658-4CB4F78E5FAD}") Then
                    ' Wind Turbine Facility
                    cRegion.Enabled = True
                    ' Matches the discharge preset box for box, except that measuring station and
                    ' the purpose and extent pairs are disabled and cleared.
                    cRegion.Checked = False

                    cMunicipality.Enabled = True
                    cMunicipality.Checked = True

                    cLocality.Enabled = True
                    cLocality.Checked = False

                    cProjectPhase.Enabled = False
                    cProjectPhase.Checked = False

                    cCompanyType.Enabled = True
                    cCompanyType.Checked = True

                    cCompanyTypes.Enabled = True
                    cCompanyTypes.Checked = False

                    cDRWPlant.Enabled = True
                    cDRWPlant.Checked = True

                    cDRWPlants.Enabled = True
                    cDRWPlants.Checked = False

                    cMeasuringstation.Enabled = False
                    cMeasuringstation.Checked = False

                    cBorehole.Enabled = False
                    cBorehole.Checked = False

                    cBoreholes.Enabled = False
                    cBoreholes.Checked = False

                    cIntake.Enabled = False
                    cIntake.Checked = False

                    cIntakeUsage.Enabled = False
                    cIntakeUsage.Checked = False

                    cIntakeUsages.Enabled = False
                    cIntakeUsages.Checked = False

                    cSampleSite.Enabled = False
                    cSampleSite.Checked = False

                    cCoordinateBoundaries.Enabled = True
                    cCoordinateBoundaries.Checked = False

                    cActive.Enabled = True
                    cActive.Checked = False

                    cPurpose.Enabled = False
                    cPurpose.Checked = False

                    cPurposes.Enabled = False
                    cPurposes.Checked = False

                    cExtent.Enabled = False
                    cExtent.Checked = False

                    cExtents.Enabled = False
                    cExtents.Checked = False

                    cStartDate.Enabled = True
                    cStartDate.Checked = False

                    cEndDate.Enabled = True
                    cEndDate.Checked = False

                    cStatus.Enabled = True
                    cStatus.Checked = True

                    cCompoundNo.Enabled = True
                    cCompoundNo.Checked = True

                    cCompoundNos.Enabled = True
                    cCompoundNos.Checked = False

                    cUnit.Enabled = True
                    cUnit.Checked = False

                    cCriteria.Enabled = True
                    cCriteria.Checked = False

                    cApprovedValues.Enabled = True
                    cApprovedValues.Checked = True

                    cExcludeAttribute.Enabled = True
                    cExcludeAttribute.Checked = False

                ElseIf CType(ExportList.SelectedValue, Guid) = Guid.Parse("{A33CA931-100F-424F-9877-7A30FC25C49D}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{A33CA931-100F-424F-9877-7A30FC25C49D}") Then
                    ' VAF-Værditalsfacility
                    cRegion.Enabled = True
                    ' The three facility presets that close the chain enable project phase and
                    ' pre-check locality and sample site instead of offering the company and plant
                    ' boxes. This one additionally offers the purpose pair.
                    cRegion.Checked = False

                    cMunicipality.Enabled = True
                    cMunicipality.Checked = True

                    cLocality.Enabled = True
                    cLocality.Checked = True

                    ' cProjectPhase is enabled only in the three facility presets and is never
                    ' pre-checked.
                    cProjectPhase.Enabled = True
                    cProjectPhase.Checked = False

                    cCompanyType.Enabled = False
                    cCompanyType.Checked = False

                    cCompanyTypes.Enabled = False
                    cCompanyTypes.Checked = False

                    cDRWPlant.Enabled = False
                    cDRWPlant.Checked = False

                    cDRWPlants.Enabled = False
                    cDRWPlants.Checked = False

                    cMeasuringstation.Enabled = False
                    cMeasuringstation.Checked = False

                    cBorehole.Enabled = False
                    cBorehole.Checked = False

                    cBoreholes.Enabled = False
                    cBoreholes.Checked = False

                    cIntake.Enabled = False
                    cIntake.Checked = False

                    cIntakeUsage.Enabled = False
                    cIntakeUsage.Checked = False

                    cIntakeUsages.Enabled = False
                    cIntakeUsages.Checked = False

                    cSampleSite.Enabled = True
                    cSampleSite.Checked = True

                    cCoordinateBoundaries.Enabled = True
                    cCoordinateBoundaries.Checked = False

                    cActive.Enabled = True
                    cActive.Checked = False

                    cPurpose.Enabled = True
                    cPurpose.Checked = False

                    cPurposes.Enabled = True
                    cPurposes.Checked = False

                    cExtent.Enabled = False
                    cExtent.Checked = False

                    cExtents.Enabled = False
                    cExtents.Checked = False

                    cStartDate.Enabled = True
                    cStartDate.Checked = False

                    cEndDate.Enabled = True
                    cEndDate.Checked = False

                    cStatus.Enabled = True
                    cStatus.Checked = True

                    cCompoundNo.Enabled = True
                    cCompoundNo.Checked = True

                    cCompoundNos.Enabled = True
                    cCompoundNos.Checked = False

                    cUnit.Enabled = True
                    cUnit.Checked = False

                    cCriteria.Enabled = True
                    cCriteria.Checked = False

                    cApprovedValues.Enabled = True
                    cApprovedValues.Checked = True

                    cExcludeAttribute.Enabled = True
                    cExcludeAttribute.Checked = False

                ElseIf CType(ExportList.SelectedValue, Guid) = Guid.Parse("{7F69B420-04A5-4DDC-9A34-E30653F75128}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{7F69B420-04A5-4DDC-9A34-E30653F75128}") Then
                    ' IAF-Indvindingsprøvefacility
                    cRegion.Enabled = True
                    ' Same as the preceding facility preset without the purpose pair. The next
                    ' branch repeats these states exactly, so the two export types differ here
                    ' only by the GUID that selects them.
                    cRegion.Checked = False

                    cMunicipality.Enabled = True
                    cMunicipality.Checked = True

                    cLocality.Enabled = True
                    cLocality.Checked = True

                    cProjectPhase.Enabled = True
                    cProjectPhase.Checked = False

                    cCompanyType.Enabled = False
                    cCompanyType.Checked = False

                    cCompanyTypes.Enabled = False
                    cCompanyTypes.Checked = False

                    cDRWPlant.Enabled = False
                    cDRWPlant.Checked = False

                    cDRWPlants.Enabled = False
                    cDRWPlants.Checked = False

                    cMeasuringstation.Enabled = False
                    cMeasuringstation.Checked = False

                    cBorehole.Enabled = False
                    cBorehole.Checked = False

                    cBoreholes.Enabled = False
                    cBoreholes.Checked = False

                    cIntake.Enabled = False
                    cIntake.Checked = False

                    cIntakeUsage.Enabled = False
                    cIntakeUsage.Checked = False

                    cIntakeUsages.Enabled = False
                    cIntakeUsages.Checked = False

                    cSampleSite.Enabled = True
                    cSampleSite.Checked = True

                    cCoordinateBoundaries.Enabled = True
                    cCoordinateBoundaries.Checked = False

                    cActive.Enabled = True
                    cActive.Checked = False

                    cPurpose.Enabled = False
                    cPurpose.Checked = False

                    cPurposes.Enabled = False
                    cPurposes.Checked = False

                    cExtent.Enabled = False
                    cExtent.Checked = False

                    cExtents.Enabled = False
                    cExtents.Checked = False

                    cStartDate.Enabled = True
                    cStartDate.Checked = False

                    cEndDate.Enabled = True
                    cEndDate.Checked = False

                    cStatus.Enabled = True
                    cStatus.Checked = True

                    cCompoundNo.Enabled = True
                    cCompoundNo.Checked = True

                    cCompoundNos.Enabled = True
                    cCompoundNos.Checked = False

                    cUnit.Enabled = True
                    cUnit.Checked = False

                    cCriteria.Enabled = True
                    cCriteria.Checked = False

                    cApprovedValues.Enabled = True
                    cApprovedValues.Checked = True

                    cExcludeAttribute.Enabled = True
                    cExcludeAttribute.Checked = False

                ElseIf CType(ExportList.SelectedValue, Guid) = Guid.Parse("{FF7F2F5B-F688-46E2-B8E5-D1DDF98FC810}") Or CType(ExportList.SelectedValue, Guid) = Guid.Parse("{FF7F2F5B-F688-46E2-B8E5-D1DDF98FC810}") Then
                    ' IPS-Indvindingspunktprøvestedfacility
                    cRegion.Enabled = True
                    ' The states here match the preceding branch box for box. Editing one branch
                    ' without the other makes the two export types behave differently.
                    cRegion.Checked = False

                    cMunicipality.Enabled = True
                    cMunicipality.Checked = True

                    cLocality.Enabled = True
                    cLocality.Checked = True

                    cProjectPhase.Enabled = True
                    cProjectPhase.Checked = False

                    cCompanyType.Enabled = False
                    cCompanyType.Checked = False

                    cCompanyTypes.Enabled = False
                    cCompanyTypes.Checked = False

                    cDRWPlant.Enabled = False
                    cDRWPlant.Checked = False

                    cDRWPlants.Enabled = False
                    cDRWPlants.Checked = False

                    cMeasuringstation.Enabled = False
                    cMeasuringstation.Checked = False

                    cBorehole.Enabled = False
                    cBorehole.Checked = False

                    cBoreholes.Enabled = False
                    cBoreholes.Checked = False

                    cIntake.Enabled = False
                    cIntake.Checked = False

                    cIntakeUsage.Enabled = False
                    cIntakeUsage.Checked = False

                    cIntakeUsages.Enabled = False
                    cIntakeUsages.Checked = False

                    cSampleSite.Enabled = True
                    cSampleSite.Checked = True

                    cCoordinateBoundaries.Enabled = True
                    cCoordinateBoundaries.Checked = False

                    cActive.Enabled = True
                    cActive.Checked = False

                    cPurpose.Enabled = False
                    cPurpose.Checked = False

                    cPurposes.Enabled = False
                    cPurposes.Checked = False

                    cExtent.Enabled = False
                    cExtent.Checked = False

                    cExtents.Enabled = False
                    cExtents.Checked = False

                    cStartDate.Enabled = True
                    cStartDate.Checked = False

                    cEndDate.Enabled = True
                    cEndDate.Checked = False

                    cStatus.Enabled = True
                    cStatus.Checked = True

                    cCompoundNo.Enabled = True
                    cCompoundNo.Checked = True

                    cCompoundNos.Enabled = True
                    cCompoundNos.Checked = False

                    cUnit.Enabled = True
                    cUnit.Checked = False

                    cCriteria.Enabled = True
                    cCriteria.Checked = False

                    cApprovedValues.Enabled = True
                    cApprovedValues.Checked = True

                    cExcludeAttribute.Enabled = True
                    cExcludeAttribute.Checked = False

                End If
                ' Runs once per Guid selection, after the chosen preset has been written in full,
                ' and also when the Guid matched no branch. It is skipped entirely when
                ' SelectedValue is not a Guid.
                Adjust()
            End If

        Catch ex As Exception
            ' ex.ToString includes the exception type, message and stack trace, so the user sees
            ' the full diagnostic text. The handler then returns normally and does not undo the
            ' selection change or any boxes already set.
            MessageBox.Show(ex.ToString)
        End Try

    End Sub


End Class
