' Turns each of the class's lookup DataTables into a comma-separated string of values, stored in a
' matching list field, with one list per table. A caller runs it after the tables are filled and
' before the lists are read. Each table is read by its own repeated block, so a table left as
' Nothing yields an empty list while the other lists are still built. Depending on the column,
' values are written in one of three forms: braced and quoted, quoted, or bare. Option Compare
' Text makes the string comparisons and the InStr search below ignore case, which matters for the
' duplicate check on setups.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Net.Mail
Imports DBUtilities
Imports JupiterUtilities3
Imports Utilities
Imports LogUtilities
Imports MetaDataUtilities2
Imports MetaDataUtilities2.clsMetaDataUtilities
Imports ProjectionUtilities
Imports DMPUtilities


Partial Public Class PointDataSet


        ''' <summary>
        ''' Every block follows one pattern: clear the list, skip the table if it is Nothing, then
        ''' for each row add a comma unless the list is still empty and append the row's value.
        ''' Because the comma test looks at the list itself, no leading or trailing separator
        ''' appears: three rows give a,b,c and one row gives just a. Rows are taken in the table's
        ''' own order, and only the setup block removes duplicates.
        ''' </summary>
        Public Sub BuildLists()
        '-------------------------------------------------------------------------
        '   sub to get the lists of desired values for building the DataGridView
        '       datatables.
        '-------------------------------------------------------------------------

            Try

                ' The list is cleared before the Nothing check, so a missing table leaves an empty
                ' list instead of the value from an earlier call.
                CompaniesList = ""
                ' A table that exists but has no rows also leaves the list empty, since the loop
                ' body never runs.
                If Not IsNothing(CompaniesDataTab) Then
                    For Each row As DataRow In CompaniesDataTab.Rows
                        If CompaniesList <> "" Then
                            CompaniesList &= ","
                        End If
                        ' The id is wrapped in braces and single quotes, so a row whose CompanyId
                        ' prints as abc gives '{abc}' and two rows give '{abc}','{def}'. Series,
                        ' layers and backfill materials further down use the same braced form.
                        CompaniesList &= "'{" & row.Item("CompanyId").ToString & "}'"
                    Next
                End If

                ' Setups come from the projects table rather than from a table of their own, and
                ' several projects can share a setup, which is why this block alone removes
                ' duplicates.
                SetupsList = ""
                If Not IsNothing(ProjectsDataTab) Then
                    For Each row As DataRow In ProjectsDataTab.Rows
                        ' Rows whose Setup is DBNull are skipped outright and add neither a value
                        ' nor a comma.
                        If Not IsDBNull(row.Item("Setup")) Then
                            ' The search looks for the value with its surrounding quotes, so 'A'
                            ' is not found inside 'AB' and a shorter setup name is not mistaken
                            ' for part of a longer one. Under Option Compare Text the match
                            ' ignores case, so if rows hold Main and MAIN only the first spelling
                            ' is kept. Rows X, Y, X end as 'X','Y'.
                            If InStr(SetupsList, "'" + row.Item("Setup") + "'") = 0 Then
                                If SetupsList <> "" Then
                                    SetupsList &= ","
                                End If
                                ' This runs after the comma test, so the comma goes between
                                ' entries and never before the first one.
                                SetupsList = SetupsList + "'" + row.Item("Setup") + "'"
                            End If
                        End If
                    Next
                End If

                MunicipalitiesList = ""
                If Not IsNothing(MunicipalitiesDataTab) Then
                    For Each row As DataRow In MunicipalitiesDataTab.Rows
                        If MunicipalitiesList <> "" Then
                            MunicipalitiesList &= ","
                        End If
                        ' Municipality numbers are appended bare, without quotes. Status, abandon
                        ' cause, coordinate method and every analysis list except attributes do
                        ' the same, so two rows holding 12 and 40 give 12,40. CStr raises an
                        ' exception for a DBNull value, and that ends the whole method in the
                        ' Catch.
                        MunicipalitiesList &= CStr(row.Item("MunicipalityNo"))
                    Next
                End If

                ' Point types, purposes, methods, materials and uses, along with interpretations
                ' and sample types, are each wrapped in single quotes without braces, so rows A
                ' and B give 'A','B'.
                PointTypesList = ""
                If Not IsNothing(PointTypesDataTab) Then
                    For Each row As DataRow In PointTypesDataTab.Rows
                        If PointTypesList <> "" Then
                            PointTypesList &= ","
                        End If
                        PointTypesList = PointTypesList + "'" + row.Item("PointType") + "'"
                    Next
                End If

                PointPurposesList = ""
                If Not IsNothing(PointPurposesDataTab) Then
                    For Each row As DataRow In PointPurposesDataTab.Rows
                        If PointPurposesList <> "" Then
                            PointPurposesList &= ","
                        End If
                        PointPurposesList = PointPurposesList + "'" + row.Item("Purpose") + "'"
                    Next
                End If

                PointMethodsList = ""
                If Not IsNothing(PointMethodsDataTab) Then
                    For Each row As DataRow In PointMethodsDataTab.Rows
                        If PointMethodsList <> "" Then
                            PointMethodsList &= ","
                        End If
                        PointMethodsList = PointMethodsList + "'" + row.Item("Method") + "'"
                    Next
                End If

                PointMaterialsList = ""
                If Not IsNothing(PointMaterialsDataTab) Then
                    For Each row As DataRow In PointMaterialsDataTab.Rows
                        If PointMaterialsList <> "" Then
                            PointMaterialsList &= ","
                        End If
                        PointMaterialsList = PointMaterialsList + "'" + row.Item("Material") + "'"
                    Next
                End If

                PointUsesList = ""
                If Not IsNothing(PointUsesDataTab) Then
                    For Each row As DataRow In PointUsesDataTab.Rows
                        If PointUsesList <> "" Then
                            PointUsesList &= ","
                        End If
                        PointUsesList = PointUsesList + "'" + row.Item("Use") + "'"
                    Next
                End If

                ' Status values are appended bare, so each entry appears exactly as CStr renders
                ' it, with no quotes around it.
                PointStatusList = ""
                If Not IsNothing(PointStatusDataTab) Then
                    For Each row As DataRow In PointStatusDataTab.Rows
                        If PointStatusList <> "" Then
                            PointStatusList &= ","
                        End If
                        PointStatusList &= CStr(row.Item("Status"))
                    Next
                End If

                PointAbandonCausesList = ""
                If Not IsNothing(PointAbandonCausesDataTab) Then
                    For Each row As DataRow In PointAbandonCausesDataTab.Rows
                        If PointAbandonCausesList <> "" Then
                            PointAbandonCausesList &= ","
                        End If
                        PointAbandonCausesList &= CStr(row.Item("AbandonCause"))
                    Next
                End If

                PointCoordinateMethodsList = ""
                If Not IsNothing(PointCoordinateMethodsDataTab) Then
                    For Each row As DataRow In PointCoordinateMethodsDataTab.Rows
                        If PointCoordinateMethodsList <> "" Then
                            PointCoordinateMethodsList &= ","
                        End If
                        PointCoordinateMethodsList &= CStr(row.Item("CoordinateMethod"))
                    Next
                End If

                InterpretationsList = ""
                If Not IsNothing(InterpretationsDataTab) Then
                    For Each row As DataRow In InterpretationsDataTab.Rows
                        If InterpretationsList <> "" Then
                            InterpretationsList &= ","
                        End If
                        InterpretationsList = InterpretationsList + "'" + row.Item("Interpretation") + "'"
                    Next
                End If

                ' Series ids get the same braced, quoted form as company ids, for example
                ' '{id1}','{id2}' for two rows.
                LayerSeriesList = ""
                If Not IsNothing(LayerSeriesDataTab) Then
                    For Each row As DataRow In LayerSeriesDataTab.Rows
                        If LayerSeriesList <> "" Then
                            LayerSeriesList &= ","
                        End If
                        ' Each row adds exactly one entry, so the number of entries equals the
                        ' table's row count. The layers block that follows works the same way.
                        LayerSeriesList &= "'{" & row.Item("SeriesId").ToString & "}'"
                    Next
                End If

                LayersList = ""
                If Not IsNothing(LayersDataTab) Then
                    For Each row As DataRow In LayersDataTab.Rows
                        If LayersList <> "" Then
                            LayersList &= ","
                        End If
                        LayersList &= "'{" & row.Item("LayerId").ToString & "}'"
                    Next
                End If

                SampleTypesList = ""
                If Not IsNothing(SampleTypesDataTab) Then
                    For Each row As DataRow In SampleTypesDataTab.Rows
                        If SampleTypesList <> "" Then
                            SampleTypesList &= ","
                        End If
                        SampleTypesList = SampleTypesList + "'" + row.Item("SampleType") + "'"
                    Next
                End If

                BackFillMaterialList = ""
                If Not IsNothing(BackFillMaterialDataTab) Then
                    For Each row As DataRow In BackFillMaterialDataTab.Rows
                        If BackFillMaterialList <> "" Then
                            BackFillMaterialList &= ","
                        End If
                        BackFillMaterialList &= "'{" & row.Item("MaterialId").ToString & "}'"
                    Next
                End If

                ' The four water level lists convert their ids with ToString and quote them
                ' without braces, so ids 1 and 2 give '1','2'.
                WaterLevelCategoriesList = ""
                If Not IsNothing(WaterLevelCategoriesDataTab) Then
                    For Each row As DataRow In WaterLevelCategoriesDataTab.Rows
                        If WaterLevelCategoriesList <> "" Then
                            WaterLevelCategoriesList &= ","
                        End If
                        WaterLevelCategoriesList &= "'" & row.Item("CategoryId").ToString & "'"
                    Next
                End If

                WaterLevelExtremesList = ""
                If Not IsNothing(WaterLevelExtremesDataTab) Then
                    For Each row As DataRow In WaterLevelExtremesDataTab.Rows
                        If WaterLevelExtremesList <> "" Then
                            WaterLevelExtremesList &= ","
                        End If
                        WaterLevelExtremesList &= "'" & row.Item("ExtremeId").ToString & "'"
                    Next
                End If

                WaterLevelMethodsList = ""
                If Not IsNothing(WaterLevelMethodsDataTab) Then
                    For Each row As DataRow In WaterLevelMethodsDataTab.Rows
                        If WaterLevelMethodsList <> "" Then
                            WaterLevelMethodsList &= ","
                        End If
                        WaterLevelMethodsList &= "'" & row.Item("MethodId").ToString & "'"
                    Next
                End If

                WaterLevelSituationsList = ""
                If Not IsNothing(WaterLevelSituationsDataTab) Then
                    For Each row As DataRow In WaterLevelSituationsDataTab.Rows
                        If WaterLevelSituationsList <> "" Then
                            WaterLevelSituationsList &= ","
                        End If
                        WaterLevelSituationsList &= "'" & row.Item("SituationId").ToString & "'"
                    Next
                End If

                ' Attributes are the only quoted analysis list. The text comes from CStr, so a
                ' DBNull attribute raises an exception that lands in the Catch instead of giving
                ' ''.
                AnalysisAttributesList = ""
                If Not IsNothing(AnalysisAttributesDataTab) Then
                    For Each row As DataRow In AnalysisAttributesDataTab.Rows
                        If AnalysisAttributesList <> "" Then
                            AnalysisAttributesList &= ","
                        End If
                        AnalysisAttributesList &= "'" & CStr(row.Item("Attribute")) & "'"
                    Next
                End If

                ' From here on, each analysis list holds its ids bare, joined only by commas, so
                ' ids 3, 7 and 9 give 3,7,9.
                AnalysisColorsList = ""
                If Not IsNothing(AnalysisColorsDataTab) Then
                    For Each row As DataRow In AnalysisColorsDataTab.Rows
                        If AnalysisColorsList <> "" Then
                            AnalysisColorsList &= ","
                        End If
                        AnalysisColorsList &= CStr(row.Item("ColorId"))
                    Next
                End If

                AnalysisEquipmentsList = ""
                If Not IsNothing(AnalysisEquipmentsDataTab) Then
                    For Each row As DataRow In AnalysisEquipmentsDataTab.Rows
                        If AnalysisEquipmentsList <> "" Then
                            AnalysisEquipmentsList &= ","
                        End If
                        AnalysisEquipmentsList &= CStr(row.Item("EquipmentId"))
                    Next
                End If

                AnalysisFractionsList = ""
                If Not IsNothing(AnalysisFractionsDataTab) Then
                    For Each row As DataRow In AnalysisFractionsDataTab.Rows
                        If AnalysisFractionsList <> "" Then
                            AnalysisFractionsList &= ","
                        End If
                        AnalysisFractionsList &= CStr(row.Item("FractionId"))
                    Next
                End If

                AnalysisMediaList = ""
                If Not IsNothing(AnalysisMediaDataTab) Then
                    For Each row As DataRow In AnalysisMediaDataTab.Rows
                        If AnalysisMediaList <> "" Then
                            AnalysisMediaList &= ","
                        End If
                        AnalysisMediaList &= CStr(row.Item("MediumId"))
                    Next
                End If

                AnalysisLaboratoriesList = ""
                If Not IsNothing(AnalysisLaboratoriesDataTab) Then
                    For Each row As DataRow In AnalysisLaboratoriesDataTab.Rows
                        If AnalysisLaboratoriesList <> "" Then
                            AnalysisLaboratoriesList &= ","
                        End If
                        AnalysisLaboratoriesList &= CStr(row.Item("LaboratoryId"))
                    Next
                End If

                AnalysisLooksList = ""
                If Not IsNothing(AnalysisLooksDataTab) Then
                    For Each row As DataRow In AnalysisLooksDataTab.Rows
                        If AnalysisLooksList <> "" Then
                            AnalysisLooksList &= ","
                        End If
                        AnalysisLooksList &= CStr(row.Item("LookId"))
                    Next
                End If

                ' Odeur ids follow the same bare pattern, and a table with a single row yields
                ' just that id with no comma.
                AnalysisOdeursList = ""
                If Not IsNothing(AnalysisOdeursDataTab) Then
                    For Each row As DataRow In AnalysisOdeursDataTab.Rows
                        If AnalysisOdeursList <> "" Then
                            AnalysisOdeursList &= ","
                        End If
                        AnalysisOdeursList &= CStr(row.Item("OdeurId"))
                    Next
                End If

                AnalysisProjectsList = ""
                If Not IsNothing(AnalysisProjectsDataTab) Then
                    For Each row As DataRow In AnalysisProjectsDataTab.Rows
                        If AnalysisProjectsList <> "" Then
                            AnalysisProjectsList &= ","
                        End If
                        AnalysisProjectsList &= CStr(row.Item("Project"))
                    Next
                End If

                AnalysisPackagingsList = ""
                If Not IsNothing(AnalysisPackagingsDataTab) Then
                    For Each row As DataRow In AnalysisPackagingsDataTab.Rows
                        If AnalysisPackagingsList <> "" Then
                            AnalysisPackagingsList &= ","
                        End If
                        AnalysisPackagingsList &= CStr(row.Item("PackagingId"))
                    Next
                End If

                AnalysisPreparationsList = ""
                If Not IsNothing(AnalysisPreparationsDataTab) Then
                    For Each row As DataRow In AnalysisPreparationsDataTab.Rows
                        If AnalysisPreparationsList <> "" Then
                            AnalysisPreparationsList &= ","
                        End If
                        AnalysisPreparationsList &= CStr(row.Item("PreparationId"))
                    Next
                End If

                AnalysisPreservationsList = ""
                If Not IsNothing(AnalysisPreservationsDataTab) Then
                    For Each row As DataRow In AnalysisPreservationsDataTab.Rows
                        If AnalysisPreservationsList <> "" Then
                            AnalysisPreservationsList &= ","
                        End If
                        AnalysisPreservationsList &= CStr(row.Item("PreservationId"))
                    Next
                End If

                AnalysisPurposesList = ""
                If Not IsNothing(AnalysisPurposesDataTab) Then
                    For Each row As DataRow In AnalysisPurposesDataTab.Rows
                        If AnalysisPurposesList <> "" Then
                            AnalysisPurposesList &= ","
                        End If
                        AnalysisPurposesList &= CStr(row.Item("PurposeId"))
                    Next
                End If

                AnalysisQualitiesList = ""
                If Not IsNothing(AnalysisQualitiesDataTab) Then
                    For Each row As DataRow In AnalysisQualitiesDataTab.Rows
                        If AnalysisQualitiesList <> "" Then
                            AnalysisQualitiesList &= ","
                        End If
                        AnalysisQualitiesList &= CStr(row.Item("QualityId"))
                    Next
                End If

                AnalysisScopesList = ""
                If Not IsNothing(AnalysisScopesDataTab) Then
                    For Each row As DataRow In AnalysisScopesDataTab.Rows
                        If AnalysisScopesList <> "" Then
                            AnalysisScopesList &= ","
                        End If
                        AnalysisScopesList &= CStr(row.Item("ScopeId"))
                    Next
                End If

                AnalysisSitesList = ""
                If Not IsNothing(AnalysisSitesDataTab) Then
                    For Each row As DataRow In AnalysisSitesDataTab.Rows
                        If AnalysisSitesList <> "" Then
                            AnalysisSitesList &= ","
                        End If
                        AnalysisSitesList &= CStr(row.Item("SiteId"))
                    Next
                End If

                AnalysisTastesList = ""
                If Not IsNothing(AnalysisTastesDataTab) Then
                    For Each row As DataRow In AnalysisTastesDataTab.Rows
                        If AnalysisTastesList <> "" Then
                            AnalysisTastesList &= ","
                        End If
                        AnalysisTastesList &= CStr(row.Item("TasteId"))
                    Next
                End If

                AnalysisUnitsList = ""
                If Not IsNothing(AnalysisUnitsDataTab) Then
                    For Each row As DataRow In AnalysisUnitsDataTab.Rows
                        If AnalysisUnitsList <> "" Then
                            AnalysisUnitsList &= ","
                        End If
                        AnalysisUnitsList &= CStr(row.Item("UnitId"))
                    Next
                End If

                ' An empty parameters table yields an empty string rather than any placeholder,
                ' just like every other list here.
                AnalysisParametersList = ""
                If Not IsNothing(AnalysisParametersDataTab) Then
                    For Each row As DataRow In AnalysisParametersDataTab.Rows
                        If AnalysisParametersList <> "" Then
                            AnalysisParametersList &= ","
                        End If
                        AnalysisParametersList &= CStr(row.Item("ParameterId"))
                    Next
                End If

                ' This list reads a column named MethodId, the same column name used for
                ' WaterLevelMethodsList, but it comes from a different table, so the two lists
                ' stay independent.
                AnalysisMethodsList = ""
                If Not IsNothing(AnalysisMethodsDataTab) Then
                    For Each row As DataRow In AnalysisMethodsDataTab.Rows
                        If AnalysisMethodsList <> "" Then
                            AnalysisMethodsList &= ","
                        End If
                        ' This is the last list built. If an earlier block threw, this block and
                        ' every block after the failing one are never reached and keep whatever
                        ' they held from a previous call.
                        AnalysisMethodsList &= CStr(row.Item("MethodId"))
                    Next
                End If

        Catch ex As Exception
            ' Any exception in any block ends the method here. The message box shows the full
            ' exception text and the method returns normally, so the caller gets no error and
            ' cannot tell whether all lists were rebuilt. Lists finished before the failure hold
            ' new values, the failing list holds a partial string, and later lists are left
            ' untouched.
            MsgBox(ex.ToString)
        End Try
    End Sub


End Class
