' Loads one selection of projects, together with their points, samples, lab and field tests, water
' levels, chemical analyses and the code tables those rows refer to, into the per-table fields of
' PointDataSet, and then calls BuildDataSet. A single search text is first turned into up to three
' SQL WHERE fragments: one for projects, one for points and one for analysis samples. Most queries
' append one of these fragments, so each table holds only rows reached through the selected
' projects, points or samples. A code table is read in full, limited to the ids in a class-level
' list, or reduced to the codes the selected rows actually use, depending on AllCodes and on
' whether that list is empty. Option Compare Text makes every InStr test and string comparison
' below case-insensitive, and an optional ParentForm shows progress and is checked for Abort
' between steps.
Option Compare Text

Imports System
Imports System.Data
Imports System.Windows.Forms
Imports System.Math

Imports LogUtilities.LogFile
Imports DBUtilities

Imports Utilities.General
Imports Utilities.Files
Imports Utilities.Math
Imports Utilities.Strings

Partial Public Class PointDataSet
    ''' <summary>
    ''' SearchString comes in one of two forms: a semicolon-separated list of "Label: values"
    ''' segments, or a bare project number, pattern, quoted list or ready-made WHERE condition.
    ''' AllCodes chooses between full or list-limited code tables and code tables limited to what is
    ''' in use. AddPrimaryKey is passed unchanged to BuildDataSet. ProjectsAndPointsOnly skips every
    ''' table after point events. The queries run in a fixed order, and each one assigns a dbTable
    ''' field and then its DataTable field. Exceptions are shown in a message box and are not raised
    ''' to the caller.
    ''' </summary>
    Public Sub LoadDataByProjectNo(ByVal SearchString As String, Optional ByVal AllCodes As Boolean = True, Optional ByVal AddPrimaryKey As Boolean = False, _
                          Optional ByVal ProjectsAndPointsOnly As Boolean = False)
        ' Temp holds the SQL text for each code table whose query depends on AllCodes. It is
        ' rebuilt from scratch before every use, so text from an earlier table never leaks into a
        ' later query.
        Dim Temp As String = ""
        Dim JarProjectIdList As String = ""
        Dim ProjectIdList As String = ""
        Dim PointIdList As String = ""
        Dim SampleIdList As String = ""
        Dim ProjectNoList As String = ""
        ' The three fragments start empty. After parsing, an empty fragment means that no segment
        ' of that kind was found, and this drives the derivation and fallback steps further down.
        Dim ProjectSearchString As String = ""
        Dim PointSearchString As String = ""
        Dim SampleSearchString As String = ""
        Dim ErrMsg As String = ""

        Try
            ' The two quote rewrites are passed to Change before any parsing, in this order, so
            ' the second call sees the result of the first. Every InStr test below and every
            ' clause built from SearchString therefore works on the rewritten text.
            Change(SearchString, """", "'")
            Change(SearchString, "''", "'")

            ' A colon anywhere marks the labelled form, for example "ProjectNo: '100','200';
            ' PointId: {a},{b}". Without a colon, the whole text is treated as one project
            ' selector in the Else branch. Because of Option Compare Text, labels match regardless
            ' of case, so "projectno:" is recognised too.
            If InStr(SearchString, ":") > 0 Then

                ' Each segment is handled on its own. An empty segment, such as the one a trailing
                ' ';' produces, matches no label and is ignored. The Jar Localities, ProjectNo and
                ' ProjectId branches all write ProjectSearchString, so if several such segments
                ' are present, only the last one counts.
                Dim SearchStrings() As String = SearchString.Split(";"c)

                For Each S As String In SearchStrings
                    ' The loop variable is trimmed so that the label tests and the text cut after
                    ' the colon carry no surrounding spaces.
                    S = Microsoft.VisualBasic.Trim(S)

                    '== Project Identifiers ===================================================================================
                    If InStr(S, "Jar Localities:") > 0 Then
                        ' The ElseIf chain stops at the first label it finds, so a segment
                        ' containing two labels is read as whichever comes first in this chain.
                        ' Jar Localities values are matched against Projects.ProjectNo, exactly
                        ' like a ProjectNo segment.
                        JarProjectIdList = S
                        Dim P As Integer = InStr(JarProjectIdList, ":")
                        ' The outer colon test looked at the whole search text, not at each
                        ' segment. A segment such as "ProjectNo 5" has no colon of its own, so it
                        ' leaves the fragment unchanged.
                        If P > 0 Then
                            ProjectSearchString = " Projects.ProjectNo IN (" & Microsoft.VisualBasic.Trim(Mid(JarProjectIdList, P + 1)) & ")"
                        End If
                    ElseIf InStr(S, "ProjectNo") > 0 Then
                        ProjectNoList = S
                        Dim P As Integer = InStr(ProjectNoList, ":")
                        If P > 0 Then
                            ' P is the position of the first colon, and Mid from P + 1 takes
                            ' everything after it. For example, "ProjectNo: '100','200'" becomes "
                            ' Projects.ProjectNo IN ('100','200')". The values are inserted
                            ' exactly as written, so they must already be SQL literals separated
                            ' by commas.
                            ProjectSearchString = " Projects.ProjectNo IN (" & Microsoft.VisualBasic.Trim(Mid(ProjectNoList, P + 1)) & ")"
                        End If
                    ElseIf InStr(S, "ProjectId") > 0 Then
                        ProjectIdList = S
                        Dim P As Integer = InStr(ProjectIdList, ":")
                        If P > 0 Then
                            ' A ProjectId segment filters on the key column rather than the
                            ' project number. Its values are copied into the IN list without
                            ' change, so they must already be in the literal form the database
                            ' expects for ProjectId.
                            ProjectSearchString = " Projects.ProjectId IN (" & Microsoft.VisualBasic.Trim(Mid(ProjectIdList, P + 1)) & ")"
                        End If

                        '== Point Identifiers =====================================================================================
                    ElseIf InStr(S, "PointId") > 0 Then
                        PointIdList = S
                        Dim P As Integer = InStr(PointIdList, ":")
                        If P > 0 Then
                            ' The point fragment is only ever appended to queries that join
                            ' Points. It does not restrict projects by itself, which is why the
                            ' block after the loop derives a project filter from it.
                            PointSearchString = " Points.PointId IN (" & Microsoft.VisualBasic.Trim(Mid(PointIdList, P + 1)) & ")"
                        End If

                        '== Sample Identifiers ====================================================================================
                    ElseIf InStr(S, "SampleId") > 0 Then
                        SampleIdList = S
                        Dim P As Integer = InStr(SampleIdList, ":")
                        If P > 0 Then
                            ' The sample fragment is used only by the analysis queries, which join
                            ' AnalysisSamples. A SampleId segment on its own leaves
                            ' ProjectSearchString empty, so the method stops with the error
                            ' message below.
                            SampleSearchString = " AnalysisSamples.SampleId IN (" & Microsoft.VisualBasic.Trim(Mid(SampleIdList, P + 1)) & ")"
                        End If

                    End If
                Next

                ' When only points were named, the projects that own them are looked up so that
                ' the project-level tables still get a filter. If projects were also named, they
                ' are kept as given. In that case the point tables are filtered by the point
                ' fragment alone, because only that fragment is appended to them.
                If ProjectSearchString = "" And PointSearchString <> "" Then
                    ' DISTINCT returns each owning project once, however many of the selected
                    ' points belong to it.
                    Dim dtProjects As DataTable = New dbTable(ConnectData, "SELECT DISTINCT ProjectId FROM Points WHERE " & PointSearchString, "Points", True, False, ErrMsg).DataTable
                    ProjectIdList = ""
                    For Each R As DataRow In dtProjects.Rows
                        If ProjectIdList <> "" Then ProjectIdList &= ","
                        ' Each id is wrapped in braces and joined with commas. For example, two
                        ' owning projects a and b give "{a},{b}", and the line below turns that
                        ' into " Projects.ProjectId IN ({a},{b})".
                        ProjectIdList &= "{" & R.Item("ProjectId").ToString & "}"

                    Next
                    ' If no point matched, the list stays empty and ProjectSearchString stays
                    ' empty, so the check below rejects the search.
                    If ProjectIdList <> "" Then ProjectSearchString = " Projects.ProjectId IN (" & ProjectIdList & ")"
                End If

                ' Every project-level query needs a non-empty project fragment, because it is
                ' appended directly after WHERE. A Return inside Try still runs the Finally block,
                ' so the progress display is closed here as well.
                If ProjectSearchString = "" Then
                    MsgBox("Error in Search String", MsgBoxStyle.Exclamation, Nothing)
                    Return
                End If


            Else
                ' Text containing "=", " LIKE " or " IN " (in any case) is treated as a complete
                ' condition and used as it stands. Through the fallbacks below, it also becomes
                ' the point and sample filter, so the column names it uses must resolve in queries
                ' that join Projects, Points and AnalysisSamples.
                If InStr(SearchString, "=") > 0 Or InStr(SearchString, " LIKE ") > 0 Or InStr(SearchString, " IN ") > 0 Then
                    ProjectSearchString = SearchString
                ElseIf InStr(SearchString, "*") > 0 Or InStr(SearchString, "%") > 0 Then
                    ' A '*' or '%' means a pattern on the project number. For example, "10*" gives
                    ' " Projects.ProjectNo LIKE '10*' ".
                    ProjectSearchString = " Projects.ProjectNo LIKE '" & SearchString & "' "
                ElseIf InStr(SearchString, "','") > 0 Or InStr(SearchString, "', '") > 0 Then
                    ' A quoted, comma-separated list, with or without a space after each comma,
                    ' becomes an IN list. For example, "'100', '200'" gives " Projects.ProjectNo
                    ' IN ('100', '200')".
                    ProjectSearchString = " Projects.ProjectNo IN (" & SearchString & ")"
                Else
                    ' Anything else is taken as a single project number. For example, "100" gives
                    ' " Projects.ProjectNo = '100'".
                    ProjectSearchString = " Projects.ProjectNo = '" & SearchString & "'"
                End If
                ' Input that already carried its own quotes, such as "'100'", produces "= ''100''"
                ' in the branch above. This call targets exactly that doubled pair. It also acts
                ' on a free-form condition passed through unchanged.
                Change(ProjectSearchString, "''", "'")
            End If

            ' The fallbacks cascade. With only a project selector, all three fragments end up
            ' identical. With points named, the sample filter becomes the point fragment. Every
            ' point query joins Points and Projects, and every sample query also joins those
            ' tables, so a coarser fragment still produces valid SQL there.
            If PointSearchString = "" Then PointSearchString = ProjectSearchString
            If SampleSearchString = "" Then SampleSearchString = PointSearchString

            ' DSet is replaced before any query runs. Even a load that is aborted or fails
            ' therefore leaves DSet as a new DataSet, not the one from the previous call.
            DSet = New DataSet

            '== Projects, Points, Samples =============================================================================================

            If Not IsNothing(ParentForm) Then
                ' Progress starts before the first query, and DoEvents lets the form repaint
                ' before the long run of synchronous database calls begins.
                ParentForm.ProgressBegin("Loading Projects", 0, 42)
                Application.DoEvents()
            End If

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Codes")
                ' Abort is checked only at these progress steps, so a cancel takes effect between
                ' queries, never during one. Exit Sub still runs the Finally block. Fields loaded
                ' after this point keep whatever they held before the call, and BuildDataSet is
                ' not reached.
                If ParentForm.Abort Then Exit Sub
            End If

            ' Constants are read in full on every load, whatever the selection, ordered by Short
            ' and then Temperature. Like Tare, Vanes and VaneCodes, this table is created with
            ' False as the fourth dbTable argument, whereas the selection-filtered tables pass
            ' True.
            ConstantsDataTable = New dbTable(ConnectData, "SELECT Constants.* FROM Constants ORDER BY Constants.Short, Constants.Temperature", "Constants", False, False, ErrMsg)
            ConstantsDataTab = ConstantsDataTable.DataTable
            ' Tare rows are also independent of the search and are read in full, in TareId order.
            TareDataTable = New dbTable(ConnectData, "Select Tare.* FROM Tare ORDER BY Tare.TareId", "Tare", False, False, ErrMsg)
            TareDataTab = TareDataTable.DataTable

            '== Projects, Points, Samples =============================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Project Data")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Projects is the anchor table. Nearly every later query either joins Projects and
            ' reuses this fragment, or filters through points or samples that belong to these
            ' projects.
            ProjectsDataTable = New dbTable(ConnectData, "SELECT Projects.* FROM Projects WHERE " & ProjectSearchString & " ORDER BY Projects.ProjectNo", "Projects", True, False, ErrMsg)
            ProjectsDataTab = ProjectsDataTable.DataTable

            '== Table Stuff from The Projects Table =============================================================================

            If SetupsList = "" Then
                ' SetupsList is a class-level value. It is built here only when it is empty, so a
                ' value set earlier, by the caller or by a previous load, is kept as it is.
                ' Setup-scoped code tables such as PointTypes, SampleTypes and VaneCodes use it in
                ' their IN lists.
                For Each R As DataRow In ProjectsDataTab.Rows
                    ' Projects without a Setup add nothing to the list.
                    If IsDBNull(R("Setup")) Then Continue For
                    ' The quoted form prevents substring matches: "'X'" is not found inside
                    ' "'XY'". With Option Compare Text, setups differing only in case count as
                    ' duplicates. For example, projects with setups X, Y and X give "'X','Y'".
                    If InStr(SetupsList, "'" + R("Setup") + "'") = 0 Then
                        If SetupsList <> "" Then SetupsList &= ","
                        SetupsList += "'" + R("Setup") + "'"
                    End If
                Next
            End If

            '== Companies =============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Companies")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Companies use the three-way pattern. With AllCodes set, every company is loaded when
            ' CompaniesList is empty, and only the listed CompanyIds when it is not. Without
            ' AllCodes, only companies linked to the selected projects are loaded.
            If AllCodes AndAlso CompaniesList = "" Then
                Temp = "SELECT Companies.* FROM Companies ORDER BY Companies.Company"
            ElseIf AllCodes AndAlso CompaniesList <> "" Then
                Temp = "SELECT Companies.* FROM Companies WHERE Companies.CompanyId IN (" & CompaniesList & ") ORDER BY Companies.Company"
            Else
                Temp = ""
                ' The use-based query collects companies linked in four ways: as the project
                ' company, as a point contractor, as a point abandon contractor, or as a project
                ' phase company. UNION drops rows repeated across these links, so a company that
                ' plays several roles appears once.
                Temp &= "SELECT Companies.* FROM Companies INNER JOIN Projects ON Companies.CompanyId = Projects.CompanyId WHERE  " & ProjectSearchString & vbNewLine
                Temp &= "UNION" & vbNewLine
                Temp &= "SELECT Companies.* FROM Projects INNER JOIN (Companies INNER JOIN Points ON Companies.CompanyId = Points.ContractorId) ON Projects.ProjectId = Points.ProjectId WHERE  " & ProjectSearchString & vbNewLine
                Temp &= "UNION" & vbNewLine
                Temp &= "SELECT Companies.* FROM Projects INNER JOIN (Companies INNER JOIN Points ON Companies.CompanyId = Points.AbandonContractorId) ON Projects.ProjectId = Points.ProjectId WHERE  " & ProjectSearchString & vbNewLine
                Temp &= "UNION" & vbNewLine
                Temp &= "SELECT Companies.* FROM Projects INNER JOIN (Companies INNER JOIN ProjectPhases ON Companies.CompanyId = ProjectPhases.PhaseCompanyId) ON Projects.ProjectId = ProjectPhases.ProjectId WHERE  " & ProjectSearchString & vbNewLine
            End If
            CompaniesDataTable = New dbTable(ConnectData, Temp, "Companies", True, False, ErrMsg)
            CompaniesDataTab = CompaniesDataTable.DataTable

            '== Municipalities ========================================================================================================

            If AllCodes AndAlso MunicipalitiesList <> "" Then
                ' Municipalities have no load-everything branch. With AllCodes and an empty list,
                ' the else branch still loads only municipalities referenced by the selected
                ' projects. A list is honoured only when AllCodes is set.
                Temp = "SELECT Municipalities.* FROM Municipalities WHERE Municipalities.MunicipalityNo IN (" & MunicipalitiesList & ") ORDER BY Municipalities.MunicipalityNo"
            Else
                Temp = "SELECT Municipalities.* FROM Municipalities INNER JOIN Projects ON Municipalities.MunicipalityNo = Projects.MunicipalityNo WHERE  " & ProjectSearchString & _
                     " ORDER BY Municipalities.MunicipalityNo"
            End If
            MunicipalitiesDataTable = New dbTable(ConnectData, Temp, "Municipalities", True, False, ErrMsg)
            MunicipalitiesDataTab = MunicipalitiesDataTable.DataTable

            '== Project Phases ========================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Project Phases")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Phases are ordered by project, then by start date, then by phase name, so each
            ' project's phases read in sequence.
            ProjectPhasesDataTable = New dbTable(ConnectData, "SELECT ProjectPhases.* FROM Projects INNER JOIN ProjectPhases ON Projects.ProjectId = ProjectPhases.ProjectId WHERE " & _
                ProjectSearchString & " ORDER BY Projects.ProjectNo, ProjectPhases.PhaseStart, ProjectPhases.Phase", "ProjectPhases", True, False, ErrMsg)
            ProjectPhasesDataTab = ProjectPhasesDataTable.DataTable

            '== Project Conditions =================================================================================================

            ProjectConditionsDataTable = New dbTable(ConnectData, "SELECT ProjectConditions.* FROM Projects INNER JOIN ProjectConditions ON Projects.ProjectId = ProjectConditions.ProjectId WHERE " & _
                ProjectSearchString, "ProjectConditions", True, False, ErrMsg)
            ' Conditions and permits are joined to the selected projects through ProjectId.
            ' Permits are ordered by StartDate within each project. Conditions have no ORDER BY,
            ' so their row order is whatever the database returns.
            ProjectConditionsDataTab = ProjectConditionsDataTable.DataTable

            '== Operating Permits ===================================================================================================

            ProjectPermitsDataTable = New dbTable(ConnectData, "SELECT ProjectPermits.* FROM Projects INNER JOIN ProjectPermits ON Projects.ProjectId = ProjectPermits.ProjectId WHERE " & _
                ProjectSearchString & " ORDER BY Projects.ProjectNo, ProjectPermits.StartDate", "ProjectPermits", True, False, ErrMsg)
            ProjectPermitsDataTab = ProjectPermitsDataTable.DataTable

            '== Project Documents ===================================================================================================

            ProjectDocumentsDataTable = New dbTable(ConnectData, "SELECT ProjectDocuments.* FROM Projects INNER JOIN ProjectDocuments ON Projects.ProjectId = ProjectDocuments.ProjectId WHERE " & _
                ProjectSearchString, "ProjectDocuments", True, False, ErrMsg)
            ' Documents, summaries, amber values and aquifers use the same project join without
            ' ORDER BY. Code that needs these rows in a particular order has to sort them itself.
            ProjectDocumentsDataTab = ProjectDocumentsDataTable.DataTable

            '== Project Summaries ===================================================================================================

            ProjectSummaryDataTable = New dbTable(ConnectData, "SELECT ProjectSummary.* FROM Projects INNER JOIN ProjectSummary ON Projects.ProjectId = ProjectSummary.ProjectId WHERE " & _
                ProjectSearchString, "ProjectSummary", True, False, ErrMsg)
            ProjectSummaryDataTab = ProjectSummaryDataTable.DataTable

            '== Project AmberValues ===================================================================================================

            ProjectAnalysisAmberValuesDataTable = New dbTable(ConnectData, "SELECT ProjectAnalysisAmberValues.* FROM Projects INNER JOIN ProjectAnalysisAmberValues ON Projects.ProjectId = ProjectAnalysisAmberValues.ProjectId WHERE " & _
                ProjectSearchString, "ProjectAnalysisAmberValues", True, False, ErrMsg)
            ProjectAnalysisAmberValuesDataTab = ProjectAnalysisAmberValuesDataTable.DataTable

            '== Aquifers ===================================================================================================

            AquifersDataTable = New dbTable(ConnectData, "SELECT Aquifers.* FROM Projects INNER JOIN Aquifers ON Projects.ProjectId = Aquifers.ProjectId WHERE " & _
                ProjectSearchString, "Aquifers", True, False, ErrMsg)
            AquifersDataTab = AquifersDataTable.DataTable

            '== Alignments =============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Alignments")
                If ParentForm.Abort Then Exit Sub
            End If

            AlignmentsDataTable = New dbTable(ConnectData, "SELECT Alignments.* FROM Projects INNER JOIN Alignments ON Projects.ProjectId = Alignments.ProjectId WHERE " & _
                ProjectSearchString & " ORDER BY Projects.ProjectNo, Alignments.Alignment", "Alignments", True, False, ErrMsg)
            ' Alignments are ordered by project and then by alignment name. Their vertices and
            ' events, loaded next, reach the project through the alignment, so only alignments of
            ' the selected projects contribute.
            AlignmentsDataTab = AlignmentsDataTable.DataTable

            '== Alignment Vertices =====================================================================================================

            AlignmentVerticesDataTable = New dbTable(ConnectData, "SELECT AlignmentVertices.* FROM (Projects INNER JOIN Alignments ON Projects.ProjectId = Alignments.ProjectId) " & _
                "INNER JOIN AlignmentVertices ON Alignments.AlignmentId = AlignmentVertices.AlignmentId WHERE " & _
                ProjectSearchString & " ORDER BY Projects.ProjectNo, Alignments.Alignment, AlignmentVertices.Station", "AlignmentVertices", True, False, ErrMsg)
            ' Vertices are ordered by station within each alignment, which places the points of a
            ' line in the order they run along it.
            AlignmentVerticesDataTab = AlignmentVerticesDataTable.DataTable

            '== Alignment Event Types ======================================================================================================

            If AllCodes AndAlso AlignmentEventTypesList <> "" Then
                ' Alignment event types use the two-branch pattern: the listed types when AllCodes
                ' is set and the list is not empty, otherwise only the types that occur in events
                ' of the selected projects' alignments. DISTINCT is needed because many events
                ' share one type.
                Temp = "SELECT AlignmentEventTypes.* FROM AlignmentEventTypes WHERE AlignmentEventTypes.EventType IN (" & AlignmentEventTypesList & ") ORDER BY AlignmentEventTypes.EventType"
            Else
                Temp = "SELECT DISTINCT AlignmentEventTypes.* FROM (Projects INNER JOIN (Alignments INNER JOIN (AlignmentEventTypes INNER JOIN AlignmentEvents ON (AlignmentEvents.EventType = AlignmentEventTypes.EventType)) ON (AlignmentEvents.AlignmentId = Alignments.AlignmentId)) ON (Alignments.ProjectId = Projects.ProjectId)) WHERE " & _
                    ProjectSearchString & " ORDER BY AlignmentEventTypes.EventType"
            End If
            AlignmentEventTypesDataTable = New dbTable(ConnectData, Temp, "AlignmentEventTypes", True, False, ErrMsg)
            AlignmentEventTypesDataTab = AlignmentEventTypesDataTable.DataTable

            '== Alignment Events =======================================================================================================

            AlignmentEventsDataTable = New dbTable(ConnectData, "SELECT AlignmentEvents.* FROM (Projects INNER JOIN Alignments ON Projects.ProjectId = Alignments.ProjectId) " & _
                "INNER JOIN AlignmentEvents ON Alignments.AlignmentId = AlignmentEvents.AlignmentId WHERE " & _
                ProjectSearchString & " ORDER BY Projects.ProjectNo, Alignments.Alignment, AlignmentEvents.EventType, AlignmentEvents.Station1", "AlignmentEvents", True, False, ErrMsg)
            ' Events are sorted by type and then by Station1 within each alignment.
            AlignmentEventsDataTab = AlignmentEventsDataTable.DataTable

            '== Constructions ============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Constructions")
                If ParentForm.Abort Then Exit Sub
            End If

            ConstructionsDataTable = New dbTable(ConnectData, "SELECT Constructions.* FROM Projects INNER JOIN Constructions ON Projects.ProjectId = Constructions.ProjectId WHERE " & _
                ProjectSearchString & " ORDER BY Projects.ProjectNo, Constructions.Construction", "Constructions", True, False, ErrMsg)
            ' Constructions are ordered by name within each project. Their vertices, loaded next,
            ' are sorted by Sequence, so each outline reads in drawing order.
            ConstructionsDataTab = ConstructionsDataTable.DataTable

            '== Construction Vertices =====================================================================================================

            ConstructionVerticesDataTable = New dbTable(ConnectData, "SELECT ConstructionVertices.* FROM (Projects INNER JOIN Constructions ON Projects.ProjectId = Constructions.ProjectId) " & _
                "INNER JOIN ConstructionVertices ON Constructions.ConstructionId = ConstructionVertices.ConstructionId WHERE " & _
                ProjectSearchString & " ORDER BY Projects.ProjectNo, Constructions.Construction, ConstructionVertices.Sequence", "ConstructionVertices", True, False, ErrMsg)
            ConstructionVerticesDataTab = ConstructionVerticesDataTable.DataTable

            '== Construction Types ======================================================================================================

            If AllCodes AndAlso ConstructionTypesList <> "" Then
                ' The list branch filters construction types by their ConstructionType code. The
                ' use-based branch instead links constructions through ConstructionTypeId.
                Temp = "SELECT ConstructionTypes.* FROM ConstructionTypes WHERE ConstructionTypes.ConstructionType IN (" & ConstructionTypesList & ") ORDER BY ConstructionTypes.ConstructionType"
            Else
                Temp = "SELECT DISTINCT ConstructionTypes.* FROM (ConstructionTypes INNER JOIN Constructions ON (Constructions.ConstructionTypeId = ConstructionTypes.ConstructionTypeId)) WHERE " & _
                    ProjectSearchString & " ORDER BY ConstructionTypes.ConstructionType"
            End If
            ConstructionTypesDataTable = New dbTable(ConnectData, Temp, "ConstructionTypes", True, False, ErrMsg)
            ConstructionTypesDataTab = ConstructionTypesDataTable.DataTable

            '== Areas ======================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Areas")
                If ParentForm.Abort Then Exit Sub
            End If

            AreasDataTable = New dbTable(ConnectData, "SELECT Areas.* FROM Projects INNER JOIN Areas ON Projects.ProjectId = Areas.ProjectId WHERE " & _
                ProjectSearchString & " ORDER BY Projects.ProjectNo, Areas.Area", "Areas", True, False, ErrMsg)
            ' Areas and their vertices follow the same layout as constructions: the parent table
            ' is ordered by name, and the vertices by Sequence within each area.
            AreasDataTab = AreasDataTable.DataTable

            AreaVerticesDataTable = New dbTable(ConnectData, "SELECT AreaVertices.* FROM (Projects INNER JOIN Areas ON Projects.ProjectId = Areas.ProjectId) " & _
                "INNER JOIN AreaVertices ON Areas.AreaId = AreaVertices.AreaId WHERE " & _
                ProjectSearchString & " ORDER BY Projects.ProjectNo, Areas.Area, AreaVertices.Sequence", "AreaVertices", True, False, ErrMsg)
            AreaVerticesDataTab = AreaVerticesDataTable.DataTable

            '== Sections  ======================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Sections")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Section is bracketed as an identifier so the database reads it as a column name and
            ' not as a keyword. The same quoting appears later for Use, Sequence, LineNo and
            ' Parameter.
            SectionsDataTable = New dbTable(ConnectData, "SELECT Sections.* FROM Projects INNER JOIN Sections ON Projects.ProjectId = Sections.ProjectId WHERE " & _
                ProjectSearchString & " ORDER BY Projects.ProjectNo, [Sections].[Section]", "Sections", True, False, ErrMsg)
            SectionsDataTab = SectionsDataTable.DataTable

            '== Section Points  ======================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: SectionPoints")
                If ParentForm.Abort Then Exit Sub
            End If


            Temp = ""
            Temp &= "SELECT" & vbNewLine
            Temp &= " SectionPoints.*, Points.Projection1, Points.X1, Points.Y1, Points.Projection2, Points.X2, Points.Y2" & vbNewLine
            Temp &= "FROM" & vbNewLine
            ' The RIGHT JOIN keeps section points that have no matching point row. For those rows
            ' the added Projection, X and Y columns are null. Points that do match supply both
            ' coordinate pairs next to each section point.
            Temp &= " Projects INNER JOIN (Sections INNER JOIN (Points RIGHT JOIN SectionPoints ON Points.PointId = SectionPoints.PointId) ON Sections.SectionId = SectionPoints.SectionId) ON Projects.ProjectId = Sections.ProjectId" & vbNewLine
            Temp &= "WHERE" & vbNewLine
            Temp &= ProjectSearchString & vbNewLine
            Temp &= "ORDER BY" & vbNewLine
            ' Within a section, rows are sorted by station first and by sequence only when
            ' stations are equal.
            Temp &= " Projects.ProjectNo, Sections.[Section], SectionPoints.Station, SectionPoints.Sequence"

            SectionPointsDataTable = New dbTable(ConnectData, Temp, "SectionPoints", True, False, ErrMsg)
            SectionPointsDataTab = SectionPointsDataTable.DataTable

            ' Surface values reach the selected projects through their section and also join
            ' Surfaces, so that the rows can be ordered by surface name before station.
            SectionSurfaceValuesDataTable = New dbTable(ConnectData, "SELECT SectionSurfaceValues.* FROM ((Surfaces INNER JOIN Sectionsurfacevalues ON (Sectionsurfacevalues.SurfaceId = Surfaces.SurfaceId)) " & _
                "INNER JOIN (Projects INNER JOIN Sections ON (Sections.ProjectId = Projects.ProjectId)) ON (Sectionsurfacevalues.SectionId = Sections.SectionId)) WHERE " & _
                ProjectSearchString & " ORDER BY Projects.ProjectNo, Sections.[Section], Surfaces.Surface, SectionSurfaceValues.Station", "SectionSurfaceValues", True, False, ErrMsg)
            SectionSurfaceValuesDataTab = SectionSurfaceValuesDataTable.DataTable

            '== Point Types ============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Point Type Data")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Point types use the three-way pattern, and both list branches are also limited to
            ' the setups in SetupsList. For example, with SetupsList "'X'" and no PointTypesList,
            ' every point type defined for setup X is loaded.
            If AllCodes AndAlso PointTypesList = "" Then
                Temp = "SELECT PointTypes.* FROM PointTypes WHERE PointTypes.Setup IN (" & SetupsList & ") ORDER BY PointTypes.Setup, PointTypes.PointType"
            ElseIf AllCodes AndAlso PointTypesList <> "" Then
                Temp = "SELECT PointTypes.* FROM PointTypes WHERE PointTypes.Setup IN (" & SetupsList & ") AND PointTypes.PointType IN (" & PointTypesList & ") ORDER BY PointTypes.Setup, PointTypes.PointType"
            Else
                ' The use-based branch matches on both the code and the setup. A point type used
                ' by a point is loaded only in the version belonging to that point's project
                ' setup, and DISTINCT removes repeats across points. Like all point-level code
                ' tables, it filters with the point fragment.
                Temp = "SELECT DISTINCT PointTypes.* FROM Projects INNER JOIN (PointTypes INNER JOIN Points ON PointTypes.PointType = Points.PointType) ON (Projects.ProjectId = Points.ProjectId) AND (Projects.Setup = PointTypes.Setup) WHERE " & _
                    PointSearchString & " ORDER BY PointTypes.Setup, PointTypes.PointType"
            End If
            PointTypesDataTable = New dbTable(ConnectData, Temp, "PointTypes", True, False, ErrMsg)
            PointTypesDataTab = PointTypesDataTable.DataTable

            '== Point Method Data =====================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Point Method Data")
                If ParentForm.Abort Then Exit Sub
            End If

            If AllCodes AndAlso PointMethodsList = "" Then
                Temp = "SELECT PointMethods.* FROM PointMethods WHERE PointMethods.Setup IN (" & SetupsList & ") ORDER BY PointMethods.Setup, PointMethods.Method"
            ElseIf AllCodes AndAlso PointMethodsList <> "" Then
                Temp = "SELECT PointMethods.* FROM PointMethods WHERE PointMethods.Setup IN (" & SetupsList & ") AND PointMethods.Method IN (" & PointMethodsList & ") ORDER BY PointMethods.Setup, PointMethods.Method"
            Else
                ' Methods follow the same pattern as point types: the code value links through
                ' Points.Method, and the setup links through the project.
                Temp = "SELECT DISTINCT PointMethods.* FROM Projects INNER JOIN (PointMethods INNER JOIN Points ON PointMethods.Method = Points.Method) ON (Projects.ProjectId = Points.ProjectId) AND (Projects.Setup = PointMethods.Setup) WHERE " & _
                    PointSearchString & " ORDER BY PointMethods.Setup, PointMethods.Method"
            End If
            PointMethodsDataTable = New dbTable(ConnectData, Temp, "PointMethods", True, False, ErrMsg)
            PointMethodsDataTab = PointMethodsDataTable.DataTable

            '== Point Materials Data ==================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Point Materials Data")
                If ParentForm.Abort Then Exit Sub
            End If

            If AllCodes AndAlso PointMaterialsList = "" Then
                Temp = "SELECT PointMaterials.* FROM PointMaterials WHERE PointMaterials.Setup IN (" & SetupsList & ") ORDER BY PointMaterials.Setup, PointMaterials.Material"
            ElseIf AllCodes AndAlso PointMaterialsList <> "" Then
                Temp = "SELECT PointMaterials.* FROM PointMaterials WHERE PointMaterials.Setup IN (" & SetupsList & ") AND PointMaterials.Material IN (" & PointMaterialsList & ") ORDER BY PointMaterials.Setup, PointMaterials.Material"
            Else
                Temp = ""
                Temp &= "SELECT DISTINCT" & vbNewLine
                Temp &= "  PointMaterials.*" & vbNewLine
                Temp &= "FROM" & vbNewLine
                Temp &= "  PointMaterials" & vbNewLine
                Temp &= "WHERE" & vbNewLine
                ' The use-based query takes materials from three sources: intake materials, intake
                ' screen materials and casing materials. These are combined with OR. The outer
                ' query does not filter on Setup, so a material code in use is loaded for every
                ' setup that defines it.
                Temp &= "  PointMaterials.Material IN (SELECT DISTINCT Intakes.Material FROM (Projects INNER JOIN (Points INNER JOIN Intakes ON Points.PointId = Intakes.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN PointMaterials ON (PointMaterials.Material = Intakes.Material) AND (Projects.Setup = PointMaterials.Setup) WHERE " & PointSearchString & ") OR" & vbNewLine
                Temp &= "  PointMaterials.Material IN (SELECT DISTINCT Intakes.ScreenMaterial FROM (Projects INNER JOIN (Points INNER JOIN Intakes ON Points.PointId = Intakes.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN PointMaterials ON (PointMaterials.Material = Intakes.Material) AND (Projects.Setup = PointMaterials.Setup) WHERE " & PointSearchString & ") OR" & vbNewLine
                Temp &= "  PointMaterials.Material IN (SELECT DISTINCT Casings.Material FROM (Projects INNER JOIN (Points INNER JOIN Casings ON Points.PointId = Casings.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN PointMaterials ON (PointMaterials.Material = Casings.Material) AND (Projects.Setup = PointMaterials.Setup) WHERE " & PointSearchString & ")"
            End If
            PointMaterialsDataTable = New dbTable(ConnectData, Temp, "PointMaterials", True, False, ErrMsg)
            PointMaterialsDataTab = PointMaterialsDataTable.DataTable

            '== Point Purpose Data ==================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Point Purpose Data")
                If ParentForm.Abort Then Exit Sub
            End If

            If AllCodes AndAlso PointPurposesList = "" Then
                Temp = "SELECT PointPurposes.* FROM PointPurposes WHERE PointPurposes.Setup IN (" & SetupsList & ") ORDER BY PointPurposes.Setup, PointPurposes.Purpose"
            ElseIf AllCodes AndAlso PointPurposesList <> "" Then
                Temp = "SELECT PointPurposes.* FROM PointPurposes WHERE PointPurposes.Setup IN (" & SetupsList & ") AND PointPurposes.Purpose IN (" & PointPurposesList & ") ORDER BY PointPurposes.Setup, PointPurposes.Purpose"
            Else
                ' Purposes follow the point-type pattern, linking through Points.Purpose and the
                ' project setup.
                Temp = "SELECT DISTINCT PointPurposes.* FROM Projects INNER JOIN (PointPurposes INNER JOIN Points ON PointPurposes.Purpose = Points.Purpose) ON (Projects.ProjectId = Points.ProjectId) AND (Projects.Setup = PointPurposes.Setup) WHERE " & _
                    PointSearchString & " ORDER BY PointPurposes.Setup, PointPurposes.Purpose"
            End If
            PointPurposesDataTable = New dbTable(ConnectData, Temp, "PointPurposes", True, False, ErrMsg)
            PointPurposesDataTab = PointPurposesDataTable.DataTable

            '== Point Use Data ========================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Point Use Data")
                If ParentForm.Abort Then Exit Sub
            End If

            If AllCodes AndAlso PointUsesList <> "" Then
                ' Uses have no load-everything branch, and Use is bracketed because it is also an
                ' SQL keyword. With AllCodes and an empty list, only the uses found on the
                ' selected points are loaded.
                Temp = "SELECT PointUses.* FROM PointUses WHERE PointUses.Setup IN (" & SetupsList & ") AND PointUses.[Use] IN (" & PointUsesList & ") ORDER BY PointUses.Setup, PointUses.[Use]"
            Else
                Temp = "SELECT DISTINCT PointUses.* FROM Projects INNER JOIN (PointUses INNER JOIN Points ON PointUses.[Use] = Points.[Use]) ON (Projects.ProjectId = Points.ProjectId) AND (Projects.Setup = PointUses.Setup) WHERE " & _
                    PointSearchString & " ORDER BY PointUses.Setup, PointUses.[Use]"
            End If
            PointUsesDataTable = New dbTable(ConnectData, Temp, "PointUses", True, False, ErrMsg)
            PointUsesDataTab = PointUsesDataTable.DataTable

            '== Point Status Data ======================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Point Status Data")
                If ParentForm.Abort Then Exit Sub
            End If

            If AllCodes AndAlso PointStatusList <> "" Then
                Temp = "SELECT PointStatus.* FROM PointStatus WHERE PointStatus.Setup IN (" & SetupsList & ") AND PointStatus.Status IN (" & PointStatusList & ") ORDER BY PointStatus.Setup, PointStatus.Status"
            Else
                ' Point statuses are found through the point's event history rather than a column
                ' on Points, so a status shows up here only if some event of a selected point
                ' carries it.
                Temp = "SELECT DISTINCT PointStatus.* FROM ((Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN PointStatus ON Projects.Setup = PointStatus.Setup) INNER JOIN PointEvents ON (Points.PointId = PointEvents.PointId) AND (PointStatus.Status = PointEvents.Status) WHERE " & PointSearchString & _
                    " ORDER BY PointStatus.Setup, PointStatus.Status"
            End If
            PointStatusDataTable = New dbTable(ConnectData, Temp, "PointStatus", True, False, ErrMsg)
            PointStatusDataTab = PointStatusDataTable.DataTable

            '== Point Abandon Causes ===================================================================================================

            If AllCodes AndAlso PointAbandonCausesList <> "" Then
                Temp = "SELECT PointAbandonCauses.* FROM PointAbandonCauses WHERE PointAbandonCauses.Setup IN (" & SetupsList & ") AND PointAbandonCauses.AbandonCause IN (" & PointAbandonCausesList & ") ORDER BY PointAbandonCauses.Setup, PointAbandonCauses.AbandonCause"
            Else
                ' Abandon causes are taken from Points.AbandonCause and matched on the project
                ' setup, as for the other point codes.
                Temp = "SELECT DISTINCT PointAbandonCauses.* FROM Projects INNER JOIN (PointAbandonCauses INNER JOIN Points ON PointAbandonCauses.AbandonCause = Points.AbandonCause) ON (Projects.ProjectId = Points.ProjectId) AND (Projects.Setup = PointAbandonCauses.Setup) WHERE " & PointSearchString & _
                    " ORDER BY PointAbandonCauses.Setup, PointAbandonCauses.AbandonCause"
            End If
            PointAbandonCausesDataTable = New dbTable(ConnectData, Temp, "PointAbandonCauses", True, False, ErrMsg)
            PointAbandonCausesDataTab = PointAbandonCausesDataTable.DataTable

            '== Point Coordinate Methods ===============================================================================================

            If AllCodes AndAlso PointCoordinateMethodsList <> "" Then
                Temp = "SELECT PointCoordinateMethods.* FROM PointCoordinateMethods WHERE PointCoordinateMethods.Setup IN (" & SetupsList & ") AND PointCoordinateMethods.CoordinateMethod IN (" & PointCoordinateMethodsList & ") ORDER BY PointCoordinateMethods.Setup, PointCoordinateMethods.CoordinateMethod"
            Else
                ' Only the first coordinate column, CoordinateMethod1, is used to find methods in
                ' use.
                Temp = "SELECT DISTINCT PointCoordinateMethods.* FROM Projects INNER JOIN (PointCoordinateMethods INNER JOIN Points ON PointCoordinateMethods.CoordinateMethod = Points.CoordinateMethod1) ON (Projects.ProjectId = Points.ProjectId) AND (Projects.Setup = PointCoordinateMethods.Setup) WHERE " & PointSearchString & _
                    " ORDER BY PointCoordinateMethods.Setup, PointCoordinateMethods.CoordinateMethod"
            End If
            PointCoordinateMethodsDataTable = New dbTable(ConnectData, Temp, "PointCoordinateMethods", True, False, ErrMsg)
            PointCoordinateMethodsDataTab = PointCoordinateMethodsDataTable.DataTable

            '== Point Data =============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Point Data")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Points are ordered by project and then point number. Most later tables repeat that
            ' ordering as their leading keys, so their rows line up with the points.
            PointsDataTable = New dbTable(ConnectData, "SELECT Points.* FROM Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId WHERE " & _
                PointSearchString & " Order By Projects.ProjectNo, Points.PointNo", "Points", True, False, ErrMsg)
            PointsDataTab = PointsDataTable.DataTable

            ' Point events are read through the same filter and sorted by date within each point.
            PointEventsDataTable = New dbTable(ConnectData, "SELECT PointEvents.* FROM (Points INNER JOIN PointEvents ON Points.PointId = PointEvents.PointId) INNER JOIN Projects ON Points.ProjectId = Projects.ProjectId" & _
                " WHERE " & PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, PointEvents.EventDate", "PointEvents", True, False, ErrMsg)
            PointEventsDataTab = PointEventsDataTable.DataTable

            ' When ProjectsAndPointsOnly is set, everything up to the matching End If is skipped.
            ' The fields for those tables keep their earlier values, but BuildDataSet is still
            ' called.
            If Not ProjectsAndPointsOnly Then

            '== Interpretations =======================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Interpretations")
                If ParentForm.Abort Then Exit Sub
            End If

            If AllCodes AndAlso InterpretationsList <> "" Then
                Temp = "SELECT Interpretations.* FROM Interpretations WHERE Interpretations.Interpretation IN (" & InterpretationsList & ") ORDER BY Interpretations.Interpretation"
            Else
                ' Interpretations in use are those named on strata of the selected points.
                Temp = "SELECT DISTINCT Interpretations.* FROM Interpretations INNER JOIN (Projects INNER JOIN (Points INNER JOIN Strata ON Points.PointId = Strata.PointId) ON Projects.ProjectId = Points.ProjectId) ON Interpretations.Interpretation = Strata.Interpretation WHERE " & _
                    PointSearchString & " ORDER BY Interpretations.Interpretation"
            End If
            InterpretationsDataTable = New dbTable(ConnectData, Temp, "Interpretations", True, False, ErrMsg)
            InterpretationsDataTab = InterpretationsDataTable.DataTable

            '== Layer Series ==========================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Layer Series")
                If ParentForm.Abort Then Exit Sub
            End If

            ' In the list branch, SeriesId is unqualified, which is unambiguous here because
            ' LayerSeries is the only table in that query.
            If AllCodes AndAlso LayerSeriesList <> "" Then
                Temp = "SELECT DISTINCT LayerSeries.* FROM LayerSeries WHERE SeriesId IN (" & LayerSeriesList & ") ORDER BY LayerSeries.Series"
            Else
                Temp = ""
                Temp &= "SELECT DISTINCT" & vbNewLine
                Temp &= "  LayerSeries.*" & vbNewLine
                Temp &= "FROM" & vbNewLine
                Temp &= "  LayerSeries" & vbNewLine
                Temp &= "WHERE" & vbNewLine
                ' The use-based branch filters by projects, not by points. It collects the series
                ' referenced by four series columns on the selected projects plus the series of
                ' any layer used in their strata, and combines the five subqueries with OR.
                Temp &= "  LayerSeries.SeriesId IN (SELECT DISTINCT Projects.SeriesId FROM Projects WHERE " & ProjectSearchString & ") OR" & vbNewLine
                Temp &= "  LayerSeries.SeriesId IN (SELECT DISTINCT Projects.SeriesId2 FROM Projects WHERE " & ProjectSearchString & ") OR" & vbNewLine
                Temp &= "  LayerSeries.SeriesId IN (SELECT DISTINCT Projects.ClassificationSeriesId FROM Projects WHERE " & ProjectSearchString & ") OR" & vbNewLine
                Temp &= "  LayerSeries.SeriesId IN (SELECT DISTINCT Projects.SeriesIdc FROM Projects WHERE " & ProjectSearchString & ") OR" & vbNewLine
                Temp &= "  LayerSeries.SeriesId IN (SELECT DISTINCT Layers.SeriesId FROM (([Layers] INNER JOIN [Strata] ON ([Strata].[LayerId] = [Layers].[LayerId])) INNER JOIN ([Projects] INNER JOIN [Points] ON ([Points].[ProjectId] = [Projects].[ProjectId])) ON ([Strata].[PointId] = [Points].[PointId]))  WHERE " & ProjectSearchString & ")"
            End If
            LayerSeriesDataTable = New dbTable(ConnectData, Temp, "LayerSeries", True, False, ErrMsg)
            LayerSeriesDataTab = LayerSeriesDataTable.DataTable

            '== Layers ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Layers")
                If ParentForm.Abort Then Exit Sub
            End If

            If AllCodes AndAlso LayersList <> "" Then
                ' Only this list branch adds the Series name column through a join. The use-based
                ' branch returns plain Layers columns, so the shape of the table depends on which
                ' branch ran.
                Temp = "SELECT DISTINCT Layers.*, LayerSeries.Series FROM LayerSeries INNER JOIN Layers ON LayerSeries.SeriesId = Layers.SeriesId WHERE LayerId IN (" & LayersList & ") ORDER BY LayerSeries.Series, Layers.Layer"
            Else
                Temp = ""
                Temp &= "SELECT DISTINCT" & vbNewLine
                Temp &= "  Layers.*" & vbNewLine
                Temp &= "FROM" & vbNewLine
                Temp &= "  Layers" & vbNewLine
                Temp &= "WHERE" & vbNewLine
                ' Layers in use are those referenced by the first or second layer column of
                ' samples, or by strata, of the selected points.
                Temp &= "  Layers.LayerId IN (SELECT DISTINCT Samples.LayerId FROM (Samples INNER JOIN (Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) ON (Samples.PointId = Points.PointId)) WHERE " & PointSearchString & ") OR" & vbNewLine
                Temp &= "  Layers.LayerId IN (SELECT DISTINCT Samples.LayerId2 FROM (Samples INNER JOIN (Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) ON (Samples.PointId = Points.PointId)) WHERE " & PointSearchString & ") OR" & vbNewLine
                Temp &= "  Layers.LayerId IN (SELECT DISTINCT Strata.LayerId FROM (Strata INNER JOIN (Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) ON (Strata.PointId = Points.PointId)) WHERE " & PointSearchString & ")"
            End If
            LayersDataTable = New dbTable(ConnectData, Temp, "Layers", True, False, ErrMsg)
            LayersDataTab = LayersDataTable.DataTable

            '== Strata ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Strata")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Strata are grouped by interpretation before depth, so each interpretation of a point
            ' forms one run of rows ordered top-down by Depth1.
            StrataDataTable = New dbTable(ConnectData, "SELECT Strata.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN Strata ON Points.PointId = Strata.PointId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Strata.Interpretation, Strata.Depth1", "Strata", True, False, ErrMsg)
            StrataDataTab = StrataDataTable.DataTable

            '== FieldLogs ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Field Logs")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Field logs, inclinations, hole diameters, casings and drilling observations each
            ' hang directly off a point and are ordered by depth within that point.
            FieldLogsDataTable = New dbTable(ConnectData, "SELECT FieldLogs.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN FieldLogs ON Points.PointId = FieldLogs.PointId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, FieldLogs.depth1", "FieldLogs", True, False, ErrMsg)
            FieldLogsDataTab = FieldLogsDataTable.DataTable

            '== Inclinations ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Inclinations")
                If ParentForm.Abort Then Exit Sub
            End If

            InclinationsDataTable = New dbTable(ConnectData, "SELECT Inclinations.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN Inclinations ON Points.PointId = Inclinations.PointId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Inclinations.depth", "Inclinations", True, False, ErrMsg)
            InclinationsDataTab = InclinationsDataTable.DataTable

            '== HoleDiameters ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: HoleDiameters")
                If ParentForm.Abort Then Exit Sub
            End If

            HoleDiametersDataTable = New dbTable(ConnectData, "SELECT HoleDiameters.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN HoleDiameters ON Points.PointId = HoleDiameters.PointId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, HoleDiameters.depth1", "HoleDiameters", True, False, ErrMsg)
            HoleDiametersDataTab = HoleDiametersDataTable.DataTable

            '== Casings ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Casings")
                If ParentForm.Abort Then Exit Sub
            End If

            CasingsDataTable = New dbTable(ConnectData, "SELECT Casings.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN Casings ON Points.PointId = Casings.PointId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Casings.DateStart, Casings.depth1", "Casings", True, False, ErrMsg)
            ' Casings are ordered by DateStart before depth, so casings installed at different
            ' times form separate runs.
            CasingsDataTab = CasingsDataTable.DataTable

            '== Drilling Observations ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: DrillingObservations")
                If ParentForm.Abort Then Exit Sub
            End If

            DrillingObservationsDataTable = New dbTable(ConnectData, "SELECT DrillingObservations.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN DrillingObservations ON Points.PointId = DrillingObservations.PointId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, DrillingObservations.depth", "DrillingObservations", True, False, ErrMsg)
            DrillingObservationsDataTab = DrillingObservationsDataTable.DataTable


            '== Sample Types ==========================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Sample Types Data")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Sample types use the three-way pattern together with SetupsList. The use-based
            ' branch links samples to their type and to the project setup.
            If AllCodes AndAlso SampleTypesList = "" Then
                Temp = "SELECT SampleTypes.* FROM SampleTypes WHERE SampleTypes.Setup IN (" & SetupsList & ") ORDER BY SampleTypes.Setup, SampleTypes.SampleType"
            ElseIf AllCodes AndAlso SampleTypesList <> "" Then
                Temp = "SELECT SampleTypes.* FROM SampleTypes WHERE SampleTypes.Setup IN (" & SetupsList & ") AND SampleTypes.SampleType IN (" & SampleTypesList & ") ORDER BY SampleTypes.Setup, SampleTypes.SampleType"
            Else
                Temp = "SELECT DISTINCT SampleTypes.* FROM ((Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN Samples ON Points.PointId = Samples.PointId) INNER JOIN SampleTypes ON (SampleTypes.SampleType = Samples.SampleType) AND (Projects.Setup = SampleTypes.Setup) WHERE " & _
                    PointSearchString & " ORDER BY SampleTypes.Setup, SampleTypes.SampleType"
            End If
            SampleTypesDataTable = New dbTable(ConnectData, Temp, "SampleTypes", True, False, ErrMsg)
            SampleTypesDataTab = SampleTypesDataTable.DataTable

            '== Samples ===============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Samples")
                If ParentForm.Abort Then Exit Sub
            End If

            Temp = ""
            Temp &= "SELECT" & vbNewLine
            Temp &= " Samples.*," & vbNewLine
            ' The correlated subquery adds a GenericSampleType column to each sample, looked up by
            ' the project's setup and the sample's type. If no sample type matches, the column is
            ' null.
            Temp &= " (SELECT SampleTypes.GenericSampleType FROM SampleTypes WHERE SampleTypes.Setup = Projects.Setup AND SampleTypes.SampleType = Samples.SampleType) As GenericSampleType" & vbNewLine
            Temp &= "FROM" & vbNewLine
            Temp &= " (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN Samples ON Points.PointId = Samples.PointId" & vbNewLine
            Temp &= "WHERE" & vbNewLine
            Temp &= PointSearchString & vbNewLine
            Temp &= "ORDER BY" & vbNewLine
            ' Length breaks ties between samples that start at the same depth.
            Temp &= " Projects.ProjectNo, Points.PointNo, Samples.Depth1, Samples.Length"

            SamplesDataTable = New dbTable(ConnectData, Temp, "Samples", True, False, ErrMsg)
            SamplesDataTab = SamplesDataTable.DataTable

            RockClassificationsDataTable = New dbTable(ConnectData, "SELECT RockClassifications.* FROM (Projects INNER JOIN (Points INNER JOIN Samples ON Points.PointId = Samples.PointId) ON Projects.ProjectId = Points.ProjectId) " & _
                "INNER JOIN RockClassifications ON Samples.SampleId = RockClassifications.SampleId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.depth1, RockClassifications.RockNo", "RockClassifications", True, False, ErrMsg)
            ' Rock classifications hang off samples and are ordered by sample depth and then
            ' RockNo.
            RockClassificationsDataTab = RockClassificationsDataTable.DataTable

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: ClassificationTests")
                If ParentForm.Abort Then Exit Sub
            End If

            ClassificationTestsDataTable = New dbTable(ConnectData, "SELECT ClassificationTests.* FROM (Projects INNER JOIN (Points INNER JOIN Samples ON Points.PointId = Samples.PointId) ON Projects.ProjectId = Points.ProjectId) " & _
                "INNER JOIN ClassificationTests ON Samples.SampleId = ClassificationTests.SampleId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.depth1 + Classificationtests.Distance", "ClassificationTests", True, False, ErrMsg)
            ' Tests are sorted by absolute depth: the sample top plus the test's distance into the
            ' sample. For example, a sample at 2.00 with a test at 0.35 sorts as 2.35, so tests
            ' from overlapping samples interleave correctly.
            ClassificationTestsDataTab = ClassificationTestsDataTable.DataTable

            EMMTestValuesDataTable = New dbTable(ConnectData, "SELECT EMMTestValues.* FROM ((Projects INNER JOIN (Points INNER JOIN Samples ON Points.PointId = Samples.PointId) ON Projects.ProjectId = Points.ProjectId) " & _
                "INNER JOIN ClassificationTests ON Samples.SampleId = ClassificationTests.SampleId) " & _
                "INNER JOIN EMMTestValues ON ClassificationTests.TestId = EMMTestValues.TestId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.depth1 + Classificationtests.Distance", "EMMTestValues", True, False, ErrMsg)
            ' EMM and plasticity values hang off classification tests, through TestId, and reuse
            ' the same absolute-depth ordering, so they stay in step with their parent tests.
            EMMTestValuesDataTab = EMMTestValuesDataTable.DataTable

            PlasticityTestValuesDataTable = New dbTable(ConnectData, "SELECT PlasticityTestValues.* FROM ((Projects INNER JOIN (Points INNER JOIN Samples ON Points.PointId = Samples.PointId) ON Projects.ProjectId = Points.ProjectId) " & _
                "INNER JOIN ClassificationTests ON Samples.SampleId = ClassificationTests.SampleId) " & _
                "INNER JOIN PlasticityTestValues ON ClassificationTests.TestId = PlasticityTestValues.TestId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.depth1 + Classificationtests.Distance", "PlasticityTestValues", True, False, ErrMsg)
            PlasticityTestValuesDataTab = PlasticityTestValuesDataTable.DataTable


            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Other Lab. Tests")
                If ParentForm.Abort Then Exit Sub
            End If

            ' The lab tests from here to the consolidation curves each join a test table to
            ' samples, points and projects through SampleId. Within a point they are ordered by
            ' sample number and then by the test's distance into the sample.
            LabVaneTestsDataTable = New dbTable(ConnectData, "SELECT LabVaneTests.* FROM (LabVaneTests INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (LabVaneTests.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, LabVaneTests.Distance", "LabVaneTests", True, False, ErrMsg)
            LabVaneTestsDataTab = LabVaneTestsDataTable.DataTable

            PointLoadTestsDataTable = New dbTable(ConnectData, "SELECT Pointloadtests.* FROM (Pointloadtests INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (Pointloadtests.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, Pointloadtests.Distance", "Pointloadtests", True, False, ErrMsg)
            PointLoadTestsDataTab = PointLoadTestsDataTable.DataTable

            DSSTestsDataTable = New dbTable(ConnectData, "SELECT Dsstests.* FROM (Dsstests INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (Dsstests.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, Dsstests.Distance", "DSSTests", True, False, ErrMsg)
            DSSTestsDataTab = DSSTestsDataTable.DataTable

            DSSTestValuesDataTable = New dbTable(ConnectData, "SELECT DsstestValues.* FROM (DsstestValues INNER JOIN (((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) INNER JOIN Dsstests ON (Dsstests.SampleId = Samples.SampleId)) ON (DsstestValues.TestId = Dsstests.TestId)) WHERE " & _
                PointSearchString & " ORDER BY Points.PointNo, Samples.SampleNo, Dsstests.Distance, DsstestValues.Ttime", "DSSTestValues", True, False, ErrMsg)
            ' DSS test values are ordered down to Ttime within each test.
            DSSTestValuesDataTab = DSSTestValuesDataTable.DataTable

            ShearBoxTestsDataTable = New dbTable(ConnectData, "SELECT ShearBoxTests.* FROM (ShearBoxTests INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (ShearBoxTests.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, ShearBoxTests.Distance", "ShearBoxTests", True, False, ErrMsg)
            ShearBoxTestsDataTab = ShearBoxTestsDataTable.DataTable

            ShearBoxTestValuesDataTable = New dbTable(ConnectData, "SELECT ShearboxtestValues.* FROM ((Shearboxtests INNER JOIN ShearboxtestValues ON (ShearboxtestValues.TestId = Shearboxtests.TestId)) INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (ShearBoxTests.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, Shearboxtests.Distance, ShearboxtestValues.ValueNo", "ShearBoxTestValues", True, False, ErrMsg)
            ' Shear box values reach a sample only through their parent test, and are numbered by
            ' ValueNo within each test.
            ShearBoxTestValuesDataTab = ShearBoxTestValuesDataTable.DataTable

            SwellTestsDataTable = New dbTable(ConnectData, "SELECT SwellTests.* FROM (SwellTests INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (SwellTests.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, SwellTests.Distance", "SwellTests", True, False, ErrMsg)
            SwellTestsDataTab = SwellTestsDataTable.DataTable

            AbrasionTestsDataTable = New dbTable(ConnectData, "SELECT AbrasionTests.* FROM (AbrasionTests INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (AbrasionTests.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, AbrasionTests.Distance", "AbrasionTests", True, False, ErrMsg)
            AbrasionTestsDataTab = AbrasionTestsDataTable.DataTable

            BrazilianTestsDataTable = New dbTable(ConnectData, "SELECT Braziliantests.* FROM (Braziliantests INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (BrazilianTests.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, Braziliantests.Distance", "BrazilianTests", True, False, ErrMsg)
            BrazilianTestsDataTab = BrazilianTestsDataTable.DataTable

            UCTDataTable = New dbTable(ConnectData, "SELECT UCTData.* FROM (UCTData INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (UCTData.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, UCTData.Distance", "UCTData", True, False, ErrMsg)
            UCTDataTab = UCTDataTable.DataTable

            UCTValuesDataTable = New dbTable(ConnectData, "SELECT UctValues.* FROM ((UctData INNER JOIN UctValues ON (UctValues.TestId = UctData.TestId)) INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (UCTData.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, UctData.Distance, UctValues.[Sequence]", "UCTValues", True, False, ErrMsg)
            ' UCT values follow the same parent-test route and are sorted by Sequence.
            UCTValuesDataTab = UCTValuesDataTable.DataTable

            TriaxialTestsDataTable = New dbTable(ConnectData, "SELECT TriaxialTests.* FROM (TriaxialTests INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (TriaxialTests.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, TriaxialTests.Distance", "TriaxialTests", True, False, ErrMsg)
            TriaxialTestsDataTab = TriaxialTestsDataTable.DataTable

            TriaxialTestStagesDataTable = New dbTable(ConnectData, "SELECT Triaxialteststages.* FROM ((Triaxialtests INNER JOIN Triaxialteststages ON (Triaxialteststages.TestId = Triaxialtests.TestId)) INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (TriaxialTests.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, Triaxialtests.Distance, Triaxialteststages.Stage", "TriaxialTestStages", True, False, ErrMsg)
            ' Triaxial results form three levels. Tests link to samples, stages link to tests
            ' through TestId, and curves link to stages through StageId. Curves are ordered by
            ' stage and then ScNo.
            TriaxialTestStagesDataTab = TriaxialTestStagesDataTable.DataTable

            TriaxialTestCurvesDataTable = New dbTable(ConnectData, "SELECT TriaxialtestCurves.* FROM ((Triaxialtests INNER JOIN (Triaxialteststages INNER JOIN TriaxialtestCurves ON (TriaxialtestCurves.StageId = Triaxialteststages.StageId)) ON (Triaxialteststages.TestId = Triaxialtests.TestId)) INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (TriaxialTests.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, Triaxialtests.Distance, Triaxialteststages.Stage, TriaxialtestCurves.ScNo", "TriaxialTestCurves", True, False, ErrMsg)
            TriaxialTestCurvesDataTab = TriaxialTestCurvesDataTable.DataTable

            ConsolidationTestsDataTable = New dbTable(ConnectData, "SELECT ConsolIdationtests.* FROM (ConsolIdationtests INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (ConsolidationTests.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Points.PointNo, Samples.SampleNo, ConsolIdationtests.Distance", "ConsolidationTests", True, False, ErrMsg)
            ConsolidationTestsDataTab = ConsolidationTestsDataTable.DataTable

            ConsolidationTestCurvesDataTable = New dbTable(ConnectData, "SELECT ConsolIdationtestCurves.* FROM ((ConsolIdationtests INNER JOIN ConsolIdationtestCurves ON (ConsolIdationtestCurves.TestId = ConsolIdationtests.TestId)) INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Samples ON (Samples.PointId = Points.PointId)) ON (ConsolidationTests.SampleId = Samples.SampleId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, ConsolIdationtests.Distance, ConsolIdationtestCurves.Step", "ConsolidationTestCurves", True, False, ErrMsg)
            ' Consolidation curves are ordered by Step within each test.
            ConsolidationTestCurvesDataTab = ConsolidationTestCurvesDataTable.DataTable

            '== Fissures ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Fissures")
                If ParentForm.Abort Then Exit Sub
            End If

            FissuresDataTable = New dbTable(ConnectData, "SELECT Fissures.* FROM (Projects INNER JOIN (Points INNER JOIN Samples ON Points.PointId = Samples.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN Fissures ON Samples.SampleId = Fissures.SampleId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.depth1 + Fissures.Distance", "Fissures", True, False, ErrMsg)
            ' Fissures use the absolute-depth ordering, sample depth plus distance, like the
            ' classification tests.
            FissuresDataTab = FissuresDataTable.DataTable

            '== Indurations ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Indurations")
                If ParentForm.Abort Then Exit Sub
            End If

            IndurationsDataTable = New dbTable(ConnectData, "SELECT Indurations.* FROM (Projects INNER JOIN (Points INNER JOIN Samples ON Points.PointId = Samples.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN Indurations ON Samples.SampleId = Indurations.SampleId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.depth1 + Indurations.Distance", "Indurations", True, False, ErrMsg)
            IndurationsDataTab = IndurationsDataTable.DataTable

            '== GrainSizes ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: GrainSizes")
                If ParentForm.Abort Then Exit Sub
            End If

            GrainSizesDataTable = New dbTable(ConnectData, "SELECT GrainSizes.* FROM (Projects INNER JOIN (Points INNER JOIN Samples ON Points.PointId = Samples.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN GrainSizes ON Samples.SampleId = GrainSizes.SampleId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.depth1", "GrainSizes", True, False, ErrMsg)
            ' Grain size data has three levels. GrainSizes belong to samples, GrainSizeTests
            ' belong to a grain size through GrainSizeId, and GrainSizeValues belong to a test.
            GrainSizesDataTab = GrainSizesDataTable.DataTable

            '== GrainSizeTests ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: GrainSizeTests")
                If ParentForm.Abort Then Exit Sub
            End If

            GrainSizeTestsDataTable = New dbTable(ConnectData, "SELECT GrainSizeTests.* FROM ((Projects INNER JOIN (Points INNER JOIN Samples ON Points.PointId = Samples.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN GrainSizes ON Samples.SampleId = GrainSizes.SampleId) INNER JOIN GrainSizeTests ON GrainSizes.GrainSizeId = GrainSizeTests.GrainSizeId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, GrainSizeTests.TestNo ", "GrainSizeTests", True, False, ErrMsg)
            GrainSizeTestsDataTab = GrainSizeTestsDataTable.DataTable

            '== GrainSizeValues ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: GrainSizeValues")
                If ParentForm.Abort Then Exit Sub
            End If

            GrainSizeValuesDataTable = New dbTable(ConnectData, "SELECT GrainSizeValues.* FROM ((Projects INNER JOIN (Points INNER JOIN Samples ON Points.PointId = Samples.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN (GrainSizes INNER JOIN GrainSizeTests ON GrainSizes.GrainSizeId = GrainSizeTests.GrainSizeId) ON Samples.SampleId = GrainSizes.SampleId) " & _
                "INNER JOIN GrainSizeValues ON GrainSizeTests.TestId = GrainSizeValues.TestId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, GrainSizeTests.TestNo, GrainSizeValues.Diameter", "GrainSizeValues", True, False, ErrMsg)
            ' Values are ordered by diameter within each test, which is the order in which a
            ' grading curve is read.
            GrainSizeValuesDataTab = GrainSizeValuesDataTable.DataTable

            '== Hydrometers ================================================================================================================

            If AllCodes And HydrometersList = "" Then
                ' The plain And here gives the same result as AndAlso, because both operands are
                ' simple tests with no side effects. Hydrometers use the three-way pattern.
                Temp = "SELECT Hydrometers.* FROM Hydrometers ORDER BY Hydrometers.Hydrometer"
            ElseIf AllCodes And HydrometersList <> "" Then
                Temp = "SELECT Hydrometers.* FROM Hydrometers WHERE Hydrometers.HydrometerId IN (" & HydrometersList & ") ORDER BY Hydrometers.Hydrometer"
            Else
                Temp = ""
                Temp &= "SELECT DISTINCT" & vbNewLine
                Temp &= "  Hydrometers.*" & vbNewLine
                Temp &= "FROM" & vbNewLine
                Temp &= "  (Hydrometers" & vbNewLine
                ' In the use-based branch, hydrometers are found through the grain size tests of
                ' samples of the selected points, matched on HydrometerId.
                Temp &= "  INNER Join((((Projects" & vbNewLine
                Temp &= "  INNER Join Points ON (Points.ProjectId = Projects.ProjectId))" & vbNewLine
                Temp &= "  INNER Join Samples ON (Samples.PointId = Points.PointId))" & vbNewLine
                Temp &= "  INNER Join GrainSizes ON (GrainSizes.SampleId = Samples.SampleId))" & vbNewLine
                Temp &= "  INNER Join GrainSizeTests ON (GrainSizeTests.GrainSizeId = GrainSizes.GrainSizeId)) ON (GrainSizeTests.HydrometerId = Hydrometers.HydrometerId))" & vbNewLine
                Temp &= "WHERE " & PointSearchString & vbNewLine
                Temp &= "ORDER BY Hydrometers.Hydrometer"
            End If
            HydrometersDataTable = New dbTable(ConnectData, Temp, "Hydrometers", True, False, ErrMsg)
            HydrometersDataTab = HydrometersDataTable.DataTable

            '== ProctorTests ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: ProctorTests")
                If ParentForm.Abort Then Exit Sub
            End If

            ProctorTestsDataTable = New dbTable(ConnectData, "SELECT ProctorTests.* FROM (Projects INNER JOIN (Points INNER JOIN Samples ON Points.PointId = Samples.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN ProctorTests ON Samples.SampleId = ProctorTests.SampleId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo", "ProctorTests", True, False, ErrMsg)
            ' Proctor tests hang off samples, and their values, loaded next, are ordered by
            ' ValueNo within each test.
            ProctorTestsDataTab = ProctorTestsDataTable.DataTable

            '== ProctorTestValues =============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: ProctorTestValues")
                If ParentForm.Abort Then Exit Sub
            End If

            ProctorTestValuesDataTable = New dbTable(ConnectData, "SELECT ProctorTestValues.* FROM ((Projects INNER JOIN (Points INNER JOIN Samples ON Points.PointId = Samples.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN ProctorTests ON Samples.SampleId = ProctorTests.SampleId) " & _
                "INNER JOIN ProctorTestValues ON ProctorTests.TestId = ProctorTestValues.TestId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, ProctorTestValues.ValueNo", "ProctorTestValues", True, False, ErrMsg)
            ProctorTestValuesDataTab = ProctorTestValuesDataTable.DataTable

            '== VibrationTests ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: VibrationTests")
                If ParentForm.Abort Then Exit Sub
            End If

            VibrationTestsDataTable = New dbTable(ConnectData, "SELECT VibrationTests.* FROM (Projects INNER JOIN (Points INNER JOIN Samples ON Points.PointId = Samples.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN VibrationTests ON Samples.SampleId = VibrationTests.SampleId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo", "VibrationTests", True, False, ErrMsg)
            ' Vibration tests and their values are laid out the same way as the Proctor tables.
            VibrationTestsDataTab = VibrationTestsDataTable.DataTable

            '== VibrationTestValues ==========================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: VibrationTestValues")
                If ParentForm.Abort Then Exit Sub
            End If

            VibrationTestValuesDataTable = New dbTable(ConnectData, "SELECT VibrationTestValues.* FROM ((Projects INNER JOIN (Points INNER JOIN Samples ON Points.PointId = Samples.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN VibrationTests ON Samples.SampleId = VibrationTests.SampleId) " & _
                "INNER JOIN VibrationTestValues ON VibrationTests.TestId = VibrationTestValues.TestId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Samples.SampleNo, VibrationTestValues.ValueNo", "VibrationTestValues", True, False, ErrMsg)
            VibrationTestValuesDataTab = VibrationTestValuesDataTable.DataTable

            '== Vibration Forms ================================================================================================================

            If AllCodes And VibrationFormsList = "" Then
                Temp = "SELECT VibrationForms.* FROM VibrationForms ORDER BY VibrationForms.FormName"
            ElseIf AllCodes And VibrationFormsList <> "" Then
                ' Vibration forms use the three-way pattern. The use-based branch finds forms
                ' through the FormId of vibration tests on the selected points' samples.
                Temp = "SELECT VibrationForms.* FROM VibrationForms WHERE VibrationForms.FormId IN (" & VibrationFormsList & ") ORDER BY VibrationForms.FormName"
            Else
                Temp = ""
                Temp &= "SELECT DISTINCT" & vbNewLine
                Temp &= "  VibrationForms.*" & vbNewLine
                Temp &= "FROM" & vbNewLine
                Temp &= "  (Vibrationforms" & vbNewLine
                Temp &= "  INNER Join(((Projects" & vbNewLine
                Temp &= "  INNER Join Points ON (Points.ProjectId = Projects.ProjectId))" & vbNewLine
                Temp &= "  INNER Join Samples ON (Samples.PointId = Points.PointId))" & vbNewLine
                Temp &= "  INNER Join VibrationTests ON (VibrationTests.SampleId = Samples.SampleId)) ON (VibrationTests.FormId = Vibrationforms.FormId))" & vbNewLine
                Temp &= "WHERE " & PointSearchString & vbNewLine
                Temp &= "ORDER BY VibrationForms.FormName"
            End If
            VibrationFormsDataTable = New dbTable(ConnectData, Temp, "VibrationForms", True, False, ErrMsg)
            VibrationFormsDataTab = VibrationFormsDataTable.DataTable


            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: InsituVaneTests")
                If ParentForm.Abort Then Exit Sub
            End If

            ' In-situ vane tests are tied directly to points, not samples, and are ordered by
            ' depth.
            InsituVaneTestsDataTable = New dbTable(ConnectData, "SELECT InsituVaneTests.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN InsituVaneTests ON Points.PointId = InsituVaneTests.PointId Where " & _
            PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, InsituVaneTests.Depth", "InsituVaneTests", True, False, ErrMsg)
            InsituVaneTestsDataTab = InsituVaneTestsDataTable.DataTable

            ' All vanes are loaded whatever the selection. The vane codes, loaded next, are
            ' limited only to the setups in SetupsList.
            VanesDataTable = New dbTable(ConnectData, _
            "SELECT Vanes.* FROM Vanes ORDER BY Vanes.Vane", "Vanes", False, False, ErrMsg)
            VanesDataTab = VanesDataTable.DataTable

            VaneCodesDataTable = New dbTable(ConnectData, _
            "SELECT VaneCodes.* FROM VaneCodes WHERE VaneCodes.Setup IN (" & SetupsList & ") ORDER BY VaneCodes.Vanecode", "VaneCodes", False, False, ErrMsg)
            VaneCodesDataTab = VaneCodesDataTable.DataTable

            '== SPT Data ================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: SPTData")
                If ParentForm.Abort Then Exit Sub
            End If

            SPTDataTable = New dbTable(ConnectData, "SELECT SPTData.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN SPTData ON Points.PointId = SPTData.PointId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, SPTData.Depth", "SPTData", True, False, ErrMsg)
            ' SPT data and penetration tests attach directly to points and are ordered by depth.
            SPTDataTab = SPTDataTable.DataTable

            '== Penetration Tests ==========================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: PenetrationTests")
                If ParentForm.Abort Then Exit Sub
            End If

            PenetrationTestsDataTable = New dbTable(ConnectData, "SELECT PenetrationTests.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN PenetrationTests ON Points.PointId = PenetrationTests.PointId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, PenetrationTests.Depth", "PenetrationTests", True, False, ErrMsg)
            PenetrationTestsDataTab = PenetrationTestsDataTable.DataTable

            '== CPTCones =============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: CPTCones")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Cones are found through the pushes of the selected points. DISTINCT gives each cone
            ' once, even when it was used for many pushes.
            CPTConesDataTable = New dbTable(ConnectData, "SELECT DISTINCT CPTCones.* FROM (CPTCones INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN CPTPush ON (CPTPush.PointId = Points.PointId)) ON (CPTPush.Cone = CPTCones.Cone)) WHERE " & _
                PointSearchString & " ORDER BY CPTCones.Cone", "CPTCones", True, False, ErrMsg)
            CPTConesDataTab = CPTConesDataTable.DataTable

            '== CPTPushSummaries =============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: CPTPushes")
                If ParentForm.Abort Then Exit Sub
            End If

            CPTPushDataTable = New dbTable(ConnectData, "SELECT CPTPush.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN CPTPush ON Points.PointId = CPTPush.PointID WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, CPTPush.TestNo", "CPTPush", True, False, ErrMsg)
            ' Pushes are ordered by TestNo within each point, and the CPT and DPT readings, loaded
            ' next, reach a point through their push's TestId.
            CPTPushDataTab = CPTPushDataTable.DataTable

            '== CPT Data =============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: CPTData")
                If ParentForm.Abort Then Exit Sub
            End If

            CPTDataTable = New dbTable(ConnectData, "SELECT CPTData.* FROM Projects INNER JOIN (Points INNER JOIN (CPTPush INNER JOIN CPTData ON CPTPush.TestId = CPTData.TestId) ON Points.PointId = CPTPush.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, CPTData.Depth", "CPTData", True, False, ErrMsg)
            CPTDataTab = CPTDataTable.DataTable

            DPTDataTable = New dbTable(ConnectData, "SELECT DPTData.* FROM Projects INNER JOIN (Points INNER JOIN (CPTPush INNER JOIN DPTData ON CPTPush.TestId = DPTData.TestId) ON Points.PointId = CPTPush.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, DPTData.Depth, DPTData.TimeStamp", "DPTData", True, False, ErrMsg)
            ' DPT readings at the same depth are further ordered by TimeStamp.
            DPTDataTab = DPTDataTable.DataTable

            '== CPT Settings =============================================================================================================

            CPTSettingsDataTable = New dbTable(ConnectData, "SELECT CPTSettings.* FROM Projects INNER JOIN CPTSettings ON Projects.ProjectId = CPTSettings.ProjectId WHERE " & _
                ProjectSearchString, "CPTSettings", True, False, ErrMsg)
            ' CPT settings and acceptance criteria are project-level and filter with the project
            ' fragment, even when specific points were selected.
            CPTSettingsDataTab = CPTSettingsDataTable.DataTable

            '== CPT Acceptance Criteria ===============================================================================================

            CPTAcceptanceCriteriaDataTable = New dbTable(ConnectData, "SELECT CPTAcceptanceCriteria.* FROM Projects INNER JOIN CPTAcceptanceCriteria ON Projects.ProjectId = CPTAcceptanceCriteria.ProjectId WHERE " & _
                ProjectSearchString & " ORDER BY CPTacceptancecriteria.Interpretation, CPTacceptancecriteria.LayerNo, CPTacceptancecriteria.Station1", "CPTAcceptanceCriteria", True, False, ErrMsg)
            ' Criteria are ordered by interpretation, layer number and then Station1.
            CPTAcceptanceCriteriaDataTab = CPTAcceptanceCriteriaDataTable.DataTable

            '== GLogs =================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: GLogs")
                If ParentForm.Abort Then Exit Sub
            End If

            GLogsDataTable = New dbTable(ConnectData, "SELECT GLogs.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN GLogs ON Points.PointId = GLogs.PointID WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, GLogs.LogGroup, GLogs.Log", "GLogs", True, False, ErrMsg)
            ' Geophysical logs are grouped by LogGroup and Log within each point. Their values and
            ' features, loaded next, reach a point through LogId and are ordered by depth.
            GLogsDataTab = GLogsDataTable.DataTable

            GLogValuesDataTable = New dbTable(ConnectData, "SELECT GLogValues.* FROM Projects INNER JOIN (Points INNER JOIN (GLogs INNER JOIN GLogValues ON GLogs.LogId = GLogValues.LogId) ON Points.PointId = GLogs.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, GLogs.LogGroup, GLogs.Log, GLogValues.Depth", "GLogValues", True, False, ErrMsg)
            GLogValuesDataTab = GLogValuesDataTable.DataTable

            GLogFeaturesDataTable = New dbTable(ConnectData, "SELECT GLogFeatures.* FROM Projects INNER JOIN (Points INNER JOIN (GLogs INNER JOIN GLogFeatures ON GLogs.LogId = GLogFeatures.LogId) ON Points.PointId = GLogs.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, GLogs.LogGroup, GLogs.Log, GLogFeatures.Depth", "GLogFeatures", True, False, ErrMsg)
            GLogFeaturesDataTab = GLogFeaturesDataTable.DataTable

            '== Point Summary ==========================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Point Summaries")
                If ParentForm.Abort Then Exit Sub
            End If

            PointSummaryDataTable = New dbTable(ConnectData, "SELECT PointSummary.* FROM Projects INNER JOIN (Points INNER JOIN PointSummary ON Points.PointId = PointSummary.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, PointSummary.Depth1", "PointSummary", True, False, ErrMsg)
            ' Point summaries are ordered by Depth1 within each point.
            PointSummaryDataTab = PointSummaryDataTable.DataTable

            '== Intakes ============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Intakes")
                If ParentForm.Abort Then Exit Sub
            End If

            IntakesDataTable = New dbTable(ConnectData, "SELECT Intakes.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN Intakes ON Points.PointId = Intakes.PointId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Intakes.IntakeNo", "Intakes", True, False, ErrMsg)
            ' Intakes are numbered per point. Water levels, pumping tests, grouting, measuring
            ' points and amber values below all reach a point through IntakeId.
            IntakesDataTab = IntakesDataTable.DataTable

            '== Water Levels ============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Water Level Categories")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Water level categories use the three-way pattern. Extremes, methods and situations
            ' below follow the same pattern.
            If AllCodes And WaterLevelCategoriesList = "" Then
                Temp = "SELECT WaterLevelCategories.* FROM WaterLevelCategories ORDER BY WaterLevelCategories.CategoryId"
            ElseIf AllCodes And WaterLevelCategoriesList <> "" Then
                Temp = "SELECT WaterLevelCategories.* FROM WaterLevelCategories WHERE WaterLevelCategories.CategoryId IN (" & WaterLevelCategoriesList & ") ORDER BY WaterLevelCategories.CategoryId"
            Else
                ' The use-based query applies the same quality filter as the water level table
                ' itself, so the loaded categories match the levels that are actually loaded.
                ' QualityId <> '0' is unknown for a null QualityId, so the explicit IS NULL is
                ' needed to keep levels that have no quality set.
                Temp = "SELECT DISTINCT Waterlevelcategories.* FROM ((Projects INNER JOIN (Points INNER JOIN Intakes ON (Points.PointId = Intakes.PointId)) ON (Projects.ProjectId = Points.ProjectId)) " & _
                    "INNER JOIN (Waterlevelcategories INNER JOIN Waterlevels ON (Waterlevels.CategoryId = Waterlevelcategories.CategoryId)) ON (Intakes.IntakeId = WaterLevels.IntakeId)) WHERE " & _
                    PointSearchString & " AND (Waterlevels.QualityId <> '0' OR Waterlevels.QualityId IS NULL)"
            End If
            WaterLevelCategoriesDataTable = New dbTable(ConnectData, Temp, "WaterLevelCategories", True, False, ErrMsg)
            WaterLevelCategoriesDataTab = WaterLevelCategoriesDataTable.DataTable

            '== Water Level Extremes ====================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Water Level Extremes")
                If ParentForm.Abort Then Exit Sub
            End If

            If AllCodes And WaterLevelExtremesList = "" Then
                Temp = "SELECT WaterLevelExtremes.* FROM WaterLevelExtremes ORDER BY WaterLevelExtremes.ExtremeId"
            ElseIf AllCodes And WaterLevelExtremesList <> "" Then
                Temp = "SELECT WaterLevelExtremes.* FROM WaterLevelExtremes WHERE WaterLevelExtremes.ExtremeId IN (" & WaterLevelExtremesList & ") ORDER BY WaterLevelExtremes.ExtremeId"
            Else
                ' Extremes in use are found through the ExtremeId of the quality-filtered water
                ' levels.
                Temp = "SELECT DISTINCT WaterLevelExtremes.* FROM ((Projects INNER JOIN (Points INNER JOIN Intakes ON (Points.PointId = Intakes.PointId)) ON (Projects.ProjectId = Points.ProjectId)) " & _
                    "INNER JOIN (WaterLevelExtremes INNER JOIN Waterlevels ON (Waterlevels.ExtremeId = WaterLevelExtremes.ExtremeId)) ON (Intakes.IntakeId = WaterLevels.IntakeId)) WHERE " & _
                    PointSearchString & " AND (Waterlevels.QualityId <> '0' OR Waterlevels.QualityId IS NULL)"
            End If
            WaterLevelExtremesDataTable = New dbTable(ConnectData, Temp, "WaterLevelExtremes", True, False, ErrMsg)
            WaterLevelExtremesDataTab = WaterLevelExtremesDataTable.DataTable

            '== Water Level Methods =====================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Water Level Methods")
                If ParentForm.Abort Then Exit Sub
            End If

            If AllCodes And WaterLevelMethodsList = "" Then
                Temp = "SELECT WaterLevelMethods.* FROM WaterLevelMethods ORDER BY WaterLevelMethods.MethodId"
            ElseIf AllCodes And WaterLevelMethodsList <> "" Then
                Temp = "SELECT WaterLevelMethods.* FROM WaterLevelMethods WHERE WaterLevelMethods.MethodId IN (" & WaterLevelMethodsList & ") ORDER BY WaterLevelMethods.MethodId"
            Else
                ' Methods in use are found through the MethodId of the quality-filtered water
                ' levels.
                Temp = "SELECT DISTINCT WaterLevelMethods.* FROM ((Projects INNER JOIN (Points INNER JOIN Intakes ON (Points.PointId = Intakes.PointId)) ON (Projects.ProjectId = Points.ProjectId)) " & _
                    "INNER JOIN (WaterLevelMethods INNER JOIN Waterlevels ON (Waterlevels.MethodId = WaterLevelMethods.MethodId)) ON (Intakes.IntakeId = WaterLevels.IntakeId)) WHERE " & _
                    PointSearchString & " AND (Waterlevels.QualityId <> '0' OR Waterlevels.QualityId IS NULL)"
            End If
            WaterLevelMethodsDataTable = New dbTable(ConnectData, Temp, "WaterLevelMethods", True, False, ErrMsg)
            WaterLevelMethodsDataTab = WaterLevelMethodsDataTable.DataTable

            '== Water Level Situations =====================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Water Level Situations")
                If ParentForm.Abort Then Exit Sub
            End If

            If AllCodes And WaterLevelSituationsList = "" Then
                Temp = "SELECT WaterLevelSituations.* FROM WaterLevelSituations ORDER BY WaterLevelSituations.SituationId"
            ElseIf AllCodes And WaterLevelSituationsList <> "" Then
                Temp = "SELECT WaterLevelSituations.* FROM WaterLevelSituations WHERE WaterLevelSituations.SituationId IN (" & WaterLevelSituationsList & ") ORDER BY WaterLevelSituations.SituationId"
            Else
                ' Situations in use are found through the SituationId of the quality-filtered
                ' water levels.
                Temp = "SELECT DISTINCT WaterLevelSituations.* FROM ((Projects INNER JOIN (Points INNER JOIN Intakes ON (Points.PointId = Intakes.PointId)) ON (Projects.ProjectId = Points.ProjectId)) " & _
                    "INNER JOIN (WaterLevelSituations INNER JOIN Waterlevels ON (Waterlevels.SituationId = WaterLevelSituations.SituationId)) ON (Intakes.IntakeId = WaterLevels.IntakeId)) WHERE " & _
                    PointSearchString & " AND (Waterlevels.QualityId <> '0' OR Waterlevels.QualityId IS NULL)"
            End If
            WaterLevelSituationsDataTable = New dbTable(ConnectData, Temp, "WaterLevelSituations", True, False, ErrMsg)
            WaterLevelSituationsDataTab = WaterLevelSituationsDataTable.DataTable

            '== WaterLevels ====================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: WaterLevels")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Levels whose QualityId is '0' are left out, and levels with no QualityId are kept.
            ' The rest are ordered by intake and then time, so each intake's series is in
            ' chronological order.
            WaterLevelsDataTable = New dbTable(ConnectData, "SELECT WaterLevels.* FROM (Projects INNER JOIN (Points INNER JOIN Intakes ON Points.PointId = Intakes.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN WaterLevels ON Intakes.IntakeId = WaterLevels.IntakeId WHERE " & _
                PointSearchString & " AND (Waterlevels.QualityId <> '0' OR Waterlevels.QualityId IS NULL) ORDER BY Projects.ProjectNo, Points.PointNo, Intakes.Intake, WaterLevels.Time", "WaterLevels", True, False, ErrMsg)
            WaterLevelsDataTab = WaterLevelsDataTable.DataTable

            '== Pumping Tests =======================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: PumpingTests")
                If ParentForm.Abort Then Exit Sub
            End If

            PumpingTestsDataTable = New dbTable(ConnectData, "SELECT Pumpingtests.* FROM (Pumpingtests INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Intakes ON (Intakes.PointId = Points.PointId)) ON (Pumpingtests.IntakeId = Intakes.IntakeId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Intakes.IntakeNo, Pumpingtests.StartDate", "Pumpingtests", True, False, ErrMsg)
            ' Pumping tests hang off intakes and are ordered by start date within each intake.
            PumpingTestsDataTab = PumpingTestsDataTable.DataTable

            '== Intake Abandon Grouting =============================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: IntakeAbandonGrouting")
                If ParentForm.Abort Then Exit Sub
            End If

            IntakeAbandonGroutingDataTable = New dbTable(ConnectData, "SELECT IntakeAbandonGrouting.* FROM (IntakeAbandonGrouting INNER JOIN ((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN Intakes ON (Intakes.PointId = Points.PointId)) ON (IntakeAbandonGrouting.IntakeId = Intakes.IntakeId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Intakes.IntakeNo, IntakeAbandonGrouting.Depth1", "IntakeAbandonGrouting", True, False, ErrMsg)
            ' Intake abandon grouting is ordered by Depth1 within each intake, and its MaterialId
            ' also feeds the backfill material lookup below.
            IntakeAbandonGroutingDataTab = IntakeAbandonGroutingDataTable.DataTable

            '== Water Level MPs ============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: WaterLevelMPs")
                If ParentForm.Abort Then Exit Sub
            End If

            WaterLevelMPsDataTable = New dbTable(ConnectData, "SELECT WaterLevelMPs.* FROM (Projects INNER JOIN (Points INNER JOIN Intakes ON Points.PointId = Intakes.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN WaterLevelMPs ON Intakes.IntakeId = WaterLevelMPs.IntakeId WHERE " & _
                PointSearchString & " Order By Projects.ProjectNo, Points.PointNo, Intakes.Intake, WaterLevelMPs.MPNo", "WaterLevelMPs", True, False, ErrMsg)
            ' Measuring points are numbered by MPNo, and amber values, loaded next, are ordered by
            ' Sequence, each within an intake.
            WaterLevelMPsDataTab = WaterLevelMPsDataTable.DataTable

            '== Water Level AmberValues ============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: WaterLevelAmberValues")
                If ParentForm.Abort Then Exit Sub
            End If

            WaterLevelAmberValuesDataTable = New dbTable(ConnectData, "SELECT WaterLevelAmberValues.* FROM (Projects INNER JOIN (Points INNER JOIN Intakes ON Points.PointId = Intakes.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN WaterLevelAmberValues ON Intakes.IntakeId = WaterLevelAmberValues.IntakeId WHERE " & _
                PointSearchString & " Order By Projects.ProjectNo, Points.PointNo, Intakes.Intake, WaterLevelAmberValues.Sequence", "WaterLevelAmberValues", True, False, ErrMsg)
            WaterLevelAmberValuesDataTab = WaterLevelAmberValuesDataTable.DataTable

            '== Point Permits ========================================================================================================


            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Point Permits")
                If ParentForm.Abort Then Exit Sub
            End If


            PointPermitsDataTable = New dbTable(ConnectData, "SELECT PointPermits.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN PointPermits ON Points.PointId = PointPermits.PointId WHERE " & _
                PointSearchString & " Order By Projects.ProjectNo, Points.PointNo, PointPermits.StartDate", "PointPermits", True, False, ErrMsg)
            ' Point permits and water volumes attach directly to points and are ordered by their
            ' start dates.
            PointPermitsDataTab = PointPermitsDataTable.DataTable

            '== Water Volumes ============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: WaterVolumes")
                If ParentForm.Abort Then Exit Sub
            End If

            WaterVolumesDataTable = New dbTable(ConnectData, "SELECT WaterVolumes.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN WaterVolumes ON Points.PointId = WaterVolumes.PointId WHERE " & _
                PointSearchString & " Order By Projects.ProjectNo, Points.PointNo, WaterVolumes.DateStart", "WaterVolumes", True, False, ErrMsg)
            WaterVolumesDataTab = WaterVolumesDataTable.DataTable

            '== Backfill Materials ============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: BackFill Materials")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Backfill materials use the three-way pattern. The list branch filters on MaterialId
            ' but sorts by material name.
            If AllCodes And BackFillMaterialList = "" Then
                Temp = "SELECT BackFillMaterial.* FROM BackFillMaterial ORDER BY BackFillMaterial.Material"
            ElseIf AllCodes And BackFillMaterialList <> "" Then
                Temp = "SELECT BackFillMaterial.* FROM BackFillMaterial WHERE BackFillMaterial.MaterialId IN (" & BackFillMaterialList & ") ORDER BY BackFillMaterial.Material"
            Else
                ' The use-based query combines materials used in point backfill with materials
                ' used in intake abandon grouting, and UNION removes the overlap.
                Temp = ""
                Temp &= "SELECT DISTINCT" & vbNewLine
                Temp &= "  Backfillmaterial.*" & vbNewLine
                Temp &= "FROM" & vbNewLine
                Temp &= "  (Backfillmaterial" & vbNewLine
                Temp &= "  INNER JOIN ((Projects" & vbNewLine
                Temp &= "  INNER JOIN Points ON (Projects.ProjectId = Points.ProjectId))" & vbNewLine
                Temp &= "  INNER JOIN Backfill ON (Points.PointId = BackFill.PointId)) ON (BackFillMaterial.MaterialId = BackFill.MaterialId))" & vbNewLine
                Temp &= "WHERE " & PointSearchString & vbNewLine
                Temp &= "UNION" & vbNewLine
                Temp &= "SELECT DISTINCT" & vbNewLine
                Temp &= "  Backfillmaterial.*" & vbNewLine
                Temp &= "FROM" & vbNewLine
                Temp &= "  (Backfillmaterial" & vbNewLine
                Temp &= "  INNER JOIN (((Projects" & vbNewLine
                Temp &= "  INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId))" & vbNewLine
                Temp &= "  INNER JOIN Intakes ON (Intakes.PointId = Points.PointId))" & vbNewLine
                Temp &= "  INNER JOIN IntakeAbandonGrouting ON (IntakeAbandonGrouting.IntakeId = Intakes.IntakeId)) ON ([IntakeAbandonGrouting].[MaterialId] = [Backfillmaterial].[MaterialId]))" & vbNewLine
                Temp &= "WHERE " & PointSearchString & vbNewLine
                ' ORDER BY 1 sorts the UNION result by its first column, which is the first column
                ' of Backfillmaterial as defined in the database.
                Temp &= "ORDER BY 1"
            End If
            BackFillMaterialDataTable = New dbTable(ConnectData, Temp, "BackFillMaterial", True, False, ErrMsg)
            BackFillMaterialDataTab = BackFillMaterialDataTable.DataTable

            '== Backfill ============================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: BackFill")
                If ParentForm.Abort Then Exit Sub
            End If

            BackFillDataTable = New dbTable(ConnectData, "SELECT BackFill.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN BackFill ON Points.PointId = BackFill.PointId WHERE " & _
                PointSearchString & " Order By Projects.ProjectNo, Points.PointNo, BackFill.Depth1", "BackFill", True, False, ErrMsg)
            ' Backfill rows are ordered by Depth1 within each point.
            BackFillDataTab = BackFillDataTable.DataTable

            '== Analysis Media ======================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisMedia")
                If ParentForm.Abort Then Exit Sub
            End If

            ' The analysis code tables use the two-branch pattern and filter with the sample
            ' fragment. With AllCodes and an empty list, only media used by the selected analysis
            ' samples are loaded.
            If AllCodes And AnalysisMediaList <> "" Then
                Temp = "SELECT AnalysisMedia.* FROM AnalysisMedia WHERE AnalysisMedia.MediumId IN (" & AnalysisMediaList & ") ORDER BY AnalysisMedia.MediumId"
            Else
                Temp = "SELECT AnalysisMedia.* FROM AnalysisMedia WHERE AnalysisMedia.MediumId IN (SELECT DISTINCT AnalysisSamples.MediumId FROM (AnalysisSamples INNER JOIN (Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) ON (AnalysisSamples.PointId = Points.PointId)) WHERE " & SampleSearchString & ") ORDER BY AnalysisMedia.MediumId"
            End If
            AnalysisMediaDataTable = New dbTable(ConnectData, Temp, "AnalysisMedia", True, False, ErrMsg)
            AnalysisMediaDataTab = AnalysisMediaDataTable.DataTable

            '== Analysis Colors ======================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisColors")
                If ParentForm.Abort Then Exit Sub
            End If

            If AllCodes And AnalysisColorsList <> "" Then
                Temp = "SELECT AnalysisColors.* FROM AnalysisColors WHERE AnalysisColors.ColorId IN (" & AnalysisColorsList & ") ORDER BY AnalysisColors.ColorId"
            Else
                ' Colours in use are taken from the ColorId of the selected analysis samples.
                Temp = "SELECT AnalysisColors.* FROM AnalysisColors WHERE AnalysisColors.ColorId IN (SELECT DISTINCT AnalysisSamples.ColorId FROM (AnalysisSamples INNER JOIN (Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) ON (AnalysisSamples.PointId = Points.PointId)) WHERE " & SampleSearchString & ") ORDER BY AnalysisColors.ColorId"
            End If
            AnalysisColorsDataTable = New dbTable(ConnectData, Temp, "AnalysisColors", True, False, ErrMsg)
            AnalysisColorsDataTab = AnalysisColorsDataTable.DataTable


            '== Analysis Looks ======================================================================================================

            If AllCodes And AnalysisLooksList <> "" Then
                Temp = "SELECT AnalysisLooks.* FROM AnalysisLooks WHERE AnalysisLooks.LookId IN (" & AnalysisLooksList & ") ORDER BY AnalysisLooks.LookId"
            Else
                Temp = "SELECT AnalysisLooks.* FROM AnalysisLooks WHERE AnalysisLooks.LookId IN (SELECT DISTINCT AnalysisSamples.ColorId FROM (AnalysisSamples INNER JOIN (Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) ON (AnalysisSamples.PointId = Points.PointId)) WHERE " & SampleSearchString & ") ORDER BY AnalysisLooks.LookId"
            End If
            AnalysisLooksDataTable = New dbTable(ConnectData, Temp, "AnalysisLooks", True, False, ErrMsg)
            AnalysisLooksDataTab = AnalysisLooksDataTable.DataTable

            '== Analysis Odeurs ======================================================================================================

            If AllCodes And AnalysisOdeursList <> "" Then
                Temp = "SELECT AnalysisOdeurs.* FROM AnalysisOdeurs WHERE AnalysisOdeurs.OdeurId IN (" & AnalysisOdeursList & ") ORDER BY AnalysisOdeurs.OdeurId"
            Else
                ' Odours in use are taken from the OdeurId of the selected analysis samples.
                Temp = "SELECT AnalysisOdeurs.* FROM AnalysisOdeurs WHERE AnalysisOdeurs.OdeurId IN (SELECT DISTINCT AnalysisSamples.OdeurId FROM (AnalysisSamples INNER JOIN (Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) ON (AnalysisSamples.PointId = Points.PointId)) WHERE " & SampleSearchString & ") ORDER BY AnalysisOdeurs.OdeurId"
            End If
            AnalysisOdeursDataTable = New dbTable(ConnectData, Temp, "AnalysisOdeurs", True, False, ErrMsg)
            AnalysisOdeursDataTab = AnalysisOdeursDataTable.DataTable

            '== Analysis Projects ======================================================================================================

            Temp = "SELECT AnalysisProjects.* FROM AnalysisProjects ORDER BY AnalysisProjects.Projectcode"
            ' Analysis projects are read in full on every load, whatever the selection.
            AnalysisProjectsDataTable = New dbTable(ConnectData, Temp, "AnalysisProjects", True, False, ErrMsg)
            AnalysisProjectsDataTab = AnalysisProjectsDataTable.DataTable

            '== Analysis Tastes ======================================================================================================

            If AllCodes And AnalysisTastesList <> "" Then
                Temp = "SELECT AnalysisTastes.* FROM AnalysisTastes WHERE AnalysisTastes.TasteId IN (" & AnalysisTastesList & ") ORDER BY AnalysisTastes.TasteId"
            Else
                ' Tastes, equipment, laboratories, purposes and scopes each collect the matching
                ' id column of the selected analysis samples.
                Temp = "SELECT AnalysisTastes.* FROM AnalysisTastes WHERE AnalysisTastes.TasteId IN (SELECT DISTINCT AnalysisSamples.TasteId FROM (AnalysisSamples INNER JOIN (Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) ON (AnalysisSamples.PointId = Points.PointId)) WHERE " & SampleSearchString & ") ORDER BY AnalysisTastes.TasteId"
            End If
            AnalysisTastesDataTable = New dbTable(ConnectData, Temp, "AnalysisTastes", True, False, ErrMsg)
            AnalysisTastesDataTab = AnalysisTastesDataTable.DataTable

            '== Analysis Equipments ======================================================================================================

            If AllCodes And AnalysisEquipmentsList <> "" Then
                Temp = "SELECT AnalysisEquipments.* FROM AnalysisEquipments WHERE AnalysisEquipments.EquipmentId IN (" & AnalysisEquipmentsList & ") ORDER BY AnalysisEquipments.EquipmentId"
            Else
                Temp = "SELECT AnalysisEquipments.* FROM AnalysisEquipments WHERE AnalysisEquipments.EquipmentId IN (SELECT DISTINCT AnalysisSamples.EquipmentId FROM (AnalysisSamples INNER JOIN (Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) ON (AnalysisSamples.PointId = Points.PointId)) WHERE " & SampleSearchString & ") ORDER BY AnalysisEquipments.EquipmentId"
            End If
            AnalysisEquipmentsDataTable = New dbTable(ConnectData, Temp, "AnalysisEquipments", True, False, ErrMsg)
            AnalysisEquipmentsDataTab = AnalysisEquipmentsDataTable.DataTable

            '== Analysis Laboratories ======================================================================================================

            If AllCodes And AnalysisLaboratoriesList <> "" Then
                Temp = "SELECT AnalysisLaboratories.* FROM AnalysisLaboratories WHERE AnalysisLaboratories.LaboratoryId IN (" & AnalysisLaboratoriesList & ") ORDER BY AnalysisLaboratories.LaboratoryId"
            Else
                Temp = "SELECT AnalysisLaboratories.* FROM AnalysisLaboratories WHERE AnalysisLaboratories.LaboratoryId IN (SELECT DISTINCT AnalysisSamples.LaboratoryId FROM (AnalysisSamples INNER JOIN (Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) ON (AnalysisSamples.PointId = Points.PointId)) WHERE " & SampleSearchString & ") ORDER BY AnalysisLaboratories.LaboratoryId"
            End If
            AnalysisLaboratoriesDataTable = New dbTable(ConnectData, Temp, "AnalysisLaboratories", True, False, ErrMsg)
            AnalysisLaboratoriesDataTab = AnalysisLaboratoriesDataTable.DataTable

            '== Analysis Purposes ======================================================================================================

            If AllCodes And AnalysisPurposesList <> "" Then
                Temp = "SELECT AnalysisPurposes.* FROM AnalysisPurposes WHERE AnalysisPurposes.PurposeId IN (" & AnalysisPurposesList & ") ORDER BY AnalysisPurposes.PurposeId"
            Else
                Temp = "SELECT AnalysisPurposes.* FROM AnalysisPurposes WHERE AnalysisPurposes.PurposeId IN (SELECT DISTINCT AnalysisSamples.PurposeId FROM (AnalysisSamples INNER JOIN (Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) ON (AnalysisSamples.PointId = Points.PointId)) WHERE " & SampleSearchString & ") ORDER BY AnalysisPurposes.PurposeId"
            End If
            AnalysisPurposesDataTable = New dbTable(ConnectData, Temp, "AnalysisPurposes", True, False, ErrMsg)
            AnalysisPurposesDataTab = AnalysisPurposesDataTable.DataTable

            '== Analysis Qualities ============================================================================================================

            If AllCodes And AnalysisQualitiesList <> "" Then
                Temp = "SELECT AnalysisQualities.* FROM AnalysisQualities WHERE AnalysisQualities.QualityId IN (" & AnalysisQualitiesList & ") ORDER BY AnalysisQualities.QualityId"
            Else
                Temp = "SELECT AnalysisQualities.* FROM AnalysisQualities WHERE AnalysisQualities.QualityId IN (SELECT DISTINCT AnalysisQualities.QualityId FROM (AnalysisSamples INNER JOIN (Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) ON (AnalysisSamples.PointId = Points.PointId)) WHERE " & SampleSearchString & ") ORDER BY AnalysisQualities.QualityId"
            End If
            AnalysisQualitiesDataTable = New dbTable(ConnectData, Temp, "AnalysisQualitiesDataTab", True, False, ErrMsg)
            AnalysisQualitiesDataTab = AnalysisQualitiesDataTable.DataTable

            '== Analysis Scopes ============================================================================================================

            If AllCodes And AnalysisScopesList <> "" Then
                Temp = "SELECT AnalysisScopes.* FROM AnalysisScopes WHERE AnalysisScopes.ScopeId IN (" & AnalysisScopesList & ") ORDER BY AnalysisScopes.ScopeId"
            Else
                Temp = "SELECT AnalysisScopes.* FROM AnalysisScopes WHERE AnalysisScopes.ScopeId IN (SELECT DISTINCT AnalysisSamples.ScopeId FROM (AnalysisSamples INNER JOIN (Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) ON (AnalysisSamples.PointId = Points.PointId)) WHERE " & SampleSearchString & ") ORDER BY AnalysisScopes.ScopeId"
            End If
            AnalysisScopesDataTable = New dbTable(ConnectData, Temp, "AnalysisScopes", True, False, ErrMsg)
            AnalysisScopesDataTab = AnalysisScopesDataTable.DataTable

            '== AnalysisParameters =============================================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisParameters")
                If ParentForm.Abort Then Exit Sub
            End If

            If AllCodes And AnalysisParametersList <> "" Then
                ' Parameters, parameter units, attached parameters and limit values share one key.
                ' Each is limited to AnalysisParametersList, or to the ParameterIds found in the
                ' analysis values of the selected samples, so the tables match one another.
                Temp = "SELECT AnalysisParameters.* FROM AnalysisParameters WHERE AnalysisParameters.ParameterId IN (" & AnalysisParametersList & ") ORDER BY AnalysisParameters.ParameterId"
            Else
                Temp = "SELECT AnalysisParameters.* FROM AnalysisParameters WHERE AnalysisParameters.ParameterId IN (SELECT DISTINCT AnalysisValues.ParameterId FROM Projects INNER JOIN (Points INNER JOIN (AnalysisSamples INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & SampleSearchString & ") ORDER BY AnalysisParameters.ParameterId"
            End If
            AnalysisParametersDataTable = New dbTable(ConnectData, Temp, "AnalysisParameters", True, False, ErrMsg)
            AnalysisParametersDataTab = AnalysisParametersDataTable.DataTable


            '== AnalysisParameterUnits ============================================================================================================================================

            If AllCodes And AnalysisParametersList <> "" Then
                ' Units per parameter are ordered by parameter, medium and unit.
                Temp = "SELECT AnalysisParameterUnits.* FROM AnalysisParameterUnits WHERE AnalysisParameterUnits.ParameterId IN (" & AnalysisParametersList & ") ORDER BY AnalysisParameterUnits.ParameterId, AnalysisParameterUnits.MediumId, AnalysisParameterUnits.UnitId"
            Else
                Temp = "SELECT AnalysisParameterUnits.* FROM AnalysisParameterUnits WHERE AnalysisParameterUnits.ParameterId IN (SELECT DISTINCT AnalysisValues.ParameterId FROM Projects INNER JOIN (Points INNER JOIN (AnalysisSamples INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & SampleSearchString & ") ORDER BY AnalysisParameterUnits.ParameterId, AnalysisParameterUnits.MediumId, AnalysisParameterUnits.UnitId"
            End If
            AnalysisParameterUnitsDataTable = New dbTable(ConnectData, Temp, "AnalysisParameterUnits", True, False, ErrMsg)
            AnalysisParameterUnitsDataTab = AnalysisParameterUnitsDataTable.DataTable

            '== AnalysisAttachedParameters ================================================================================================================================================

            If AllCodes And AnalysisParametersList <> "" Then
                ' Attached parameters are ordered by parameter, attached parameter and medium.
                Temp = "SELECT AnalysisAttachedParameters.* FROM AnalysisAttachedParameters WHERE AnalysisAttachedParameters.ParameterId IN (" & AnalysisParametersList & ") ORDER BY AnalysisAttachedParameters.ParameterId, AnalysisAttachedParameters.AttachedParameterId, AnalysisAttachedParameters.MediumId"
            Else
                Temp = "SELECT AnalysisAttachedParameters.* FROM AnalysisAttachedParameters WHERE AnalysisAttachedParameters.ParameterId IN (SELECT DISTINCT AnalysisValues.ParameterId FROM Projects INNER JOIN (Points INNER JOIN (AnalysisSamples INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & SampleSearchString & ") ORDER BY AnalysisAttachedParameters.ParameterId, AnalysisAttachedParameters.AttachedParameterId, AnalysisAttachedParameters.MediumId"
            End If
            AnalysisAttachedParametersDataTable = New dbTable(ConnectData, Temp, "AnalysisAttachedParameters", True, False, ErrMsg)
            AnalysisAttachedParametersDataTab = AnalysisAttachedParametersDataTable.DataTable

            '== Analysis Limits ============================================================================================================================================================

            Temp = "SELECT AnalysisLimits.* FROM AnalysisLimits ORDER BY AnalysisLimits.Limit"
            ' Limits are loaded in full. Their values, loaded next, are cut down by parameter.
            AnalysisLimitsDataTable = New dbTable(ConnectData, Temp, "AnalysisLimits", True, False, ErrMsg)
            AnalysisLimitsDataTab = AnalysisLimitsDataTable.DataTable


            '== Analysis LimitValues ==========================================================

            If AllCodes And AnalysisParametersList <> "" And AnalysisMediaList <> "" Then
                ' The list branch is used only when both the parameter list and the media list are
                ' set, and then filters on both. Otherwise the limit values follow the parameters
                ' in use, for every medium.
                Temp = "SELECT AnalysisLimitValues.* FROM AnalysisLimitValues WHERE AnalysisLimitValues.ParameterId IN (" & AnalysisParametersList & ") AND AnalysisLimitValues.MediumId IN (" & AnalysisMediaList & ") ORDER BY AnalysisLimitValues.LimitId, AnalysisLimitValues.ParameterId, AnalysisLimitValues.MediumId"
            Else
                Temp = "SELECT AnalysisLimitValues.* FROM AnalysisLimitValues WHERE AnalysisLimitValues.ParameterId IN (SELECT DISTINCT AnalysisValues.ParameterId FROM Projects INNER JOIN (Points INNER JOIN (AnalysisSamples INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & SampleSearchString & ") ORDER BY AnalysisLimitValues.LimitId, AnalysisLimitValues.ParameterId, AnalysisLimitValues.MediumId"
            End If
            AnalysisLimitValuesDataTable = New dbTable(ConnectData, Temp, "AnalysisLimitValues", True, False, ErrMsg)
            AnalysisLimitValuesDataTab = AnalysisLimitValuesDataTable.DataTable

            '== AnalysisMethods ================================================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisMethods")
                If ParentForm.Abort Then Exit Sub
            End If

            If AllCodes And AnalysisMethodsList <> "" Then
                Temp = "SELECT AnalysisMethods.* FROM AnalysisMethods WHERE AnalysisMethods.MethodId IN (" & AnalysisMethodsList & ") ORDER BY AnalysisMethods.MethodId"
            Else
                ' Methods in use are taken from the MethodId of the selected samples' analysis
                ' values.
                Temp = "SELECT AnalysisMethods.* FROM AnalysisMethods WHERE AnalysisMethods.MethodId IN (SELECT DISTINCT AnalysisValues.MethodId FROM Projects INNER JOIN (Points INNER JOIN (AnalysisSamples INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & SampleSearchString & ") ORDER BY AnalysisMethods.MethodId"
            End If
            AnalysisMethodsDataTable = New dbTable(ConnectData, Temp, "AnalysisMethods", True, False, ErrMsg)
            AnalysisMethodsDataTab = AnalysisMethodsDataTable.DataTable

            '== AnalysisAttributes ========================================================================================================================================

            If AllCodes And AnalysisAttributesList <> "" Then
                Temp = "SELECT AnalysisAttributes.* FROM AnalysisAttributes WHERE AnalysisAttributes.Attribute IN (" & AnalysisAttributesList & ") ORDER BY AnalysisAttributes.Attribute"
            Else
                ' Attributes in use are taken from the Attribute of the selected samples' analysis
                ' values.
                Temp = "SELECT AnalysisAttributes.* FROM AnalysisAttributes WHERE AnalysisAttributes.Attribute IN (SELECT DISTINCT AnalysisValues.Attribute FROM Projects INNER JOIN (Points INNER JOIN (AnalysisSamples INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & SampleSearchString & ") ORDER BY AnalysisAttributes.Attribute"
            End If
            AnalysisAttributesDataTable = New dbTable(ConnectData, Temp, "AnalysisAttributes", True, False, ErrMsg)
            AnalysisAttributesDataTab = AnalysisAttributesDataTable.DataTable

            '== AnalysisUnits ================================================================================================================================================

            If AllCodes And AnalysisUnitsList <> "" Then
                Temp = "SELECT AnalysisUnits.* FROM AnalysisUnits WHERE AnalysisUnits.UnitId IN (" & AnalysisUnitsList & ") ORDER BY AnalysisUnits.UnitId"
            Else
                ' Units in use are taken from the UnitId of the selected samples' analysis values.
                Temp = "SELECT AnalysisUnits.* FROM AnalysisUnits WHERE AnalysisUnits.UnitId IN (SELECT DISTINCT AnalysisValues.UnitId FROM Projects INNER JOIN (Points INNER JOIN (AnalysisSamples INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & SampleSearchString & ") ORDER BY AnalysisUnits.UnitId"
            End If
            AnalysisUnitsDataTable = New dbTable(ConnectData, Temp, "AnalysisUnits", True, False, ErrMsg)
            AnalysisUnitsDataTab = AnalysisUnitsDataTable.DataTable

            If AllCodes And AnalysisUnitsList <> "" Then
                ' Conversions are chosen by their FromUnitId, using the same unit set as the units
                ' table, so every loaded unit brings the conversions that start from it.
                Temp = "SELECT AnalysisUnitConversions.* FROM AnalysisUnitConversions WHERE AnalysisUnitConversions.FromUnitId IN (" & AnalysisUnitsList & ") ORDER BY AnalysisUnitConversions.FromUnitId, AnalysisUnitConversions.ToUnitId"
            Else
                Temp = "SELECT AnalysisUnitConversions.* FROM AnalysisUnitConversions WHERE AnalysisUnitConversions.FromUnitId IN (SELECT DISTINCT AnalysisValues.UnitId FROM Projects INNER JOIN (Points INNER JOIN (AnalysisSamples INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & SampleSearchString & ") ORDER BY AnalysisUnitConversions.FromUnitId, AnalysisUnitConversions.ToUnitId"
            End If
            AnalysisUnitConversionsDataTable = New dbTable(ConnectData, Temp, "AnalysisUnitConversions", True, False, ErrMsg)
            AnalysisUnitConversionsDataTab = AnalysisUnitConversionsDataTable.DataTable

            '== AnalysisSites =============================================================================================================================================

            If AllCodes And AnalysisSitesList <> "" Then
                Temp = "SELECT AnalysisSites.* FROM AnalysisSites WHERE AnalysisSites.SiteId IN (" & AnalysisSitesList & ") ORDER BY AnalysisSites.SiteId"
            Else
                ' Sites, fractions, packagings and preparations are each taken from the matching
                ' column of the selected samples' analysis values.
                Temp = "SELECT AnalysisSites.* FROM AnalysisSites WHERE AnalysisSites.SiteId IN (SELECT DISTINCT AnalysisValues.SiteId FROM Projects INNER JOIN (Points INNER JOIN (AnalysisSamples INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & SampleSearchString & ") ORDER BY AnalysisSites.SiteId"
            End If
            AnalysisSitesDataTable = New dbTable(ConnectData, Temp, "AnalysisSites", True, False, ErrMsg)
            AnalysisSitesDataTab = AnalysisSitesDataTable.DataTable

            '== AnalysisFractions =============================================================================================================================================

            If AllCodes And AnalysisFractionsList <> "" Then
                Temp = "SELECT AnalysisFractions.* FROM AnalysisFractions WHERE AnalysisFractions.FractionId IN (" & AnalysisFractionsList & ") ORDER BY AnalysisFractions.FractionId"
            Else
                Temp = "SELECT AnalysisFractions.* FROM AnalysisFractions WHERE AnalysisFractions.FractionId IN (SELECT DISTINCT AnalysisValues.FractionId FROM Projects INNER JOIN (Points INNER JOIN (AnalysisSamples INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & SampleSearchString & ") ORDER BY AnalysisFractions.FractionId"
            End If
            AnalysisFractionsDataTable = New dbTable(ConnectData, Temp, "AnalysisFractions", True, False, ErrMsg)
            AnalysisFractionsDataTab = AnalysisFractionsDataTable.DataTable

            '== AnalysisPackagings ====================================================================================================================================================

            If AllCodes And AnalysisPackagingsList <> "" Then
                Temp = "SELECT AnalysisPackagings.* FROM AnalysisPackagings WHERE AnalysisPackagings.PackagingId IN (" & AnalysisPackagingsList & ") ORDER BY AnalysisPackagings.PackagingId"
            Else
                Temp = "SELECT AnalysisPackagings.* FROM AnalysisPackagings WHERE AnalysisPackagings.PackagingId IN (SELECT DISTINCT AnalysisValues.PackagingId FROM Projects INNER JOIN (Points INNER JOIN (AnalysisSamples INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & SampleSearchString & ") ORDER BY AnalysisPackagings.PackagingId"
            End If
            AnalysisPackagingsDataTable = New dbTable(ConnectData, Temp, "AnalysisPackagings", True, False, ErrMsg)
            AnalysisPackagingsDataTab = AnalysisPackagingsDataTable.DataTable

            '== AnalysisPreparations =====================================================================================================================================================

            If AllCodes And AnalysisPreparationsList <> "" Then
                Temp = "SELECT AnalysisPreparations.* FROM AnalysisPreparations WHERE AnalysisPreparations.PreparationId IN (" & AnalysisPreparationsList & ") ORDER BY AnalysisPreparations.PreparationId"
            Else
                Temp = "SELECT AnalysisPreparations.* FROM AnalysisPreparations WHERE AnalysisPreparations.PreparationId IN (SELECT DISTINCT AnalysisValues.PreparationId FROM Projects INNER JOIN (Points INNER JOIN (AnalysisSamples INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & SampleSearchString & ") ORDER BY AnalysisPreparations.PreparationId"
            End If
            AnalysisPreparationsDataTable = New dbTable(ConnectData, Temp, "AnalysisPreparations", True, False, ErrMsg)
            AnalysisPreparationsDataTab = AnalysisPreparationsDataTable.DataTable

            '== AnalysisPreservations ====================================================================================================================================================

            If AllCodes And AnalysisPreservationsList <> "" Then
                Temp = "SELECT AnalysisPreservations.* FROM AnalysisPreservations WHERE AnalysisPreservations.PreservationId IN (" & AnalysisPreservationsList & ") ORDER BY AnalysisPreservations.PreservationId"
            Else
                Temp = "SELECT AnalysisPreservations.* FROM AnalysisPreservations WHERE AnalysisPreservations.PreservationId IN (SELECT DISTINCT AnalysisValues.PreparationId FROM Projects INNER JOIN (Points INNER JOIN (AnalysisSamples INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId) ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId WHERE " & SampleSearchString & ") ORDER BY AnalysisPreservations.PreservationId"
            End If
            AnalysisPreservationsDataTable = New dbTable(ConnectData, Temp, "AnalysisPreservations", True, False, ErrMsg)
            AnalysisPreservationsDataTab = AnalysisPreservationsDataTable.DataTable

            '== Analysis AmberValues ================================================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisAmberValues")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Amber values belong to points, so they use the point fragment rather than the sample
            ' fragment.
            AnalysisAmberValuesDataTable = New dbTable(ConnectData, "SELECT AnalysisAmberValues.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN AnalysisAmberValues ON Points.PointId = AnalysisAmberValues.PointId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, AnalysisAmberValues.MediumId, AnalysisAmberValues.ParameterId", "AnalysisAmberValues", True, False, ErrMsg)
            AnalysisAmberValuesDataTab = AnalysisAmberValuesDataTable.DataTable

            '== Analysis Samples =================================================================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisSamples")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Analysis samples use the sample fragment. With a SampleId segment, only those
            ' samples are loaded. With only a project selector, the fragment is the project clause
            ' and every sample of those projects is loaded.
            AnalysisSamplesDataTable = New dbTable(ConnectData, "SELECT AnalysisSamples.* FROM (Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId) INNER JOIN AnalysisSamples ON Points.PointId = AnalysisSamples.PointId WHERE " & _
                SampleSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, AnalysisSamples.MediumId, AnalysisSamples.SampleDate, AnalysisSamples.Depth1", "AnalysisSamples", True, False, ErrMsg)
            AnalysisSamplesDataTab = AnalysisSamplesDataTable.DataTable

            '== Analysis Requests =================================================================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisRequets")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Requests are sorted under their sample, using the sample's medium, date and depth,
            ' and then by request date.
            AnalysisRequestsDataTable = New dbTable(ConnectData, "SELECT AnalysisRequests.* FROM (Projects INNER JOIN (Points INNER JOIN AnalysisSamples ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN AnalysisRequests ON AnalysisSamples.SampleId = AnalysisRequests.SampleId WHERE " & _
                SampleSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, AnalysisSamples.MediumId, AnalysisSamples.SampleDate, AnalysisSamples.Depth1, AnalysisRequests.RequestDate", "AnalysisRequests", True, False, ErrMsg)
            AnalysisRequestsDataTab = AnalysisRequestsDataTable.DataTable

            '== Analysis Values =================================================================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisValues")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Values follow their sample's order and then Sequence and ParameterId. The
            ' parameter-related code tables above were derived from this same join.
            AnalysisValuesDataTable = New dbTable(ConnectData, "SELECT AnalysisValues.* FROM (Projects INNER JOIN (Points INNER JOIN AnalysisSamples ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN AnalysisValues ON AnalysisSamples.SampleId = AnalysisValues.SampleId WHERE " & _
                SampleSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, AnalysisSamples.MediumId, AnalysisSamples.SampleDate, AnalysisSamples.Depth1, AnalysisValues.Sequence, AnalysisValues.ParameterId", "AnalysisValues", True, False, ErrMsg)
            AnalysisValuesDataTab = AnalysisValuesDataTable.DataTable

            '== Analysis Remarks =================================================================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisRemarks")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Remarks are ordered by LineNo under their sample.
            AnalysisRemarksDataTable = New dbTable(ConnectData, "SELECT AnalysisRemarks.* FROM (Projects INNER JOIN (Points INNER JOIN AnalysisSamples ON Points.PointId = AnalysisSamples.PointId) ON Projects.ProjectId = Points.ProjectId) INNER JOIN AnalysisRemarks ON AnalysisSamples.SampleId = AnalysisRemarks.SampleId WHERE " & _
                SampleSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, AnalysisSamples.SampleDate, AnalysisSamples.Depth1, AnalysisRemarks.[LineNo]", "AnalysisRemarks", True, False, ErrMsg)
            AnalysisRemarksDataTab = AnalysisRemarksDataTable.DataTable

            '== Analysis Planning =================================================================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: AnalysisPlanning")
                If ParentForm.Abort Then Exit Sub
            End If

            ' The planning list filters with the project fragment and adds ProjectNo and PointNo
            ' as columns of its own.
            AnalysisPlanningListDataTable = New dbTable(ConnectData, "SELECT AnalysisPlanningList.*, Projects.ProjectNo, Points.PointNo FROM (Projects INNER JOIN (AnalysisPlanningList INNER JOIN Points ON (AnalysisPlanningList.PointId = Points.PointId)) ON (Projects.ProjectId = Points.ProjectId)) WHERE " & _
                ProjectSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo", "AnalysisPlanningList", True, False, ErrMsg)
            AnalysisPlanningListDataTab = AnalysisPlanningListDataTable.DataTable

            ' Planning rows are ordered by intake number and planned date within each point.
            AnalysisPlanningDataTable = New dbTable(ConnectData, "SELECT AnalysisPlanning.* FROM (AnalysisPlanning INNER JOIN (Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) ON (AnalysisPlanning.PointId = Points.PointId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, AnalysisPlanning.IntakeNo, AnalysisPlanning.PlannedDate", "AnalysisPlanning", True, False, ErrMsg)
            AnalysisPlanningDataTab = AnalysisPlanningDataTable.DataTable

            ' The RIGHT and LEFT joins keep planning group rows that lack a matching group or
            ' parameter, with Groupname or Parameter left null.
            AnalysisPlanningGroupsDataTable = New dbTable(ConnectData, "SELECT AnalysisPlanningGroups.*, AnalysisGroups.Groupname, AnalysisParameters.[Parameter] FROM (((Projects INNER JOIN Points ON (Points.ProjectId = Projects.ProjectId)) INNER JOIN AnalysisPlanning ON (AnalysisPlanning.PointId = Points.PointId)) INNER JOIN (AnalysisGroups RIGHT JOIN (AnalysisPlanningGroups LEFT JOIN AnalysisParameters ON (AnalysisPlanningGroups.ParameterId = AnalysisParameters.ParameterId)) ON (AnalysisGroups.GroupId = AnalysisPlanningGroups.GroupId)) ON (AnalysisPlanning.PlannedId = AnalysisPlanningGroups.PlannedId)) WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, AnalysisPlanning.IntakeNo, AnalysisPlanning.PlannedDate, AnalysisPlanningGroups.[Sequence]", "AnalysisPlanningGroups", True, False, ErrMsg)
            AnalysisPlanningGroupsDataTab = AnalysisPlanningGroupsDataTable.DataTable

            '== Documents ========================================================================================================================================================================

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Loading: Documents")
                If ParentForm.Abort Then Exit Sub
            End If

            DocumentsDataTable = New dbTable(ConnectData, "SELECT Documents.* FROM (Points INNER JOIN Documents ON Points.PointId = Documents.PointId) INNER JOIN Projects ON Points.ProjectId = Projects.ProjectId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Documents.DocumentType, Documents.Document", "Documents", True, False, ErrMsg)
            ' Documents attach to points and are grouped by document type. Their items and
            ' revisions, loaded next, reach a point through DocumentId.
            DocumentsDataTab = DocumentsDataTable.DataTable

            ' The LEFT JOIN to Samples keeps items that are not tied to a sample, and SampleNo is
            ' null for them.
            DocumentItemsDataTable = New dbTable(ConnectData, "SELECT DocumentItems.*, Samples.SampleNo FROM (Projects INNER JOIN (Points INNER JOIN (Documents INNER JOIN DocumentItems ON Documents.DocumentId = DocumentItems.DocumentId) ON Points.PointId = Documents.PointId) ON Projects.ProjectId = Points.ProjectId) LEFT JOIN Samples ON DocumentItems.SampleId = Samples.SampleId WHERE " & _
                PointSearchString & "  ORDER BY Projects.ProjectNo, Points.PointNo, Documents.DocumentType, Documents.Document, DocumentItems.ItemId", "DocumentItems", True, False, ErrMsg)
            DocumentItemsDataTab = DocumentItemsDataTable.DataTable

            DocumentRevisionsDataTable = New dbTable(ConnectData, "SELECT DocumentRevisions.* FROM ((Points INNER JOIN Projects ON Points.ProjectId = Projects.ProjectId) INNER JOIN Documents ON Points.PointId = Documents.PointId) INNER JOIN DocumentRevisions ON Documents.DocumentId = DocumentRevisions.DocumentId WHERE " & _
                PointSearchString & " ORDER BY Projects.ProjectNo, Points.PointNo, Documents.DocumentType, Documents.Document, DocumentRevisions.Revision", "DocumentRevisions", True, False, ErrMsg)
            DocumentRevisionsDataTab = DocumentRevisionsDataTable.DataTable

            End If

            ' This last step runs whether or not ProjectsAndPointsOnly skipped the block above.
            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Building DataSet")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Reached only when every step completed without abort or exception. The tables
            ' assigned above are then handed over, with AddPrimaryKey passed along unchanged.
            BuildDataSet(AddPrimaryKey)


        Catch ex As Exception
            ' Any failing query or parse step ends the load here, skipping all later tables and
            ' BuildDataSet. The full exception text is shown, including its stack trace.
            MsgBox(ex.ToString)

        Finally
            ' Runs after normal completion, an abort, the early Return or an exception. The status
            ' text and the progress display are therefore always closed when a ParentForm is
            ' present.
            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.Text = "Finished ..."
                ParentForm.ProgressEnd()
            End If
        End Try

    End Sub

End Class
