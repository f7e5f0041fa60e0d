' Loads one project's data into paired fields: the project row, its summary, its amber values, the
' lookup lists tied to the project's Setup, several global lookup tables and the CPT tables. Each
' query goes through a dbTable wrapper, and its DataTable is copied into a matching Tab field.
' When MetaDB is set, every non-null table is passed through MetaDB.RepairDataTable. After that,
' most tables are added to the shared DSet, and the CPT and project tables are linked to Projects
' by ProjectId relations. The order matters: loading comes before repair, and Projects goes into
' DSet before any relation that uses its ProjectId column.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Data
Imports MetaDataUtilities2.metaDB

Imports DBUtilities
Imports Utilities.MiscFunctions


Partial Public Class PointDataSet



  ''' <summary>
  ''' ClearDataSet True, the default, starts from an empty DataSet. False keeps the current DSet, so
  ''' these tables are added next to what it already holds. An exception from any query, repair or
  ''' add ends the load at that step. Every wrapper and Tab field after that step keeps whatever it
  ''' held from an earlier call. Option Compare Text at the top makes the Err = "" tests here
  ''' compare without regard to case.
  ''' </summary>
  Public Sub LoadDataByProjectId(ByVal ProjectId As Guid, Optional ByVal ClearDataSet As Boolean = True)

    ' One Err variable is passed to every dbTable constructor in turn. Most results are then
    ' checked against "" before their DataTable is copied into the Tab field.
    Dim Err As String = ""

    Try

      If ClearDataSet = True Then

        ' A fresh DataSet drops the tables and relations of any earlier load. Without this, the
        ' Tables.Add and Relations.Add calls below would meet names already present in DSet.
        DSet = New DataSet

      End If

      ' Guid.ToString gives the 36-character hyphenated form, and the query text wraps it in
      ' braces. For example, xxxxxxxx-xxxx-xxxx-xxxx-xxxxxxxxxxxx becomes ProjectId =
      ' {xxxxxxxx-xxxx-xxxx-xxxx-xxxxxxxxxxxx}. Every project-scoped query below builds its filter
      ' the same way.
      ProjectsDataTable = New dbTable(Me.ConnectData, "SELECT Projects.* FROM Projects " & _
                                                     "WHERE Projects.ProjectId = {" & ProjectId.ToString() & "}", _
                                                     "Projects", True, False, Err, Nothing)

      ' When Err is non-empty, ProjectsDataTab is not reassigned. The later blocks test each Tab
      ' field with IsNothing, so a table that was never set is skipped in both repair and add.
      If Err = "" Then

        ProjectsDataTab = ProjectsDataTable.DataTable

      End If

      ' Summary rows are filtered directly on ProjectId. This table gets its primary key and its
      ' relation only near the end, after the Contains check.
      ProjectSummaryDataTable = New dbTable(Me.ConnectData, "SELECT ProjectSummary.* FROM ProjectSummary " & _
                                                     "WHERE ProjectSummary.ProjectId = {" & ProjectId.ToString() & "}", _
                                                     "ProjectSummary", True, False, Err, Nothing)

      If Err = "" Then

        ProjectSummaryDataTab = ProjectSummaryDataTable.DataTable

      End If

      ' Sorting by MediumId and then ParameterId keeps all the values for one medium together, in
      ' parameter order, within the loaded table.
      ProjectAnalysisAmberValuesDataTable = New dbTable(Me.ConnectData, "SELECT ProjectAnalysisAmberValues.* FROM ProjectAnalysisAmberValues " & _
                                                     "WHERE ProjectAnalysisAmberValues.ProjectId = {" & ProjectId.ToString() & "} " &
                                                     "ORDER BY ProjectAnalysisAmberValues.MediumId, ProjectAnalysisAmberValues.ParameterId", _
                                                     "ProjectAnalysisAmberValues", True, False, Err, Nothing)

      If Err = "" Then

        ProjectAnalysisAmberValuesDataTab = ProjectAnalysisAmberValuesDataTable.DataTable

      End If


      ' Municipalities has no ProjectId column, so it is reached through the project's
      ' MunicipalityNo. The join returns the municipality rows that match that one number.
      MunicipalitiesDataTable = New dbTable(Me.ConnectData, "SELECT Municipalities.* FROM Projects INNER JOIN Municipalities ON Projects.MunicipalityNo = Municipalities.MunicipalityNo " & _
                                                       "WHERE Projects.ProjectId = {" & ProjectId.ToString() & "} " & _
                                                       "ORDER BY Municipalities.MunicipalityNo", _
                                                       "Municipalities", True, False, Err, Nothing)

      If Err = "" Then

        MunicipalitiesDataTab = MunicipalitiesDataTable.DataTable

      End If

      ' Joining Projects on Setup keeps only the PointTypes rows whose Setup equals the loaded
      ' project's Setup. PointMethods, PointMaterials, PointPurposes, PointUses, PointStatus,
      ' SampleTypes and Vanecodes are filtered with the same pattern.
      PointTypesDataTable = New dbTable(Me.ConnectData, "SELECT PointTypes.* FROM Projects INNER JOIN PointTypes ON Projects.Setup = PointTypes.Setup " & _
                                                       "WHERE Projects.ProjectId = {" & ProjectId.ToString() & "} " & _
                                                       "ORDER BY PointTypes.PointGroup, PointTypes.PointType", _
                                                       "PointTypes", True, False, Err, Nothing)

      If Err = "" Then

        ' PointTypes, PointMaterials, PointUses and PointStatus are reached only through their own
        ' fields. The repair block and the DSet block below do not include them.
        PointTypesDataTab = PointTypesDataTable.DataTable

      End If

      PointMethodsDataTable = New dbTable(Me.ConnectData, "SELECT PointMethods.* FROM Projects INNER JOIN PointMethods ON Projects.Setup = PointMethods.Setup " & _
                                                       "WHERE Projects.ProjectId = {" & ProjectId.ToString() & "} " & _
                                                       "ORDER BY PointMethods.Method", _
                                                       "PointMethods", True, False, Err, Nothing)

      ' PointMethods is one of the Setup lookups that is both repaired and added to DSet. Removing
      ' a table from one of the later blocks changes what callers find through DSet.
      If Err = "" Then

        PointMethodsDataTab = PointMethodsDataTable.DataTable

      End If


      PointMaterialsDataTable = New dbTable(Me.ConnectData, "SELECT PointMaterials.* FROM Projects INNER JOIN PointMaterials ON Projects.Setup = PointMaterials.Setup " & _
                                                       "WHERE Projects.ProjectId = {" & ProjectId.ToString() & "} " & _
                                                       "ORDER BY PointMaterials.Material", _
                                                       "PointMaterials", True, False, Err, Nothing)

      If Err = "" Then

        PointMaterialsDataTab = PointMaterialsDataTable.DataTable

      End If


      PointPurposesDataTable = New dbTable(Me.ConnectData, "SELECT PointPurposes.* FROM Projects INNER JOIN PointPurposes ON Projects.Setup = PointPurposes.Setup " & _
                                                       "WHERE Projects.ProjectId = {" & ProjectId.ToString() & "} " & _
                                                       "ORDER BY PointPurposes.Purpose", _
                                                       "PointPurposes", True, False, Err, Nothing)

      If Err = "" Then

        PointPurposesDataTab = PointPurposesDataTable.DataTable

      End If

      ' Use is bracketed because it is a reserved word in SQL Server. Without the brackets, the
      ' ORDER BY would not parse.
      PointUsesDataTable = New dbTable(Me.ConnectData, "SELECT PointUses.* FROM Projects INNER JOIN PointUses ON Projects.Setup = PointUses.Setup " & _
                                                       "WHERE Projects.ProjectId = {" & ProjectId.ToString() & "} " & _
                                                       "ORDER BY PointUses.[Use]", _
                                                       "PointUses", True, False, Err, Nothing)

      If Err = "" Then

        PointUsesDataTab = PointUsesDataTable.DataTable

      End If

      PointStatusDataTable = New dbTable(Me.ConnectData, "SELECT PointStatus.* FROM Projects INNER JOIN PointStatus ON Projects.Setup = PointStatus.Setup " & _
                                                       "WHERE Projects.ProjectId = {" & ProjectId.ToString() & "} " & _
                                                       "ORDER BY PointStatus.Status", _
                                                       "PointStatus", True, False, Err, Nothing)

      If Err = "" Then

        PointStatusDataTab = PointStatusDataTable.DataTable

      End If

      ' Not setup based
      ConstantsDataTable = New dbTable(Me.ConnectData, "SELECT Constants.* FROM Constants " & _
                                                       "ORDER BY Constants.Short, Constants.Temperature", _
                                                       "Constants", False, False, Err, Nothing)

      ' Constants is copied without an Err test, as are Vanes, Vanecodes, the four CPT tables,
      ' Hydrometers, VibrationForms and Tare. These Tab fields take the wrapper's DataTable
      ' whatever Err holds at that point.
      ConstantsDataTab = ConstantsDataTable.DataTable

      ' SampleTypes uses the same Setup join as the point lookups, so only the sample types for
      ' the project's Setup are loaded.
      SampleTypesDataTable = New dbTable(Me.ConnectData, "SELECT SampleTypes.* FROM Projects INNER JOIN SampleTypes ON Projects.Setup = SampleTypes.Setup " & _
                                                       "WHERE Projects.ProjectId = {" & ProjectId.ToString() & "} " & _
                                                       "ORDER BY SampleTypes.SampleType", _
                                                       "SampleTypes", True, False, Err, Nothing)

      If Err = "" Then

        SampleTypesDataTab = SampleTypesDataTable.DataTable

      End If

      ' Not setup based
      BackFillMaterialDataTable = New dbTable(Me.ConnectData, "SELECT Backfillmaterial.* FROM Backfillmaterial " & _
                                                       "ORDER BY Backfillmaterial.Material", _
                                                       "BackFillMaterial", True, False, Err, Nothing)

      ' BackFillMaterial is read in full with no project filter and sorted by Material.
      If Err = "" Then

        BackFillMaterialDataTab = BackFillMaterialDataTable.DataTable

      End If

      ' Not setup based
      WaterLevelCategoriesDataTable = New dbTable(Me.ConnectData, "SELECT WaterLevelCategories.* FROM WaterLevelCategories " & _
                                                       "ORDER BY WaterLevelCategories.CategoryId", _
                                                       "WaterLevelCategories", True, False, Err, Nothing)

      ' The four WaterLevel tables are global and are repaired below, but they are not added to
      ' DSet. Callers reach them through their Tab fields.
      If Err = "" Then
        WaterLevelCategoriesDataTab = WaterLevelCategoriesDataTable.DataTable
      End If

      ' Not setup based
      WaterLevelExtremesDataTable = New dbTable(Me.ConnectData, "SELECT WaterLevelExtremes.* FROM WaterLevelExtremes " & _
                                                       "ORDER BY WaterLevelExtremes.ExtremeId", _
                                                       "WaterLevelExtremes", True, False, Err, Nothing)

      If Err = "" Then
        WaterLevelExtremesDataTab = WaterLevelExtremesDataTable.DataTable
      End If

      ' Not setup based
      WaterLevelMethodsDataTable = New dbTable(Me.ConnectData, "SELECT WaterLevelMethods.* FROM WaterLevelMethods " & _
                                                       "ORDER BY WaterLevelMethods.Material", _
                                                       "WaterLevelMethods", True, False, Err, Nothing)

      If Err = "" Then
        WaterLevelMethodsDataTab = WaterLevelMethodsDataTable.DataTable
      End If

      ' Not setup based
      WaterLevelSituationsDataTable = New dbTable(Me.ConnectData, "SELECT WaterLevelSituations.* FROM WaterLevelSituations " & _
                                                       "ORDER BY WaterLevelSituations.SituationId", _
                                                       "WaterLevelSituations", True, False, Err, Nothing)

      If Err = "" Then
        WaterLevelSituationsDataTab = WaterLevelSituationsDataTable.DataTable
      End If

      ' Not setup based
      VanesDataTable = New dbTable(Me.ConnectData, "SELECT Vanes.* FROM Vanes " & _
                                                       "ORDER BY Vanes.Vane", _
                                                       "Vanes", False, False, Err, Nothing)


      VanesDataTab = VanesDataTable.DataTable

      ' The parenthesised join is equivalent to the other Setup joins: it returns the vane codes
      ' of the project's Setup, ordered by Vanecode.
      VaneCodesDataTable = New dbTable(Me.ConnectData, "SELECT Vanecodes.* FROM (Vanecodes INNER JOIN Projects ON (Vanecodes.Setup = Projects.Setup)) " & _
                                                      "WHERE Projects.ProjectId = {" & ProjectId.ToString() & "} " & _
                                                      "ORDER BY Vanecodes.Vanecode", _
                                                       "Vanecodes", False, False, Err, Nothing)

      VaneCodesDataTab = VaneCodesDataTable.DataTable

      ' CPTSettings is filtered by ProjectId. Later it becomes the child of the ProjectCPTSettings
      ' relation, keyed on that column.
      CPTSettingsDataTable = New dbTable(Me.ConnectData, "SELECT CPTSettings.* FROM CPTSettings " & _
                                         "WHERE CPTSettings.ProjectId = {" & ProjectId.ToString() & "}", _
                                         "CPTSettings", True, False, Err, Nothing)

      CPTSettingsDataTab = CPTSettingsDataTable.DataTable


      ' TOP 1 with no ORDER BY returns a single row, and the database decides which one when the
      ' table holds several.
      CPTGlobalSettingsDataTable = New dbTable(Me.ConnectData, "SELECT Top 1 CPTGlobalSettings.* FROM CPTGlobalSettings", _
                                    "CPTGlobalSettings", True, False, Err, Nothing)

      CPTGlobalSettingsDataTab = CPTGlobalSettingsDataTable.DataTable

      ' The rows are sorted by Interpretation, then LayerNo, then Station1. Within one
      ' interpretation, the criteria therefore come layer by layer and by station inside each
      ' layer.
      CPTAcceptanceCriteriaDataTable = New dbTable(Me.ConnectData, "SELECT CPTAcceptanceCriteria.* FROM CPTAcceptanceCriteria " & _
                                           "WHERE CPTAcceptanceCriteria.ProjectId = {" & ProjectId.ToString() & "} " & _
                                           "ORDER BY CPTacceptancecriteria.Interpretation, CPTacceptancecriteria.LayerNo, CPTacceptancecriteria.Station1", _
                                           "CPTAcceptanceCriteria", True, False, Err, Nothing)

      CPTAcceptanceCriteriaDataTab = CPTAcceptanceCriteriaDataTable.DataTable

      ' Not setup based, based on project
      CPTConesDataTable = New dbTable(Me.ConnectData, "SELECT DISTINCT Cptcones.* FROM ((Points INNER JOIN Cptpush ON (Cptpush.PointId = Points.PointId)) INNER JOIN Cptcones ON (Cptpush.Cone = Cptcones.Cone)) " & _
                                      "WHERE Points.ProjectId = {" & ProjectId.ToString() & "} " & _
                                      "ORDER BY Cptcones.Cone", _
                                      "CPTCones", True, False, Err, Nothing)

      ' The query collects the cones used by any CPT push at any point of the project. DISTINCT
      ' keeps one row per cone even when several pushes share the same cone.
      CPTConesDataTab = CPTConesDataTable.DataTable


      ' Not Setup based
      HydrometersDataTable = New dbTable(Me.ConnectData, "SELECT Hydrometers.* FROM Hydrometers " & _
                                                       "ORDER BY Hydrometers.Hydrometer", _
                                                       "Hydrometers", False, False, Err, Nothing)

      ' Hydrometers, VibrationForms and Tare are global lists, read in full and sorted by their
      ' own key or name.
      HydrometersDataTab = HydrometersDataTable.DataTable

      ' Not Setup based
      VibrationFormsDataTable = New dbTable(Me.ConnectData, "SELECT VibrationForms.* FROM VibrationForms " & _
                                                       "ORDER BY VibrationForms.FormName", _
                                                       "VibrationForms", False, False, Err, Nothing)

      VibrationFormsDataTab = VibrationFormsDataTable.DataTable

      ' Not setup based
      TareDataTable = New dbTable(Me.ConnectData, "SELECT Tare.* FROM Tare " & _
                                   "ORDER BY Tare.TareId", _
                                   "Tare", False, False, Err, Nothing)

      TareDataTab = TareDataTable.DataTable

      ' Repair runs only when MetaDB is set, on each table that was loaded, and before any table
      ' joins DSet. Every call passes an empty string as the second argument.
      If IsNothing(MetaDB) = False Then

        If IsNothing(ProjectsDataTab) = False Then
          ' ProjectsDataTab is repaired first, but the repair calls do not depend on each other,
          ' and each one touches only the table it is given.
          MetaDB.RepairDataTable(ProjectsDataTab, "")
        End If

        If IsNothing(ProjectSummaryDataTab) = False Then
          MetaDB.RepairDataTable(ProjectSummaryDataTab, "")
        End If

        If IsNothing(ProjectAnalysisAmberValuesDataTab) = False Then
          MetaDB.RepairDataTable(ProjectAnalysisAmberValuesDataTab, "")
        End If

        If IsNothing(MunicipalitiesDataTab) = False Then
          MetaDB.RepairDataTable(MunicipalitiesDataTab, "")
        End If

        If IsNothing(PointMethodsDataTab) = False Then
          MetaDB.RepairDataTable(PointMethodsDataTab, "")
        End If

        If IsNothing(PointPurposesDataTab) = False Then
          MetaDB.RepairDataTable(PointPurposesDataTab, "")
        End If

        If IsNothing(ConstantsDataTab) = False Then
          MetaDB.RepairDataTable(ConstantsDataTab, "")
        End If

        If IsNothing(SampleTypesDataTab) = False Then
          MetaDB.RepairDataTable(SampleTypesDataTab, "")
        End If

        If IsNothing(BackFillMaterialDataTab) = False Then
          MetaDB.RepairDataTable(BackFillMaterialDataTab, "")
        End If

        If IsNothing(WaterLevelCategoriesDataTab) = False Then
          MetaDB.RepairDataTable(WaterLevelCategoriesDataTab, "")
        End If

        If IsNothing(WaterLevelExtremesDataTab) = False Then
          MetaDB.RepairDataTable(WaterLevelExtremesDataTab, "")
        End If

        If IsNothing(WaterLevelMethodsDataTab) = False Then
          MetaDB.RepairDataTable(WaterLevelMethodsDataTab, "")
        End If

        If IsNothing(WaterLevelSituationsDataTab) = False Then
          MetaDB.RepairDataTable(WaterLevelSituationsDataTab, "")
        End If

        If IsNothing(VanesDataTab) = False Then
          MetaDB.RepairDataTable(VanesDataTab, "")
        End If


        If IsNothing(VaneCodesDataTab) = False Then
          MetaDB.RepairDataTable(VaneCodesDataTab, "")
        End If

        If IsNothing(CPTSettingsDataTab) = False Then
          MetaDB.RepairDataTable(CPTSettingsDataTab, "")
        End If

        If IsNothing(CPTGlobalSettingsDataTab) = False Then
          MetaDB.RepairDataTable(CPTGlobalSettingsDataTab, "")
        End If

        If IsNothing(CPTAcceptanceCriteriaDataTab) = False Then
          MetaDB.RepairDataTable(CPTAcceptanceCriteriaDataTab, "")
        End If

        If IsNothing(CPTConesDataTab) = False Then
          MetaDB.RepairDataTable(CPTConesDataTab, "")
        End If


        If IsNothing(HydrometersDataTab) = False Then
          MetaDB.RepairDataTable(HydrometersDataTab, "")
        End If

        If IsNothing(VibrationFormsDataTab) = False Then
          MetaDB.RepairDataTable(VibrationFormsDataTab, "")
        End If

        If IsNothing(TareDataTab) = False Then
          MetaDB.RepairDataTable(TareDataTab, "")
        End If

      End If

      ' Projects is added first because every relation below uses
      ' ProjectsDataTab.Columns("ProjectId") as its parent, and the parent and child tables of a
      ' DataRelation must belong to the same DataSet.
      If IsNothing(ProjectsDataTab) = False Then
        DSet.Tables.Add(ProjectsDataTab)
      End If

      If IsNothing(MunicipalitiesDataTab) = False Then
        DSet.Tables.Add(MunicipalitiesDataTab)
      End If

      If IsNothing(PointMethodsDataTab) = False Then
        DSet.Tables.Add(PointMethodsDataTab)
      End If


      If IsNothing(PointPurposesDataTab) = False Then
        DSet.Tables.Add(PointPurposesDataTab)
      End If

      If IsNothing(ConstantsDataTab) = False Then
        DSet.Tables.Add(ConstantsDataTab)
      End If

      If IsNothing(SampleTypesDataTab) = False Then
        DSet.Tables.Add(SampleTypesDataTab)
      End If

      If IsNothing(BackFillMaterialDataTab) = False Then
        DSet.Tables.Add(BackFillMaterialDataTab)
      End If

      If IsNothing(VanesDataTab) = False Then
        DSet.Tables.Add(VanesDataTab)
      End If


      If IsNothing(VaneCodesDataTab) = False Then
        DSet.Tables.Add(VaneCodesDataTab)
      End If

      If IsNothing(CPTSettingsDataTab) = False Then
        DSet.Tables.Add(CPTSettingsDataTab)
      End If

      If IsNothing(CPTGlobalSettingsDataTab) = False Then
        DSet.Tables.Add(CPTGlobalSettingsDataTab)
      End If

      If IsNothing(CPTAcceptanceCriteriaDataTab) = False Then
        DSet.Tables.Add(CPTAcceptanceCriteriaDataTab)
      End If

      If IsNothing(CPTConesDataTab) = False Then
        DSet.Tables.Add(CPTConesDataTab)
      End If

      If IsNothing(HydrometersDataTab) = False Then
        DSet.Tables.Add(HydrometersDataTab)
      End If

      If IsNothing(VibrationFormsDataTab) = False Then
        DSet.Tables.Add(VibrationFormsDataTab)
      End If

      If IsNothing(TareDataTab) = False Then
        DSet.Tables.Add(TareDataTab)
      End If

      ' The relations are added only after all the tables are in DSet. Each of these two checks
      ' tests the child table alone before linking it to Projects.
      If IsNothing(CPTSettingsDataTab) = False Then
        ' The False argument tells the relation not to create constraints. Rows stay linked for
        ' GetChildRows and GetParentRow, but no unique or foreign-key constraint is enforced
        ' between Projects and CPTSettings.
        DSet.Relations.Add("ProjectCPTSettings", ProjectsDataTab.Columns("ProjectId"), CPTSettingsDataTab.Columns("ProjectId"), False)
      End If

      If IsNothing(CPTAcceptanceCriteriaDataTab) = False Then
        ' Acceptance criteria are linked to Projects the same way, without constraints, so
        ' criteria rows are reached from a project row through this relation name.
        DSet.Relations.Add("ProjectCPTAcceptanceCriteria", ProjectsDataTab.Columns("ProjectId"), CPTAcceptanceCriteriaDataTab.Columns("ProjectId"), False)
      End If


      ' ProjectSummary and ProjectAnalysisAmberValues are handled last, and unlike the earlier
      ' tables they are checked by name first.
      If IsNothing(ProjectSummaryDataTab) = False Then

        ' When ClearDataSet is False and DSet already holds a ProjectSummary table, the key, the
        ' add and the relation are all skipped. The new table then stays only in
        ' ProjectSummaryDataTab.
        If DSet.Tables.Contains("ProjectSummary") = False Then

          ' The primary key on SummaryId lets Rows.Find locate a summary row. It also requires
          ' SummaryId values to be unique and non-null, so loading duplicate ids raises an
          ' exception.
          ProjectSummaryDataTab.PrimaryKey = New DataColumn() {ProjectSummaryDataTab.Columns("SummaryId")}


          DSet.Tables.Add(ProjectSummaryDataTab)

          ' The ProjectSummaries relation is created only when Projects was loaded, because its
          ' parent column comes from ProjectsDataTab.
          If IsNothing(ProjectsDataTab) = False Then
            DSet.Relations.Add("ProjectSummaries", ProjectsDataTab.Columns("ProjectId"), ProjectSummaryDataTab.Columns("ProjectId"), False)
          End If

        End If

      End If


      If IsNothing(ProjectAnalysisAmberValuesDataTab) = False Then

        ' This uses the same name check as ProjectSummary, so a kept DSet that already holds this
        ' table gets neither the new table nor its relation.
        If DSet.Tables.Contains("ProjectAnalysisAmberValues") = False Then

          ' The ValueId key works the same way as SummaryId above: Rows.Find can look up a value
          ' by id, and ValueId must be unique and non-null.
          ProjectAnalysisAmberValuesDataTab.PrimaryKey = New DataColumn() {ProjectAnalysisAmberValuesDataTab.Columns("ValueId")}

          DSet.Tables.Add(ProjectAnalysisAmberValuesDataTab)

          If IsNothing(ProjectsDataTab) = False Then
            ' The relation shares its name with the table. This is allowed because DataSet keeps
            ' table names and relation names in separate collections.
            DSet.Relations.Add("ProjectAnalysisAmberValues", ProjectsDataTab.Columns("ProjectId"), ProjectAnalysisAmberValuesDataTab.Columns("ProjectId"), False)
          End If

        End If

      End If

    Catch ex As Exception

      ' The full exception text, including the stack trace, is shown in a message box, and the Sub
      ' then returns normally. Callers get no return value or exception telling them the load
      ' stopped part way.
      MsgBox(ex.ToString)

    End Try

  End Sub


End Class
