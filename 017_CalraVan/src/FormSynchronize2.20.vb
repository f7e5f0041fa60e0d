' Copies checked records from a tree of Jupiter objects into the PointUtilities model held in
' Projects2. Added rows get new target objects; modified rows reload the object already stored in
' the matching target node. ExportJupiterGeoGIS walks the source tree recursively and keeps in
' step with a second tree whose node tags hold the target objects, pairing each record with its
' counterpart through FindGeoGISNode. The owning target object is passed down as PObject2, and
' each parent is created or reloaded before its children are walked, so a child always finds its
' project, point, intake or analysis sample ready. Every created or reloaded object is stamped
' with the form's DataSourceId, except analysis values and remarks.
Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm


    Private Sub ExportJupiterGeoGIS(PNode1 As Telerik.WinControls.UI.RadTreeNode, PNode2 As Telerik.WinControls.UI.RadTreeNode, PObject2 As Object)
        ' The Try wraps the whole loop, so any exception shows its text in a message box and ends
        ' the remaining siblings at this level. Each recursive call has its own Try, so a failure
        ' deep in the tree is reported there, and the calling level then carries on with its next
        ' sibling.
        Try
            Dim X1Node As Telerik.WinControls.UI.RadTreeNode
            Dim Y1Node As Telerik.WinControls.UI.RadTreeNode

            ' Only checked nodes are exported. An unchecked node is skipped together with all its
            ' descendants, because the method never recurses into it, even if some of those
            ' descendants are checked.
            For Each X1Node In PNode1.Nodes
                If X1Node.Checked Then
                    ' A node whose tag holds no Jupiter object is a grouping node with no record
                    ' of its own. Its children are walked against the same target node PNode2, one
                    ' level deeper in the source tree only.
                    Dim P1Object As JupiterUtilities3.JupiterObject = X1Node.Tag
                    If IsNothing(P1Object) Then
                        ' With no target node there is no tag to read, so the inherited PObject2
                        ' is passed on unchanged. Otherwise the target node's own tag, not
                        ' PObject2, becomes the parent object for the grouping node's children.
                        If IsNothing(PNode2) Then
                            ExportJupiterGeoGIS(X1Node, PNode2, PObject2)
                        Else
                            ExportJupiterGeoGIS(X1Node, PNode2, PNode2.Tag)
                        End If
                    Else
                        ' An unchanged record is not reloaded, but its counterpart is still looked
                        ' up. This lets changed descendants attach to the existing target object,
                        ' for example a new water level under an untouched borehole and intake.
                        If P1Object.RowState = DataRowState.Unchanged Then
                            Y1Node = FindGeoGISNode(PNode2, X1Node.Tag)
                            ' When no counterpart is found, nothing beneath this unchanged record
                            ' is exported, and the loop moves on to the next sibling.
                            If IsNothing(Y1Node) Then
                                Dim Kat As Integer = 0
                            Else
                                ExportJupiterGeoGIS(X1Node, Y1Node, Y1Node.Tag)
                            End If
                        ElseIf P1Object.RowState = DataRowState.Added Or P1Object.RowState = DataRowState.Modified Then
                            ' A Jupiter screen is stored as a target intake of the same point as
                            ' its Jupiter intake. PNode2 here is that intake's target node, so the
                            ' screen's counterpart is looked for one level up, under the point
                            ' node.
                            If Not IsNothing(PNode2) AndAlso TypeOf P1Object Is JupiterUtilities3.Screen Then
                                Y1Node = FindGeoGISNode(PNode2.Parent, X1Node.Tag)
                            Else
                                ' For every other record the counterpart is a child of PNode2. The
                                ' Modified branches below read the existing target object from
                                ' Y1Node's tag, and Y1Node is also the target node the children
                                ' are walked against.
                                Y1Node = FindGeoGISNode(PNode2, X1Node.Tag)
                            End If
                            ' Locality and DRWPlant records are the top of the target model. Each
                            ' becomes a Project in Projects2 keyed by the record's Jupiter GUID.
                            If TypeOf P1Object Is JupiterUtilities3.Locality Then 'Vedr. Fokuseret område
                                Dim JLocality As JupiterUtilities3.Locality = P1Object
                                Dim Project As PointUtilities.Project = Nothing

                                ' An added locality gets a new project bound to the shared
                                ' PointDataSet and linked back to Projects2. After loading and
                                ' stamping it is appended to Projects2.Projects, so the later
                                ' Projects2.Find calls by locality GUID in the Borehole and
                                ' SampleSite branches can locate it.
                                If P1Object.RowState = DataRowState.Added Then
                                    Project = New PointUtilities.Project(Projects2.PointDataSet, JLocality.GUID)
                                    Project.ProjectList = Projects2
                                    Project.LoadFromJupiter(JLocality)
                                    Project.SetDataSource(Me.DataSourceId)
                                    Projects2.Projects.Add(Project)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    ' A modified locality reuses the project held in its
                                    ' counterpart's tag, so this relies on FindGeoGISNode having
                                    ' found that node. LoadFromJupiter writes the current Jupiter
                                    ' values into it, and the data source is stamped again.
                                    Project = Y1Node.Tag
                                    Project.LoadFromJupiter(JLocality)
                                    Project.SetDataSource(Me.DataSourceId)
                                End If
                                ' The project, whether new or reloaded, becomes the parent object
                                ' for the locality's child nodes. The Borehole, SampleSite and
                                ' CatchPerm branches read it back from PObject2 as a Project.
                                ExportJupiterGeoGIS(X1Node, Y1Node, Project)

                            ElseIf TypeOf P1Object Is JupiterUtilities3.DRWPlant Then 'Vandindvindingsanlæg
                                ' Handled like a locality: the project is keyed by the plant's
                                ' GUID and appended to Projects2.Projects, so Projects2.Find with
                                ' a borehole's GUID_DRWPLANT can reach it later.
                                Dim JDRWPlant As JupiterUtilities3.DRWPlant = P1Object
                                Dim Project As PointUtilities.Project = Nothing
                                Dim Point As PointUtilities.Point = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    Project = New PointUtilities.Project(Projects2.PointDataSet, JDRWPlant.GUID)
                                    Project.ProjectList = Projects2
                                    Project.LoadFromJupiter(JDRWPlant)
                                    Project.SetDataSource(Me.DataSourceId)
                                    Projects2.Projects.Add(Project)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    Project = Y1Node.Tag
                                    Project.LoadFromJupiter(JDRWPlant)
                                    Project.SetDataSource(Me.DataSourceId)
                                End If
                                ' The plant's data is also loaded onto the project's point of type
                                ' "A". An existing one is reloaded. If none exists, one is created
                                ' with a GUID from Guid.NewGuid and an empty second constructor
                                ' argument. Because the point is found again by type, not by GUID,
                                ' a repeated export reloads the same point instead of adding a
                                ' second one.
                                Point = Project.Points.Find(PointUtilities.Point.FindByPointType("A"))
                                If IsNothing(Point) Then
                                    Point = New PointUtilities.Point(Project, "", System.Guid.NewGuid)
                                    ' The type is set before the point is loaded and appended, and
                                    ' it is what every later lookup uses. The WRRCatchment,
                                    ' PLTChemSample and PLTAirSample branches fetch this same "A"
                                    ' point through the project they receive.
                                    Point.PointType = "A"
                                    Point.LoadFromJupiter(JDRWPlant)
                                    Point.SetDataSource(Me.DataSourceId)
                                    Project.Points.Add(Point)
                                Else
                                    Point.LoadFromJupiter(JDRWPlant)
                                    Point.SetDataSource(Me.DataSourceId)
                                End If
                                ' Children receive the Project rather than the "A" point. Branches
                                ' that need the point fetch it themselves with
                                ' FindByPointType("A").
                                ExportJupiterGeoGIS(X1Node, Y1Node, Project)

                            ElseIf TypeOf P1Object Is JupiterUtilities3.CatchPerm Then 'Indvindingstilladelse
                                ' Catchment permits are attached at project level, so PObject2
                                ' must be the Project passed down from a plant or locality branch.
                                Dim JCatchPerm As JupiterUtilities3.CatchPerm = P1Object
                                Dim Permit As PointUtilities.ProjectPermit = Nothing
                                Dim Project As PointUtilities.Project = PObject2
                                ' An added permit is created with the project as owner and the
                                ' Jupiter GUID as key, then appended to ProjectPermits. A modified
                                ' one is the object in its counterpart's tag. No recursion
                                ' follows, so nodes below a permit are not visited.
                                If P1Object.RowState = DataRowState.Added Then
                                    Permit = New PointUtilities.ProjectPermit(Project, JCatchPerm.GUID)
                                    Permit.LoadFromJupiter(JCatchPerm)
                                    Permit.SetDataSource(Me.DataSourceId)
                                    Project.ProjectPermits.Add(Permit)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    Permit = Y1Node.Tag
                                    Permit.LoadFromJupiter(JCatchPerm)
                                    Permit.SetDataSource(Me.DataSourceId)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.WRRCatchment Then 'Oppland
                                ' WRR catchment volumes hang off the project's "A" point, which
                                ' the DRWPlant branch created or found before walking its
                                ' children. This branch relies on that point existing when the
                                ' parent project is a plant.
                                Dim JWRRCatchment As JupiterUtilities3.WRRCatchment = P1Object
                                Dim Catchment As PointUtilities.WaterVolume = Nothing
                                Dim Project As PointUtilities.Project = PObject2
                                Dim Point As PointUtilities.Point = Project.Points.Find(PointUtilities.Point.FindByPointType("A"))
                                If P1Object.RowState = DataRowState.Added Then
                                    Catchment = New PointUtilities.WaterVolume(Point, JWRRCatchment.GUID)
                                    Catchment.LoadFromJupiter(JWRRCatchment)
                                    Catchment.SetDataSource(Me.DataSourceId)
                                    Point.WaterVolumes.Add(Catchment)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    Catchment = Y1Node.Tag
                                    Catchment.LoadFromJupiter(JWRRCatchment)
                                    Catchment.SetDataSource(Me.DataSourceId)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.Borehole Then 'Boringer
                                ' Boreholes become points. PObject2 holds the owning project when
                                ' the borehole sits under a locality or plant. When it is Nothing,
                                ' for example boreholes reached through grouping nodes with no
                                ' parent object above them, the project is looked up in Projects2
                                ' instead.
                                Dim JBorehole As JupiterUtilities3.Borehole = P1Object
                                Dim Project As PointUtilities.Project = PObject2
                                ' The locality link is tried first and the plant-intake link
                                ' second, so a borehole linked to both ends up under the
                                ' locality's project. Either lookup succeeds only if that project
                                ' is already in Projects2.
                                If IsNothing(Project) AndAlso Not IsNothing(JBorehole.LocalityBorhole) Then
                                    Project = Projects2.Find(JBorehole.LocalityBorhole.GUID_LOCALITY)
                                End If
                                If IsNothing(Project) AndAlso Not IsNothing(JBorehole.DRWPlantIntake) Then
                                    Project = Projects2.Find(JBorehole.DRWPlantIntake.GUID_DRWPLANT)
                                End If
                                Dim Point As PointUtilities.Point = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    ' The point keeps the borehole's GUID as key and an empty
                                    ' second constructor argument, then is appended to the
                                    ' project's Points. It becomes the parent for the borehole's
                                    ' children: every branch below that reads PObject2 as a Point
                                    ' depends on this recursion or the sample-site one.
                                    Point = New PointUtilities.Point(Project, "", JBorehole.GUID)
                                    Point.LoadFromJupiter(JBorehole)
                                    Point.SetDataSource(Me.DataSourceId)
                                    Project.Points.Add(Point)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    Point = Y1Node.Tag
                                    Point.LoadFromJupiter(JBorehole)
                                    Point.SetDataSource(Me.DataSourceId)
                                End If
                                ExportJupiterGeoGIS(X1Node, Y1Node, Point)

                            ElseIf TypeOf P1Object Is JupiterUtilities3.SampleSite Then 'Prøvetagning
                                Dim JSampleSite As JupiterUtilities3.SampleSite = P1Object
                                ' Sample sites are resolved like boreholes, but only through the
                                ' locality link, with no plant fallback. A sample site reached
                                ' with PObject2 set to Nothing and no locality link gets no
                                ' project.
                                Dim Project As PointUtilities.Project = PObject2
                                If IsNothing(Project) AndAlso Not IsNothing(JSampleSite.LocalitySampleSite) Then
                                    Project = Projects2.Find(JSampleSite.LocalitySampleSite.GUID_LOCALITY)
                                End If
                                Dim Point As PointUtilities.Point = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    ' As with boreholes, the new point is keyed by the Jupiter
                                    ' GUID, appended to the project's Points and passed down, so
                                    ' the sample branches further below attach to it.
                                    Point = New PointUtilities.Point(Project, "", JSampleSite.GUID)
                                    Point.LoadFromJupiter(JSampleSite)
                                    Point.SetDataSource(Me.DataSourceId)
                                    Project.Points.Add(Point)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    Point = Y1Node.Tag
                                    Point.LoadFromJupiter(JSampleSite)
                                    Point.SetDataSource(Me.DataSourceId)
                                End If
                                ExportJupiterGeoGIS(X1Node, Y1Node, Point)

                            ElseIf TypeOf P1Object Is JupiterUtilities3.BorhRema Then 'Løbende beskrivelse
                                ' From here on most records are leaves under the Point in
                                ' PObject2. The Added branch creates the child with the point as
                                ' owner and the Jupiter GUID as key and appends it to the matching
                                ' collection. The Modified branch reloads the object from the
                                ' counterpart's tag. None of these leaf branches recurse.
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JBorhRema As JupiterUtilities3.BorhRema = P1Object
                                Dim FieldLog As PointUtilities.FieldLog = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    ' Running remarks go into the point's FieldLogs, keyed by the
                                    ' remark's GUID so a later modified export finds the same
                                    ' object through its tree node.
                                    FieldLog = New PointUtilities.FieldLog(Point, JBorhRema.GUID)
                                    FieldLog.LoadFromJupiter(JBorhRema)
                                    FieldLog.SetDataSource(Me.DataSourceId)
                                    Point.FieldLogs.Add(FieldLog)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    FieldLog = Y1Node.Tag
                                    FieldLog.LoadFromJupiter(JBorhRema)
                                    FieldLog.SetDataSource(Me.DataSourceId)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.BorhDiam Then 'Boringsdiafragmer
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JBorhDiam As JupiterUtilities3.BorhDiam = P1Object
                                Dim HoleDiameter As PointUtilities.HoleDiameter = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    ' Borehole diameters become HoleDiameter objects in the
                                    ' point's HoleDiameters collection, following the same
                                    ' add-or-reload pattern.
                                    HoleDiameter = New PointUtilities.HoleDiameter(Point, JBorhDiam.GUID)
                                    HoleDiameter.LoadFromJupiter(JBorhDiam)
                                    HoleDiameter.SetDataSource(Me.DataSourceId)
                                    Point.HoleDiameters.Add(HoleDiameter)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    HoleDiameter = Y1Node.Tag
                                    HoleDiameter.LoadFromJupiter(JBorhDiam)
                                    HoleDiameter.SetDataSource(Me.DataSourceId)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.Casing Then 'Brøndrør
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JCasing As JupiterUtilities3.Casing = P1Object
                                Dim Casing As PointUtilities.Casing = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    ' The Jupiter casing maps to a PointUtilities.Casing of the
                                    ' same name and is appended to the point's Casings.
                                    Casing = New PointUtilities.Casing(Point, JCasing.GUID)
                                    Casing.LoadFromJupiter(JCasing)
                                    Casing.SetDataSource(Me.DataSourceId)
                                    Point.Casings.Add(Casing)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    Casing = Y1Node.Tag
                                    Casing.LoadFromJupiter(JCasing)
                                    Casing.SetDataSource(Me.DataSourceId)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.Intake Then 'Indtag
                                ' Intakes differ from the other point children in two ways.
                                ' SetDataSource is called once after either branch. The branch
                                ' also recurses, so the Screen, WATLevMP and WATLevel branches,
                                ' which read PObject2 as an Intake, attach to this intake.
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JStringIntake As JupiterUtilities3.Intake = P1Object
                                Dim Intake As PointUtilities.Intake = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    Intake = New PointUtilities.Intake(Point, JStringIntake.GUID)
                                    Intake.LoadFromJupiter(JStringIntake)
                                    Point.Intakes.Add(Intake)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    Intake = Y1Node.Tag
                                    Intake.LoadFromJupiter(JStringIntake)
                                End If
                                ' This outer branch is only entered for Added or Modified rows, so
                                ' one of the two branches above has always assigned Intake by the
                                ' time it is stamped here.
                                Intake.SetDataSource(Me.DataSourceId)

                                ' Y1Node is the intake's counterpart. When a screen below it is
                                ' processed, this node arrives as PNode2, and the Screen lookup
                                ' above searches its parent, the point's node.
                                ExportJupiterGeoGIS(X1Node, Y1Node, Intake)

                            ElseIf TypeOf P1Object Is JupiterUtilities3.Screen Then 'Silde (Indtag i JUPITER)
                                ' The owning point is taken from the intake passed down, because a
                                ' screen is stored as a further intake of that same point.
                                Dim Intake As PointUtilities.Intake = PObject2
                                Dim Point As PointUtilities.Point = Intake.Point
                                Dim JScreen As JupiterUtilities3.Screen = P1Object
                                Dim JIntake As JupiterUtilities3.Intake = JScreen.Intake
                                ' The & operator turns each part to text, so intake number 2 with
                                ' screen number 1 gives the identifier "2.1". That identifier is
                                ' passed to LoadFromJupiter together with the screen record.
                                Dim StringNo As String = JScreen.INTAKENO & "." & JScreen.SCREENNO
                                If P1Object.RowState = DataRowState.Added Then
                                    ' An added screen gets a new intake keyed by the screen's
                                    ' GUID, with the owning point given to the constructor.
                                    Intake = New PointUtilities.Intake(Point, JScreen.GUID)
                                    Intake.LoadFromJupiter(JScreen, StringNo)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    Intake.LoadFromJupiter(JScreen, StringNo)
                                End If
                                ' Both state branches leave Intake set, so the data source is
                                ' stamped once here, as in the Intake branch.
                                Intake.SetDataSource(Me.DataSourceId)

                            ElseIf TypeOf P1Object Is JupiterUtilities3.WATLevMP Then 'Vandspejlingspunkter
                                ' Water level measuring points hang off the Intake in PObject2,
                                ' which the Intake branch passes down when it recurses.
                                Dim Intake As PointUtilities.Intake = PObject2
                                Dim JWATLevMP As JupiterUtilities3.WATLevMP = P1Object
                                Dim WaterLevelMP As PointUtilities.WaterLevelMP = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    WaterLevelMP = New PointUtilities.WaterLevelMP(Intake, JWATLevMP.GUID)
                                    WaterLevelMP.LoadFromJupiter(JWATLevMP)
                                    WaterLevelMP.SetDataSource(Me.DataSourceId)
                                    Intake.WaterLevelMPs.Add(WaterLevelMP)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    WaterLevelMP = Y1Node.Tag
                                    WaterLevelMP.LoadFromJupiter(JWATLevMP)
                                    WaterLevelMP.SetDataSource(Me.DataSourceId)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.WATLevel Then 'Vandspejlinger
                                ' Water level readings use the same intake parent and are appended
                                ' to the intake's WaterLevels.
                                Dim Intake As PointUtilities.Intake = PObject2
                                Dim JWATLevel As JupiterUtilities3.WATLevel = P1Object
                                Dim WaterLevel As PointUtilities.WaterLevel = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    WaterLevel = New PointUtilities.WaterLevel(Intake, JWATLevel.GUID)
                                    WaterLevel.LoadFromJupiter(JWATLevel)
                                    WaterLevel.SetDataSource(Me.DataSourceId)
                                    Intake.WaterLevels.Add(WaterLevel)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    WaterLevel = Y1Node.Tag
                                    WaterLevel.LoadFromJupiter(JWATLevel)
                                    WaterLevel.SetDataSource(Me.DataSourceId)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.AbandGrout Then 'Afpropperinger
                                ' Abandonment grouting belongs to an intake, but this record
                                ' arrives with the point as parent, so the intake is looked up by
                                ' number within Point.Intakes.
                                Dim Point As PointUtilities.Point = PObject2
                                Dim Intake As PointUtilities.Intake = Nothing
                                Dim JAbandGrout As JupiterUtilities3.AbandGrout = P1Object

                                If IsNothing(Intake) Then
                                    ' Two lookups are tried in order. FindByStringIntakeNo is
                                    ' given STRINGNO for both arguments first, then FindByIntakeNo
                                    ' with STRINGNO alone. For STRINGNO 1 that means a match on
                                    ' string and intake 1, then on intake 1. If neither finds an
                                    ' intake, the record is dropped with no message.
                                    Intake = Point.Intakes.Find(PointUtilities.Intake.FindByStringIntakeNo(JAbandGrout.STRINGNO, JAbandGrout.STRINGNO))
                                End If
                                If IsNothing(Intake) Then
                                    Intake = Point.Intakes.Find(PointUtilities.Intake.FindByIntakeNo(JAbandGrout.STRINGNO))
                                End If
                                If Not IsNothing(Intake) Then
                                    Dim IntakeAbandonGrout As PointUtilities.IntakeAbandonGrout = Nothing

                                    If P1Object.RowState = DataRowState.Added Then
                                        ' The grouting is created with the found intake as owner
                                        ' and appended to that intake's IntakeAbandonGrouting
                                        ' collection.
                                        IntakeAbandonGrout = New PointUtilities.IntakeAbandonGrout(Intake, JAbandGrout.GUID)
                                        IntakeAbandonGrout.LoadFromJupiter(JAbandGrout)
                                        IntakeAbandonGrout.SetDataSource(Me.DataSourceId)
                                        Intake.IntakeAbandonGrouting.Add(IntakeAbandonGrout)
                                    ElseIf P1Object.RowState = DataRowState.Modified Then
                                        IntakeAbandonGrout = Y1Node.Tag
                                        IntakeAbandonGrout.LoadFromJupiter(JAbandGrout)
                                        IntakeAbandonGrout.SetDataSource(Me.DataSourceId)
                                    End If
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.BoreCatchCond Then 'Boringsbetingelse
                                ' Boring conditions become point-level permits in PointPermits,
                                ' separate from the project-level permits built for catchment
                                ' permits.
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JBoreCatchCond As JupiterUtilities3.BoreCatchCond = P1Object
                                Dim PointPermit As PointUtilities.PointPermit = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    PointPermit = New PointUtilities.PointPermit(Point, JBoreCatchCond.GUID)
                                    PointPermit.LoadFromJupiter(JBoreCatchCond)
                                    PointPermit.SetDataSource(Me.DataSourceId)
                                    Point.PointPermits.Add(PointPermit)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    PointPermit = Y1Node.Tag
                                    PointPermit.LoadFromJupiter(JBoreCatchCond)
                                    PointPermit.SetDataSource(Me.DataSourceId)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.IntakeCatchment Then 'Indvindingsinsats
                                ' Intake catchment volumes go straight onto the point in PObject2.
                                ' WRR catchments instead use the project's "A" point. Both end up
                                ' as WaterVolume objects in a point's WaterVolumes collection.
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JIntakeCatchment As JupiterUtilities3.IntakeCatchment = P1Object
                                Dim Catchment As PointUtilities.WaterVolume = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    Catchment = New PointUtilities.WaterVolume(Point, JIntakeCatchment.GUID)
                                    Catchment.LoadFromJupiter(JIntakeCatchment)
                                    Catchment.SetDataSource(Me.DataSourceId)
                                    Point.WaterVolumes.Add(Catchment)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    Catchment = Y1Node.Tag
                                    Catchment.LoadFromJupiter(JIntakeCatchment)
                                    Catchment.SetDataSource(Me.DataSourceId)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.Grout Then 'Forsegling
                                ' Grout records map to BackFill objects in the point's BackFills.
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JGrout As JupiterUtilities3.Grout = P1Object
                                Dim BackFill As PointUtilities.BackFill = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    BackFill = New PointUtilities.BackFill(Point, JGrout.GUID)
                                    BackFill.LoadFromJupiter(JGrout)
                                    BackFill.SetDataSource(Me.DataSourceId)
                                    Point.BackFills.Add(BackFill)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    BackFill = Y1Node.Tag
                                    BackFill.LoadFromJupiter(JGrout)
                                    BackFill.SetDataSource(Me.DataSourceId)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.GravPack Then 'Gruspakninger
                                ' Gravel packs map to the same BackFill type and collection as
                                ' grout, each keyed by its own Jupiter GUID.
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JGravPack As JupiterUtilities3.GravPack = P1Object
                                Dim BackFill As PointUtilities.BackFill = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    BackFill = New PointUtilities.BackFill(Point, JGravPack.GUID)
                                    BackFill.LoadFromJupiter(JGravPack)
                                    BackFill.SetDataSource(Me.DataSourceId)
                                    Point.BackFills.Add(BackFill)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    BackFill = Y1Node.Tag
                                    BackFill.LoadFromJupiter(JGravPack)
                                    BackFill.SetDataSource(Me.DataSourceId)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.LithSamp Then 'Jordartsprøver
                                ' Lithology samples become Sample objects in the point's Samples.
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JLithSamp As JupiterUtilities3.LithSamp = P1Object
                                Dim Sample As PointUtilities.Sample = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    Sample = New PointUtilities.Sample(Point, JLithSamp.GUID)
                                    Sample.LoadFromJupiter(JLithSamp)
                                    Sample.SetDataSource(Me.DataSourceId)
                                    Point.Samples.Add(Sample)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    Sample = Y1Node.Tag
                                    Sample.LoadFromJupiter(JLithSamp)
                                    Sample.SetDataSource(Me.DataSourceId)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.PLTChemSample Then 'Kemisk undersøgelse
                                ' Plant chemistry samples arrive with the Project as parent,
                                ' because the DRWPlant branch recurses with the project. The
                                ' analysis sample is therefore attached to the project's "A"
                                ' point.
                                Dim Project As PointUtilities.Project = PObject2
                                Dim Point As PointUtilities.Point = Project.Points.Find(PointUtilities.Point.FindByPointType("A"))
                                Dim JPLTChemSample As JupiterUtilities3.PLTChemSample = P1Object
                                Dim AnalysisSample As PointUtilities.AnalysisSample = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisSample = New PointUtilities.AnalysisSample(Point, JPLTChemSample.GUID)
                                    AnalysisSample.LoadFromJupiter(JPLTChemSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                    Point.AnalysisSamples.Add(AnalysisSample)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisSample = Y1Node.Tag
                                    AnalysisSample.LoadFromJupiter(JPLTChemSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                End If

                                ' The analysis sample becomes the parent for the nodes below it.
                                ' The analysis and remark branches read PObject2 as an
                                ' AnalysisSample.
                                ExportJupiterGeoGIS(X1Node, Y1Node, AnalysisSample)

                            ElseIf TypeOf P1Object Is JupiterUtilities3.PLTChemAnalysis Then 'Kemiske analyser
                                ' Analysis values are leaves under the sample passed down. Unlike
                                ' the other target objects, no SetDataSource call is made for them
                                ' here.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JPLTChemAnalysis As JupiterUtilities3.PLTChemAnalysis = P1Object
                                Dim AnalysisValue As PointUtilities.AnalysisValue = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisValue = New PointUtilities.AnalysisValue(AnalysisSample, JPLTChemAnalysis.GUID)
                                    AnalysisValue.LoadFromJupiter(JPLTChemAnalysis)
                                    AnalysisSample.AnalysisValues.Add(AnalysisValue)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisValue = Y1Node.Tag
                                    AnalysisValue.LoadFromJupiter(JPLTChemAnalysis)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.PLTChemSampleRemark Then 'Kemiske bemærkninger
                                ' Remarks follow the same pattern in AnalysisRemarks, also without
                                ' a SetDataSource call.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JPLTChemSampleRemark As JupiterUtilities3.PLTChemSampleRemark = P1Object
                                Dim AnalysisRemark As PointUtilities.AnalysisRemark = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisRemark = New PointUtilities.AnalysisRemark(AnalysisSample, JPLTChemSampleRemark.GUID)
                                    AnalysisRemark.LoadFromJupiter(JPLTChemSampleRemark)
                                    AnalysisSample.AnalysisRemarks.Add(AnalysisRemark)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisRemark = Y1Node.Tag
                                    AnalysisRemark.LoadFromJupiter(JPLTChemSampleRemark)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.PLTAirSample Then 'Luftprøver
                                ' Plant air samples use the same project-to-"A"-point lookup as
                                ' plant chemistry samples.
                                Dim Project As PointUtilities.Project = PObject2
                                Dim Point As PointUtilities.Point = Project.Points.Find(PointUtilities.Point.FindByPointType("A"))
                                Dim JPLTAirSample As JupiterUtilities3.PLTAirSample = P1Object
                                Dim AnalysisSample As PointUtilities.AnalysisSample = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisSample = New PointUtilities.AnalysisSample(Point, JPLTAirSample.GUID)
                                    AnalysisSample.LoadFromJupiter(JPLTAirSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                    Point.AnalysisSamples.Add(AnalysisSample)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisSample = Y1Node.Tag
                                    AnalysisSample.LoadFromJupiter(JPLTAirSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                End If

                                ' Recursing with the sample lets the air analysis and air remark
                                ' branches attach their values and remarks to it.
                                ExportJupiterGeoGIS(X1Node, Y1Node, AnalysisSample)

                            ElseIf TypeOf P1Object Is JupiterUtilities3.PLTAirAnalysis Then 'Luftanalyser
                                ' Air analysis values are appended to the sample's AnalysisValues,
                                ' just like chemistry values.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JPLTAirAnalysis As JupiterUtilities3.PLTAirAnalysis = P1Object
                                Dim AnalysisValue As PointUtilities.AnalysisValue = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisValue = New PointUtilities.AnalysisValue(AnalysisSample, JPLTAirAnalysis.GUID)
                                    AnalysisValue.LoadFromJupiter(JPLTAirAnalysis)
                                    AnalysisSample.AnalysisValues.Add(AnalysisValue)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisValue = Y1Node.Tag
                                    AnalysisValue.LoadFromJupiter(JPLTAirAnalysis)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.PLTAirSampleRemark Then 'Luft bemærkninger
                                ' Air remarks go to the sample's AnalysisRemarks.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JPLTAirSampleRemark As JupiterUtilities3.PLTAirSampleRemark = P1Object
                                Dim AnalysisRemark As PointUtilities.AnalysisRemark = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisRemark = New PointUtilities.AnalysisRemark(AnalysisSample, JPLTAirSampleRemark.GUID)
                                    AnalysisRemark.LoadFromJupiter(JPLTAirSampleRemark)
                                    AnalysisSample.AnalysisRemarks.Add(AnalysisRemark)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisRemark = Y1Node.Tag
                                    AnalysisRemark.LoadFromJupiter(JPLTAirSampleRemark)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.GRWChemSample Then 'Vandprøver
                                ' The remaining sample types take the Point in PObject2 as parent.
                                ' Only the Borehole and SampleSite branches recurse with a Point,
                                ' so these samples sit under one of those points.
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JGRWChemSample As JupiterUtilities3.GRWChemSample = P1Object
                                Dim AnalysisSample As PointUtilities.AnalysisSample = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisSample = New PointUtilities.AnalysisSample(Point, JGRWChemSample.GUID)
                                    AnalysisSample.LoadFromJupiter(JGRWChemSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                    Point.AnalysisSamples.Add(AnalysisSample)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisSample = Y1Node.Tag
                                    AnalysisSample.LoadFromJupiter(JGRWChemSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                End If

                                ' The groundwater sample is passed down so its analyses and
                                ' remarks find it in PObject2.
                                ExportJupiterGeoGIS(X1Node, Y1Node, AnalysisSample)

                            ElseIf TypeOf P1Object Is JupiterUtilities3.GRWChemAnalysis Then 'Kemiske analyser
                                ' Groundwater analysis values attach to the sample passed down,
                                ' with no data source stamp.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JGRWChemAnalysis As JupiterUtilities3.GRWChemAnalysis = P1Object
                                Dim AnalysisValue As PointUtilities.AnalysisValue = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisValue = New PointUtilities.AnalysisValue(AnalysisSample, JGRWChemAnalysis.GUID)
                                    AnalysisValue.LoadFromJupiter(JGRWChemAnalysis)
                                    AnalysisSample.AnalysisValues.Add(AnalysisValue)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisValue = Y1Node.Tag
                                    AnalysisValue.LoadFromJupiter(JGRWChemAnalysis)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.GRWSampleRemark Then 'Kemiske bemærkninger
                                ' Groundwater sample remarks attach the same way to
                                ' AnalysisRemarks.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JGRWSampleRemark As JupiterUtilities3.GRWSampleRemark = P1Object
                                Dim AnalysisRemark As PointUtilities.AnalysisRemark = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisRemark = New PointUtilities.AnalysisRemark(AnalysisSample, JGRWSampleRemark.GUID)
                                    AnalysisRemark.LoadFromJupiter(JGRWSampleRemark)
                                    AnalysisSample.AnalysisRemarks.Add(AnalysisRemark)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisRemark = Y1Node.Tag
                                    AnalysisRemark.LoadFromJupiter(JGRWSampleRemark)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.GRWAirSample Then 'Jordgas
                                ' Soil gas samples are AnalysisSample objects on the point, like
                                ' water samples, keyed by their own GUID.
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JGRWAirSample As JupiterUtilities3.GRWAirSample = P1Object
                                Dim AnalysisSample As PointUtilities.AnalysisSample = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisSample = New PointUtilities.AnalysisSample(Point, JGRWAirSample.GUID)
                                    AnalysisSample.LoadFromJupiter(JGRWAirSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                    Point.AnalysisSamples.Add(AnalysisSample)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisSample = Y1Node.Tag
                                    AnalysisSample.LoadFromJupiter(JGRWAirSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                End If

                                ' Recursion passes the gas sample on for its analysis and remark
                                ' children.
                                ExportJupiterGeoGIS(X1Node, Y1Node, AnalysisSample)

                            ElseIf TypeOf P1Object Is JupiterUtilities3.GRWAirAnalysis Then 'Gas undersøgelse
                                ' Gas analysis results become AnalysisValue objects in the
                                ' sample's AnalysisValues.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JGRWAirAnalysis As JupiterUtilities3.GRWAirAnalysis = P1Object
                                Dim AnalysisValue As PointUtilities.AnalysisValue = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisValue = New PointUtilities.AnalysisValue(AnalysisSample, JGRWAirAnalysis.GUID)
                                    AnalysisValue.LoadFromJupiter(JGRWAirAnalysis)
                                    AnalysisSample.AnalysisValues.Add(AnalysisValue)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisValue = Y1Node.Tag
                                    AnalysisValue.LoadFromJupiter(JGRWAirAnalysis)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.GRWAirSampleRemark Then 'Luftprøvebemærkninger
                                ' Gas sample remarks become AnalysisRemark objects in the sample's
                                ' AnalysisRemarks.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JGRWAirSampleRemark As JupiterUtilities3.GRWAirSampleRemark = P1Object
                                Dim AnalysisRemark As PointUtilities.AnalysisRemark = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisRemark = New PointUtilities.AnalysisRemark(AnalysisSample, JGRWAirSampleRemark.GUID)
                                    AnalysisRemark.LoadFromJupiter(JGRWAirSampleRemark)
                                    AnalysisSample.AnalysisRemarks.Add(AnalysisRemark)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisRemark = Y1Node.Tag
                                    AnalysisRemark.LoadFromJupiter(JGRWAirSampleRemark)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.GRWSoilSample Then 'Jordprøve
                                ' Soil samples on the point follow the same create-or-reload
                                ' pattern and are stamped with the data source.
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JGRWSoilSample As JupiterUtilities3.GRWSoilSample = P1Object
                                Dim AnalysisSample As PointUtilities.AnalysisSample = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisSample = New PointUtilities.AnalysisSample(Point, JGRWSoilSample.GUID)
                                    AnalysisSample.LoadFromJupiter(JGRWSoilSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                    Point.AnalysisSamples.Add(AnalysisSample)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisSample = Y1Node.Tag
                                    AnalysisSample.LoadFromJupiter(JGRWSoilSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                End If

                                ' The soil sample is passed down to its analysis and remark
                                ' children.
                                ExportJupiterGeoGIS(X1Node, Y1Node, AnalysisSample)

                            ElseIf TypeOf P1Object Is JupiterUtilities3.GRWSoilAnalysis Then 'Jord analyse
                                ' Soil analysis values attach to the sample in PObject2.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JGRWSoilAnalysis As JupiterUtilities3.GRWSoilAnalysis = P1Object
                                Dim AnalysisValue As PointUtilities.AnalysisValue = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisValue = New PointUtilities.AnalysisValue(AnalysisSample, JGRWSoilAnalysis.GUID)
                                    AnalysisValue.LoadFromJupiter(JGRWSoilAnalysis)
                                    AnalysisSample.AnalysisValues.Add(AnalysisValue)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisValue = Y1Node.Tag
                                    AnalysisValue.LoadFromJupiter(JGRWSoilAnalysis)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.GRWSoilSampleRemark Then 'Jord bemærkning
                                ' Soil sample remarks attach to the sample's AnalysisRemarks.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JGRWSoilSampleRemark As JupiterUtilities3.GRWSoilSampleRemark = P1Object
                                Dim AnalysisRemark As PointUtilities.AnalysisRemark = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisRemark = New PointUtilities.AnalysisRemark(AnalysisSample, JGRWSoilSampleRemark.GUID)
                                    AnalysisRemark.LoadFromJupiter(JGRWSoilSampleRemark)
                                    AnalysisSample.AnalysisRemarks.Add(AnalysisRemark)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisRemark = Y1Node.Tag
                                    AnalysisRemark.LoadFromJupiter(JGRWSoilSampleRemark)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.POIWaterSample Then 'Vand
                                ' The water, air and soil sample types from here on repeat the
                                ' pattern above. The sample is stored on the point and then passed
                                ' down to its own analyses and remarks.
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JPOIWaterSample As JupiterUtilities3.POIWaterSample = P1Object
                                Dim AnalysisSample As PointUtilities.AnalysisSample = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisSample = New PointUtilities.AnalysisSample(Point, JPOIWaterSample.GUID)
                                    AnalysisSample.LoadFromJupiter(JPOIWaterSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                    Point.AnalysisSamples.Add(AnalysisSample)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisSample = Y1Node.Tag
                                    AnalysisSample.LoadFromJupiter(JPOIWaterSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                End If

                                ' The water sample becomes PObject2 for the two branches that
                                ' follow.
                                ExportJupiterGeoGIS(X1Node, Y1Node, AnalysisSample)

                            ElseIf TypeOf P1Object Is JupiterUtilities3.POIWaterAnalysis Then 'Vandanalyser
                                ' Water analysis values are appended to the sample's
                                ' AnalysisValues without a data source stamp.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JPOIWaterAnalysis As JupiterUtilities3.POIWaterAnalysis = P1Object
                                Dim AnalysisValue As PointUtilities.AnalysisValue = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisValue = New PointUtilities.AnalysisValue(AnalysisSample, JPOIWaterAnalysis.GUID)
                                    AnalysisValue.LoadFromJupiter(JPOIWaterAnalysis)
                                    AnalysisSample.AnalysisValues.Add(AnalysisValue)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisValue = Y1Node.Tag
                                    AnalysisValue.LoadFromJupiter(JPOIWaterAnalysis)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.POIWaterSampleRemark Then 'Vandbemærkning
                                ' Water sample remarks are appended to AnalysisRemarks.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JPOIWaterSampleRemark As JupiterUtilities3.POIWaterSampleRemark = P1Object
                                Dim AnalysisRemark As PointUtilities.AnalysisRemark = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisRemark = New PointUtilities.AnalysisRemark(AnalysisSample, JPOIWaterSampleRemark.GUID)
                                    AnalysisRemark.LoadFromJupiter(JPOIWaterSampleRemark)
                                    AnalysisSample.AnalysisRemarks.Add(AnalysisRemark)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisRemark = Y1Node.Tag
                                    AnalysisRemark.LoadFromJupiter(JPOIWaterSampleRemark)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.POIAirSample Then 'Luftprøve
                                ' Air samples on the point are created or reloaded and stamped
                                ' like the other samples.
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JPOIAirSample As JupiterUtilities3.POIAirSample = P1Object
                                Dim AnalysisSample As PointUtilities.AnalysisSample = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisSample = New PointUtilities.AnalysisSample(Point, JPOIAirSample.GUID)
                                    AnalysisSample.LoadFromJupiter(JPOIAirSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                    Point.AnalysisSamples.Add(AnalysisSample)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisSample = Y1Node.Tag
                                    AnalysisSample.LoadFromJupiter(JPOIAirSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                End If

                                ' The air sample is passed down to its analyses and remarks.
                                ExportJupiterGeoGIS(X1Node, Y1Node, AnalysisSample)

                            ElseIf TypeOf P1Object Is JupiterUtilities3.POIAirAnalysis Then 'Luftanalyser
                                ' Air analysis values attach to the sample passed down.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JPOIAirAnalysis As JupiterUtilities3.POIAirAnalysis = P1Object
                                Dim AnalysisValue As PointUtilities.AnalysisValue = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisValue = New PointUtilities.AnalysisValue(AnalysisSample, JPOIAirAnalysis.GUID)
                                    AnalysisValue.LoadFromJupiter(JPOIAirAnalysis)
                                    AnalysisSample.AnalysisValues.Add(AnalysisValue)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisValue = Y1Node.Tag
                                    AnalysisValue.LoadFromJupiter(JPOIAirAnalysis)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.POIAirSampleRemark Then 'Luftbemærkninger
                                ' Air sample remarks attach to AnalysisRemarks.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JPOIAirSampleRemark As JupiterUtilities3.POIAirSampleRemark = P1Object
                                Dim AnalysisRemark As PointUtilities.AnalysisRemark = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisRemark = New PointUtilities.AnalysisRemark(AnalysisSample, JPOIAirSampleRemark.GUID)
                                    AnalysisRemark.LoadFromJupiter(JPOIAirSampleRemark)
                                    AnalysisSample.AnalysisRemarks.Add(AnalysisRemark)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisRemark = Y1Node.Tag
                                    AnalysisRemark.LoadFromJupiter(JPOIAirSampleRemark)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.POISoilSample Then 'Jord
                                ' Soil samples on the point: create or reload, stamp, then
                                ' recurse.
                                Dim Point As PointUtilities.Point = PObject2
                                Dim JPOISoilSample As JupiterUtilities3.POISoilSample = P1Object
                                Dim AnalysisSample As PointUtilities.AnalysisSample = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisSample = New PointUtilities.AnalysisSample(Point, JPOISoilSample.GUID)
                                    AnalysisSample.LoadFromJupiter(JPOISoilSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                    Point.AnalysisSamples.Add(AnalysisSample)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisSample = Y1Node.Tag
                                    AnalysisSample.LoadFromJupiter(JPOISoilSample)
                                    AnalysisSample.SetDataSource(Me.DataSourceId)
                                End If

                                ' The soil sample becomes PObject2 for the last two branches.
                                ExportJupiterGeoGIS(X1Node, Y1Node, AnalysisSample)

                            ElseIf TypeOf P1Object Is JupiterUtilities3.POISoilAnalysis Then 'Jordanalyser
                                ' Soil analysis values attach to the sample in PObject2.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JPOISoilAnalysis As JupiterUtilities3.POISoilAnalysis = P1Object
                                Dim AnalysisValue As PointUtilities.AnalysisValue = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisValue = New PointUtilities.AnalysisValue(AnalysisSample, JPOISoilAnalysis.GUID)
                                    AnalysisValue.LoadFromJupiter(JPOISoilAnalysis)
                                    AnalysisSample.AnalysisValues.Add(AnalysisValue)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisValue = Y1Node.Tag
                                    AnalysisValue.LoadFromJupiter(JPOISoilAnalysis)
                                End If

                            ElseIf TypeOf P1Object Is JupiterUtilities3.POISoilSampleRemark Then 'Jordbemærkning
                                ' Soil sample remarks attach to AnalysisRemarks. Records of any
                                ' type not matched by one of these branches are skipped without
                                ' recursion.
                                Dim AnalysisSample As PointUtilities.AnalysisSample = PObject2
                                Dim JPOISoilSampleRemark As JupiterUtilities3.POISoilSampleRemark = P1Object
                                Dim AnalysisRemark As PointUtilities.AnalysisRemark = Nothing

                                If P1Object.RowState = DataRowState.Added Then
                                    AnalysisRemark = New PointUtilities.AnalysisRemark(AnalysisSample, JPOISoilSampleRemark.GUID)
                                    AnalysisRemark.LoadFromJupiter(JPOISoilSampleRemark)
                                    AnalysisSample.AnalysisRemarks.Add(AnalysisRemark)
                                ElseIf P1Object.RowState = DataRowState.Modified Then
                                    AnalysisRemark = Y1Node.Tag
                                    AnalysisRemark.LoadFromJupiter(JPOISoilSampleRemark)
                                End If

                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' Exception.ToString includes the exception type, message and stack trace. Once the
            ' message box is closed, the current call returns and the caller continues with its
            ' own next sibling.
            MsgBox(ex.ToString)
        End Try
    End Sub


End Class
