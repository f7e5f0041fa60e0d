' Loads database rows into the DataTable fields that PointDataSet holds. The two code-list loaders
' query every row of each lookup table, sorted by its key, into a dbTable wrapper plus its
' DataTable, and never touch DSet. The four By-Id loaders follow one order: drop the existing copy
' of the entity table and its relations from DSet, requery the entity and its child rows filtered
' by one Guid, then call BuildDataSet so DSet is rebuilt from the fresh fields. Every method
' catches any exception, shows it in a message box and returns normally, so callers cannot tell a
' failed load from a successful one.
Option Compare Text

Imports System.Data.SqlClient
Imports DBUtilities
Imports LogUtilities
Imports MetaDataUtilities2
Imports ProjectionUtilities
Imports Utilities
Imports JupiterUtilities3


Partial Public Class PointDataSet

    'Alignment elements
    'Area elements
    ' Section elements
    ' Selection elements
    ' Surface elements
    'Analysis codes

    Public Sub LoadDataAnalysisCodes()

        ' Fills one dbTable/DataTable field pair per analysis lookup table, running the queries
        ' one after another in the order written.
        Dim SqlCommandText As String = ""
        Dim SqlSelect As String = ""
        Try
            ' Each block follows the same pattern: build the full-table SELECT, wrap it in a new
            ' dbTable with the shared connection and table name, then keep the wrapper's DataTable
            ' in the matching field.
            SqlCommandText = "SELECT AnalysisColors.* FROM AnalysisColors ORDER BY AnalysisColors.ColorId"
            AnalysisColorsDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisColors", True, False, SqlSelect, Nothing)
            AnalysisColorsDataTab = AnalysisColorsDataTable.DataTable

            SqlCommandText = "SELECT AnalysisLooks.* FROM AnalysisLooks ORDER BY AnalysisLooks.LookId"
            AnalysisLooksDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisLooks", True, False, SqlSelect, Nothing)
            AnalysisLooksDataTab = AnalysisLooksDataTable.DataTable

            SqlCommandText = "SELECT AnalysisOdeurs.* FROM AnalysisOdeurs ORDER BY AnalysisOdeurs.OdeurId"
            AnalysisOdeursDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisOdeurs", True, False, SqlSelect, Nothing)
            AnalysisOdeursDataTab = AnalysisOdeursDataTable.DataTable

            SqlCommandText = "SELECT AnalysisProjects.* FROM AnalysisProjects ORDER BY AnalysisProjects.Projectcode"
            AnalysisProjectsDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisProjects", True, False, SqlSelect, Nothing)
            AnalysisProjectsDataTab = AnalysisProjectsDataTable.DataTable

            SqlCommandText = "SELECT AnalysisTastes.* FROM AnalysisTastes ORDER BY AnalysisTastes.TasteId"
            AnalysisTastesDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisTastes", True, False, SqlSelect, Nothing)
            AnalysisTastesDataTab = AnalysisTastesDataTable.DataTable

            SqlCommandText = "SELECT AnalysisEquipments.* FROM AnalysisEquipments ORDER BY AnalysisEquipments.EquipmentId"
            AnalysisEquipmentsDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisEquipments", True, False, SqlSelect, Nothing)
            AnalysisEquipmentsDataTab = AnalysisEquipmentsDataTable.DataTable

            SqlCommandText = "SELECT AnalysisLaboratories.* FROM AnalysisLaboratories ORDER BY AnalysisLaboratories.LaboratoryId"
            AnalysisLaboratoriesDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisLaboratories", True, False, SqlSelect, Nothing)
            AnalysisLaboratoriesDataTab = AnalysisLaboratoriesDataTable.DataTable

            SqlCommandText = "SELECT AnalysisPurposes.* FROM AnalysisPurposes ORDER BY AnalysisPurposes.PurposeId"
            AnalysisPurposesDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisPurposes", True, False, SqlSelect, Nothing)
            AnalysisPurposesDataTab = AnalysisPurposesDataTable.DataTable

            SqlCommandText = "SELECT AnalysisScopes.* FROM AnalysisScopes ORDER BY AnalysisScopes.ScopeId"
            AnalysisScopesDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisScopes", True, False, SqlSelect, Nothing)
            AnalysisScopesDataTab = AnalysisScopesDataTable.DataTable

            SqlCommandText = "SELECT AnalysisMedia.* FROM AnalysisMedia ORDER BY AnalysisMedia.MediumId"
            AnalysisMediaDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisMedia", True, False, SqlSelect, Nothing)
            AnalysisMediaDataTab = AnalysisMediaDataTable.DataTable

            SqlCommandText = "SELECT AnalysisParameters.* FROM AnalysisParameters ORDER BY AnalysisParameters.ParameterId"
            AnalysisParametersDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisParameters", True, False, SqlSelect, Nothing)
            AnalysisParametersDataTab = AnalysisParametersDataTable.DataTable

            ' Sorted on three columns, so all rows for one parameter stay together and are ordered
            ' by medium, then by unit.
            SqlCommandText = "SELECT AnalysisParameterUnits.* FROM AnalysisParameterUnits ORDER BY AnalysisParameterUnits.ParameterId, AnalysisParameterUnits.MediumId, AnalysisParameterUnits.UnitId"
            AnalysisParameterUnitsDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisParameterUnits", True, False, SqlSelect, Nothing)
            AnalysisParameterUnitsDataTab = AnalysisParameterUnitsDataTable.DataTable

            ' LoadDataAnalysisGroups runs this same query into the same two fields, so calling
            ' either method refreshes the attached-parameter table.
            SqlCommandText = "SELECT AnalysisAttachedParameters.* FROM AnalysisAttachedParameters " &
                             "ORDER BY AnalysisAttachedParameters.ParameterId, AnalysisAttachedParameters.AttachedParameterId, AnalysisAttachedParameters.MediumId"
            AnalysisAttachedParametersDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisAttachedParameters", True, False, SqlSelect, Nothing)
            AnalysisAttachedParametersDataTab = AnalysisAttachedParametersDataTable.DataTable

            ' Sorted on the Limit column itself rather than on an Id column.
            SqlCommandText = "SELECT AnalysisLimits.* FROM AnalysisLimits ORDER BY AnalysisLimits.Limit"
            AnalysisLimitsDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisLimits", True, False, SqlSelect, Nothing)
            AnalysisLimitsDataTab = AnalysisLimitsDataTable.DataTable

            ' Sorted by LimitId, then ParameterId, then MediumId, so the values for one limit form
            ' a contiguous block.
            SqlCommandText = "SELECT AnalysisLimitValues.* FROM AnalysisLimitValues" &
                     " ORDER BY AnalysisLimitValues.LimitId, AnalysisLimitValues.ParameterId, AnalysisLimitValues.MediumId"
            AnalysisLimitValuesDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisLimitValues", True, False, SqlSelect, Nothing)
            AnalysisLimitValuesDataTab = AnalysisLimitValuesDataTable.DataTable

            SqlCommandText = "SELECT AnalysisMethods.* FROM AnalysisMethods ORDER BY AnalysisMethods.MethodId"
            AnalysisMethodsDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisMethods", True, False, SqlSelect, Nothing)
            AnalysisMethodsDataTab = AnalysisMethodsDataTable.DataTable

            SqlCommandText = "SELECT AnalysisAttributes.* FROM AnalysisAttributes ORDER BY AnalysisAttributes.Attribute"
            AnalysisAttributesDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisAttributes", True, False, SqlSelect, Nothing)
            AnalysisAttributesDataTab = AnalysisAttributesDataTable.DataTable

            SqlCommandText = "SELECT AnalysisUnits.* FROM AnalysisUnits ORDER BY AnalysisUnits.UnitId"
            AnalysisUnitsDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisUnits", True, False, SqlSelect, Nothing)
            AnalysisUnitsDataTab = AnalysisUnitsDataTable.DataTable

            ' Sorted by source unit and then target unit, so every conversion out of one unit sits
            ' together.
            SqlCommandText = "SELECT AnalysisUnitConversions.* FROM AnalysisUnitConversions" &
                     " ORDER BY AnalysisUnitConversions.FromUnitId, AnalysisUnitConversions.ToUnitId"
            AnalysisUnitConversionsDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisUnitConversions", True, False, SqlSelect, Nothing)
            AnalysisUnitConversionsDataTab = AnalysisUnitConversionsDataTable.DataTable

            SqlCommandText = "SELECT AnalysisSites.* FROM AnalysisSites ORDER BY AnalysisSites.SiteId"
            AnalysisSitesDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisSites", True, False, SqlSelect, Nothing)
            AnalysisSitesDataTab = AnalysisSitesDataTable.DataTable

            SqlCommandText = "SELECT AnalysisFractions.* FROM AnalysisFractions ORDER BY AnalysisFractions.FractionId"
            AnalysisFractionsDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisFractions", True, False, SqlSelect, Nothing)
            AnalysisFractionsDataTab = AnalysisFractionsDataTable.DataTable

            SqlCommandText = "SELECT AnalysisPackagings.* FROM AnalysisPackagings ORDER BY AnalysisPackagings.PackagingId"
            AnalysisPackagingsDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisPackagings", True, False, SqlSelect, Nothing)
            AnalysisPackagingsDataTab = AnalysisPackagingsDataTable.DataTable

            SqlCommandText = "SELECT AnalysisPreparations.* FROM AnalysisPreparations ORDER BY AnalysisPreparations.PreparationId"
            AnalysisPreparationsDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisPreparations", True, False, SqlSelect, Nothing)
            AnalysisPreparationsDataTab = AnalysisPreparationsDataTable.DataTable

            SqlCommandText = "SELECT AnalysisPreservations.* FROM AnalysisPreservations ORDER BY AnalysisPreservations.PreservationId"
            AnalysisPreservationsDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisPreservations", True, False, SqlSelect, Nothing)
            AnalysisPreservationsDataTab = AnalysisPreservationsDataTable.DataTable

        Catch ex As Exception
            ' A failure stops the remaining loads: tables already queried keep their new data, and
            ' the later fields keep whatever they held before this call.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub LoadDataAnalysisGroups()

        ' Loads the analysis groups, the parameters of each group, and the attached parameters,
        ' without touching DSet.
        Dim SqlCommandText As String = ""
        Dim SqlSelect As String = ""
        Try
            SqlCommandText = "SELECT AnalysisGroups.* FROM AnalysisGroups ORDER BY AnalysisGroups.GroupName"
            AnalysisGroupsDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisGroups", True, False, SqlSelect, Nothing)
            AnalysisGroupsDataTab = AnalysisGroupsDataTable.DataTable

            ' The inner join adds each parameter's Parameter column to its group row, so a group
            ' parameter whose ParameterId has no AnalysisParameters row is left out. Rows come
            ' grouped by GroupId and, within a group, in Sequence order.
            AnalysisGroupParametersDataTable = New dbTable(ConnectData, "SELECT AnalysisGroupParameters.*, AnalysisParameters.[Parameter] FROM (AnalysisGroupParameters INNER JOIN AnalysisParameters ON (AnalysisGroupParameters.ParameterId = AnalysisParameters.ParameterId)) ORDER BY AnalysisGroupParameters.GroupId, AnalysisGroupParameters.[Sequence], AnalysisGroupParameters.ParameterId", "AnalysisGroupParameters", True, False, SqlSelect, Nothing)
            AnalysisGroupParametersDataTab = AnalysisGroupParametersDataTable.DataTable

            SqlCommandText = "SELECT AnalysisAttachedParameters.* FROM AnalysisAttachedParameters " &
                             "ORDER BY AnalysisAttachedParameters.ParameterId, AnalysisAttachedParameters.AttachedParameterId, AnalysisAttachedParameters.MediumId"
            AnalysisAttachedParametersDataTable = New dbTable(ConnectData, SqlCommandText, "AnalysisAttachedParameters", True, False, SqlSelect, Nothing)
            AnalysisAttachedParametersDataTab = AnalysisAttachedParametersDataTable.DataTable

        Catch ex As Exception
            ' As in LoadDataAnalysisCodes, an exception ends the method with only the earlier
            ' tables refreshed.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub LoadDataByAlignmentId(ByVal AlignmentId As System.Guid, Optional ByVal AddPrimaryKey As Boolean = False)

        ' Reloads one alignment, its vertices and its events, then rebuilds DSet. Only the Guid is
        ' spliced into the SQL text; no parameters are used.
        Dim SqlCommandText As String = ""
        Dim SqlSelect As String = ""
        Try
            ' Relations are removed before the Alignments table because a DataSet refuses to
            ' remove a table that still takes part in a relation.
            If DSet.Tables.Contains("Alignments") Then
                'Delete when already exists
                If DSet.Relations.Contains("ProjectAlignments") Then DSet.Relations.Remove("ProjectAlignments")
                If DSet.Relations.Contains("AlignmentVertices") Then DSet.Relations.Remove("AlignmentVertices")
                If DSet.Relations.Contains("AlignmentEvents") Then DSet.Relations.Remove("AlignmentEvents")
                DSet.Tables.Remove("Alignments")
                ' The vertex table is removed only inside this branch, when Alignments was present
                ' in DSet.
                If DSet.Tables.Contains("AlignmentVertices") Then DSet.Tables.Remove("AlignmentVertices")
            End If

            ' The Guid is wrapped in braces inside the SQL string, so for an id such as
            ' 1b4e28ba-2fa1-11d2-883f-0016d3cca427 the filter reads AlignmentId =
            ' {1b4e28ba-2fa1-11d2-883f-0016d3cca427}.
            AlignmentsDataTable = New dbTable(ConnectData, "SELECT qryAlignments.* FROM qryAlignments" _
                                              & " WHERE qryAlignments.AlignmentId = {" & AlignmentId.ToString & "}", "Alignments", True, False, SqlSelect, Nothing)
            AlignmentsDataTab = AlignmentsDataTable.DataTable

            ' Vertices are sorted by Station, so consumers of the table see them in station order
            ' along the alignment.
            AlignmentVerticesDataTable = New dbTable(ConnectData, "SELECT qryAlignmentVertices.* FROM qryAlignmentVertices" _
                                     & " WHERE qryAlignmentVertices.AlignmentId = {" & AlignmentId.ToString & "} Order By qryAlignmentVertices.Station", "AlignmentVertices", True, False, SqlSelect, Nothing)
            AlignmentVerticesDataTab = AlignmentVerticesDataTable.DataTable

            ' Events are sorted by EventType first and Station1 second, so each type's events form
            ' one block in station order.
            AlignmentEventsDataTable = New dbTable(ConnectData, "SELECT qryAlignmentEvents.* FROM qryAlignmentEvents" _
                                     & " WHERE qryAlignmentEvents.AlignmentId = {" & AlignmentId.ToString & "} Order By qryAlignmentEvents.EventType, qryAlignmentEvents.Station1", "AlignmentEvents", True, False, SqlSelect, Nothing)
            AlignmentEventsDataTab = AlignmentEventsDataTable.DataTable
            ' Unlike the area, section and surface loaders, this one passes the caller's
            ' AddPrimaryKey on to BuildDataSet.
            BuildDataSet(AddPrimaryKey)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub LoadDataByAreaId(ByVal AreaId As System.Guid, Optional ByVal AddPrimaryKey As Boolean = False)

        Dim SqlCommandText As String = ""
        Dim SqlSelect As String = ""
        Try
            ' Reloads one area and its vertices, and also the selections of the project each area
            ' row points to, then rebuilds DSet.
            If DSet.Tables.Contains("Areas") Then
                'Delete when already exists
                If DSet.Relations.Contains("ProjectAreas") Then DSet.Relations.Remove("ProjectAreas")
                ' Both relations go before the Areas table for the same reason as in
                ' LoadDataByAlignmentId.
                If DSet.Relations.Contains("AreaVertices") Then DSet.Relations.Remove("AreaVertices")
                DSet.Tables.Remove("Areas")
                If DSet.Tables.Contains("AreaVertices") Then DSet.Tables.Remove("AreaVertices")
            End If

            AreasDataTable = New dbTable(ConnectData, "SELECT qryAreas.* FROM qryAreas" _
                                                     & " WHERE qryAreas.AreaId = {" & AreaId.ToString & "}", "Areas", True, False, SqlSelect, Nothing)
            AreasDataTab = AreasDataTable.DataTable

            ' Vertices are sorted by Sequence, which keeps the area outline in stored order.
            AreaVerticesDataTable = New dbTable(ConnectData, "SELECT qryAreaVertices.* FROM qryAreaVertices" _
                                     & " WHERE qryAreaVertices.AreaId = {" & AreaId.ToString & "} Order By qryAreaVertices.Sequence", "AreaVertices", True, False, SqlSelect, Nothing)
            AreaVerticesDataTab = AreaVerticesDataTable.DataTable

            'Selections
            For Each DRow As Object In AreasDataTab.Rows
                ' ProjectId is read by late binding from the row; a DBNull value cannot convert to
                ' a Guid, so the exception ends up in the message box below.
                Dim ProjectId As System.Guid = DRow("ProjectId")
                ' Each pass replaces SelectionsDataTable, so with several area rows the last row's
                ' project wins, and with no area rows both selection field pairs keep their
                ' previous values.
                SelectionsDataTable = New dbTable(ConnectData, "SELECT qrySelections.* FROM qrySelections WHERE qrySelections.ProjectId = {" & ProjectId.ToString & "} ORDER BY qrySelections.Selection", "Selections", True, False, SqlSelect, Nothing)
                ' The DataTable field is updated only while SqlSelect is still an empty string.
                ' Under Option Compare Text this comparison ignores case, which makes no
                ' difference for the empty string.
                If SqlSelect = "" Then SelectionsDataTab = SelectionsDataTable.DataTable
                'Only selIds
                SelectionIdsDataTable = New dbTable(ConnectData, "SELECT qrySelectionIds.* FROM qrySelectionIds WHERE qrySelectionIds.ProjectId = {" & ProjectId.ToString & "} ORDER BY qrySelectionIds.Selection", "SelectionIds", True, False, SqlSelect, Nothing)
                ' Same guard as above, here for the reduced table that holds only the selection
                ' ids.
                If SqlSelect = "" Then SelectionIdsDataTab = SelectionIdsDataTable.DataTable
            Next
            ' BuildDataSet is called with False whatever value AddPrimaryKey was given.
            BuildDataSet(False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub LoadDataBySectionId(ByVal SectionId As System.Guid, Optional ByVal AddPrimaryKey As Boolean = False)

        Dim SqlCommandText As String = ""
        Dim SqlSelect As String = ""
        Try
            ' Reloads one section and its points, then rebuilds DSet.
            If DSet.Tables.Contains("Sections") Then
                'Delete when already exists
                If DSet.Relations.Contains("ProjectSections") Then DSet.Relations.Remove("ProjectSections")
                ' Relations go before the Sections table, and the SectionPoints table is dropped
                ' only when Sections was already present.
                If DSet.Relations.Contains("SectionPoints") Then DSet.Relations.Remove("SectionPoints")
                DSet.Tables.Remove("Sections")
                If DSet.Tables.Contains("SectionPoints") Then DSet.Tables.Remove("SectionPoints")
            End If

            SectionsDataTable = New dbTable(ConnectData, "SELECT qrySections.* FROM qrySections" _
                                              & " WHERE qrySections.SectionId = {" & SectionId.ToString & "}", "Sections", True, False, SqlSelect, Nothing)
            SectionsDataTab = SectionsDataTable.DataTable

            ' Points are sorted by Sequence, so the section profile comes back in stored order.
            SectionPointsDataTable = New dbTable(ConnectData, "SELECT qrySectionPoints.* FROM qrySectionPoints" _
                                     & " WHERE qrySectionPoints.SectionId = {" & SectionId.ToString & "} Order By qrySectionPoints.Sequence", "SectionPoints", True, False, SqlSelect, Nothing)
            SectionPointsDataTab = SectionPointsDataTable.DataTable
            ' As in the area loader, BuildDataSet is called with False and AddPrimaryKey is not
            ' used.
            BuildDataSet(False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub LoadDataBySurfaceId(ByVal SurfaceId As System.Guid, Optional ByVal AddPrimaryKey As Boolean = False)

        Dim SqlCommandText As String = ""
        Dim SqlSelect As String = ""
        Try
            ' Reloads one surface row. There is no child table, so only the ProjectSurfaces
            ' relation has to be removed before the table.
            If DSet.Tables.Contains("Surfaces") Then
                'Delete when already exists
                If DSet.Relations.Contains("ProjectSurfaces") Then DSet.Relations.Remove("ProjectSurfaces")
                DSet.Tables.Remove("Surfaces")
            End If

            SurfacesDataTable = New dbTable(ConnectData, "SELECT qrySurfaces.* FROM qrySurfaces" _
                                              & " WHERE qrySurfaces.SurfaceId = {" & SurfaceId.ToString & "}", "Surfaces", True, False, SqlSelect, Nothing)
            SurfacesDataTab = SurfacesDataTable.DataTable
            ' BuildDataSet rebuilds DSet from the fields, including the newly loaded
            ' SurfacesDataTab.
            BuildDataSet(False)

        Catch ex As Exception
            ' The error is shown and the method returns. If the query failed after the old table
            ' was removed, DSet stays without a Surfaces table until a later rebuild.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
