' Builds a checkbox tree in a Telerik RadTreeView that shows which tables of a PointDataSet hold
' data, so the user can tick the tables to work with. LoadTreeChecker first adds a bold header
' node without a checkbox, then a Projects node under it. Every other table node is nested under
' the node of the table it hangs from: points under projects, intakes and samples under points,
' test values under their tests. A node is created only when its DataTable exists and has at least
' one row, and a child is reached only if its parent node was created. Labels are Danish when
' GlobalSettings.sys.Setup is "DK" and English otherwise, while each node's Value holds a fixed
' table key. Every table node starts checked, and any exception stops the build and is shown in a
' message box.
Option Compare Text

Imports System.Data.SqlClient
Imports DBUtilities
Imports LogUtilities
Imports MapUtilities2
Imports PointUtilities
Imports SystemUtilities2
Imports Telerik.WinControls.UI

Partial Public Class FormSynchronize2
    Inherits RadForm

    ''' <summary>
    ''' Fills TreeView from the tables in PointDataSet. Nodes are appended to TreeView.Nodes and the
    ''' collection is never cleared here, so calling this twice on the same tree adds a second
    ''' "TableChecker" header with its own subtree. The caller should clear the tree first if it
    ''' rebuilds it. PointDataSet itself must not be Nothing, because its table properties are read
    ''' at once. Nothing is returned; the result is the tree's new contents.
    ''' </summary>
    Private Sub LoadTreeChecker(TreeView As RadTreeView, PointDataSet As PointDataSet)
        'load Checker
        Dim bFirst As Boolean = False
        ' One Try covers the whole build. Each parent node is attached to the tree before its
        ' children are created, so if an exception occurs partway through, the nodes added up to
        ' that point stay visible and later branches are simply absent.
        Try
            ' Root of the table selector. It is not tied to any table, so it is created and added
            ' whatever PointDataSet contains.
            Dim TableChecker As New RadTreeNode
            ' CheckType.None gives the header no checkbox. It only groups the selectable table
            ' nodes and cannot itself be ticked or unticked.
            TableChecker.CheckType = CheckType.None
            ' Option Compare Text at the top of the file makes this = comparison case-insensitive,
            ' so "dk" or "Dk" also select Danish labels. Any other setup value gives the English
            ' labels. The same test repeats for every node below, so a node's language always
            ' matches the header's.
            If GlobalSettings.sys.Setup = "DK" Then
                TableChecker.Text = "Tabel Vælger"
            Else
                TableChecker.Text = "Select by Table"
            End If
            ' The header is marked through Tag, while every table node carries its key in Value
            ' and leaves Tag unset. The header's Value is never assigned, so code that walks the
            ' tree looking for "CalraVanCheck$" keys will not match the header.
            TableChecker.Tag = "TableChecker"
            ' Each node in this method gets the same face, size and bold style, but each gets its
            ' own new Font instance rather than a shared one.
            TableChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)

            ' The header goes in before any table test. With ProjectsDataTab Nothing or empty, the
            ' tree ends up holding only this one bold, uncheckable line.
            TreeView.Nodes.Add(TableChecker)

            ' Each table uses the same two-step gate: the outer If rejects a table that is
            ' Nothing, and the inner If rejects a table with no rows. The Projects gate encloses
            ' every other block in the method. For example, if ProjectsDataTab has 0 rows, no
            ' other node is added, even when PointsDataTab has rows.
            If bFirst Or Not IsNothing(PointDataSet.ProjectsDataTab) Then
                ' Rows.Count is reached only after the outer If has established that
                ' ProjectsDataTab is not Nothing, which is what keeps this line from dereferencing
                ' a missing table while bFirst is False.
                If bFirst Or PointDataSet.ProjectsDataTab.Rows.Count > 0 Then
                    Dim ProjectsChecker As New RadTreeNode
                    If GlobalSettings.sys.Setup = "DK" Then
                        ProjectsChecker.Text = "Projekter"
                    Else
                        ProjectsChecker.Text = "Projects"
                    End If

                    ' CheckBox gives a single tick box. Children are separate nodes, so each table
                    ' can be ticked on its own.
                    ProjectsChecker.CheckType = CheckType.CheckBox
                    ' Value holds the table key, "CalraVanCheck$" followed by a table name. Text
                    ' cannot serve as a key because it changes with the language and repeats.
                    ' "Permits"/"Tilladelser" is used for both project and point permits, and
                    ' "Vertices"/"Koordinater" for areas, alignments and constructions.
                    ProjectsChecker.Value = "CalraVanCheck$Projects"
                    ProjectsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                    ' Table nodes start ticked, so by default every table that has rows is
                    ' selected, and the user unticks what to leave out.
                    ProjectsChecker.Checked = True

                    ' Projects becomes the header's only child. Every later top-level table block
                    ' in this method (phases, conditions, points, CPT settings, areas, sections
                    ' and so on) attaches to ProjectsChecker rather than to the header.
                    TableChecker.Nodes.Add(ProjectsChecker)

                    ' First child of Projects. Children are added in the order of these blocks, so
                    ' moving a block changes where its node appears among its siblings.
                    If bFirst Or Not IsNothing(PointDataSet.AquifersDataTab) Then
                        If bFirst Or PointDataSet.AquifersDataTab.Rows.Count > 0 Then
                            Dim AquifersChecker As New RadTreeNode
                            If GlobalSettings.sys.Setup = "DK" Then
                                AquifersChecker.Text = "Grundvandsmagasiner"
                            Else
                                AquifersChecker.Text = "Aquifers"
                            End If

                            AquifersChecker.CheckType = CheckType.CheckBox
                            AquifersChecker.Value = "CalraVanCheck$Aquifers"
                            AquifersChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                            AquifersChecker.Checked = True

                            ProjectsChecker.Nodes.Add(AquifersChecker)

                        End If
                    End If

                    ' Project phases sit directly under Projects and have no child tables. They
                    ' need only their own table to be non-empty, beyond the Projects gate around
                    ' them.
                    If bFirst Or Not IsNothing(PointDataSet.ProjectPhasesDataTab) Then
                        If bFirst Or PointDataSet.ProjectPhasesDataTab.Rows.Count > 0 Then
                            Dim ProjectPhasesChecker As New RadTreeNode
                            If GlobalSettings.sys.Setup = "DK" Then
                                ProjectPhasesChecker.Text = "Projektfaser"
                            Else
                                ProjectPhasesChecker.Text = "Project Phases"
                            End If

                            ProjectPhasesChecker.CheckType = CheckType.CheckBox
                            ProjectPhasesChecker.Value = "CalraVanCheck$ProjectPhases"
                            ProjectPhasesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                            ProjectPhasesChecker.Checked = True

                            ProjectsChecker.Nodes.Add(ProjectPhasesChecker)
                        End If
                    End If

                    ' Same single-level pattern as phases. With ProjectConditionsDataTab present
                    ' but holding 0 rows, this block adds nothing and the next block runs
                    ' unchanged.
                    If bFirst Or Not IsNothing(PointDataSet.ProjectConditionsDataTab) Then
                        If bFirst Or PointDataSet.ProjectConditionsDataTab.Rows.Count > 0 Then
                            Dim ProjectConditionsChecker As New RadTreeNode
                            If GlobalSettings.sys.Setup = "DK" Then
                                ProjectConditionsChecker.Text = "Projektforudsætninger"
                            Else
                                ProjectConditionsChecker.Text = "Project Conditions"
                            End If

                            ProjectConditionsChecker.CheckType = CheckType.CheckBox
                            ProjectConditionsChecker.Value = "CalraVanCheck$ProjectConditions"
                            ProjectConditionsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                            ProjectConditionsChecker.Checked = True

                            ProjectsChecker.Nodes.Add(ProjectConditionsChecker)
                        End If
                    End If

                    ' Project-level permits. The point-level permits block further down uses its
                    ' own key, "PointPermits", so the two nodes stay apart even though their
                    ' labels match.
                    If bFirst Or Not IsNothing(PointDataSet.ProjectPermitsDataTab) Then
                        If bFirst Or PointDataSet.ProjectPermitsDataTab.Rows.Count > 0 Then
                            Dim ProjectPermitsChecker As New RadTreeNode
                            If GlobalSettings.sys.Setup = "DK" Then
                                ProjectPermitsChecker.Text = "Tilladelser"
                            Else
                                ProjectPermitsChecker.Text = "Permits"
                            End If

                            ProjectPermitsChecker.CheckType = CheckType.CheckBox
                            ProjectPermitsChecker.Value = "CalraVanCheck$ProjectPermits"
                            ProjectPermitsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                            ProjectPermitsChecker.Checked = True

                            ProjectsChecker.Nodes.Add(ProjectPermitsChecker)

                        End If
                    End If

                    ' Project documents hang directly under Projects, while point documents and
                    ' their items and revisions form a separate subtree under Points with the key
                    ' "Documents". The two are gated by different tables.
                    If bFirst Or Not IsNothing(PointDataSet.ProjectDocumentsDataTab) Then
                        If bFirst Or PointDataSet.ProjectDocumentsDataTab.Rows.Count > 0 Then
                            Dim ProjectDocumentsChecker As New RadTreeNode
                            If GlobalSettings.sys.Setup = "DK" Then
                                ProjectDocumentsChecker.Text = "Projektdokumenter"
                            Else
                                ProjectDocumentsChecker.Text = "Project Documents"
                            End If

                            ProjectDocumentsChecker.CheckType = CheckType.CheckBox
                            ProjectDocumentsChecker.Value = "CalraVanCheck$ProjectDocuments"
                            ProjectDocumentsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                            ProjectDocumentsChecker.Checked = True

                            ProjectsChecker.Nodes.Add(ProjectDocumentsChecker)

                        End If
                    End If

                    ' AnalysisPlanningList is a direct child of Projects and is added before
                    ' Points, so it appears above the Points node. The AnalysisPlanning node with
                    ' key "AnalysisPlannings" under Points is a different table with its own gate.
                    If bFirst Or Not IsNothing(PointDataSet.AnalysisPlanningListDataTab) Then
                        If bFirst Or PointDataSet.AnalysisPlanningListDataTab.Rows.Count > 0 Then
                            Dim AnalysisPlanningListChecker As New RadTreeNode
                            If GlobalSettings.sys.Setup = "DK" Then
                                AnalysisPlanningListChecker.Text = "Analyseplanlægning - Punkter"
                            Else
                                AnalysisPlanningListChecker.Text = "Analysisplanning - Points"
                            End If

                            AnalysisPlanningListChecker.CheckType = CheckType.CheckBox
                            AnalysisPlanningListChecker.Value = "CalraVanCheck$AnalysisPlanningList"
                            AnalysisPlanningListChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                            AnalysisPlanningListChecker.Checked = True

                            ProjectsChecker.Nodes.Add(AnalysisPlanningListChecker)

                        End If
                    End If

                    ' Points is the largest subtree. Every block from here until the Points block
                    ' closes nests inside this gate, so with PointsDataTab empty none of field
                    ' logs, intakes, samples, strata, CPT pushes, analyses, documents or point
                    ' events appear. For example, SamplesDataTab with 12 rows still shows nothing
                    ' if PointsDataTab has 0 rows.
                    If bFirst Or Not IsNothing(PointDataSet.PointsDataTab) Then
                        If bFirst Or PointDataSet.PointsDataTab.Rows.Count > 0 Then
                            Dim PointsChecker As New RadTreeNode
                            If GlobalSettings.sys.Setup = "DK" Then
                                PointsChecker.Text = "Punkter"
                            Else
                                PointsChecker.Text = "Points"
                            End If

                            PointsChecker.CheckType = CheckType.CheckBox
                            PointsChecker.Value = "CalraVanCheck$Points"
                            PointsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                            PointsChecker.Checked = True

                            ' Points is attached to Projects before any of its children are built,
                            ' so it shows as a checkable node even if none of its child tables has
                            ' rows.
                            ProjectsChecker.Nodes.Add(PointsChecker)

                            ' First child of Points. Like every Points child, it is tested only
                            ' after Points itself has passed, so its gate adds just the FieldLogs
                            ' table's own Nothing and row checks.
                            If bFirst Or Not IsNothing(PointDataSet.FieldLogsDataTab) Then
                                If bFirst Or PointDataSet.FieldLogsDataTab.Rows.Count > 0 Then
                                    Dim FieldLogsChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        FieldLogsChecker.Text = "Feltlog"
                                    Else
                                        FieldLogsChecker.Text = "Field Logs"
                                    End If

                                    FieldLogsChecker.CheckType = CheckType.CheckBox
                                    FieldLogsChecker.Value = "CalraVanCheck$FieldLogs"
                                    FieldLogsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    FieldLogsChecker.Checked = True

                                    PointsChecker.Nodes.Add(FieldLogsChecker)
                                End If
                            End If

                            ' Hole diameters attach to PointsChecker at the same level as field
                            ' logs. The Danish label differs in meaning from the English one, but
                            ' the key "HoleDiameters" is the same whichever label is shown.
                            If bFirst Or Not IsNothing(PointDataSet.HoleDiametersDataTab) Then
                                If bFirst Or PointDataSet.HoleDiametersDataTab.Rows.Count > 0 Then
                                    Dim HoleDiametersChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        HoleDiametersChecker.Text = "Hulinformation"
                                    Else
                                        HoleDiametersChecker.Text = "Hole Diameters"
                                    End If

                                    HoleDiametersChecker.CheckType = CheckType.CheckBox
                                    HoleDiametersChecker.Value = "CalraVanCheck$HoleDiameters"
                                    HoleDiametersChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    HoleDiametersChecker.Checked = True

                                    PointsChecker.Nodes.Add(HoleDiametersChecker)
                                End If
                            End If

                            ' Casings are another leaf under Points. Their Danish label contains
                            ' "ø", which the string literal carries unchanged to the node text.
                            If bFirst Or Not IsNothing(PointDataSet.CasingsDataTab) Then
                                If bFirst Or PointDataSet.CasingsDataTab.Rows.Count > 0 Then
                                    Dim CasingsChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        CasingsChecker.Text = "Forerør"
                                    Else
                                        CasingsChecker.Text = "Casing"
                                    End If

                                    CasingsChecker.CheckType = CheckType.CheckBox
                                    CasingsChecker.Value = "CalraVanCheck$Casings"
                                    CasingsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    CasingsChecker.Checked = True

                                    PointsChecker.Nodes.Add(CasingsChecker)
                                End If
                            End If

                            ' Drilling observations are the last of the simple point leaves before
                            ' the Intakes subtree. The English label is singular while the key
                            ' ends in "Observations"; label and key are set independently.
                            If bFirst Or Not IsNothing(PointDataSet.DrillingObservationsDataTab) Then
                                If bFirst Or PointDataSet.DrillingObservationsDataTab.Rows.Count > 0 Then
                                    Dim DrillingObservationsChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        DrillingObservationsChecker.Text = "Boreobservationer"
                                    Else
                                        DrillingObservationsChecker.Text = "DrillingObservation"
                                    End If

                                    DrillingObservationsChecker.CheckType = CheckType.CheckBox
                                    DrillingObservationsChecker.Value = "CalraVanCheck$DrillingObservations"
                                    DrillingObservationsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    DrillingObservationsChecker.Checked = True

                                    PointsChecker.Nodes.Add(DrillingObservationsChecker)
                                End If
                            End If

                            If bFirst Or Not IsNothing(PointDataSet.ProjectsDataTab) Then
                                If bFirst Or PointDataSet.ProjectsDataTab.Rows.Count > 0 Then
                                    ' Intakes is the parent of the five water-related blocks that
                                    ' follow: measuring points, water-level amber values, water
                                    ' levels, pumping tests and abandon grouting. None of those
                                    ' can appear unless this node is created.
                                    Dim IntakesChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        IntakesChecker.Text = "Indtag"
                                    Else
                                        IntakesChecker.Text = "Intakes"
                                    End If

                                    IntakesChecker.CheckType = CheckType.CheckBox
                                    IntakesChecker.Value = "CalraVanCheck$Intakes"
                                    IntakesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    IntakesChecker.Checked = True

                                    ' Intakes joins Points at the position after drilling
                                    ' observations. Its five children are then attached to
                                    ' IntakesChecker, one level deeper than the other point
                                    ' tables.
                                    PointsChecker.Nodes.Add(IntakesChecker)

                                    ' Measuring points sit four levels below the header: header,
                                    ' Projects, Points, Intakes, then this node. An empty
                                    ' WaterLevelMPsDataTab adds nothing and lets the next Intakes
                                    ' child be tested.
                                    If bFirst Or Not IsNothing(PointDataSet.WaterLevelMPsDataTab) Then
                                        If bFirst Or PointDataSet.WaterLevelMPsDataTab.Rows.Count > 0 Then
                                            Dim WaterLevelMPsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                WaterLevelMPsChecker.Text = "Målepunkter"
                                            Else
                                                WaterLevelMPsChecker.Text = "Measuring Points"
                                            End If

                                            WaterLevelMPsChecker.CheckType = CheckType.CheckBox
                                            WaterLevelMPsChecker.Value = "CalraVanCheck$WaterLevelMPs"
                                            WaterLevelMPsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            WaterLevelMPsChecker.Checked = True

                                            IntakesChecker.Nodes.Add(WaterLevelMPsChecker)
                                        End If
                                    End If

                                    ' Water-level amber values attach under Intakes, while the
                                    ' analysis amber values block further down attaches under
                                    ' Points with key "AnalysisAmberValues". Both Danish labels
                                    ' begin with "Alarmværdier" but name different tables.
                                    If bFirst Or Not IsNothing(PointDataSet.WaterLevelAmberValuesDataTab) Then
                                        If bFirst Or PointDataSet.WaterLevelAmberValuesDataTab.Rows.Count > 0 Then
                                            Dim WaterLevelAmberValuesChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                WaterLevelAmberValuesChecker.Text = "Alarmværdier - Vandspejl"
                                            Else
                                                WaterLevelAmberValuesChecker.Text = "Amber Values - Water Levels"
                                            End If

                                            WaterLevelAmberValuesChecker.CheckType = CheckType.CheckBox
                                            WaterLevelAmberValuesChecker.Value = "CalraVanCheck$WaterLevelAmberValues"
                                            WaterLevelAmberValuesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            WaterLevelAmberValuesChecker.Checked = True

                                            IntakesChecker.Nodes.Add(WaterLevelAmberValuesChecker)
                                        End If
                                    End If

                                    ' Water levels are a further leaf under Intakes. The gate
                                    ' checks only WaterLevelsDataTab itself; it does not depend on
                                    ' the measuring-points node above having been created.
                                    If bFirst Or Not IsNothing(PointDataSet.WaterLevelsDataTab) Then
                                        If bFirst Or PointDataSet.WaterLevelsDataTab.Rows.Count > 0 Then
                                            Dim WaterLevelsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                WaterLevelsChecker.Text = "Pejlinger"
                                            Else
                                                WaterLevelsChecker.Text = "Water Levels"
                                            End If

                                            WaterLevelsChecker.CheckType = CheckType.CheckBox
                                            WaterLevelsChecker.Value = "CalraVanCheck$WaterLevels"
                                            WaterLevelsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            WaterLevelsChecker.Checked = True

                                            IntakesChecker.Nodes.Add(WaterLevelsChecker)
                                        End If
                                    End If

                                    ' Pumping tests are siblings of water levels under Intakes,
                                    ' and each is tested on its own.
                                    If bFirst Or Not IsNothing(PointDataSet.PumpingTestsDataTab) Then
                                        If bFirst Or PointDataSet.PumpingTestsDataTab.Rows.Count > 0 Then
                                            Dim PumpingTestsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                PumpingTestsChecker.Text = "Pumpeforsøg"
                                            Else
                                                PumpingTestsChecker.Text = "Pumping Tests"
                                            End If

                                            PumpingTestsChecker.CheckType = CheckType.CheckBox
                                            PumpingTestsChecker.Value = "CalraVanCheck$PumpingTests"
                                            PumpingTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            PumpingTestsChecker.Checked = True

                                            IntakesChecker.Nodes.Add(PumpingTestsChecker)
                                        End If
                                    End If

                                    ' Last child of Intakes. When this If ends, the Intakes
                                    ' subtree is complete and the following blocks attach to
                                    ' PointsChecker again.
                                    If bFirst Or Not IsNothing(PointDataSet.IntakeAbandonGroutingDataTab) Then
                                        If bFirst Or PointDataSet.IntakeAbandonGroutingDataTab.Rows.Count > 0 Then
                                            Dim IntakeAbandonGroutingChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                IntakeAbandonGroutingChecker.Text = "Tilbagefyld ved sløfning"
                                            Else
                                                IntakeAbandonGroutingChecker.Text = "Intake Abandon Grouting"
                                            End If

                                            IntakeAbandonGroutingChecker.CheckType = CheckType.CheckBox
                                            IntakeAbandonGroutingChecker.Value = "CalraVanCheck$IntakeAbandonGrouting"
                                            IntakeAbandonGroutingChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            IntakeAbandonGroutingChecker.Checked = True

                                            IntakesChecker.Nodes.Add(IntakeAbandonGroutingChecker)
                                        End If
                                    End If

                                End If
                            End If

                            ' Back at the Points level: backfill is a sibling of Intakes, not its
                            ' child, and is added after the whole Intakes subtree. The key is
                            ' spelled "BackFill" with a capital F, matching the table property
                            ' name.
                            If bFirst Or Not IsNothing(PointDataSet.BackFillDataTab) Then
                                If bFirst Or PointDataSet.BackFillDataTab.Rows.Count > 0 Then
                                    Dim BackFillChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        BackFillChecker.Text = "Tilbagefyld"
                                    Else
                                        BackFillChecker.Text = "Backfill"
                                    End If

                                    BackFillChecker.CheckType = CheckType.CheckBox
                                    BackFillChecker.Value = "CalraVanCheck$BackFill"
                                    BackFillChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    BackFillChecker.Checked = True

                                    PointsChecker.Nodes.Add(BackFillChecker)
                                End If
                            End If

                            ' Water volumes are labelled "Water Abstraction" / "Indvinding" in the
                            ' tree, but the key stays "WaterVolumes", so renaming a label does not
                            ' change what the node selects.
                            If bFirst Or Not IsNothing(PointDataSet.WaterVolumesDataTab) Then
                                If bFirst Or PointDataSet.WaterVolumesDataTab.Rows.Count > 0 Then
                                    Dim WaterVolumesChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        WaterVolumesChecker.Text = "Indvinding"
                                    Else
                                        WaterVolumesChecker.Text = "Water Abstraction"
                                    End If

                                    WaterVolumesChecker.CheckType = CheckType.CheckBox
                                    WaterVolumesChecker.Value = "CalraVanCheck$WaterVolumes"
                                    WaterVolumesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    WaterVolumesChecker.Checked = True

                                    PointsChecker.Nodes.Add(WaterVolumesChecker)
                                End If
                            End If

                            ' Point-level permits, keyed "PointPermits", separate from the
                            ' project-level "ProjectPermits" node. Both nodes can be present at
                            ' once, at different depths.
                            If bFirst Or Not IsNothing(PointDataSet.PointPermitsDataTab) Then
                                If bFirst Or PointDataSet.PointPermitsDataTab.Rows.Count > 0 Then
                                    Dim PointPermitsChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        PointPermitsChecker.Text = "Tilladelser"
                                    Else
                                        PointPermitsChecker.Text = "Permits"
                                    End If

                                    PointPermitsChecker.CheckType = CheckType.CheckBox
                                    PointPermitsChecker.Value = "CalraVanCheck$PointPermits"
                                    PointPermitsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    PointPermitsChecker.Checked = True

                                    PointsChecker.Nodes.Add(PointPermitsChecker)
                                End If
                            End If

                            ' Samples is the parent of most of the laboratory-test tables: rock
                            ' classifications, classification tests, vane, point load, DSS, UCT,
                            ' shear box, abrasion, Brazilian, swell, triaxial, consolidation,
                            ' fissures, indurations, grain sizes, proctor and vibration. With
                            ' SamplesDataTab empty, none of these appear, whatever rows they hold.
                            If bFirst Or Not IsNothing(PointDataSet.SamplesDataTab) Then
                                If bFirst Or PointDataSet.SamplesDataTab.Rows.Count > 0 Then
                                    Dim SamplesChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        SamplesChecker.Text = "Jordprøver"
                                    Else
                                        SamplesChecker.Text = "Samples"
                                    End If

                                    SamplesChecker.CheckType = CheckType.CheckBox
                                    SamplesChecker.Value = "CalraVanCheck$Samples"
                                    SamplesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    SamplesChecker.Checked = True

                                    ' Samples is attached to Points before its many children are
                                    ' tested, so its position among the point tables is fixed
                                    ' here, after point permits.
                                    PointsChecker.Nodes.Add(SamplesChecker)

                                    ' Rock classifications are the first child of Samples. From
                                    ' here to the end of the Samples block, each node sits one
                                    ' level below Samples unless it is nested further under a test
                                    ' node.
                                    If bFirst Or Not IsNothing(PointDataSet.RockClassificationsDataTab) Then
                                        If bFirst Or PointDataSet.RockClassificationsDataTab.Rows.Count > 0 Then
                                            Dim RockClassificationsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                RockClassificationsChecker.Text = "Klippeklassifikationer"
                                            Else
                                                RockClassificationsChecker.Text = "Rock Classifications"
                                            End If

                                            RockClassificationsChecker.CheckType = CheckType.CheckBox
                                            RockClassificationsChecker.Value = "CalraVanCheck$RockClassifications"
                                            RockClassificationsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            RockClassificationsChecker.Checked = True

                                            SamplesChecker.Nodes.Add(RockClassificationsChecker)
                                        End If
                                    End If

                                    ' Classification tests have their own children: EMM test
                                    ' values and plasticity test values, which are tested only
                                    ' after this node has been created.
                                    If bFirst Or Not IsNothing(PointDataSet.ClassificationTestsDataTab) Then
                                        If bFirst Or PointDataSet.ClassificationTestsDataTab.Rows.Count > 0 Then
                                            Dim ClassificationTestsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                ClassificationTestsChecker.Text = "Klassifikationsforsøg"
                                            Else
                                                ClassificationTestsChecker.Text = "Classification Tests"
                                            End If

                                            ClassificationTestsChecker.CheckType = CheckType.CheckBox
                                            ClassificationTestsChecker.Value = "CalraVanCheck$ClassificationTests"
                                            ClassificationTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            ClassificationTestsChecker.Checked = True

                                            SamplesChecker.Nodes.Add(ClassificationTestsChecker)

                                            ' EMM test values sit five levels below the header:
                                            ' Projects, Points, Samples, Classification Tests,
                                            ' then this node. An EMMTestValuesDataTab with rows
                                            ' still stays hidden when ClassificationTestsDataTab
                                            ' is empty.
                                            If bFirst Or Not IsNothing(PointDataSet.EMMTestValuesDataTab) Then
                                                If bFirst Or PointDataSet.EMMTestValuesDataTab.Rows.Count > 0 Then
                                                    Dim EMMTestValuesChecker As New RadTreeNode
                                                    If GlobalSettings.sys.Setup = "DK" Then
                                                        EMMTestValuesChecker.Text = "emin-emax - Forsøgsværdier"
                                                    Else
                                                        EMMTestValuesChecker.Text = "EMM Test Values"
                                                    End If

                                                    EMMTestValuesChecker.CheckType = CheckType.CheckBox
                                                    EMMTestValuesChecker.Value = "CalraVanCheck$EMMTestValues"
                                                    EMMTestValuesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                                    EMMTestValuesChecker.Checked = True

                                                    ClassificationTestsChecker.Nodes.Add(EMMTestValuesChecker)

                                                End If
                                            End If

                                            If bFirst Or Not IsNothing(PointDataSet.PlasticityTestValuesDataTab) Then
                                                If bFirst Or PointDataSet.PlasticityTestValuesDataTab.Rows.Count > 0 Then
                                                    Dim PlasticityTestValuesChecker As New RadTreeNode
                                                    If GlobalSettings.sys.Setup = "DK" Then
                                                        PlasticityTestValuesChecker.Text = "Plasticitet - Forsøgsværdier"
                                                    Else
                                                        PlasticityTestValuesChecker.Text = "Plasticity Test Values"
                                                    End If

                                                    PlasticityTestValuesChecker.CheckType = CheckType.CheckBox
                                                    PlasticityTestValuesChecker.Value = "CalraVanCheck$PlasticityTestValue"
                                                    PlasticityTestValuesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                                    PlasticityTestValuesChecker.Checked = True

                                                    ' Second child of Classification Tests. It is added
                                                    ' after EMM test values, so it appears below them.
                                                    ClassificationTestsChecker.Nodes.Add(PlasticityTestValuesChecker)

                                                End If
                                            End If

                                        End If
                                    End If

                                    ' Lab vane tests go back to the Samples level, as a sibling of
                                    ' Classification Tests. They are distinct from the in-situ
                                    ' vane tests node later attached directly to Points.
                                    If bFirst Or Not IsNothing(PointDataSet.LabVaneTestsDataTab) Then
                                        If bFirst Or PointDataSet.LabVaneTestsDataTab.Rows.Count > 0 Then
                                            Dim LabVaneTestsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                LabVaneTestsChecker.Text = "Lab. Vingeforsøg"
                                            Else
                                                LabVaneTestsChecker.Text = "Lab Vane Tests"
                                            End If

                                            LabVaneTestsChecker.CheckType = CheckType.CheckBox
                                            LabVaneTestsChecker.Value = "CalraVanCheck$LabVaneTests"
                                            LabVaneTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            LabVaneTestsChecker.Checked = True

                                            SamplesChecker.Nodes.Add(LabVaneTestsChecker)
                                        End If
                                    End If

                                    ' Point-load tests are a Samples leaf with no child tables.
                                    ' Their empty-table case adds nothing and lets the DSS block
                                    ' run.
                                    If bFirst Or Not IsNothing(PointDataSet.PointLoadTestsDataTab) Then
                                        If bFirst Or PointDataSet.PointLoadTestsDataTab.Rows.Count > 0 Then
                                            Dim PointLoadTestsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                PointLoadTestsChecker.Text = "PointLoad Forsøg"
                                            Else
                                                PointLoadTestsChecker.Text = "PointLoad Tests"
                                            End If

                                            PointLoadTestsChecker.CheckType = CheckType.CheckBox
                                            PointLoadTestsChecker.Value = "CalraVanCheck$PointLoadTests"
                                            PointLoadTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            PointLoadTestsChecker.Checked = True

                                            SamplesChecker.Nodes.Add(PointLoadTestsChecker)

                                        End If

                                    End If

                                    ' DSS tests have one child, DSS test values, which needs both
                                    ' its own rows and this node to exist.
                                    If bFirst Or Not IsNothing(PointDataSet.DSSTestsDataTab) Then
                                        If bFirst Or PointDataSet.DSSTestsDataTab.Rows.Count > 0 Then
                                            Dim DSSTestsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                DSSTestsChecker.Text = "DSS Forsøg"
                                            Else
                                                DSSTestsChecker.Text = "DSS Tests"
                                            End If

                                            DSSTestsChecker.CheckType = CheckType.CheckBox
                                            DSSTestsChecker.Value = "CalraVanCheck$DSSTests"
                                            DSSTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            DSSTestsChecker.Checked = True

                                            SamplesChecker.Nodes.Add(DSSTestsChecker)

                                            ' DSS test values attach to DSSTestsChecker, one level
                                            ' below the Samples leaves around them.
                                            If bFirst Or Not IsNothing(PointDataSet.DSSTestValuesDataTab) Then
                                                If bFirst Or PointDataSet.DSSTestValuesDataTab.Rows.Count > 0 Then
                                                    Dim DSSTestValuesChecker As New RadTreeNode
                                                    If GlobalSettings.sys.Setup = "DK" Then
                                                        DSSTestValuesChecker.Text = "DSS Forsøgsværdier"
                                                    Else
                                                        DSSTestValuesChecker.Text = "DSS Test Values"
                                                    End If

                                                    DSSTestValuesChecker.CheckType = CheckType.CheckBox
                                                    DSSTestValuesChecker.Value = "CalraVanCheck$DSSTestValues"
                                                    DSSTestValuesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                                    DSSTestValuesChecker.Checked = True

                                                    DSSTestsChecker.Nodes.Add(DSSTestValuesChecker)

                                                End If
                                            End If

                                        End If
                                    End If

                                    ' The UCT label is identical in both setups, so the Setup test
                                    ' here does not change the text. The key is "UCTData", taken
                                    ' from the table property UCTDataTab rather than a plural
                                    ' form.
                                    If bFirst Or Not IsNothing(PointDataSet.UCTDataTab) Then
                                        If bFirst Or PointDataSet.UCTDataTab.Rows.Count > 0 Then
                                            Dim UCTDataChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                UCTDataChecker.Text = "UCT Data"
                                            Else
                                                UCTDataChecker.Text = "UCT Data"
                                            End If

                                            UCTDataChecker.CheckType = CheckType.CheckBox
                                            UCTDataChecker.Value = "CalraVanCheck$UCTData"
                                            UCTDataChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            UCTDataChecker.Checked = True

                                            SamplesChecker.Nodes.Add(UCTDataChecker)

                                            ' UCT values nest under the UCT node. For example,
                                            ' UCTValuesDataTab with rows but UCTDataTab with 0
                                            ' rows shows neither node.
                                            If bFirst Or Not IsNothing(PointDataSet.UCTValuesDataTab) Then
                                                If bFirst Or PointDataSet.UCTValuesDataTab.Rows.Count > 0 Then
                                                    Dim UCTValuesChecker As New RadTreeNode
                                                    If GlobalSettings.sys.Setup = "DK" Then
                                                        UCTValuesChecker.Text = "UCT Forsøgsværdier"
                                                    Else
                                                        UCTValuesChecker.Text = "UCT Values"
                                                    End If

                                                    UCTValuesChecker.CheckType = CheckType.CheckBox
                                                    UCTValuesChecker.Value = "CalraVanCheck$UCTValues"
                                                    UCTValuesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                                    UCTValuesChecker.Checked = True

                                                    UCTDataChecker.Nodes.Add(UCTValuesChecker)

                                                End If
                                            End If

                                        End If
                                    End If

                                    ' Shear-box tests follow the same test-plus-values pattern as
                                    ' DSS and UCT: a Samples child with one nested values table.
                                    If bFirst Or Not IsNothing(PointDataSet.ShearBoxTestsDataTab) Then
                                        If bFirst Or PointDataSet.ShearBoxTestsDataTab.Rows.Count > 0 Then
                                            Dim ShearBoxTestsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                ShearBoxTestsChecker.Text = "ShearBox Forsøg"
                                            Else
                                                ShearBoxTestsChecker.Text = "ShearBox Tests"
                                            End If

                                            ShearBoxTestsChecker.CheckType = CheckType.CheckBox
                                            ShearBoxTestsChecker.Value = "CalraVanCheck$ShearBoxTests"
                                            ShearBoxTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            ShearBoxTestsChecker.Checked = True

                                            SamplesChecker.Nodes.Add(ShearBoxTestsChecker)

                                            ' Values child of shear-box tests, added under
                                            ' ShearBoxTestsChecker.
                                            If bFirst Or Not IsNothing(PointDataSet.ShearBoxTestValuesDataTab) Then
                                                If bFirst Or PointDataSet.ShearBoxTestValuesDataTab.Rows.Count > 0 Then
                                                    Dim ShearBoxTestValuesChecker As New RadTreeNode
                                                    If GlobalSettings.sys.Setup = "DK" Then
                                                        ShearBoxTestValuesChecker.Text = "ShearBox Forsøgsværdier"
                                                    Else
                                                        ShearBoxTestValuesChecker.Text = "ShearBox Test Values"
                                                    End If

                                                    ShearBoxTestValuesChecker.CheckType = CheckType.CheckBox
                                                    ShearBoxTestValuesChecker.Value = "CalraVanCheck$ShearBoxTestValues"
                                                    ShearBoxTestValuesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                                    ShearBoxTestValuesChecker.Checked = True

                                                    ShearBoxTestsChecker.Nodes.Add(ShearBoxTestValuesChecker)

                                                End If
                                            End If

                                        End If
                                    End If

                                    ' Abrasion, Brazilian, swell and triaxial tests are plain
                                    ' leaves under Samples with no nested value tables. Their
                                    ' Danish labels keep the English test name and add "Forsøg".
                                    If bFirst Or Not IsNothing(PointDataSet.AbrasionTestsDataTab) Then
                                        If bFirst Or PointDataSet.AbrasionTestsDataTab.Rows.Count > 0 Then
                                            Dim AbrasionTestsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                AbrasionTestsChecker.Text = "Abrasion Forsøg"
                                            Else
                                                AbrasionTestsChecker.Text = "Abrasion Tests"
                                            End If

                                            AbrasionTestsChecker.CheckType = CheckType.CheckBox
                                            AbrasionTestsChecker.Value = "CalraVanCheck$AbrasionTests"
                                            AbrasionTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            AbrasionTestsChecker.Checked = True

                                            SamplesChecker.Nodes.Add(AbrasionTestsChecker)
                                        End If
                                    End If

                                    ' Brazilian tests: another Samples leaf, tested independently
                                    ' of abrasion tests.
                                    If bFirst Or Not IsNothing(PointDataSet.BrazilianTestsDataTab) Then
                                        If bFirst Or PointDataSet.BrazilianTestsDataTab.Rows.Count > 0 Then
                                            Dim BrazilianTestsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                BrazilianTestsChecker.Text = "Brazilian Forsøg"
                                            Else
                                                BrazilianTestsChecker.Text = "Brazilian Tests"
                                            End If

                                            BrazilianTestsChecker.CheckType = CheckType.CheckBox
                                            BrazilianTestsChecker.Value = "CalraVanCheck$BrazilianTests"
                                            BrazilianTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            BrazilianTestsChecker.Checked = True

                                            SamplesChecker.Nodes.Add(BrazilianTestsChecker)
                                        End If
                                    End If

                                    ' Swell tests: a Samples leaf with its own gate on
                                    ' SwellTestsDataTab.
                                    If bFirst Or Not IsNothing(PointDataSet.SwellTestsDataTab) Then
                                        If bFirst Or PointDataSet.SwellTestsDataTab.Rows.Count > 0 Then
                                            Dim SwellTestsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                SwellTestsChecker.Text = "Swell Forsøg"
                                            Else
                                                SwellTestsChecker.Text = "Swell Tests"
                                            End If

                                            SwellTestsChecker.CheckType = CheckType.CheckBox
                                            SwellTestsChecker.Value = "CalraVanCheck$SwellTests"
                                            SwellTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            SwellTestsChecker.Checked = True

                                            SamplesChecker.Nodes.Add(SwellTestsChecker)
                                        End If
                                    End If

                                    ' Triaxial tests: a Samples leaf, added after swell tests.
                                    If bFirst Or Not IsNothing(PointDataSet.TriaxialTestsDataTab) Then
                                        If bFirst Or PointDataSet.TriaxialTestsDataTab.Rows.Count > 0 Then
                                            Dim TriaxialTestsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                TriaxialTestsChecker.Text = "Triaxial Forsøg"
                                            Else
                                                TriaxialTestsChecker.Text = "Triaxial Tests"
                                            End If

                                            TriaxialTestsChecker.CheckType = CheckType.CheckBox
                                            TriaxialTestsChecker.Value = "CalraVanCheck$TriaxialTests"
                                            TriaxialTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            TriaxialTestsChecker.Checked = True

                                            SamplesChecker.Nodes.Add(TriaxialTestsChecker)
                                        End If
                                    End If

                                    ' Consolidation tests are a Samples leaf. Their Danish label
                                    ' is a single compound word, unlike the "X Forsøg" labels just
                                    ' above.
                                    If bFirst Or Not IsNothing(PointDataSet.ConsolidationTestsDataTab) Then
                                        If bFirst Or PointDataSet.ConsolidationTestsDataTab.Rows.Count > 0 Then
                                            Dim ConsolidationTestsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                ConsolidationTestsChecker.Text = "Konsolideringsforsøg"
                                            Else
                                                ConsolidationTestsChecker.Text = "Consolidation Tests"
                                            End If

                                            ConsolidationTestsChecker.CheckType = CheckType.CheckBox
                                            ConsolidationTestsChecker.Value = "CalraVanCheck$ConsolidationTests"
                                            ConsolidationTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            ConsolidationTestsChecker.Checked = True

                                            SamplesChecker.Nodes.Add(ConsolidationTestsChecker)
                                        End If
                                    End If

                                    ' Fissures attach to Samples even though they are not a named
                                    ' test; their place in the tree follows the table's parent,
                                    ' not its kind.
                                    If bFirst Or Not IsNothing(PointDataSet.FissuresDataTab) Then
                                        If bFirst Or PointDataSet.FissuresDataTab.Rows.Count > 0 Then
                                            Dim FissuresChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                FissuresChecker.Text = "Sprækker"
                                            Else
                                                FissuresChecker.Text = "Fissures"
                                            End If

                                            FissuresChecker.CheckType = CheckType.CheckBox
                                            FissuresChecker.Value = "CalraVanCheck$Fissures"
                                            FissuresChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            FissuresChecker.Checked = True

                                            SamplesChecker.Nodes.Add(FissuresChecker)
                                        End If
                                    End If

                                    ' Indurations are a Samples leaf, shown as "Hårdheder" in the
                                    ' Danish setup.
                                    If bFirst Or Not IsNothing(PointDataSet.IndurationsDataTab) Then
                                        If bFirst Or PointDataSet.IndurationsDataTab.Rows.Count > 0 Then
                                            Dim IndurationsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                IndurationsChecker.Text = "Hårdheder"
                                            Else
                                                IndurationsChecker.Text = "Indurations"
                                            End If

                                            IndurationsChecker.CheckType = CheckType.CheckBox
                                            IndurationsChecker.Value = "CalraVanCheck$Indurations"
                                            IndurationsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            IndurationsChecker.Checked = True

                                            SamplesChecker.Nodes.Add(IndurationsChecker)
                                        End If
                                    End If

                                    ' Grain sizes start the deepest chain in the tree: header,
                                    ' Projects, Points, Samples, Grain Sizes, Grain Size Tests,
                                    ' Grain Size Values, seven levels in all. Each level needs its
                                    ' own table to have rows as well as every level above it.
                                    If bFirst Or Not IsNothing(PointDataSet.GrainSizesDataTab) Then
                                        If bFirst Or PointDataSet.GrainSizesDataTab.Rows.Count > 0 Then
                                            Dim GrainSizesChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                GrainSizesChecker.Text = "Kornkurver"
                                            Else
                                                GrainSizesChecker.Text = "Grain Sizes"
                                            End If

                                            GrainSizesChecker.CheckType = CheckType.CheckBox
                                            GrainSizesChecker.Value = "CalraVanCheck$GrainSizes"
                                            GrainSizesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            GrainSizesChecker.Checked = True

                                            SamplesChecker.Nodes.Add(GrainSizesChecker)

                                            ' Grain-size tests attach under GrainSizesChecker.
                                            ' Rows here with GrainSizesDataTab empty are not
                                            ' offered for selection.
                                            If bFirst Or Not IsNothing(PointDataSet.GrainSizeTestsDataTab) Then
                                                If bFirst Or PointDataSet.GrainSizeTestsDataTab.Rows.Count > 0 Then
                                                    Dim GrainSizeTestsChecker As New RadTreeNode
                                                    If GlobalSettings.sys.Setup = "DK" Then
                                                        GrainSizeTestsChecker.Text = "Kornkurveforsøg"
                                                    Else
                                                        GrainSizeTestsChecker.Text = "Grain Size Tests"
                                                    End If

                                                    GrainSizeTestsChecker.CheckType = CheckType.CheckBox
                                                    GrainSizeTestsChecker.Value = "CalraVanCheck$GrainSizeTests"
                                                    GrainSizeTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                                    GrainSizeTestsChecker.Checked = True

                                                    GrainSizesChecker.Nodes.Add(GrainSizeTestsChecker)

                                                    ' Grain-size values are the innermost node. All of
                                                    ' GrainSizes, GrainSizeTests and GrainSizeValues
                                                    ' must hold rows for this node to appear.
                                                    If bFirst Or Not IsNothing(PointDataSet.GrainSizeValuesDataTab) Then
                                                        If bFirst Or PointDataSet.GrainSizeValuesDataTab.Rows.Count > 0 Then
                                                            Dim GrainSizeValuesChecker As New RadTreeNode
                                                            If GlobalSettings.sys.Setup = "DK" Then
                                                                GrainSizeValuesChecker.Text = "Kornkurvefraktioner"
                                                            Else
                                                                GrainSizeValuesChecker.Text = "Grain Size Values"
                                                            End If

                                                            GrainSizeValuesChecker.CheckType = CheckType.CheckBox
                                                            GrainSizeValuesChecker.Value = "CalraVanCheck$GrainSizeValues"
                                                            GrainSizeValuesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                                            GrainSizeValuesChecker.Checked = True

                                                            GrainSizeTestsChecker.Nodes.Add(GrainSizeValuesChecker)

                                                        End If
                                                    End If

                                                End If
                                            End If

                                        End If
                                    End If

                                    ' Proctor tests are a Samples child with one nested values
                                    ' table.
                                    If bFirst Or Not IsNothing(PointDataSet.ProctorTestsDataTab) Then
                                        If bFirst Or PointDataSet.ProctorTestsDataTab.Rows.Count > 0 Then
                                            Dim ProctorTestsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                ProctorTestsChecker.Text = "Proctorforsøg"
                                            Else
                                                ProctorTestsChecker.Text = "Proctor Tests"
                                            End If

                                            ProctorTestsChecker.CheckType = CheckType.CheckBox
                                            ProctorTestsChecker.Value = "CalraVanCheck$ProctorTests"
                                            ProctorTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            ProctorTestsChecker.Checked = True

                                            ' Proctor tests join Samples after the grain-size
                                            ' subtree, so they appear below it.
                                            SamplesChecker.Nodes.Add(ProctorTestsChecker)

                                            If bFirst Or Not IsNothing(PointDataSet.ProctorTestValuesDataTab) Then
                                                If bFirst Or PointDataSet.ProctorTestValuesDataTab.Rows.Count > 0 Then
                                                    Dim ProctorTestValuesChecker As New RadTreeNode
                                                    ProctorTestValuesChecker.Text = "Proctor Test Values"

                                                    ProctorTestValuesChecker.CheckType = CheckType.CheckBox
                                                    ProctorTestValuesChecker.Value = "CalraVanCheck$ProctorTestValues"
                                                    ProctorTestValuesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                                    ProctorTestValuesChecker.Checked = True

                                                    ProctorTestsChecker.Nodes.Add(ProctorTestValuesChecker)

                                                End If
                                            End If

                                        End If
                                    End If

                                    ' Vibration tests are the last child of Samples, with a nested
                                    ' values node.
                                    If bFirst Or Not IsNothing(PointDataSet.VibrationTestsDataTab) Then
                                        If bFirst Or PointDataSet.VibrationTestsDataTab.Rows.Count > 0 Then
                                            Dim VibrationTestsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                VibrationTestsChecker.Text = "Vibrationsforsøg"
                                            Else
                                                VibrationTestsChecker.Text = "Vibration Tests"
                                            End If

                                            VibrationTestsChecker.CheckType = CheckType.CheckBox
                                            VibrationTestsChecker.Value = "CalraVanCheck$VibrationTests"
                                            VibrationTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            VibrationTestsChecker.Checked = True

                                            SamplesChecker.Nodes.Add(VibrationTestsChecker)

                                            If bFirst Or Not IsNothing(PointDataSet.VibrationTestValuesDataTab) Then
                                                If bFirst Or PointDataSet.VibrationTestValuesDataTab.Rows.Count > 0 Then
                                                    Dim VibrationTestValuesChecker As New RadTreeNode
                                                    VibrationTestValuesChecker.Text = "Vibration Test Values"

                                                    VibrationTestValuesChecker.CheckType = CheckType.CheckBox
                                                    VibrationTestValuesChecker.Value = "CalraVanCheck$ProctorTestValues"
                                                    VibrationTestValuesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                                    VibrationTestValuesChecker.Checked = True

                                                    VibrationTestsChecker.Nodes.Add(VibrationTestValuesChecker)

                                                End If
                                            End If

                                        End If
                                    End If

                                End If
                            End If

                            ' Strata go back to the Points level, after the Samples subtree has
                            ' been closed. The label "Strata" is used for both setups.
                            If bFirst Or Not IsNothing(PointDataSet.StrataDataTab) Then
                                If bFirst Or PointDataSet.StrataDataTab.Rows.Count > 0 Then
                                    Dim StrataChecker As New RadTreeNode
                                    StrataChecker.Text = "Strata"

                                    StrataChecker.CheckType = CheckType.CheckBox
                                    StrataChecker.Value = "CalraVanCheck$Strata"
                                    StrataChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    StrataChecker.Checked = True

                                    PointsChecker.Nodes.Add(StrataChecker)
                                End If
                            End If

                            ' CPT pushes are keyed "CPTPushes", although the table property is
                            ' CPTPushDataTab. Keys are not derived mechanically from property
                            ' names, so a new block needs its key written out as consumers expect
                            ' it.
                            If bFirst Or Not IsNothing(PointDataSet.CPTPushDataTab) Then
                                If bFirst Or PointDataSet.CPTPushDataTab.Rows.Count > 0 Then
                                    Dim CPTPushesChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        CPTPushesChecker.Text = "CPT Forsøg"
                                    Else
                                        CPTPushesChecker.Text = "CPT Tests"
                                    End If

                                    CPTPushesChecker.CheckType = CheckType.CheckBox
                                    CPTPushesChecker.Value = "CalraVanCheck$CPTPushes"
                                    CPTPushesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    CPTPushesChecker.Checked = True

                                    PointsChecker.Nodes.Add(CPTPushesChecker)

                                End If
                            End If

                            ' The G. Logs label is the same in both setups; only the key
                            ' identifies the table.
                            If bFirst Or Not IsNothing(PointDataSet.GLogsDataTab) Then
                                If bFirst Or PointDataSet.GLogsDataTab.Rows.Count > 0 Then
                                    Dim GLogsChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        GLogsChecker.Text = "G. Logs"
                                    Else
                                        GLogsChecker.Text = "G. Logs"
                                    End If

                                    GLogsChecker.CheckType = CheckType.CheckBox
                                    GLogsChecker.Value = "CalraVanCheck$GLogs"
                                    GLogsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    GLogsChecker.Checked = True

                                    PointsChecker.Nodes.Add(GLogsChecker)

                                End If
                            End If

                            ' In-situ vane tests hang directly under Points, while lab vane tests
                            ' hang under Samples. The keys "InsituVaneTests" and "LabVaneTests"
                            ' keep them apart.
                            If bFirst Or Not IsNothing(PointDataSet.InsituVaneTestsDataTab) Then
                                If bFirst Or PointDataSet.InsituVaneTestsDataTab.Rows.Count > 0 Then
                                    Dim InsituVaneTestsChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        InsituVaneTestsChecker.Text = "Vingeforsøg"
                                    Else
                                        InsituVaneTestsChecker.Text = "Insitu Vane Tests"
                                    End If

                                    InsituVaneTestsChecker.CheckType = CheckType.CheckBox
                                    InsituVaneTestsChecker.Value = "CalraVanCheck$InsituVaneTests"
                                    InsituVaneTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    InsituVaneTestsChecker.Checked = True

                                    PointsChecker.Nodes.Add(InsituVaneTestsChecker)
                                End If
                            End If

                            ' SPT data: another label that is the same in both languages, keyed
                            ' "SPTData" after the SPTDataTab property.
                            If bFirst Or Not IsNothing(PointDataSet.SPTDataTab) Then
                                If bFirst Or PointDataSet.SPTDataTab.Rows.Count > 0 Then
                                    Dim SPTDataChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        SPTDataChecker.Text = "SPT Data"
                                    Else
                                        SPTDataChecker.Text = "SPT Data"
                                    End If

                                    SPTDataChecker.CheckType = CheckType.CheckBox
                                    SPTDataChecker.Value = "CalraVanCheck$SPTData"
                                    SPTDataChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    SPTDataChecker.Checked = True

                                    PointsChecker.Nodes.Add(SPTDataChecker)
                                End If
                            End If

                            ' Penetration tests are a Points leaf with no child tables.
                            If bFirst Or Not IsNothing(PointDataSet.PenetrationTestsDataTab) Then
                                If bFirst Or PointDataSet.PenetrationTestsDataTab.Rows.Count > 0 Then
                                    Dim PenetrationTestsChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        PenetrationTestsChecker.Text = "Sonderinger"
                                    Else
                                        PenetrationTestsChecker.Text = "Penetration Tests"
                                    End If

                                    PenetrationTestsChecker.CheckType = CheckType.CheckBox
                                    PenetrationTestsChecker.Value = "CalraVanCheck$PenetrationTests"
                                    PenetrationTestsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    PenetrationTestsChecker.Checked = True

                                    PointsChecker.Nodes.Add(PenetrationTestsChecker)
                                End If
                            End If

                            ' Point summaries use the key "PointSummaries", plural, while the
                            ' table property is PointSummaryDataTab. The project-level summary
                            ' node near the end uses the singular key "ProjectSummary".
                            If bFirst Or Not IsNothing(PointDataSet.PointSummaryDataTab) Then
                                If bFirst Or PointDataSet.PointSummaryDataTab.Rows.Count > 0 Then
                                    Dim PointSummariesChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        PointSummariesChecker.Text = "Geotek. Resumé"
                                    Else
                                        PointSummariesChecker.Text = "Geotech. Resumé"
                                    End If

                                    PointSummariesChecker.CheckType = CheckType.CheckBox
                                    PointSummariesChecker.Value = "CalraVanCheck$PointSummaries"
                                    PointSummariesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    PointSummariesChecker.Checked = True

                                    PointsChecker.Nodes.Add(PointSummariesChecker)
                                End If
                            End If

                            ' Analysis samples have two children, remarks and values, both tested
                            ' only once this node exists.
                            If bFirst Or Not IsNothing(PointDataSet.AnalysisSamplesDataTab) Then
                                If bFirst Or PointDataSet.AnalysisSamplesDataTab.Rows.Count > 0 Then
                                    Dim AnalysisSamplesChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        AnalysisSamplesChecker.Text = "Analyseprøver"
                                    Else
                                        AnalysisSamplesChecker.Text = "Analysis Samples"
                                    End If

                                    AnalysisSamplesChecker.CheckType = CheckType.CheckBox
                                    AnalysisSamplesChecker.Value = "CalraVanCheck$AnalysisSamples"
                                    AnalysisSamplesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    AnalysisSamplesChecker.Checked = True

                                    PointsChecker.Nodes.Add(AnalysisSamplesChecker)

                                    ' Analysis remarks nest under AnalysisSamplesChecker, not
                                    ' directly under Points.
                                    If bFirst Or Not IsNothing(PointDataSet.AnalysisRemarksDataTab) Then
                                        If bFirst Or PointDataSet.AnalysisRemarksDataTab.Rows.Count > 0 Then
                                            Dim AnalysisRemarksChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                AnalysisRemarksChecker.Text = "Bemærkninger"
                                            Else
                                                AnalysisRemarksChecker.Text = "Analysis Remarks"
                                            End If

                                            AnalysisRemarksChecker.CheckType = CheckType.CheckBox
                                            AnalysisRemarksChecker.Value = "CalraVanCheck$AnalysisRemarks"
                                            AnalysisRemarksChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            AnalysisRemarksChecker.Checked = True

                                            AnalysisSamplesChecker.Nodes.Add(AnalysisRemarksChecker)

                                        End If
                                    End If

                                    ' Analysis values are the second child of analysis samples,
                                    ' added after remarks.
                                    If bFirst Or Not IsNothing(PointDataSet.AnalysisValuesDataTab) Then
                                        If bFirst Or PointDataSet.AnalysisValuesDataTab.Rows.Count > 0 Then
                                            Dim AnalysisValuesChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                AnalysisValuesChecker.Text = "Analyseværdier"
                                            Else
                                                AnalysisValuesChecker.Text = "Analysis Values"
                                            End If

                                            AnalysisValuesChecker.CheckType = CheckType.CheckBox
                                            AnalysisValuesChecker.Value = "CalraVanCheck$AnalysisValues"
                                            AnalysisValuesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            AnalysisValuesChecker.Checked = True

                                            AnalysisSamplesChecker.Nodes.Add(AnalysisValuesChecker)

                                        End If
                                    End If

                                End If
                            End If

                            ' Analysis amber values hang directly under Points, not under analysis
                            ' samples, so they can appear even when AnalysisSamplesDataTab is
                            ' empty.
                            If bFirst Or Not IsNothing(PointDataSet.AnalysisAmberValuesDataTab) Then
                                If bFirst Or PointDataSet.AnalysisAmberValuesDataTab.Rows.Count > 0 Then
                                    Dim AnalysisAmberValuesChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        AnalysisAmberValuesChecker.Text = "Alarmværdier - Analyser"
                                    Else
                                        AnalysisAmberValuesChecker.Text = "Amber Values - Analysis"
                                    End If

                                    AnalysisAmberValuesChecker.CheckType = CheckType.CheckBox
                                    AnalysisAmberValuesChecker.Value = "CalraVanCheck$AnalysisAmberValues"
                                    AnalysisAmberValuesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    AnalysisAmberValuesChecker.Checked = True

                                    PointsChecker.Nodes.Add(AnalysisAmberValuesChecker)
                                End If
                            End If

                            ' Analysis planning is keyed "AnalysisPlannings", while the table
                            ' property is AnalysisPlanningDataTab. It is separate from the
                            ' AnalysisPlanningList node under Projects.
                            If bFirst Or Not IsNothing(PointDataSet.AnalysisPlanningDataTab) Then
                                If bFirst Or PointDataSet.AnalysisPlanningDataTab.Rows.Count > 0 Then
                                    Dim AnalysisPlanningChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        AnalysisPlanningChecker.Text = "Analyseplanlægning"
                                    Else
                                        AnalysisPlanningChecker.Text = "Analysis Planning"
                                    End If

                                    AnalysisPlanningChecker.CheckType = CheckType.CheckBox
                                    AnalysisPlanningChecker.Value = "CalraVanCheck$AnalysisPlannings"
                                    AnalysisPlanningChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    AnalysisPlanningChecker.Checked = True

                                    PointsChecker.Nodes.Add(AnalysisPlanningChecker)

                                    ' Analysis planning groups appear only under the analysis
                                    ' planning node, one level down.
                                    If bFirst Or Not IsNothing(PointDataSet.AnalysisPlanningGroupsDataTab) Then
                                        If bFirst Or PointDataSet.AnalysisPlanningGroupsDataTab.Rows.Count > 0 Then
                                            Dim AnalysisPlanningGroupsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                AnalysisPlanningGroupsChecker.Text = "Analysepakker / Parametre"
                                            Else
                                                AnalysisPlanningGroupsChecker.Text = "Analysis Groups / Parameters"
                                            End If

                                            AnalysisPlanningGroupsChecker.CheckType = CheckType.CheckBox
                                            AnalysisPlanningGroupsChecker.Value = "CalraVanCheck$AnalysisPlanningGroups"
                                            AnalysisPlanningGroupsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            AnalysisPlanningGroupsChecker.Checked = True

                                            AnalysisPlanningChecker.Nodes.Add(AnalysisPlanningGroupsChecker)

                                        End If
                                    End If
                                End If
                            End If

                            ' Point documents form a small subtree: this node plus document items
                            ' and document revisions.
                            If bFirst Or Not IsNothing(PointDataSet.DocumentsDataTab) Then
                                If bFirst Or PointDataSet.DocumentsDataTab.Rows.Count > 0 Then
                                    Dim DocumentsChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        DocumentsChecker.Text = "Dokumenter"
                                    Else
                                        DocumentsChecker.Text = "Documents"
                                    End If

                                    DocumentsChecker.CheckType = CheckType.CheckBox
                                    DocumentsChecker.Value = "CalraVanCheck$Documents"
                                    DocumentsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    DocumentsChecker.Checked = True

                                    PointsChecker.Nodes.Add(DocumentsChecker)

                                    ' Document items attach to DocumentsChecker and need
                                    ' DocumentItemsDataTab rows as well as Documents rows.
                                    If bFirst Or Not IsNothing(PointDataSet.DocumentItemsDataTab) Then
                                        If bFirst Or PointDataSet.DocumentItemsDataTab.Rows.Count > 0 Then
                                            Dim DocumentItemsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                DocumentItemsChecker.Text = "Tilh. Prøver"
                                            Else
                                                DocumentItemsChecker.Text = "Document Items"
                                            End If

                                            DocumentItemsChecker.CheckType = CheckType.CheckBox
                                            DocumentItemsChecker.Value = "CalraVanCheck$DocumentItems"
                                            DocumentItemsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            DocumentItemsChecker.Checked = True

                                            DocumentsChecker.Nodes.Add(DocumentItemsChecker)

                                        End If
                                    End If

                                    ' Document revisions are the second child of Documents, tested
                                    ' independently of document items.
                                    If bFirst Or Not IsNothing(PointDataSet.DocumentRevisionsDataTab) Then
                                        If bFirst Or PointDataSet.DocumentRevisionsDataTab.Rows.Count > 0 Then
                                            Dim DocumentRevisionsChecker As New RadTreeNode
                                            If GlobalSettings.sys.Setup = "DK" Then
                                                DocumentRevisionsChecker.Text = "Revisioner"
                                            Else
                                                DocumentRevisionsChecker.Text = "Document Revisions"
                                            End If

                                            DocumentRevisionsChecker.CheckType = CheckType.CheckBox
                                            DocumentRevisionsChecker.Value = "CalraVanCheck$DocumentRevisions"
                                            DocumentRevisionsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                            DocumentRevisionsChecker.Checked = True

                                            DocumentsChecker.Nodes.Add(DocumentRevisionsChecker)

                                        End If
                                    End If

                                End If
                            End If

                            ' Point events are the last child of Points, so once this block ends
                            ' no more point-level nodes are added and control returns to the
                            ' Projects-level blocks.
                            If bFirst Or Not IsNothing(PointDataSet.PointEventsDataTab) Then
                                If bFirst Or PointDataSet.PointEventsDataTab.Rows.Count > 0 Then
                                    Dim PointEventsChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        PointEventsChecker.Text = "Status"
                                    Else
                                        PointEventsChecker.Text = "Point Events"
                                    End If

                                    PointEventsChecker.CheckType = CheckType.CheckBox
                                    PointEventsChecker.Value = "CalraVanCheck$PointEvents"
                                    PointEventsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    PointEventsChecker.Checked = True

                                    PointsChecker.Nodes.Add(PointEventsChecker)
                                End If
                            End If

                        End If

                    End If

                    ' CPT settings are a Projects child added after the whole Points subtree, so
                    ' they appear below Points. They depend only on Projects and their own table,
                    ' not on any point data.
                    If bFirst Or Not IsNothing(PointDataSet.CPTSettingsDataTab) Then
                        If bFirst Or PointDataSet.CPTSettingsDataTab.Rows.Count > 0 Then
                            Dim CPTSettingsChecker As New RadTreeNode
                            If GlobalSettings.sys.Setup = "DK" Then
                                CPTSettingsChecker.Text = "CPT Opsætting"
                            Else
                                CPTSettingsChecker.Text = "CPT Settings"
                            End If

                            CPTSettingsChecker.CheckType = CheckType.CheckBox
                            CPTSettingsChecker.Value = "CalraVanCheck$CPTSettings"
                            CPTSettingsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                            CPTSettingsChecker.Checked = True

                            ProjectsChecker.Nodes.Add(CPTSettingsChecker)
                        End If
                    End If

                    ' CPT acceptance criteria are a further Projects leaf, gated only by their own
                    ' table beyond the Projects gate.
                    If bFirst Or Not IsNothing(PointDataSet.CPTAcceptanceCriteriaDataTab) Then
                        If bFirst Or PointDataSet.CPTAcceptanceCriteriaDataTab.Rows.Count > 0 Then
                            Dim CPTAcceptanceCriteriaChecker As New RadTreeNode
                            If GlobalSettings.sys.Setup = "DK" Then
                                CPTAcceptanceCriteriaChecker.Text = "CPT Acceptkriteria"
                            Else
                                CPTAcceptanceCriteriaChecker.Text = "CPT AcceptanceCriteria"
                            End If

                            CPTAcceptanceCriteriaChecker.CheckType = CheckType.CheckBox
                            CPTAcceptanceCriteriaChecker.Value = "CalraVanCheck$CPTAcceptanceCriteria"
                            CPTAcceptanceCriteriaChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                            CPTAcceptanceCriteriaChecker.Checked = True

                            ProjectsChecker.Nodes.Add(CPTAcceptanceCriteriaChecker)
                        End If
                    End If

                    ' Project summary is keyed "ProjectSummary" (singular), unlike the point-level
                    ' "PointSummaries". It is a Projects leaf.
                    If bFirst Or Not IsNothing(PointDataSet.ProjectSummaryDataTab) Then
                        If bFirst Or PointDataSet.ProjectSummaryDataTab.Rows.Count > 0 Then
                            Dim ProjectSummariesChecker As New RadTreeNode
                            If GlobalSettings.sys.Setup = "DK" Then
                                ProjectSummariesChecker.Text = "Geotek. Resumé - Projekt"
                            Else
                                ProjectSummariesChecker.Text = "Geotech. Resumé - Project"
                            End If

                            ProjectSummariesChecker.CheckType = CheckType.CheckBox
                            ProjectSummariesChecker.Value = "CalraVanCheck$ProjectSummary"
                            ProjectSummariesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                            ProjectSummariesChecker.Checked = True

                            ProjectsChecker.Nodes.Add(ProjectSummariesChecker)

                        End If
                    End If

                    ' Areas have one child, their vertices. Areas, alignments and constructions
                    ' each carry their own vertices table under a distinct key.
                    If bFirst Or Not IsNothing(PointDataSet.AreasDataTab) Then
                        If bFirst Or PointDataSet.AreasDataTab.Rows.Count > 0 Then
                            Dim AreasChecker As New RadTreeNode
                            If GlobalSettings.sys.Setup = "DK" Then
                                AreasChecker.Text = "Arealer"
                            Else
                                AreasChecker.Text = "Areas"
                            End If

                            AreasChecker.CheckType = CheckType.CheckBox
                            AreasChecker.Value = "CalraVanCheck$Areas"
                            AreasChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                            AreasChecker.Checked = True

                            ProjectsChecker.Nodes.Add(AreasChecker)

                            ' Area vertices attach to AreasChecker and are keyed "AreaVertices",
                            ' which separates them from the alignment and construction vertices
                            ' below.
                            If bFirst Or Not IsNothing(PointDataSet.AreaVerticesDataTab) Then
                                If bFirst Or PointDataSet.AreaVerticesDataTab.Rows.Count > 0 Then
                                    Dim AreaVerticesChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        AreaVerticesChecker.Text = "Koordinater"
                                    Else
                                        AreaVerticesChecker.Text = "Vertices"
                                    End If

                                    AreaVerticesChecker.CheckType = CheckType.CheckBox
                                    AreaVerticesChecker.Value = "CalraVanCheck$AreaVertices"
                                    AreaVerticesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    AreaVerticesChecker.Checked = True

                                    AreasChecker.Nodes.Add(AreaVerticesChecker)
                                End If
                            End If

                        End If
                    End If

                    ' Alignments have two children, vertices and events, each with its own gate.
                    If bFirst Or Not IsNothing(PointDataSet.AlignmentsDataTab) Then
                        If bFirst Or PointDataSet.AlignmentsDataTab.Rows.Count > 0 Then
                            Dim AlignmentsChecker As New RadTreeNode
                            If GlobalSettings.sys.Setup = "DK" Then
                                AlignmentsChecker.Text = "Linieføringer"
                            Else
                                AlignmentsChecker.Text = "Alignments"
                            End If

                            AlignmentsChecker.CheckType = CheckType.CheckBox
                            AlignmentsChecker.Value = "CalraVanCheck$Alignments"
                            AlignmentsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                            AlignmentsChecker.Checked = True

                            ProjectsChecker.Nodes.Add(AlignmentsChecker)

                            ' Alignment vertices are keyed "AlignmentVertices", one of the three
                            ' vertices nodes in the tree.
                            If bFirst Or Not IsNothing(PointDataSet.AlignmentVerticesDataTab) Then
                                If bFirst Or PointDataSet.AlignmentVerticesDataTab.Rows.Count > 0 Then
                                    Dim AlignmentVerticesChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        AlignmentVerticesChecker.Text = "Koordinater"
                                    Else
                                        AlignmentVerticesChecker.Text = "Vertices"
                                    End If

                                    AlignmentVerticesChecker.CheckType = CheckType.CheckBox
                                    AlignmentVerticesChecker.Value = "CalraVanCheck$AlignmentVertices"
                                    AlignmentVerticesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    AlignmentVerticesChecker.Checked = True

                                    AlignmentsChecker.Nodes.Add(AlignmentVerticesChecker)
                                End If
                            End If

                            ' The alignment events label is "Events" in both setups; the key
                            ' "AlignmentEvents" names the table.
                            If bFirst Or Not IsNothing(PointDataSet.AlignmentEventsDataTab) Then
                                If bFirst Or PointDataSet.AlignmentEventsDataTab.Rows.Count > 0 Then
                                    Dim AlignmentEventsChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        AlignmentEventsChecker.Text = "Events"
                                    Else
                                        AlignmentEventsChecker.Text = "Events"
                                    End If

                                    AlignmentEventsChecker.CheckType = CheckType.CheckBox
                                    AlignmentEventsChecker.Value = "CalraVanCheck$AlignmentEvents"
                                    AlignmentEventsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    AlignmentEventsChecker.Checked = True

                                    AlignmentsChecker.Nodes.Add(AlignmentEventsChecker)
                                End If
                            End If

                        End If
                    End If

                    ' Constructions follow the Areas pattern: one parent node with a single
                    ' vertices child.
                    If bFirst Or Not IsNothing(PointDataSet.ConstructionsDataTab) Then
                        If bFirst Or PointDataSet.ConstructionsDataTab.Rows.Count > 0 Then
                            Dim ConstructionsChecker As New RadTreeNode
                            If GlobalSettings.sys.Setup = "DK" Then
                                ConstructionsChecker.Text = "Konstructioner"
                            Else
                                ConstructionsChecker.Text = "Constructions"
                            End If

                            ConstructionsChecker.CheckType = CheckType.CheckBox
                            ConstructionsChecker.Value = "CalraVanCheck$Constructions"
                            ConstructionsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                            ConstructionsChecker.Checked = True

                            ProjectsChecker.Nodes.Add(ConstructionsChecker)

                            ' Construction vertices are keyed "ConstructionVertices" and sit only
                            ' under the Constructions node.
                            If bFirst Or Not IsNothing(PointDataSet.ConstructionVerticesDataTab) Then
                                If bFirst Or PointDataSet.ConstructionVerticesDataTab.Rows.Count > 0 Then
                                    Dim ConstructionVerticesChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        ConstructionVerticesChecker.Text = "Koordinater"
                                    Else
                                        ConstructionVerticesChecker.Text = "Vertices"
                                    End If

                                    ConstructionVerticesChecker.CheckType = CheckType.CheckBox
                                    ConstructionVerticesChecker.Value = "CalraVanCheck$ConstructionVertices"
                                    ConstructionVerticesChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    ConstructionVerticesChecker.Checked = True

                                    ConstructionsChecker.Nodes.Add(ConstructionVerticesChecker)
                                End If
                            End If
                        End If
                    End If

                    ' Sections are the last child of Projects, with one nested table of section
                    ' points.
                    If bFirst Or Not IsNothing(PointDataSet.SectionsDataTab) Then
                        If bFirst Or PointDataSet.SectionsDataTab.Rows.Count > 0 Then
                            Dim SectionsChecker As New RadTreeNode
                            If GlobalSettings.sys.Setup = "DK" Then
                                SectionsChecker.Text = "Snit"
                            Else
                                SectionsChecker.Text = "Sections"
                            End If

                            SectionsChecker.CheckType = CheckType.CheckBox
                            SectionsChecker.Value = "CalraVanCheck$Sections"
                            SectionsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                            SectionsChecker.Checked = True

                            ProjectsChecker.Nodes.Add(SectionsChecker)

                            ' Section points are the final node the method can add. After this the
                            ' Projects subtree is complete and the method returns through the Try.
                            If bFirst Or Not IsNothing(PointDataSet.SectionPointsDataTab) Then
                                If bFirst Or PointDataSet.SectionPointsDataTab.Rows.Count > 0 Then
                                    Dim SectionPointsChecker As New RadTreeNode
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        SectionPointsChecker.Text = "Snitpunkter"
                                    Else
                                        SectionPointsChecker.Text = "Section Points"
                                    End If

                                    SectionPointsChecker.CheckType = CheckType.CheckBox
                                    SectionPointsChecker.Value = "CalraVanCheck$SectionPoints"
                                    SectionPointsChecker.Font = New Font("Segoe UI", 8.25, FontStyle.Bold)
                                    SectionPointsChecker.Checked = True

                                    SectionsChecker.Nodes.Add(SectionPointsChecker)

                                End If
                            End If

                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            ' ex.ToString includes the exception type, message and stack trace. After the box is
            ' closed the method returns normally, so the caller cannot tell that the tree is
            ' incomplete, and nodes added before the failure remain.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
