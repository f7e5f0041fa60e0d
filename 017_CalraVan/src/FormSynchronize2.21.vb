' Mirrors checked items from a tree of local project data into the Jupiter object model by walking
' two RadTreeNode trees side by side. ExportGeoGISJupiter visits every checked child of the source
' node. It finds the matching node in the target tree with FindGeoGISJupiterNode, creates a new
' Jupiter object for Added rows or updates the counterpart's Tag for Modified rows, and then calls
' itself with the Jupiter object it just produced, which becomes the parent for the next level.
' The comma-delimited point-type lists are form fields that a project node sets and its descendant
' calls read, so a project must be visited before its points in the same pass. Option Compare Text
' makes every InStr and string "=" in the file case-insensitive.
Option Compare Text

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.Expressions.Functions
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders
Imports Telerik.Windows.Documents.Fixed.Model.ColorSpaces
Imports Telerik.Windows.Documents.Fixed.Model
Imports Telerik.Windows.Documents.Fixed.Model.Fonts
Imports Telerik.Windows.Documents.Fixed.Model.Resources
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Net.WebRequestMethods
Imports devDept.Serialization
Imports Telerik.WinControls.UI.Data
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Environment
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Geometry
Imports System.Drawing.Imaging
Imports Telerik.Windows.Documents.Spreadsheet.Model.DataValidation
Imports System.Data.Common
Imports Telerik.Windows.Zip
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Utilities.Strings

Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Recursive export of one level. PNode1 is the source node whose checked children are
    ''' processed, and PNode2 is the matching target node, which may be Nothing. PObject2 is the
    ''' Jupiter object created or found for the parent, so each child branch first checks that
    ''' PObject2 has the right type for it (Borehole, Intake, Locality or a sample). Each call has
    ''' its own Try block, so an exception in a child call shows a message, ends only that call, and
    ''' the parent goes on with its next sibling.
    ''' </summary>
    Private Sub ExportGeoGISJupiter(ByVal PNode1 As RadTreeNode, ByVal PNode2 As RadTreeNode, ByVal PObject2 As Object)

        Dim cNode1, cNode2 As RadTreeNode
        ' These counters number repeated analysis parameters. They are locals, so every recursive
        ' call, including the one that handles the values under a sample, starts with 0 and 0
        ' rather than with the values of the caller.
        Dim iAnalysisParameterValue As Integer = 0
        Dim iAnalysisParameterValue0 As Integer = 0
        Dim sLocality As String = ""
        Dim bIsTest As Boolean = DB2.DBConnect.ToLower.Contains("test")

        Try
            ' Unchecked nodes are skipped together with their whole subtree, because recursion
            ' only happens from inside this check.
            For Each cNode1 In PNode1.Nodes
                If cNode1.Checked Then
                    Dim cPointObject As PointUtilities.PointObject = cNode1.Tag
                    ' A node without a Tag only groups other nodes. Its children are processed
                    ' against the same target node, so the grouping level is not matched in the
                    ' target tree.
                    If IsNothing(cPointObject) Then
                        ' With no target node, PObject2 is passed on unchanged so children still
                        ' see the parent Jupiter object. With a target node, that node's Tag
                        ' becomes the parent object for the children.
                        If IsNothing(PNode2) Then
                            ExportGeoGISJupiter(cNode1, PNode2, PObject2)
                        Else
                            ExportGeoGISJupiter(cNode1, PNode2, PNode2.Tag)
                        End If
                    ElseIf Not TypeOf cPointObject Is PointUtilities.Project AndAlso cPointObject.RowState = DataRowState.Unchanged AndAlso cPointObject.RowState2 = DataRowState.Unchanged Then
                        cNode2 = FindGeoGISJupiterNode(PNode2, cNode1)
                        If TypeOf cPointObject Is PointUtilities.Point Then
                            Dim cPoint As PointUtilities.Point = cPointObject
                            ' Only points already linked to Jupiter, with a non-empty GUID, are
                            ' stamped and get event 500. Unlinked unchanged points are left alone.
                            If cPoint.JupiterGuid <> System.Guid.Empty Then
                                cPoint.JupiterDate = Now
                                cPoint.UpdateRowKeys()
                                cPoint.AddEvent(500, "Synchronized")
                            End If
                        ElseIf TypeOf cPointObject Is PointUtilities.AnalysisSample Then
                            Dim cAnalysisSample As PointUtilities.AnalysisSample = cPointObject
                            If cAnalysisSample.JupiterGuid <> System.Guid.Empty Then
                                cAnalysisSample.JupiterDate = Now
                                cAnalysisSample.UpdateRowKeys()
                            End If
                        End If
                        ' The subtree of an unchanged node is only exported when a counterpart
                        ' exists in the target tree. If FindGeoGISJupiterNode returns Nothing,
                        ' changed children under that node are not reached.
                        If Not IsNothing(cNode2) Then
                            ExportGeoGISJupiter(cNode1, cNode2, cNode2.Tag)
                        End If
                    ElseIf (TypeOf cPointObject Is PointUtilities.Project OrElse (cPointObject.RowState = DataRowState.Added Or cPointObject.RowState = DataRowState.Modified)) OrElse (cPointObject.RowState2 = DataRowState.Added Or cPointObject.RowState2 = DataRowState.Modified) Then

                        ' The counterpart is looked up before branching. The Modified branches and
                        ' the unchanged-project branch below read cNode2.Tag without a null check,
                        ' so they rely on a counterpart being found; a missing one raises an
                        ' exception that the Catch reports.
                        cNode2 = FindGeoGISJupiterNode(PNode2, cNode1)

                        If TypeOf cPointObject Is PointUtilities.Project Then
                            Dim cProject As PointUtilities.Project = cPointObject
                            Dim cLocality As New JupiterUtilities3.Locality
                            ' These shared fields are refreshed for each project from its Setup.
                            ' Every descendant call decides between borehole and sample site by
                            ' reading them, so their values come from the most recently visited
                            ' project.
                            sValidBoreholePointTypes = ValidBoreholePointTypes(Projects1, cProject.Setup)
                            sValidSampleSitePointTypes = ValidSampleSitePointTypes(Projects1, cProject.Setup)

                            ' A new project gets a new Locality built from the Jupiter data set
                            ' and ProjectId. Its children are exported into that Locality before
                            ' its GUID and LOCALITYID are copied back to the project, so children
                            ' cannot read the project's Jupiter ids during this pass.
                            If cPointObject.RowState = DataRowState.Added Then
                                LogFile.AddMessage("Exporting project: " + cProject.ProjectNo + " - Dataowner: " + nz(cProject.DataOwner, DataOwner))
                                cLocality = New JupiterUtilities3.Locality(JupiterList2.JupiterDataSet, cProject.ProjectId)
                                cProject.SaveToJupiter(cLocality, DataOwner)
                                ExportGeoGISJupiter(cNode1, cNode2, cLocality)
                                cProject.JupiterGuid = cLocality.GUID
                                cProject.JupiterId = cLocality.LOCALITYID
                            ElseIf cPointObject.RowState = DataRowState.Modified Then
                                cLocality = cNode2.Tag
                                cProject.SaveToJupiter(cLocality, DataOwner)
                                ExportGeoGISJupiter(cNode1, cNode2, cLocality)
                            Else
                                cLocality = cNode2.Tag
                                ExportGeoGISJupiter(cNode1, cNode2, cLocality)
                            End If

                            ' *** Update BoreholePoints and SampleSites *** '
                            For Each cMetaData As PointUtilities.Point In cProject.Points
                                ' With ActivePointsOnly set, inactive points fall into this empty
                                ' branch and get no link.
                                If ActivePointsOnly And Not cMetaData.Active Then

                                ElseIf InStr(sValidBoreholePointTypes, "," & cMetaData.PointType & ",") > 0 Then
                                    If cMetaData.JupiterGuid <> System.Guid.Empty Then
                                        ' A borehole link already in the Locality is found by GUID
                                        ' and reused, so running the export again does not add
                                        ' duplicate links.
                                        Dim cLocalityBoreholePoint As JupiterUtilities3.LocalityBorhole = cLocality.LocalityBorholes.Find(JupiterUtilities3.LocalityBorhole.FindByBoreholeGuid(cMetaData.JupiterGuid))
                                        If IsNothing(cLocalityBoreholePoint) Then
                                            cLocalityBoreholePoint = New JupiterUtilities3.LocalityBorhole(cLocality, cMetaData.JupiterGuid, cMetaData.PublicNo)
                                            cLocality.LocalityBorholes.Add(cLocalityBoreholePoint)
                                        End If
                                    End If
                                ElseIf InStr(sValidSampleSitePointTypes, "," & cMetaData.PointType & ",") > 0 Then
                                    If cMetaData.JupiterGuid <> System.Guid.Empty Then
                                        Dim cLocalitySampleSitePoint As JupiterUtilities3.LocalitySampleSite = cLocality.LocalitySampleSites.Find(JupiterUtilities3.LocalitySampleSite.FindBySampleSiteGuid(cMetaData.JupiterGuid))
                                        If IsNothing(cLocalitySampleSitePoint) Then
                                            cLocalitySampleSitePoint = New JupiterUtilities3.LocalitySampleSite(cLocality, cMetaData.JupiterGuid)
                                        End If
                                    End If
                                End If
                            Next

                            If sLocality <> "" Then
                                LogFile.AddErrorMessage("Jupiter Error - Locality: " & sLocality)
                            End If
                        ElseIf TypeOf cPointObject Is PointUtilities.Point Then
                            Dim cPoint As PointUtilities.Point = cPointObject

                            ' Reports progress for each changed point. Abort is checked here and
                            ' in the analysis sample branch only, and Return leaves only the
                            ' current call, so each parent call stops at its own next check.
                            cFormMain.ProgressIncrement("Exporting: " + cPoint.Project.ProjectNo + " > " + nz(cPoint.PublicNo, cPoint.PointNo))
                            If cFormMain.Abort Then Return

                            ' A new point becomes a Borehole or a SampleSite depending on which
                            ' type list contains its PointType. A type in neither list is logged
                            ' but nothing is created and its children are not visited.
                            If cPointObject.RowState = DataRowState.Added Then
                                LogFile.AddMessage("Adding point: " & cNode1.Text)
                                If InStr(sValidBoreholePointTypes, "," & cPoint.PointType & ",") > 0 Then
                                    ' The new Borehole is keyed by PointId. Its GUID is copied to
                                    ' the point and UpdateRowKeys runs before saving and
                                    ' recursing, so the point is linked even if a child later
                                    ' fails.
                                    Dim cBorehole As New JupiterUtilities3.Borehole(JupiterList2.JupiterDataSet, cPoint.PointId)
                                    cPoint.JupiterGuid = cBorehole.GUID
                                    cPoint.JupiterDate = Now
                                    cPoint.UpdateRowKeys()
                                    cPoint.SaveToJupiter(cBorehole, DataOwner) ' *** Save Boreholes from Jupiter screen *** '
                                    ExportGeoGISJupiter(cNode1, cNode2, cBorehole)
                                    ' The event code depends only on PointsOnly: 510 when it is
                                    ' set and 520 otherwise, with the same text in both cases.
                                    If PointsOnly Then
                                        cPoint.AddEvent(510, "Exported to Jupiter as Borehole:" & cPoint.PublicNo)
                                    Else
                                        cPoint.AddEvent(520, "Exported to Jupiter as Borehole:" & cPoint.PublicNo)
                                    End If
                                ElseIf InStr(sValidSampleSitePointTypes, "," & cPoint.PointType & ",") > 0 Then
                                    ' Same sequence as the borehole case: create, copy the GUID,
                                    ' stamp the date, save, and then export the children under the
                                    ' new SampleSite.
                                    Dim cSampleSite As New JupiterUtilities3.SampleSite(JupiterList2.JupiterDataSet, cPoint.PointId)
                                    cPoint.JupiterGuid = cSampleSite.GUID
                                    cPoint.JupiterDate = Now
                                    cPoint.UpdateRowKeys()
                                    cPoint.SaveToJupiter(cSampleSite, DataOwner) ' *** Save a Sample Site from Jupiter screen *** '
                                    ExportGeoGISJupiter(cNode1, cNode2, cSampleSite)
                                    If PointsOnly Then
                                        cPoint.AddEvent(510, "Exported to Jupiter as SampleSite:" & cPoint.JupiterId.ToString)
                                    Else
                                        cPoint.AddEvent(520, "Exported to Jupiter as SampleSite:" & cPoint.JupiterId.ToString)
                                    End If
                                End If
                            ElseIf cPointObject.RowState = DataRowState.Modified Then
                                LogFile.AddMessage("Modifying point: " & cNode1.Text)
                                ' For a modified point the existing Jupiter object comes from the
                                ' counterpart's Tag. UpdateCoordinatesOnly narrows the save to
                                ' coordinates, but the children are still exported in both cases.
                                If InStr(sValidBoreholePointTypes, "," & cPoint.PointType & ",") > 0 Then
                                    Dim cBorehole As JupiterUtilities3.Borehole = cNode2.Tag
                                    If UpdateCoordinatesOnly Then
                                        cPoint.SaveToJupiterCoordinates(cBorehole)
                                    Else
                                        cPoint.SaveToJupiter(cBorehole, DataOwner)
                                    End If
                                    LogFile.AddMessage("Converting Borehole: " & cBorehole.BOREHOLENO)
                                    ExportGeoGISJupiter(cNode1, cNode2, cBorehole)
                                    ' Unlike the Added path, the date is stamped and the row keys
                                    ' are updated after the children have been exported.
                                    cPoint.JupiterDate = Now
                                    cPoint.UpdateRowKeys()
                                    If PointsOnly Then
                                        cPoint.AddEvent(510, "Jupiter Database Updated")
                                    Else
                                        cPoint.AddEvent(520, "Jupiter Database Updated")
                                    End If
                                ElseIf InStr(sValidSampleSitePointTypes, "," & cPoint.PointType & ",") > 0 Then
                                    Dim cSampleSite As JupiterUtilities3.SampleSite = cNode2.Tag
                                    LogFile.AddMessage("Converting SampleSite: " & cSampleSite.SAMPLESITEID)
                                    If UpdateCoordinatesOnly Then
                                        cPoint.SaveToJupiterCoordinates(cSampleSite)
                                    Else
                                        cPoint.SaveToJupiter(cSampleSite, DataOwner)
                                    End If
                                    LogFile.AddMessage("Converting SampleSite: " + nz(cSampleSite.SAMPLESITENAME, CStr(cSampleSite.SAMPLESITEID)))
                                    ExportGeoGISJupiter(cNode1, cNode2, cSampleSite)
                                    cPoint.JupiterDate = Now
                                    cPoint.UpdateRowKeys()
                                    If PointsOnly Then
                                        cPoint.AddEvent(510, "Jupiter Database Updated")
                                    Else
                                        cPoint.AddEvent(520, "Jupiter Database Updated")
                                    End If
                                End If
                            End If
                        ElseIf TypeOf cPointObject Is PointUtilities.HoleDiameter AndAlso TypeOf PObject2 Is JupiterUtilities3.Borehole Then
                            Dim cBorehole As JupiterUtilities3.Borehole = PObject2
                            Dim cHoleDiameter As PointUtilities.HoleDiameter = cPointObject
                            If InStr(sValidBoreholePointTypes, "," & cHoleDiameter.Point.PointType & ",") > 0 Then
                                ' The source parent node's Value decides the target type. Under a
                                ' node with this value (compared case-insensitively because of
                                ' Option Compare Text) the rows become DrilMeth records, and
                                ' anywhere else they become BorhDiam records.
                                If PNode1.Value = "CalraVan$HoleMethods" Then
                                    If cPointObject.RowState = DataRowState.Added Or cPointObject.RowState2 = DataRowState.Added Then
                                        LogFile.AddMessage("Adding drilling method: " & cNode1.Text)
                                        Dim cDrilMeth As New JupiterUtilities3.DrilMeth(cBorehole, cHoleDiameter.HoleDiameterId)
                                        cHoleDiameter.SaveToJupiter(cDrilMeth)
                                    ElseIf cPointObject.RowState = DataRowState.Modified Or cPointObject.RowState2 = DataRowState.Modified Then
                                        LogFile.AddMessage("Modifying drilling method: " & cNode1.Text)
                                        Dim cDrilMeth As JupiterUtilities3.DrilMeth = cNode2.Tag
                                        cHoleDiameter.SaveToJupiter(cDrilMeth)
                                    End If
                                Else
                                    If cPointObject.RowState = DataRowState.Added Or cPointObject.RowState2 = DataRowState.Added Then
                                        LogFile.AddMessage("Adding hole diameter: " & cNode1.Text)
                                        Dim cBorhDiam As New JupiterUtilities3.BorhDiam(cBorehole, cHoleDiameter.HoleDiameterId)
                                        cHoleDiameter.SaveToJupiter(cBorhDiam)
                                    ElseIf cPointObject.RowState = DataRowState.Modified Or cPointObject.RowState2 = DataRowState.Modified Then
                                        LogFile.AddMessage("Modifying hole diameter: " & cNode1.Text)
                                        Dim cBorhDiam As JupiterUtilities3.BorhDiam = cNode2.Tag
                                        cHoleDiameter.SaveToJupiter(cBorhDiam)
                                    End If
                                End If
                            End If
                        ElseIf TypeOf cPointObject Is PointUtilities.Casing AndAlso TypeOf PObject2 Is JupiterUtilities3.Borehole Then
                            Dim cBorehole As JupiterUtilities3.Borehole = PObject2
                            Dim cCasing As PointUtilities.Casing = cPointObject
                            ' The new Casing is added to the borehole before saving, so the count
                            ' passed is its 1-based position. For example, with two existing
                            ' casings the new one receives 3. Modified casings pass 0 instead.
                            If cPointObject.RowState = DataRowState.Added Then
                                LogFile.AddMessage("Adding casing: " & cNode1.Text)
                                Dim cBoreholeCasing As New JupiterUtilities3.Casing(cBorehole, cCasing.CasingId)
                                cBorehole.Casings.Add(cBoreholeCasing)
                                cCasing.SaveToJupiter(cBoreholeCasing, cBorehole.Casings.Count)
                            ElseIf cPointObject.RowState = DataRowState.Modified Then
                                LogFile.AddMessage("Modifying casing: " & cNode1.Text)
                                Dim cBoreholeCasing As JupiterUtilities3.Casing = cNode2.Tag
                                cCasing.SaveToJupiter(cBoreholeCasing, 0)
                            End If
                        ElseIf TypeOf cPointObject Is PointUtilities.Intake AndAlso TypeOf PObject2 Is JupiterUtilities3.Borehole Then
                            Dim cBorehole As JupiterUtilities3.Borehole = PObject2
                            Dim cIntake As PointUtilities.Intake = cPointObject
                            ' Intakes expand into up to four Jupiter objects: the intake itself, a
                            ' screen, an upper casing and a lower casing. Each one is looked up
                            ' first so that repeated exports reuse existing records instead of
                            ' adding new ones.
                            Dim cBoreholeIntake As JupiterUtilities3.Intake = Nothing
                            If InStr(sValidBoreholePointTypes, "," & cIntake.Point.PointType & ",") > 0 Then
                                If cPointObject.RowState = DataRowState.Added Then
                                    LogFile.AddMessage("Adding intake: " & cNode1.Text)

                                    ' *** Find Intake *** '
                                    If IsNothing(cBoreholeIntake) Then cBoreholeIntake = cBorehole.Intakes.Find(JupiterUtilities3.Intake.FindByGuid(cIntake.IntakeId))
                                    If IsNothing(cBoreholeIntake) AndAlso cIntake.JupiterGuid <> System.Guid.Empty Then cBoreholeIntake = cBorehole.Intakes.Find(JupiterUtilities3.Intake.FindByGuid(cIntake.JupiterGuid))
                                    If IsNothing(cBoreholeIntake) Then cBoreholeIntake = cBorehole.Intakes.Find(JupiterUtilities3.Intake.FindByIntakeNo(cIntake.IntakeNo))
                                    If IsNothing(cBoreholeIntake) Then
                                        ' *** Add Intake *** '
                                        cBoreholeIntake = New JupiterUtilities3.Intake(cBorehole, cIntake.IntakeId)
                                        cIntake.SaveToJupiter(cBoreholeIntake)
                                        cIntake.JupiterGuid = cBoreholeIntake.GUID
                                        cIntake.JupiterId = cBoreholeIntake.INTAKEID
                                        cBorehole.Intakes.Add(cBoreholeIntake)
                                    End If

                                    ' *** Export Screen *** '
                                    If cIntake.Depth1 > 0 OrElse cIntake.Depth2 > 0 Then
                                        Dim cBoreholeScreen As JupiterUtilities3.Screen = New JupiterUtilities3.Screen(cBoreholeIntake, cIntake.IntakeId)
                                        cIntake.SaveToJupiter(cBoreholeScreen)
                                        cIntake.JupiterScreenGuid = cBoreholeScreen.GUID
                                        cBoreholeIntake.Screens.Add(cBoreholeScreen)
                                    End If

                                    ' *** Export upper Casing *** '
                                    Dim cBoreholeCasing1 As JupiterUtilities3.Casing = Nothing
                                    ' The upper casing is matched in order: first a casing whose
                                    ' bottom equals Depth1, then the IntakeId used as a GUID, then
                                    ' the stored JupiterCasingGuid. For example, with Depth1 = 10
                                    ' an existing casing ending at 10 is reused and updated rather
                                    ' than duplicated.
                                    If IsNothing(cBoreholeCasing1) Then cBoreholeCasing1 = cBorehole.Casings.Find(JupiterUtilities3.Casing.FindByBottom(cIntake.Depth1))
                                    If IsNothing(cBoreholeCasing1) Then cBoreholeCasing1 = cBorehole.Casings.Find(JupiterUtilities3.Casing.FindByGuid(cIntake.IntakeId))
                                    If IsNothing(cBoreholeCasing1) AndAlso cIntake.JupiterCasingGuid <> System.Guid.Empty Then cBoreholeCasing1 = cBorehole.Casings.Find(JupiterUtilities3.Casing.FindByGuid(cIntake.JupiterCasingGuid))
                                    ' A missing upper casing is only created when a depth is
                                    ' positive. A found one is updated even when both depths are
                                    ' zero.
                                    If IsNothing(cBoreholeCasing1) AndAlso (cIntake.Depth1 > 0 OrElse cIntake.Depth2 > 0) Then
                                        ' *** Add Casing *** '
                                        cBoreholeCasing1 = New JupiterUtilities3.Casing(cBorehole)
                                        cIntake.SaveToJupiter(cBoreholeCasing1)
                                        cIntake.JupiterCasingGuid = cBoreholeCasing1.GUID
                                        cBorehole.Casings.Add(cBoreholeCasing1)
                                    ElseIf Not IsNothing(cBoreholeCasing1) Then
                                        ' *** Update Casing *** '
                                        cIntake.SaveToJupiter(cBoreholeCasing1)
                                    End If

                                    ' *** Export lower Casing *** '
                                    If cIntake.Bottom > 0 AndAlso cIntake.IntakeDistance > 0 Then
                                        Dim cBoreholeCasing2 As JupiterUtilities3.Casing = Nothing
                                        If IsNothing(cBoreholeCasing2) Then cBoreholeCasing2 = cBorehole.Casings.Find(JupiterUtilities3.Casing.FindByBottom(cIntake.Bottom))
                                        If IsNothing(cBoreholeCasing2) AndAlso cIntake.JupiterCasingGuid2 <> System.Guid.Empty Then cBoreholeCasing2 = cBorehole.Casings.Find(JupiterUtilities3.Casing.FindByGuid(cIntake.JupiterCasingGuid2))
                                        If IsNothing(cBoreholeCasing2) Then
                                            ' *** Add Casing *** '
                                            cBoreholeCasing2 = New JupiterUtilities3.Casing(cBorehole)
                                            cIntake.SaveToJupiter2(cBoreholeCasing2)
                                            cIntake.JupiterCasingGuid2 = cBoreholeCasing2.GUID
                                            cBorehole.Casings.Add(cBoreholeCasing2)
                                        Else
                                            ' *** Update Casing *** '
                                            If Not IsNothing(cBoreholeCasing2) Then
                                                cIntake.SaveToJupiter2(cBoreholeCasing2)
                                            End If
                                        End If
                                    End If
                                    ' Children of the intake, such as water levels and abandonment
                                    ' grout, are exported with the found or newly created Jupiter
                                    ' Intake as their parent.
                                    ExportGeoGISJupiter(cNode1, cNode2, cBoreholeIntake)
                                ElseIf cPointObject.RowState = DataRowState.Modified Then
                                    LogFile.AddMessage("Modifying intake: " & cNode1.Text)
                                    ' A modified intake takes its Jupiter Intake from the
                                    ' counterpart node, which must exist, and saves it before the
                                    ' screen and casings are reconciled.
                                    cBoreholeIntake = cNode2.Tag
                                    cIntake.SaveToJupiter(cBoreholeIntake)

                                    ' *** Find Screen *** '
                                    Dim cBoreholeScreen As JupiterUtilities3.Screen = Nothing
                                    ' The screen lookup works like the intake lookup: by IntakeId
                                    ' used as a GUID, then by the stored screen GUID, then by
                                    ' ScreenNo. A missing screen is only created when a depth is
                                    ' positive.
                                    If IsNothing(cBoreholeScreen) Then cBoreholeScreen = cBoreholeIntake.Screens.Find(JupiterUtilities3.Screen.FindByGuid(cIntake.IntakeId))
                                    If IsNothing(cBoreholeScreen) AndAlso cIntake.JupiterScreenGuid <> System.Guid.Empty Then cBoreholeScreen = cBoreholeIntake.Screens.Find(JupiterUtilities3.Screen.FindByGuid(cIntake.JupiterScreenGuid))
                                    If IsNothing(cBoreholeScreen) Then cBoreholeScreen = cBoreholeIntake.Screens.Find(JupiterUtilities3.Screen.FindByScreenNo(cIntake.ScreenNo))
                                    If IsNothing(cBoreholeScreen) AndAlso (cIntake.Depth1 > 0 OrElse cIntake.Depth2 > 0) Then
                                        ' *** Add Screen *** '
                                        cBoreholeScreen = New JupiterUtilities3.Screen(cBoreholeIntake, cIntake.IntakeId)
                                        cIntake.SaveToJupiter(cBoreholeScreen)
                                        cIntake.JupiterScreenGuid = cBoreholeScreen.GUID
                                        cBoreholeIntake.Screens.Add(cBoreholeScreen)
                                    ElseIf Not IsNothing(cBoreholeScreen) Then
                                        ' *** Update Screen *** '
                                        cIntake.SaveToJupiter(cBoreholeScreen)
                                    End If

                                    ' *** Export upper Casing *** '
                                    Dim cBoreholeCasing1 As JupiterUtilities3.Casing = Nothing
                                    If IsNothing(cBoreholeCasing1) Then cBoreholeCasing1 = cBorehole.Casings.Find(JupiterUtilities3.Casing.FindByBottom(cIntake.Depth1))
                                    If IsNothing(cBoreholeCasing1) Then cBoreholeCasing1 = cBorehole.Casings.Find(JupiterUtilities3.Casing.FindByGuid(cIntake.IntakeId))
                                    If IsNothing(cBoreholeCasing1) AndAlso cIntake.JupiterCasingGuid <> System.Guid.Empty Then cBoreholeCasing1 = cBorehole.Casings.Find(JupiterUtilities3.Casing.FindByGuid(cIntake.JupiterCasingGuid))
                                    ' The Modified path adds one more fallback that the Added path
                                    ' lacks: matching the upper casing by StringNo.
                                    If IsNothing(cBoreholeCasing1) Then cBoreholeCasing1 = cBorehole.Casings.Find(JupiterUtilities3.Casing.FindByStringNo(cIntake.StringNo))
                                    If IsNothing(cBoreholeCasing1) AndAlso (cIntake.Depth1 > 0 OrElse cIntake.Depth2 > 0) Then
                                        ' *** Add Casing *** '
                                        cBoreholeCasing1 = New JupiterUtilities3.Casing(cBorehole)
                                        cIntake.SaveToJupiter(cBoreholeCasing1)
                                        cIntake.JupiterCasingGuid = cBoreholeCasing1.GUID
                                        cBorehole.Casings.Add(cBoreholeCasing1)
                                    ElseIf Not IsNothing(cBoreholeCasing1) Then
                                        ' *** Update Casing *** '
                                        cIntake.SaveToJupiter(cBoreholeCasing1)
                                    End If

                                    ' *** Export lower Casing *** '
                                    If cIntake.Bottom > 0 AndAlso cIntake.IntakeDistance > 0 Then
                                        Dim cBoreholeCasing2 As JupiterUtilities3.Casing = Nothing
                                        If IsNothing(cBoreholeCasing2) Then cBoreholeCasing2 = cBorehole.Casings.Find(JupiterUtilities3.Casing.FindByBottom(cIntake.Bottom))
                                        If IsNothing(cBoreholeCasing2) AndAlso cIntake.JupiterCasingGuid2 <> System.Guid.Empty Then cBoreholeCasing2 = cBorehole.Casings.Find(JupiterUtilities3.Casing.FindByGuid(cIntake.JupiterCasingGuid2))
                                        If IsNothing(cBoreholeCasing2) Then
                                            ' *** Add Casing *** '
                                            cBoreholeCasing2 = New JupiterUtilities3.Casing(cBorehole)
                                            cIntake.SaveToJupiter2(cBoreholeCasing2)
                                            cIntake.JupiterCasingGuid2 = cBoreholeCasing2.GUID
                                            cBorehole.Casings.Add(cBoreholeCasing2)
                                        Else
                                            ' *** Update Casing *** '
                                            If Not IsNothing(cBoreholeCasing2) Then
                                                cIntake.SaveToJupiter2(cBoreholeCasing2)
                                            End If
                                        End If
                                    End If
                                    ' Children are exported after the screen and casings, so they
                                    ' see the intake's updated state.
                                    ExportGeoGISJupiter(cNode1, cNode2, cBoreholeIntake)

                                End If
                            End If
                        ElseIf TypeOf cPointObject Is PointUtilities.BackFill AndAlso TypeOf PObject2 Is JupiterUtilities3.Borehole Then
                            Dim cBorehole As JupiterUtilities3.Borehole = PObject2
                            Dim cBackFill As PointUtilities.BackFill = cPointObject
                            If cPointObject.RowState = DataRowState.Added Then
                                LogFile.AddMessage("Adding backfill: " & cNode1.Text)
                                ' Backfill whose material has Filter set becomes a gravel pack,
                                ' and any other backfill, including one without a material,
                                ' becomes a grout. In both cases the record is added before saving
                                ' so the count passed is its position.
                                If Not IsNothing(cBackFill.BackFillMaterial) AndAlso cBackFill.BackFillMaterial.Filter Then
                                    Dim cGravPack As New JupiterUtilities3.GravPack(cBorehole, cBackFill.BackFillId)
                                    cBorehole.Gravpacks.Add(cGravPack)
                                    cBackFill.SaveToJupiter(cGravPack, cBorehole.Gravpacks.Count)
                                Else
                                    Dim cGrout As New JupiterUtilities3.Grout(cBorehole, cBackFill.BackFillId)
                                    cBorehole.Grouts.Add(cGrout)
                                    cBackFill.SaveToJupiter(cGrout, cBorehole.Grouts.Count)
                                End If
                            ElseIf cPointObject.RowState = DataRowState.Modified Then
                                LogFile.AddMessage("Modifying backfill: " & cNode1.Text)
                                If Not IsNothing(cBackFill.BackFillMaterial) AndAlso cBackFill.BackFillMaterial.Filter Then
                                    Dim cGravPack As JupiterUtilities3.GravPack = cNode2.Tag
                                    cBackFill.SaveToJupiter(cGravPack, 0)
                                Else
                                    Dim cGrout As JupiterUtilities3.Grout = cNode2.Tag
                                    cBackFill.SaveToJupiter(cGrout, 0)
                                End If
                            End If
                        ElseIf TypeOf cPointObject Is PointUtilities.IntakeAbandonGrout AndAlso TypeOf PObject2 Is JupiterUtilities3.Intake Then
                            Dim cIntake As JupiterUtilities3.Intake = PObject2
                            Dim cBorehole As JupiterUtilities3.Borehole = cIntake.Borehole
                            Dim cIntakeAbandonGrout As PointUtilities.IntakeAbandonGrout = cPointObject
                            If cPointObject.RowState = DataRowState.Added Then
                                LogFile.AddMessage("Adding IntakeAbandonGrout: " & cNode1.Text)
                                Dim cAbandGrout As New JupiterUtilities3.AbandGrout(cBorehole, cIntakeAbandonGrout.GroutId)
                                cBorehole.AbandGrouts.Add(cAbandGrout)
                                cIntakeAbandonGrout.SaveToJupiter(cAbandGrout, cBorehole.AbandGrouts.Count)
                            ElseIf cPointObject.RowState = DataRowState.Modified Then
                                LogFile.AddMessage("Modifying IntakeAbandonGrout: " & cNode1.Text)
                                Dim cAbandGrout As JupiterUtilities3.AbandGrout = cNode2.Tag
                                cIntakeAbandonGrout.SaveToJupiter(cAbandGrout, 0)
                            End If
                        ElseIf TypeOf cPointObject Is PointUtilities.WaterLevel AndAlso TypeOf PObject2 Is JupiterUtilities3.Intake Then
                            Dim cIntake As JupiterUtilities3.Intake = PObject2
                            Dim cWaterLevel As PointUtilities.WaterLevel = cPointObject
                            ' Water levels are attached to the parent Intake and saved with
                            ' DataOwner. Modified levels reuse the counterpart's object.
                            If cPointObject.RowState = DataRowState.Added Then
                                LogFile.AddMessage("Adding water level: " & cNode1.Text)
                                Dim cWatLevel As New JupiterUtilities3.WATLevel(cIntake, cWaterLevel.ValueId)
                                cIntake.WATLevels.Add(cWatLevel)
                                cWaterLevel.SaveToJupiter(cWatLevel, DataOwner)
                            ElseIf cPointObject.RowState = DataRowState.Modified Then
                                LogFile.AddMessage("Modifying water level: " & cNode1.Text)
                                Dim cWatLevel As JupiterUtilities3.WATLevel = cNode2.Tag
                                cWaterLevel.SaveToJupiter(cWatLevel, DataOwner)
                            End If
                        ElseIf TypeOf cPointObject Is PointUtilities.WaterLevelMP AndAlso TypeOf PObject2 Is JupiterUtilities3.Intake Then
                            Dim cIntake As JupiterUtilities3.Intake = PObject2
                            Dim cWaterLevelMP As PointUtilities.WaterLevelMP = cPointObject
                            If cPointObject.RowState = DataRowState.Added Then
                                LogFile.AddMessage("Adding water level measuring point: " & cNode1.Text)
                                Dim cWatLevMP As New JupiterUtilities3.WATLevMP(cIntake, cWaterLevelMP.MPId)
                                cIntake.WATLevMPs.Add(cWatLevMP)
                                cWaterLevelMP.SaveToJupiter(cWatLevMP)
                            ElseIf cPointObject.RowState = DataRowState.Modified Then
                                LogFile.AddMessage("Modifying water level measuring point: " & cNode1.Text)
                                Dim cWatLevMP As JupiterUtilities3.WATLevMP = cNode2.Tag
                                cWaterLevelMP.SaveToJupiter(cWatLevMP)
                            End If
                        ElseIf TypeOf cPointObject Is PointUtilities.Sample AndAlso TypeOf PObject2 Is JupiterUtilities3.Borehole Then
                            Dim cBorehole As JupiterUtilities3.Borehole = PObject2
                            Dim cSample As PointUtilities.Sample = cPointObject
                            ' A new sample becomes a LithSamp numbered by its position in the
                            ' borehole's list. Modified samples pass -999 as the position instead.
                            If cPointObject.RowState = DataRowState.Added Then
                                LogFile.AddMessage("Adding sample: " & cNode1.Text)
                                Dim cLithSamp As New JupiterUtilities3.LithSamp(cBorehole, cSample.SampleId)
                                cBorehole.LithSamps.Add(cLithSamp)
                                cSample.SaveToJupiter(cLithSamp, cBorehole.LithSamps.Count)
                            ElseIf cPointObject.RowState = DataRowState.Modified Then
                                LogFile.AddMessage("Modifying sample: " & cNode1.Text)
                                Dim cLithSamp As JupiterUtilities3.LithSamp = cNode2.Tag
                                cSample.SaveToJupiter(cLithSamp, -999)
                            End If
                        ElseIf TypeOf cPointObject Is PointUtilities.ProjectDocument AndAlso TypeOf PObject2 Is JupiterUtilities3.Locality Then
                            Dim cLocality As JupiterUtilities3.Locality = PObject2
                            Dim cDocument As PointUtilities.ProjectDocument = cPointObject
                            If cPointObject.RowState = DataRowState.Added Then
                            ElseIf cPointObject.RowState = DataRowState.Modified Then
                            End If
                        ElseIf TypeOf cPointObject Is PointUtilities.Document AndAlso TypeOf PObject2 Is JupiterUtilities3.Borehole Then
                            Dim cDocument As PointUtilities.Document = cPointObject
                            If cPointObject.RowState = DataRowState.Added Then
                            ElseIf cPointObject.RowState = DataRowState.Modified Then
                            End If

                        ElseIf TypeOf cPointObject Is PointUtilities.AnalysisSample Then
                            Dim cAnalysisSample As PointUtilities.AnalysisSample = cPointObject
                            ' Whether the parent PObject2 is treated as a Borehole or a SampleSite
                            ' depends on the point's type list. The borehole list is tested first,
                            ' so a type that appears in both lists follows the borehole route.
                            Dim bV1 As Boolean = InStr(sValidPlantPointTypes, "," & cAnalysisSample.Point.PointType & ",") > 0
                            Dim bV2 As Boolean = InStr(sValidBoreholePointTypes, "," & cAnalysisSample.Point.PointType & ",") > 0
                            Dim bV3 As Boolean = InStr(sValidSampleSitePointTypes, "," & cAnalysisSample.Point.PointType & ",") > 0
                            ' The Jupiter project code is computed once from the sample and
                            ' assigned to whichever sample object is created below.
                            Dim sJupiterProject As String = cAnalysisSample.JupiterProject(bV2)
                            ' Resets the counters only for this call. The analysis values are
                            ' handled in the recursive call made for the sample, where the
                            ' counters start at their own initial values.
                            iAnalysisParameterValue = 0
                            iAnalysisParameterValue0 = -1
                            cFormMain.ProgressIncrement("Exporting: " + nz(cAnalysisSample.Point.PublicNo, cAnalysisSample.Point.PointNo) + " - " + cNode1.Text)
                            If cFormMain.Abort Then Return
                            ' The date and row keys are stamped before the Jupiter sample is
                            ' built, so they change even when MediumId matches none of the groups
                            ' and nothing is created.
                            If cPointObject.RowState = DataRowState.Added Then
                                LogFile.AddMessage("Adding analysis sample: " & cNode1.Text)
                                cAnalysisSample.JupiterDate = Now
                                cAnalysisSample.UpdateRowKeys()
                                If bV2 Then
                                    Dim cBorehole As JupiterUtilities3.Borehole = PObject2
                                    ' MediumId selects the record type: 1 is soil, 2, 4 or 5 is
                                    ' water, and 3 or 6 is air, as the branch comments mark. Any
                                    ' other MediumId creates nothing and its children are not
                                    ' visited.
                                    If cAnalysisSample.MediumId = 1 Then
                                        ' ** Soil Sample ** '
                                        Dim cSoilSample As New JupiterUtilities3.GRWSoilSample(cBorehole, cAnalysisSample.SampleId)
                                        cSoilSample.PROJECT = sJupiterProject
                                        cBorehole.GRWSoilSamples.Add(cSoilSample)
                                        cAnalysisSample.SaveToJupiter(cSoilSample, DataOwner)
                                        ' The new sample object is passed down so that its remarks
                                        ' and analysis values can cast PObject2 to the matching
                                        ' sample type.
                                        ExportGeoGISJupiter(cNode1, cNode2, cSoilSample)
                                    ElseIf cAnalysisSample.MediumId = 2 Or cAnalysisSample.MediumId = 4 Or cAnalysisSample.MediumId = 5 Then
                                        ' ** Water Sample ** '
                                        Dim cWaterSample As New JupiterUtilities3.GRWChemSample(cBorehole, cAnalysisSample.SampleId)
                                        cWaterSample.PROJECT = sJupiterProject
                                        cAnalysisSample.SaveToJupiter(cWaterSample, DataOwner)
                                        ExportGeoGISJupiter(cNode1, cNode2, cWaterSample)
                                    ElseIf cAnalysisSample.MediumId = 3 Or cAnalysisSample.MediumId = 6 Then
                                        ' ** Air Sample ** '
                                        Dim cAirSample As New JupiterUtilities3.GRWAirSample(cBorehole, cAnalysisSample.SampleId)
                                        cAirSample.PROJECT = sJupiterProject
                                        cAnalysisSample.SaveToJupiter(cAirSample, DataOwner)
                                        ExportGeoGISJupiter(cNode1, cNode2, cAirSample)
                                    End If
                                ElseIf bV3 Then
                                    ' The sample-site route mirrors the borehole route, but it
                                    ' creates POI sample types attached to the SampleSite.
                                    Dim cSampleSite As JupiterUtilities3.SampleSite = PObject2
                                    If cAnalysisSample.MediumId = 1 Then
                                        ' ** Soil Sample ** '
                                        Dim cSoilSample As New JupiterUtilities3.POISoilSample(cSampleSite, cAnalysisSample.SampleId)
                                        cSoilSample.PROJECT = sJupiterProject
                                        cSampleSite.POISoilSamples.Add(cSoilSample)
                                        cAnalysisSample.SaveToJupiter(cSoilSample, DataOwner)
                                        ExportGeoGISJupiter(cNode1, cNode2, cSoilSample)
                                    ElseIf cAnalysisSample.MediumId = 2 Or cAnalysisSample.MediumId = 4 Or cAnalysisSample.MediumId = 5 Then
                                        ' ** Water Sample ** '
                                        Dim cWaterSample As New JupiterUtilities3.POIWaterSample(cSampleSite, cAnalysisSample.SampleId)
                                        cWaterSample.PROJECT = sJupiterProject
                                        cSampleSite.POIWaterSamples.Add(cWaterSample)
                                        cAnalysisSample.SaveToJupiter(cWaterSample, DataOwner)
                                        ExportGeoGISJupiter(cNode1, cNode2, cWaterSample)
                                    ElseIf cAnalysisSample.MediumId = 3 Or cAnalysisSample.MediumId = 6 Then
                                        ' ** Air Sample ** '
                                        Dim cAirSample As New JupiterUtilities3.POIAirSample(cSampleSite, cAnalysisSample.SampleId)
                                        cAirSample.PROJECT = sJupiterProject
                                        cSampleSite.POIAirSamples.Add(cAirSample)
                                        cAnalysisSample.SaveToJupiter(cAirSample, DataOwner)
                                        ExportGeoGISJupiter(cNode1, cNode2, cAirSample)
                                    End If
                                End If
                            ElseIf cPointObject.RowState = DataRowState.Modified Then
                                LogFile.AddMessage("Modifying: " & cNode1.Text)
                                cAnalysisSample.JupiterDate = Now
                                cAnalysisSample.UpdateRowKeys()
                                If bV2 Then
                                    ' Modified samples take their existing Jupiter object from the
                                    ' counterpart's Tag. The cast must match the MediumId group,
                                    ' otherwise an exception ends this call.
                                    If cAnalysisSample.MediumId = 1 Then
                                        ' ** Soil Sample ** '
                                        Dim cSoilSample As JupiterUtilities3.GRWSoilSample = cNode2.Tag
                                        cAnalysisSample.SaveToJupiter(cSoilSample, DataOwner)
                                        ExportGeoGISJupiter(cNode1, cNode2, cSoilSample)
                                    ElseIf cAnalysisSample.MediumId = 2 Or cAnalysisSample.MediumId = 4 Or cAnalysisSample.MediumId = 5 Then
                                        ' ** Water Sample ** '
                                        Dim cWaterSample As JupiterUtilities3.GRWChemSample = cNode2.Tag
                                        cAnalysisSample.SaveToJupiter(cWaterSample, DataOwner)
                                        ExportGeoGISJupiter(cNode1, cNode2, cWaterSample)
                                    ElseIf cAnalysisSample.MediumId = 3 Or cAnalysisSample.MediumId = 6 Then
                                        ' ** Air Sample ** '
                                        Dim cAirSample As JupiterUtilities3.GRWAirSample = cNode2.Tag
                                        cAnalysisSample.SaveToJupiter(cAirSample, DataOwner)
                                        ExportGeoGISJupiter(cNode1, cNode2, cAirSample)
                                    End If
                                ElseIf bV3 Then
                                    If cAnalysisSample.MediumId = 1 Then
                                        ' ** Soil Sample ** '
                                        Dim cSoilSample As JupiterUtilities3.POISoilSample = cNode2.Tag
                                        cAnalysisSample.SaveToJupiter(cSoilSample, DataOwner)
                                        ExportGeoGISJupiter(cNode1, cNode2, cSoilSample)
                                    ElseIf cAnalysisSample.MediumId = 2 Or cAnalysisSample.MediumId = 4 Or cAnalysisSample.MediumId = 5 Then
                                        ' ** Water Sample ** '
                                        Dim cWaterSample As JupiterUtilities3.POIWaterSample = cNode2.Tag
                                        cAnalysisSample.SaveToJupiter(cWaterSample, DataOwner)
                                        ExportGeoGISJupiter(cNode1, cNode2, cWaterSample)
                                    ElseIf cAnalysisSample.MediumId = 3 Or cAnalysisSample.MediumId = 6 Then
                                        ' ** Air Sample ** '
                                        Dim cAirSample As JupiterUtilities3.POIAirSample = cNode2.Tag
                                        cAnalysisSample.SaveToJupiter(cAirSample, DataOwner)
                                        ExportGeoGISJupiter(cNode1, cNode2, cAirSample)
                                    End If
                                End If
                            End If
                        ElseIf TypeOf cPointObject Is PointUtilities.AnalysisRemark Then
                            Dim cAnalysisSampleRemark As PointUtilities.AnalysisRemark = cPointObject
                            ' The remark's own sample decides both the borehole or sample-site
                            ' route and the medium group. PObject2 must be the sample object
                            ' passed down from the analysis sample branch, or the cast fails.
                            Dim cSample As PointUtilities.AnalysisSample = cAnalysisSampleRemark.AnalysisSample
                            Dim bV1 As Boolean = InStr(sValidPlantPointTypes, "," & cSample.Point.PointType & ",") > 0
                            Dim bV2 As Boolean = InStr(sValidBoreholePointTypes, "," & cSample.Point.PointType & ",") > 0
                            Dim bV3 As Boolean = InStr(sValidSampleSitePointTypes, "," & cSample.Point.PointType & ",") > 0
                            If cPointObject.RowState = DataRowState.Added Then
                                LogFile.AddMessage("Adding analysis sample remark: " & cNode1.Text)
                                ' A new remark is added to the parent sample's remark list and
                                ' then saved. The medium groups are the same as for the samples:
                                ' 1, then 2, 4 or 5, then 3 or 6.
                                If bV2 Then
                                    If cSample.MediumId = 1 Then
                                        ' ** GRW Soil Sample ** '
                                        Dim cSoilSample As JupiterUtilities3.GRWSoilSample = PObject2
                                        Dim cRemark As New JupiterUtilities3.GRWSoilSampleRemark(cSoilSample, cAnalysisSampleRemark.RemarkId)
                                        cSoilSample.GRWSoilSampleRemarks.Add(cRemark)
                                        cAnalysisSampleRemark.SaveToJupiter(cRemark)
                                    ElseIf cSample.MediumId = 2 Or cSample.MediumId = 4 Or cSample.MediumId = 5 Then
                                        ' ** GRW Water Sample ** '
                                        Dim cWaterSample As JupiterUtilities3.GRWChemSample = PObject2
                                        Dim cRemark As New JupiterUtilities3.GRWSampleRemark(cWaterSample, cAnalysisSampleRemark.RemarkId)
                                        cWaterSample.GRWSampleRemarks.Add(cRemark)
                                        cAnalysisSampleRemark.SaveToJupiter(cRemark)
                                    ElseIf cSample.MediumId = 3 Or cSample.MediumId = 6 Then
                                        ' ** GRW Air Sample ** '
                                        Dim cAirSample As JupiterUtilities3.GRWAirSample = PObject2
                                        Dim cRemark As New JupiterUtilities3.GRWAirSampleRemark(cAirSample, cAnalysisSampleRemark.RemarkId)
                                        cAirSample.GRWAirSampleRemarks.Add(cRemark)
                                        cAnalysisSampleRemark.SaveToJupiter(cRemark)
                                    End If
                                ElseIf bV3 Then
                                    If cSample.MediumId = 1 Then
                                        ' ** POI Soil Sample ** '
                                        Dim cSoilSample As JupiterUtilities3.POISoilSample = PObject2
                                        Dim cRemark As New JupiterUtilities3.POISoilSampleRemark(cSoilSample, cAnalysisSampleRemark.RemarkId)
                                        cSoilSample.POISoilSampleRemarks.Add(cRemark)
                                        cAnalysisSampleRemark.SaveToJupiter(cRemark)
                                    ElseIf cSample.MediumId = 2 Or cSample.MediumId = 4 Or cSample.MediumId = 5 Then
                                        ' ** POI Water Sample ** '
                                        Dim cWaterSample As JupiterUtilities3.POIWaterSample = PObject2
                                        Dim cRemark As New JupiterUtilities3.POIWaterSampleRemark(cWaterSample, cAnalysisSampleRemark.RemarkId)
                                        cWaterSample.POIWaterSampleRemarks.Add(cRemark)
                                        cAnalysisSampleRemark.SaveToJupiter(cRemark)
                                    ElseIf cSample.MediumId = 3 Or cSample.MediumId = 6 Then
                                        ' ** POI Air Sample ** '
                                        Dim cAirSample As JupiterUtilities3.POIAirSample = PObject2
                                        Dim cRemark As New JupiterUtilities3.POIAirSampleRemark(cAirSample, cAnalysisSampleRemark.RemarkId)
                                        cAirSample.POIAirSampleRemarks.Add(cRemark)
                                        cAnalysisSampleRemark.SaveToJupiter(cRemark)
                                    End If
                                End If
                            ElseIf cPointObject.RowState = DataRowState.Modified Then
                                LogFile.AddMessage("Modifying analysis sample remark: " & cNode1.Text)
                                ' Modified remarks reuse the counterpart's object, cast to the
                                ' remark type for the same route and medium group.
                                If bV2 Then
                                    If cSample.MediumId = 1 Then
                                        ' ** GRW Soil Sample ** '
                                        Dim cRemark As JupiterUtilities3.GRWSoilSampleRemark = cNode2.Tag
                                        cAnalysisSampleRemark.SaveToJupiter(cRemark)
                                    ElseIf cSample.MediumId = 2 Or cSample.MediumId = 4 Or cSample.MediumId = 5 Then
                                        ' ** GRW Water Sample ** '
                                        Dim cRemark As JupiterUtilities3.GRWSampleRemark = cNode2.Tag
                                        cAnalysisSampleRemark.SaveToJupiter(cRemark)
                                    ElseIf cSample.MediumId = 3 Or cSample.MediumId = 6 Then
                                        ' ** GRW Air Sample ** '
                                        Dim cRemark As JupiterUtilities3.GRWAirSampleRemark = cNode2.Tag
                                        cAnalysisSampleRemark.SaveToJupiter(cRemark)
                                    End If
                                ElseIf bV3 Then
                                    If cSample.MediumId = 1 Then
                                        ' ** POI Soil Sample ** '
                                        Dim cRemark As JupiterUtilities3.POISoilSampleRemark = cNode2.Tag
                                        cAnalysisSampleRemark.SaveToJupiter(cRemark)
                                    ElseIf cSample.MediumId = 2 Or cSample.MediumId = 4 Or cSample.MediumId = 5 Then
                                        ' ** POI Water Sample ** '
                                        Dim cRemark As JupiterUtilities3.POIWaterSampleRemark = cNode2.Tag
                                        cAnalysisSampleRemark.SaveToJupiter(cRemark)
                                    ElseIf cSample.MediumId = 3 Or cSample.MediumId = 6 Then
                                        ' ** POI Air Sample ** '
                                        Dim cRemark As JupiterUtilities3.POIAirSampleRemark = cNode2.Tag
                                        cAnalysisSampleRemark.SaveToJupiter(cRemark)
                                    End If
                                End If
                            End If
                        ElseIf TypeOf cPointObject Is PointUtilities.AnalysisValue Then
                            Dim cAnalysisSampleValue As PointUtilities.AnalysisValue = cPointObject
                            ' Values follow the same borehole or sample-site and medium routing as
                            ' their sample, with PObject2 as the sample object created one level
                            ' up.
                            Dim cSample As PointUtilities.AnalysisSample = cAnalysisSampleValue.AnalysisSample
                            Dim bV1 As Boolean = InStr(sValidPlantPointTypes, "," & cSample.Point.PointType & ",") > 0
                            Dim bV2 As Boolean = InStr(sValidBoreholePointTypes, "," & cSample.Point.PointType & ",") > 0
                            Dim bV3 As Boolean = InStr(sValidSampleSitePointTypes, "," & cSample.Point.PointType & ",") > 0
                            ' The counter passed with added values increases when ParameterId
                            ' equals iAnalysisParameterValue0 and otherwise restarts at 1. For
                            ' example, with iAnalysisParameterValue0 = 0, values with ParameterId
                            ' 0, 0, 7 are passed 1, 2 and then 1.
                            If cAnalysisSampleValue.ParameterId = iAnalysisParameterValue0 Then iAnalysisParameterValue += 1 Else iAnalysisParameterValue = 1
                            If cPointObject.RowState = DataRowState.Added Then
                                LogFile.AddMessage("Adding analysis sample value: " & cNode1.Text)
                                If bV2 Then
                                    ' Values whose UnitId is 216 or 217 fall into this empty
                                    ' branch, so nothing is written for them on either route.
                                    If cAnalysisSampleValue.UnitId = 216 Or cAnalysisSampleValue.UnitId = 217 Then
                                    Else ' Grundvand
                                        If cSample.MediumId = 1 Then
                                            ' ** Grundvand - Jord ** '
                                            Dim cSoilSample As JupiterUtilities3.GRWSoilSample = PObject2
                                            ' Each new analysis is attached to the parent sample's
                                            ' analysis list before saving, and the repeat counter
                                            ' is passed with it.
                                            Dim cAnalysis As New JupiterUtilities3.GRWSoilAnalysis(cSoilSample, cAnalysisSampleValue.AnalysisId)
                                            cSoilSample.GRWSoilAnalyses.Add(cAnalysis)
                                            cAnalysisSampleValue.SaveToJupiter(cAnalysis, iAnalysisParameterValue)
                                        ElseIf cSample.MediumId = 2 Or cSample.MediumId = 4 Or cSample.MediumId = 5 Then
                                            ' ** Grundvand - Vand ** '
                                            Dim cWaterSample As JupiterUtilities3.GRWChemSample = PObject2
                                            Dim cAnalysis As New JupiterUtilities3.GRWChemAnalysis(cWaterSample, cAnalysisSampleValue.AnalysisId)
                                            cWaterSample.GRWChemAnalyses.Add(cAnalysis)
                                            cAnalysisSampleValue.SaveToJupiter(cAnalysis, iAnalysisParameterValue)
                                        ElseIf cSample.MediumId = 3 Or cSample.MediumId = 6 Then
                                            ' ** Grundvand - Luft ** '
                                            Dim cAirSample As JupiterUtilities3.GRWAirSample = PObject2
                                            Dim cAnalysis As New JupiterUtilities3.GRWAirAnalysis(cAirSample, cAnalysisSampleValue.AnalysisId)
                                            cAirSample.GRWAirAnalyses.Add(cAnalysis)
                                            cAnalysisSampleValue.SaveToJupiter(cAnalysis, iAnalysisParameterValue)
                                        End If
                                    End If
                                ElseIf bV3 Then
                                    If cAnalysisSampleValue.UnitId = 216 Or cAnalysisSampleValue.UnitId = 217 Then
                                    Else ' POI
                                        If cSample.MediumId = 1 Then
                                            ' ** POI - Jord ** '
                                            Dim cSoilSample As JupiterUtilities3.POISoilSample = PObject2
                                            Dim cAnalysis As New JupiterUtilities3.POISoilAnalysis(cSoilSample, cAnalysisSampleValue.AnalysisId)
                                            cSoilSample.POISoilAnalyses.Add(cAnalysis)
                                            cAnalysisSampleValue.SaveToJupiter(cAnalysis, iAnalysisParameterValue)
                                        ElseIf cSample.MediumId = 2 Or cSample.MediumId = 4 Or cSample.MediumId = 5 Then
                                            ' ** POI - Vand ** '
                                            Dim cWaterSample As JupiterUtilities3.POIWaterSample = PObject2
                                            Dim cAnalysis As New JupiterUtilities3.POIWaterAnalysis(cWaterSample, cAnalysisSampleValue.AnalysisId)
                                            cWaterSample.POIWaterAnalyses.Add(cAnalysis)
                                            cAnalysisSampleValue.SaveToJupiter(cAnalysis, iAnalysisParameterValue)
                                        ElseIf cSample.MediumId = 3 Or cSample.MediumId = 6 Then
                                            ' ** POI - Luft ** '
                                            Dim cAirSample As JupiterUtilities3.POIAirSample = PObject2
                                            Dim cAnalysis As New JupiterUtilities3.POIAirAnalysis(cAirSample, cAnalysisSampleValue.AnalysisId)
                                            cAirSample.POIAirAnalyses.Add(cAnalysis)
                                            cAnalysisSampleValue.SaveToJupiter(cAnalysis, iAnalysisParameterValue)
                                        End If
                                    End If
                                End If
                            ElseIf cPointObject.RowState = DataRowState.Modified Then
                                ' Modified values reuse the counterpart's analysis object and pass
                                ' 0 instead of the repeat counter. Unit ids 216 and 217 are
                                ' skipped here as well.
                                LogFile.AddMessage("Modifying sample value: " & cNode1.Text)
                                If bV2 Then
                                    If cAnalysisSampleValue.UnitId = 216 Or cAnalysisSampleValue.UnitId = 217 Then
                                    Else ' Grundvand
                                        If cSample.MediumId = 1 Then
                                            ' ** Grundvand - Jord ** '
                                            Dim cAnalysis As JupiterUtilities3.GRWSoilAnalysis = cNode2.Tag
                                            cAnalysisSampleValue.SaveToJupiter(cAnalysis, 0)
                                        ElseIf cSample.MediumId = 2 Or cSample.MediumId = 4 Or cSample.MediumId = 5 Then
                                            ' ** Grundvand - Vand ** '
                                            Dim cAnalysis As JupiterUtilities3.GRWChemAnalysis = cNode2.Tag
                                            cAnalysisSampleValue.SaveToJupiter(cAnalysis, 0)
                                        ElseIf cSample.MediumId = 3 Or cSample.MediumId = 6 Then
                                            ' ** Grundvand - Luft ** '
                                            Dim cAnalysis As JupiterUtilities3.GRWAirAnalysis = cNode2.Tag
                                            cAnalysisSampleValue.SaveToJupiter(cAnalysis, 0)
                                        End If
                                    End If
                                ElseIf bV3 Then
                                    If cAnalysisSampleValue.UnitId = 216 Or cAnalysisSampleValue.UnitId = 217 Then
                                    Else ' POI
                                        If cSample.MediumId = 1 Then
                                            ' ** POI - Jord ** '
                                            Dim cAnalysis As JupiterUtilities3.POISoilAnalysis = cNode2.Tag
                                            cAnalysisSampleValue.SaveToJupiter(cAnalysis, 0)
                                        ElseIf cSample.MediumId = 2 Or cSample.MediumId = 4 Or cSample.MediumId = 5 Then
                                            ' ** POI - Vand ** '
                                            Dim cAnalysis As JupiterUtilities3.POIWaterAnalysis = cNode2.Tag
                                            cAnalysisSampleValue.SaveToJupiter(cAnalysis, 0)
                                        ElseIf cSample.MediumId = 3 Or cSample.MediumId = 6 Then
                                            ' ** POI - Luft ** '
                                            Dim cAnalysis As JupiterUtilities3.POIAirAnalysis = cNode2.Tag
                                            cAnalysisSampleValue.SaveToJupiter(cAnalysis, 0)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' The exception is shown to the user and the rest of this level is abandoned. Objects
            ' already created in this call stay in their Jupiter collections.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
