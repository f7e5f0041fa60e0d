' Fills a Project from one project DataRow and from the tables of its PointDataSet. Load first
' copies each project column into the matching property, then builds the child collections in two
' ways. Lookup lists such as vanes, cones, tare weights and document types take every row of their
' table. Phases, points, sections, models and the other project-owned lists take only the rows
' linked to this project row through named DataSet relations. Each block runs only when its table
' in PointDataSet is set, and any exception ends the load at that point and is shown in a message
' box rather than passed to the caller.
Option Explicit On
Option Strict On
Imports Utilities
Imports System.Data.SqlClient

Partial Public Class Project
    Inherits PointObject

#Region " Public Methods "
    ''' <summary>
    ''' Reads the columns by name, so the row must come from a table that has every column listed
    ''' here; a missing column makes the DataRow indexer raise an ArgumentException, which stops the
    ''' load at that column. Items are added to whatever the collections already hold, because none
    ''' of them is cleared first.
    ''' </summary>
    Public Overloads Sub Load(ByVal DataRow As DataRow)
        ' Everything set before a failing step keeps its value, so after an error the object can
        ' be only partly loaded.
        Try

            ' Each column goes through Strings.nz together with a value of the field's own type:
            ' Guid.Empty for ids, an empty string for text, -999 for numbers, False for flags and
            ' a fixed date literal for dates. CType then converts the result to the property's
            ' type, as Option Strict On requires.
            CompanyId = CType(Strings.nz(DataRow("CompanyId"), System.Guid.Empty), Guid)
            CompanyName = CType(Strings.nz(DataRow("CompanyName"), ""), String)

            ProjectId = CType(Strings.nz(DataRow("ProjectId"), System.Guid.Empty), Guid)
            sProjectId = CType(Strings.nz(DataRow("sProjectId"), System.Guid.Empty), Guid)

            ProjectNo = CType(Strings.nz(DataRow("ProjectNo"), ""), String)
            ' Passes ProjectNo to Strings.change four times, once each for CrLf, CR, LF and tab,
            ' each with an empty replacement. The CrLf pair is handled before the single CR and LF
            ' characters.
            Global.Utilities.Strings.change(ProjectNo, vbCrLf, "")
            Global.Utilities.Strings.change(ProjectNo, vbCr, "")
            Global.Utilities.Strings.change(ProjectNo, vbLf, "")
            Global.Utilities.Strings.change(ProjectNo, vbTab, "")
            ProjectNo2 = CType(Strings.nz(DataRow("ProjectNo2"), ""), String)
            ProjectType = CType(Strings.nz(DataRow("ProjectType"), ""), String)
            Title = CType(Strings.nz(DataRow("Title"), ""), String)

            LocationId = CType(Strings.nz(DataRow("LocationId"), System.Guid.Empty), Guid)
            Location = CType(Strings.nz(DataRow("Location"), ""), String)
            Description1 = CType(Strings.nz(DataRow("Description1"), ""), String)
            Description2 = CType(Strings.nz(DataRow("Description2"), ""), String)
            Description3 = CType(Strings.nz(DataRow("Description3"), ""), String)
            Status = CType(Strings.nz(DataRow("Status"), ""), String)

            Address = CType(Strings.nz(DataRow("Address"), ""), String)
            Town = CType(Strings.nz(DataRow("Town"), ""), String)
            Postalcode = CType(Strings.nz(DataRow("Postalcode"), ""), String)
            ' The region and municipality numbers use the same -999 value as the other numeric
            ' columns.
            RegionNo = CType(Strings.nz(DataRow("RegionNo"), -999), Integer)
            MunicipalityNo = CType(Strings.nz(DataRow("MunicipalityNo"), -999), Integer)
            Municipality = CType(Strings.nz(DataRow("Municipality"), ""), String)
            MunicipalityNo2 = CType(Strings.nz(DataRow("MunicipalityNo2"), -999), Integer)
            NAddress = CType(Strings.nz(DataRow("NAddress"), ""), String)
            NPostalcode = CType(Strings.nz(DataRow("NPostalcode"), ""), String)
            NMunicipalityNo = CType(Strings.nz(DataRow("NMunicipalityNo"), -999), Integer)

            ICSLink = CType(Strings.nz(DataRow("ICSLink"), ""), String)
            Client = CType(Strings.nz(DataRow("Client"), ""), String)
            ContractorId = CType(Strings.nz(DataRow("ContractorId"), System.Guid.Empty), Guid)
            Contractor = CType(Strings.nz(DataRow("Contractor"), ""), String)
            Initials1 = CType(Strings.nz(DataRow("Initials1"), ""), String)
            Initials2 = CType(Strings.nz(DataRow("Initials2"), ""), String)
            Report = CType(Strings.nz(DataRow("Report"), ""), String)

            ' Each coordinate pair has its own projection number, followed by two fixed UTM32
            ' EUREF89 columns and a latitude and longitude pair. All of them are given -999 and
            ' converted to Double, except the projection numbers, which are Integer.
            Projection1 = CType(Strings.nz(DataRow("Projection1"), -999), Integer)
            X1 = CType(Strings.nz(DataRow("X1"), -999), Double)
            Y1 = CType(Strings.nz(DataRow("Y1"), -999), Double)
            Projection2 = CType(Strings.nz(DataRow("Projection2"), -999), Integer)
            X2 = CType(Strings.nz(DataRow("X2"), -999), Double)
            Y2 = CType(Strings.nz(DataRow("Y2"), -999), Double)
            XUTM32EUREF89 = CType(Strings.nz(DataRow("XUTM32EUREF89"), -999), Double)
            YUTM32EUREF89 = CType(Strings.nz(DataRow("YUTM32EUREF89"), -999), Double)
            Latitude = CType(Strings.nz(DataRow("Latitude"), -999), Double)
            Longitude = CType(Strings.nz(DataRow("Longitude"), -999), Double)

            ' Both start and end dates are given the same fixed date literal.
            DateStart = CType(Strings.nz(DataRow("DateStart"), #1/1/1900#), Date)
            DateEnd = CType(Strings.nz(DataRow("DateEnd"), #1/1/1900#), Date)

            ' The Interpretation, Interpretation2 and classification groups each pair a series id
            ' with their own auto-generate flags and maximum interpolation length, so each group
            ' is read from its own columns.
            SyntaxId = CType(Strings.nz(DataRow("SyntaxId"), System.Guid.Empty), Guid)
            Interpretation = CType(Strings.nz(DataRow("Interpretation"), ""), String)
            SeriesId = CType(Strings.nz(DataRow("SeriesId"), System.Guid.Empty), Guid)
            AutoGenerateStrata = CType(Strings.nz(DataRow("AutoGenerateStrata"), False), Boolean)
            AutoGenerateStrataAtSamples = CType(Strings.nz(DataRow("AutoGenerateStrataAtSamples"), False), Boolean)
            AutoGenerateStrataAtStrata = CType(Strings.nz(DataRow("AutoGenerateStrataAtStrata"), False), Boolean)
            AutoGenerateStrataIgnoreNoMatch = CType(Strings.nz(DataRow("AutoGenerateStrataIgnoreNoMatch"), False), Boolean)
            MaxInterpolationLength = CType(Strings.nz(DataRow("MaxInterpolationLength"), -999), Integer)

            Interpretation2 = CType(Strings.nz(DataRow("Interpretation2"), ""), String)
            SeriesId2 = CType(Strings.nz(DataRow("SeriesId2"), System.Guid.Empty), Guid)
            AutoGenerateStrata2 = CType(Strings.nz(DataRow("AutoGenerateStrata2"), False), Boolean)
            AutoGenerateStrataAtSamples2 = CType(Strings.nz(DataRow("AutoGenerateStrataAtSamples2"), False), Boolean)
            AutoGenerateStrataIgnoreNoMatch2 = CType(Strings.nz(DataRow("AutoGenerateStrataIgnoreNoMatch2"), False), Boolean)
            MaxInterpolationLength2 = CType(Strings.nz(DataRow("MaxInterpolationLength2"), -999), Integer)


            InterpretationClassification = CType(Strings.nz(DataRow("InterpretationClassification"), ""), String)
            ClassificationSeriesId = CType(Strings.nz(DataRow("ClassificationSeriesId"), System.Guid.Empty), Guid)


            AutoGenerateClassification = CType(Strings.nz(DataRow("AutoGenerateClassification"), False), Boolean)
            AutoGenerateClassificationAtSamples = CType(Strings.nz(DataRow("AutoGenerateClassificationAtSamples"), False), Boolean)
            AutoGenerateClassificationIgnoreNoMatch = CType(Strings.nz(DataRow("AutoGenerateClassificationIgnoreNoMatch"), False), Boolean)
            ' This length is converted to Single, while the two other maximum interpolation
            ' lengths above are Integer.
            AutoGenerateClassificationMaxInterpolationLength = CType(Strings.nz(DataRow("AutoGenerateClassificationMaxInterpolationLength"), -999), Single)

            AquiferSeriesId = CType(Strings.nz(DataRow("AquiferSeriesId"), System.Guid.Empty), Guid)
            InterpretationC = CType(Strings.nz(DataRow("InterpretationC"), ""), String)
            SeriesIdC = CType(Strings.nz(DataRow("SeriesIdC"), System.Guid.Empty), Guid)

            Setup = CType(Strings.nz(DataRow("Setup"), ""), String)
            ProjectFolder = CType(Strings.nz(DataRow("ProjectFolder"), ""), String)
            Url = CType(Strings.nz(DataRow("Url"), ""), String)
            Locked = CType(Strings.nz(DataRow("Locked"), False), Boolean)
            ' Active is the only flag here paired with True rather than False.
            Active = CType(Strings.nz(DataRow("Active"), True), Boolean)
            Wkt = CType(Strings.nz(DataRow("Wkt"), ""), String)

            ' JupiterId is read as a Long, unlike the Integer numbers above.
            JupiterId = CType(Strings.nz(DataRow("JupiterId"), -999), Long)
            JupiterGuid = CType(Strings.nz(DataRow("JupiterGuid"), System.Guid.Empty), Guid)
            DataOwner = CType(Strings.nz(DataRow("DataOwner"), ""), String)
            DataSourceId = CType(Strings.nz(DataRow("DataSourceId"), System.Guid.Empty), Guid)
            ACodes = CType(Strings.nz(DataRow("ACodes"), ""), String)

            ' Constants, point types, vanes, vane codes, CPT cones, hydrometers, vibration forms
            ' and tare weights take every row of their PointDataSet table, not just rows related
            ' to this project. Each Constant receives this Project as its owner.
            If Not IsNothing(PointDataSet.ConstantsDataTab) Then
                For Each _DataRow As DataRow In PointDataSet.ConstantsDataTab.Rows
                    Constants.Add(New Constant(Me, _DataRow))
                Next
            End If

            If Not IsNothing(PointDataSet.PointTypesDataTab) Then
                For Each _DataRow As DataRow In PointDataSet.PointTypesDataTab.Rows
                    ' PointType is built from the PointDataSet itself rather than from this
                    ' Project.
                    PointTypes.Add(New PointType(PointDataSet, _DataRow))
                Next
            End If
            If Not IsNothing(PointDataSet.VanesDataTab) Then
                For Each _DataRow As DataRow In PointDataSet.VanesDataTab.Rows
                    Vanes.Add(New Vane(_DataRow))
                Next
            End If
            If Not IsNothing(PointDataSet.VaneCodesDataTab) Then
                For Each _DataRow As DataRow In PointDataSet.VaneCodesDataTab.Rows
                    VaneCodes.Add(New VaneCode(_DataRow))
                Next
            End If
            If Not IsNothing(PointDataSet.CPTConesDataTab) Then
                For Each _DataRow As DataRow In PointDataSet.CPTConesDataTab.Rows
                    CPTCones.Add(New CPTCone(_DataRow))
                Next
            End If
            If Not IsNothing(PointDataSet.HydrometersDataTab) Then
                For Each _DataRow As DataRow In PointDataSet.HydrometersDataTab.Rows
                    Hydrometers.Add(New Hydrometer(_DataRow))
                Next
            End If
            If Not IsNothing(PointDataSet.VibrationFormsDataTab) Then
                For Each _DataRow As DataRow In PointDataSet.VibrationFormsDataTab.Rows
                    VibrationForms.Add(New VibrationForm(_DataRow))
                Next
            End If
            If Not IsNothing(PointDataSet.TareDataTab) Then
                For Each _DataRow As DataRow In PointDataSet.TareDataTab.Rows
                    TareWeights.Add(New Tare(_DataRow))
                Next
            End If

            ' From here on, most lists use DataRow.GetChildRows with a relation name, so they get
            ' only rows related to this project row. The guard tests only that the table is set.
            ' GetChildRows raises an ArgumentException when the DataSet has no relation by that
            ' name, and returns an empty array when the project has no related rows.
            If Not IsNothing(PointDataSet.ProjectPhasesDataTab) Then
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectPhases")
                    ProjectPhases.Add(New ProjectPhase(Me, _DataRow))
                Next
            End If


            If Not IsNothing(PointDataSet.ProjectConditionsDataTab) Then
                ' Conditions, permits and summaries follow the same pattern, each with its own
                ' relation name. Summaries use the relation "ProjectSummaries" with the
                ' ProjectSummaryDataTab guard.
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectConditions")
                    ProjectConditions.Add(New ProjectCondition(Me, _DataRow))
                Next
            End If

            If Not IsNothing(PointDataSet.ProjectPermitsDataTab) Then
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectPermits")
                    ProjectPermits.Add(New ProjectPermit(Me, _DataRow))
                Next
            End If
            If Not IsNothing(PointDataSet.ProjectSummaryDataTab) Then
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectSummaries")
                    ProjectSummaries.Add(New ProjectSummary(Me, _DataRow))
                Next
            End If


            If Not IsNothing(PointDataSet.PointsDataTab) Then
                ' Each Point receives this Project as its owner along with its own row. Alignments
                ' and areas below are loaded the same way.
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectPoints")
                    Points.Add(New Point(Me, _DataRow))
                Next
            End If
            If Not IsNothing(PointDataSet.AlignmentsDataTab) Then
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectAlignments")
                    Alignments.Add(New Alignment(Me, _DataRow))
                Next
            End If


            If Not IsNothing(PointDataSet.AreasDataTab) Then
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectAreas")
                    Areas.Add(New Area(Me, _DataRow))
                Next
            End If


            If Not IsNothing(PointDataSet.SectionsDataTab) Then
                ' All sections are added before the nesting loop runs, because each section's
                ' SubSections list is found from the full Sections list.
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectSections")
                    Sections.Add(New Section(Me, _DataRow))
                Next
                ' For each section, Sections.FindAll applies the predicate returned by
                ' FindBySubSectionId for that section's SectionId and stores the matching sections
                ' in its SubSections.
                For Each Section As Section In Sections
                    Section.SubSections = Sections.FindAll(Section.FindBySubSectionId(Section.SectionId))
                Next
            End If

            If Not IsNothing(PointDataSet.SelectionsDataTab) Then
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectSelections")
                    ' Selections and surfaces are also limited to this project's rows through
                    ' their own relations.
                    Selections.Add(New Selection(Me, _DataRow))
                Next
            End If

            If Not IsNothing(PointDataSet.SurfacesDataTab) Then
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectSurfaces")
                    Surfaces.Add(New Surface(Me, _DataRow))
                Next
            End If

            If Not IsNothing(PointDataSet.ConstructionTypesDataTab) Then
                ' Construction types are a lookup list taken from the whole table, while the
                ' constructions loaded next are only the ones related to this project.
                For Each _DataRow As DataRow In PointDataSet.ConstructionTypesDataTab.Rows
                    ConstructionTypes.Add(New ConstructionType(_DataRow))
                Next
            End If
            If Not IsNothing(PointDataSet.ConstructionsDataTab) Then
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectConstructions")
                    Constructions.Add(New Construction(Me, _DataRow))
                Next
            End If
            If Not IsNothing(PointDataSet.ModelsDataTab) Then
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectModels")
                    ' Models, project documents and aquifers are related rows that receive this
                    ' Project as their owner. Document types, between them, are taken from the
                    ' whole table.
                    Models.Add(New Model(Me, _DataRow))
                Next
            End If


            If Not IsNothing(PointDataSet.DocumentTypesDataTab) Then
                For Each _DataRow As DataRow In PointDataSet.DocumentTypesDataTab.Rows
                    DocumentTypes.Add(New DocumentType(_DataRow))
                Next
            End If
            If Not IsNothing(PointDataSet.ProjectDocumentsDataTab) Then
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectDocuments")
                    ProjectDocuments.Add(New ProjectDocument(Me, _DataRow))
                Next
            End If
            If Not IsNothing(PointDataSet.AquifersDataTab) Then
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectAquifers")
                    Aquifers.Add(New Aquifer(Me, _DataRow))
                Next
            End If
            If Not IsNothing(PointDataSet.CPTSettingsDataTab) Then
                ' Each related settings row is added to CPTSettings and also assigned to the
                ' CPTSetting property. After the loop, CPTSetting holds the last related row's
                ' setting, or keeps its earlier value when there are none.
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectCPTSettings")
                    CPTSetting = New CPTSetting(Me, _DataRow)
                    CPTSettings.Add(CPTSetting)
                Next
            End If
            If Not IsNothing(PointDataSet.CPTAcceptanceCriteriaDataTab) Then
                ' Acceptance criteria come from the whole table, not from a relation.
                ' CPTAcceptanceCriterion ends up holding the object built from the table's last
                ' row, or keeps its earlier value when the table is empty.
                For Each _DataRow As DataRow In PointDataSet.CPTAcceptanceCriteriaDataTab.Rows
                    CPTAcceptanceCriterion = New CPTAcceptanceCriterion(Me, _DataRow)
                    CPTAcceptanceCriteria.Add(CPTAcceptanceCriterion)
                Next
            End If
            ' ''''''''''''''''''''''''''ANALYSIS OF INTERPRETATION AND PLANNING
            If Not IsNothing(PointDataSet.AnalysisPlanningListDataTab) Then
                ' The analysis planning points and years and the amber values are project-related
                ' lists, each loaded from its own relation with this Project as owner.
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectAnalysisPlanningList")
                    AnalysisPlanningList.Add(New AnalysisPlanningPoint(Me, _DataRow))
                Next
            End If
            If Not IsNothing(PointDataSet.AnalysisPlanningYearsDataTab) Then
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectAnalysisPlanningYears")
                    AnalysisPlanningYears.Add(New AnalysisPlanningYear(Me, _DataRow))
                Next
            End If
            'ProjectAnalysisAmberValuesDataTab 
            If Not IsNothing(PointDataSet.ProjectAnalysisAmberValuesDataTab) Then
                For Each _DataRow As DataRow In DataRow.GetChildRows("ProjectAnalysisAmberValues")
                    ProjectAnalysisAmberValues.Add(New ProjectAnalysisAmberValue(Me, _DataRow))
                Next
            End If
        Catch ex As System.Exception
            ' The full exception text, including the stack trace, is shown in a message box. Load
            ' then returns normally, so the caller cannot tell that the load failed.
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region


End Class
