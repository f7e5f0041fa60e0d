' Compares data between two selected databases and shows each side in a tree for synchronizing.
' Search copies the form's options into shared fields and opens a new HTML log or adds to the
' current one. Depending on the run mode, it loads project lists or Jupiter localities, boreholes
' and sample sites into Projects1, Projects2 and the related lists, fills DBTree1 and DBTree2, and
' calls Test to compare them. Both trees are loaded before Test runs, and in modes 2 and 9 the
' first project list builds its lookup lists before the second list is created from it. Option
' Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports PointUtilities
Imports MapUtilities2
Imports ReportUtilities2
Imports JupiterUtilities2
Imports Utilities
Imports MetaDataUtilities2
Imports System.Math
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports LogUtilities

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs one search. With LogFileAppend True the results go under a new header in the LogFile
    ''' already open, and the log is neither closed nor shown afterwards; otherwise a new log is
    ''' created and shown in the browser when the search ends.
    ''' </summary>
    Private Sub Search(Optional LogFileAppend As Boolean = False)
        Try
            'Rydder information fra tidligere søgning.
            Me.DBTree1.Nodes.Clear()
            Me.PropertyGrid1.SelectedObject = Nothing
            Me.DBTree2.Nodes.Clear()
            Me.PropertyGrid2.SelectedObject = Nothing

            ' The DataBoundItem of the selected entry is used as the database object; with no
            ' selection SelectedItem is Nothing, and the resulting exception is caught below and
            ' shown in a message box.
            DB1 = Me.DBName1.SelectedItem.DataBoundItem

            ConnectData1 = DB1.Connect

            ' MetaDB is built once per database object from the system connection and the
            ' database's format, and is reused on later searches.
            If IsNothing(DB1.DBFormat.MetaDB) Then
                DB1.DBFormat.MetaDB = New metaDB(sys.ConnectSystem, DB1.DBFormat.DBFormat)
            End If

            DB2 = Me.DBName2.SelectedItem.DataBoundItem

            ConnectData2 = DB2.Connect

            If IsNothing(DB2.DBFormat.MetaDB) Then
                DB2.DBFormat.MetaDB = New metaDB(sys.ConnectSystem, DB2.DBFormat.DBFormat)
            End If


            ' The text box itself is normalised, so it shows what was searched: for example '   '
            ' trims to '' and then becomes '%'.
            Me.SearchText.Text = Trim(Me.SearchText.Text)

            If Me.SearchText.Text = "" Then Me.SearchText.Text = "%"

            change(Me.SearchText.Text, ";", ",")
            change(Me.SearchText.Text, """", "'")

            ' Options are copied into form-level fields once per search, so ticking a check box
            ' afterwards has no effect until the next search.
            AllowInserts = Me.CheckAllowInserts.Checked
            AllowUpdates = Me.CheckAllowUpdates.Checked
            OverwriteIfNull = Me.CheckOverwriteIfNull.Checked
            PointsOnly = Me.CheckPointsOnly.Checked
            UpdateCoordinatesOnly = Me.CheckUpdateCoordinatesOnly.Checked
            ActivePointsOnly = Me.CheckActivePointsOnly.Checked
            ' PointsOnly overrides four other check boxes: samples, active samples only, water
            ' levels and documents are all turned off whatever their ticks.
            If PointsOnly Then
                IncludeAnalysisSamples = False
                ActiveSamplesOnly = False
                IncludeWaterLevels = False
                IncludeDocuments = False
            Else
                IncludeAnalysisSamples = Me.CheckIncludeAnalysisSamples.Checked
                ActiveSamplesOnly = Me.CheckActiveSamplesOnly.Checked
                IncludeWaterLevels = Me.CheckIncludeWaterLevels.Checked
                IncludeDocuments = Me.CheckIncludeDocuments.Checked
            End If

            DataOwner = Trim(Me.DataOwnerList.SelectedValue)

            cFormMain.Msg.Text = "Searching. Please wait ..."
            ' DoEvents lets the status text, and later the cursor, repaint before the long
            ' synchronous load blocks the UI thread.
            Application.DoEvents()

            If LogFileAppend = True Then
                LogFile.AddHeader("Comparing Data", "H4")
            Else
                ' The name holds the current time to the minute in the yyyyMMdd-HHmm format, so
                ' two new searches in the same minute get the same file name.
                LogFileName = sys.WrkPath & "\Synchronize_Search_{" & Format(Now, "yyyyMMdd-HHmm") & "}_Log.htm"
                LogFile = New LogFile(LogFileName, sys.WrkPath)
                LogFile.AddHeader("Comparing Data", "H4")

                LogFile.AddMessage("Database1: " & DB1.DBFormat.DBFormat & " > " & DB1.DBShort)
                LogFile.AddMessage("Database2: " & DB2.DBFormat.DBFormat & " > " & DB2.DBShort)
                LogFile.AddLine()
            End If

            Me.Cursor = Cursors.AppStarting
            Application.DoEvents()

            If Not Me.SearchText.Text = "" Then
                If Me.RunMode.SelectedValue = 1 Then 'Compare selected Calravan projects and points in DB#1 and DB#2
                    Dim ds As PointDataSet
                    Dim ds1 As JarDataSet2

                    ' Every project built below shares this one PointDataSet, opened on the local
                    ' Access file GG20D.mdb but using DB2's metadata. The source rows come from
                    ' DB1 through JarDataSet2, filtered by the search text.
                    ds = New PointDataSet("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sys.AccPath & "\GG20D.mdb", DB2.DBFormat.MetaDB)

                    ds1 = New JarDataSet2(ConnectData1, Me.SearchText.Text)

                    Projects1 = New ProjectList(ds)

                    ' Each locality row becomes one Project. LokalitetId serves as both project id
                    ' and location id, and Lokalitet as both number and name.
                    For Each myRowLok As DataRow In ds1.LokaliteterDataTab.Rows
                        Dim P As New Project(ds)
                        P.ProjectId = myRowLok("LokalitetId")
                        P.ProjectNo = nz(myRowLok("Lokalitet"), "")
                        P.LocationId = myRowLok("LokalitetId")
                        P.Location = nz(myRowLok("Lokalitet"), "")
                        P.Title = nz(myRowLok("Beskrivelse"), "")
                        P.Status = nz(myRowLok("StatusBeskrivelse"), "")
                        P.Address = nz(myRowLok("Adresse1"), "")
                        ' Example: Adresse1 'Main St 1' and Adresse2 'Floor 2' give 'Main St 1,
                        ' Floor 2'; an empty or null second line leaves the first line alone.
                        If nz(myRowLok("Adresse2"), "") <> "" Then P.Address = P.Address & ", " & nz(myRowLok("Adresse2"), "")
                        ' Postalcode is assigned only when present, so a null keeps whatever value
                        ' the new Project already holds.
                        If nz(myRowLok("Postnr"), "") <> "" Then P.Postalcode = myRowLok("Postnr")
                        ' A null municipality number becomes -999; Val on text such as '101' gives
                        ' 101.
                        P.MunicipalityNo = Val(nz(myRowLok("Kommunenr"), -999))
                        P.Municipality = nz(myRowLok("Kommune"), "")
                        ' Missing dates fall back to the fixed default in the literal, here and
                        ' for phase start and end.
                        P.DateStart = nz(myRowLok("RegDato"), #1/1/1900#)
                        ' Every project gets the same fixed syntax and series ids and the same
                        ' strata and interpolation settings.
                        P.SyntaxId = Guid.Parse("f6596e54-5a33-496d-9100-07d50927da1d")
                        'Der lavde en fejl her, hvis interpretation ikke er sat-
                        P.Interpretation = "T"
                        P.SeriesId = Guid.Parse("10816912-38ad-4375-8eab-6a516e711302")
                        P.AutoGenerateStrata = True
                        P.AutoGenerateStrataAtSamples = True
                        P.AutoGenerateStrataIgnoreNoMatch = True
                        P.MaxInterpolationLength = 2
                        P.Setup = "DK" 'Skal ses i sammenhæng med O24

                        ' Coordinates and projection 25832 are set only when both X and Y are
                        ' present. Math.Round uses banker's rounding, so 512344.5 becomes 512344
                        ' and 512345.5 becomes 512346.
                        If Not IsDBNull(myRowLok("X")) AndAlso Not IsDBNull(myRowLok("Y")) Then
                            P.Projection1 = 25832
                            P.X1 = Math.Round(myRowLok("X"), 0)
                            P.Y1 = Math.Round(myRowLok("Y"), 0)
                        End If
                        P.Active = True
                        ' UpdateRow is called once, after all properties are set; phases and areas
                        ' below follow the same order.
                        P.UpdateRow()

                        ' Phases are reached through two relations, locality to project to phase,
                        ' and each phase's areas through a third, ProjektFaserFlader.
                        For Each myRowProj As DataRow In myRowLok.GetChildRows("LokaliteterProjekter")
                            For Each myRowProp As DataRow In myRowProj.GetChildRows("ProjekterProjektFaser")
                                Dim PF As New ProjectPhase(P)
                                PF.ProjectId = P.ProjectId
                                PF.PhaseId = myRowProp("UnikFaseId")
                                PF.PhaseType = nz(myRowProp("FaseType"), "")
                                PF.Phase = nz(myRowProp("FaseNavn"), "")
                                PF.PhaseStart = nz(myRowProp("StartDato"), #1/1/1900#)
                                PF.PhaseEnd = nz(myRowProp("SlutDato"), #1/1/1900#)
                                PF.Description = nz(myRowProp("ProjektNavn"), "")
                                PF.Active = True
                                PF.UpdateRow()
                                P.ProjectPhases.Add(PF)


                                For Each myRowArea As DataRow In myRowProp.GetChildRows("ProjektFaserFlader")
                                    Dim A As New Area(P)
                                    A.ProjectId = P.ProjectId
                                    A.AreaId = myRowArea("GISId")
                                    A.Area = nz(myRowArea("FladeType"), "")
                                    A.PhaseId = myRowArea("UnikFaseId")
                                    A.Wkt = nz(myRowArea("WKT"), "")
                                    A.Active = False 'Alle områder er ikke ligefrem aktive per definition
                                    A.UpdateRow()
                                    P.Areas.Add(A)
                                Next
                            Next
                        Next

                        For Each myRowArea As DataRow In myRowLok.GetChildRows("LokaliteterFlader") 'Gives ikke z til områder der hører til projektet. Kun alle øvrige områder.
                            Dim A As New Area(P)
                            A.ProjectId = P.ProjectId
                            A.AreaId = myRowArea("GISId")
                            A.Area = nz(myRowArea("FladeType"), "")
                            A.Wkt = nz(myRowArea("WKT"), "")
                            ' Unlike phase areas, these carry no PhaseId and are marked active.
                            A.Active = True
                            A.UpdateRow()
                            P.Areas.Add(A)
                        Next

                        'ds Indsættes allerede i Project
                        Projects1.Projects.Add(P)
                    Next

                    ' The DB2 side is loaded straight from its connection with the same search
                    ' text; False and Nothing give it no link to the Projects1 point data.
                    Projects2 = New ProjectList(ConnectData2, Me.SearchText.Text, DB2.DBFormat.MetaDB, cFormMain, False, Nothing)
                    If Me.CompareUsingProjectNo.Checked Then
                        cFormMain.Msg.Text = "Aligning keys - Please wait"
                        Application.DoEvents()
                        ' AlignProjects runs before the trees load, so both trees show the aligned
                        ' keys; it receives Nothing where mode 9 passes the target point id.
                        AlignProjects(Nothing)
                    End If
                    LoadTree(DBTree1, DB1.DBShort, Projects1, 1, 0)
                    LoadTree(DBTree2, DB2.DBShort, Projects2, 0, 0)
                    ' Test works on what was loaded, so it comes after both LoadTree calls.
                    Test()

                ElseIf Me.RunMode.SelectedValue = 2 Then 'Compare selected Calravan projects in DB#1 and selected projects and points in DB#2
                    cFormMain.Msg.Text = "Loading data from database: " & DB1.DBShort & " - Please wait"
                    Application.DoEvents()
                    Projects1 = New ProjectList(ConnectData1, Me.SearchText.Text, DB1.DBFormat.MetaDB, cFormMain, False, Nothing)

                    Projects1.PointDataSet.BuildLists() 'Opbygger lister til hurtige opslag. Bruges til at finde matcher forbundet med point.
                    cFormMain.Msg.Text = "Loading data from database: " & DB2.DBShort & " - Please wait"
                    Application.DoEvents()
                    ' Projects1.PointDataSet is passed in with True, so the lookup lists built
                    ' just above must exist before this constructor runs.
                    Projects2 = New ProjectList(ConnectData2, Me.SearchText.Text, DB2.DBFormat.MetaDB, cFormMain, True, Projects1.PointDataSet)

                    'Mulighed for at matche projekter i forhold til nummer.
                    If Me.CompareUsingProjectNo.Checked Then
                        cFormMain.Msg.Text = "Aligning keys - Please wait"
                        Application.DoEvents()
                        AlignProjects(Nothing)
                    End If

                    cFormMain.Msg.Text = "Loading data tree: " & DB1.DBShort & " - Please wait"
                    Application.DoEvents()
                    LoadTree(DBTree1, DB1.DBShort, Projects1, 1, 0)
                    cFormMain.Msg.Text = "Loading data tree: " & DB2.DBShort & " - Please wait"
                    Application.DoEvents()
                    LoadTree(DBTree2, DB2.DBShort, Projects2, 0, 0)
                    cFormMain.Msg.Text = "Comparing data - Please wait"
                    Application.DoEvents()
                    Test()

                ElseIf Me.RunMode.SelectedValue = 9 Then
                    ' TargetPointId is read before any loading and written back at the end, so the
                    ' field holds this value after the search whatever the calls in between do to
                    ' it.
                    Dim TargetPId As Guid = Me.TargetPointId
                    cFormMain.Msg.Text = "Loading data from database: " & DB1.DBShort & " - Please wait"
                    Application.DoEvents()
                    Projects1 = New ProjectList(ConnectData1, Me.SearchText.Text, DB1.DBFormat.MetaDB, cFormMain, False, Nothing)

                    Projects1.PointDataSet.BuildLists() 'Opbygger lister til hurtige opslag. Bruges til at finde matches forbundet med point.
                    cFormMain.Msg.Text = "Loading data from database: " & DB2.DBShort & " - Please wait"
                    Application.DoEvents()
                    Projects2 = New ProjectList(ConnectData2, Me.SearchText.Text, DB2.DBFormat.MetaDB, cFormMain, True, Projects1.PointDataSet)

                    If Me.CompareUsingProjectNo.Checked Then
                        cFormMain.Msg.Text = "Aligning keys - Please wait"
                        Application.DoEvents()
                        AlignProjects(TargetPId)
                    End If

                    cFormMain.Msg.Text = "Loading data tree: " & DB1.DBShort & " - Please wait"
                    Application.DoEvents()
                    LoadTree(DBTree1, DB1.DBShort, Projects1, 1, 0)
                    cFormMain.Msg.Text = "Loading data tree: " & DB2.DBShort & " - Please wait"
                    Application.DoEvents()
                    ' Mode 9 differs from mode 2 in loading DBTree2 with a last argument of 1 and
                    ' in aligning against the target point.
                    LoadTree(DBTree2, DB2.DBShort, Projects2, 0, 1)

                    ' If the target's node is found it is checked before Test. The lookup is
                    ' repeated afterwards, so the node found in the tree as Test leaves it is
                    ' checked again.
                    Dim TmpN As RadTreeNode = FindNode(DBTree2, TargetPId)
                    If Not IsNothing(TmpN) Then
                        TmpN.Checked = True
                    End If
                    cFormMain.Msg.Text = "Comparing data - Please wait"
                    Application.DoEvents()
                    Test()

                    TmpN = FindNode(DBTree2, TargetPId)
                    If Not IsNothing(TmpN) Then
                        TmpN.Checked = True
                    End If
                    Me.TargetPointId = TargetPId

                ElseIf Me.RunMode.SelectedValue = 3 Then 'Compare selected projects in database #1, to locality, borehole and samplesite data from Jupiter DB#2 
                    ' Both service references on DMP are cleared before the Jupiter data is read.
                    DMP.BBServiceTest = Nothing
                    DMP.BBServiceProd = Nothing

                    Projects1 = New ProjectList(ConnectData1, Me.SearchText.Text, DB1.DBFormat.MetaDB, cFormMain, False, Nothing)
                    ' Jupiter keys for Projects1 are loaded from DB2 first; the localities,
                    ' boreholes and sample sites are then looked up with the same project list.
                    LoadJupiterKeys(DB2, Projects1)
                    LoadTree(DBTree1, DB1.DBShort, Projects1, 1, 0)

                    Localities = New List(Of Locality)
                    LoadLocalities(DB2, Projects1, Localities)

                    Boreholes = New List(Of JBorehole)
                    ' A False result ends the search early, with DBTree1 filled and DBTree2 left
                    ' empty. The Finally block still closes the log and restores the cursor.
                    If Not LoadBoreholes(DB2, Projects1, Boreholes) Then
                        Exit Sub
                    End If

                    SampleSites = New List(Of SampleSite)
                    If Not LoadSampleSites(DB2, Projects1, SampleSites) Then
                        Exit Sub
                    End If

                    LoadJupiterTree(DBTree2, DB2.DBShort, Localities, Boreholes, SampleSites, 0)
                    Test()

                ElseIf Me.RunMode.SelectedValue = 4 Then
                    ' Mode 4 mirrors mode 3 with the sides swapped: projects come from DB2 into
                    ' DBTree2, and the Jupiter data is read from DB1 into DBTree1.
                    Projects2 = New ProjectList(ConnectData2, Me.SearchText.Text, DB2.DBFormat.MetaDB, cFormMain, False, Nothing)
                    LoadTree(DBTree2, DB2.DBShort, Projects2, 0, 0)

                    Localities = New List(Of Locality)
                    LoadLocalities(DB1, Projects2, Localities)

                    Boreholes = New List(Of JBorehole)
                    If Not LoadBoreholes(DB1, Projects2, Boreholes) Then
                        Exit Sub
                    End If
                    SampleSites = New List(Of SampleSite)
                    If Not LoadSampleSites(DB1, Projects2, SampleSites) Then
                        Exit Sub
                    End If
                    LoadJupiterTree(DBTree1, DB1.DBShort, Localities, Boreholes, SampleSites, 1)
                    Test()
                End If
            End If


        Catch ex As Exception
            ' Any error stops the search and shows the full exception text, stack trace included,
            ' in a message box; Finally then runs as usual.
            MsgBox(ex.ToString)
        Finally
            ' Only a log opened by this call is closed and shown; an appended log stays open for
            ' the caller.
            If LogFileAppend = False Then
                LogFile.Close()
                WebBrowser.Navigate(LogFile.Name)
            End If
            cFormMain.Msg.Text = ""
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
