' Pushes checked items from the first database tree into the second database's object model, and
' supports the form's database-selection and record-display features. ExportJupiterJupiter walks
' the checked nodes of one RadTreeNode tree recursively. It pairs each Jupiter object with its
' node in the second tree, then creates or reloads the matching Project, Point, Intake or
' AnalysisSample child. Each created or reloaded object becomes the parent passed down to the next
' level. RowToTable flattens one DataRow into a three-column table of sequence, column label and
' value. The DBName1 handler resets both trees and property grids whenever the first database
' changes. Option Compare Text makes every string "=" here case-insensitive, including the
' "SqlGeometry" type-name test.
Option Compare Text

Imports PointUtilities
Imports Telerik.WinControls.UI

Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Recursive copy step for the children of PNode1. PNode2 is the node in the second tree that
    ''' corresponds to PNode1, and PObject2 is the target-side parent object those children attach
    ''' to. That parent is a Project for boreholes and sample sites, a Point for point-level items,
    ''' an Intake for screens and water levels, and an AnalysisSample for analyses and remarks. New
    ''' objects are added to that parent's collection. Changed objects are reloaded in place from
    ''' the Tag of the paired node in the second tree.
    ''' </summary>
    Private Sub ExportJupiterJupiter(PNode1 As RadTreeNode, PNode2 As RadTreeNode, PObject2 As Object)
        ' node2 is reassigned for every child that carries a Jupiter object. It always holds the
        ' second-tree counterpart of the current node1.
        Dim node1, node2 As RadTreeNode

        ' The Try wraps the whole loop, so an exception ends the processing of the remaining
        ' siblings at this level only. Each recursive call has its own Try, so a failure deep in
        ' the tree is reported and the caller then carries on with its next sibling.
        Try

            ' The loop visits only the direct children. Deeper levels are reached through the
            ' recursive calls in the branches below.
            For Each node1 In PNode1.Nodes

                ' An unchecked node is skipped together with its entire subtree, even when some of
                ' its descendants are checked.
                If node1.Checked Then
                    ' A node whose Tag holds no Jupiter object yields Nothing here and is treated
                    ' as a grouping node below.
                    Dim jupiterobject1 As JupiterUtilities3.JupiterObject = node1.Tag

                    ' Grouping nodes have no counterpart of their own in the second tree. Their
                    ' children are therefore processed against the same PNode2, and the second
                    ' tree does not advance a level.
                    If IsNothing(jupiterobject1) Then
                        ' When there is no second-tree node yet, the parent object from the caller
                        ' is passed through unchanged. This lets boreholes and sample sites fall
                        ' back to the Project lookup further down.
                        If IsNothing(PNode2) Then
                            ExportJupiterJupiter(node1, PNode2, PObject2)
                        Else
                            ' The parent object is re-read from the second-tree node's Tag, so
                            ' children of a grouping node attach to whatever object PNode2
                            ' represents.
                            ExportJupiterJupiter(node1, PNode2, PNode2.Tag)
                        End If

                    Else

                        ' Objects whose RowState is Deleted or Detached match none of these
                        ' branches, and they and their whole subtree are ignored.
                        If jupiterobject1.RowState = DataRowState.Unchanged Then
                            'Skal flyttes mod anden database.
                            node2 = FindGeoGISNode(PNode2, node1.Tag)
                            ' Nothing is written for the unchanged object itself. The walk still
                            ' descends into its children with the paired second-tree node and its
                            ' Tag as parent, so a new or modified child under an unchanged parent
                            ' lands on the existing target object.
                            ExportJupiterJupiter(node1, node2, node2.Tag)
                        ElseIf jupiterobject1.RowState = DataRowState.Added Or jupiterobject1.RowState = DataRowState.Modified Then
                            'Jupiter database indeholder et nyt eller ændret objekt.
                            node2 = FindGeoGISNode(PNode2, node1.Tag)

                            If TypeOf jupiterobject1 Is JupiterUtilities3.Locality Then
                                Dim jupiterlocality As JupiterUtilities3.Locality = jupiterobject1

                                Dim lokalitet As JupiterUtilities3.Locality = Nothing
                                If jupiterobject1.RowState = DataRowState.Added Then
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.Borehole Then
                                ' A borehole becomes a Point under a Project and then acts as the
                                ' parent for all point-level children below it.
                                Dim jupiterpoint As JupiterUtilities3.Borehole = jupiterobject1

                                ' PObject2 is used as the Project when the caller supplied one.
                                ' This happens, for example, when the borehole sits under a
                                ' grouping node whose second-tree node is tagged with a project.
                                Dim project As Project = PObject2

                                ' Without a parent project, the project is looked up by the GUID
                                ' of the borehole's locality. If the borehole has no locality,
                                ' project stays Nothing.
                                If IsNothing(project) Then
                                    If Not IsNothing(jupiterpoint.LocalityBorhole) Then
                                        project = Projects2.Find(jupiterpoint.LocalityBorhole.GUID_LOCALITY)
                                    End If
                                End If

                                Dim point As PointUtilities.Point = Nothing

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    ' The new Point takes the borehole's GUID and an empty second
                                    ' constructor argument. LoadFromJupiter then fills it from the
                                    ' Jupiter record, and only after that is the point added to
                                    ' the project's Points.
                                    point = New PointUtilities.Point(project, "", jupiterpoint.GUID)
                                    point.LoadFromJupiter(jupiterpoint)
                                    project.Points.Add(point)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    ' A modified borehole already has a counterpart, so the Point
                                    ' is taken from the paired node's Tag and overwritten from the
                                    ' Jupiter record instead of being recreated.
                                    point = node2.Tag
                                    point.LoadFromJupiter(jupiterpoint)
                                End If

                                ' The new or reloaded Point becomes PObject2 for the borehole's
                                ' children, such as casings, intakes and samples. node2 is the
                                ' parent node in the second tree for that level.
                                ExportJupiterJupiter(node1, node2, point)

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.SampleSite Then
                                ' Sample sites follow the same path as boreholes, except that the
                                ' fallback project is found through LocalitySampleSite.
                                Dim jupitersamplesite As JupiterUtilities3.SampleSite = jupiterobject1
                                Dim project As Project = PObject2

                                If IsNothing(project) Then
                                    If Not IsNothing(jupitersamplesite.LocalitySampleSite) Then
                                        project = Projects2.Find(jupitersamplesite.LocalitySampleSite.GUID_LOCALITY)
                                    End If
                                End If

                                Dim point As PointUtilities.Point = Nothing

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    point = New PointUtilities.Point(project, "", jupitersamplesite.GUID)
                                    point.LoadFromJupiter(jupitersamplesite)
                                    project.Points.Add(point)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    point = node2.Tag
                                    point.LoadFromJupiter(jupitersamplesite)
                                End If

                                ' The recursion hands the sample-site Point down as the parent for
                                ' its own children.
                                ExportJupiterJupiter(node1, node2, point)

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.BorhRema Then
                                ' Field-log remarks hang directly on the Point passed in as
                                ' PObject2. They have no children, so there is no recursive call.
                                Dim point As PointUtilities.Point = PObject2
                                Dim jupiterfieldlog As JupiterUtilities3.BorhRema = jupiterobject1
                                Dim fieldlog As FieldLog

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    fieldlog = New FieldLog(point, jupiterfieldlog.GUID)
                                    fieldlog.LoadFromJupiter(jupiterfieldlog)
                                    point.FieldLogs.Add(fieldlog)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    fieldlog = node2.Tag
                                    fieldlog.LoadFromJupiter(jupiterfieldlog)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.BorhDiam Then
                                ' Hole diameters follow the same add-or-reload pattern against the
                                ' parent Point's HoleDiameters, with no recursion.
                                Dim point As PointUtilities.Point = PObject2
                                Dim jupiterholediameter As JupiterUtilities3.BorhDiam = jupiterobject1
                                Dim holediameter As HoleDiameter

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    holediameter = New HoleDiameter(point, jupiterholediameter.GUID)
                                    holediameter.LoadFromJupiter(jupiterholediameter)
                                    point.HoleDiameters.Add(holediameter)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    holediameter = node2.Tag
                                    holediameter.LoadFromJupiter(jupiterholediameter)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.Casing Then
                                ' PointUtilities.Casing is spelled out to tell the target type
                                ' apart from JupiterUtilities3.Casing. Both types are in scope
                                ' because of the imports.
                                Dim point As PointUtilities.Point = PObject2
                                Dim jupitercasing As JupiterUtilities3.Casing = jupiterobject1
                                Dim casing As PointUtilities.Casing

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    casing = New PointUtilities.Casing(point, jupitercasing.GUID)
                                    casing.LoadFromJupiter(jupitercasing)
                                    point.Casings.Add(casing)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    casing = node2.Tag
                                    casing.LoadFromJupiter(jupitercasing)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.Intake Then
                                ' Intakes are created under the parent Point and then become the
                                ' parent for screens and water-level records.
                                Dim point As PointUtilities.Point = PObject2
                                Dim jupiterintake As JupiterUtilities3.Intake = jupiterobject1
                                Dim intake As Intake = Nothing

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    intake = New Intake(point, jupiterintake.GUID)
                                    intake.LoadFromJupiter(jupiterintake)
                                    point.Intakes.Add(intake)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    intake = node2.Tag
                                    intake.LoadFromJupiter(jupiterintake)
                                End If
                                ' The new or reloaded Intake is passed down as PObject2, which is
                                ' what the Screen, WATLevMP and WATLevel branches expect as their
                                ' parent.
                                ExportJupiterJupiter(node1, node2, intake)

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.Screen Then
                                ' For a screen, PObject2 is the Intake produced one level up. Its
                                ' Point is reused when a new Intake is built.
                                Dim intake As Intake = PObject2
                                Dim point As PointUtilities.Point = intake.Point
                                Dim jupiterscreen As JupiterUtilities3.Screen = jupiterobject1
                                Dim jupiterintake As JupiterUtilities3.Intake = jupiterscreen.Intake
                                Dim temp As String = ""
                                ' The label depends on how many screens the Jupiter intake has.
                                ' With intake 1 and screen 2 of a two-screen intake, temp becomes
                                ' "1.2". With a single screen it is just "1".
                                If jupiterintake.Screens.Count > 1 Then
                                    temp = jupiterscreen.INTAKENO & "." & jupiterscreen.SCREENNO
                                Else
                                    temp = jupiterscreen.INTAKENO
                                End If

                                ' For an added screen, a fresh Intake is built on the parent's
                                ' Point. It is keyed by the screen's GUID_INTAKE and filled from
                                ' the screen and its label.
                                If jupiterobject1.RowState = DataRowState.Added Then
                                    intake = New Intake(point, jupiterscreen.GUID_INTAKE)
                                    intake.LoadFromJupiter(jupiterscreen, temp)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    ' For a modified screen, there is no separate target object,
                                    ' so the parent Intake itself is reloaded from the screen data
                                    ' and label.
                                    intake.LoadFromJupiter(jupiterscreen, temp)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.WATLevMP Then
                                ' Water-level measuring points attach to the parent Intake's
                                ' WaterLevelMPs and have no children here.
                                Dim intake As Intake = PObject2
                                Dim jupiterwatlevmp As JupiterUtilities3.WATLevMP = jupiterobject1
                                Dim waterlevelmp As WaterLevelMP

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    waterlevelmp = New WaterLevelMP(intake, jupiterwatlevmp.GUID)
                                    waterlevelmp.LoadFromJupiter(jupiterwatlevmp)
                                    intake.WaterLevelMPs.Add(waterlevelmp)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    waterlevelmp = node2.Tag
                                    waterlevelmp.LoadFromJupiter(jupiterwatlevmp)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.WATLevel Then
                                ' Water-level readings attach to the parent Intake's WaterLevels
                                ' in the same add-or-reload way.
                                Dim intake As Intake = PObject2
                                Dim jupiterwatlevel As JupiterUtilities3.WATLevel = jupiterobject1
                                Dim waterlevel As WaterLevel

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    waterlevel = New WaterLevel(intake, jupiterwatlevel.GUID)
                                    waterlevel.LoadFromJupiter(jupiterwatlevel)
                                    intake.WaterLevels.Add(waterlevel)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    waterlevel = node2.Tag
                                    waterlevel.LoadFromJupiter(jupiterwatlevel)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.Grout Then
                                ' Grout is stored as a BackFill in the Point's BackFills list.
                                Dim point As PointUtilities.Point = PObject2
                                Dim jupitergrout As JupiterUtilities3.Grout = jupiterobject1
                                Dim grout As BackFill

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    grout = New BackFill(point, jupitergrout.GUID)
                                    grout.LoadFromJupiter(jupitergrout)
                                    point.BackFills.Add(grout)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    grout = node2.Tag
                                    grout.LoadFromJupiter(jupitergrout)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.GravPack Then
                                ' Gravel pack also maps to BackFill, so grout and gravel pack
                                ' share the same target list on the Point.
                                Dim point As PointUtilities.Point = PObject2
                                Dim jupitergravpack As JupiterUtilities3.GravPack = jupiterobject1
                                Dim gravpack As BackFill

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    gravpack = New BackFill(point, jupitergravpack.GUID)
                                    gravpack.LoadFromJupiter(jupitergravpack)
                                    point.BackFills.Add(gravpack)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    gravpack = node2.Tag
                                    gravpack.LoadFromJupiter(jupitergravpack)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.LithSamp Then
                                ' Lithology samples become Sample objects in the parent Point's
                                ' Samples list.
                                Dim point As PointUtilities.Point = PObject2
                                Dim jupitersample As JupiterUtilities3.LithSamp = jupiterobject1
                                Dim sample As Sample

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    sample = New Sample(point, jupitersample.GUID)
                                    sample.LoadFromJupiter(jupitersample)
                                    point.Samples.Add(sample)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    sample = node2.Tag
                                    sample.LoadFromJupiter(jupitersample)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.GRWChemSample Then
                                ' The chemistry sample becomes an AnalysisSample on the Point. It
                                ' then serves as the parent for the analysis and remark branches.
                                Dim point As PointUtilities.Point = PObject2
                                Dim jupitersample As JupiterUtilities3.GRWChemSample = jupiterobject1
                                Dim sample As AnalysisSample = Nothing

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    sample = New AnalysisSample(point, jupitersample.GUID)
                                    sample.LoadFromJupiter(jupitersample)
                                    point.AnalysisSamples.Add(sample)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    sample = node2.Tag
                                    sample.LoadFromJupiter(jupitersample)
                                End If
                                ' Unlike the other sample kinds, the children of a chemistry
                                ' sample go to ExportJupiterGeoGIS rather than back into this
                                ' method, with the AnalysisSample as their parent.
                                ExportJupiterGeoGIS(node1, node2, sample)

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.GRWChemAnalysis Then
                                ' Analysis rows expect PObject2 to be the AnalysisSample produced
                                ' by the sample branch one level up, and they add to its
                                ' AnalysisValues.
                                Dim sample As AnalysisSample = PObject2
                                Dim jupiteranalysis As JupiterUtilities3.GRWChemAnalysis = jupiterobject1
                                Dim analysis As AnalysisValue

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    analysis = New AnalysisValue(sample, jupiteranalysis.GUID)
                                    analysis.LoadFromJupiter(jupiteranalysis)
                                    sample.AnalysisValues.Add(analysis)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    analysis = node2.Tag
                                    analysis.LoadFromJupiter(jupiteranalysis)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.GRWSampleRemark Then
                                ' Sample remarks attach to the parent AnalysisSample's
                                ' AnalysisRemarks list.
                                Dim sample As AnalysisSample = PObject2
                                Dim jupiterremark As JupiterUtilities3.GRWSampleRemark = jupiterobject1
                                Dim remark As AnalysisRemark

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    remark = New AnalysisRemark(sample, jupiterremark.GUID)
                                    remark.LoadFromJupiter(jupiterremark)
                                    sample.AnalysisRemarks.Add(remark)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    remark = node2.Tag
                                    remark.LoadFromJupiter(jupiterremark)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.GRWAirSample Then
                                ' Air, soil and the POI sample kinds all map onto the same
                                ' AnalysisSample type. Their analyses and remarks all map onto
                                ' AnalysisValue and AnalysisRemark.
                                Dim point As PointUtilities.Point = PObject2
                                Dim jupitersample As JupiterUtilities3.GRWAirSample = jupiterobject1
                                Dim sample As AnalysisSample = Nothing

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    sample = New AnalysisSample(point, jupitersample.GUID)
                                    sample.LoadFromJupiter(jupitersample)
                                    point.AnalysisSamples.Add(sample)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    sample = node2.Tag
                                    sample.LoadFromJupiter(jupitersample)
                                End If
                                ' The recursion passes the AnalysisSample down, so the following
                                ' analysis and remark branches receive it as PObject2.
                                ExportJupiterJupiter(node1, node2, sample)

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.GRWAirAnalysis Then
                                ' Air analyses reuse AnalysisValue and attach to the
                                ' AnalysisSample passed down from the air-sample branch.
                                Dim sample As AnalysisSample = PObject2
                                Dim jupiteranalysis As JupiterUtilities3.GRWAirAnalysis = jupiterobject1
                                Dim analysis As AnalysisValue

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    analysis = New AnalysisValue(sample, jupiteranalysis.GUID)
                                    analysis.LoadFromJupiter(jupiteranalysis)
                                    sample.AnalysisValues.Add(analysis)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    analysis = node2.Tag
                                    analysis.LoadFromJupiter(jupiteranalysis)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.GRWAirSampleRemark Then
                                ' Air-sample remarks attach to the parent AnalysisSample's
                                ' AnalysisRemarks.
                                Dim sample As AnalysisSample = PObject2
                                Dim jupiterremark As JupiterUtilities3.GRWAirSampleRemark = jupiterobject1
                                Dim remark As AnalysisRemark

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    remark = New AnalysisRemark(sample, jupiterremark.GUID)
                                    remark.LoadFromJupiter(jupiterremark)
                                    sample.AnalysisRemarks.Add(remark)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    remark = node2.Tag
                                    remark.LoadFromJupiter(jupiterremark)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.GRWSoilSample Then
                                ' Soil samples use the same AnalysisSample pattern and recurse
                                ' with the sample as parent.
                                Dim point As PointUtilities.Point = PObject2
                                Dim jupitersample As JupiterUtilities3.GRWSoilSample = jupiterobject1
                                Dim sample As AnalysisSample = Nothing

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    sample = New AnalysisSample(point, jupitersample.GUID)
                                    sample.LoadFromJupiter(jupitersample)
                                    point.AnalysisSamples.Add(sample)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    sample = node2.Tag
                                    sample.LoadFromJupiter(jupitersample)
                                End If
                                ExportJupiterJupiter(node1, node2, sample)

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.GRWSoilAnalysis Then
                                ' Soil analyses attach to the AnalysisSample passed down from the
                                ' soil-sample branch.
                                Dim sample As AnalysisSample = PObject2
                                Dim jupiteranalysis As JupiterUtilities3.GRWSoilAnalysis = jupiterobject1
                                Dim analysis As AnalysisValue

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    analysis = New AnalysisValue(sample, jupiteranalysis.GUID)
                                    analysis.LoadFromJupiter(jupiteranalysis)
                                    sample.AnalysisValues.Add(analysis)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    analysis = node2.Tag
                                    analysis.LoadFromJupiter(jupiteranalysis)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.GRWSoilSampleRemark Then
                                ' Soil-sample remarks attach to the parent AnalysisSample's
                                ' AnalysisRemarks.
                                Dim sample As AnalysisSample = PObject2
                                Dim jupiterremark As JupiterUtilities3.GRWSoilSampleRemark = jupiterobject1
                                Dim remark As AnalysisRemark

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    remark = New AnalysisRemark(sample, jupiterremark.GUID)
                                    remark.LoadFromJupiter(jupiterremark)
                                    sample.AnalysisRemarks.Add(remark)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    remark = node2.Tag
                                    remark.LoadFromJupiter(jupiterremark)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.POIWaterSample Then
                                ' POI water samples use the same AnalysisSample pattern and
                                ' recurse with the sample as parent.
                                Dim point As PointUtilities.Point = PObject2
                                Dim jupitersample As JupiterUtilities3.POIWaterSample = jupiterobject1
                                Dim sample As AnalysisSample = Nothing

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    sample = New AnalysisSample(point, jupitersample.GUID)
                                    sample.LoadFromJupiter(jupitersample)
                                    point.AnalysisSamples.Add(sample)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    sample = node2.Tag
                                    sample.LoadFromJupiter(jupitersample)
                                End If
                                ExportJupiterJupiter(node1, node2, sample)

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.POIWaterAnalysis Then
                                ' POI water analyses attach to the parent AnalysisSample's
                                ' AnalysisValues.
                                Dim sample As AnalysisSample = PObject2
                                Dim jupiteranalysis As JupiterUtilities3.POIWaterAnalysis = jupiterobject1
                                Dim analysis As AnalysisValue

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    analysis = New AnalysisValue(sample, jupiteranalysis.GUID)
                                    analysis.LoadFromJupiter(jupiteranalysis)
                                    sample.AnalysisValues.Add(analysis)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    analysis = node2.Tag
                                    analysis.LoadFromJupiter(jupiteranalysis)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.POIWaterSampleRemark Then
                                ' POI water remarks attach to the parent AnalysisSample's
                                ' AnalysisRemarks.
                                Dim sample As AnalysisSample = PObject2
                                Dim jupiterremark As JupiterUtilities3.POIWaterSampleRemark = jupiterobject1
                                Dim remark As AnalysisRemark

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    remark = New AnalysisRemark(sample, jupiterremark.GUID)
                                    remark.LoadFromJupiter(jupiterremark)
                                    sample.AnalysisRemarks.Add(remark)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    remark = node2.Tag
                                    remark.LoadFromJupiter(jupiterremark)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.POIAirSample Then
                                ' POI air samples use the same AnalysisSample pattern and recurse
                                ' with the sample as parent.
                                Dim point As PointUtilities.Point = PObject2
                                Dim jupitersample As JupiterUtilities3.POIAirSample = jupiterobject1
                                Dim sample As AnalysisSample = Nothing

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    sample = New AnalysisSample(point, jupitersample.GUID)
                                    sample.LoadFromJupiter(jupitersample)
                                    point.AnalysisSamples.Add(sample)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    sample = node2.Tag
                                    sample.LoadFromJupiter(jupitersample)
                                End If
                                ExportJupiterJupiter(node1, node2, sample)

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.POIAirAnalysis Then
                                ' POI air analyses attach to the parent AnalysisSample's
                                ' AnalysisValues.
                                Dim sample As AnalysisSample = PObject2
                                Dim jupiteranalysis As JupiterUtilities3.POIAirAnalysis = jupiterobject1
                                Dim analysis As AnalysisValue

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    analysis = New AnalysisValue(sample, jupiteranalysis.GUID)
                                    analysis.LoadFromJupiter(jupiteranalysis)
                                    sample.AnalysisValues.Add(analysis)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    analysis = node2.Tag
                                    analysis.LoadFromJupiter(jupiteranalysis)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.POIAirSampleRemark Then
                                ' POI air remarks attach to the parent AnalysisSample's
                                ' AnalysisRemarks.
                                Dim sample As AnalysisSample = PObject2
                                Dim jupiterremark As JupiterUtilities3.POIAirSampleRemark = jupiterobject1
                                Dim remark As AnalysisRemark

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    remark = New AnalysisRemark(sample, jupiterremark.GUID)
                                    remark.LoadFromJupiter(jupiterremark)
                                    sample.AnalysisRemarks.Add(remark)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    remark = node2.Tag
                                    remark.LoadFromJupiter(jupiterremark)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.POISoilSample Then
                                ' POI soil samples use the same AnalysisSample pattern and recurse
                                ' with the sample as parent.
                                Dim point As PointUtilities.Point = PObject2
                                Dim jupitersample As JupiterUtilities3.POISoilSample = jupiterobject1
                                Dim sample As AnalysisSample = Nothing

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    sample = New AnalysisSample(point, jupitersample.GUID)
                                    sample.LoadFromJupiter(jupitersample)
                                    point.AnalysisSamples.Add(sample)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    sample = node2.Tag
                                    sample.LoadFromJupiter(jupitersample)
                                End If
                                ExportJupiterJupiter(node1, node2, sample)

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.POISoilAnalysis Then
                                ' POI soil analyses attach to the parent AnalysisSample's
                                ' AnalysisValues.
                                Dim sample As AnalysisSample = PObject2
                                Dim jupiteranalysis As JupiterUtilities3.POISoilAnalysis = jupiterobject1
                                Dim analysis As AnalysisValue

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    analysis = New AnalysisValue(sample, jupiteranalysis.GUID)
                                    analysis.LoadFromJupiter(jupiteranalysis)
                                    sample.AnalysisValues.Add(analysis)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    analysis = node2.Tag
                                    analysis.LoadFromJupiter(jupiteranalysis)
                                End If

                            ElseIf TypeOf jupiterobject1 Is JupiterUtilities3.POISoilSampleRemark Then
                                ' POI soil remarks attach to the parent AnalysisSample's
                                ' AnalysisRemarks.
                                Dim sample As AnalysisSample = PObject2
                                Dim jupiterremark As JupiterUtilities3.POISoilSampleRemark = jupiterobject1
                                Dim remark As AnalysisRemark

                                If jupiterobject1.RowState = DataRowState.Added Then
                                    remark = New AnalysisRemark(sample, jupiterremark.GUID)
                                    remark.LoadFromJupiter(jupiterremark)
                                    sample.AnalysisRemarks.Add(remark)
                                ElseIf jupiterobject1.RowState = DataRowState.Modified Then
                                    remark = node2.Tag
                                    remark.LoadFromJupiter(jupiterremark)
                                End If

                            End If
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown to the user. Control
            ' then returns to the caller's loop, which continues with its next node.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a single record into a vertical name/value table with one output row per source
    ''' column, in column order. MetaDBTable is optional and only improves the column labels.
    ''' </summary>
    Public Function RowToTable(MetaDBTable As MetaDataUtilities2.metaDBTable, DataRow As DataRow) As DataTable
        Try
            ' A missing record yields Nothing rather than an empty table, so callers must check
            ' the result for Nothing.
            If IsNothing(DataRow) Then Return Nothing
            ' The output always has the same three columns whatever the source table looks like:
            ' an Integer Sequence, a String Column and a String Value.
            Dim table1 As New DataTable
            table1.Columns.Add("Sequence", GetType(Integer))
            table1.Columns.Add("Column", GetType(String))
            table1.Columns.Add("Value", GetType(String))
            Dim row1 As DataRow
            ' The loop follows the source table's column collection, so the output has exactly as
            ' many rows as the record's table has columns.
            For i = 0 To DataRow.Table.Columns.Count - 1
                row1 = table1.NewRow
                ' Sequence is 1-based. The fourth source column, at index 3, gets Sequence 4.
                row1("Sequence") = i + 1
                row1("Column") = DataRow.Table.Columns.Item(i).ColumnName
                If Not IsNothing(MetaDBTable) Then
                    ' The metadata column is matched on the raw column name, read back from row1
                    ' before it is relabelled.
                    Dim column1 As MetaDataUtilities2.metaDBColumn = MetaDBTable.MetaDBColumns.Find(MetaDataUtilities2.metaDBColumn.FindByColumn(CStr(row1("Column"))))
                    If Not IsNothing(column1) Then
                        ' When metadata matches, the label combines caption and raw name. A
                        ' caption "Depth" on column "DEPTH_M" gives "Depth (DEPTH_M)". Without a
                        ' match, the plain column name stays.
                        row1("Column") = column1.Caption + " (" + column1.Column + ")"
                    End If
                End If
                ' DBNull values leave Value unset, so the output cell is DBNull as well rather
                ' than an empty string.
                If IsDBNull(DataRow.Item(i)) Then
                Else
                    ' Geometry columns are recognised by the type's Name alone, case-insensitively
                    ' under Option Compare Text, and their Value is left unset. Every other type
                    ' is shown through ToString.
                    If DataRow.Table.Columns.Item(i).DataType.Name = "SqlGeometry" Then
                    Else
                        row1("Value") = DataRow.Item(i).ToString
                    End If
                End If
                ' Each row is added inside the loop, so a failure part-way through discards the
                ' partly built table, because the Catch returns Nothing.
                table1.Rows.Add(row1)
            Next

            Return table1
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' The caller gets Nothing both for a missing record and for any failure, so the two
            ' cases cannot be told apart from the return value.
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Runs whenever the first database selection changes. It resets everything that showed data
    ''' from the previous selection, so no stale objects remain visible.
    ''' </summary>
    Private Sub DBName1_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBName1.SelectedValueChanged
        Dim sql1 As String = ""
        Try
            ' Both property grids are emptied first, so neither keeps showing an object from a
            ' tree that is about to be cleared.
            PropertyGrid1.SelectedObject = Nothing
            PropertyGrid2.SelectedObject = Nothing

            ' With no selection, the connection string and the label keep their previous values.
            ' The trees are still cleared below.
            If Not IsNothing(DBName1.SelectedItem) Then

                ' The bound item must be a MetaDataUtilities2.DB. CType throws for any other type,
                ' and the Catch then reports it.
                Dim db1 As MetaDataUtilities2.DB = CType(DBName1.SelectedItem.DataBoundItem, MetaDataUtilities2.DB)
                ' Only a CalraVan-format database replaces ConnectData1. For any other format,
                ' the previous connection string is kept. Option Compare Text makes this
                ' comparison case-insensitive.
                If db1.DBFormat.DBFormat = "CalraVan" Then
                    ConnectData1 = db1.Connect()
                End If
                ' The label shows the short database name and is updated for every format,
                ' including those that leave ConnectData1 unchanged.
                lblDB1A.Text = "Database 1 (Fra): " + db1.DBShort
            End If

            ' Both trees are emptied, because nodes in either one may refer to objects loaded from
            ' the old first database.
            Me.DBTree1.Nodes.Clear()
            Me.DBTree2.Nodes.Clear()

            ' When RunMode has the value 9, DBName2 is set to the same value as DBName1, so the
            ' second database follows the first.
            If RunMode.SelectedValue = 9 Then
                DBName2.SelectedValue = DBName1.SelectedValue
            End If

        Catch ex As Exception
            ' Any failure, such as the cast or the connection step, is shown to the user as full
            ' exception text. The trees may then be left uncleared if the error happened before
            ' the clearing.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
