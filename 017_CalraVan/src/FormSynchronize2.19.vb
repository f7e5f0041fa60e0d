' Walks a source tree of checked nodes and copies the data objects they carry into a second,
' target data model, inserting or updating records according to the row state of each source
' object. A single recursive routine pairs each source node with a target parent node and a target
' parent object. At each level it looks up the matching target node, chooses by row state whether
' to create, update or only annotate, and then descends with the created or matched object as the
' parent for the next level. Form-level state steers every step: AllowInserts and AllowUpdates
' gate the two kinds of change, OverwriteIfNull and NewKeyValues are handed to each Copy,
' DataSourceId is stamped on many copied records, Projects2 holds the target collections for
' lookup tables, and DB1 names the source in point events. Option Compare Text makes string
' comparisons in this file ignore case, which affects the setup and code-system checks below.
Option Compare Text

Imports DBUtilities
Imports TelerikDataTools
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI
Imports PointUtilities
Imports SP = SharpMap
Imports Utilities
Imports MapUtilities2
Imports LogUtilities
Imports SharpMap.Data.Providers
Imports GeoAPI.Geometries
Imports System.Web.Services.Description
Imports Telerik.Collections.Generic
Imports ProjectionUtilities
Imports SharpMap.Rendering
Imports System.Data.Common
Imports GISUtilities2

Partial Public Class FormSynchronize2
    Inherits RadForm

    ''' <summary>
    ''' Copies the checked children of PNode1 into the target model. PNode2 is the target node at
    ''' the same level and may be Nothing, for example when the source parent was itself newly
    ''' inserted. PObject2 is the target parent object, and each child branch casts it to the parent
    ''' type it expects: Project, Point, Sample, Intake, LayerSeries, GLog and so on. The recursion
    ''' therefore keeps three things in step (source node, target node and target object), and a
    ''' caller must pass an object whose type matches what the children of PNode1 expect.
    ''' </summary>
    Private Sub ExportGeoGISGeoGIS(PNode1 As RadTreeNode, PNode2 As RadTreeNode, PObject2 As Object)
        ' Each recursion level has its own handler. An exception raised while copying one child is
        ' reported, and the rest of that level's siblings are abandoned. The caller one level up
        ' only sees a normal return, so it carries on with its own next sibling.
        Try
            ' N2 is reassigned by FindNode in every branch that reads it, so a match left over
            ' from an earlier sibling is never reused for the current node.
            Dim N1, N2 As RadTreeNode

            ' Only direct children are visited here. Deeper levels are reached solely through the
            ' recursive calls inside the branches that have children.
            For Each N1 In PNode1.Nodes
                ' An unchecked node is skipped together with its whole subtree, because every
                ' recursive call sits inside this test. For example, an unchecked point hides its
                ' checked samples from the copy.
                If N1.Checked Then
                    ' Every tag that reaches here is read through the PointObject base for
                    ' RowState and DataRow. A tag of another type would fail this implicit
                    ' conversion and end up in the handler below. Rows that are Deleted or
                    ' Detached match none of the conditions that follow, so they and their
                    ' children are silently skipped.
                    Dim O1 As PointObject = N1.Tag
                    ' A node without a loaded object is treated as a pass-through level: its
                    ' children are matched against the same target parent as the node itself, and
                    ' no new target level is opened.
                    If IsNothing(O1) Then
                        'Parent ikke indlæst, tjek børn
                        If IsNothing(PNode2) Then
                            ' With no target node at this level, PObject2 is handed down
                            ' unchanged, and the children's FindNode calls also receive Nothing as
                            ' the target parent.
                            ExportGeoGISGeoGIS(N1, PNode2, PObject2)
                        Else
                            ' When a target node exists, its Tag replaces PObject2 as the parent
                            ' object. So if PNode2 is a target project node, the children of the
                            ' unloaded source node are attached under that target project, just as
                            ' if they were direct children.
                            ExportGeoGISGeoGIS(N1, PNode2, PNode2.Tag)
                        End If
                    ElseIf O1.RowState = DataRowState.Unchanged Then
                        ' An unchanged source object is not copied itself, but it is still matched
                        ' in the target. Its checked children can then be inserted or updated
                        ' under the existing target counterpart.
                        N2 = FindNode(PNode2, N1)
                        ' AndAlso guarantees that N2.Tag is only read when a match was found. Only
                        ' a matched target that is a point receives an event. Any other case,
                        ' including an unmatched point, falls through to accepting changes on the
                        ' source row.
                        If Not IsNothing(N2) AndAlso Not IsNothing(N2.Tag) AndAlso TypeOf N2.Tag Is PointUtilities.Point Then
                            Dim P2 As PointUtilities.Point = N2.Tag
                            ' Event code 500 is also used for the copy and update events written
                            ' below. Only the text differs: this one says the data was updated
                            ' from the source, which DB1.DBShort names.
                            P2.AddEvent(500, "Data updated from: " & DB1.DBShort)
                        Else
                            ' The source row's AcceptChanges is called here, not anything on the
                            ' target side. For unmatched or non-point objects the target model is
                            ' left untouched at this level.
                            O1.DataRow.AcceptChanges()
                        End If
                        'Tjek børn
                        ExportGeoGISGeoGIS(N1, N2, N2.Tag)
                    ElseIf O1.RowState = DataRowState.Added Or O1.RowState = DataRowState.Modified Then
                        ' For both inserts and updates the counterpart is looked up first. Update
                        ' paths read the existing target object from N2.Tag. Insert paths ignore
                        ' N2 for the copy, but still pass it on to the recursion so that children
                        ' can be matched beneath it.
                        N2 = FindNode(PNode2, N1)
                        'Log Row Message
                        If O1.RowState = DataRowState.Added Then
                            ' An added object without a DataRow is reported as an error naming the
                            ' source parent and node texts. Processing does not stop: the type
                            ' dispatch below still runs for the same node.
                            If IsNothing(O1.DataRow) Then
                                LogFile.AddErrorMessage("Error exporting data item: " & PNode1.Text & " > " & N1.Text)
                            Else
                                ' Inserted rows are logged under their table name before any copy
                                ' takes place. The log therefore records the attempt even when
                                ' AllowInserts later prevents the insert.
                                LogFile.AddRowMessage(O1.DataRow.Table.TableName & " - Inserting row:", O1.DataRow, 10)
                            End If
                        ElseIf O1.RowState = DataRowState.Modified Then
                            ' Updated rows are logged with the same table-name prefix and the same
                            ' trailing argument of 10 as inserts. As with inserts, the entry is
                            ' written whether or not AllowUpdates permits the update.
                            LogFile.AddRowMessage(O1.DataRow.Table.TableName & " - Updating row:", O1.DataRow, 10)
                        End If

                        ' The chain is tested top to bottom and the first matching TypeOf wins, so
                        ' a derived type must appear before its base. Lookup tables such as
                        ' Company are built on Projects2.PointDataSet and added to a Projects2
                        ' collection. Child records are built from the parent in PObject2 and
                        ' added to that parent's collection. A tag type with no branch is logged
                        ' but neither copied nor descended into.
                        If TypeOf N1.Tag Is Company Then
                            Dim O21 As Company = N1.Tag
                            Dim O22 As Company
                            ' VB's And evaluates both operands, but the result is what matters. An
                            ' Added row copies only when inserts are allowed, and a Modified row
                            ' only when updates are allowed. Added with AllowInserts False reaches
                            ' neither path, so nothing changes.
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                ' The new company belongs to the target data set. Its fields come
                                ' entirely from Copy, and OverwriteIfNull decides how null source
                                ' values are treated.
                                O22 = New Company(Projects2.PointDataSet)
                                O22.Copy(O21, OverwriteIfNull)
                                Projects2.Companies.Add(O22)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                ' On update the existing target company is overwritten in place.
                                ' No new object is created, and companies have no children to
                                ' visit, so there is no recursion.
                                O22 = N2.Tag
                                O22.Copy(O21, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is Project Then
                            ' O22 starts as Nothing so that, when neither the insert nor the
                            ' update path runs, the recursion below hands Nothing down as the
                            ' parent project.
                            Dim O21 As Project = N1.Tag
                            Dim O22 As Project = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                ' A new project is copied and then stamped with DataSourceId
                                ' before it joins Projects2.Projects. Its children can then be
                                ' attached to it during the recursion.
                                O22 = New Project(Projects2.PointDataSet)
                                O22.Copy(O21, OverwriteIfNull)
                                O22.SetDataSource(DataSourceId)
                                Projects2.Projects.Add(O22)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                ' For an update the matched target project is reused. Copy and
                                ' SetDataSource both run before the code-system comparison that
                                ' follows.
                                O22 = N2.Tag
                                O22.Copy(O21, OverwriteIfNull)
                                O22.SetDataSource(DataSourceId)
                                ' Inserted projects are not compared. On update the source and
                                ' target code systems must agree; otherwise this project's
                                ' children are not copied. Under Option Compare Text a string
                                ' comparison here ignores case.
                                If O21.ACodes <> O22.ACodes Then
                                    ' The message language follows the setup value, which is
                                    ' compared case-insensitively, so "dk" also selects the Danish
                                    ' message. The Danish text says the same as the English one.
                                    If GlobalSettings.sys.Setup = "DK" Then
                                        MsgBox("Projekt: " & O21.ProjectNo & " kan ikke synkroniseres, da fra og til projekt benytter forskellige kodesystemer")
                                    Else
                                        MsgBox("Projekt: " & O21.ProjectNo & " cannot be importet, because from and to project uses different code systems")
                                    End If

                                    ' Return leaves only the current recursion level. The
                                    ' remaining siblings at this level and this project's children
                                    ' are skipped, while the caller's loop continues. The values
                                    ' copied into the target project just above remain in place.
                                    Return
                                End If
                            End If
                            ' Descends with the new or matched project as PObject2. Phases,
                            ' documents, aquifers, points, sections and the other project-level
                            ' branches below cast it back to Project.
                            ExportGeoGISGeoGIS(N1, N2, O22)
                        ElseIf TypeOf N1.Tag Is ProjectPhase Then
                            ' A phase expects its parent level to have passed a Project. Any other
                            ' type fails this conversion and ends the level through the handler.
                            Dim O21 As Project = PObject2
                            Dim O22 As ProjectPhase = N1.Tag
                            Dim O23 As ProjectPhase
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                ' The phase is built from its target parent project and then added
                                ' to that project's phase collection. It is copied with the
                                ' two-argument Copy, which takes no key-value flag.
                                O23 = New ProjectPhase(O21)
                                O23.Copy(O22, OverwriteIfNull)
                                O23.SetDataSource(DataSourceId)
                                O21.ProjectPhases.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                ' The existing phase found under the matched node is overwritten,
                                ' and it is stamped with DataSourceId just as an inserted phase
                                ' is.
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is ProjectDocument Then
                            Dim O21 As Project = PObject2
                            Dim O22 As ProjectDocument = N1.Tag
                            ' A document link whose project id or document id equals Guid.Empty is
                            ' neither inserted nor updated. The empty Then block is what skips it.
                            If O22.ProjectId = Guid.Empty OrElse O22.DocumentId = Guid.Empty Then
                            Else
                                Dim O23 As ProjectDocument
                                If O1.RowState = DataRowState.Added And AllowInserts Then
                                    O23 = New ProjectDocument(O21)
                                    ' Project documents pass False as the third Copy argument on
                                    ' both paths. Point-level children below pass NewKeyValues
                                    ' when inserting.
                                    O23.Copy(O22, OverwriteIfNull, False)
                                    O23.SetDataSource(DataSourceId)
                                    O21.ProjectDocuments.Add(O23)
                                ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                    O23 = N2.Tag
                                    O23.Copy(O22, OverwriteIfNull, False)
                                    O23.SetDataSource(DataSourceId)
                                End If
                            End If
                        ElseIf TypeOf N1.Tag Is Aquifer Then
                            ' Aquifers follow the project-child pattern: the parent comes from
                            ' PObject2, False is passed to Copy in both paths, DataSourceId is
                            ' stamped, and there is no recursion.
                            Dim O21 As Project = PObject2
                            Dim O22 As Aquifer = N1.Tag
                            Dim O23 As Aquifer
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New Aquifer(O21)
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                                O21.Aquifers.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is ProjectCondition Then
                            ' Project conditions use the two-argument Copy on both paths.
                            ' Otherwise they follow the same insert and update steps as the other
                            ' project children.
                            Dim O21 As Project = PObject2
                            Dim O22 As ProjectCondition = N1.Tag
                            Dim O23 As ProjectCondition
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New ProjectCondition(O21)
                                O23.Copy(O22, OverwriteIfNull)
                                O23.SetDataSource(DataSourceId)
                                O21.ProjectConditions.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is ProjectPermit Then
                            ' Project permits pass False to Copy when inserting as well as when
                            ' updating, and are stamped with DataSourceId on both paths.
                            Dim O21 As Project = PObject2
                            Dim O22 As ProjectPermit = N1.Tag
                            Dim O23 As ProjectPermit
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New ProjectPermit(O21)
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                                O21.ProjectPermits.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is AnalysisPlanningPoint Then
                            ' Analysis planning points are added to AnalysisPlanningList and,
                            ' unlike most project children, are not stamped with DataSourceId on
                            ' either path.
                            Dim O21 As Project = PObject2
                            Dim O22 As AnalysisPlanningPoint = N1.Tag
                            Dim O23 As AnalysisPlanningPoint
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New AnalysisPlanningPoint(O21)
                                O23.Copy(O22, OverwriteIfNull, False)
                                O21.AnalysisPlanningList.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is ProjectAnalysisAmberValue Then
                            ' Project amber values are also copied without SetDataSource, so the
                            ' data source a record ends up with depends only on what Copy
                            ' transfers.
                            Dim O21 As Project = PObject2
                            Dim O22 As ProjectAnalysisAmberValue = N1.Tag
                            Dim O23 As ProjectAnalysisAmberValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New ProjectAnalysisAmberValue(O21)
                                O23.Copy(O22, OverwriteIfNull, False)
                                O21.ProjectAnalysisAmberValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is ProjectSummary Then
                            ' Project summaries are stamped on both paths. On insert the stamp
                            ' follows Copy.
                            Dim O21 As Project = PObject2
                            Dim O22 As ProjectSummary = N1.Tag
                            Dim O23 As ProjectSummary
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New ProjectSummary(O21)
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                                O21.ProjectSummaries.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                ' In the update path the data source is set before Copy, which
                                ' reverses the order used by the insert path and by the other
                                ' branches.
                                O23.SetDataSource(DataSourceId) 'Ændre DataSource til den aktuelle data source.
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is AlignmentEventType Then
                            ' Alignment event types are a lookup table kept on Projects2, not
                            ' under a project. They are built on the shared point data set and
                            ' have no children to visit.
                            Dim O21 As AlignmentEventType = N1.Tag
                            Dim O22 As AlignmentEventType
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O22 = New AlignmentEventType(Projects2.PointDataSet)
                                O22.Copy(O21, OverwriteIfNull)
                                Projects2.AlignmentEventTypes.Add(O22)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O22 = N2.Tag
                                O22.Copy(O21, OverwriteIfNull)
                            End If

                        ElseIf TypeOf N1.Tag Is PointType Then
                            ' Point types and the lookup branches that follow share one shape. The
                            ' insert path creates the object on Projects2.PointDataSet, copies it
                            ' with OverwriteIfNull and adds it to the matching Projects2
                            ' collection. The update path overwrites the matched target. None of
                            ' these branches recurse.
                            Dim O21 As PointType = N1.Tag
                            Dim O22 As PointType
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O22 = New PointType(Projects2.PointDataSet)
                                O22.Copy(O21, OverwriteIfNull)
                                Projects2.PointTypes.Add(O22)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O22 = N2.Tag
                                O22.Copy(O21, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is PointMethod Then
                            ' Point methods are inserted into Projects2.PointMethods or updated in
                            ' place. They receive no data-source stamp.
                            Dim O21 As PointMethod = N1.Tag
                            Dim O22 As PointMethod
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O22 = New PointMethod(Projects2.PointDataSet)
                                O22.Copy(O21, OverwriteIfNull)
                                Projects2.PointMethods.Add(O22)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O22 = N2.Tag
                                O22.Copy(O21, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is PointPurpose Then
                            ' Point purposes are inserted into Projects2.PointPurposes or updated
                            ' in place, following the lookup-table pattern.
                            Dim O21 As PointPurpose = N1.Tag
                            Dim O22 As PointPurpose
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O22 = New PointPurpose(Projects2.PointDataSet)
                                O22.Copy(O21, OverwriteIfNull)
                                Projects2.PointPurposes.Add(O22)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O22 = N2.Tag
                                O22.Copy(O21, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUse Then
                            ' Point uses are inserted into Projects2.PointUses or updated in
                            ' place, following the lookup-table pattern.
                            Dim O21 As PointUse = N1.Tag
                            Dim O22 As PointUse
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O22 = New PointUse(Projects2.PointDataSet)
                                O22.Copy(O21, OverwriteIfNull)
                                Projects2.PointUses.Add(O22)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O22 = N2.Tag
                                O22.Copy(O21, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is PointAbandonCause Then
                            ' Abandon causes are inserted into Projects2.PointAbandonCauses or
                            ' updated in place, following the lookup-table pattern.
                            Dim O21 As PointAbandonCause = N1.Tag
                            Dim O22 As PointAbandonCause
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O22 = New PointAbandonCause(Projects2.PointDataSet)
                                O22.Copy(O21, OverwriteIfNull)
                                Projects2.PointAbandonCauses.Add(O22)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O22 = N2.Tag
                                O22.Copy(O21, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is PointStatus Then
                            ' Point statuses are inserted into Projects2.PointStatuses or updated
                            ' in place, following the lookup-table pattern.
                            Dim O21 As PointStatus = N1.Tag
                            Dim O22 As PointStatus
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O22 = New PointStatus(Projects2.PointDataSet)
                                O22.Copy(O21, OverwriteIfNull)
                                Projects2.PointStatuses.Add(O22)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O22 = N2.Tag
                                O22.Copy(O21, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is PointCoordinateMethod Then
                            ' Coordinate methods are inserted into
                            ' Projects2.PointCoordinateMethods or updated in place, following the
                            ' lookup-table pattern.
                            Dim O21 As PointCoordinateMethod = N1.Tag
                            Dim O22 As PointCoordinateMethod
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O22 = New PointCoordinateMethod(Projects2.PointDataSet)
                                O22.Copy(O21, OverwriteIfNull)
                                Projects2.PointCoordinateMethods.Add(O22)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O22 = N2.Tag
                                O22.Copy(O21, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUtilities.Point Then
                            ' A point expects a Project as its parent object. O23 starts as
                            ' Nothing, so a blocked insert or update hands Nothing down to the
                            ' point's children.
                            Dim O21 As Project = PObject2
                            Dim O22 As PointUtilities.Point = N1.Tag
                            Dim O23 As PointUtilities.Point = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                ' The point is constructed under the target project with the two
                                ' extra arguments "B" and Nothing. Its key flag passed to Copy is
                                ' False on insert too, unlike the point-level children.
                                O23 = New PointUtilities.Point(O21, "B", Nothing)
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                                O21.Points.Add(O23)
                                ' The event is added only after the point has joined the project's
                                ' collection. The target point thus records that it was copied
                                ' from the source named by DB1.DBShort.
                                O23.AddEvent(500, "Copied from: " & DB1.DBShort)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                                ' An updated point gets an "Updated from" event with the same code
                                ' 500 used for copies and for matched unchanged points.
                                O23.AddEvent(500, "Updated from: " & DB1.DBShort)
                            End If
                            ' Descends with the target point as parent. Strata, samples, intakes,
                            ' logs, tests and the other point-level branches below all cast
                            ' PObject2 to Point.
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is LayerSeries Then
                            ' Layer series are a Projects2-level lookup that, unlike the other
                            ' lookups, has children. Its layers are visited with the new or
                            ' matched series as parent.
                            Dim O21 As LayerSeries = N1.Tag
                            Dim O22 As LayerSeries = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O22 = New LayerSeries(Projects2.PointDataSet)
                                O22.Copy(O21, OverwriteIfNull)
                                Projects2.LayerSeries.Add(O22)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O22 = N2.Tag
                                O22.Copy(O21, OverwriteIfNull)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O22)
                        ElseIf TypeOf N1.Tag Is PointUtilities.Layer Then
                            ' A layer expects a LayerSeries parent and is added to that series'
                            ' Layers collection. It uses the two-argument Copy.
                            Dim O21 As LayerSeries = PObject2
                            Dim O22 As PointUtilities.Layer = N1.Tag
                            Dim O23 As PointUtilities.Layer
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.Layer(O21)
                                O23.Copy(O22, OverwriteIfNull)
                                O21.Layers.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is Interpretation Then
                            ' Interpretations are a Projects2-level lookup. They are inserted into
                            ' Projects2.Interpretations or updated in place, without a data-source
                            ' stamp.
                            Dim O21 As Interpretation = N1.Tag
                            Dim O22 As Interpretation
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O22 = New Interpretation(Projects2.PointDataSet)
                                O22.Copy(O21, OverwriteIfNull)
                                Projects2.Interpretations.Add(O22)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O22 = N2.Tag
                                O22.Copy(O21, OverwriteIfNull)
                            End If

                        ElseIf TypeOf N1.Tag Is CPTCone Then
                            ' CPT cones are a Projects2-level lookup. They are inserted into
                            ' Projects2.CPTCones or updated in place, without a data-source stamp.
                            Dim O21 As CPTCone = N1.Tag
                            Dim O22 As CPTCone
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O22 = New CPTCone(Projects2.PointDataSet)
                                O22.Copy(O21, OverwriteIfNull)
                                Projects2.CPTCones.Add(O22)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O22 = N2.Tag
                                O22.Copy(O21, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUtilities.Stratum Then
                            ' Strata set the pattern for point-level children. The insert path
                            ' passes the form's NewKeyValues setting to Copy, the update path
                            ' always passes False, and both paths stamp DataSourceId.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.Stratum = N1.Tag
                            Dim O23 As PointUtilities.Stratum
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.Stratum(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.Strata.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is FieldLog Then
                            ' Field logs belong to the parent point and follow the point-child
                            ' pattern: NewKeyValues on insert, False on update, stamped on both
                            ' paths.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.FieldLog = N1.Tag
                            Dim O23 As PointUtilities.FieldLog
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.FieldLog(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.FieldLogs.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is HoleDiameter Then
                            ' Hole diameters belong to the parent point and follow the same
                            ' point-child pattern as strata and field logs.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.HoleDiameter = N1.Tag
                            Dim O23 As PointUtilities.HoleDiameter
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.HoleDiameter(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.HoleDiameters.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is Casing Then
                            ' Both O22 and O22x hold the same casing tag. The copies read from
                            ' O22x, and the parent point again comes from PObject2.
                            Dim O22 As PointUtilities.Casing = N1.Tag
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22x As PointUtilities.Casing = N1.Tag
                            Dim O23 As PointUtilities.Casing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.Casing(O21)
                                O23.Copy(O22x, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.Casings.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22x, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUtilities.DrillingObservation Then
                            ' Drilling observations follow the point-child pattern and have no
                            ' children of their own to visit.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.DrillingObservation = N1.Tag
                            Dim O23 As PointUtilities.DrillingObservation = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.DrillingObservation(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.DrillingObservations.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is SampleType Then
                            ' Sample types are a Projects2-level lookup, unlike samples, which
                            ' hang under points. Inserted types join Projects2.SampleTypes.
                            Dim O22x As PointUtilities.SampleType = N1.Tag
                            Dim O23 As PointUtilities.SampleType = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New SampleType(Projects2.PointDataSet)
                                O23.Copy(O22x, OverwriteIfNull)
                                Projects2.SampleTypes.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22x, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUtilities.Sample Then
                            ' A sample is a point child that becomes a parent itself. O23 starts
                            ' as Nothing, and the recursion below passes the target sample to the
                            ' test branches that cast PObject2 to Sample.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.Sample = N1.Tag
                            Dim O23 As PointUtilities.Sample = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.Sample(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.Samples.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is RockClassification Then
                            ' Rock classifications expect a Sample parent and are added to its
                            ' RockClassifications collection. They follow the same key and
                            ' data-source rules as the other sample children.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.RockClassification = N1.Tag
                            Dim O23 As PointUtilities.RockClassification = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.RockClassification(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.RockClassifications.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is ClassificationTest Then
                            ' Classification tests descend again. Their EMM and plasticity values
                            ' are then copied under the new or matched test.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.ClassificationTest = N1.Tag
                            Dim O23 As PointUtilities.ClassificationTest = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.ClassificationTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.ClassificationTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is EMMTestValue Then
                            ' EMM values expect a ClassificationTest parent. As with the other
                            ' value rows under a test, there is no data-source stamp.
                            Dim O21 As PointUtilities.ClassificationTest = PObject2
                            Dim O22 As PointUtilities.EMMTestValue = N1.Tag
                            Dim O23 As PointUtilities.EMMTestValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.EMMTestValue(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.EMMTestValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is PlasticityTestValue Then
                            ' Plasticity values expect a ClassificationTest parent and are copied
                            ' without a data-source stamp.
                            Dim O21 As PointUtilities.ClassificationTest = PObject2
                            Dim O22 As PointUtilities.PlasticityTestValue = N1.Tag
                            Dim O23 As PointUtilities.PlasticityTestValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.PlasticityTestValue(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.PlasticityTestValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is LabVaneTest Then
                            ' Lab vane tests are sample children: NewKeyValues on insert, False on
                            ' update, stamped on both paths, and no recursion.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.LabVaneTest = N1.Tag
                            Dim O23 As PointUtilities.LabVaneTest
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.LabVaneTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.LabVaneTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUtilities.PointLoadTest Then
                            ' Point load tests are sample children that follow the same rules as
                            ' lab vane tests.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.PointLoadTest = N1.Tag
                            Dim O23 As PointUtilities.PointLoadTest
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.PointLoadTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.PointLoadTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUtilities.DSSTest Then
                            ' DSS tests descend so that their DSSTestValue rows are attached under
                            ' the new or matched test.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.DSSTest = N1.Tag
                            Dim O23 As PointUtilities.DSSTest = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.DSSTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.DSSTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is PointUtilities.DSSTestValue Then
                            ' DSS test values expect a DSSTest parent and are copied without a
                            ' data-source stamp.
                            Dim O21 As PointUtilities.DSSTest = PObject2
                            Dim O22 As PointUtilities.DSSTestValue = N1.Tag
                            Dim O23 As PointUtilities.DSSTestValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.DSSTestValue(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.DSSTestValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is UCTData Then
                            ' UCT data descends so that its UCTValue rows are attached under the
                            ' new or matched record. It is added to the parent sample's UCTData
                            ' collection.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.UCTData = N1.Tag
                            Dim O23 As PointUtilities.UCTData = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.UCTData(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.UCTData.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is UCTValue Then
                            ' UCT values expect a UCTData parent and are copied without a
                            ' data-source stamp.
                            Dim O21 As PointUtilities.UCTData = PObject2
                            Dim O22 As PointUtilities.UCTValue = N1.Tag
                            Dim O23 As PointUtilities.UCTValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.UCTValue(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.UCTValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is ShearBoxTest Then
                            ' Shear box tests descend so that their values are attached under the
                            ' new or matched test.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.ShearBoxTest = N1.Tag
                            Dim O23 As PointUtilities.ShearBoxTest = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.ShearBoxTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.ShearBoxTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is ShearBoxTestValue Then
                            ' Shear box values expect a ShearBoxTest parent and are copied without
                            ' a data-source stamp.
                            Dim O21 As PointUtilities.ShearBoxTest = PObject2
                            Dim O22 As PointUtilities.ShearBoxTestValue = N1.Tag
                            Dim O23 As PointUtilities.ShearBoxTestValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.ShearBoxTestValue(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.ShearBoxTestValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUtilities.AbrasionTest Then
                            ' Abrasion tests are sample children with no children of their own to
                            ' visit.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.AbrasionTest = N1.Tag
                            Dim O23 As PointUtilities.AbrasionTest
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.AbrasionTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.AbrasionTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUtilities.BrazilianTest Then
                            ' Brazilian tests are sample children with no children of their own to
                            ' visit.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.BrazilianTest = N1.Tag
                            Dim O23 As PointUtilities.BrazilianTest
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.BrazilianTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.BrazilianTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUtilities.SwellTest Then
                            ' Swell tests are sample children with no children of their own to
                            ' visit.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.SwellTest = N1.Tag
                            Dim O23 As PointUtilities.SwellTest
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.SwellTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.SwellTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUtilities.TriaxialTest Then
                            ' Triaxial data spans three levels. Example: a sample recursion
                            ' reaches this test, the test recursion reaches its stages, and each
                            ' stage recursion reaches its curve values. Each level must pass the
                            ' object the next level expects.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.TriaxialTest = N1.Tag
                            Dim O23 As PointUtilities.TriaxialTest = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.TriaxialTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.TriaxialTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is TriaxialTestStage Then
                            ' Stages expect a TriaxialTest parent and are not stamped with a data
                            ' source. O23 starts as Nothing, so a blocked stage hands Nothing to
                            ' its curve values.
                            Dim O21 As PointUtilities.TriaxialTest = PObject2
                            Dim O22 As PointUtilities.TriaxialTestStage = N1.Tag
                            Dim O23 As PointUtilities.TriaxialTestStage = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.TriaxialTestStage(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.TriaxialTestStages.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is TriaxialTestCurveValue Then
                            ' Curve values expect a TriaxialTestStage parent, not the test itself,
                            ' and are added to that stage's collection.
                            Dim O21 As PointUtilities.TriaxialTestStage = PObject2
                            Dim O22 As PointUtilities.TriaxialTestCurveValue = N1.Tag
                            Dim O23 As PointUtilities.TriaxialTestCurveValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.TriaxialTestCurveValue(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.TriaxialTestCurveValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is ConsolidationTest Then
                            ' Consolidation tests descend so that their curve values are attached
                            ' under the new or matched test.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.ConsolidationTest = N1.Tag
                            Dim O23 As PointUtilities.ConsolidationTest = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.ConsolidationTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.ConsolidationTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is ConsolidationTestCurveValue Then
                            ' Consolidation curve values expect a ConsolidationTest parent and are
                            ' copied without a data-source stamp.
                            Dim O21 As PointUtilities.ConsolidationTest = PObject2
                            Dim O22 As PointUtilities.ConsolidationTestCurveValue = N1.Tag
                            Dim O23 As PointUtilities.ConsolidationTestCurveValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.ConsolidationTestCurveValue(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.ConsolidationTestCurveValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is Fissure Then
                            ' Fissures are sample children and are stamped with DataSourceId on
                            ' both paths.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.Fissure = N1.Tag
                            Dim O23 As PointUtilities.Fissure
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.Fissure(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.Fissures.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is Induration Then
                            ' Indurations are sample children and are stamped with DataSourceId on
                            ' both paths.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.Induration = N1.Tag
                            Dim O23 As PointUtilities.Induration
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.Induration(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.Indurations.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is GrainSize Then
                            ' Grain size data also spans three levels: sample, then grain size,
                            ' then grain size test, then grain size value. Each level descends
                            ' with the object the next one expects.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.GrainSize = N1.Tag
                            Dim O23 As PointUtilities.GrainSize = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.GrainSize(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.GrainSizes.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is GrainSizeTest Then
                            ' Grain size tests expect a GrainSize parent and are not stamped. They
                            ' descend to their values with the new or matched test.
                            Dim O21 As PointUtilities.GrainSize = PObject2
                            Dim O22 As PointUtilities.GrainSizeTest = N1.Tag
                            Dim O23 As PointUtilities.GrainSizeTest = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.GrainSizeTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.GrainSizeTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is GrainSizeValue Then
                            ' Grain size values expect a GrainSizeTest parent and are copied
                            ' without a data-source stamp.
                            Dim O21 As PointUtilities.GrainSizeTest = PObject2
                            Dim O22 As PointUtilities.GrainSizeValue = N1.Tag
                            Dim O23 As PointUtilities.GrainSizeValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.GrainSizeValue(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.GrainSizeValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is Hydrometer Then
                            ' Hydrometers are a Projects2-level lookup, created on the shared
                            ' point data set rather than under a sample.
                            Dim O22 As PointUtilities.Hydrometer = N1.Tag
                            Dim O23 As PointUtilities.Hydrometer
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New Hydrometer(Projects2.PointDataSet)
                                O23.Copy(O22, OverwriteIfNull)
                                Projects2.Hydrometers.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is ProctorTest Then
                            ' Proctor tests descend so that their values are attached under the
                            ' new or matched test.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.ProctorTest = N1.Tag
                            Dim O23 As PointUtilities.ProctorTest = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.ProctorTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.ProctorTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is ProctorTestValue Then
                            ' Proctor values expect a ProctorTest parent and are copied without a
                            ' data-source stamp.
                            Dim O21 As PointUtilities.ProctorTest = PObject2
                            Dim O22 As PointUtilities.ProctorTestValue = N1.Tag
                            Dim O23 As PointUtilities.ProctorTestValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.ProctorTestValue(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.ProctorTestValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is VibrationTest Then
                            ' Vibration tests descend so that their values are attached under the
                            ' new or matched test.
                            Dim O21 As PointUtilities.Sample = PObject2
                            Dim O22 As PointUtilities.VibrationTest = N1.Tag
                            Dim O23 As PointUtilities.VibrationTest = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.VibrationTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.VibrationTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is VibrationTestValue Then
                            ' Vibration values expect a VibrationTest parent and are copied
                            ' without a data-source stamp.
                            Dim O21 As PointUtilities.VibrationTest = PObject2
                            Dim O22 As PointUtilities.VibrationTestValue = N1.Tag
                            Dim O23 As PointUtilities.VibrationTestValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.VibrationTestValue(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.VibrationTestValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is VibrationForm Then
                            ' Vibration forms are a Projects2-level lookup kept in
                            ' Projects2.VibrationForms.
                            Dim O22 As PointUtilities.VibrationForm = N1.Tag
                            Dim O23 As PointUtilities.VibrationForm
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New VibrationForm(Projects2.PointDataSet)
                                O23.Copy(O22, OverwriteIfNull)
                                Projects2.VibrationForms.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is InsituVaneTest Then
                            ' In-situ vane tests hang directly under the point, not under a
                            ' sample, so PObject2 must be a Point here.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.InsituVaneTest = N1.Tag
                            Dim O23 As PointUtilities.InsituVaneTest
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.InsituVaneTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.InsituVaneTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is SPTData Then
                            ' SPT data is added to the point's SPTTests collection and follows the
                            ' point-child key and data-source rules.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.SPTData = N1.Tag
                            Dim O23 As PointUtilities.SPTData
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.SPTData(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.SPTTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is PenetrationTest Then
                            ' Penetration tests are point children, stamped on both paths, with no
                            ' recursion.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.PenetrationTest = N1.Tag
                            Dim O23 As PointUtilities.PenetrationTest
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.PenetrationTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.PenetrationTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is CPTPush Then
                            ' CPT pushes are point children, added to CPTPushes and stamped with
                            ' DataSourceId on both paths.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.CPTPush = N1.Tag
                            Dim O23 As PointUtilities.CPTPush
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.CPTPush(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.CPTPushes.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is CPTData Then
                            ' CPT data rows expect a CPTPush parent and are copied without a
                            ' data-source stamp.
                            Dim O21 As PointUtilities.CPTPush = PObject2
                            Dim O22 As PointUtilities.CPTData = N1.Tag
                            Dim O23 As PointUtilities.CPTData
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.CPTData(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.CPTData.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is DPTData Then
                            ' DPT data also expects a CPTPush parent and is kept in that push's
                            ' DPTData collection, next to the CPT data.
                            Dim O21 As PointUtilities.CPTPush = PObject2
                            Dim O22 As PointUtilities.DPTData = N1.Tag
                            Dim O23 As PointUtilities.DPTData
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.DPTData(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.DPTData.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUtilities.GLog Then
                            ' Geophysical logs are point children, added to GLogs and stamped on
                            ' both paths.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.GLog = N1.Tag
                            Dim O23 As PointUtilities.GLog
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.GLog(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.GLogs.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUtilities.GLogValue Then
                            ' Log values expect a GLog parent and are copied without a data-source
                            ' stamp.
                            Dim O21 As PointUtilities.GLog = PObject2
                            Dim O22 As PointUtilities.GLogValue = N1.Tag
                            Dim O23 As PointUtilities.GLogValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.GLogValue(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.GLogValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUtilities.GLogFeature Then
                            ' Log features also expect a GLog parent but, unlike log values, are
                            ' stamped with DataSourceId.
                            Dim O21 As PointUtilities.GLog = PObject2
                            Dim O22 As PointUtilities.GLogFeature = N1.Tag
                            Dim O23 As PointUtilities.GLogFeature
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.GLogFeature(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.GLogFeatures.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is Intake Then
                            ' Intakes descend so that water levels, measuring points, pumping
                            ' tests and grouting are attached under the new or matched intake.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.Intake = N1.Tag
                            Dim O23 As PointUtilities.Intake = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.Intake(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.Intakes.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is WaterLevelMP Then
                            ' Measuring points expect an Intake parent and are stamped with
                            ' DataSourceId on both paths.
                            Dim O21 As PointUtilities.Intake = PObject2
                            Dim O22 As PointUtilities.WaterLevelMP = N1.Tag
                            Dim O23 As PointUtilities.WaterLevelMP
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.WaterLevelMP(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.WaterLevelMPs.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is WaterLevelAmberValue Then
                            ' Water-level amber values expect an Intake parent and are stamped on
                            ' both paths, unlike the project and analysis amber values.
                            Dim O21 As PointUtilities.Intake = PObject2
                            Dim O22 As PointUtilities.WaterLevelAmberValue = N1.Tag
                            Dim O23 As PointUtilities.WaterLevelAmberValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.WaterLevelAmberValue(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.WaterLevelAmberValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is PumpingTest Then
                            ' Pumping tests expect an Intake parent and follow the child pattern
                            ' with a data-source stamp.
                            Dim O21 As PointUtilities.Intake = PObject2
                            Dim O22 As PointUtilities.PumpingTest = N1.Tag
                            Dim O23 As PointUtilities.PumpingTest
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.PumpingTest(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.PumpingTests.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is WaterLevel Then
                            ' Water levels expect an Intake parent and follow the child pattern
                            ' with a data-source stamp.
                            Dim O21 As PointUtilities.Intake = PObject2
                            Dim O22 As PointUtilities.WaterLevel = N1.Tag
                            Dim O23 As PointUtilities.WaterLevel
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.WaterLevel(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.WaterLevels.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is IntakeAbandonGrout Then
                            ' Abandonment grouting rows expect an Intake parent and are kept in
                            ' its IntakeAbandonGrouting collection.
                            Dim O21 As PointUtilities.Intake = PObject2
                            Dim O22 As PointUtilities.IntakeAbandonGrout = N1.Tag
                            Dim O23 As PointUtilities.IntakeAbandonGrout
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.IntakeAbandonGrout(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.IntakeAbandonGrouting.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is WaterVolume Then
                            ' Water volumes hang under the point, not the intake, so PObject2 must
                            ' be a Point here.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.WaterVolume = N1.Tag
                            Dim O23 As PointUtilities.WaterVolume
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.WaterVolume(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.WaterVolumes.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is PointPermit Then
                            ' Point permits pass False to Copy even when inserting, unlike the
                            ' other point children, which pass NewKeyValues.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.PointPermit = N1.Tag
                            Dim O23 As PointUtilities.PointPermit
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.PointPermit(O21)
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                                O21.PointPermits.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is BackFillMaterial Then
                            ' Backfill materials are a Projects2-level lookup. Backfill rows, by
                            ' contrast, hang under a point.
                            Dim O22 As PointUtilities.BackFillMaterial = N1.Tag
                            Dim O23 As PointUtilities.BackFillMaterial
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New BackFillMaterial(Projects2.PointDataSet)
                                O23.Copy(O22, OverwriteIfNull)
                                Projects2.BackFillMaterials.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                            End If

                        ElseIf TypeOf N1.Tag Is BackFill Then
                            ' Backfill rows are point children and are stamped with DataSourceId
                            ' on both paths.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.BackFill = N1.Tag
                            Dim O23 As PointUtilities.BackFill
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.BackFill(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.BackFills.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is AnalysisAmberValue Then
                            ' Analysis amber values under a point are copied without a data-source
                            ' stamp on either path.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.AnalysisAmberValue = N1.Tag
                            Dim O23 As PointUtilities.AnalysisAmberValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.AnalysisAmberValue(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.AnalysisAmberValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is AnalysisSample Then
                            ' Analysis samples descend so that their values and remarks are
                            ' attached under the new or matched sample.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.AnalysisSample = N1.Tag
                            Dim O23 As PointUtilities.AnalysisSample = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.AnalysisSample(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.AnalysisSamples.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is AnalysisValue Then
                            ' Analysis values expect an AnalysisSample parent and are copied
                            ' without a data-source stamp.
                            Dim O21 As PointUtilities.AnalysisSample = PObject2
                            Dim O22 As PointUtilities.AnalysisValue = N1.Tag
                            Dim O23 As PointUtilities.AnalysisValue
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.AnalysisValue(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.AnalysisValues.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is AnalysisRemark Then
                            ' Analysis remarks expect an AnalysisSample parent and are copied
                            ' without a data-source stamp.
                            Dim O21 As PointUtilities.AnalysisSample = PObject2
                            Dim O22 As PointUtilities.AnalysisRemark = N1.Tag
                            Dim O23 As PointUtilities.AnalysisRemark
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.AnalysisRemark(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.AnalysisRemarks.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is AnalysisParameter Then
                            ' Analysis parameters are a Projects2-level lookup kept in
                            ' Projects2.AnalysisParameters.
                            Dim O22 As PointUtilities.AnalysisParameter = N1.Tag
                            Dim O23 As PointUtilities.AnalysisParameter
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.AnalysisParameter(Projects2.PointDataSet)
                                O23.Copy(O22, OverwriteIfNull)
                                Projects2.AnalysisParameters.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is AnalysisMethod Then
                            ' Analysis methods are a Projects2-level lookup kept in
                            ' Projects2.AnalysisMethods.
                            Dim O22 As PointUtilities.AnalysisMethod = N1.Tag
                            Dim O23 As PointUtilities.AnalysisMethod
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.AnalysisMethod(Projects2.PointDataSet)
                                O23.Copy(O22, OverwriteIfNull)
                                Projects2.AnalysisMethods.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                            End If


                        ElseIf TypeOf N1.Tag Is Document Then
                            ' Documents under a point descend so that their items and revisions
                            ' are attached under the new or matched document.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.Document = N1.Tag
                            Dim O23 As PointUtilities.Document = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.Document(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.Documents.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is DocumentItem Then
                            ' Document items expect a Document parent and are copied without a
                            ' data-source stamp.
                            Dim O21 As PointUtilities.Document = PObject2
                            Dim O22 As PointUtilities.DocumentItem = N1.Tag
                            Dim O23 As PointUtilities.DocumentItem
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.DocumentItem(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.DocumentItems.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is DocumentRevision Then
                            ' Document revisions expect a Document parent and are copied without a
                            ' data-source stamp.
                            Dim O21 As PointUtilities.Document = PObject2
                            Dim O22 As PointUtilities.DocumentRevision = N1.Tag
                            Dim O23 As PointUtilities.DocumentRevision
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.DocumentRevision(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.DocumentRevisions.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is PointEvent Then
                            ' These are the source point's own events, copied as records. A target
                            ' point inserted above has already received its "Copied from" event
                            ' before its children are visited.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.PointEvent = N1.Tag
                            Dim O23 As PointUtilities.PointEvent
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.PointEvent(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.PointEvents.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is CPTSetting Then
                            ' A project holds a single CPT setting. The insert path assigns the
                            ' new object to the property instead of adding it to a collection, so
                            ' any setting already held there is replaced.
                            Dim O21 As PointUtilities.Project = PObject2
                            Dim O22 As PointUtilities.CPTSetting = N1.Tag
                            Dim O23 As PointUtilities.CPTSetting
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.CPTSetting(O21)
                                O23.Copy(O22, OverwriteIfNull)
                                O23.SetDataSource(DataSourceId)
                                O21.CPTSetting = O23
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is PointUtilities.CPTAcceptanceCriterion Then
                            ' The acceptance criterion is likewise a single project property,
                            ' replaced on insert rather than appended.
                            Dim O21 As PointUtilities.Project = PObject2
                            Dim O22 As PointUtilities.CPTAcceptanceCriterion = N1.Tag
                            Dim O23 As PointUtilities.CPTAcceptanceCriterion
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.CPTAcceptanceCriterion(O21)
                                O23.Copy(O22, OverwriteIfNull)
                                O23.SetDataSource(DataSourceId)
                                O21.CPTAcceptanceCriterion = O23
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is PointSummary Then
                            ' Point summaries follow the point-child pattern. O23 starts as
                            ' Nothing even though this branch does not recurse.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointSummary = N1.Tag
                            Dim O23 As PointSummary = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointSummary(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O23.SetDataSource(DataSourceId)
                                O21.PointSummaries.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                                O23.SetDataSource(DataSourceId)
                            End If
                        ElseIf TypeOf N1.Tag Is AnalysisPlanning Then
                            ' Analysis planning under a point descends so that its planning groups
                            ' are attached under the new or matched record.
                            Dim O21 As PointUtilities.Point = PObject2
                            Dim O22 As PointUtilities.AnalysisPlanning = N1.Tag
                            Dim O23 As PointUtilities.AnalysisPlanning = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.AnalysisPlanning(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.AnalysisPlannings.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is AnalysisPlanningGroup Then
                            ' Planning groups expect an AnalysisPlanning parent and are copied
                            ' without a data-source stamp.
                            Dim O21 As PointUtilities.AnalysisPlanning = PObject2
                            Dim O22 As PointUtilities.AnalysisPlanningGroup = N1.Tag
                            Dim O23 As PointUtilities.AnalysisPlanningGroup = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New PointUtilities.AnalysisPlanningGroup(O21)
                                O23.Copy(O22, OverwriteIfNull, NewKeyValues)
                                O21.AnalysisPlanningGroups.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull, False)
                            End If
                        ElseIf TypeOf N1.Tag Is Section Then
                            ' Sections belong to the project and descend to their section points.
                            ' They use the two-argument Copy and no data-source stamp.
                            Dim O21 As Project = PObject2
                            Dim O22 As Section = N1.Tag
                            Dim O23 As Section = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New Section(O21)
                                O23.Copy(O22, OverwriteIfNull)
                                O21.Sections.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is SectionPoint Then
                            ' Section points expect a Section parent and are added to its
                            ' SectionPoints collection.
                            Dim O21 As Section = PObject2
                            Dim O22 As SectionPoint = N1.Tag
                            Dim O23 As SectionPoint
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New SectionPoint(O21)
                                O23.Copy(O22, OverwriteIfNull)
                                O21.SectionPoints.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is Area Then
                            ' Areas are project children stamped with DataSourceId. They descend
                            ' so that their vertices are attached under the new or matched area.
                            Dim O21 As Project = PObject2
                            Dim O22 As Area = N1.Tag
                            Dim O23 As Area = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New Area(O21)
                                O23.Copy(O22, OverwriteIfNull)
                                O23.SetDataSource(DataSourceId)
                                O21.Areas.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is AreaVertex Then
                            ' Area vertices expect an Area parent and use the two-argument Copy.
                            Dim O21 As Area = PObject2
                            Dim O22 As AreaVertex = N1.Tag
                            Dim O23 As AreaVertex
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New AreaVertex(O21)
                                O23.Copy(O22, OverwriteIfNull)
                                O21.AreaVertices.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is Construction Then
                            ' Constructions are project children stamped with DataSourceId. They
                            ' descend so that their vertices follow.
                            Dim O21 As Project = PObject2
                            Dim O22 As Construction = N1.Tag
                            Dim O23 As Construction = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New Construction(O21)
                                O23.Copy(O22, OverwriteIfNull)
                                O23.SetDataSource(DataSourceId)
                                O21.Constructions.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is ConstructionVertex Then
                            ' Construction vertices expect a Construction parent and use the
                            ' two-argument Copy.
                            Dim O21 As Construction = PObject2
                            Dim O22 As ConstructionVertex = N1.Tag
                            Dim O23 As ConstructionVertex
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New ConstructionVertex(O21)
                                O23.Copy(O22, OverwriteIfNull)
                                O21.ConstructionVertices.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is Alignment Then
                            ' Alignments are project children stamped with DataSourceId. They
                            ' descend so that both their vertices and their events are attached
                            ' under the new or matched alignment.
                            Dim O21 As Project = PObject2
                            Dim O22 As Alignment = N1.Tag
                            Dim O23 As Alignment = Nothing
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New Alignment(O21)
                                O23.Copy(O22, OverwriteIfNull)
                                O23.SetDataSource(DataSourceId)
                                O21.Alignments.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                                O23.SetDataSource(DataSourceId)
                            End If
                            ExportGeoGISGeoGIS(N1, N2, O23)
                        ElseIf TypeOf N1.Tag Is AlignmentVertex Then
                            ' Alignment vertices expect an Alignment parent and are added to its
                            ' AlignmentVertices collection.
                            Dim O21 As Alignment = PObject2
                            Dim O22 As AlignmentVertex = N1.Tag
                            Dim O23 As AlignmentVertex
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New AlignmentVertex(O21)
                                O23.Copy(O22, OverwriteIfNull)
                                O21.AlignmentVertices.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                            End If
                        ElseIf TypeOf N1.Tag Is AlignmentEvent Then
                            ' Alignment events expect an Alignment parent. Their types come from
                            ' the separate Projects2-level AlignmentEventType lookup handled
                            ' earlier.
                            Dim O21 As Alignment = PObject2
                            Dim O22 As AlignmentEvent = N1.Tag
                            Dim O23 As AlignmentEvent
                            If O1.RowState = DataRowState.Added And AllowInserts Then
                                O23 = New AlignmentEvent(O21)
                                O23.Copy(O22, OverwriteIfNull)
                                O21.AlignmentEvents.Add(O23)
                            ElseIf O1.RowState = DataRowState.Modified And AllowUpdates Then
                                O23 = N2.Tag
                                O23.Copy(O22, OverwriteIfNull)
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' The full exception text is shown and not rethrown. The caller resumes with its next
            ' sibling, so one bad node stops only the level it belongs to.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
