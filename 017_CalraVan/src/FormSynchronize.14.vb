' Copies the checked items of one Telerik tree of project data into a second data set held in
' Projects2, working from the business objects stored in each node's Tag. Export calls itself once
' per level. For each checked child it reads the object's RowState and finds the matching target
' node through FindNode. It then does one of three things: it descends into an unchanged object,
' it builds a new target object under the parent passed down in PObject2, or it copies fields onto
' the existing target object found in VNode2.Tag. AllowInserts and AllowUpdates decide whether
' inserts and updates happen, and OverwriteIfNull and NewKeyValues are passed on to each Copy
' call.
Imports Telerik.WinControls.UI
Imports PointUtilities

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm

#Region "Methods"
    
    ''' <summary>
    ''' Walks the direct children of PNode1, a node in the source tree. PNode2 is the matching node
    ''' in the target tree and may be Nothing. PObject2 is the target-side object that new children
    ''' are attached to, such as a Project, Point, Sample or test. The caller must pass a PObject2
    ''' whose type matches what the child branches cast it to. Each call has its own Try block, so
    ''' an exception inside a deeper call is reported there, and the loop one level up goes on with
    ''' its next sibling.
    ''' </summary>
    Private Sub Export(PNode1 As RadTreeNode, PNode2 As RadTreeNode, PObject2 As Object)
        ' VNode2 is set again by FindNode before each branch that reads it, so a value left over
        ' from an earlier sibling is never used for the current one.
        Dim VNode1 As RadTreeNode, VNode2 As RadTreeNode
        Try
            ' Only the direct children are visited here; deeper levels are reached through the
            ' recursive calls below. A child that is not checked is skipped together with its
            ' whole subtree, even when some of its descendants are checked.
            For Each VNode1 In PNode1.Nodes
                If VNode1.Checked Then
                    ' The Tag is converted to PointObject without an explicit cast, which relies
                    ' on late-bound conversion. A tag that cannot be converted throws, and the
                    ' Catch at the end of this call stops processing the remaining siblings at
                    ' this level.
                    Dim VPointObject As PointObject = VNode1.Tag
                    ' A node with no tag is treated as a grouping node. Nothing is copied for it,
                    ' and its children are processed against the same target node and parent
                    ' object, so grouping levels add no level on the target side.
                    If IsNothing(VPointObject) Then
                        ' .................0
                        ' Table does not exist 0
                        ' .................0
                        If IsNothing(PNode2) Then
                            ' With no target node to read from, the parent object passed in is
                            ' forwarded unchanged. For example, a newly inserted Point whose node
                            ' was not found in the target still reaches the children of its
                            ' grouping nodes as their parent.
                            Export(VNode1, PNode2, PObject2)
                        Else
                            ' The target node's own Tag becomes the parent for the grouping node's
                            ' children. For example, source Project (Unchanged) > group node >
                            ' Point (Added): the Project call receives the matched target project
                            ' node as PNode2, this call passes that node's Tag, and the Point
                            ' branch then casts it to Project and adds the new Point to it.
                            Export(VNode1, PNode2, PNode2.Tag)
                        End If
                    Else
                        ' .................0
                        ' Table does exist 0
                        ' .................0
                        If VPointObject.RowState = DataRowState.Unchanged Then
                            ' .................0
                            ' Find table 0
                            ' .................0
                            VNode2 = FindNode(PNode2, VNode1)
                            ' For an unchanged source object the target node may still be missing.
                            ' The checks here keep the event call from running on a missing node
                            ' or an empty Tag.
                            If Not IsNothing(VNode2) Then
                                If Not IsNothing(VNode2.Tag) Then
                                    ' Only target Points get an event on this path. Other
                                    ' unchanged objects are just descended into, with nothing
                                    ' written.
                                    If TypeOf VNode2.Tag Is Point Then
                                        ' Uses the same event code, 500, as the "Copied from" and
                                        ' "Updated from" messages in the Point branch. The text
                                        ' names the source through DB1.DBShort.
                                        CType(VNode2.Tag, Point).AddEvent(500, "Data updated from: " & DB1.DBShort)
                                    End If
                                End If
                            End If
                            ' Unchanged objects are descended into whatever their type, so changed
                            ' descendants of an unchanged parent are still exported. The existing
                            ' target object in VNode2.Tag becomes the parent for any children that
                            ' are inserted.
                            Export(VNode1, VNode2, VNode2.Tag)
                        ElseIf VPointObject.RowState = DataRowState.Added Or VPointObject.RowState = DataRowState.Modified Then
                            ' .................0
                            ' Find table 0
                            ' .................0
                            VNode2 = FindNode(PNode2, VNode1)
                            ' The log lines here are written before AllowInserts or AllowUpdates
                            ' is checked, so a row is reported as inserted or updated even when
                            ' that flag turns the change off below.
                            If VPointObject.RowState = DataRowState.Added Then
                                If IsNothing(VPointObject.DataRow) Then
                                    ' A missing DataRow is only logged. The type branches below
                                    ' still run for this node.
                                    LogFile.AddErrorMessage("Error exporting data item: " & PNode1.Text & " > " & VNode1.Text)
                                Else
                                    ' The row is logged with its table name as the prefix,
                                    ' together with the literal argument 10 that
                                    ' LogFile.AddRowMessage takes.
                                    LogFile.AddRowMessage(VPointObject.DataRow.Table.TableName & " - Inserting row:", VPointObject.DataRow, 10)
                                End If
                            ElseIf VPointObject.RowState = DataRowState.Modified Then
                                ' This line reads VPointObject.DataRow directly. Any exception
                                ' thrown here is caught by this call's Catch.
                                LogFile.AddRowMessage(VPointObject.DataRow.Table.TableName & " - Updating row:", VPointObject.DataRow, 10)
                            End If
                            ' The TypeOf tests are tried in order and the first match wins. A tag
                            ' type that no branch lists is neither copied nor descended into. Only
                            ' container types (Project, Point, LayerSeries, Sample, several tests,
                            ' Intake, AnalysisSample, Document, AnalysisPlanning, Section, Area,
                            ' Alignment) call Export again after copying; the other branches stop
                            ' at their own object.
                            If TypeOf VNode1.Tag Is Company Then
                                ' -----------------------------0
                                '   Companies                  0
                                ' -----------------------------0
                                Dim VCompany1 As Company = VNode1.Tag
                                ' This stays Nothing when the matching Allow flag is off. No code
                                ' below reads it in that case.
                                Dim VCompany2 As Company
                                ' VB's And evaluates both operands; both are plain flag reads
                                ' here, so the result is the same as a short-circuit test.
                                ' RowState Deleted or any state other than Added or Modified never
                                ' reaches this branch.
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Companies are top-level objects, so the new one is built on
                                    ' the target data set, Projects2.PointDataSet, rather than
                                    ' under PObject2.
                                    VCompany2 = New Company(Projects2.PointDataSet)
                                    ' Copy takes the source first and OverwriteIfNull second;
                                    ' there is no key flag for this type.
                                    VCompany2.Copy(VCompany1, OverwriteIfNull)
                                    ' The new company becomes part of the target only once it is
                                    ' added to Projects2.Companies.
                                    Projects2.Companies.Add(VCompany2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' On update the target object is the one behind the node
                                    ' FindNode matched. Its fields are overwritten in place, and
                                    ' no new object is created.
                                    VCompany2 = VNode2.Tag
                                    ' Update uses the same Copy call as insert, so OverwriteIfNull
                                    ' applies to both paths the same way.
                                    VCompany2.Copy(VCompany1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is Project Then
                                ' -----------------------------0
                                '   Projects                   0
                                ' -----------------------------0
                                Dim VProject1 As Project = VNode1.Tag
                                ' Starts as Nothing so that the recursion below has a defined
                                ' value to pass when neither branch runs.
                                Dim VProject2 As Project = Nothing
                                ' A project is inserted into Projects2 itself. Its children are
                                ' then exported under the new project through the call at the end
                                ' of this branch.
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' The new project is built on the target data set, and its
                                    ' fields are then filled from the source by Copy.
                                    VProject2 = New Project(Projects2.PointDataSet)
                                    VProject2.Copy(VProject1, OverwriteIfNull)
                                    ' Adding to Projects2.Projects lets later FindNode lookups and
                                    ' child branches reach the new project through the object
                                    ' passed down.
                                    Projects2.Projects.Add(VProject2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' The existing target project behind the matched node receives
                                    ' the copied values.
                                    VProject2 = VNode2.Tag
                                    VProject2.Copy(VProject1, OverwriteIfNull)
                                    ' This Add runs on the update path too, with the project taken
                                    ' from the target node.
                                    Projects2.Projects.Add(VProject2)
                                End If
                                ' VProject2 is passed as PObject2, so phases, documents, aquifers,
                                ' points and the other project children below cast it to Project.
                                ' When neither branch ran, Nothing is passed down.
                                Export(VNode1, VNode2, VProject2)
                            ElseIf TypeOf VNode1.Tag Is ProjectPhase Then
                                ' -----------------------------0
                                '   Project phases             0
                                ' -----------------------------0
                                Dim VProject1 As Project = PObject2
                                ' PObject2 must be the target Project here. It comes from the call
                                ' after the Project branch, from an Unchanged project, or from a
                                ' grouping node's PNode2.Tag.
                                Dim VProjectPhase1 As ProjectPhase = VNode1.Tag
                                Dim VProjectPhase2 As ProjectPhase
                                ' Only an Added source phase creates a target row. Unchanged
                                ' phases go through the generic recursion above and are never
                                ' copied.
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' The phase is built against its owning project, not the data
                                    ' set, which ties it to that project.
                                    VProjectPhase2 = New ProjectPhase(VProject1)
                                    VProjectPhase2.Copy(VProjectPhase1, OverwriteIfNull)
                                    ' Adding to the project's ProjectPhases collection is what
                                    ' attaches the phase to the target project.
                                    VProject1.ProjectPhases.Add(VProjectPhase2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Reuses the target phase found by FindNode for this node.
                                    VProjectPhase2 = VNode2.Tag
                                    ' Fields are copied onto the existing phase; OverwriteIfNull
                                    ' controls how source nulls are handled.
                                    VProjectPhase2.Copy(VProjectPhase1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is ProjectDocument Then
                                ' -----------------------------0
                                '   Project document           0
                                ' -----------------------------0
                                Dim VProject1 As Project = PObject2
                                ' The Dim above casts PObject2 to Project; the source document is
                                ' taken from this node's Tag.
                                Dim VProjectDocument1 As ProjectDocument = VNode1.Tag
                                Dim VProjectDocument2 As ProjectDocument
                                ' Insert path for a project document, gated by AllowInserts.
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    VProjectDocument2 = New ProjectDocument(VProject1)
                                    ' Project documents are copied with the third argument fixed
                                    ' to False on insert as well as update, unlike the point-level
                                    ' children, which pass NewKeyValues when inserting.
                                    VProjectDocument2.Copy(VProjectDocument1, OverwriteIfNull, False)
                                    ' The new document goes into the owning project's
                                    ' ProjectDocuments collection.
                                    VProject1.ProjectDocuments.Add(VProjectDocument2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' The matched target document is updated in place.
                                    VProjectDocument2 = VNode2.Tag
                                    ' Same False third argument as on insert.
                                    VProjectDocument2.Copy(VProjectDocument1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is Aquifer Then
                                ' -----------------------------0
                                '   Aquifers                   0
                                ' -----------------------------0
                                Dim VProject1 As Project = PObject2
                                ' The owner project comes from PObject2; an aquifer is only added
                                ' under a Project handed down by the caller.
                                Dim VAquifer1 As Aquifer = VNode1.Tag
                                Dim VAquifer2 As Aquifer
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the owning project, then filled by Copy.
                                    VAquifer2 = New Aquifer(VProject1)
                                    ' The third argument to Copy is False here, so aquifers do not
                                    ' use NewKeyValues even when inserted.
                                    VAquifer2.Copy(VAquifer1, OverwriteIfNull, False)
                                    ' Attaching to VProject1.Aquifers places the new aquifer under
                                    ' the target project.
                                    VProject1.Aquifers.Add(VAquifer2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' The matched target aquifer receives the update.
                                    VAquifer2 = VNode2.Tag
                                    ' Update copy, with the same arguments as the insert copy
                                    ' above.
                                    VAquifer2.Copy(VAquifer1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is ProjectCondition Then
                                ' -----------------------------0
                                '   Project Condtions     0
                                ' -----------------------------0
                                Dim VProject1 As Project = PObject2
                                ' PObject2 is cast to Project; if the parent passed in is of
                                ' another type, the conversion throws and this level's loop ends
                                ' in the Catch.
                                Dim VProjectCondition1 As ProjectCondition = VNode1.Tag
                                Dim VProjectCondition2 As ProjectCondition
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' A project condition is built under its project, like the
                                    ' other project-level children.
                                    VProjectCondition2 = New ProjectCondition(VProject1)
                                    ' This Copy takes two arguments, with no key flag.
                                    VProjectCondition2.Copy(VProjectCondition1, OverwriteIfNull)
                                    ' Added to the project's ProjectConditions collection.
                                    VProject1.ProjectConditions.Add(VProjectCondition2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' The existing target condition is updated.
                                    VProjectCondition2 = VNode2.Tag
                                    ' Update overwrites the target's fields according to
                                    ' OverwriteIfNull.
                                    VProjectCondition2.Copy(VProjectCondition1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is ProjectAnalysisAmberValue Then
                                ' -----------------------------0
                                '   Project Analysis Amber Values  0
                                ' -----------------------------0
                                Dim VProject1 As Project = PObject2
                                ' Amber values at project level hang off a Project taken from
                                ' PObject2.
                                Dim VProjectAnalysisAmberValue1 As ProjectAnalysisAmberValue = VNode1.Tag
                                Dim VProjectAnalysisAmberValue2 As ProjectAnalysisAmberValue
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Constructed under the target project.
                                    VProjectAnalysisAmberValue2 = New ProjectAnalysisAmberValue(VProject1)
                                    ' Copied with False as the third argument on both paths.
                                    VProjectAnalysisAmberValue2.Copy(VProjectAnalysisAmberValue1, OverwriteIfNull, False)
                                    ' Added to the project's ProjectAnalysisAmberValues
                                    ' collection.
                                    VProject1.ProjectAnalysisAmberValues.Add(VProjectAnalysisAmberValue2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Update takes the matched target amber value.
                                    VProjectAnalysisAmberValue2 = VNode2.Tag
                                    ' Same Copy arguments as on insert.
                                    VProjectAnalysisAmberValue2.Copy(VProjectAnalysisAmberValue1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is ProjectSummary Then
                                ' -----------------------------0
                                '   Project summary            0
                                ' -----------------------------0
                                Dim VProject1 As Project = PObject2
                                ' The summary's owner project comes from PObject2.
                                Dim VProjectSummary1 As ProjectSummary = VNode1.Tag
                                Dim VProjectSummary2 As ProjectSummary
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' The new summary is built under its project.
                                    VProjectSummary2 = New ProjectSummary(VProject1)
                                    ' Copy with a fixed False third argument, as for the other
                                    ' project-level documents and amber values.
                                    VProjectSummary2.Copy(VProjectSummary1, OverwriteIfNull, False)
                                    ' Stored in ProjectSummaries on the target project.
                                    VProject1.ProjectSummaries.Add(VProjectSummary2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' The existing summary behind the matched node is updated.
                                    VProjectSummary2 = VNode2.Tag
                                    ' Fields are copied onto the existing summary.
                                    VProjectSummary2.Copy(VProjectSummary1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is AlignmentEventType Then
                                ' -----------------------------0
                                '   Alignment event Types      0
                                ' -----------------------------0
                                Dim VAlignmentEventType1 As AlignmentEventType = VNode1.Tag
                                ' Alignment event types are top-level objects and ignore PObject2.
                                Dim VAlignmentEventType2 As AlignmentEventType
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built on Projects2.PointDataSet, like the other top-level
                                    ' objects.
                                    VAlignmentEventType2 = New AlignmentEventType(Projects2.PointDataSet)
                                    ' Copy takes two arguments for this type.
                                    VAlignmentEventType2.Copy(VAlignmentEventType1, OverwriteIfNull)
                                    ' Registered in Projects2.AlignmentEventTypes.
                                    Projects2.AlignmentEventTypes.Add(VAlignmentEventType2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' On update the target comes from the matched node.
                                    VAlignmentEventType2 = VNode2.Tag
                                    ' Update copy of the event type.
                                    VAlignmentEventType2.Copy(VAlignmentEventType1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is PointType Then
                                ' -----------------------------0
                                '   Point Types                0
                                ' -----------------------------0
                                Dim VPointType1 As PointType = VNode1.Tag
                                ' Point types are top-level like companies; they neither read nor
                                ' pass on PObject2.
                                Dim VPointType2 As PointType
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' The new point type lives on the target data set.
                                    VPointType2 = New PointType(Projects2.PointDataSet)
                                    VPointType2.Copy(VPointType1, OverwriteIfNull)
                                    ' Added to Projects2.PointTypes.
                                    Projects2.PointTypes.Add(VPointType2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' The matched target point type is modified in place.
                                    VPointType2 = VNode2.Tag
                                    ' Same two-argument Copy on update.
                                    VPointType2.Copy(VPointType1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is PointMethod Then
                                ' -----------------------------0
                                '   Point methods              0
                                ' -----------------------------0
                                Dim VPointMethod1 As PointMethod = VNode1.Tag
                                ' Point methods follow the same top-level pattern as point types.
                                Dim VPointMethod2 As PointMethod
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Created on the target data set.
                                    VPointMethod2 = New PointMethod(Projects2.PointDataSet)
                                    VPointMethod2.Copy(VPointMethod1, OverwriteIfNull)
                                    ' Added to Projects2.PointMethods.
                                    Projects2.PointMethods.Add(VPointMethod2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Update path for a point method found by FindNode.
                                    VPointMethod2 = VNode2.Tag
                                    ' Fields overwritten according to OverwriteIfNull.
                                    VPointMethod2.Copy(VPointMethod1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is PointPurpose Then
                                ' -----------------------------0
                                '   Point purposes             0
                                ' -----------------------------0
                                Dim VPointPurpose1 As PointPurpose = VNode1.Tag
                                ' Point purposes are top-level objects.
                                Dim VPointPurpose2 As PointPurpose
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Created on the target data set, not under a project.
                                    VPointPurpose2 = New PointPurpose(Projects2.PointDataSet)
                                    VPointPurpose2.Copy(VPointPurpose1, OverwriteIfNull)
                                    ' Stored in Projects2.PointPurposes.
                                    Projects2.PointPurposes.Add(VPointPurpose2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' The existing target purpose is reused.
                                    VPointPurpose2 = VNode2.Tag
                                    ' Update copy for the purpose.
                                    VPointPurpose2.Copy(VPointPurpose1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is PointUse Then
                                ' -----------------------------0
                                '   Point uses                 0
                                ' -----------------------------0
                                Dim VPointUse1 As PointUse = VNode1.Tag
                                ' Point uses are top-level objects.
                                Dim VPointUse2 As PointUse
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Created on Projects2.PointDataSet.
                                    VPointUse2 = New PointUse(Projects2.PointDataSet)
                                    VPointUse2.Copy(VPointUse1, OverwriteIfNull)
                                    ' Stored in Projects2.PointUses.
                                    Projects2.PointUses.Add(VPointUse2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Update takes the matched target use.
                                    VPointUse2 = VNode2.Tag
                                    ' Fields are overwritten in place.
                                    VPointUse2.Copy(VPointUse1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is PointStatus Then
                                ' -----------------------------0
                                '   Point statuses             0
                                ' -----------------------------0
                                Dim VPointStatus1 As PointStatus = VNode1.Tag
                                ' Point statuses are top-level objects.
                                Dim VPointStatus2 As PointStatus
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Created on the target data set.
                                    VPointStatus2 = New PointStatus(Projects2.PointDataSet)
                                    VPointStatus2.Copy(VPointStatus1, OverwriteIfNull)
                                    ' Stored in Projects2.PointStatuses.
                                    Projects2.PointStatuses.Add(VPointStatus2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' The matched target status receives the update.
                                    VPointStatus2 = VNode2.Tag
                                    ' Update copy for the status.
                                    VPointStatus2.Copy(VPointStatus1, OverwriteIfNull)
                                End If
                                ' -----------------------------
                                '   Points
                                ' -----------------------------
                            ElseIf TypeOf VNode1.Tag Is Point Then
                                ' PObject2 must be the target Project, supplied by the Project
                                ' branch's call or by an Unchanged or grouping project node.
                                Dim VProject1 As Project = PObject2
                                Dim VPoint1 As Point = VNode1.Tag
                                ' Starts as Nothing so the recursion below passes Nothing when
                                ' neither Allow flag lets a branch run.
                                Dim VPoint2 As Point = Nothing
                                ' A new point is created in the target project and then its
                                ' children are exported into it.
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' The point is built under the target project. The "B"
                                    ' argument is passed to the Point constructor as it stands.
                                    VPoint2 = New Point(VProject1, "B")
                                    ' Copy on Point takes False as the third argument even on
                                    ' insert, unlike the point's children, which take
                                    ' NewKeyValues.
                                    VPoint2.Copy(VPoint1, OverwriteIfNull, False)
                                    ' Added to the project's Points collection before the event is
                                    ' written.
                                    VProject1.Points.Add(VPoint2)
                                    ' Event 500 records the source with DB1.DBShort; the Unchanged
                                    ' path above uses the same code with a different text.
                                    CType(VPoint2, Point).AddEvent(500, "Copied from: " & DB1.DBShort)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Update path: the target point comes from the matched node's
                                    ' Tag.
                                    VPoint2 = VNode2.Tag
                                    VPoint2.Copy(VPoint1, OverwriteIfNull, False)
                                    ' Writes an update event to the target point after the copy.
                                    CType(VPoint2, Point).AddEvent(500, "Updated from: " & DB1.DBShort)
                                End If
                                ' VPoint2 becomes PObject2 for strata, samples, logs, tests,
                                ' intakes, documents and the other point children. When the Allow
                                ' flag for this row state is off, Nothing is passed.
                                Export(VNode1, VNode2, VPoint2)
                            ElseIf TypeOf VNode1.Tag Is LayerSeries Then
                                ' Layer series are top-level, but unlike the other top-level types
                                ' they recurse into their layers.
                                Dim VLayerSeries1 As LayerSeries = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VLayerSeries2 As LayerSeries = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Created on the target data set.
                                    VLayerSeries2 = New LayerSeries(Projects2.PointDataSet)
                                    VLayerSeries2.Copy(VLayerSeries1, OverwriteIfNull)
                                    ' Stored in Projects2.LayerSeries.
                                    Projects2.LayerSeries.Add(VLayerSeries2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Update takes the matched target series.
                                    VLayerSeries2 = VNode2.Tag
                                    ' Two-argument Copy, the same as the other top-level objects.
                                    VLayerSeries2.Copy(VLayerSeries1, OverwriteIfNull)
                                End If
                                ' Passes the target series down so the Layer branch can cast
                                ' PObject2 to LayerSeries.
                                Export(VNode1, VNode2, VLayerSeries2)
                            ElseIf TypeOf VNode1.Tag Is Layer Then
                                ' PObject2 is the target LayerSeries passed from the call above or
                                ' from an Unchanged series.
                                Dim VLayerSeries1 As LayerSeries = PObject2
                                Dim VLayer1 As Layer = VNode1.Tag
                                Dim VLayer2 As Layer
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Layers are built under their series.
                                    VLayer2 = New Layer(VLayerSeries1)
                                    ' Copy with two arguments; layers take no key flag.
                                    VLayer2.Copy(VLayer1, OverwriteIfNull)
                                    ' Added to the series' Layers collection.
                                    VLayerSeries1.Layers.Add(VLayer2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' The matched target layer is reused for the update.
                                    VLayer2 = VNode2.Tag
                                    ' Fields overwritten in place.
                                    VLayer2.Copy(VLayer1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is Interpretation Then
                                ' -----------------------------0
                                '   Interpretations            0
                                ' -----------------------------0
                                Dim VInterpretation1 As Interpretation = VNode1.Tag
                                ' Interpretations are top-level objects.
                                Dim VInterpretation2 As Interpretation
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Created on the target data set.
                                    VInterpretation2 = New Interpretation(Projects2.PointDataSet)
                                    VInterpretation2.Copy(VInterpretation1, OverwriteIfNull)
                                    ' Stored in Projects2.Interpretations.
                                    Projects2.Interpretations.Add(VInterpretation2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Update path for an interpretation.
                                    VInterpretation2 = VNode2.Tag
                                    ' Update copy with two arguments.
                                    VInterpretation2.Copy(VInterpretation1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is CPTCone Then
                                ' -----------------------------0
                                '   CPTCones                   0
                                ' -----------------------------0
                                Dim VCPTCone1 As CPTCone = VNode1.Tag
                                ' CPT cones are top-level objects.
                                Dim VCPTCone2 As CPTCone
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Created on the target data set.
                                    VCPTCone2 = New CPTCone(Projects2.PointDataSet)
                                    VCPTCone2.Copy(VCPTCone1, OverwriteIfNull)
                                    ' Stored in Projects2.CPTCones.
                                    Projects2.CPTCones.Add(VCPTCone2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Update uses the matched target cone.
                                    VCPTCone2 = VNode2.Tag
                                    ' Fields overwritten in place.
                                    VCPTCone2.Copy(VCPTCone1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is Stratum Then
                                ' -----------------------------0
                                '   Strata                    0
                                ' -----------------------------0
                                Dim VPoint1 As Point = PObject2
                                ' PObject2 must be the target Point, normally the VPoint2 passed
                                ' by the Point branch's call.
                                Dim VStratum1 As Stratum = VNode1.Tag
                                Dim VStratum2 As Stratum
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Strata are built under their point.
                                    VStratum2 = New Stratum(VPoint1)
                                    ' Point-level children pass NewKeyValues on insert and False
                                    ' on update, so only new rows receive the NewKeyValues
                                    ' behaviour inside Copy.
                                    VStratum2.Copy(VStratum1, OverwriteIfNull, NewKeyValues)
                                    ' Attached through the point's Strata collection.
                                    VPoint1.Strata.Add(VStratum2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' The existing stratum behind the matched node is updated.
                                    VStratum2 = VNode2.Tag
                                    ' The third argument is False on update.
                                    VStratum2.Copy(VStratum1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is FieldLog Then
                                ' -----------------------------
                                '   FieldLogs
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' The source field log comes from the Tag; its owner point comes
                                ' from PObject2 in the line above.
                                Dim VFieldLog1 As FieldLog = VNode1.Tag
                                Dim VFieldLog2 As FieldLog
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VFieldLog2 = New FieldLog(VPoint1)
                                    ' NewKeyValues is forwarded on insert.
                                    VFieldLog2.Copy(VFieldLog1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's FieldLogs.
                                    VPoint1.FieldLogs.Add(VFieldLog2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Update path for the matched field log.
                                    VFieldLog2 = VNode2.Tag
                                    ' False third argument on update.
                                    VFieldLog2.Copy(VFieldLog1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is HoleDiameter Then
                                ' -----------------------------
                                '   HoleDiameters
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' The source hole diameter is read here, and the parent point
                                ' comes from PObject2.
                                Dim VHoleDiameter1 As HoleDiameter = VNode1.Tag
                                Dim VHoleDiameter2 As HoleDiameter
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VHoleDiameter2 = New HoleDiameter(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VHoleDiameter2.Copy(VHoleDiameter1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's HoleDiameters.
                                    VPoint1.HoleDiameters.Add(VHoleDiameter2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target hole diameter for the update.
                                    VHoleDiameter2 = VNode2.Tag
                                    ' Update copy with False.
                                    VHoleDiameter2.Copy(VHoleDiameter1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is Casing Then
                                ' -----------------------------
                                '   Casings
                                ' -----------------------------
                                Dim VCasing1 As Casing = VNode1.Tag
                                ' The parent point is taken after the casing is read; the order of
                                ' the two Dims has no effect because both run before either
                                ' branch.
                                Dim VPoint1 As Point = PObject2
                                Dim VCasing2 As Casing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VCasing2 = New Casing(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VCasing2.Copy(VCasing1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's Casings.
                                    VPoint1.Casings.Add(VCasing2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target casing for the update.
                                    VCasing2 = VNode2.Tag
                                    ' Update copy with False.
                                    VCasing2.Copy(VCasing1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is DrillingObservation Then
                                ' -----------------------------
                                '   DrillingObservations
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' PObject2 is the point that owns the drilling observation.
                                Dim VDrillingObservation1 As DrillingObservation = VNode1.Tag
                                ' Starts as Nothing, though no later code in this branch reads it
                                ' when neither path runs.
                                Dim VDrillingObservation2 As DrillingObservation = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VDrillingObservation2 = New DrillingObservation(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VDrillingObservation2.Copy(VDrillingObservation1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's DrillingObservations.
                                    VPoint1.DrillingObservations.Add(VDrillingObservation2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' The matched target observation is updated.
                                    VDrillingObservation2 = VNode2.Tag
                                    ' Update copy with False.
                                    VDrillingObservation2.Copy(VDrillingObservation1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is SampleType Then
                                ' -----------------------------
                                '   SampleTypes
                                ' -----------------------------
                                Dim VSampleType1 As SampleType = VNode1.Tag
                                ' Sample types are top-level, and the branch ignores PObject2.
                                Dim VSampleType2 As SampleType = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Created on the target data set.
                                    VSampleType2 = New SampleType(Projects2.PointDataSet)
                                    VSampleType2.Copy(VSampleType1, OverwriteIfNull)
                                    ' Stored in Projects2.SampleTypes.
                                    Projects2.SampleTypes.Add(VSampleType2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Update path for the matched sample type.
                                    VSampleType2 = VNode2.Tag
                                    ' Two-argument update copy.
                                    VSampleType2.Copy(VSampleType1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is Sample Then
                                ' -----------------------------
                                '   Samples
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' PObject2 is the target Point; a sample is a point child that has
                                ' children of its own.
                                Dim VSample1 As Sample = VNode1.Tag
                                ' Starts as Nothing so the recursion at the end of the branch has
                                ' a value to pass.
                                Dim VSample2 As Sample = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VSample2 = New Sample(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VSample2.Copy(VSample1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's Samples.
                                    VPoint1.Samples.Add(VSample2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target sample for the update.
                                    VSample2 = VNode2.Tag
                                    ' Update copy with False.
                                    VSample2.Copy(VSample1, OverwriteIfNull, False)
                                End If
                                ' VSample2 becomes PObject2 for the rock classifications,
                                ' classification tests, point load tests, DSS, UCT, shear box,
                                ' Brazilian, swell, triaxial, consolidation, fissure, induration,
                                ' grain size and Proctor branches below.
                                Export(VNode1, VNode2, VSample2)
                            ElseIf TypeOf VNode1.Tag Is RockClassification Then
                                ' -----------------------------
                                '   RockClassifications
                                ' -----------------------------
                                Dim VSample1 As Sample = PObject2
                                ' PObject2 must be the target Sample passed by the Sample branch
                                ' or an Unchanged sample.
                                Dim VRockClassification1 As RockClassification = VNode1.Tag
                                Dim VRockClassification2 As RockClassification = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target sample.
                                    VRockClassification2 = New RockClassification(VSample1)
                                    ' Insert copy with NewKeyValues.
                                    VRockClassification2.Copy(VRockClassification1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the sample's RockClassifications.
                                    VSample1.RockClassifications.Add(VRockClassification2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target classification for the update.
                                    VRockClassification2 = VNode2.Tag
                                    ' Update copy with False.
                                    VRockClassification2.Copy(VRockClassification1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is ClassificationTest Then
                                ' -----------------------------
                                '   ClassificationTests
                                ' -----------------------------
                                Dim VSample1 As Sample = PObject2
                                ' The owning sample comes from PObject2; classification tests
                                ' recurse into EMM and plasticity values.
                                Dim VClassificationTest1 As ClassificationTest = VNode1.Tag
                                ' Starts as Nothing so the recursion at the end of the branch has
                                ' a value to pass.
                                Dim VClassificationTest2 As ClassificationTest = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target sample.
                                    VClassificationTest2 = New ClassificationTest(VSample1)
                                    ' Insert copy with NewKeyValues.
                                    VClassificationTest2.Copy(VClassificationTest1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the sample's ClassificationTests.
                                    VSample1.ClassificationTests.Add(VClassificationTest2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target test for the update.
                                    VClassificationTest2 = VNode2.Tag
                                    ' Update copy with False.
                                    VClassificationTest2.Copy(VClassificationTest1, OverwriteIfNull, False)
                                End If
                                ' Passes the target test down; the EMMTestValue and
                                ' PlasticityTestValue branches cast PObject2 to
                                ' ClassificationTest.
                                Export(VNode1, VNode2, VClassificationTest2)
                            ElseIf TypeOf VNode1.Tag Is EMMTestValue Then
                                ' -----------------------------
                                '   EMMTestValues
                                ' -----------------------------
                                Dim VClassificationTest1 As ClassificationTest = PObject2
                                ' PObject2 must be the ClassificationTest passed by the call
                                ' above. For example, Point > Sample > ClassificationTest >
                                ' EMMTestValue, all Added, reaches here with the newly built test.
                                Dim VEMMTestValue1 As EMMTestValue = VNode1.Tag
                                Dim VEMMTestValue2 As EMMTestValue
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the owning classification test.
                                    VEMMTestValue2 = New EMMTestValue(VClassificationTest1)
                                    ' Insert copy with NewKeyValues.
                                    VEMMTestValue2.Copy(VEMMTestValue1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the test's EMMTestValues.
                                    VClassificationTest1.EMMTestValues.Add(VEMMTestValue2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target value for the update.
                                    VEMMTestValue2 = VNode2.Tag
                                    ' Update copy with False.
                                    VEMMTestValue2.Copy(VEMMTestValue1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is PlasticityTestValue Then
                                ' -----------------------------
                                '   PlasticityTestValues
                                ' -----------------------------
                                Dim VClassificationTest1 As ClassificationTest = PObject2
                                ' The owning ClassificationTest arrives as PObject2.
                                Dim VPlasticityTestValue1 As PlasticityTestValue = VNode1.Tag
                                Dim VPlasticityTestValue2 As PlasticityTestValue
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the classification test.
                                    VPlasticityTestValue2 = New PlasticityTestValue(VClassificationTest1)
                                    ' Insert copy with NewKeyValues.
                                    VPlasticityTestValue2.Copy(VPlasticityTestValue1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the test's PlasticityTestValues.
                                    VClassificationTest1.PlasticityTestValues.Add(VPlasticityTestValue2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target value for the update.
                                    VPlasticityTestValue2 = VNode2.Tag
                                    ' Update copy with False.
                                    VPlasticityTestValue2.Copy(VPlasticityTestValue1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is PointLoadTest Then
                                ' -----------------------------
                                '   PointLoadTests
                                ' -----------------------------
                                Dim VSample1 As Sample = PObject2
                                ' The owning sample arrives as PObject2.
                                Dim VPointLoadTest1 As PointLoadTest = VNode1.Tag
                                Dim VPointLoadTest2 As PointLoadTest
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target sample.
                                    VPointLoadTest2 = New PointLoadTest(VSample1)
                                    ' Insert copy with NewKeyValues.
                                    VPointLoadTest2.Copy(VPointLoadTest1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the sample's PointLoadTests.
                                    VSample1.PointLoadTests.Add(VPointLoadTest2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target test for the update.
                                    VPointLoadTest2 = VNode2.Tag
                                    ' Update copy with False.
                                    VPointLoadTest2.Copy(VPointLoadTest1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is DSSTest Then
                                ' -----------------------------
                                '   DSSTests
                                ' -----------------------------
                                Dim VSample1 As Sample = PObject2
                                ' The owning sample arrives as PObject2; DSS tests recurse into
                                ' their values.
                                Dim VDSSTest1 As DSSTest = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VDSSTest2 As DSSTest = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target sample.
                                    VDSSTest2 = New DSSTest(VSample1)
                                    ' Insert copy with NewKeyValues.
                                    VDSSTest2.Copy(VDSSTest1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the sample's DSSTests.
                                    VSample1.DSSTests.Add(VDSSTest2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target test for the update.
                                    VDSSTest2 = VNode2.Tag
                                    ' Update copy with False.
                                    VDSSTest2.Copy(VDSSTest1, OverwriteIfNull, False)
                                End If
                                ' The target DSS test becomes the parent for the DSSTestValue
                                ' branch.
                                Export(VNode1, VNode2, VDSSTest2)
                            ElseIf TypeOf VNode1.Tag Is DSSTestValue Then
                                ' -----------------------------
                                '   DSSTestValues
                                ' -----------------------------
                                Dim VDSSTest1 As DSSTest = PObject2
                                ' PObject2 must be the DSSTest passed from the call above.
                                Dim VDSSTestValue1 As DSSTestValue = VNode1.Tag
                                Dim VDSSTestValue2 As DSSTestValue
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the DSS test.
                                    VDSSTestValue2 = New DSSTestValue(VDSSTest1)
                                    ' Insert copy with NewKeyValues.
                                    VDSSTestValue2.Copy(VDSSTestValue1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the test's DSSTestValues.
                                    VDSSTest1.DSSTestValues.Add(VDSSTestValue2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target value for the update.
                                    VDSSTestValue2 = VNode2.Tag
                                    ' Update copy with False.
                                    VDSSTestValue2.Copy(VDSSTestValue1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is UCTData Then
                                ' -----------------------------
                                '   UCTData
                                ' -----------------------------
                                Dim VSample1 As Sample = PObject2
                                ' The owning sample arrives as PObject2; UCT data recurses into
                                ' its values.
                                Dim VUCTData1 As UCTData = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VUCTData2 As UCTData = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target sample.
                                    VUCTData2 = New UCTData(VSample1)
                                    ' Insert copy with NewKeyValues.
                                    VUCTData2.Copy(VUCTData1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the sample's UCTData collection.
                                    VSample1.UCTData.Add(VUCTData2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target UCT data for the update.
                                    VUCTData2 = VNode2.Tag
                                    ' Update copy with False.
                                    VUCTData2.Copy(VUCTData1, OverwriteIfNull, False)
                                End If
                                ' The target UCT data becomes the parent for the UCTValue branch.
                                Export(VNode1, VNode2, VUCTData2)
                            ElseIf TypeOf VNode1.Tag Is UCTValue Then
                                ' -----------------------------
                                '   UCTValues
                                ' -----------------------------
                                Dim VUCTData1 As UCTData = PObject2
                                ' PObject2 must be the UCTData passed from the call above.
                                Dim VUCTValue1 As UCTValue = VNode1.Tag
                                Dim VUCTValue2 As UCTValue
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the UCT data.
                                    VUCTValue2 = New UCTValue(VUCTData1)
                                    ' Insert copy with NewKeyValues.
                                    VUCTValue2.Copy(VUCTValue1, OverwriteIfNull, NewKeyValues)
                                    ' Added to UCTValues.
                                    VUCTData1.UCTValues.Add(VUCTValue2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target value for the update.
                                    VUCTValue2 = VNode2.Tag
                                    ' Update copy with False.
                                    VUCTValue2.Copy(VUCTValue1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is ShearBoxTest Then
                                ' -----------------------------
                                '   ShearBoxTests
                                ' -----------------------------
                                Dim VSample1 As Sample = PObject2
                                ' The owning sample arrives as PObject2; shear box tests recurse
                                ' into their values.
                                Dim VShearBoxTest1 As ShearBoxTest = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VShearBoxTest2 As ShearBoxTest = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target sample.
                                    VShearBoxTest2 = New ShearBoxTest(VSample1)
                                    ' Insert copy with NewKeyValues.
                                    VShearBoxTest2.Copy(VShearBoxTest1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the sample's ShearBoxTests.
                                    VSample1.ShearBoxTests.Add(VShearBoxTest2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target test for the update.
                                    VShearBoxTest2 = VNode2.Tag
                                    ' Update copy with False.
                                    VShearBoxTest2.Copy(VShearBoxTest1, OverwriteIfNull, False)
                                End If
                                ' The target shear box test becomes the parent for
                                ' ShearBoxTestValue.
                                Export(VNode1, VNode2, VShearBoxTest2)
                            ElseIf TypeOf VNode1.Tag Is ShearBoxTestValue Then
                                ' -----------------------------
                                '   ShearBoxTestValues
                                ' -----------------------------
                                Dim VShearBoxTest1 As ShearBoxTest = PObject2
                                ' PObject2 must be the ShearBoxTest passed from the call above.
                                Dim VShearBoxTestValue1 As ShearBoxTestValue = VNode1.Tag
                                Dim VShearBoxTestValue2 As ShearBoxTestValue
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the shear box test.
                                    VShearBoxTestValue2 = New ShearBoxTestValue(VShearBoxTest1)
                                    ' Insert copy with NewKeyValues.
                                    VShearBoxTestValue2.Copy(VShearBoxTestValue1, OverwriteIfNull, NewKeyValues)
                                    ' Added to ShearBoxTestValues.
                                    VShearBoxTest1.ShearBoxTestValues.Add(VShearBoxTestValue2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target value for the update.
                                    VShearBoxTestValue2 = VNode2.Tag
                                    ' Update copy with False.
                                    VShearBoxTestValue2.Copy(VShearBoxTestValue1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is BrazilianTest Then
                                ' -----------------------------
                                '   BrazilianTests
                                ' -----------------------------
                                Dim VSample1 As Sample = PObject2
                                ' The owning sample arrives as PObject2.
                                Dim VBrazilianTest1 As BrazilianTest = VNode1.Tag
                                Dim VBrazilianTest2 As BrazilianTest
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target sample.
                                    VBrazilianTest2 = New BrazilianTest(VSample1)
                                    ' Insert copy with NewKeyValues.
                                    VBrazilianTest2.Copy(VBrazilianTest1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the sample's BrazilianTests.
                                    VSample1.BrazilianTests.Add(VBrazilianTest2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target test for the update.
                                    VBrazilianTest2 = VNode2.Tag
                                    ' Update copy with False.
                                    VBrazilianTest2.Copy(VBrazilianTest1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is SwellTest Then
                                ' -----------------------------
                                '   SwellTests
                                ' -----------------------------
                                Dim VSample1 As Sample = PObject2
                                ' The owning sample arrives as PObject2.
                                Dim VSwellTest1 As SwellTest = VNode1.Tag
                                Dim VSwellTest2 As SwellTest
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target sample.
                                    VSwellTest2 = New SwellTest(VSample1)
                                    ' Insert copy with NewKeyValues.
                                    VSwellTest2.Copy(VSwellTest1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the sample's SwellTests.
                                    VSample1.SwellTests.Add(VSwellTest2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target test for the update.
                                    VSwellTest2 = VNode2.Tag
                                    ' Update copy with False.
                                    VSwellTest2.Copy(VSwellTest1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is TriaxialTest Then
                                ' -----------------------------
                                '   TriaxialTests
                                ' -----------------------------
                                Dim VSample1 As Sample = PObject2
                                ' The owning sample arrives as PObject2. Triaxial tests sit at the
                                ' top of a three-level chain: test > stage > curve value.
                                Dim VTriaxialTest1 As TriaxialTest = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VTriaxialTest2 As TriaxialTest = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target sample.
                                    VTriaxialTest2 = New TriaxialTest(VSample1)
                                    ' Insert copy with NewKeyValues.
                                    VTriaxialTest2.Copy(VTriaxialTest1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the sample's TriaxialTests.
                                    VSample1.TriaxialTests.Add(VTriaxialTest2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target test for the update.
                                    VTriaxialTest2 = VNode2.Tag
                                    ' Update copy with False.
                                    VTriaxialTest2.Copy(VTriaxialTest1, OverwriteIfNull, False)
                                End If
                                ' The target triaxial test becomes the parent for
                                ' TriaxialTestStage.
                                Export(VNode1, VNode2, VTriaxialTest2)
                            ElseIf TypeOf VNode1.Tag Is TriaxialTestStage Then
                                ' -----------------------------
                                '   TriaxialTestStages
                                ' -----------------------------
                                Dim VTriaxialTest1 As TriaxialTest = PObject2
                                ' PObject2 must be the TriaxialTest passed from the call above.
                                Dim VTriaxialTestStage1 As TriaxialTestStage = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VTriaxialTestStage2 As TriaxialTestStage = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the triaxial test.
                                    VTriaxialTestStage2 = New TriaxialTestStage(VTriaxialTest1)
                                    ' Insert copy with NewKeyValues.
                                    VTriaxialTestStage2.Copy(VTriaxialTestStage1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the test's TriaxialTestStages.
                                    VTriaxialTest1.TriaxialTestStages.Add(VTriaxialTestStage2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target stage for the update.
                                    VTriaxialTestStage2 = VNode2.Tag
                                    ' Update copy with False.
                                    VTriaxialTestStage2.Copy(VTriaxialTestStage1, OverwriteIfNull, False)
                                End If
                                ' The target stage becomes the parent for TriaxialTestCurveValue
                                ' one level further down.
                                Export(VNode1, VNode2, VTriaxialTestStage2)
                            ElseIf TypeOf VNode1.Tag Is TriaxialTestCurveValue Then
                                ' -----------------------------
                                '   TriaxialTestCurveValues
                                ' -----------------------------
                                Dim VTriaxialTestStage1 As TriaxialTestStage = PObject2
                                ' PObject2 must be the TriaxialTestStage from the call above, two
                                ' levels below the sample.
                                Dim VTriaxialTestCurveValue1 As TriaxialTestCurveValue = VNode1.Tag
                                Dim VTriaxialTestCurveValue2 As TriaxialTestCurveValue
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the stage.
                                    VTriaxialTestCurveValue2 = New TriaxialTestCurveValue(VTriaxialTestStage1)
                                    ' Insert copy with NewKeyValues.
                                    VTriaxialTestCurveValue2.Copy(VTriaxialTestCurveValue1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the stage's TriaxialTestCurveValues.
                                    VTriaxialTestStage1.TriaxialTestCurveValues.Add(VTriaxialTestCurveValue2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target curve value for the update.
                                    VTriaxialTestCurveValue2 = VNode2.Tag
                                    ' Update copy with False.
                                    VTriaxialTestCurveValue2.Copy(VTriaxialTestCurveValue1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is ConsolidationTest Then
                                ' -----------------------------
                                '   ConsolidationTests
                                ' -----------------------------
                                Dim VSample1 As Sample = PObject2
                                ' The owning sample arrives as PObject2; consolidation tests
                                ' recurse into their curve values.
                                Dim VConsolidationTest1 As ConsolidationTest = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VConsolidationTest2 As ConsolidationTest = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target sample.
                                    VConsolidationTest2 = New ConsolidationTest(VSample1)
                                    ' Insert copy with NewKeyValues.
                                    VConsolidationTest2.Copy(VConsolidationTest1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the sample's ConsolidationTests.
                                    VSample1.ConsolidationTests.Add(VConsolidationTest2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target test for the update.
                                    VConsolidationTest2 = VNode2.Tag
                                    ' Update copy with False.
                                    VConsolidationTest2.Copy(VConsolidationTest1, OverwriteIfNull, False)
                                End If
                                ' The target consolidation test becomes the parent for
                                ' ConsolidationTestCurveValue.
                                Export(VNode1, VNode2, VConsolidationTest2)
                            ElseIf TypeOf VNode1.Tag Is ConsolidationTestCurveValue Then
                                ' -----------------------------
                                '   ConsolidationTestCurveValues
                                ' -----------------------------
                                Dim VConsolidationTest1 As ConsolidationTest = PObject2
                                ' PObject2 must be the ConsolidationTest from the call above.
                                Dim VConsolidationTestCurveValue1 As ConsolidationTestCurveValue = VNode1.Tag
                                Dim VConsolidationTestCurveValue2 As ConsolidationTestCurveValue
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the consolidation test.
                                    VConsolidationTestCurveValue2 = New ConsolidationTestCurveValue(VConsolidationTest1)
                                    ' Insert copy with NewKeyValues.
                                    VConsolidationTestCurveValue2.Copy(VConsolidationTestCurveValue1, OverwriteIfNull, NewKeyValues)
                                    ' Added to ConsolidationTestCurveValues.
                                    VConsolidationTest1.ConsolidationTestCurveValues.Add(VConsolidationTestCurveValue2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target curve value for the update.
                                    VConsolidationTestCurveValue2 = VNode2.Tag
                                    ' Update copy with False.
                                    VConsolidationTestCurveValue2.Copy(VConsolidationTestCurveValue1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is Fissure Then
                                ' -----------------------------
                                '   Fissures
                                ' -----------------------------
                                Dim VSample1 As Sample = PObject2
                                ' The owning sample arrives as PObject2.
                                Dim VFissure1 As Fissure = VNode1.Tag
                                Dim VFissure2 As Fissure
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target sample.
                                    VFissure2 = New Fissure(VSample1)
                                    ' Insert copy with NewKeyValues.
                                    VFissure2.Copy(VFissure1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the sample's Fissures.
                                    VSample1.Fissures.Add(VFissure2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target fissure for the update.
                                    VFissure2 = VNode2.Tag
                                    ' Update copy with False.
                                    VFissure2.Copy(VFissure1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is Induration Then
                                ' -----------------------------
                                '   Indurations
                                ' -----------------------------
                                Dim VSample1 As Sample = PObject2
                                ' The owning sample arrives as PObject2.
                                Dim VInduration1 As Induration = VNode1.Tag
                                Dim VInduration2 As Induration
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target sample.
                                    VInduration2 = New Induration(VSample1)
                                    ' Insert copy with NewKeyValues.
                                    VInduration2.Copy(VInduration1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the sample's Indurations.
                                    VSample1.Indurations.Add(VInduration2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target induration for the update.
                                    VInduration2 = VNode2.Tag
                                    ' Update copy with False.
                                    VInduration2.Copy(VInduration1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is GrainSize Then
                                ' -----------------------------
                                '   GrainSizes
                                ' -----------------------------
                                Dim VSample1 As Sample = PObject2
                                ' The owning sample arrives as PObject2. Grain sizes start a
                                ' three-level chain: grain size > grain size test > value.
                                Dim VGrainSize1 As GrainSize = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VGrainSize2 As GrainSize = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target sample.
                                    VGrainSize2 = New GrainSize(VSample1)
                                    ' Insert copy with NewKeyValues.
                                    VGrainSize2.Copy(VGrainSize1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the sample's GrainSizes.
                                    VSample1.GrainSizes.Add(VGrainSize2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target grain size for the update.
                                    VGrainSize2 = VNode2.Tag
                                    ' Update copy with False.
                                    VGrainSize2.Copy(VGrainSize1, OverwriteIfNull, False)
                                End If
                                ' The target grain size becomes the parent for GrainSizeTest.
                                Export(VNode1, VNode2, VGrainSize2)
                            ElseIf TypeOf VNode1.Tag Is GrainSizeTest Then
                                ' -----------------------------
                                '   GrainSizeTests
                                ' -----------------------------
                                Dim VGrainSize1 As GrainSize = PObject2
                                ' PObject2 must be the GrainSize passed from the call above.
                                Dim VGrainSizeTest1 As GrainSizeTest = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VGrainSizeTest2 As GrainSizeTest = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the grain size.
                                    VGrainSizeTest2 = New GrainSizeTest(VGrainSize1)
                                    ' Insert copy with NewKeyValues.
                                    VGrainSizeTest2.Copy(VGrainSizeTest1, OverwriteIfNull, NewKeyValues)
                                    ' Added to GrainSizeTests.
                                    VGrainSize1.GrainSizeTests.Add(VGrainSizeTest2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target test for the update.
                                    VGrainSizeTest2 = VNode2.Tag
                                    ' Update copy with False.
                                    VGrainSizeTest2.Copy(VGrainSizeTest1, OverwriteIfNull, False)
                                End If
                                ' The target grain size test becomes the parent for
                                ' GrainSizeValue.
                                Export(VNode1, VNode2, VGrainSizeTest2)
                            ElseIf TypeOf VNode1.Tag Is GrainSizeValue Then
                                ' -----------------------------
                                '   GrainSizeValues
                                ' -----------------------------
                                Dim VGrainSizeTest1 As GrainSizeTest = PObject2
                                ' PObject2 must be the GrainSizeTest from the call above.
                                Dim VGrainSizeValue1 As GrainSizeValue = VNode1.Tag
                                Dim VGrainSizeValue2 As GrainSizeValue
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the grain size test.
                                    VGrainSizeValue2 = New GrainSizeValue(VGrainSizeTest1)
                                    ' Insert copy with NewKeyValues.
                                    VGrainSizeValue2.Copy(VGrainSizeValue1, OverwriteIfNull, NewKeyValues)
                                    ' Added to GrainSizeValues.
                                    VGrainSizeTest1.GrainSizeValues.Add(VGrainSizeValue2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target value for the update.
                                    VGrainSizeValue2 = VNode2.Tag
                                    ' Update copy with False.
                                    VGrainSizeValue2.Copy(VGrainSizeValue1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is ProctorTest Then
                                ' -----------------------------
                                '   ProctorTests
                                ' -----------------------------
                                Dim VSample1 As Sample = PObject2
                                ' The owning sample arrives as PObject2; Proctor tests recurse
                                ' into their values.
                                Dim VProctorTest1 As ProctorTest = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VProctorTest2 As ProctorTest = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target sample.
                                    VProctorTest2 = New ProctorTest(VSample1)
                                    ' Insert copy with NewKeyValues.
                                    VProctorTest2.Copy(VProctorTest1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the sample's ProctorTests.
                                    VSample1.ProctorTests.Add(VProctorTest2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target test for the update.
                                    VProctorTest2 = VNode2.Tag
                                    ' Update copy with False.
                                    VProctorTest2.Copy(VProctorTest1, OverwriteIfNull, False)
                                End If
                                ' The target Proctor test becomes the parent for ProctorTestValue.
                                Export(VNode1, VNode2, VProctorTest2)
                            ElseIf TypeOf VNode1.Tag Is ProctorTestValue Then
                                ' -----------------------------
                                '   ProctorTestValues
                                ' -----------------------------
                                Dim VProctorTest1 As ProctorTest = PObject2
                                ' PObject2 must be the ProctorTest from the call above.
                                Dim VProctorTestValue1 As ProctorTestValue = VNode1.Tag
                                Dim VProctorTestValue2 As ProctorTestValue
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the Proctor test.
                                    VProctorTestValue2 = New ProctorTestValue(VProctorTest1)
                                    ' Insert copy with NewKeyValues.
                                    VProctorTestValue2.Copy(VProctorTestValue1, OverwriteIfNull, NewKeyValues)
                                    ' Added to ProctorTestValues.
                                    VProctorTest1.ProctorTestValues.Add(VProctorTestValue2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target value for the update.
                                    VProctorTestValue2 = VNode2.Tag
                                    ' Update copy with False.
                                    VProctorTestValue2.Copy(VProctorTestValue1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is InsituVaneTest Then
                                ' -----------------------------
                                '   InsituVaneTests
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' The owning point arrives as PObject2.
                                Dim VInsituVaneTest1 As InsituVaneTest = VNode1.Tag
                                Dim VInsituVaneTest2 As InsituVaneTest
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VInsituVaneTest2 = New InsituVaneTest(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VInsituVaneTest2.Copy(VInsituVaneTest1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's InsituVaneTests.
                                    VPoint1.InsituVaneTests.Add(VInsituVaneTest2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target test for the update.
                                    VInsituVaneTest2 = VNode2.Tag
                                    ' Update copy with False.
                                    VInsituVaneTest2.Copy(VInsituVaneTest1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is SPTData Then
                                ' -----------------------------
                                '   SPTTests
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' The owning point arrives as PObject2; the type is SPTData while
                                ' the local names and the collection say SPTTest.
                                Dim VSPTTest1 As SPTData = VNode1.Tag
                                Dim VSPTTest2 As SPTData
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VSPTTest2 = New SPTData(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VSPTTest2.Copy(VSPTTest1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's SPTTests collection.
                                    VPoint1.SPTTests.Add(VSPTTest2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target SPT data for the update.
                                    VSPTTest2 = VNode2.Tag
                                    ' Update copy with False.
                                    VSPTTest2.Copy(VSPTTest1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is PenetrationTest Then
                                ' -----------------------------
                                '   PenetrationTests
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' The owning point arrives as PObject2.
                                Dim VPenetrationTest1 As PenetrationTest = VNode1.Tag
                                Dim VPenetrationTest2 As PenetrationTest
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VPenetrationTest2 = New PenetrationTest(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VPenetrationTest2.Copy(VPenetrationTest1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's PenetrationTests.
                                    VPoint1.PenetrationTests.Add(VPenetrationTest2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target test for the update.
                                    VPenetrationTest2 = VNode2.Tag
                                    ' Update copy with False.
                                    VPenetrationTest2.Copy(VPenetrationTest1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is CPTPush Then
                                ' -----------------------------
                                '   CPTPushes
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' The owning point arrives as PObject2.
                                Dim VCPTPush1 As CPTPush = VNode1.Tag
                                Dim VCPTPush2 As CPTPush
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VCPTPush2 = New CPTPush(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VCPTPush2.Copy(VCPTPush1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's CPTPushes.
                                    VPoint1.CPTPushes.Add(VCPTPush2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target push for the update.
                                    VCPTPush2 = VNode2.Tag
                                    ' Update copy with False.
                                    VCPTPush2.Copy(VCPTPush1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is CPTData Then
                                ' -----------------------------
                                '   CPTData
                                ' -----------------------------
                                Dim VCPTPush1 As CPTPush = PObject2
                                ' PObject2 must be a CPTPush, reached through the generic
                                ' recursion when the push itself is Unchanged.
                                Dim VCPTData1 As CPTData = VNode1.Tag
                                Dim VCPTData2 As CPTData
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the push.
                                    VCPTData2 = New CPTData(VCPTPush1)
                                    ' Insert copy with NewKeyValues.
                                    VCPTData2.Copy(VCPTData1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the push's CPTData collection.
                                    VCPTPush1.CPTData.Add(VCPTData2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target CPT data for the update.
                                    VCPTData2 = VNode2.Tag
                                    ' Update copy with False.
                                    VCPTData2.Copy(VCPTData1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is DPTData Then
                                ' -----------------------------
                                '   DPTData
                                ' -----------------------------
                                Dim VCPTPush1 As CPTPush = PObject2
                                ' PObject2 must be a CPTPush here as well; DPT data shares its
                                ' parent type with CPT data.
                                Dim VDPTData1 As DPTData = VNode1.Tag
                                Dim VDPTData2 As DPTData
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the push.
                                    VDPTData2 = New DPTData(VCPTPush1)
                                    ' Insert copy with NewKeyValues.
                                    VDPTData2.Copy(VDPTData1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the push's DPTData collection.
                                    VCPTPush1.DPTData.Add(VDPTData2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target DPT data for the update.
                                    VDPTData2 = VNode2.Tag
                                    ' Update copy with False.
                                    VDPTData2.Copy(VDPTData1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is GLog Then
                                ' -----------------------------
                                '   GLogs
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' The owning point arrives as PObject2.
                                Dim VGLog1 As GLog = VNode1.Tag
                                Dim VGLog2 As GLog
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VGLog2 = New GLog(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VGLog2.Copy(VGLog1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's GLogs.
                                    VPoint1.GLogs.Add(VGLog2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target log for the update.
                                    VGLog2 = VNode2.Tag
                                    ' Update copy with False.
                                    VGLog2.Copy(VGLog1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is GLogValue Then
                                ' -----------------------------
                                '   GLogValues
                                ' -----------------------------
                                Dim VGLog1 As GLog = PObject2
                                ' PObject2 must be a GLog, reached here when the log is Unchanged
                                ' and the generic recursion passes it down.
                                Dim VGLogValue1 As GLogValue = VNode1.Tag
                                Dim VGLogValue2 As GLogValue
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the log.
                                    VGLogValue2 = New GLogValue(VGLog1)
                                    ' Insert copy with NewKeyValues.
                                    VGLogValue2.Copy(VGLogValue1, OverwriteIfNull, NewKeyValues)
                                    ' Added to GLogValues.
                                    VGLog1.GLogValues.Add(VGLogValue2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target value for the update.
                                    VGLogValue2 = VNode2.Tag
                                    ' Update copy with False.
                                    VGLogValue2.Copy(VGLogValue1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is GLogFeature Then
                                ' -----------------------------
                                '   GLogFeatures
                                ' -----------------------------
                                Dim VGLog1 As GLog = PObject2
                                ' PObject2 must be a GLog, the same parent as for the log values.
                                Dim VGLogFeature1 As GLogFeature = VNode1.Tag
                                Dim VGLogFeature2 As GLogFeature
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the log.
                                    VGLogFeature2 = New GLogFeature(VGLog1)
                                    ' Insert copy with NewKeyValues.
                                    VGLogFeature2.Copy(VGLogFeature1, OverwriteIfNull, NewKeyValues)
                                    ' Added to GLogFeatures.
                                    VGLog1.GLogFeatures.Add(VGLogFeature2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target feature for the update.
                                    VGLogFeature2 = VNode2.Tag
                                    ' Update copy with False.
                                    VGLogFeature2.Copy(VGLogFeature1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is Intake Then
                                ' -----------------------------
                                '   Intakes
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' The owning point arrives as PObject2; intakes recurse into water
                                ' level MPs, pumping tests and water levels.
                                Dim VIntake1 As Intake = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VIntake2 As Intake = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VIntake2 = New Intake(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VIntake2.Copy(VIntake1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's Intakes.
                                    VPoint1.Intakes.Add(VIntake2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target intake for the update.
                                    VIntake2 = VNode2.Tag
                                    ' Update copy with False.
                                    VIntake2.Copy(VIntake1, OverwriteIfNull, False)
                                End If
                                ' The target intake becomes the parent for the three intake-level
                                ' branches that follow.
                                Export(VNode1, VNode2, VIntake2)
                            ElseIf TypeOf VNode1.Tag Is WaterLevelMP Then
                                ' -----------------------------
                                '   WaterLevelMPs
                                ' -----------------------------
                                Dim VIntake1 As Intake = PObject2
                                ' PObject2 must be the Intake passed from the call above.
                                Dim VWaterLevelMP1 As WaterLevelMP = VNode1.Tag
                                Dim VWaterLevelMP2 As WaterLevelMP
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the intake.
                                    VWaterLevelMP2 = New WaterLevelMP(VIntake1)
                                    ' Insert copy with NewKeyValues.
                                    VWaterLevelMP2.Copy(VWaterLevelMP1, OverwriteIfNull, NewKeyValues)
                                    ' Added to WaterLevelMPs.
                                    VIntake1.WaterLevelMPs.Add(VWaterLevelMP2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target MP for the update.
                                    VWaterLevelMP2 = VNode2.Tag
                                    ' Update copy with False.
                                    VWaterLevelMP2.Copy(VWaterLevelMP1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is PumpingTest Then
                                ' -----------------------------
                                '   PumpingTests
                                ' -----------------------------
                                Dim VIntake1 As Intake = PObject2
                                ' The owning intake arrives as PObject2.
                                Dim VPumpingTest1 As PumpingTest = VNode1.Tag
                                Dim VPumpingTest2 As PumpingTest
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the intake.
                                    VPumpingTest2 = New PumpingTest(VIntake1)
                                    ' Insert copy with NewKeyValues.
                                    VPumpingTest2.Copy(VPumpingTest1, OverwriteIfNull, NewKeyValues)
                                    ' Added to PumpingTests.
                                    VIntake1.PumpingTests.Add(VPumpingTest2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target test for the update.
                                    VPumpingTest2 = VNode2.Tag
                                    ' Update copy with False.
                                    VPumpingTest2.Copy(VPumpingTest1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is WaterLevel Then
                                ' -----------------------------
                                '   WaterLevels
                                ' -----------------------------
                                Dim VIntake1 As Intake = PObject2
                                ' The owning intake arrives as PObject2.
                                Dim VWaterLevel1 As WaterLevel = VNode1.Tag
                                Dim VWaterLevel2 As WaterLevel
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the intake.
                                    VWaterLevel2 = New WaterLevel(VIntake1)
                                    ' Insert copy with NewKeyValues.
                                    VWaterLevel2.Copy(VWaterLevel1, OverwriteIfNull, NewKeyValues)
                                    ' Added to WaterLevels.
                                    VIntake1.WaterLevels.Add(VWaterLevel2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target water level for the update.
                                    VWaterLevel2 = VNode2.Tag
                                    ' Update copy with False.
                                    VWaterLevel2.Copy(VWaterLevel1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is BackFillMaterial Then
                                ' -----------------------------
                                '   BackFillMaterials
                                ' -----------------------------
                                Dim VBackFillMaterial1 As BackFillMaterial = VNode1.Tag
                                ' Backfill materials are top-level objects and ignore PObject2.
                                Dim VBackFillMaterial2 As BackFillMaterial
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Created on the target data set.
                                    VBackFillMaterial2 = New BackFillMaterial(Projects2.PointDataSet)
                                    VBackFillMaterial2.Copy(VBackFillMaterial1, OverwriteIfNull)
                                    ' Stored in Projects2.BackFillMaterials.
                                    Projects2.BackFillMaterials.Add(VBackFillMaterial2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target material for the update.
                                    VBackFillMaterial2 = VNode2.Tag
                                    ' Two-argument update copy.
                                    VBackFillMaterial2.Copy(VBackFillMaterial1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is BackFill Then
                                ' -----------------------------
                                '   BackFills
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' The owning point arrives as PObject2.
                                Dim VBackFill1 As BackFill = VNode1.Tag
                                Dim VBackFill2 As BackFill
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VBackFill2 = New BackFill(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VBackFill2.Copy(VBackFill1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's BackFills.
                                    VPoint1.BackFills.Add(VBackFill2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target backfill for the update.
                                    VBackFill2 = VNode2.Tag
                                    ' Update copy with False.
                                    VBackFill2.Copy(VBackFill1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is AnalysisAmberValue Then
                                ' -----------------------------
                                '   AnalysisAmberValues
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' Point-level amber values take a Point from PObject2, while the
                                ' project-level ones above take a Project.
                                Dim VAnalysisAmberValue1 As AnalysisAmberValue = VNode1.Tag
                                Dim VAnalysisAmberValue2 As AnalysisAmberValue
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VAnalysisAmberValue2 = New AnalysisAmberValue(VPoint1)
                                    ' Insert copy with NewKeyValues, unlike the project-level
                                    ' amber values, which pass False.
                                    VAnalysisAmberValue2.Copy(VAnalysisAmberValue1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's AnalysisAmberValues.
                                    VPoint1.AnalysisAmberValues.Add(VAnalysisAmberValue2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target value for the update.
                                    VAnalysisAmberValue2 = VNode2.Tag
                                    ' Update copy with False.
                                    VAnalysisAmberValue2.Copy(VAnalysisAmberValue1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is AnalysisSample Then
                                ' -----------------------------
                                '   AnalysisSamples
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' The owning point arrives as PObject2; analysis samples recurse
                                ' into values and remarks.
                                Dim VAnalysisSample1 As AnalysisSample = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VAnalysisSample2 As AnalysisSample = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VAnalysisSample2 = New AnalysisSample(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VAnalysisSample2.Copy(VAnalysisSample1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's AnalysisSamples.
                                    VPoint1.AnalysisSamples.Add(VAnalysisSample2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target sample for the update.
                                    VAnalysisSample2 = VNode2.Tag
                                    ' Update copy with False.
                                    VAnalysisSample2.Copy(VAnalysisSample1, OverwriteIfNull, False)
                                End If
                                ' The target analysis sample becomes the parent for AnalysisValue
                                ' and AnalysisRemark.
                                Export(VNode1, VNode2, VAnalysisSample2)
                            ElseIf TypeOf VNode1.Tag Is AnalysisValue Then
                                ' -----------------------------
                                '   AnalysisValues
                                ' -----------------------------
                                Dim VAnalysisSample1 As AnalysisSample = PObject2
                                ' PObject2 must be the AnalysisSample from the call above.
                                Dim VAnalysisValue1 As AnalysisValue = VNode1.Tag
                                Dim VAnalysisValue2 As AnalysisValue
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the analysis sample.
                                    VAnalysisValue2 = New AnalysisValue(VAnalysisSample1)
                                    ' Insert copy with NewKeyValues.
                                    VAnalysisValue2.Copy(VAnalysisValue1, OverwriteIfNull, NewKeyValues)
                                    ' Added to AnalysisValues.
                                    VAnalysisSample1.AnalysisValues.Add(VAnalysisValue2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target value for the update.
                                    VAnalysisValue2 = VNode2.Tag
                                    ' Update copy with False.
                                    VAnalysisValue2.Copy(VAnalysisValue1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is AnalysisRemark Then
                                ' -----------------------------
                                '   AnalysisRemarks
                                ' -----------------------------
                                Dim VAnalysisSample1 As AnalysisSample = PObject2
                                ' The owning analysis sample arrives as PObject2.
                                Dim VAnalysisRemark1 As AnalysisRemark = VNode1.Tag
                                Dim VAnalysisRemark2 As AnalysisRemark
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the analysis sample.
                                    VAnalysisRemark2 = New AnalysisRemark(VAnalysisSample1)
                                    ' Insert copy with NewKeyValues.
                                    VAnalysisRemark2.Copy(VAnalysisRemark1, OverwriteIfNull, NewKeyValues)
                                    ' Added to AnalysisRemarks.
                                    VAnalysisSample1.AnalysisRemarks.Add(VAnalysisRemark2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target remark for the update.
                                    VAnalysisRemark2 = VNode2.Tag
                                    ' Update copy with False.
                                    VAnalysisRemark2.Copy(VAnalysisRemark1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is AnalysisParameter Then
                                ' -----------------------------
                                '   AnalysisParameters
                                ' -----------------------------
                                Dim VAnalysisParameter1 As AnalysisParameter = VNode1.Tag
                                ' Analysis parameters are top-level objects.
                                Dim VAnalysisParameter2 As AnalysisParameter
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Created on the target data set.
                                    VAnalysisParameter2 = New AnalysisParameter(Projects2.PointDataSet)
                                    VAnalysisParameter2.Copy(VAnalysisParameter1, OverwriteIfNull)
                                    ' Stored in Projects2.AnalysisParameters.
                                    Projects2.AnalysisParameters.Add(VAnalysisParameter2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target parameter for the update.
                                    VAnalysisParameter2 = VNode2.Tag
                                    ' Two-argument update copy.
                                    VAnalysisParameter2.Copy(VAnalysisParameter1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is AnalysisMethod Then
                                ' -----------------------------
                                '   AnalysisMethods
                                ' -----------------------------
                                Dim VAnalysisMethod1 As AnalysisMethod = VNode1.Tag
                                ' Analysis methods are top-level objects.
                                Dim VAnalysisMethod2 As AnalysisMethod
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Created on the target data set.
                                    VAnalysisMethod2 = New AnalysisMethod(Projects2.PointDataSet)
                                    VAnalysisMethod2.Copy(VAnalysisMethod1, OverwriteIfNull)
                                    ' Stored in Projects2.AnalysisMethods.
                                    Projects2.AnalysisMethods.Add(VAnalysisMethod2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target method for the update.
                                    VAnalysisMethod2 = VNode2.Tag
                                    ' Two-argument update copy.
                                    VAnalysisMethod2.Copy(VAnalysisMethod1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is Document Then
                                ' -----------------------------
                                '   Documents
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' The owning point arrives as PObject2; documents recurse into
                                ' items and revisions.
                                Dim VDocument1 As Document = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VDocument2 As Document = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VDocument2 = New Document(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VDocument2.Copy(VDocument1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's Documents.
                                    VPoint1.Documents.Add(VDocument2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target document for the update.
                                    VDocument2 = VNode2.Tag
                                    ' Update copy with False.
                                    VDocument2.Copy(VDocument1, OverwriteIfNull, False)
                                End If
                                ' The target document becomes the parent for DocumentItem and
                                ' DocumentRevision.
                                Export(VNode1, VNode2, VDocument2)
                            ElseIf TypeOf VNode1.Tag Is DocumentItem Then
                                ' -----------------------------
                                '   DocumentItems
                                ' -----------------------------
                                Dim VDocument1 As Document = PObject2
                                ' PObject2 must be the Document from the call above.
                                Dim VDocumentItem1 As DocumentItem = VNode1.Tag
                                Dim VDocumentItem2 As DocumentItem
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the document.
                                    VDocumentItem2 = New DocumentItem(VDocument1)
                                    ' Insert copy with NewKeyValues.
                                    VDocumentItem2.Copy(VDocumentItem1, OverwriteIfNull, NewKeyValues)
                                    ' Added to DocumentItems.
                                    VDocument1.DocumentItems.Add(VDocumentItem2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target item for the update.
                                    VDocumentItem2 = VNode2.Tag
                                    ' Update copy with False.
                                    VDocumentItem2.Copy(VDocumentItem1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is DocumentRevision Then
                                ' -----------------------------
                                '   DocumentRevisions
                                ' -----------------------------
                                Dim VDocument1 As Document = PObject2
                                ' The owning document arrives as PObject2.
                                Dim VDocumentRevision1 As DocumentRevision = VNode1.Tag
                                Dim VDocumentRevision2 As DocumentRevision
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the document.
                                    VDocumentRevision2 = New DocumentRevision(VDocument1)
                                    ' Insert copy with NewKeyValues.
                                    VDocumentRevision2.Copy(VDocumentRevision1, OverwriteIfNull, NewKeyValues)
                                    ' Added to DocumentRevisions.
                                    VDocument1.DocumentRevisions.Add(VDocumentRevision2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target revision for the update.
                                    VDocumentRevision2 = VNode2.Tag
                                    ' Update copy with False.
                                    VDocumentRevision2.Copy(VDocumentRevision1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is PointEvent Then
                                ' -----------------------------
                                '   PointEvents
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' The owning point arrives as PObject2; these events are copied
                                ' from the source, separately from the events AddEvent writes
                                ' above.
                                Dim VPointEvent1 As PointEvent = VNode1.Tag
                                Dim VPointEvent2 As PointEvent
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VPointEvent2 = New PointEvent(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VPointEvent2.Copy(VPointEvent1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's PointEvents.
                                    VPoint1.PointEvents.Add(VPointEvent2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target event for the update.
                                    VPointEvent2 = VNode2.Tag
                                    ' Update copy with False.
                                    VPointEvent2.Copy(VPointEvent1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is CPTSetting Then
                                ' -----------------------------
                                '   CPTSetting
                                ' -----------------------------
                                Dim VProject1 As Project = PObject2
                                ' The owning project arrives as PObject2.
                                Dim VCPTSetting1 As CPTSetting = VNode1.Tag
                                Dim VCPTSetting2 As CPTSetting
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target project.
                                    VCPTSetting2 = New CPTSetting(VProject1)
                                    ' Two-argument Copy, without a key flag.
                                    VCPTSetting2.Copy(VCPTSetting1, OverwriteIfNull)
                                    ' The setting is assigned to the project's single CPTSetting
                                    ' property rather than added to a collection, so inserting
                                    ' replaces whatever setting the target project held.
                                    VProject1.CPTSetting = VCPTSetting2
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target setting for the update.
                                    VCPTSetting2 = VNode2.Tag
                                    ' Fields copied onto the existing setting.
                                    VCPTSetting2.Copy(VCPTSetting1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is PointSummary Then
                                ' -----------------------------
                                '   Point summary
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' The owning point arrives as PObject2.
                                Dim VPointSummary1 As PointSummary = VNode1.Tag
                                ' Starts as Nothing, though nothing in this branch reads it when
                                ' neither path runs.
                                Dim VPointSummary2 As PointSummary = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VPointSummary2 = New PointSummary(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VPointSummary2.Copy(VPointSummary1, OverwriteIfNull, NewKeyValues)
                                    ' Added to PointSummaries.
                                    VPoint1.PointSummaries.Add(VPointSummary2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target summary for the update.
                                    VPointSummary2 = VNode2.Tag
                                    ' Update copy with False.
                                    VPointSummary2.Copy(VPointSummary1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is AnalysisPlanning Then
                                ' -----------------------------
                                '   AnalysisPlanning
                                ' -----------------------------
                                Dim VPoint1 As Point = PObject2
                                ' The owning point arrives as PObject2; analysis plannings recurse
                                ' into their groups.
                                Dim VAnalysisPlanning1 As AnalysisPlanning = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VAnalysisPlanning2 As AnalysisPlanning = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target point.
                                    VAnalysisPlanning2 = New AnalysisPlanning(VPoint1)
                                    ' Insert copy with NewKeyValues.
                                    VAnalysisPlanning2.Copy(VAnalysisPlanning1, OverwriteIfNull, NewKeyValues)
                                    ' Added to the point's AnalysisPlannings.
                                    VPoint1.AnalysisPlannings.Add(VAnalysisPlanning2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target planning for the update.
                                    VAnalysisPlanning2 = VNode2.Tag
                                    ' Update copy with False.
                                    VAnalysisPlanning2.Copy(VAnalysisPlanning1, OverwriteIfNull, False)
                                End If
                                ' The target planning becomes the parent for
                                ' AnalysisPlanningGroup.
                                Export(VNode1, VNode2, VAnalysisPlanning2)
                            ElseIf TypeOf VNode1.Tag Is AnalysisPlanningGroup Then
                                ' -----------------------------
                                '   AnalysisPlanningGroup
                                ' -----------------------------
                                Dim VAnalysisPlanning1 As AnalysisPlanning = PObject2
                                ' PObject2 must be the AnalysisPlanning from the call above.
                                Dim VAnalysisPlanningGroup1 As AnalysisPlanningGroup = VNode1.Tag
                                Dim VAnalysisPlanningGroup2 As AnalysisPlanningGroup = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the planning.
                                    VAnalysisPlanningGroup2 = New AnalysisPlanningGroup(VAnalysisPlanning1)
                                    ' Insert copy with NewKeyValues.
                                    VAnalysisPlanningGroup2.Copy(VAnalysisPlanningGroup1, OverwriteIfNull, NewKeyValues)
                                    ' Added to AnalysisPlanningGroups.
                                    VAnalysisPlanning1.AnalysisPlanningGroups.Add(VAnalysisPlanningGroup2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target group for the update.
                                    VAnalysisPlanningGroup2 = VNode2.Tag
                                    ' Update copy with False.
                                    VAnalysisPlanningGroup2.Copy(VAnalysisPlanningGroup1, OverwriteIfNull, False)
                                End If
                            ElseIf TypeOf VNode1.Tag Is Section Then
                                ' -----------------------------
                                '   Sections
                                ' -----------------------------
                                Dim VProject1 As Project = PObject2
                                ' The owning project arrives as PObject2; sections recurse into
                                ' their section points.
                                Dim VSection1 As Section = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VSection2 As Section = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target project.
                                    VSection2 = New Section(VProject1)
                                    ' Sections use the two-argument Copy.
                                    VSection2.Copy(VSection1, OverwriteIfNull)
                                    ' Added to the project's Sections.
                                    VProject1.Sections.Add(VSection2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target section for the update.
                                    VSection2 = VNode2.Tag
                                    ' Fields copied onto the existing section.
                                    VSection2.Copy(VSection1, OverwriteIfNull)
                                End If
                                ' The target section becomes the parent for SectionPoint.
                                Export(VNode1, VNode2, VSection2)
                            ElseIf TypeOf VNode1.Tag Is SectionPoint Then
                                ' -----------------------------
                                '   SectionPoints
                                ' -----------------------------
                                Dim VSection1 As Section = PObject2
                                ' PObject2 must be the Section from the call above.
                                Dim VSectionPoint1 As SectionPoint = VNode1.Tag
                                Dim VSectionPoint2 As SectionPoint
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the section.
                                    VSectionPoint2 = New SectionPoint(VSection1)
                                    ' Two-argument Copy, with no key flag.
                                    VSectionPoint2.Copy(VSectionPoint1, OverwriteIfNull)
                                    ' Added to SectionPoints.
                                    VSection1.SectionPoints.Add(VSectionPoint2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target section point for the update.
                                    VSectionPoint2 = VNode2.Tag
                                    ' Fields copied onto the existing point.
                                    VSectionPoint2.Copy(VSectionPoint1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is Area Then
                                ' ---------
                                '   Areas
                                ' ---------
                                Dim VProject1 As Project = PObject2
                                ' The owning project arrives as PObject2; areas recurse into their
                                ' vertices.
                                Dim VArea1 As Area = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VArea2 As Area = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target project.
                                    VArea2 = New Area(VProject1)
                                    ' Two-argument Copy.
                                    VArea2.Copy(VArea1, OverwriteIfNull)
                                    ' Added to the project's Areas.
                                    VProject1.Areas.Add(VArea2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target area for the update.
                                    VArea2 = VNode2.Tag
                                    ' Fields copied onto the existing area.
                                    VArea2.Copy(VArea1, OverwriteIfNull)
                                End If
                                ' The target area becomes the parent for AreaVertex.
                                Export(VNode1, VNode2, VArea2)
                            ElseIf TypeOf VNode1.Tag Is AreaVertex Then
                                ' ---------
                                '   AreaVertices
                                ' ---------
                                Dim VArea1 As Area = PObject2
                                ' PObject2 must be the Area from the call above.
                                Dim VAreaVertex1 As AreaVertex = VNode1.Tag
                                Dim VAreaVertex2 As AreaVertex
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the area.
                                    VAreaVertex2 = New AreaVertex(VArea1)
                                    ' Two-argument Copy.
                                    VAreaVertex2.Copy(VAreaVertex1, OverwriteIfNull)
                                    ' Added to AreaVertices.
                                    VArea1.AreaVertices.Add(VAreaVertex2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target vertex for the update.
                                    VAreaVertex2 = VNode2.Tag
                                    ' Fields copied onto the existing vertex.
                                    VAreaVertex2.Copy(VAreaVertex1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is Alignment Then
                                ' -----------------------------
                                '   Alignment
                                ' -----------------------------
                                Dim VProject1 As Project = PObject2
                                ' The owning project arrives as PObject2; alignments recurse into
                                ' vertices and events.
                                Dim VAlignment1 As Alignment = VNode1.Tag
                                ' Starts as Nothing so the recursion below has a value to pass.
                                Dim VAlignment2 As Alignment = Nothing
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the target project.
                                    VAlignment2 = New Alignment(VProject1)
                                    ' Two-argument Copy.
                                    VAlignment2.Copy(VAlignment1, OverwriteIfNull)
                                    ' Added to the project's Alignments.
                                    VProject1.Alignments.Add(VAlignment2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target alignment for the update.
                                    VAlignment2 = VNode2.Tag
                                    ' Fields copied onto the existing alignment.
                                    VAlignment2.Copy(VAlignment1, OverwriteIfNull)
                                End If
                                ' The target alignment becomes the parent for AlignmentVertex and
                                ' AlignmentEvent.
                                Export(VNode1, VNode2, VAlignment2)
                            ElseIf TypeOf VNode1.Tag Is AlignmentVertex Then
                                ' -----------------------------
                                '   AlignmentVertices
                                ' -----------------------------
                                Dim VAlignment1 As Alignment = PObject2
                                ' PObject2 must be the Alignment from the call above.
                                Dim VAlignmentVertex1 As AlignmentVertex = VNode1.Tag
                                Dim VAlignmentVertex2 As AlignmentVertex
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the alignment.
                                    VAlignmentVertex2 = New AlignmentVertex(VAlignment1)
                                    ' Two-argument Copy.
                                    VAlignmentVertex2.Copy(VAlignmentVertex1, OverwriteIfNull)
                                    ' Added to AlignmentVertices.
                                    VAlignment1.AlignmentVertices.Add(VAlignmentVertex2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target vertex for the update.
                                    VAlignmentVertex2 = VNode2.Tag
                                    ' Fields copied onto the existing vertex.
                                    VAlignmentVertex2.Copy(VAlignmentVertex1, OverwriteIfNull)
                                End If
                            ElseIf TypeOf VNode1.Tag Is AlignmentEvent Then
                                ' -----------------------------
                                '   AlignmentEvents
                                ' -----------------------------
                                Dim VAlignment1 As Alignment = PObject2
                                ' The owning alignment arrives as PObject2; these events refer to
                                ' the top-level AlignmentEventType objects exported above.
                                Dim VAlignmentEvent1 As AlignmentEvent = VNode1.Tag
                                Dim VAlignmentEvent2 As AlignmentEvent
                                If VPointObject.RowState = DataRowState.Added And AllowInserts Then
                                    ' Built under the alignment.
                                    VAlignmentEvent2 = New AlignmentEvent(VAlignment1)
                                    ' Two-argument Copy.
                                    VAlignmentEvent2.Copy(VAlignmentEvent1, OverwriteIfNull)
                                    ' Added to AlignmentEvents.
                                    VAlignment1.AlignmentEvents.Add(VAlignmentEvent2)
                                ElseIf VPointObject.RowState = DataRowState.Modified And AllowUpdates Then
                                    ' Matched target event for the update.
                                    VAlignmentEvent2 = VNode2.Tag
                                    ' Fields copied onto the existing event.
                                    VAlignmentEvent2.Copy(VAlignmentEvent1, OverwriteIfNull)
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' Any exception at this level is shown as a message box with the full exception text,
            ' and the rest of this call's loop is abandoned. The caller one level up then carries
            ' on with its own next sibling, because the exception does not leave this method.
            MsgBox(ex.ToString)
        End Try 
    End Sub

#End Region 

End Class
