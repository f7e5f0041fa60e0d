' Converts an analysis database to a renumbered code set and marks each converted row by setting
' its ACodes column to 'StanCode'. ConvertCodes renumbers the code tables in two saved passes,
' filling StandatId with the old id where it is empty, and then rewrites the parameter and unit
' references in the code tables that depend on them; ConvertGroups and ConvertProject rewrite
' group, sample, value and planning rows the same way. Every rewrite goes through the Get...Id
' lookups, which search the shared DataTable fields by StandatId, so ConvertCodes or
' LoadAnalysisCodes must fill those fields before any lookup runs. DropRelations removes foreign
' keys that point at the code tables, AddRelations creates foreign keys between the converted
' tables, and each conversion step reports progress to LogFile and to ParentForm.Msg. Option
' Compare Text makes the string comparisons and InStr calls in this class case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports DBUtilities
Imports LogUtilities
Imports JupiterUtilities3
Imports MetaDataUtilities2
Imports Utilities
''' <summary>
''' Holds a dbTable wrapper and its DataTable for each table it works on. Every load replaces the
''' fields it uses, so each lookup function searches whatever the most recent load left in its
''' field. The load and conversion methods use ConnectData, LogFile and ParentForm without checking
''' them, so all three must be set before those methods are called.
''' </summary>
Public Class StanCodeConverter
    ''' <summary>
    ''' Connection string handed to every dbTable constructor and every dbExecuteSQL call in the
    ''' class; the queries built on it use bracketed names and braced Guid literals.
    ''' </summary>
    Public ConnectData As String
    ''' <summary>
    ''' Receives progress headings and error text. AddMessage is always called with the text first,
    ''' followed by fifteen empty strings, and a call whose text is also empty is used as a
    ''' separator between steps.
    ''' </summary>
    Public LogFile As LogUtilities.LogFile
    ''' <summary>
    ''' Late-bound form whose Msg control shows the current step. Because the field is typed Object,
    ''' a form without a Msg member fails only at run time, on the first status update, and the
    ''' method's Catch then shows the exception.
    ''' </summary>
    Public ParentForm As Object
    ''' <summary>
    ''' Holds the tables and DataRelations that ConvertGroups and ConvertProject walk with
    ''' GetChildRows. Each of those methods replaces it with a new DataSet first, because a DataSet
    ''' rejects a second table or relation with a name it already holds.
    ''' </summary>
    Public DSet As New DataSet
    ''' <summary>
    ''' Each table has a pair of fields: the dbTable that loads and saves it, and its DataTable,
    ''' which the loops edit and the lookups search. Rows are changed on the DataTable and then
    ''' written by calling Save on the matching dbTable.
    ''' </summary>
    Public DBDataTable As dbTable
    Public DBDataTab As DataTable
    ''' <summary>
    ''' Filled only by ConvertProject with the single project being converted, and used as the
    ''' parent of the Points and ProjectAnalysisAmberValues relations.
    ''' </summary>
    Public ProjectsDataTable As dbTable
    Public ProjectsDataTab As DataTable
    ''' <summary>
    ''' The project's points, ordered by PointNo; they are the parent rows through which amber
    ''' values, measurements, samples and planning are reached.
    ''' </summary>
    Public PointsDataTable As dbTable
    Public PointsDataTab As DataTable
    ''' <summary>
    ''' Loaded whole, with no ACodes filter, by both LoadAnalysisCodes and ConvertCodes; no method
    ''' edits or saves its rows.
    ''' </summary>
    Public AnalysisAttributesDataTable As dbTable
    Public AnalysisAttributesDataTab As DataTable
    Public AnalysisColorsDataTable As dbTable
    Public AnalysisColorsDataTab As DataTable
    Public AnalysisEquipmentsDataTable As dbTable
    Public AnalysisEquipmentsDataTab As DataTable
    Public AnalysisFractionsDataTable As dbTable
    Public AnalysisFractionsDataTab As DataTable
    Public AnalysisLaboratoriesDataTable As dbTable
    Public AnalysisLaboratoriesDataTab As DataTable
    Public AnalysisLooksDataTable As dbTable
    Public AnalysisLooksDataTab As DataTable
    Public AnalysisMediaDataTable As dbTable
    Public AnalysisMediaDataTab As DataTable
    Public AnalysisMethodsDataTable As dbTable
    Public AnalysisMethodsDataTab As DataTable
    Public AnalysisOdeursDataTable As dbTable
    Public AnalysisOdeursDataTab As DataTable
    Public AnalysisProjectsDataTable As dbTable
    Public AnalysisProjectsDataTab As DataTable
    Public AnalysisPackagingsDataTable As dbTable
    Public AnalysisPackagingsDataTab As DataTable
    Public AnalysisPreparationsDataTable As dbTable
    Public AnalysisPreparationsDataTab As DataTable
    Public AnalysisPreservationsDataTable As dbTable
    Public AnalysisPreservationsDataTab As DataTable
    Public AnalysisCausesDataTable As dbTable
    Public AnalysisCausesDataTab As DataTable
    Public AnalysisPurposesDataTable As dbTable
    Public AnalysisPurposesDataTab As DataTable
    ''' <summary>
    ''' Searched by GetExtentId, which, unlike the other lookups, compares StandatId as quoted text.
    ''' </summary>
    Public AnalysisExtentsDataTable As dbTable
    Public AnalysisExtentsDataTab As DataTable
    Public AnalysisFiltrationsDataTable As dbTable
    Public AnalysisFiltrationsDataTab As DataTable
    Public AnalysisQualitiesDataTable As dbTable
    Public AnalysisQualitiesDataTab As DataTable
    Public AnalysisScopesDataTable As dbTable
    Public AnalysisScopesDataTab As DataTable
    Public AnalysisSitesDataTable As dbTable
    Public AnalysisSitesDataTab As DataTable
    Public AnalysisTastesDataTable As dbTable
    Public AnalysisTastesDataTab As DataTable
    ''' <summary>
    ''' Searched by GetUnitId. After ConvertCodes it holds every unit marked 'StanCode', because the
    ''' units are reloaded with that filter once they have been renumbered.
    ''' </summary>
    Public AnalysisUnitsDataTable As dbTable
    Public AnalysisUnitsDataTab As DataTable
    Public AnalysisUnitConversionsDataTable As dbTable
    Public AnalysisUnitConversionsDataTab As DataTable
    ''' <summary>
    ''' Searched by GetParameterId. After ConvertCodes it holds every parameter marked 'StanCode',
    ''' reloaded after renumbering so that lookups see the final ParameterId values.
    ''' </summary>
    Public AnalysisParametersDataTable As dbTable
    Public AnalysisParametersDataTab As DataTable
    ''' <summary>
    ''' Links between parameters, media and units; ConvertCodes rewrites ParameterId and UnitId here
    ''' only when both resolve.
    ''' </summary>
    Public AnalysisParameterUnitsDataTable As dbTable
    Public AnalysisParameterUnitsDataTab As DataTable
    Public AnalysisAttachedParametersDataTable As dbTable
    Public AnalysisAttachedParametersDataTab As DataTable
    Public AnalysisTriggerValuesDataTable As dbTable
    Public AnalysisTriggerValuesDataTab As DataTable
    ''' <summary>
    ''' Loaded whole and ordered by Limit, but never edited or saved by this class.
    ''' </summary>
    Public AnalysisLimitsDataTable As dbTable
    Public AnalysisLimitsDataTab As DataTable
    Public AnalysisLimitValuesDataTable As dbTable
    Public AnalysisLimitValuesDataTab As DataTable
    ''' <summary>
    ''' Samples of the project's points. ConvertProject marks a sample only when all of its loaded
    ''' values resolved their parameter.
    ''' </summary>
    Public AnalysisSamplesDataTable As dbTable
    Public AnalysisSamplesDataTab As DataTable
    ''' <summary>
    ''' Values under each sample, joined through AnalysisSamples and Points to reach the project.
    ''' </summary>
    Public AnalysisValuesDataTable As dbTable
    Public AnalysisValuesDataTab As DataTable
    ''' <summary>
    ''' Project-level amber values keyed by ProjectId; ConvertProject rewrites their ParameterId and
    ''' UnitId.
    ''' </summary>
    Public ProjectAnalysisAmberValuesDataTable As dbTable
    Public ProjectAnalysisAmberValuesDataTab As DataTable
    Public AnalysisAmberValuesDataTable As dbTable
    Public AnalysisAmberValuesDataTab As DataTable
    ''' <summary>
    ''' Loaded with its child AnalysisGroupParameters into DSet by ConvertGroups, and joined to it
    ''' on GroupId.
    ''' </summary>
    Public AnalysisGroupsDataTable As dbTable
    Public AnalysisGroupsDataTab As DataTable
    Public AnalysisGroupParametersDataTable As dbTable
    Public AnalysisGroupParametersDataTab As DataTable
    ''' <summary>
    ''' Loaded by ConvertProject without an ACodes filter so that it can parent
    ''' AnalysisPlanningGroups; its own rows are saved but never changed.
    ''' </summary>
    Public AnalysisPlanningDataTable As dbTable
    Public AnalysisPlanningDataTab As DataTable
    Public AnalysisPlanningGroupsDataTable As dbTable
    Public AnalysisPlanningGroupsDataTab As DataTable
    ''' <summary>
    ''' Measurements of the project's points; only ParameterId and UnitId are rewritten.
    ''' </summary>
    Public MeasurementsDataTable As dbTable
    Public MeasurementsDataTab As DataTable
    ''' <summary>
    ''' Drops, one statement at a time, the named foreign keys that tie analysis tables to
    ''' parameters, units, methods and other code tables, then passes the same tables to
    ''' metaMisc.RemoveRelations. One Try wraps the whole list, so an exception from any call shows
    ''' a message box and skips every drop after it.
    ''' </summary>
    Public Sub DropRelations()
        ' Passed as the third argument of every ExecuteSQL call; this method never reads its value
        ' afterwards.
        Dim SQL As String = ""
        Try
            ' AnalysisParameters
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [ProjectAnalysisAmberValues] Drop Constraint [ProjectAnalysisAmberValues_AnalysisParameters_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [ProjectAnalysisAmberValues] Drop Constraint [ProjectAnalysisAmberValues_AnalysisUnits_ForeignKey]", SQL, Nothing)

            ' Point-level amber values carry the same parameter and unit keys as the project-level
            ' ones above.
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisAmberValues] Drop Constraint [AnalysisAmberValues_AnalysisParameters_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisAmberValues] Drop Constraint [AnalysisAmberValues_AnalysisUnits_ForeignKey]", SQL, Nothing)

            ' AnalysisAttachedParameters references both parameters and units; ConvertCodes
            ' rewrites ParameterId, AttachedParameterId and UnitId on these rows.
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisAttachedParameters] Drop Constraint [AnalysisAttachedParameters_AnalysisUnits_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisAttachedParameters] Drop Constraint [AnalysisAttachedParameters_AnalysisParameters_ForeignKey]", SQL, Nothing)

            ' AnalysisGroups keys on causes, extents, purposes and scopes; ConvertGroups rewrites
            ' ExtentId, PurposeId and ScopeId, among others, through the lookups.
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisGroups] Drop Constraint [AnalysisGroups_AnalysisCauses_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisGroups] Drop Constraint [AnalysisGroups_AnalysisExtents_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisGroups] Drop Constraint [AnalysisGroups_AnalysisPurposes_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisGroups] Drop Constraint [AnalysisGroups_AnalysisScopes_ForeignKey]", SQL, Nothing)

            ' Group parameters have keys into seven code tables, and ConvertGroups rewrites most
            ' of those columns, so each key is dropped here.
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisGroupParameters] Drop Constraint [AnalysisGroupParameters_AnalysisParameters_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisGroupParameters] Drop Constraint [AnalysisGroupParameters_AnalysisUnits_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisGroupParameters] Drop Constraint [AnalysisGroupParameters_AnalysisSites_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisGroupParameters] Drop Constraint [AnalysisGroupParameters_AnalysisMethods_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisGroupParameters] Drop Constraint [AnalysisGroupParameters_AnalysisPreparations_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisGroupParameters] Drop Constraint [AnalysisGroupParameters_AnalysisLaboratories_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisGroupParameters] Drop Constraint [AnalysisGroupParameters_AnalysisFiltrations_ForeignKey]", SQL, Nothing)

            ' Limit values have their parameter key dropped; ConvertCodes later rewrites their
            ' ParameterId and UnitId, storing -1 on a miss.
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisLimitValues] Drop Constraint [AnalysisLimitValues_AnalysisParameters_ForeignKey]", SQL, Nothing)

            ' The parameter-unit link to parameters is dropped here and re-created by AddRelations
            ' with cascading delete.
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisParameterUnits] Drop Constraint [AnalysisParameterUnits_AnalysisParameters_ForeignKey]", SQL, Nothing)

            ' Planning groups have only their parameter key dropped; ConvertProject rewrites their
            ' ParameterId.
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisPlanningGroups] Drop Constraint [AnalysisPlanningGroups_AnalysisParameters_ForeignKey]", SQL, Nothing)

            ' Trigger values lose both keys because ConvertCodes rewrites both columns and marks
            ' each row even when a lookup fails.
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisTriggerValues] Drop Constraint [AnalysisTriggerValues_AnalysisParameters_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisTriggerValues] Drop Constraint [AnalysisTriggerValues_AnalysisUnits_ForeignKey]", SQL, Nothing)

            ' Unit conversions reference units from both FromUnitId and ToUnitId, and ConvertCodes
            ' rewrites both columns.
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisUnitConversions] Drop Constraint [AnalysisUnitConversions_AnalysisUnits_ForeignKey]", SQL, Nothing)

            ' Values reference parameters, units and methods, all of which ConvertProject rewrites
            ' through the lookups.
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisValues] Drop Constraint [AnalysisValues_AnalysisParameters_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisValues] Drop Constraint [AnalysisValues_AnalysisUnits_ForeignKey]", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisValues] Drop Constraint [AnalysisValues_AnalysisMethods_ForeignKey]", SQL, Nothing)

            ' Hands metaMisc.RemoveRelations the tables touched above as one comma-separated list,
            ' once the named constraints have already been dropped.
            metaMisc.RemoveRelations(ConnectData, "ProjectAnalysisAmberValues,AnalysisAmberValues,AnalysisAttachedParameters,AnalysisGroups,AnalysisGroupParameters,AnalysisLimitValues,AnalysisParameterUnits,AnalysisPlanningGroups,AnalysisTriggerValues,AnalysisTriggerValues,AnalysisUnitConversions,AnalysisValues")

        Catch ex As Exception
            ' The exception is shown but not rethrown, so the method returns normally even when
            ' some of the constraints are still in place.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates foreign keys from attached parameters and parameter units to units, from parameter
    ''' units, planning groups and values to parameters, from planning groups to groups, media and
    ''' planning, from unit conversions to units, and from values to samples, methods and units.
    ''' Three of them cascade deletes. The database refuses a key while any existing row holds an id
    ''' with no parent, such as a -1 written by a lookup that found no match.
    ''' </summary>
    Public Sub AddRelations()
        Dim SQL As String = ""
        Try
            ' AnalysisParameters
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisAttachedParameters] Add Constraint [AnalysisAttachedParameters_AnalysisUnits_ForeignKey] Foreign Key ([UnitId]) References [AnalysisUnits] ([UnitId])", SQL, Nothing)

            ' On Delete Cascade: deleting a parameter also deletes its AnalysisParameterUnits
            ' rows.
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisParameterUnits] Add Constraint [AnalysisParameterUnits_AnalysisParameters_ForeignKey] Foreign Key ([ParameterId]) References [AnalysisParameters] ([ParameterId]) On Delete Cascade", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisParameterUnits] Add Constraint [AnalysisParameterUnits_AnalysisUnits_ForeignKey] Foreign Key ([UnitId]) References [AnalysisUnits] ([UnitId])", SQL, Nothing)

            ' Planning groups gain keys to groups, media, parameters and planning; only the
            ' planning key cascades.
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisPlanningGroups] Add Constraint [AnalysisPlanningGroups_AnalysisGroups_ForeignKey] Foreign Key ([GroupId]) References [AnalysisGroups] ([GroupId])", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisPlanningGroups] Add Constraint [AnalysisPlanningGroups_AnalysisMedia_ForeignKey] Foreign Key ([MediumId]) References [AnalysisMedia] ([MediumId])", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisPlanningGroups] Add Constraint [AnalysisPlanningGroups_AnalysisParameters_ForeignKey] Foreign Key ([ParameterId]) References [AnalysisParameters] ([ParameterId])", SQL, Nothing)
            ' Deleting an AnalysisPlanning row also deletes its planning groups.
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisPlanningGroups] Add Constraint [AnalysisPlanningGroups_AnalysisPlanning_ForeignKey] Foreign Key ([PlannedId]) References [AnalysisPlanning] ([PlannedId]) On Delete Cascade", SQL, Nothing)

            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisUnitConversions] Add Constraint [AnalysisUnitConversions_AnalysisUnits_ForeignKey] Foreign Key ([FromUnitId]) References [AnalysisUnits] ([UnitId])", SQL, Nothing)

            ' Deleting a sample also deletes its AnalysisValues rows; the parameter, method and
            ' unit keys below do not cascade.
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisValues] Add Constraint [AnalysisValues_AnalysisSamples_ForeignKey] Foreign Key ([SampleId]) References [AnalysisSamples] ([SampleId]) On Delete Cascade", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisValues] Add Constraint [AnalysisValues_AnalysisParameters_ForeignKey] Foreign Key ([ParameterId]) References [AnalysisParameters] ([ParameterId])", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisValues] Add Constraint [AnalysisValues_AnalysisMethods_ForeignKey] Foreign Key ([MethodId]) References [AnalysisMethods] ([MethodId])", SQL, Nothing)
            dbExecuteSQL.ExecuteSQL(ConnectData, "Alter Table [AnalysisValues] Add Constraint [AnalysisValues_AnalysisUnits_ForeignKey] Foreign Key ([UnitId]) References [AnalysisUnits] ([UnitId])", SQL, Nothing)

        Catch ex As Exception
            ' As in DropRelations, the first exception skips the remaining statements and is only
            ' shown.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the code-table fields with the rows already marked 'StanCode', each ordered by its id,
    ''' so that the Get...Id lookups used by ConvertGroups and ConvertProject find converted codes
    ''' by StandatId. AnalysisLimits and AnalysisAttributes are loaded whole. A table whose load
    ''' throws stops the remaining loads, and any field left unset makes its lookup fail later.
    ''' </summary>
    Public Sub LoadAnalysisCodes()
        Dim SQL As String = ""
        ' Shared by every dbTable call in the method; this method never checks it or writes it to
        ' the log.
        Dim ErrorString As String = ""
        Try

            ' The blank message separates this step from the previous entries in the log before
            ' the heading is written.
            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Loading Codes ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "Loading Codes ..."
            ' DoEvents processes pending window messages so that the new status text is painted
            ' before the long loads begin.
            System.Windows.Forms.Application.DoEvents()

            SQL = "SELECT AnalysisColors.* " &
                  "FROM AnalysisColors " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisColors.ColorId"
            ' The 'StanCode' filter keeps unconverted rows out, so a lookup by StandatId cannot
            ' match an old row whose id has not yet been renumbered.
            AnalysisColorsDataTable = New dbTable(ConnectData, SQL, "AnalysisColors", True, False, ErrorString, Nothing)
            AnalysisColorsDataTab = AnalysisColorsDataTable.DataTable

            SQL = "SELECT AnalysisLooks.* " &
                  "FROM AnalysisLooks " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisLooks.LookId"
            AnalysisLooksDataTable = New dbTable(ConnectData, SQL, "AnalysisLooks", True, False, ErrorString, Nothing)
            AnalysisLooksDataTab = AnalysisLooksDataTable.DataTable

            SQL = "SELECT AnalysisOdeurs.* " &
                  "FROM AnalysisOdeurs " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisOdeurs.OdeurId"
            AnalysisOdeursDataTable = New dbTable(ConnectData, SQL, "AnalysisOdeurs", True, False, ErrorString, Nothing)
            AnalysisOdeursDataTab = AnalysisOdeursDataTable.DataTable

            SQL = "SELECT AnalysisTastes.* " &
                  "FROM AnalysisTastes " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisTastes.TasteId"
            AnalysisTastesDataTable = New dbTable(ConnectData, SQL, "AnalysisTastes", True, False, ErrorString, Nothing)
            AnalysisTastesDataTab = AnalysisTastesDataTable.DataTable

            SQL = "SELECT AnalysisEquipments.* " &
                  "FROM AnalysisEquipments " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisEquipments.EquipmentId"
            AnalysisEquipmentsDataTable = New dbTable(ConnectData, SQL, "AnalysisEquipments", True, False, ErrorString, Nothing)
            AnalysisEquipmentsDataTab = AnalysisEquipmentsDataTable.DataTable

            SQL = "SELECT AnalysisLaboratories.* " &
                  "FROM AnalysisLaboratories " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisLaboratories.LaboratoryId"
            AnalysisLaboratoriesDataTable = New dbTable(ConnectData, SQL, "AnalysisLaboratories", True, False, ErrorString, Nothing)
            AnalysisLaboratoriesDataTab = AnalysisLaboratoriesDataTable.DataTable

            SQL = "SELECT AnalysisCauses.* " &
                  "FROM AnalysisCauses " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisCauses.CauseId"
            AnalysisCausesDataTable = New dbTable(ConnectData, SQL, "AnalysisCauses", True, False, ErrorString, Nothing)
            AnalysisCausesDataTab = AnalysisCausesDataTable.DataTable

            SQL = "SELECT AnalysisPurposes.* " &
                  "FROM AnalysisPurposes " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisPurposes.PurposeId"
            AnalysisPurposesDataTable = New dbTable(ConnectData, SQL, "AnalysisPurposes", True, False, ErrorString, Nothing)
            AnalysisPurposesDataTab = AnalysisPurposesDataTable.DataTable

            SQL = "SELECT AnalysisScopes.* " &
                  "FROM AnalysisScopes " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisScopes.ScopeId"
            AnalysisScopesDataTable = New dbTable(ConnectData, SQL, "AnalysisScopes", True, False, ErrorString, Nothing)
            AnalysisScopesDataTab = AnalysisScopesDataTable.DataTable

            SQL = "SELECT AnalysisFiltrations.* " &
                  "FROM AnalysisFiltrations " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisFiltrations.FiltrationId"
            AnalysisFiltrationsDataTable = New dbTable(ConnectData, SQL, "AnalysisFiltrations", True, False, ErrorString, Nothing)
            AnalysisFiltrationsDataTab = AnalysisFiltrationsDataTable.DataTable

            ' GetParameterId searches this table; a row found by its StandatId supplies the
            ' renumbered ParameterId.
            SQL = "SELECT AnalysisParameters.* " &
                  "FROM AnalysisParameters " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisParameters.ParameterId"
            AnalysisParametersDataTable = New dbTable(ConnectData, SQL, "AnalysisParameters", True, False, ErrorString, Nothing)
            AnalysisParametersDataTab = AnalysisParametersDataTable.DataTable

            ' Ordered by parameter, medium and unit, matching the composite ordering that
            ' ConvertCodes uses when it loads the unconverted rows.
            SQL = "SELECT AnalysisParameterUnits.* " &
                  "FROM AnalysisParameterUnits " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisParameterUnits.ParameterId, AnalysisParameterUnits.MediumId, AnalysisParameterUnits.UnitId"
            AnalysisParameterUnitsDataTable = New dbTable(ConnectData, SQL, "AnalysisParameterUnits", True, False, ErrorString, Nothing)
            AnalysisParameterUnitsDataTab = AnalysisParameterUnitsDataTable.DataTable
            ' need to save this now
            AnalysisParameterUnitsDataTable.Save(ErrorString)

            SQL = "SELECT AnalysisAttachedParameters.* " &
                  "FROM AnalysisAttachedParameters " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisAttachedParameters.ParameterId, AnalysisAttachedParameters.AttachedParameterId, AnalysisAttachedParameters.MediumId"
            AnalysisAttachedParametersDataTable = New dbTable(ConnectData, SQL, "AnalysisAttachedParameters", True, False, ErrorString, Nothing)
            AnalysisAttachedParametersDataTab = AnalysisAttachedParametersDataTable.DataTable

            SQL = "SELECT AnalysisTriggerValues.* " &
                  "FROM AnalysisTriggerValues " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisTriggerValues.Trigger, AnalysisTriggerValues.ParameterId, AnalysisTriggerValues.MediumId"
            AnalysisTriggerValuesDataTable = New dbTable(ConnectData, SQL, "AnalysisTriggerValues", True, False, ErrorString, Nothing)
            AnalysisTriggerValuesDataTab = AnalysisTriggerValuesDataTable.DataTable

            ' Limits carry no ACodes test in either load and are ordered by the Limit text rather
            ' than by an id.
            SQL = "SELECT AnalysisLimits.* " &
                  "FROM AnalysisLimits " &
                  "ORDER BY AnalysisLimits.Limit"
            AnalysisLimitsDataTable = New dbTable(ConnectData, SQL, "AnalysisLimits", True, False, ErrorString, Nothing)
            AnalysisLimitsDataTab = AnalysisLimitsDataTable.DataTable

            SQL = "SELECT AnalysisLimitValues.* " &
                  "FROM AnalysisLimitValues " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisLimitValues.LimitId, AnalysisLimitValues.ParameterId, AnalysisLimitValues.MediumId"
            AnalysisLimitValuesDataTable = New dbTable(ConnectData, SQL, "AnalysisLimitValues", True, False, ErrorString, Nothing)
            AnalysisLimitValuesDataTab = AnalysisLimitValuesDataTable.DataTable

            SQL = "SELECT AnalysisMethods.* " &
                  "FROM AnalysisMethods " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisMethods.MethodId"
            AnalysisMethodsDataTable = New dbTable(ConnectData, SQL, "AnalysisMethods", True, False, ErrorString, Nothing)
            AnalysisMethodsDataTab = AnalysisMethodsDataTable.DataTable

            ' Attributes, like limits, are loaded in full and ordered by the Attribute column.
            SQL = "SELECT AnalysisAttributes.* " &
                  "FROM AnalysisAttributes " &
                  "ORDER BY AnalysisAttributes.Attribute"
            AnalysisAttributesDataTable = New dbTable(ConnectData, SQL, "AnalysisAttributes", True, False, ErrorString, Nothing)
            AnalysisAttributesDataTab = AnalysisAttributesDataTable.DataTable

            ' GetUnitId searches this table; ConvertProject and ConvertGroups call it for every
            ' unit column they rewrite.
            SQL = "SELECT AnalysisUnits.* " &
                  "FROM AnalysisUnits " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisUnits.UnitId"
            AnalysisUnitsDataTable = New dbTable(ConnectData, SQL, "AnalysisUnits", True, False, ErrorString, Nothing)
            AnalysisUnitsDataTab = AnalysisUnitsDataTable.DataTable

            SQL = "SELECT AnalysisUnitConversions.* " &
                  "FROM AnalysisUnitConversions " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisUnitConversions.FromUnitId, AnalysisUnitConversions.ToUnitId"
            AnalysisUnitConversionsDataTable = New dbTable(ConnectData, SQL, "AnalysisUnitConversions", True, False, ErrorString, Nothing)
            AnalysisUnitConversionsDataTab = AnalysisUnitConversionsDataTable.DataTable

            SQL = "SELECT AnalysisSites.* " &
                  "FROM AnalysisSites " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisSites.SiteId"
            AnalysisSitesDataTable = New dbTable(ConnectData, SQL, "AnalysisSites", True, False, ErrorString, Nothing)
            AnalysisSitesDataTab = AnalysisSitesDataTable.DataTable

            SQL = "SELECT AnalysisFractions.* " &
                  "FROM AnalysisFractions " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisFractions.FractionId"
            AnalysisFractionsDataTable = New dbTable(ConnectData, SQL, "AnalysisFractions", True, False, ErrorString, Nothing)
            AnalysisFractionsDataTab = AnalysisFractionsDataTable.DataTable

            SQL = "SELECT AnalysisPackagings.* " &
                  "FROM AnalysisPackagings " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisPackagings.PackagingId"
            AnalysisPackagingsDataTable = New dbTable(ConnectData, SQL, "AnalysisPackagings", True, False, ErrorString, Nothing)
            AnalysisPackagingsDataTab = AnalysisPackagingsDataTable.DataTable

            SQL = "SELECT AnalysisPreparations.* " &
                  "FROM AnalysisPreparations " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisPreparations.PreparationId"
            AnalysisPreparationsDataTable = New dbTable(ConnectData, SQL, "AnalysisPreparations", True, False, ErrorString, Nothing)
            AnalysisPreparationsDataTab = AnalysisPreparationsDataTable.DataTable

            SQL = "SELECT AnalysisPreservations.* " &
                  "FROM AnalysisPreservations " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisPreservations.PreservationId"
            AnalysisPreservationsDataTable = New dbTable(ConnectData, SQL, "AnalysisPreservations", True, False, ErrorString, Nothing)
            AnalysisPreservationsDataTab = AnalysisPreservationsDataTable.DataTable


        Catch ex As Exception
            ' A failure in any load skips the loads after it, leaving those fields as they were,
            ' possibly Nothing, in which case the matching lookup throws later.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Marks the database itself as converted. It loads every row of the DB table, adds one row
    ''' with a new DatabaseId and the given Version when the table is empty, and sets ACodes to
    ''' 'StanCode' on all rows. DBVersion is written only on that new row, so existing rows keep
    ''' their stored version.
    ''' </summary>
    Public Sub UpdateDBStatus(ByVal Version As String)
        Dim SQL As String = ""
        Dim ErrorString As String = ""
        Try
            ' Update DB.ACodes and DB.DBVersion
            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Updating Status ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "Updating Status ..."
            System.Windows.Forms.Application.DoEvents()

            ' The DB table is loaded unfiltered, so rows already marked are stamped again without
            ' harm.
            DBDataTable = New dbTable(ConnectData, "SELECT DB.* FROM DB", "DB", True, False, ErrorString, Nothing)
            DBDataTab = DBDataTable.DataTable
            ' An empty table gets exactly one new row, so after this block the marking loop has at
            ' least one row to stamp.
            If DBDataTable.RowCount = 0 Then
                Dim NewRow As DataRow
                NewRow = DBDataTab.NewRow
                ' A fresh Guid identifies the new row; NewRow gives every other column its
                ' DataColumn default value.
                NewRow("DatabaseId") = System.Guid.NewGuid
                NewRow("DBVersion") = Version
                DBDataTab.Rows.Add(NewRow)
            End If
            Dim Row As DataRow
            ' Every row is stamped, not only a newly added one, so a table with several rows ends
            ' with all of them marked.
            For Each Row In DBDataTab.Rows
                Row("ACodes") = "StanCode"
            Next
            ' The save's error text is logged as is, with no filtering of duplicate-index
            ' messages.
            DBDataTable.Save(ErrorString)
            LogFile.AddErrorMessage(ErrorString)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Renumbers each code table in place, then rewrites the parameter and unit references in the
    ''' code tables that depend on them. Only rows not yet marked 'StanCode' are loaded, so rows
    ''' converted by an earlier run are left alone and a rerun picks up what was missed. Parameters
    ''' and units are renumbered, saved and reloaded as converted rows before parameter units,
    ''' attached parameters, trigger values, limit values and unit conversions are mapped through
    ''' GetParameterId and GetUnitId.
    ''' </summary>
    Public Sub ConvertCodes()
        Dim SQL As String = ""
        Dim ErrorString As String = ""
        Try

            ' Each table step starts the same way: a blank log line, a heading, a form status and
            ' DoEvents.
            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisColors ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "1 of 25: Converting AnalysisColors ..."
            System.Windows.Forms.Application.DoEvents()
            ' Rows with a null ACodes have to be named explicitly, because the SQL comparison
            ' ACodes <> 'StanCode' is not true for NULL.
            SQL = "SELECT AnalysisColors.* " &
                  "FROM AnalysisColors " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisColors.ColorId"
            AnalysisColorsDataTable = New dbTable(ConnectData, SQL, "AnalysisColors", True, False, ErrorString, Nothing)
            AnalysisColorsDataTab = AnalysisColorsDataTable.DataTable
            Dim Row As DataRow
            ' First pass: keep the old id in StandatId when it is empty, then move the id up by
            ' 10000. Every unconverted row is shifted before any row takes its final id, so the
            ' second pass can assign ScCode values in the old range without clashing with an id
            ' another row still holds. Example: ColorId 5 with an empty StandatId and ScCode 12
            ' becomes StandatId 5, ColorId 10005.
            For Each Row In AnalysisColorsDataTab.Rows
                If IsDBNull(Row("StandatId")) Then
                    Row("StandatId") = Row("ColorId")
                End If
                Row("ColorId") = Row("ColorId") + 10000
                ' A row with no ScCode takes its shifted id as ScCode and is set inactive, so the
                ' second pass leaves it at the shifted id. Example: ColorId 7 with no ScCode ends
                ' as ColorId 10007, ScCode 10007, Active 0.
                If IsDBNull(Row("ScCode")) Then
                    Row("ScCode") = Row("ColorId")
                    Row("Active") = 0
                End If
            Next
            ' Saved between the passes so that the database holds the shifted ids before any final
            ' id is written.
            AnalysisColorsDataTable.Save(ErrorString)
            ' Error text containing 'duplicate values in the index' is not logged; under Option
            ' Compare Text this InStr matches regardless of case. Any other non-empty text goes to
            ' the log.
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            ' Second pass: each row takes its final id from ScCode and is marked converted.
            ' Continuing the example, ColorId 10005 becomes 12 and the row gets ACodes 'StanCode'.
            For Each Row In AnalysisColorsDataTab.Rows
                Row("ColorId") = Row("ScCode")
                Row("ACodes") = "StanCode"
            Next
            ' This second save stores the final ids; GetColorId later returns them for
            ' AnalysisSamples.ColorId in ConvertProject.
            AnalysisColorsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisLooks ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "2 of 25: Converting AnalysisLooks ..."
            System.Windows.Forms.Application.DoEvents()
            ' Looks use the same two passes; GetLookId later returns the final LookId for
            ' AnalysisSamples.LookId.
            SQL = "SELECT AnalysisLooks.* " &
                  "FROM AnalysisLooks " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisLooks.LookId"
            AnalysisLooksDataTable = New dbTable(ConnectData, SQL, "AnalysisLooks", True, False, ErrorString, Nothing)
            AnalysisLooksDataTab = AnalysisLooksDataTable.DataTable
            For Each Row In AnalysisLooksDataTab.Rows
                If IsDBNull(Row("StandatId")) Then
                    Row("StandatId") = Row("LookId")
                End If
                Row("LookId") = Row("LookId") + 10000
                If IsDBNull(Row("ScCode")) Then
                    Row("ScCode") = Row("LookId")
                    Row("Active") = 0
                End If
            Next
            AnalysisLooksDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            For Each Row In AnalysisLooksDataTab.Rows
                Row("LookId") = Row("ScCode")
                Row("ACodes") = "StanCode"
            Next
            AnalysisLooksDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisOdeurs ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "3 of 25: Converting AnalysisOdeurs ..."
            System.Windows.Forms.Application.DoEvents()
            ' Odeurs follow the same two passes; GetOdeurId maps AnalysisSamples.OdeurId to the
            ' final OdeurId.
            SQL = "SELECT AnalysisOdeurs.* " &
                  "FROM AnalysisOdeurs " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisOdeurs.OdeurId"
            AnalysisOdeursDataTable = New dbTable(ConnectData, SQL, "AnalysisOdeurs", True, False, ErrorString, Nothing)
            AnalysisOdeursDataTab = AnalysisOdeursDataTable.DataTable
            For Each Row In AnalysisOdeursDataTab.Rows
                If IsDBNull(Row("StandatId")) Then
                    Row("StandatId") = Row("OdeurId")
                End If
                Row("OdeurId") = Row("OdeurId") + 10000
                If IsDBNull(Row("ScCode")) Then
                    Row("ScCode") = Row("OdeurId")
                    Row("Active") = 0
                End If
            Next
            AnalysisOdeursDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            For Each Row In AnalysisOdeursDataTab.Rows
                Row("OdeurId") = Row("ScCode")
                Row("ACodes") = "StanCode"
            Next
            AnalysisOdeursDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisTastes ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "4 of 25: Converting AnalysisTastes ..."
            System.Windows.Forms.Application.DoEvents()
            ' Tastes follow the same two passes, keyed on TasteId, with ScCode supplying the final
            ' id.
            SQL = "SELECT AnalysisTastes.* " &
                  "FROM AnalysisTastes " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisTastes.TasteId"
            AnalysisTastesDataTable = New dbTable(ConnectData, SQL, "AnalysisTastes", True, False, ErrorString, Nothing)
            AnalysisTastesDataTab = AnalysisTastesDataTable.DataTable
            For Each Row In AnalysisTastesDataTab.Rows
                If IsDBNull(Row("StandatId")) Then
                    Row("StandatId") = Row("TasteId")
                End If
                Row("TasteId") = Row("TasteId") + 10000
                If IsDBNull(Row("ScCode")) Then
                    Row("ScCode") = Row("TasteId")
                    Row("Active") = 0
                End If
            Next
            AnalysisTastesDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            For Each Row In AnalysisTastesDataTab.Rows
                Row("TasteId") = Row("ScCode")
                Row("ACodes") = "StanCode"
            Next
            AnalysisTastesDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisEquipments ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "5 of 25: Converting AnalysisEquipments ..."
            System.Windows.Forms.Application.DoEvents()
            ' Equipments follow the same two passes; GetEquipmentId maps
            ' AnalysisSamples.EquipmentId to the final EquipmentId.
            SQL = "SELECT AnalysisEquipments.* " &
                  "FROM AnalysisEquipments " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisEquipments.EquipmentId"
            AnalysisEquipmentsDataTable = New dbTable(ConnectData, SQL, "AnalysisEquipments", True, False, ErrorString, Nothing)
            AnalysisEquipmentsDataTab = AnalysisEquipmentsDataTable.DataTable
            For Each Row In AnalysisEquipmentsDataTab.Rows
                If IsDBNull(Row("StandatId")) Then
                    Row("StandatId") = Row("EquipmentId")
                End If
                Row("EquipmentId") = Row("EquipmentId") + 10000
                If IsDBNull(Row("ScCode")) Then
                    Row("ScCode") = Row("EquipmentId")
                    Row("Active") = 0
                End If
            Next
            AnalysisEquipmentsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            For Each Row In AnalysisEquipmentsDataTab.Rows
                Row("EquipmentId") = Row("ScCode")
                Row("ACodes") = "StanCode"
            Next
            AnalysisEquipmentsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisLaboratories ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "6 of 25: Converting AnalysisLaboratories 1 ..."
            System.Windows.Forms.Application.DoEvents()
            ' Laboratories follow the same two passes; GetLaboratoryId is used for groups, group
            ' parameters, samples and values, so this table feeds the most rewrites.
            SQL = "SELECT AnalysisLaboratories.* " &
                  "FROM AnalysisLaboratories " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisLaboratories.LaboratoryId"
            AnalysisLaboratoriesDataTable = New dbTable(ConnectData, SQL, "AnalysisLaboratories", True, False, ErrorString, Nothing)
            AnalysisLaboratoriesDataTab = AnalysisLaboratoriesDataTable.DataTable
            For Each Row In AnalysisLaboratoriesDataTab.Rows
                If IsDBNull(Row("StandatId")) Then
                    Row("StandatId") = Row("LaboratoryId")
                End If
                Row("LaboratoryId") = Row("LaboratoryId") + 10000
                If IsDBNull(Row("ScCode")) Then
                    Row("ScCode") = Row("LaboratoryId")
                    Row("Active") = 0
                End If
            Next
            AnalysisLaboratoriesDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If
            ParentForm.Msg.Text = "6 of 25: Converting AnalysisLaboratories 2 ..."
            System.Windows.Forms.Application.DoEvents()
            For Each Row In AnalysisLaboratoriesDataTab.Rows
                Row("LaboratoryId") = Row("ScCode")
                Row("ACodes") = "StanCode"
            Next
            AnalysisLaboratoriesDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisPurposes ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "7 of 25: Converting AnalysisPurposes ..."
            System.Windows.Forms.Application.DoEvents()
            ' Purposes follow the same two passes; GetPurposeId is used for groups and samples.
            SQL = "SELECT AnalysisPurposes.* " &
                  "FROM AnalysisPurposes " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisPurposes.PurposeId"
            AnalysisPurposesDataTable = New dbTable(ConnectData, SQL, "AnalysisPurposes", True, False, ErrorString, Nothing)
            AnalysisPurposesDataTab = AnalysisPurposesDataTable.DataTable
            For Each Row In AnalysisPurposesDataTab.Rows
                If IsDBNull(Row("StandatId")) Then
                    Row("StandatId") = Row("PurposeId")
                End If
                Row("PurposeId") = Row("PurposeId") + 10000
                If IsDBNull(Row("ScCode")) Then
                    Row("ScCode") = Row("PurposeId")
                    Row("Active") = 0
                End If
            Next
            AnalysisPurposesDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            For Each Row In AnalysisPurposesDataTab.Rows
                Row("PurposeId") = Row("ScCode")
                Row("ACodes") = "StanCode"
            Next
            AnalysisPurposesDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisScopes ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "8 of 25: Converting AnalysisScopes ..."
            System.Windows.Forms.Application.DoEvents()
            ' Scopes follow the same two passes; GetScopeId is used for groups and samples.
            SQL = "SELECT AnalysisScopes.* " &
                  "FROM AnalysisScopes " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisScopes.ScopeId"
            AnalysisScopesDataTable = New dbTable(ConnectData, SQL, "AnalysisScopes", True, False, ErrorString, Nothing)
            AnalysisScopesDataTab = AnalysisScopesDataTable.DataTable
            For Each Row In AnalysisScopesDataTab.Rows
                If IsDBNull(Row("StandatId")) Then
                    Row("StandatId") = Row("ScopeId")
                End If
                Row("ScopeId") = Row("ScopeId") + 10000
                If IsDBNull(Row("ScCode")) Then
                    Row("ScCode") = Row("ScopeId")
                    Row("Active") = 0
                End If
            Next
            AnalysisScopesDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            For Each Row In AnalysisScopesDataTab.Rows
                Row("ScopeId") = Row("ScCode")
                Row("ACodes") = "StanCode"
            Next
            AnalysisScopesDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisParameters ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "10 of 25: Converting AnalysisParameters ..."
            System.Windows.Forms.Application.DoEvents()
            ' Parameters follow a different rule: only ids below 20000 move, and they move by
            ' 30000. Ids from 20000 up are treated as already in the new range, which is also the
            ' range that GetParameterId returns unchanged.
            SQL = "SELECT AnalysisParameters.* " &
                  "FROM AnalysisParameters " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisParameters.ParameterId"
            AnalysisParametersDataTable = New dbTable(ConnectData, SQL, "AnalysisParameters", True, False, ErrorString, Nothing)
            AnalysisParametersDataTab = AnalysisParametersDataTable.DataTable

            For Each Row In AnalysisParametersDataTab.Rows
                ' The test compares the result of nz with 0 instead of checking for null, as the
                ' other tables do, so a zero or negative StandatId is also replaced by the current
                ' ParameterId.
                If Utilities.Strings.nz(Row("StandatId"), 0) <= 0 Then
                    Row("StandatId") = Row("ParameterId")
                End If
                ' Example: ParameterId 150 with no ScCode becomes ParameterId 30150, ScCode 30150,
                ' JupiterValid 0 and Active 0, while a row at 25000 keeps all of its values.
                If Row("ParameterId") < 20000 Then
                    Row("ParameterId") = Row("ParameterId") + 30000
                    If IsDBNull(Row("ScCode")) Then
                        Row("ScCode") = Row("ParameterId")
                        Row("JupiterValid") = 0
                        Row("Active") = 0
                    End If
                End If
            Next
            AnalysisParametersDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            ' Only rows above 30000 are finished here. That covers every row shifted above plus
            ' any row whose id was already over 30000; a row with an id from 20000 to 30000 is
            ' neither moved nor marked, so every later run loads it again.
            For Each Row In AnalysisParametersDataTab.Rows
                If Row("ParameterId") > 30000 Then
                    Row("ParameterId") = Row("ScCode")
                    ' ReplacedById takes whatever ReplacedByScCode holds, null included, so
                    ' replacement links end up in the same numbering as ScCode.
                    Row("ReplacedById") = Row("ReplacedByScCode")
                    Row("ACodes") = "StanCode"
                End If
            Next
            AnalysisParametersDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            ' need to reset AnalysisParameters so id uses the new numbers
            SQL = "SELECT AnalysisParameters.* " &
                  "FROM AnalysisParameters " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisParameters.ParameterId"
            ' The 'StanCode' filter also brings in parameters converted by earlier runs, so
            ' GetParameterId in the later steps can match any converted parameter, not only those
            ' renumbered now.
            AnalysisParametersDataTable = New dbTable(ConnectData, SQL, "AnalysisParameters", True, False, ErrorString, Nothing)
            AnalysisParametersDataTab = AnalysisParametersDataTable.DataTable

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisMethods ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "11 of 25: Converting AnalysisMethods ..."
            System.Windows.Forms.Application.DoEvents()
            ' Methods follow the shift-by-10000 passes; GetMethodId later maps
            ' AnalysisValues.MethodId.
            SQL = "SELECT AnalysisMethods.* " &
                  "FROM AnalysisMethods " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisMethods.MethodId"
            AnalysisMethodsDataTable = New dbTable(ConnectData, SQL, "AnalysisMethods", True, False, ErrorString, Nothing)
            AnalysisMethodsDataTab = AnalysisMethodsDataTable.DataTable
            For Each Row In AnalysisMethodsDataTab.Rows
                If IsDBNull(Row("StandatId")) Then
                    Row("StandatId") = Row("MethodId")
                End If
                Row("MethodId") = Row("MethodId") + 10000
                If IsDBNull(Row("ScCode")) Then
                    Row("ScCode") = Row("MethodId")
                    Row("Active") = 0
                End If
            Next
            AnalysisMethodsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            For Each Row In AnalysisMethodsDataTab.Rows
                Row("MethodId") = Row("ScCode")
                Row("ACodes") = "StanCode"
            Next
            AnalysisMethodsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If


            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisUnits ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "12 of 25: Converting AnalysisUnits ..."
            System.Windows.Forms.Application.DoEvents()
            ' Units follow the shift-by-10000 passes, and unlike the other code tables they are
            ' reloaded afterwards for GetUnitId.
            SQL = "SELECT AnalysisUnits.* " &
                  "FROM AnalysisUnits " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisUnits.UnitId"
            AnalysisUnitsDataTable = New dbTable(ConnectData, SQL, "AnalysisUnits", True, False, ErrorString, Nothing)
            AnalysisUnitsDataTab = AnalysisUnitsDataTable.DataTable
            For Each Row In AnalysisUnitsDataTab.Rows
                If IsDBNull(Row("StandatId")) Then
                    Row("StandatId") = Row("UnitId")
                End If
                Row("UnitId") = Row("UnitId") + 10000
                If IsDBNull(Row("ScCode")) Then
                    Row("ScCode") = Row("UnitId")
                    Row("Active") = 0
                End If
            Next
            ' The error text of this save is logged whether or not it is a duplicate-index
            ' message.
            AnalysisUnitsDataTable.Save(ErrorString)
            LogFile.AddErrorMessage(ErrorString)

            For Each Row In AnalysisUnitsDataTab.Rows
                Row("UnitId") = Row("ScCode")
                Row("ACodes") = "StanCode"
            Next
            AnalysisUnitsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            ' need to reset AnalysisUnits so id uses the new numbers
            SQL = "SELECT AnalysisUnits.* " &
                  "FROM AnalysisUnits " &
                  "WHERE ACodes = 'StanCode' " &
                  "ORDER BY AnalysisUnits.UnitId"
            ' As with parameters, this reload lets GetUnitId match units converted by any run,
            ' using their final UnitId.
            AnalysisUnitsDataTable = New dbTable(ConnectData, SQL, "AnalysisUnits", True, False, ErrorString, Nothing)
            AnalysisUnitsDataTab = AnalysisUnitsDataTable.DataTable

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisSites ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "13 of 25: Converting AnalysisSites ..."
            System.Windows.Forms.Application.DoEvents()
            ' Sites follow the same two passes; GetSiteId is used for group parameters and values.
            SQL = "SELECT AnalysisSites.* " &
                  "FROM AnalysisSites " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisSites.SiteId"
            AnalysisSitesDataTable = New dbTable(ConnectData, SQL, "AnalysisSites", True, False, ErrorString, Nothing)
            AnalysisSitesDataTab = AnalysisSitesDataTable.DataTable
            For Each Row In AnalysisSitesDataTab.Rows
                If IsDBNull(Row("StandatId")) Then
                    Row("StandatId") = Row("SiteId")
                End If
                Row("SiteId") = Row("SiteId") + 10000
                If IsDBNull(Row("ScCode")) Then
                    Row("ScCode") = Row("SiteId")
                    Row("Active") = 0
                End If
            Next
            AnalysisSitesDataTable.Save(ErrorString)
            LogFile.AddErrorMessage(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            For Each Row In AnalysisSitesDataTab.Rows
                Row("SiteId") = Row("ScCode")
                Row("ACodes") = "StanCode"
            Next
            AnalysisSitesDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisFractions ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "14 of 25: Converting AnalysisFractions ..."
            System.Windows.Forms.Application.DoEvents()
            ' Fractions follow the same two passes; GetFractionId maps AnalysisValues.FractionId.
            SQL = "SELECT AnalysisFractions.* " &
                  "FROM AnalysisFractions " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisFractions.FractionId"
            AnalysisFractionsDataTable = New dbTable(ConnectData, SQL, "AnalysisFractions", True, False, ErrorString, Nothing)
            AnalysisFractionsDataTab = AnalysisFractionsDataTable.DataTable
            For Each Row In AnalysisFractionsDataTab.Rows
                If IsDBNull(Row("StandatId")) Then
                    Row("StandatId") = Row("FractionId")
                End If
                Row("FractionId") = Row("FractionId") + 10000
                If IsDBNull(Row("ScCode")) Then
                    Row("ScCode") = Row("FractionId")
                    Row("Active") = 0
                End If
            Next
            AnalysisFractionsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            For Each Row In AnalysisFractionsDataTab.Rows
                Row("FractionId") = Row("ScCode")
                Row("ACodes") = "StanCode"
            Next
            AnalysisFractionsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisPackagings ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "15 of 25: Converting AnalysisPackagings ..."
            System.Windows.Forms.Application.DoEvents()
            ' Packagings follow the same two passes; GetPackagingId maps
            ' AnalysisValues.PackagingId.
            SQL = "SELECT AnalysisPackagings.* " &
                  "FROM AnalysisPackagings " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisPackagings.PackagingId"
            AnalysisPackagingsDataTable = New dbTable(ConnectData, SQL, "AnalysisPackagings", True, False, ErrorString, Nothing)
            ' If the load's error text contains the duplicate-index message, the field keeps
            ' whatever table it held before, and the loop below runs over that table instead.
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                AnalysisPackagingsDataTab = AnalysisPackagingsDataTable.DataTable
            End If
            For Each Row In AnalysisPackagingsDataTab.Rows
                If IsDBNull(Row("StandatId")) Then
                    Row("StandatId") = Row("PackagingId")
                End If
                Row("PackagingId") = Row("PackagingId") + 10000
                If IsDBNull(Row("ScCode")) Then
                    Row("ScCode") = Row("PackagingId")
                    Row("Active") = 0
                End If
            Next
            AnalysisPackagingsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            For Each Row In AnalysisPackagingsDataTab.Rows
                Row("PackagingId") = Row("ScCode")
                Row("ACodes") = "StanCode"
            Next
            AnalysisPackagingsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisPreservations ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "17 of 25: Converting AnalysisPreservations ..."
            System.Windows.Forms.Application.DoEvents()
            ' Preservations follow the same two passes; GetPreservationId maps
            ' AnalysisValues.PreservationId.
            SQL = "SELECT AnalysisPreservations.* " &
                  "FROM AnalysisPreservations " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisPreservations.PreservationId"
            AnalysisPreservationsDataTable = New dbTable(ConnectData, SQL, "AnalysisPreservations", True, False, ErrorString, Nothing)
            AnalysisPreservationsDataTab = AnalysisPreservationsDataTable.DataTable
            For Each Row In AnalysisPreservationsDataTab.Rows
                If IsDBNull(Row("StandatId")) Then
                    Row("StandatId") = Row("PreservationId")
                End If
                Row("PreservationId") = Row("PreservationId") + 10000
                If IsDBNull(Row("ScCode")) Then
                    Row("ScCode") = Row("PreservationId")
                    Row("Active") = 0
                End If
            Next
            AnalysisPreservationsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            For Each Row In AnalysisPreservationsDataTab.Rows
                Row("PreservationId") = Row("ScCode")
                Row("ACodes") = "StanCode"
            Next
            AnalysisPreservationsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisParameterUnits ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "18 of 25: Converting AnalysisParameterUnits ..."
            System.Windows.Forms.Application.DoEvents()
            ' Parameter units are not renumbered; their ParameterId and UnitId are mapped through
            ' the reloaded lookups. A row is changed and marked only when both lookups return a
            ' positive id; if either returns -1 the row stays as it was. Example: if the parameter
            ' with StandatId 150 now has ParameterId 30150, a row with ParameterId 150 gets 30150.
            SQL = "SELECT AnalysisParameterUnits.* " &
                  "FROM AnalysisParameterUnits " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisParameterUnits.ParameterId, AnalysisParameterUnits.MediumId, AnalysisParameterUnits.UnitId"
            AnalysisParameterUnitsDataTable = New dbTable(ConnectData, SQL, "AnalysisParameterUnits", True, False, ErrorString, Nothing)
            AnalysisParameterUnitsDataTab = AnalysisParameterUnitsDataTable.DataTable
            ' Shared by the parameter-unit, attached-parameter and trigger steps that follow, each
            ' of which overwrites them per row.
            Dim ParameterId As Integer
            Dim UnitId As Integer
            For Each Row In AnalysisParameterUnitsDataTab.Rows
                ParameterId = GetParameterId(Row("ParameterId"))
                UnitId = GetUnitId(Row("UnitId"))
                If ParameterId > 0 AndAlso UnitId > 0 Then
                    Row("ParameterId") = ParameterId
                    Row("UnitId") = UnitId
                    Row("ACodes") = "StanCode"
                End If
            Next
            AnalysisParameterUnitsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If
            ' Reloads the rows still unmarked in the database, that is those skipped above or
            ' whose update was not stored, and runs the same mapping over them again with the same
            ' lookup tables.
            SQL = "SELECT AnalysisParameterUnits.* " &
                  "FROM AnalysisParameterUnits " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisParameterUnits.ParameterId, AnalysisParameterUnits.MediumId, AnalysisParameterUnits.UnitId"
            AnalysisParameterUnitsDataTable = New dbTable(ConnectData, SQL, "AnalysisParameterUnits", True, False, ErrorString, Nothing)
            AnalysisParameterUnitsDataTab = AnalysisParameterUnitsDataTable.DataTable
            For Each Row In AnalysisParameterUnitsDataTab.Rows
                ParameterId = GetParameterId(Row("ParameterId"))
                UnitId = GetUnitId(Row("UnitId"))
                If ParameterId > 0 AndAlso UnitId > 0 Then
                    Row("ParameterId") = ParameterId
                    Row("UnitId") = UnitId
                    Row("ACodes") = "StanCode"
                End If
            Next
            AnalysisParameterUnitsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisAttachedParameters ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "19 of 25: Converting AnalysisAttachedParameters ..."
            ' Attached parameters need three resolved ids. AttachedParameterId is mapped with
            ' GetParameterId because it names another parameter, and the row is left alone if any
            ' of the three comes back as -1.
            SQL = "SELECT AnalysisAttachedParameters.* " &
                  "FROM AnalysisAttachedParameters " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisAttachedParameters.ParameterId, AnalysisAttachedParameters.AttachedParameterId, AnalysisAttachedParameters.MediumId"
            AnalysisAttachedParametersDataTable = New dbTable(ConnectData, SQL, "AnalysisAttachedParameters", True, False, ErrorString, Nothing)
            AnalysisAttachedParametersDataTab = AnalysisAttachedParametersDataTable.DataTable
            Dim AttachedId As Integer
            For Each Row In AnalysisAttachedParametersDataTab.Rows
                ParameterId = GetParameterId(Row("ParameterId"))
                AttachedId = GetParameterId(Row("AttachedParameterId"))
                UnitId = GetUnitId(Row("UnitId"))
                If ParameterId > 0 AndAlso AttachedId > 0 AndAlso UnitId > 0 Then
                    Row("ParameterId") = ParameterId
                    Row("AttachedParameterId") = AttachedId
                    Row("UnitId") = UnitId
                    ' Contains holds a comma-separated list of parameter ids; each entry is mapped
                    ' through GetParameterId and the list is rebuilt in the same order. An entry
                    ' without exactly one match becomes -1: if 12 maps to 30012 and 15 has no
                    ' match, '12,15' becomes '30012,-1'. CInt throws on an entry that is not a
                    ' number, which ends ConvertCodes in its Catch.
                    Dim TmpList As String = Trim(CStr(Utilities.Strings.nz(Row("Contains"), "")))
                    If TmpList <> "" Then
                        Dim ParmList As String() = TmpList.Split(","c)
                        TmpList = ""
                        For Each ParmID As String In ParmList
                            Dim NewParmID As Integer
                            NewParmID = GetParameterId(CInt(ParmID))
                            If TmpList <> "" Then
                                TmpList = TmpList & ","
                            End If
                            TmpList = TmpList & NewParmID
                        Next
                        Row("Contains") = TmpList
                    End If
                    Row("ACodes") = "StanCode"
                End If
            Next
            AnalysisAttachedParametersDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisTriggerValues ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "20 of 25: Converting AnalysisTriggerValues ..."
            System.Windows.Forms.Application.DoEvents()
            ' Trigger values are marked converted even when a lookup fails, and the failed id is
            ' stored as -1, so a rerun will not return to these rows.
            SQL = "SELECT AnalysisTriggerValues.* " &
                  "FROM AnalysisTriggerValues " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisTriggerValues.[Trigger], AnalysisTriggerValues.ParameterId, AnalysisTriggerValues.MediumId"
            AnalysisTriggerValuesDataTable = New dbTable(ConnectData, SQL, "AnalysisTriggerValues", True, False, ErrorString, Nothing)
            AnalysisTriggerValuesDataTab = AnalysisTriggerValuesDataTable.DataTable
            For Each Row In AnalysisTriggerValuesDataTab.Rows
                ' A null ParameterId or UnitId is left null rather than passed to a lookup that
                ' would turn it into -1.
                If Not IsDBNull(Row("ParameterId")) Then
                    Row("ParameterId") = GetParameterId(Row("ParameterId"))
                End If
                If Not IsDBNull(Row("UnitId")) Then
                    Row("UnitId") = GetUnitId(Row("UnitId"))
                End If
                Row("ACodes") = "StanCode"
            Next
            AnalysisTriggerValuesDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisLimits ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "21 of 25: Converting AnalysisLimits ..."
            System.Windows.Forms.Application.DoEvents()
            ' AnalysisLimits is only reloaded here; its rows are neither changed nor saved.
            SQL = "SELECT AnalysisLimits.* " &
                  "FROM AnalysisLimits " &
                  "ORDER BY AnalysisLimits.Limit"
            AnalysisLimitsDataTable = New dbTable(ConnectData, SQL, "AnalysisLimits", True, False, ErrorString, Nothing)
            AnalysisLimitsDataTab = AnalysisLimitsDataTable.DataTable

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisLimitValues ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "22 of 25: Converting AnalysisLimitValues ..."
            System.Windows.Forms.Application.DoEvents()
            ' Limit values are treated like trigger values: present ids are mapped, a miss is
            ' stored as -1, and every row is marked.
            SQL = "SELECT AnalysisLimitValues.* " &
                  "FROM AnalysisLimitValues " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisLimitValues.LimitId, AnalysisLimitValues.ParameterId, AnalysisLimitValues.MediumId"
            AnalysisLimitValuesDataTable = New dbTable(ConnectData, SQL, "AnalysisLimitValues", True, False, ErrorString, Nothing)
            AnalysisLimitValuesDataTab = AnalysisLimitValuesDataTable.DataTable
            For Each Row In AnalysisLimitValuesDataTab.Rows
                If Not IsDBNull(Row("ParameterId")) Then
                    Row("ParameterId") = GetParameterId(Row("ParameterId"))
                End If
                If Not IsDBNull(Row("UnitId")) Then
                    Row("UnitId") = GetUnitId(Row("UnitId"))
                End If
                Row("ACodes") = "StanCode"
            Next
            AnalysisLimitValuesDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisAttributes ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "23 of 25: Converting AnalysisAttributes ..."
            System.Windows.Forms.Application.DoEvents()
            ' AnalysisAttributes is only reloaded here, with no edits or save.
            SQL = "SELECT AnalysisAttributes.* " &
                  "FROM AnalysisAttributes " &
                  "ORDER BY AnalysisAttributes.Attribute"
            AnalysisAttributesDataTable = New dbTable(ConnectData, SQL, "AnalysisAttributes", True, False, ErrorString, Nothing)
            AnalysisAttributesDataTab = AnalysisAttributesDataTable.DataTable

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisUnitConversions ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "24 of 25: Converting AnalysisUnitConversions ..."
            System.Windows.Forms.Application.DoEvents()
            ' Both ends of a unit conversion are mapped through GetUnitId, so a conversion between
            ' units 3 and 4 points at the final ids of those two units, or at -1 for any unit not
            ' found.
            SQL = "SELECT AnalysisUnitConversions.* " &
                  "FROM AnalysisUnitConversions " &
                  "WHERE ACodes IS NULL OR ACodes <> 'StanCode' " &
                  "ORDER BY AnalysisUnitConversions.FromUnitId, AnalysisUnitConversions.ToUnitId"
            AnalysisUnitConversionsDataTable = New dbTable(ConnectData, SQL, "AnalysisUnitConversions", True, False, ErrorString, Nothing)
            AnalysisUnitConversionsDataTab = AnalysisUnitConversionsDataTable.DataTable
            For Each Row In AnalysisUnitConversionsDataTab.Rows
                If Not IsDBNull(Row("FromUnitId")) Then
                    Row("FromUnitId") = GetUnitId(Row("FromUnitId"))
                End If
                If Not IsDBNull(Row("ToUnitId")) Then
                    Row("ToUnitId") = GetUnitId(Row("ToUnitId"))
                End If
                Row("ACodes") = "StanCode"
            Next
            AnalysisUnitConversionsDataTable.Save(ErrorString)
            If InStr(ErrorString, "duplicate values in the index") = 0 Then 'General_DAO error only
                LogFile.AddErrorMessage(ErrorString)
            End If

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Finished", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "Finished"
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            ' Any exception stops the remaining steps, but tables already saved stay converted;
            ' because each step loads only unmarked rows, a rerun finds little to change in the
            ' steps that had finished.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Maps an old parameter id to its converted ParameterId by searching AnalysisParametersDataTab
    ''' for a row with that StandatId. Null gives -1, values from 20000 up are returned unchanged,
    ''' and a miss or more than one matching row gives -1, so callers treat a result of 0 or less as
    ''' unresolved. Example: with a row StandatId 150, ParameterId 30150, passing 150 returns 30150
    ''' and passing 25000 returns 25000.
    ''' </summary>
    Public Function GetParameterId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        ElseIf StandatId >= 20000 Then
            Return StandatId
        End If
        ' The filter is built by string concatenation, so the value must render as a plain number
        ' for DataTable.Select to parse it; if the table field is Nothing, this line throws.
        Dim ParameterRows As DataRow() = AnalysisParametersDataTab.Select("StandatId = " & StandatId)
        If ParameterRows.Length = 0 Then
            Return -1
        ElseIf ParameterRows.Length = 1 Then
            Dim ParameterRow As DataRow = ParameterRows(0)
            Return ParameterRow("ParameterId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the final ColorId for a StandatId from AnalysisColorsDataTab. Unlike GetParameterId
    ''' there is no pass-through range: every non-null value is looked up, and anything other than
    ''' exactly one match gives -1.
    ''' </summary>
    Public Function GetColorId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim ColorRows As DataRow() = AnalysisColorsDataTab.Select("StandatId = " & StandatId)
        If ColorRows.Length = 0 Then
            Return -1
        ElseIf ColorRows.Length = 1 Then
            Dim ColorRow As DataRow = ColorRows(0)
            Return ColorRow("ColorId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the final EquipmentId whose StandatId matches, or -1 for null, no match or several
    ''' matches.
    ''' </summary>
    Public Function GetEquipmentId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim EquipmentRows As DataRow() = AnalysisEquipmentsDataTab.Select("StandatId = " & StandatId)
        If EquipmentRows.Length = 0 Then
            Return -1
        ElseIf EquipmentRows.Length = 1 Then
            Dim EquipmentRow As DataRow = EquipmentRows(0)
            Return EquipmentRow("EquipmentId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the ExtentId of the single AnalysisExtentsDataTab row with this StandatId, or -1
    ''' otherwise.
    ''' </summary>
    Public Function GetExtentId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        ' The value is quoted, so StandatId is compared as text here; a value containing a single
        ' quote breaks the filter expression and Select throws.
        Dim ExtentRows As DataRow() = AnalysisExtentsDataTab.Select("StandatId = '" & StandatId & "'")
        If ExtentRows.Length = 0 Then
            Return -1
        ElseIf ExtentRows.Length = 1 Then
            Dim ExtentRow As DataRow = ExtentRows(0)
            Return ExtentRow("ExtentId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the final FiltrationId for a StandatId, or -1 for null, no match or an ambiguous
    ''' match; ConvertGroups uses it for group parameters.
    ''' </summary>
    Public Function GetFiltrationId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim FiltrationRows As DataRow() = AnalysisFiltrationsDataTab.Select("StandatId = " & StandatId)
        If FiltrationRows.Length = 0 Then
            Return -1
        ElseIf FiltrationRows.Length = 1 Then
            Dim FiltrationRow As DataRow = FiltrationRows(0)
            Return FiltrationRow("FiltrationId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the final FractionId for a StandatId from AnalysisFractionsDataTab, with -1 for null
    ''' or for anything other than a single match.
    ''' </summary>
    Public Function GetFractionId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim FractionRows As DataRow() = AnalysisFractionsDataTab.Select("StandatId = " & StandatId)
        If FractionRows.Length = 0 Then
            Return -1
        ElseIf FractionRows.Length = 1 Then
            Dim FractionRow As DataRow = FractionRows(0)
            Return FractionRow("FractionId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the final LaboratoryId for a StandatId; groups, group parameters, samples and values
    ''' all go through it.
    ''' </summary>
    Public Function GetLaboratoryId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim LaboratoryRows As DataRow() = AnalysisLaboratoriesDataTab.Select("StandatId = " & StandatId)
        If LaboratoryRows.Length = 0 Then
            Return -1
        ElseIf LaboratoryRows.Length = 1 Then
            Dim LaboratoryRow As DataRow = LaboratoryRows(0)
            Return LaboratoryRow("LaboratoryId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the final LookId for a StandatId, with -1 for null, no match or several matches.
    ''' </summary>
    Public Function GetLookId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim LookRows As DataRow() = AnalysisLooksDataTab.Select("StandatId = " & StandatId)
        If LookRows.Length = 0 Then
            Return -1
        ElseIf LookRows.Length = 1 Then
            Dim LookRow As DataRow = LookRows(0)
            Return LookRow("LookId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the final MethodId for a StandatId from AnalysisMethodsDataTab, or -1 for null or
    ''' anything other than one match.
    ''' </summary>
    Public Function GetMethodId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim MethodRows As DataRow() = AnalysisMethodsDataTab.Select("StandatId = " & StandatId)
        If MethodRows.Length = 0 Then
            Return -1
        ElseIf MethodRows.Length = 1 Then
            Dim MethodRow As DataRow = MethodRows(0)
            Return MethodRow("MethodId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the final OdeurId for a StandatId, or -1 for null, no match or several matches.
    ''' </summary>
    Public Function GetOdeurId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim OdeurRows As DataRow() = AnalysisOdeursDataTab.Select("StandatId = " & StandatId)
        If OdeurRows.Length = 0 Then
            Return -1
        ElseIf OdeurRows.Length = 1 Then
            Dim OdeurRow As DataRow = OdeurRows(0)
            Return OdeurRow("OdeurId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the final TasteId for a StandatId from AnalysisTastesDataTab, or -1 for null or
    ''' anything other than one match.
    ''' </summary>
    Public Function GetTasteId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim TasteRows As DataRow() = AnalysisTastesDataTab.Select("StandatId = " & StandatId)
        If TasteRows.Length = 0 Then
            Return -1
        ElseIf TasteRows.Length = 1 Then
            Dim TasteRow As DataRow = TasteRows(0)
            Return TasteRow("TasteId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the final PackagingId for a StandatId. The table it searches may have been kept from
    ''' an earlier load when ConvertCodes skipped reassigning it.
    ''' </summary>
    Public Function GetPackagingId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim PackagingRows As DataRow() = AnalysisPackagingsDataTab.Select("StandatId = " & StandatId)
        If PackagingRows.Length = 0 Then
            Return -1
        ElseIf PackagingRows.Length = 1 Then
            Dim PackagingRow As DataRow = PackagingRows(0)
            Return PackagingRow("PackagingId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the PreparationId whose StandatId matches, searching AnalysisPreparationsDataTab as
    ''' LoadAnalysisCodes filled it with rows marked 'StanCode'.
    ''' </summary>
    Public Function GetPreparationId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim PreparationRows As DataRow() = AnalysisPreparationsDataTab.Select("StandatId = " & StandatId)
        If PreparationRows.Length = 0 Then
            Return -1
        ElseIf PreparationRows.Length = 1 Then
            Dim PreparationRow As DataRow = PreparationRows(0)
            Return PreparationRow("PreparationId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the final PreservationId for a StandatId, or -1 for null, no match or several
    ''' matches.
    ''' </summary>
    Public Function GetPreservationId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim PreservationRows As DataRow() = AnalysisPreservationsDataTab.Select("StandatId = " & StandatId)
        If PreservationRows.Length = 0 Then
            Return -1
        ElseIf PreservationRows.Length = 1 Then
            Dim PreservationRow As DataRow = PreservationRows(0)
            Return PreservationRow("PreservationId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the final PurposeId for a StandatId; groups and samples go through it.
    ''' </summary>
    Public Function GetPurposeId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim PurposeRows As DataRow() = AnalysisPurposesDataTab.Select("StandatId = " & StandatId)
        If PurposeRows.Length = 0 Then
            Return -1
        ElseIf PurposeRows.Length = 1 Then
            Dim PurposeRow As DataRow = PurposeRows(0)
            Return PurposeRow("PurposeId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the final ScopeId for a StandatId, or -1 for null or anything other than a single
    ''' match.
    ''' </summary>
    Public Function GetScopeId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim ScopeRows As DataRow() = AnalysisScopesDataTab.Select("StandatId = " & StandatId)
        If ScopeRows.Length = 0 Then
            Return -1
        ElseIf ScopeRows.Length = 1 Then
            Dim ScopeRow As DataRow = ScopeRows(0)
            Return ScopeRow("ScopeId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Returns the final SiteId for a StandatId; group parameters and values go through it.
    ''' </summary>
    Public Function GetSiteId(ByVal StandatId As Object) As Integer
        If IsDBNull(StandatId) Then
            Return -1
        End If
        Dim SiteRows As DataRow() = AnalysisSitesDataTab.Select("StandatId = " & StandatId)
        If SiteRows.Length = 0 Then
            Return -1
        ElseIf SiteRows.Length = 1 Then
            Dim SiteRow As DataRow = SiteRows(0)
            Return SiteRow("SiteId")
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Maps an old unit id to its final UnitId in the same way as the other lookups, with no
    ''' pass-through range.
    ''' </summary>
    Public Function GetUnitId(ByVal StandatId As Object) As Integer
        ' This is the only lookup with its own Try: a failing Select, for example on a units table
        ' that was never loaded, shows the exception and returns -1, so the caller carries on with
        ' an unresolved unit instead of aborting.
        Try
            If IsDBNull(StandatId) Then
                Return -1
            End If
            Dim UnitRows As DataRow() = AnalysisUnitsDataTab.Select("StandatId = " & StandatId)
            If UnitRows.Length = 0 Then
                Return -1
            ElseIf UnitRows.Length = 1 Then
                Dim UnitRow As DataRow = UnitRows(0)
                Return UnitRow("UnitId")
            Else
                Return -1
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Assigning to the function name sets the return value for the path that leaves
            ' through the Catch.
            GetUnitId = -1
        End Try
    End Function
    ''' <summary>
    ''' Converts analysis groups and their parameters that are not yet marked 'StanCode'. Both
    ''' tables go into a fresh DataSet joined on GroupId; each group's code ids and each child
    ''' parameter's ids are mapped through the lookups, and both are marked. Unresolved ids are
    ''' stored as -1 and the rows are still marked, so a rerun does not retry them. Groups are saved
    ''' before their parameters.
    ''' </summary>
    Public Sub ConvertGroups()
        Dim SQL As String = ""
        Dim ErrorString As String = ""
        Try
            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Converting AnalysisGroups ...", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")

            ' A new DataSet is needed because the tables and the relation added below have fixed
            ' names, which an existing set would reject on a second run.
            DSet = New DataSet

            ' Only unmarked groups are loaded, so a group converted earlier is not touched again.
            AnalysisGroupsDataTable = New dbTable(ConnectData, "SELECT AnalysisGroups.* FROM AnalysisGroups WHERE AnalysisGroups.ACodes IS NULL OR AnalysisGroups.ACodes <> 'StanCode'", "AnalysisGroups", True, False, ErrorString, Nothing)

            AnalysisGroupsDataTab = AnalysisGroupsDataTable.DataTable

            AnalysisGroupParametersDataTable = New dbTable(ConnectData, "SELECT AnalysisGroupParameters.* FROM AnalysisGroupParameters WHERE AnalysisGroupParameters.ACodes IS NULL OR AnalysisGroupParameters.ACodes <> 'StanCode'", "AnalysisGroupParameters", True, False, ErrorString, Nothing)
            AnalysisGroupParametersDataTab = AnalysisGroupParametersDataTable.DataTable

            ' A DataTable can belong to one DataSet at a time, so these are the tables just
            ' created by the loads above.
            DSet.Tables.Add(AnalysisGroupsDataTab)
            DSet.Tables.Add(AnalysisGroupParametersDataTab)

            ' This DataRelation constructor also creates a unique constraint on the parent GroupId
            ' and a foreign-key constraint on the child. The add therefore throws if a loaded
            ' parameter's GroupId has no loaded group, for example when the group is already
            ' marked but the parameter is not, and the Catch then ends the method before any save.
            DSet.Relations.Add(New DataRelation("AnalysisGroupParameters", AnalysisGroupsDataTab.Columns("GroupId"), AnalysisGroupParametersDataTab.Columns("GroupId")))

            ' The group name goes to the log and the form so that a failure can be traced to the
            ' group being processed.
            For Each ab_row As DataRow In AnalysisGroupsDataTab.Rows
                LogFile.AddMessage("Converting: " + ab_row("GroupName"), "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
                ParentForm.Msg.Text = "Converting: " + ab_row("GroupName")
                System.Windows.Forms.Application.DoEvents()
                ' Each non-null reference is replaced by the lookup result; a null stays null
                ' because the lookup is skipped for it.
                If Not IsDBNull(ab_row("LaboratoryId")) Then
                    ab_row("LaboratoryId") = GetLaboratoryId(ab_row("LaboratoryId"))
                End If
                If Not IsDBNull(ab_row("ExtentId")) Then
                    ab_row("ExtentId") = GetExtentId(ab_row("ExtentId"))
                End If
                If Not IsDBNull(ab_row("PurposeId")) Then
                    ab_row("PurposeId") = GetPurposeId(ab_row("PurposeId"))
                End If
                If Not IsDBNull(ab_row("ScopeId")) Then
                    ab_row("ScopeId") = GetScopeId(ab_row("ScopeId"))
                End If
                ' GetChildRows follows the relation added above; because of its constraint, every
                ' loaded parameter belongs to some loaded group, so every loaded parameter is
                ' visited here.
                For Each m_row As DataRow In ab_row.GetChildRows("AnalysisGroupParameters")
                    If Not IsDBNull(m_row("ParameterId")) Then
                        m_row("ParameterId") = GetParameterId(m_row("ParameterId"))
                    End If
                    If Not IsDBNull(m_row("UnitId")) Then
                        m_row("UnitId") = GetUnitId(m_row("UnitId"))
                    End If
                    If Not IsDBNull(m_row("LaboratoryId")) Then
                        m_row("LaboratoryId") = GetLaboratoryId(m_row("LaboratoryId"))
                    End If
                    If Not IsDBNull(m_row("SiteId")) Then
                        m_row("SiteId") = GetSiteId(m_row("SiteId"))
                    End If
                    If Not IsDBNull(m_row("PreparationId")) Then
                        m_row("PreparationId") = GetPreparationId(m_row("PreparationId"))
                    End If
                    If Not IsDBNull(m_row("FiltrationId")) Then
                        m_row("FiltrationId") = GetFiltrationId(m_row("FiltrationId"))
                    End If
                    ' Each child parameter is marked whatever its lookups returned.
                    m_row("ACodes") = "StanCode"
                Next
                ab_row("ACodes") = "StanCode"
            Next

            ParentForm.Msg.Text = "Saving AnalysisGroups ..."
            System.Windows.Forms.Application.DoEvents()
            ' Groups are saved before their parameters; each save's error text is logged without
            ' filtering.
            AnalysisGroupsDataTable.Save(ErrorString)
            LogFile.AddErrorMessage(ErrorString)

            ParentForm.Msg.Text = "Saving AnalysisGroupParameters ..."
            System.Windows.Forms.Application.DoEvents()
            AnalysisGroupParametersDataTable.Save(ErrorString)
            LogFile.AddErrorMessage(ErrorString)

            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("Finished", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            LogFile.AddMessage("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            ParentForm.Msg.Text = "Finished"
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Converts one project's rows that reference analysis codes: project and point amber values,
    ''' measurements, samples with their values, and planning groups. The tables are loaded into a
    ''' fresh DataSet joined by DataRelations, walked from the project down through its points, and
    ''' saved child tables first, project last. A row whose parameter does not resolve is left
    ''' unmarked for a later run, and a sample is converted only when all of its loaded values were.
    ''' </summary>
    Public Sub ConvertProject(ByVal ProjectId As System.Guid)
        Dim SQL As String = ""
        Dim ErrorString As String = ""
        Try
            ' Replaced for the same reason as in ConvertGroups: the table and relation names below
            ' would clash with those of an earlier run.
            DSet = New DataSet

            ' The project id is placed in the query as a braced Guid literal. The project row is
            ' loaded whatever its ACodes value, so a project already marked is processed again for
            ' any children still unmarked.
            ProjectsDataTable = New dbTable(ConnectData, "SELECT Projects.* FROM Projects WHERE Projects.ProjectId = {" & ProjectId.ToString & "} ORDER BY Projects.ProjectNo", "Projects", True, False, ErrorString, Nothing)
            ProjectsDataTab = ProjectsDataTable.DataTable

            PointsDataTable = New dbTable(ConnectData, "SELECT Points.* FROM Points WHERE Points.ProjectId = {" & ProjectId.ToString & "} Order By Points.PointNo", "Points", True, False, ErrorString, Nothing)
            PointsDataTab = PointsDataTable.DataTable

            ' Child tables load only rows not yet marked, so rerunning a project touches only what
            ' earlier runs could not convert.
            ProjectAnalysisAmberValuesDataTable = New dbTable(ConnectData, "SELECT ProjectAnalysisAmberValues.* FROM ProjectAnalysisAmberValues WHERE ProjectAnalysisAmberValues.ProjectId = {" & ProjectId.ToString & "} AND (ProjectAnalysisAmberValues.ACodes IS NULL OR ProjectAnalysisAmberValues.ACodes <> 'StanCode') ORDER BY ProjectAnalysisAmberValues.[Sequence], ProjectAnalysisAmberValues.MediumId, ProjectAnalysisAmberValues.ParameterId", "ProjectAnalysisAmberValues", True, False, ErrorString, Nothing)
            ProjectAnalysisAmberValuesDataTab = ProjectAnalysisAmberValuesDataTable.DataTable

            ' Point-level rows are reached through a join on Points, since they carry PointId
            ' rather than ProjectId.
            AnalysisAmberValuesDataTable = New dbTable(ConnectData, "SELECT AnalysisAmberValues.* FROM (AnalysisAmberValues INNER JOIN Points ON (AnalysisAmberValues.PointId = Points.PointId)) WHERE Points.ProjectId = {" & ProjectId.ToString & "} AND (AnalysisAmberValues.ACodes IS NULL OR AnalysisAmberValues.ACodes <> 'StanCode') ORDER BY Points.PointNo, AnalysisAmberValues.[Sequence], AnalysisAmberValues.MediumId, AnalysisAmberValues.ParameterId", "AnalysisAmberValues", True, False, ErrorString, Nothing)
            AnalysisAmberValuesDataTab = AnalysisAmberValuesDataTable.DataTable

            MeasurementsDataTable = New dbTable(ConnectData, "SELECT Measurements.* FROM (Measurements INNER JOIN Points ON (Measurements.PointId = Points.PointId)) WHERE Points.ProjectId = {" & ProjectId.ToString & "} AND (Measurements.ACodes IS NULL OR Measurements.ACodes <> 'StanCode') ORDER BY Points.PointNo, Measurements.MeasurementNo, Measurements.ParameterId", "Measurements", True, False, ErrorString, Nothing)
            MeasurementsDataTab = MeasurementsDataTable.DataTable

            ' Samples still unmarked include those kept back by an unresolved value on a previous
            ' run.
            AnalysisSamplesDataTable = New dbTable(ConnectData, "SELECT AnalysisSamples.* FROM (AnalysisSamples INNER JOIN Points ON (AnalysisSamples.PointId = Points.PointId)) WHERE Points.ProjectId = {" & ProjectId.ToString & "}  AND (AnalysisSamples.ACodes IS NULL OR AnalysisSamples.ACodes <> 'StanCode') ORDER BY Points.PointNo, AnalysisSamples.SampleDate, AnalysisSamples.SampleNo", "AnalysisSamples", True, False, ErrorString, Nothing)
            AnalysisSamplesDataTab = AnalysisSamplesDataTable.DataTable

            ' Values need a two-level join, through AnalysisSamples to Points, to filter them by
            ' project.
            AnalysisValuesDataTable = New dbTable(ConnectData, "SELECT AnalysisValues.* FROM (AnalysisValues INNER JOIN (Points INNER JOIN AnalysisSamples ON (AnalysisSamples.PointId = Points.PointId)) ON (AnalysisValues.SampleId = AnalysisSamples.SampleId)) WHERE Points.ProjectId = {" & ProjectId.ToString & "} AND (AnalysisValues.ACodes IS NULL OR AnalysisValues.ACodes <> 'StanCode') ORDER BY Points.PointNo, AnalysisSamples.SampleDate, AnalysisSamples.SampleNo, AnalysisValues.Sequence, AnalysisValues.ParameterId", "AnalysisValues", True, False, ErrorString, Nothing)
            AnalysisValuesDataTab = AnalysisValuesDataTable.DataTable

            ' Planning rows have no ACodes test and are never edited here; they serve as the
            ' parents that the AnalysisPlanningGroups relation needs.
            AnalysisPlanningDataTable = New dbTable(ConnectData, "SELECT AnalysisPlanning.* FROM (AnalysisPlanning INNER JOIN Points ON (AnalysisPlanning.PointId = Points.PointId)) WHERE Points.ProjectId = {" & ProjectId.ToString & "}  ORDER BY Points.PointNo, AnalysisPlanning.PlannedDate", "AnalysisPlanning", True, False, ErrorString, Nothing)
            AnalysisPlanningDataTab = AnalysisPlanningDataTable.DataTable

            ' Planning groups are filtered through AnalysisPlanning and Points, and only those not
            ' yet marked are loaded.
            AnalysisPlanningGroupsDataTable = New dbTable(ConnectData, "SELECT AnalysisPlanningGroups.* FROM (AnalysisPlanningGroups INNER JOIN (Points INNER JOIN AnalysisPlanning ON (AnalysisPlanning.PointId = Points.PointId)) ON (AnalysisPlanningGroups.PlannedId = AnalysisPlanning.PlannedId)) WHERE Points.ProjectId = {" & ProjectId.ToString & "} AND (AnalysisPlanningGroups.ACodes IS NULL OR AnalysisPlanningGroups.ACodes <> 'StanCode') ORDER BY Points.PointNo, AnalysisPlanning.PlannedDate, AnalysisPlanningGroups.Sequence, AnalysisPlanningGroups.ParameterId", "AnalysisPlanningGroups", True, False, ErrorString, Nothing)
            AnalysisPlanningGroupsDataTab = AnalysisPlanningGroupsDataTable.DataTable

            ' Every table must be in DSet before the relations between them can be added.
            DSet.Tables.Add(ProjectsDataTab)
            DSet.Tables.Add(PointsDataTab)
            DSet.Tables.Add(ProjectAnalysisAmberValuesDataTab)
            DSet.Tables.Add(AnalysisAmberValuesDataTab)
            DSet.Tables.Add(MeasurementsDataTab)
            DSet.Tables.Add(AnalysisSamplesDataTab)
            DSet.Tables.Add(AnalysisValuesDataTab)
            DSet.Tables.Add(AnalysisPlanningDataTab)
            DSet.Tables.Add(AnalysisPlanningGroupsDataTab)

            ' Each DataRelation built this way also adds a unique constraint on the parent column
            ' and a foreign-key constraint on the child. Adding one throws when a loaded child has
            ' no loaded parent, for instance an unmarked value whose sample is already marked; the
            ' Catch then shows it and nothing is saved.
            DSet.Relations.Add(New DataRelation("Points", ProjectsDataTab.Columns("ProjectId"), PointsDataTab.Columns("ProjectId")))
            DSet.Relations.Add(New DataRelation("ProjectAnalysisAmberValues", ProjectsDataTab.Columns("ProjectId"), ProjectAnalysisAmberValuesDataTab.Columns("ProjectId")))
            DSet.Relations.Add(New DataRelation("AnalysisAmberValues", PointsDataTab.Columns("PointId"), AnalysisAmberValuesDataTab.Columns("PointId")))
            DSet.Relations.Add(New DataRelation("Measurements", PointsDataTab.Columns("PointId"), MeasurementsDataTab.Columns("PointId")))
            DSet.Relations.Add(New DataRelation("AnalysisSamples", PointsDataTab.Columns("PointId"), AnalysisSamplesDataTab.Columns("PointId")))
            DSet.Relations.Add(New DataRelation("AnalysisValues", AnalysisSamplesDataTab.Columns("SampleId"), AnalysisValuesDataTab.Columns("SampleId")))
            DSet.Relations.Add(New DataRelation("AnalysisPlanning", PointsDataTab.Columns("PointId"), AnalysisPlanningDataTab.Columns("PointId")))
            DSet.Relations.Add(New DataRelation("AnalysisPlanningGroups", AnalysisPlanningDataTab.Columns("PlannedId"), AnalysisPlanningGroupsDataTab.Columns("PlannedId")))

            ' The loop runs once for each loaded project row; if the id matches no project,
            ' nothing is converted or saved.
            For Each pr_row As DataRow In ProjectsDataTab.Rows
                LogFile.AddMessage("Converting: " + pr_row("ProjectNo") + " " + pr_row("Title"), "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
                ParentForm.Msg.Text = "Converting: " + pr_row("ProjectNo") + " " + pr_row("Title")
                System.Windows.Forms.Application.DoEvents()
                ' Project-level amber values are reached through the ProjectAnalysisAmberValues
                ' relation on ProjectId.
                For Each pa_row As DataRow In pr_row.GetChildRows("ProjectAnalysisAmberValues")
                    ' The parameter is looked up once and the row is changed only if it resolves;
                    ' otherwise it keeps its old ids and stays unmarked for a later run.
                    Dim XParameterId As Integer = GetParameterId(pa_row("ParameterId"))
                    If XParameterId > 0 Then
                        If Not IsDBNull(pa_row("ParameterId")) Then
                            pa_row("ParameterId") = XParameterId
                        End If
                        If Not IsDBNull(pa_row("UnitId")) Then
                            ' A unit that does not resolve is stored as -1 even though the row is
                            ' still marked.
                            pa_row("UnitId") = GetUnitId(pa_row("UnitId"))
                        End If
                        pa_row("ACodes") = "StanCode"
                    End If
                Next
                ' Points themselves are never changed; they only give access to the point-level
                ' child rows.
                For Each po_row As DataRow In pr_row.GetChildRows("Points")
                    System.Windows.Forms.Application.DoEvents()
                    ' Point amber values follow the same rule: a resolved parameter leads to a
                    ' rewrite and marking, and an unresolved one leaves the row untouched.
                    For Each pp_row As DataRow In po_row.GetChildRows("AnalysisAmberValues")
                        Dim XParameterId As Integer = GetParameterId(pp_row("ParameterId"))
                        If XParameterId > 0 Then
                            If Not IsDBNull(pp_row("ParameterId")) Then
                                pp_row("ParameterId") = GetParameterId(pp_row("ParameterId"))
                            End If
                            If Not IsDBNull(pp_row("UnitId")) Then
                                pp_row("UnitId") = GetUnitId(pp_row("UnitId"))
                            End If
                            pp_row("ACodes") = "StanCode"
                        End If
                    Next
                    ' Measurements follow the same rule, with only ParameterId and UnitId mapped.
                    For Each pe_row As DataRow In po_row.GetChildRows("Measurements")
                        Dim XParameterId As Integer = GetParameterId(pe_row("ParameterId"))
                        If XParameterId > 0 Then
                            If Not IsDBNull(pe_row("ParameterId")) Then
                                pe_row("ParameterId") = GetParameterId(pe_row("ParameterId"))
                            End If
                            If Not IsDBNull(pe_row("UnitId")) Then
                                pe_row("UnitId") = GetUnitId(pe_row("UnitId"))
                            End If
                            pe_row("ACodes") = "StanCode"
                        End If
                    Next
                    ' A sample is converted only when every value under it resolved its parameter.
                    ' With one or more misses, the sample keeps its old code ids and stays
                    ' unmarked, so a later run loads it again as the parent that its remaining
                    ' values need under the AnalysisValues relation.
                    For Each ps_row As DataRow In po_row.GetChildRows("AnalysisSamples")
                        ' Counts this sample's values whose parameter did not resolve; it is reset
                        ' for every sample.
                        Dim OddAnalyses As Integer = 0
                        For Each pv_row As DataRow In ps_row.GetChildRows("AnalysisValues")
                            ' A value whose parameter does not resolve is left exactly as it is
                            ' and counted.
                            Dim XParameterId As Integer = GetParameterId(pv_row("ParameterId"))
                            If XParameterId > 0 Then
                                If Not IsDBNull(pv_row("ParameterId")) Then
                                    pv_row("ParameterId") = GetParameterId(pv_row("ParameterId"))
                                End If
                                ' Method, unit, site, laboratory, preservation, packaging and
                                ' fraction ids are each mapped when present; a miss stores -1
                                ' while the value is still marked.
                                If Not IsDBNull(pv_row("MethodId")) Then
                                    pv_row("MethodId") = GetMethodId(pv_row("MethodId"))
                                End If
                                If Not IsDBNull(pv_row("UnitId")) Then
                                    pv_row("UnitId") = GetUnitId(pv_row("UnitId"))
                                End If
                                If Not IsDBNull(pv_row("OrgParameterId")) Then
                                    pv_row("OrgParameterId") = GetParameterId(pv_row("ParameterId"))
                                End If
                                If Not IsDBNull(pv_row("OrgUnitId")) Then
                                    pv_row("OrgUnitId") = GetUnitId(pv_row("OrgUnitId"))
                                End If
                                If Not IsDBNull(pv_row("SiteId")) Then
                                    pv_row("SiteId") = GetSiteId(pv_row("SiteId"))
                                End If
                                If Not IsDBNull(pv_row("LaboratoryId")) Then
                                    pv_row("LaboratoryId") = GetLaboratoryId(pv_row("LaboratoryId"))
                                End If
                                If Not IsDBNull(pv_row("PreservationId")) Then
                                    pv_row("PreservationId") = GetPreservationId(pv_row("PreservationId"))
                                End If
                                If Not IsDBNull(pv_row("PackagingId")) Then
                                    pv_row("PackagingId") = GetPackagingId(pv_row("PackagingId"))
                                End If
                                If Not IsDBNull(pv_row("FractionId")) Then
                                    pv_row("FractionId") = GetFractionId(pv_row("FractionId"))
                                End If
                                pv_row("ACodes") = "StanCode"
                            Else
                                OddAnalyses = OddAnalyses + 1
                            End If
                        Next
                        ' Example: a sample with three values, one of whose parameters has no
                        ' match, ends with OddAnalyses 1, so two values are marked and saved while
                        ' the sample keeps its old ids.
                        If OddAnalyses = 0 Then
                            If Not IsDBNull(ps_row("LaboratoryId")) Then
                                ps_row("LaboratoryId") = GetLaboratoryId(ps_row("LaboratoryId"))
                            End If
                            If Not IsDBNull(ps_row("EquipmentId")) Then
                                ps_row("EquipmentId") = GetEquipmentId(ps_row("EquipmentId"))
                            End If
                            If Not IsDBNull(ps_row("PurposeId")) Then
                                ps_row("PurposeId") = GetPurposeId(ps_row("PurposeId"))
                            End If
                            If Not IsDBNull(ps_row("ScopeId")) Then
                                ps_row("ScopeId") = GetScopeId(ps_row("ScopeId"))
                            End If
                            If Not IsDBNull(ps_row("OdeurId")) Then
                                ps_row("OdeurId") = GetOdeurId(ps_row("OdeurId"))
                            End If
                            If Not IsDBNull(ps_row("LookId")) Then
                                ps_row("LookId") = GetLookId(ps_row("LookId"))
                            End If
                            If Not IsDBNull(ps_row("ColorId")) Then
                                ps_row("ColorId") = GetColorId(ps_row("ColorId"))
                            End If
                            ps_row("ACodes") = "StanCode"
                        End If
                    Next
                    ' Planning groups are reached through each point's AnalysisPlanning rows; only
                    ' their ParameterId is mapped.
                    For Each paa_row As DataRow In po_row.GetChildRows("AnalysisPlanning")
                        For Each pag_row As DataRow In paa_row.GetChildRows("AnalysisPlanningGroups")
                            ' As for the other rows, a planning group whose parameter does not
                            ' resolve stays unmarked.
                            Dim XParameterId As Integer = GetParameterId(pag_row("ParameterId"))
                            If XParameterId > 0 Then
                                If Not IsDBNull(pag_row("ParameterId")) Then
                                    pag_row("ParameterId") = GetParameterId(pag_row("ParameterId"))
                                End If
                                pag_row("ACodes") = "StanCode"
                            End If
                        Next
                    Next
                Next
                ' The project row is marked even when some of its children remain unmarked.
                pr_row("ACodes") = "StanCode"
                ParentForm.Msg.Text = "Saving ProjectAnalysisAmberValues"
                System.Windows.Forms.Application.DoEvents()
                ' Saves run inside the project loop with child tables first and the project row
                ' last; each save's error text is logged without the duplicate-index filter used
                ' in ConvertCodes.
                ProjectAnalysisAmberValuesDataTable.Save(ErrorString)
                LogFile.AddErrorMessage(ErrorString)
                ParentForm.Msg.Text = "Saving AnalysisAmberValues"
                System.Windows.Forms.Application.DoEvents()
                AnalysisAmberValuesDataTable.Save(ErrorString)
                LogFile.AddErrorMessage(ErrorString)
                ParentForm.Msg.Text = "Saving MeasurementsData"
                System.Windows.Forms.Application.DoEvents()
                MeasurementsDataTable.Save(ErrorString)
                LogFile.AddErrorMessage(ErrorString)
                ParentForm.Msg.Text = "Saving AnalysisValues"
                System.Windows.Forms.Application.DoEvents()
                ' Values are written before their samples in this save order.
                AnalysisValuesDataTable.Save(ErrorString)
                LogFile.AddErrorMessage(ErrorString)
                ParentForm.Msg.Text = "Saving AnalysisSamples"
                System.Windows.Forms.Application.DoEvents()
                AnalysisSamplesDataTable.Save(ErrorString)
                LogFile.AddErrorMessage(ErrorString)
                ParentForm.Msg.Text = "Saving AnalysisPlanning"
                System.Windows.Forms.Application.DoEvents()
                ' AnalysisPlanning is saved even though this method changes none of its rows.
                AnalysisPlanningDataTable.Save(ErrorString)
                LogFile.AddErrorMessage(ErrorString)
                ParentForm.Msg.Text = "Saving AnalysisPlanningGroups"
                System.Windows.Forms.Application.DoEvents()
                AnalysisPlanningGroupsDataTable.Save(ErrorString)
                LogFile.AddErrorMessage(ErrorString)
                ParentForm.Msg.Text = "Saving Projects"
                System.Windows.Forms.Application.DoEvents()
                ProjectsDataTable.Save(ErrorString)
                LogFile.AddErrorMessage(ErrorString)
                LogFile.AddMessage("Finished", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
                ParentForm.Msg.Text = "Finished"
                System.Windows.Forms.Application.DoEvents()
            Next

        Catch ex As Exception
            ' An exception at any point, including in the relation setup, is shown and ends the
            ' method; saves that had already finished stay in the database.
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
