' Loads two databases side by side so their data can be compared. Search first clears both trees
' and property grids. It then resolves DB1 and DB2 from the combo selections, copies the option
' checkboxes into form-level fields and opens or extends the log. RunMode picks the loaders:
' ProjectList and JupiterList objects fill Projects1/Projects2 or JupiterList1/JupiterList2. An
' optional align step follows, then LoadTree or LoadJupiterTree fills DBTree1 and DBTree2, and
' Test runs last. Option Compare Text makes every = and <> on strings in this file
' case-insensitive, including the ACodes checks and the InStr text comparisons.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Data.Common
Imports Telerik.WinControls.UI
Imports System.Drawing.Drawing2D
Imports DBUtilities
Imports Telerik.WinControls.Enumerations
Imports System.Web
Imports Telerik.WinControls.Data
Imports Telerik.WinControls
Imports Telerik.WinControls.Primitives
Imports System.IO
Imports Telerik.WinControls.Layouts
Imports System.Data.SqlClient
Imports PointUtilities
Imports JupiterUtilities3
Imports MetaDataUtilities2
Imports Utilities.Strings

Partial Public Class FormSynchronize2
    Inherits RadForm

    ''' <summary>
    ''' When LogFileAppend is True the caller must already hold an open LogFile; only a header is
    ''' added, and closing and display are left to the caller. When it is False a new timestamped
    ''' log is created here, then closed and shown in WebBrowser from the Finally block.
    ''' </summary>
    Private Sub Search(Optional LogFileAppend As Boolean = False)
        Try
            'Clear Tables
            With DBTree1
                ' Both trees and both property grids are emptied before anything else, so an early
                ' Exit Sub (code-system mismatch, missing data owner, dataset error) leaves empty
                ' views rather than results from the previous search.
                .Nodes.Clear()
            End With
            With PropertyGrid1
                .SelectedObject = Nothing
            End With
            With DBTree2
                .Nodes.Clear()
            End With
            With PropertyGrid2
                .SelectedObject = Nothing
            End With

            'Set first / second db
            DB1 = DBName1.SelectedItem.DataBoundItem
            If Not IsNothing(DB1) Then
                ConnectData1 = DB1.Connect
            End If

            ' MetaDB is built on demand from the system connection and the descriptor's DBFormat,
            ' then stored on DB1.DBFormat, so later searches with the same descriptor skip the
            ' rebuild.
            If IsNothing(DB1.DBFormat.MetaDB) Then
                DB1.DBFormat.MetaDB = New metaDB(sys.ConnectSystem, DB1.DBFormat.DBFormat)
            End If

            DB2 = DBName2.SelectedItem.DataBoundItem
            If Not IsNothing(DB2) Then
                ConnectData2 = DB2.Connect
            End If

            If IsNothing(DB2.DBFormat.MetaDB) Then
                DB2.DBFormat.MetaDB = New metaDB(sys.ConnectSystem, DB2.DBFormat.DBFormat)
            End If

            'Get options
            SearchText.Text = Trim(SearchText.Text)
            ' An empty search is replaced by "%", so the loaders always get non-empty search text
            ' and the SearchText <> "" test further down always passes.
            If SearchText.Text = "" Then SearchText.Text = "%"
            Utilities.Strings.change(SearchText.Text, Chr(34), "'")

            ' The checkbox states are copied into form fields at search time. Within this method,
            ' PointsOnly, ActivePointsOnly and SearchPointsUsingCoordinates steer the loaders and
            ' the mode 3 filter building.
            AllowInserts = CheckAllowInserts.Checked
            AllowUpdates = CheckAllowUpdates.Checked
            OverwriteIfNull = CheckOverwriteIfNull.Checked
            PointsOnly = CheckPointsOnly.Checked
            UpdateCoordinatesOnly = CheckUpdateCoordinatesOnly.Checked
            SearchPointsUsingCoordinates = SearchUsingCoordinates.Checked

            ActivePointsOnly = CheckActivePointsOnly.Checked

            ' PointsOnly overrides the sample, water-level and document checkboxes and forces all
            ' four include flags to False whatever their boxes show.
            If PointsOnly Then
                IncludeAnalysisSamples = False
                ActiveSamplesOnly = False
                IncludeWaterLevels = False
                IncludeDocuments = False
            Else
                IncludeAnalysisSamples = CheckIncludeAnalysisSamples.Checked
                ActiveSamplesOnly = CheckActiveSamplesOnly.Checked
                IncludeWaterLevels = CheckIncludeWaterLevels.Checked
                IncludeDocuments = CheckIncludeDocuments.Checked
            End If
            SaveJupiterKeys = CheckSaveJupiterkeys.Checked

            ' With no owner selected DataOwner is "", which mode 3 refuses before loading
            ' anything; a selected row contributes its trimmed Code column.
            If IsNothing(DataOwnerList.SelectedItem) Then
                DataOwner = ""
            Else
                With DirectCast(DataOwnerList.SelectedItem, DataRowView).Row
                    DataOwner = Trim(nz(.Item("Code"), ""))
                End With
            End If

            ' DoEvents lets the status label repaint before the long loads block the UI thread;
            ' the same pattern is repeated before each slow step below.
            cFormMain.Msg.Text = "Searching. Please wait ..." : System.Windows.Forms.Application.DoEvents()

            'Log file
            If LogFileAppend Then
                LogFile.AddHeader("Comparing Data", "H4")
            Else
                ' The name embeds the start time as yyyyMMdd-HHmm inside braces, so two searches
                ' started within the same minute produce the same file name in sys.WrkPath.
                LogFileName = sys.WrkPath & "\Synchronize_Search_{" & Format(Now, "yyyyMMdd-HHmm") & "}_Log.htm"
                LogFile = New LogUtilities.LogFile(LogFileName, sys.WrkPath)
                LogFile.AddHeader("Comparing Data", "H4")
                If Not IsNothing(DB1) Then LogFile.AddMessage("Database1: " & DB1.DBFormat.DBFormat & " > " & DB1.DBShort)
                If Not IsNothing(DB2) Then LogFile.AddMessage("Database2: " & DB2.DBFormat.DBFormat & " > " & DB2.DBShort)
                LogFile.AddLine()
            End If

            ' The AppStarting cursor stays until the Finally block restores Cursors.Default, on
            ' every exit path.
            Cursor = Cursors.AppStarting
            System.Windows.Forms.Application.DoEvents()

            ' RunMode.SelectedValue chooses the branch. Modes 1 and 2 compare project lists on
            ' both sides, and mode 9 is mode 2 focused on TargetPointId. Mode 3 compares a project
            ' list with a Jupiter list, modes 4 and 5 a Jupiter list with a project list, and mode
            ' 8 two Jupiter lists. Any other value, or a missing database, loads nothing and only
            ' the Finally block runs.
            If SearchText.Text <> "" Then
                ' Mode 1 does not load Projects1 through ProjectList. It builds Project objects by
                ' hand from the locality rows read over ConnectData1.
                If RunMode.SelectedValue = 1 AndAlso Not IsNothing(DB1) AndAlso Not IsNothing(DB2) Then 'Import data from locality data set
                    Dim pointDS1 As PointDataSet
                    Dim jarDS2 As JarDataSet2

                    ' The new source projects live in a point data set opened on the GG20D.mdb
                    ' file under sys.AccPath, but with DB2's metadata, so they are shaped in the
                    ' target database's format.
                    pointDS1 = New PointDataSet("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sys.AccPath & "\GG20D.mdb", DB2.DBFormat.MetaDB)

                    ' jarDS2 is read over ConnectData1 with the search text; its
                    ' LokaliteterDataTab rows and their child relations are the only source data
                    ' in this mode.
                    jarDS2 = New JarDataSet2(ConnectData1, SearchText.Text)

                    'Jupiter projects
                    Projects1 = New ProjectList(pointDS1)

                    ' Each locality row yields one Project. LokalitetId fills both ProjectId and
                    ' LocationId, and the Lokalitet text fills both ProjectNo and Location.
                    For Each ProjectRow As DataRow In jarDS2.LokaliteterDataTab.Rows
                        Dim Project As New Project(pointDS1)
                        Project.ProjectId = ProjectRow.Item("LokalitetId")
                        Project.ProjectNo = nz(ProjectRow.Item("Lokalitet"), "")
                        Project.LocationId = ProjectRow.Item("LokalitetId")

                        Project.Location = nz(ProjectRow.Item("Lokalitet"), "")

                        Project.Title = nz(ProjectRow.Item("Beskrivelse"), "")
                        Project.Status = nz(ProjectRow.Item("StatusBeskrivelse"), "")
                        Project.Address = nz(ProjectRow.Item("Adresse1"), "")
                        ' The second address line is appended after a comma only when non-empty,
                        ' e.g. "Main St 1" and "Floor 2" give "Main St 1, Floor 2".
                        If nz(ProjectRow.Item("Adresse2"), "") <> "" Then
                            Project.Address = Project.Address + ", " + nz(ProjectRow.Item("Adresse2"), "")
                        End If
                        If nz(ProjectRow.Item("Postnr"), "") <> "" Then
                            Project.Postalcode = ProjectRow.Item("Postnr")
                        End If

                        ' A null Kommunenr becomes -999 through the nz default, and text Val
                        ' cannot read as a number yields 0.
                        Project.MunicipalityNo = Val(nz(ProjectRow.Item("Kommunenr"), -999))
                        Project.Municipality = nz(ProjectRow.Item("Kommune"), "")

                        ' A null registration date falls back to the fixed date literal in the
                        ' code, the same fallback used for phase start and end dates below.
                        Project.DateStart = nz(ProjectRow.Item("RegDato"), #1/1/1900#)
                        Project.SyntaxId = Guid.Parse("f6596e54-5a33-496d-9100-07d50927da1d") 'JUPITER Author Kvadratnet-polygon
                        Project.Interpretation = "T"

                        Project.SeriesId = Guid.Parse("10816912-38ad-4375-8eab-6a516e711302") 'Lithology; Jupiter Classification Standard;
                        ' These strata, interpolation, code-system and setup settings are fixed
                        ' for every project imported this way and do not depend on the source row.
                        Project.AutoGenerateStrata = True
                        Project.AutoGenerateStrataAtSamples = True
                        Project.AutoGenerateStrataIgnoreNoMatch = True
                        Project.MaxInterpolationLength = 2
                        Project.ACodes = "StanCode"
                        Project.Setup = "DK"
                        ' Coordinates are set only when both X and Y are present, and they are
                        ' rounded to whole units, e.g. 512345.6 becomes 512346. Projection code
                        ' 25832 is assigned only together with them.
                        If Not IsDBNull(ProjectRow.Item("X")) AndAlso Not IsDBNull(ProjectRow.Item("Y")) Then
                            Project.Projection1 = 25832
                            Project.X1 = Math.Round(ProjectRow.Item("X"), 0)
                            Project.Y1 = Math.Round(ProjectRow.Item("Y"), 0)
                        End If
                        Project.Active = True

                        ' Each object gets UpdateRow after all its properties are set and before
                        ' it is added to its parent's collection; phases and areas follow the same
                        ' order.
                        Project.UpdateRow()

                        'Case Sensitive Jupiter Liste2 Projekter
                        For Each ProjectFaseRow As DataRow In ProjectRow.GetChildRows("LokaliteterProjekter")
                            For Each ProjektFaserRow As DataRow In ProjectFaseRow.GetChildRows("ProjekterProjektFaser")
                                Dim ProjectPhase As New PointUtilities.ProjectPhase(Project)
                                ProjectPhase.ProjectId = Project.ProjectId
                                ProjectPhase.PhaseId = ProjektFaserRow.Item("UnikFaseId")
                                ProjectPhase.PhaseType = nz(ProjektFaserRow.Item("FaseType"), "")
                                ProjectPhase.Phase = nz(ProjektFaserRow.Item("FaseNavn"), "")
                                ProjectPhase.PhaseStart = nz(ProjektFaserRow.Item("StartDato"), #1/1/1900#)
                                ProjectPhase.PhaseEnd = nz(ProjektFaserRow.Item("SlutDato"), #1/1/1900#)
                                ProjectPhase.Description = nz(ProjektFaserRow.Item("ProjektNavn"), "")
                                ProjectPhase.Active = True

                                ProjectPhase.UpdateRow()
                                Project.ProjectPhases.Add(ProjectPhase)

                                'Projectfase Flader (Jupiter Areas)
                                For Each ProjektFaseFladeRow As DataRow In ProjektFaserRow.GetChildRows("ProjektFaserFlader")
                                    Dim Area As New Area(Project)
                                    Area.ProjectId = Project.ProjectId
                                    Area.AreaId = ProjektFaseFladeRow.Item("GISId")
                                    Area.Area = nz(ProjektFaseFladeRow.Item("FladeType"), "")
                                    Area.PhaseId = ProjektFaseFladeRow.Item("UnikFaseId")
                                    Area.Wkt = nz(ProjektFaseFladeRow.Item("WKT"), "")
                                    Area.Active = False
                                    Area.UpdateRow()
                                    Project.Areas.Add(Area)
                                Next

                            Next

                        Next

                        'Lokaliteter Flader
                        For Each LokaliteterFladeRow As DataRow In ProjectRow.GetChildRows("LokaliteterFlader")
                            Dim Area As New Area(Project)
                            Area.ProjectId = Project.ProjectId
                            Area.AreaId = LokaliteterFladeRow.Item("GISId")
                            Area.Area = nz(LokaliteterFladeRow.Item("FladeType"), "")
                            Area.Wkt = nz(LokaliteterFladeRow.Item("WKT"), "")
                            Area.Active = True
                            Area.UpdateRow()
                            'Such Areas appears after "Projektfase Flader"
                            Project.Areas.Add(Area)
                        Next

                        ' A project is added to Projects1 only after all its phases and areas are
                        ' attached, so the tree built later sees it complete.
                        Projects1.Projects.Add(Project)
                    Next

                    ' The target side is loaded from DB2 with the same search text. The
                    ' True/Nothing pair that the DB2 loads of modes 2 and 9 pass is False/Nothing
                    ' here.
                    Projects2 = New ProjectList(ConnectData2, SearchText.Text,
                                                DB2.DBFormat.MetaDB, cFormMain, False, Nothing, PointsOnly)

                    ' Key alignment runs only when CompareUsingProjectNo is checked, and always
                    ' before the trees are loaded. Nothing is passed here; mode 9 passes its
                    ' target point.
                    If CompareUsingProjectNo.Checked Then
                        cFormMain.Msg.Text = "Aligning keys - Please wait"
                        System.Windows.Forms.Application.DoEvents()
                        AlignProjects(Nothing)
                    End If

                    ' The source tree is loaded with the True flag and the target tree with False;
                    ' this pair is the same in modes 1, 2 and 9.
                    LoadTree(DBTree1, DB1.DBShort, Projects1, True, False, False)
                    LoadTree(DBTree2, DB2.DBShort, Projects2, False, False, False)

                    ' Test is called only after both trees are filled, in every branch.
                    Test()

                ElseIf RunMode.SelectedValue = 2 AndAlso Not IsNothing(DB1) AndAlso Not IsNothing(DB2) Then
                    Dim pdb1 As PointUtilities.Database
                    Dim pdb2 As PointUtilities.Database

                    pdb1 = New PointUtilities.Database(ConnectData1)
                    pdb2 = New PointUtilities.Database(ConnectData2)

                    'Check same Stancodes
                    If pdb1.ACodes <> pdb2.ACodes Then
                        If sys.Setup = "DK" Then
                            MsgBox("Synkronisering kan ikke gennemføres, da fra og til databaser benytter forskellige kodesystemer (Standat <> StanCodes)")
                        Else
                            MsgBox("Cannot synchronize, because from and to databases uses different code systems (Standat <> StanCodes)")
                        End If
                        ' Exit Sub inside Try still runs Finally, so a new log is closed and
                        ' displayed and the cursor restored even though nothing was loaded.
                        Exit Sub
                    End If

                    'Load Projects
                    cFormMain.Msg.Text = "Loading data from database: " & DB1.DBShort & " - Please wait" : System.Windows.Forms.Application.DoEvents()
                    Projects1 = New ProjectList(ConnectData1, SearchText.Text,
                                                DB1.DBFormat.MetaDB, cFormMain, False, Nothing, PointsOnly)

                    'Build pointid list for db1 to search for pointid multiple times
                    Projects1.PointDataSet.BuildLists()

                    cFormMain.Msg.Text = "Loading data from database: " & DB2.DBShort & " - Please wait" : System.Windows.Forms.Application.DoEvents()
                    ' Unlike the DB1 load, this one passes True together with the source point
                    ' data set.
                    Projects2 = New ProjectList(ConnectData2, SearchText.Text,
                                                DB2.DBFormat.MetaDB, cFormMain, True, Projects1.PointDataSet, PointsOnly)

                    If CompareUsingProjectNo.Checked Then
                        cFormMain.Msg.Text = "Aligning keys - Please wait"
                        System.Windows.Forms.Application.DoEvents()
                        AlignProjects(Nothing)
                    End If

                    cFormMain.Msg.Text = "Loading data tree: " & DB1.DBShort & " - Please wait" : System.Windows.Forms.Application.DoEvents()
                    LoadTree(DBTree1, DB1.DBShort, Projects1, True, False, False)
                    cFormMain.Msg.Text = "Loading data tree: " & DB2.DBShort & " - Please wait" : System.Windows.Forms.Application.DoEvents()
                    LoadTree(DBTree2, DB2.DBShort, Projects2, False, False, False)

                    cFormMain.Msg.Text = "Comparing data - Please wait" : System.Windows.Forms.Application.DoEvents()
                    Test()

                ElseIf RunMode.SelectedValue = 9 AndAlso Not IsNothing(DB1) Then
                    Dim PointId As Guid
                    Dim oNode As RadTreeNode

                    PointId = TargetPointId

                    'Load Projects
                    cFormMain.Msg.Text = "Loading data from database: " & DB1.DBShort & " - Please wait" : System.Windows.Forms.Application.DoEvents()
                    Projects1 = New ProjectList(ConnectData1, SearchText.Text,
                                                DB1.DBFormat.MetaDB, cFormMain, False, Nothing, False)

                    'Build pointid list for db1 to search for pointid multiple times
                    Projects1.PointDataSet.BuildLists()

                    cFormMain.Msg.Text = "Loading data from database: " & DB2.DBShort & " - Please wait" : System.Windows.Forms.Application.DoEvents()
                    Projects2 = New ProjectList(ConnectData2, SearchText.Text,
                                                DB2.DBFormat.MetaDB, cFormMain, True, Projects1.PointDataSet, False)

                    If CompareUsingProjectNo.Checked Then
                        cFormMain.Msg.Text = "Aligning keys - Please wait"
                        System.Windows.Forms.Application.DoEvents()
                        ' AlignProjects receives the focus point here, instead of Nothing as in
                        ' modes 1 and 2.
                        AlignProjects(PointId)
                    End If

                    cFormMain.Msg.Text = "Loading data tree: " & DB1.DBShort & " - Please wait" : System.Windows.Forms.Application.DoEvents()
                    LoadTree(DBTree1, DB1.DBShort, Projects1, True, False, False)
                    cFormMain.Msg.Text = "Loading data tree: " & DB2.DBShort & " - Please wait" : System.Windows.Forms.Application.DoEvents()
                    ' Only in mode 9 is the target tree loaded with its fifth argument True.
                    LoadTree(DBTree2, DB2.DBShort, Projects2, False, True, False)
                    ' FindNode may return Nothing when the point is not in the tree, in which case
                    ' nothing is checked.
                    oNode = FindNode(DBTree2, PointId)
                    If Not IsNothing(oNode) Then oNode.Checked = True

                    cFormMain.Msg.Text = "Comparing data - Please wait" : System.Windows.Forms.Application.DoEvents()
                    Test()

                    'Some nodes are changed into triple level nodes while testing - must reload
                    oNode = FindNode(DBTree2, PointId)
                    ' The node is searched for again because the node found before Test may have
                    ' been replaced during Test.
                    If Not IsNothing(oNode) Then oNode.Checked = True

                    TargetPointId = PointId
                ElseIf RunMode.SelectedValue = 3 AndAlso Not IsNothing(DB1) AndAlso Not IsNothing(DB2) Then
                    Dim pdb1 As PointUtilities.Database

                    pdb1 = New PointUtilities.Database(ConnectData1)

                    'Check that the from database uses StanCodes
                    If pdb1.ACodes <> "StanCode" Then
                        If sys.Setup = "DK" Then
                            MsgBox("Synkronisering kan ikke gennemføres, da fra databasen ikke benytter StanCodes")
                        Else
                            MsgBox("Cannot synchronize, because from database does not use StanCodes")
                        End If
                        Exit Sub
                    End If

                    ' A data owner is required in this mode only, and the check comes after the
                    ' code-system check.
                    If DataOwner = "" Then
                        MsgBox("Please select data owner", MsgBoxStyle.Critical)
                        Exit Sub
                    End If

                    'Load Projects
                    Projects1 = New ProjectList(ConnectData1, SearchText.Text,
                                                DB1.DBFormat.MetaDB, cFormMain, False, Nothing, PointsOnly)

                    ' Each filter is a comma-separated list of quoted literals built from
                    ' Projects1. BoreholesFilter is never filled and is passed on empty.
                    Dim BoreholeNosFilter As String = ""
                    Dim SampleSitesFilter As String = ""
                    Dim ProjectsFilter As String = ""
                    Dim BoreholesFilter As String = ""
                    Dim PointIdsFilter As String = ""
                    Dim CoordFilter As String = ""
                    Dim SampleSitePointIdsFilter As String = ""
                    Dim SampleSiteCoordFilter As String = ""
                    For Each Project1 As PointUtilities.Project In Projects1.Projects
                        If ProjectsFilter <> "" Then ProjectsFilter &= ","
                        ' Every project's JupiterGuid goes in as '{guid}', including projects with
                        ' no qualifying points.
                        ProjectsFilter &= "'{" & Project1.JupiterGuid.ToString & "}'"

                        ' The three type lists are recomputed for each project from that project's
                        ' Setup. InStr looks for ",type," so a point type matches only as a whole
                        ' comma-delimited item.
                        sValidPlantPointTypes = ValidPlantPointTypes(Projects1, Project1.Setup)
                        sValidBoreholePointTypes = ValidBoreholePointTypes(Projects1, Project1.Setup)
                        sValidSampleSitePointTypes = ValidSampleSitePointTypes(Projects1, Project1.Setup)

                        For Each point1 As PointUtilities.Point In Project1.Points
                            ' The ElseIf order decides overlaps. Inactive points are dropped
                            ' first, then plant types; after that a type listed as both borehole
                            ' and sample site is treated as a borehole.
                            If ActivePointsOnly And Not point1.Active Then
                                'Ignore not active points
                            ElseIf InStr(sValidPlantPointTypes, "," & point1.PointType & ",", CompareMethod.Text) > 0 Then
                                'Ignore plant points in CalraVan 
                            ElseIf InStr(sValidBoreholePointTypes, "," & point1.PointType & ",", CompareMethod.Text) > 0 Then
                                ' Single quotes in PublicNo are doubled inside the literal, e.g.
                                ' O'Hara becomes 'O''Hara'. Empty numbers are left out.
                                If point1.PublicNo <> "" Then
                                    If BoreholeNosFilter <> "" Then BoreholeNosFilter &= ","
                                    BoreholeNosFilter &= "'" & Replace(point1.PublicNo, "'", "''") & "'"
                                End If
                                ' Each borehole point adds exactly one id: its JupiterGuid when
                                ' set, otherwise its own PointId.
                                If PointIdsFilter <> "" Then PointIdsFilter &= ","
                                If point1.JupiterGuid <> Nothing Then
                                    PointIdsFilter &= "'{" & point1.JupiterGuid.ToString & "}'"
                                Else
                                    PointIdsFilter &= "'{" & point1.PointId.ToString & "}'"
                                End If
                                ' Coordinates are added only for points in projection 25832 with
                                ' no JupiterGuid, and only when coordinate search is on. Str
                                ' always uses a period and pads non-negative numbers with a space,
                                ' e.g. X 512345.67 and Y 6123456.78 give "( 512345.7  6123456.8)".
                                If point1.Projection1 = 25832 AndAlso point1.JupiterGuid = Nothing AndAlso SearchPointsUsingCoordinates Then
                                    If CoordFilter <> "" Then CoordFilter &= ","
                                    CoordFilter &= "(" & Str(Math.Round(point1.X1, 1)) & " " & Str(Math.Round(point1.Y1, 1)) & ")"
                                End If
                            ElseIf InStr(sValidSampleSitePointTypes, "," & point1.PointType & ",", CompareMethod.Text) > 0 Then
                                ' Only positive JupiterIds are listed, as bare numbers without
                                ' quotes.
                                If point1.JupiterId > 0 Then
                                    If SampleSitesFilter <> "" Then SampleSitesFilter &= ","
                                    SampleSitesFilter &= point1.JupiterId.ToString
                                End If
                                ' Each sample-site point adds one id to its own list, using the
                                ' same JupiterGuid-or-PointId rule as boreholes.
                                If SampleSitePointIdsFilter <> "" Then SampleSitePointIdsFilter &= ","
                                If point1.JupiterGuid <> Nothing Then
                                    SampleSitePointIdsFilter &= "'{" & point1.JupiterGuid.ToString & "}'"
                                Else
                                    SampleSitePointIdsFilter &= "'{" & point1.PointId.ToString & "}'"
                                End If
                                If point1.Projection1 = 25832 AndAlso point1.JupiterGuid = Nothing AndAlso SearchPointsUsingCoordinates Then
                                    If SampleSiteCoordFilter <> "" Then SampleSiteCoordFilter &= ","
                                    SampleSiteCoordFilter &= "(" & Str(Math.Round(point1.X1, 1)) & " " & Str(Math.Round(point1.Y1, 1)) & ")"
                                End If
                            Else
                                'Ignore points - possibly another project category, e.g. surface waters, leach
                            End If
                        Next
                    Next

                    ' The descriptive text combines the search text with the number lists, e.g.
                    ' "P1; BoreholeNo's: 'B1','B2'; SampleSiteId's: 17".
                    Dim ProjectNos As String = SearchText.Text
                    If BoreholeNosFilter <> "" Then ProjectNos &= "; BoreholeNo's: " & BoreholeNosFilter
                    If SampleSitesFilter <> "" Then ProjectNos &= "; SampleSiteId's: " & SampleSitesFilter

                    'Load Jupiter Database
                    JupiterList2 = New JupiterList(ConnectData2, ProjectNos, ProjectsFilter, BoreholesFilter, PointIdsFilter, CoordFilter, SampleSitePointIdsFilter, SampleSiteCoordFilter,
                                                   DB2.DBFormat.MetaDB, Not PointsOnly, False, True, cFormMain)
                    ' A dataset error stops the search before alignment and tree loading; Finally
                    ' still runs.
                    If JupiterList2.JupiterDataset.HasError Then Exit Sub

                    If CompareUsingProjectNo.Checked Then
                        cFormMain.Msg.Text = "Aligning keys - Please wait"
                        System.Windows.Forms.Application.DoEvents()
                        ' AlignGeoGISJupiter is the alignment for this mode's
                        ' project-list-to-Jupiter direction.
                        AlignGeoGISJupiter()
                    End If

                    ' The last LoadTree argument is True in modes 3, 4 and 5, where one side is a
                    ' Jupiter list.
                    LoadTree(DBTree1, DB1.DBShort, Projects1, True, False, True)
                    LoadJupiterTree(DBTree2, DB2.DBShort, JupiterList2, False)

                    Test()
                ElseIf RunMode.SelectedValue = 4 AndAlso Not IsNothing(DB1) AndAlso Not IsNothing(DB2) Then
                    Dim pdb2 As PointUtilities.Database

                    pdb2 = New PointUtilities.Database(ConnectData2)

                    'Check that the to database uses StanCodes
                    If pdb2.ACodes <> "StanCode" Then
                        If sys.Setup = "DK" Then
                            MsgBox("Synkronisering kan ikke gennemføres, da til databasen ikke benytter StanCodes")
                        Else
                            MsgBox("Cannot synchronize, because from database does not use StanCodes")
                        End If
                        Exit Sub
                    End If

                    'Load data from CalraVan database
                    Dim LocalityFilter As String = ""
                    Dim ProjectFilter As String = ""
                    Dim BoreholeFilter As String = ""
                    Dim ProjectPlantFilter As String = ""

                    JupiterList1 = New JupiterList(ConnectData1, SearchText.Text, LocalityFilter, ProjectFilter, BoreholeFilter, "", ProjectPlantFilter, "",
                                                   DB1.DBFormat.MetaDB, Not PointsOnly, True, True, cFormMain)

                    If JupiterList1.JupiterDataset.HasError Then Exit Sub

                    LoadJupiterTree(DBTree1, DB1.DBShort, JupiterList1, True)

                    Dim LocalityFilter2 As String = ""
                    Dim BoreholePointFilter2 As String = ""

                    ' When a project is chosen in ProjectList, its ProjectNo alone is the locality
                    ' filter; otherwise every locality ident in JupiterList1 is listed. For a Guid
                    ' the IsNothing test is always False, so the effective check is ProjectGuid <>
                    ' Guid.Empty.
                    Dim ProjectGuid As Guid = ProjectList.SelectedValue
                    If Not IsNothing(ProjectGuid) AndAlso ProjectGuid <> Nothing Then
                        With DirectCast(ProjectList.SelectedItem.DataBoundItem, DataRowView).Row
                            LocalityFilter2 = "'" + Replace(.Item("ProjectNo"), "'", "''") + "'"
                        End With
                    Else
                        For Each Locality1 In JupiterList1.Localities
                            If LocalityFilter2 <> "" Then LocalityFilter2 &= ","

                            LocalityFilter2 &= "'" & Replace(Locality1.LOCALITYIDENT, "'", "''") & "'"
                        Next
                    End If

                    ' Each DRW plant adds its ProjectNo to the locality list and its GUID to the
                    ' point list.
                    For Each DRWPlant1 In JupiterList1.DRWPlants
                        If LocalityFilter2 <> "" Then LocalityFilter2 &= ","

                        LocalityFilter2 &= "'" & Replace(DRWPlant1.ProjectNo, "'", "''") & "'"

                        If BoreholePointFilter2 <> "" Then BoreholePointFilter2 &= ","

                        BoreholePointFilter2 &= "'{" & DRWPlant1.GUID.ToString & "}'"
                    Next

                    ' Each borehole adds its GUID to the point list and its quoted BOREHOLENO to
                    ' BoreholeFilter, which is used only in the lookup below.
                    For Each Borehole1 In JupiterList1.Boreholes
                        If BoreholePointFilter2 <> "" Then BoreholePointFilter2 &= ","

                        BoreholePointFilter2 &= "'{" & Borehole1.GUID.ToString & "}'"

                        If BoreholeFilter <> "" Then BoreholeFilter &= ","

                        BoreholeFilter &= "'" & Replace(Borehole1.BOREHOLENO, "'", "''") & "'"
                    Next

                    ' DB2 is queried for points whose JupiterGuid is one of the collected GUIDs,
                    ' or whose PublicNo is one of the borehole numbers. Each PointId not already
                    ' present in the list text is appended, so points linked only by public number
                    ' are included too.
                    If BoreholePointFilter2 <> "" Then
                        Dim dtPoints As DataTable
                        Dim sSqlPoints As String

                        sSqlPoints = "SELECT Points.PointId FROM Points WHERE Points.JupiterGuid IN (" & BoreholePointFilter2 & ")"
                        If BoreholeFilter <> "" Then sSqlPoints &= " OR Points.PublicNo IN (" & BoreholeFilter & ")"
                        dtPoints = New dbTable(ConnectData2, sSqlPoints, "Points").DataTable

                        For Each rsPoint As Object In dtPoints.Rows
                            ' InStr with text comparison checks whether the GUID string is already
                            ' present, ignoring case, so an id is never listed twice.
                            If InStr(BoreholePointFilter2, rsPoint("PointId").ToString, CompareMethod.Text) = 0 Then
                                BoreholePointFilter2 &= ",'{" & rsPoint("PointId").ToString & "}'"
                            End If
                        Next
                    End If

                    ' Sample sites are appended after the DB2 lookup, so their GUIDs take no part
                    ' in that query.
                    For Each SampleSite1 In JupiterList1.SampleSites
                        If BoreholePointFilter2 <> "" Then BoreholePointFilter2 &= ","
                        BoreholePointFilter2 &= "'{" & SampleSite1.GUID.ToString & "}'"
                    Next

                    Dim ProjectNos As String = ""
                    ' The final text has the form "… ProjectNo's: 'A','B';PointId's: '{…}','{…}'".
                    ' Either part is omitted when its list is empty.
                    If LocalityFilter2 <> "" Then ProjectNos = "CalraVan ProjectNo's: " & LocalityFilter2

                    If BoreholePointFilter2 <> "" Then ProjectNos &= ";PointId's: " & BoreholePointFilter2
                    'Test points
                    Projects2 = New ProjectList(ConnectData2, ProjectNos,
                                                DB2.DBFormat.MetaDB, cFormMain, True, Nothing, PointsOnly)

                    ' One layer series, read from the first project's SeriesId, is shared by every
                    ' project in Projects2. It is skipped when the list is empty or that SeriesId
                    ' is Guid.Empty.
                    If Projects2.Projects.Count > 0 AndAlso Projects2.Projects(0).SeriesId <> Nothing Then
                        Dim Serie As PointUtilities.LayerSeries
                        Serie = New PointUtilities.LayerSeries(ConnectData2, Projects2.Projects(0).SeriesId, DB2.DBFormat.MetaDB)
                        For Each Project1 As PointUtilities.Project In Projects2.Projects
                            Project1.LayerSeries = Serie
                        Next
                    End If

                    If CompareUsingProjectNo.Checked Then
                        cFormMain.Msg.Text = "Aligning keys - Please wait"
                        System.Windows.Forms.Application.DoEvents()
                        ' AlignJupiterGeoGIS is the counterpart alignment for the
                        ' Jupiter-to-project-list direction, run before the target tree is loaded.
                        AlignJupiterGeoGIS()
                    End If

                    LoadTree(DBTree2, DB2.DBShort, Projects2, False, False, True)

                    Test()
                ElseIf RunMode.SelectedValue = 5 AndAlso Not IsNothing(DB1) AndAlso Not IsNothing(DB2) Then
                    Dim locFilter1 As String = ""
                    Dim projFilter1 As String = ""
                    Dim plantFilter1 As String = ""
                    Dim boreFilter1 As String = ""

                    JupiterList1 = New JupiterList(ConnectData1, SearchText.Text, locFilter1, projFilter1, plantFilter1, "", boreFilter1, "",
                                                   DB1.DBFormat.MetaDB, Not PointsOnly, True, True, cFormMain)

                    If JupiterList1.JupiterDataset.HasError Then Exit Sub

                    LoadJupiterTree(DBTree1, DB1.DBShort, JupiterList1, True)

                    Dim LocalityFilter2 As String = ""
                    Dim BoreholePointFilter As String = ""

                    Dim ProjectGuid As Guid = ProjectList.SelectedValue
                    If Not IsNothing(ProjectGuid) AndAlso ProjectGuid <> Nothing Then
                        With DirectCast(ProjectList.SelectedItem.DataBoundItem, DataRowView).Row
                            LocalityFilter2 = "'" + Replace(.Item("ProjectNo"), "'", "''") + "'"
                        End With
                    Else
                        For Each Locality1 In JupiterList1.Localities
                            If LocalityFilter2 <> "" Then LocalityFilter2 &= ","

                            LocalityFilter2 &= "'" & Replace(Locality1.LOCALITYIDENT, "'", "''") & "'"
                        Next
                    End If

                    For Each DRWPlant1 In JupiterList1.DRWPlants
                        If LocalityFilter2 <> "" Then LocalityFilter2 &= ","

                        LocalityFilter2 &= "'" & Replace(DRWPlant1.ProjectNo, "'", "''") & "'"
                    Next

                    Dim ProjectNos As String = ""
                    If LocalityFilter2 <> "" Then ProjectNos = "CalraVan ProjectNo's: " & LocalityFilter2
                    If BoreholePointFilter <> "" Then ProjectNos &= ";PointId's: " & BoreholePointFilter
                    'Test points
                    Projects2 = New ProjectList(ConnectData2, ProjectNos,
                                                DB2.DBFormat.MetaDB, cFormMain, True, Nothing, PointsOnly)

                    If Projects2.Projects.Count > 0 AndAlso Projects2.Projects(0).SeriesId <> Nothing Then
                        Dim Serie As PointUtilities.LayerSeries
                        Serie = New PointUtilities.LayerSeries(ConnectData2, Projects2.Projects(0).SeriesId, DB2.DBFormat.MetaDB)
                        For Each Project1 In Projects2.Projects
                            Project1.LayerSeries = Serie
                        Next
                    End If

                    LoadTree(DBTree2, DB2.DBShort, Projects2, False, False, True)

                    Test()
                ElseIf RunMode.SelectedValue = 8 AndAlso Not IsNothing(DB1) AndAlso Not IsNothing(DB2) Then
                    Dim locFilter1 As String = ""
                    Dim projFilter1 As String = ""
                    Dim plantFilter1 As String = ""
                    Dim boreFilter1 As String = ""

                    JupiterList1 = New JupiterList(ConnectData1, SearchText.Text, locFilter1, projFilter1, plantFilter1, "", boreFilter1, "",
                                                   DB1.DBFormat.MetaDB, Not PointsOnly, False, True, cFormMain)

                    LoadJupiterTree(DBTree1, DB1.DBShort, JupiterList1, True)

                    JupiterList2 = New JupiterList(ConnectData2, SearchText.Text, locFilter1, projFilter1, plantFilter1, "", boreFilter1, "",
                                                   DB1.DBFormat.MetaDB, Not PointsOnly, False, True, cFormMain)

                    LoadJupiterTree(DBTree2, DB1.DBShort, JupiterList2, True)

                    Test()
                End If
            End If

        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown. Finally still closes
            ' the log and resets the status and cursor.
            MsgBox(ex.ToString)
        Finally
            ' Only a run that created its own log closes it and navigates WebBrowser to it. An
            ' appending run leaves the shared LogFile open for its caller.
            If Not LogFileAppend Then
                LogFile.Close()
                WebBrowser.Navigate(LogFile.Name)
            End If
            cFormMain.Msg.Text = ""
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
