' Pushes the checked items of the GeoGIS tree into the Jupiter database by walking the tree
' recursively, one level per call. Each checked node's Tag is a PointObject, and its RowState
' picks the action. Unchanged nodes are only descended into. Added nodes create new Jupiter
' records. Modified nodes update the record held on the matching Jupiter tree node. Parent records
' (locality, borehole, sample site, intake) are built and saved around a recursive call, so child
' rows are first queued into the parent's arrays and then sent by the parent's later saves.
' Form-level state ties the levels together: the valid point-type lists set per project, and the
' JBorehole2 and SampleSite2 fields.
Option Compare Text

Imports System.Net.Mail
Imports devDept.Geometry
Imports DBUtilities
Imports DMPUtilities
Imports JupiterUtilities2
Imports JupiterUtilities2.BBoringProd20
Imports JupiterUtilities2.BTerrainProd20
Imports KortforsyningenUtilities
Imports MetaDataUtilities2
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.FileIO
Imports PointUtilities
Imports ProjectionUtilities
Imports SharpMap.CoordinateSystems
Imports SharpMap.CoordinateSystems.Transformations
Imports SharpMap.Data.Providers
Imports Telerik.WinControls.UI
Imports Utilities

Partial Public Class FormSynchronize
    Inherits RadForm

#Region "Export to Jupiter2020"

#Region "GeoGIS Export from GeoGIS Tree"

    ''' <summary>
    ''' Exports the checked children of PNode1 and recurses into their subtrees. PNode2 is the
    ''' Jupiter tree node matching PNode1, or Nothing. PObject2 is the JupiterObject wrapping the
    ''' parent's Jupiter record, which child branches test for Locality, JBorehole or intake before
    ''' filling it. Any exception ends only this call through the Catch, and the caller then goes on
    ''' with its next sibling.
    ''' </summary>
    Private Sub ExportGeoGISJupiter(ByVal PNode1 As RadTreeNode, ByVal PNode2 As RadTreeNode, PObject2 As Object)
        ' Collects error text from the Jupiter save calls. Each save is followed by a non-empty
        ' check that writes the text to the log, so a save error is logged rather than stopping
        ' the export.
        Dim sErrors As String = ""

        Dim bTrain As Boolean

        ' A connection string containing "test" in any casing turns on the train flag, which is
        ' passed to every Jupiter object constructed in this method.
        bTrain = (DB2.DBConnect.ToLower.Contains("test"))

        Try
            Dim tNewNode2 As RadTreeNode
            Dim xValue As PointObject

            For Each tNode1 In PNode1.Nodes

                ' Unchecked nodes are skipped together with their whole subtree, because recursion
                ' only starts from checked nodes.
                If tNode1.Checked Then

                    ' The Tag is converted implicitly. A grouping node carries no object and
                    ' yields Nothing. A Tag of another type raises an exception, which the Catch
                    ' reports.
                    xValue = tNode1.Tag

                    If IsNothing(xValue) Then

                        ' A node without an object only groups others, so the walk passes through
                        ' it without moving on the Jupiter side. PObject2 is kept when there is no
                        ' matching Jupiter node; otherwise that node's own Tag becomes the parent
                        ' object.
                        If IsNothing(PNode2) Then
                            ExportGeoGISJupiter(tNode1, PNode2, PObject2)
                        Else
                            ExportGeoGISJupiter(tNode1, PNode2, PNode2.Tag)
                        End If

                    ElseIf xValue.RowState = DataRowState.Unchanged Then

                        ' Unchanged rows write nothing, but their children may still be added or
                        ' modified. The matching node in the Jupiter tree is therefore looked up
                        ' and its Tag is handed down as the parent record.
                        tNewNode2 = FindJupiterNode(DBTree2, tNode1)

                        ExportGeoGISJupiter(tNode1, tNewNode2, tNewNode2.Tag)

                    ElseIf xValue.RowState = DataRowState.Added Or xValue.RowState = DataRowState.Modified Then

                        ' For both added and modified rows the matching Jupiter node is looked up.
                        ' Modified branches read the existing record from its Tag, and the node is
                        ' passed into the recursion so grandchildren can reach theirs.
                        tNewNode2 = FindJupiterNode(DBTree2, tNode1)

                        If TypeOf xValue Is PointUtilities.Project Then

                            Dim xProject As PointUtilities.Project = xValue
                            Dim xLocality As New JupiterUtilities2.Locality

                            ' The valid borehole and sample-site point types come from this
                            ' project's setup and are stored in form fields. Every point and
                            ' intake reached by the recursion below is therefore classified
                            ' against this project's lists.
                            sValidBoreholePointTypes = FormSynchronize2.ValidBoreholePointTypes(Projects1, xProject.Setup)
                            sValidSampleSitePointTypes = FormSynchronize2.ValidSampleSitePointTypes(Projects1, xProject.Setup)

                            If xValue.RowState = DataRowState.Added Then

                                LogFile.AddMessage("Exporting project: " + xProject.ProjectNo + " - Dataowner: " + nz(xProject.DataOwner, DataOwner))

                                ' A Locality is constructed from the project's Jupiter id and
                                ' project id plus the credentials and train flag. It is filled
                                ' from the project and saved once before its children are visited.
                                xLocality = New JupiterUtilities2.Locality(xProject.JupiterId, xProject.ProjectId, DB2.DBUsername, DB2.DBPassword, bTrain)
                                xProject.SaveToJupiter(xLocality.LocalityContent, DataOwner)
                                xLocality.Save(sErrors)
                                If sErrors <> "" Then
                                    LogFile.AddErrorMessage("Jupiter Error - Locality: " & sErrors)
                                End If

                                ' Children are exported before the link lists below are built. Any
                                ' new borehole or sample site among this project's child nodes
                                ' therefore already has its PublicNo or JupiterId when the points
                                ' loop reads them.
                                ExportGeoGISJupiter(tNode1, tNewNode2, New JupiterUtilities2.JupiterObject(xLocality))

                                ' The locality id read after the save is copied to the project and
                                ' stored with the project's Save.
                                xProject.JupiterId = xLocality.LocalityId
                                xProject.Save()

                            ElseIf xValue.RowState = DataRowState.Modified Then

                                ' A modified project reuses the Locality held by the matching
                                ' Jupiter node. It overwrites that locality's content from the
                                ' project and then recurses the same way as for a new project.
                                xLocality = CType(tNewNode2.Tag, JupiterUtilities2.JupiterObject).Item

                                xProject.SaveToJupiter(xLocality.LocalityContent, DataOwner)

                                ExportGeoGISJupiter(tNode1, tNewNode2, New JupiterUtilities2.JupiterObject(xLocality))

                                xProject.Save()

                            End If

                            ' Links points to the locality by queueing their numbers in the
                            ' locality's added arrays. Only points missing from the locality's
                            ' current lists are queued, and inactive points are left out when
                            ' ActivePointsOnly is set.
                            For Each xPoint In xProject.Points

                                If ActivePointsOnly = True And Not xPoint.Active Then
                                    Continue For
                                End If

                                ' Point types are matched as whole entries by searching for
                                ' ",type,", so a list needs commas at both ends for its first and
                                ' last types to match. Under Option Compare Text this InStr
                                ' ignores case.
                                If InStr(sValidBoreholePointTypes, "," & xPoint.PointType & ",") > 0 Then

                                    ' Boreholes are linked by public number, so a point with an
                                    ' empty PublicNo is not linked.
                                    If xPoint.PublicNo <> "" Then
                                        If IsNothing(xLocality.LocalityContent.borholeNos) OrElse Not xLocality.LocalityContent.borholeNos.Contains(xPoint.PublicNo) Then

                                            ' The array grows by one with ReDim Preserve: with no
                                            ' array the new slot is index 0, otherwise it is
                                            ' Count. For example, two queued numbers give slot 2
                                            ' of a three-element array. The same growth pattern is
                                            ' used for every queued array below.
                                            Dim nIndex As Integer
                                            If IsNothing(xLocality.BoreholeNosAdded) Then
                                                nIndex = 0
                                            Else
                                                nIndex = xLocality.BoreholeNosAdded.Count
                                            End If

                                            ReDim Preserve xLocality.BoreholeNosAdded(nIndex)
                                            xLocality.BoreholeNosAdded(nIndex) = xPoint.PublicNo

                                        End If

                                    End If

                                ElseIf InStr(sValidSampleSitePointTypes, "," & xPoint.PointType & ",") > 0 Then

                                    ' Sample sites are linked by JupiterId, so a point whose id is
                                    ' 0 or less is not linked.
                                    If xPoint.JupiterId > 0 Then

                                        If IsNothing(xLocality.LocalityContent.sampleSiteIds) OrElse Not xLocality.LocalityContent.sampleSiteIds.Contains(xPoint.JupiterId) Then

                                            Dim nIndex As Integer
                                            If IsNothing(xLocality.SampleSiteIdsAdded) Then
                                                nIndex = 0
                                            Else
                                                nIndex = xLocality.SampleSiteIdsAdded.Count
                                            End If

                                            ReDim Preserve xLocality.SampleSiteIdsAdded(nIndex)
                                            xLocality.SampleSiteIdsAdded(nIndex) = xPoint.JupiterId

                                        End If

                                    End If

                                End If

                            Next

                            ' The locality is saved after the points loop has filled the added
                            ' arrays. For a new project this is its second save.
                            xLocality.Save(sErrors)
                            If sErrors <> "" Then
                                LogFile.AddErrorMessage("Jupiter Error - Locality: " & sErrors)
                            End If

                            ' SaveDocuments runs after the recursion, during which added project
                            ' documents were appended to the locality's Documents array.
                            xLocality.SaveDocuments(sErrors)
                            If sErrors <> "" Then
                                LogFile.AddErrorMessage("Jupiter Error - Documents: " & sErrors)
                            End If

                        ElseIf TypeOf xValue Is PointUtilities.Point Then

                            ' A point must sit under a parent object wrapping a Locality. Any
                            ' other parent makes this conversion throw, and the Catch ends the
                            ' call.
                            Dim xLocality As JupiterUtilities2.Locality = CType(PObject2, JupiterUtilities2.JupiterObject).Item
                            Dim xPoint As PointUtilities.Point = xValue

                            LogFile.AddMessage("Exporting point: " + xPoint.Project.ProjectNo + " > " + nz(xPoint.PublicNo, xPoint.PointNo) + " (" + xPoint.PointType + ")")

                            ' Each point advances the progress display by one before the abort
                            ' flag is read. Exit Sub leaves only this call, but callers keep
                            ' looping and every later point checks the flag again. Later project
                            ' nodes are still processed.
                            cFormMain.ProgressIncrement("Exporting: " + xPoint.Project.ProjectNo + " > " + nz(xPoint.PublicNo, xPoint.PointNo), 1)
                            If cFormMain.Abort Then Exit Sub

                            CheckGeoGISJupiterPointUpdates(tNode1)

                            If xValue.RowState = DataRowState.Added Then

                                If InStr(sValidBoreholePointTypes, "," & xPoint.PointType & ",") > 0 Then 'Borehole Point

                                    ' Clearing PublicNo means the JBorehole is constructed without
                                    ' an existing number. The number held by the borehole after
                                    ' its first save is copied back to the point.
                                    xPoint.PublicNo = ""

                                    ' The new borehole goes into the form field JBorehole2 rather
                                    ' than a local. The Document and WaterLevel branches reached
                                    ' through the recursion append to JBorehole2 directly, so it
                                    ' must hold this borehole until its second save.
                                    JBorehole2 = New JupiterUtilities2.JBorehole(xPoint.PublicNo, DB2.DBUsername, DB2.DBPassword, bTrain)
                                    xPoint.SaveToJupiter(JBorehole2.ContentStruktur, DataOwner)
                                    JBorehole2.Save(sErrors)
                                    If sErrors <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - Borehole: " & sErrors)
                                    End If

                                    xPoint.PublicNo = JBorehole2.BoreholeNo
                                    ' UpdateRow stores the assigned borehole number on the point
                                    ' before the children are converted.
                                    xPoint.UpdateRow()

                                    ' During the recursion, children such as intakes, backfill,
                                    ' samples and documents queue their data into this borehole's
                                    ' arrays. The following Save sends the borehole again with
                                    ' those additions.
                                    ExportGeoGISJupiter(tNode1, tNewNode2, New JupiterUtilities2.JupiterObject(JBorehole2))

                                    JBorehole2.Save(sErrors)
                                    If sErrors <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - Borehole: " & sErrors)
                                    End If

                                    ' Event 510 is recorded when PointsOnly is set and 520
                                    ' otherwise. The same pair is used in every point branch.
                                    If PointsOnly Then
                                        xPoint.AddEvent(510, "Exported to Jupiter as Borehole:" & xPoint.PublicNo)
                                    Else
                                        xPoint.AddEvent(520, "Exported to Jupiter as Borehole:" & xPoint.PublicNo)
                                    End If

                                    ' Report file ids are copied to the point's documents by
                                    ' position, which relies on the Document branch appending
                                    ' reports in the same order as the point's documents. If the
                                    ' counts differ, for instance when one document was unchanged
                                    ' and so not appended, no ids are copied. Example: 3 documents
                                    ' and 3 reports map report 0 to document 0, report 1 to
                                    ' document 1, and so on.
                                    If Not IsNothing(JBorehole2.BoreholeReports) AndAlso JBorehole2.BoreholeReports.Length = xPoint.Documents.Count Then
                                        For j As Integer = 0 To xPoint.Documents.Count - 1
                                            xPoint.Documents(j).JupiterId = JBorehole2.BoreholeReports(j).fileId
                                            xPoint.Documents(j).UpdateRow()
                                        Next
                                    End If

                                ElseIf InStr(sValidSampleSitePointTypes, "," & xPoint.PointType & ",") > 0 Then

                                    ' The sample-site id is zeroed before being passed to the
                                    ' constructor, so the new SampleSite is built with id 0. The
                                    ' id read after its first save is then copied to the point.
                                    SampleSite2.SampleSiteId = 0
                                    SampleSite2 = New JupiterUtilities2.SampleSite(SampleSite2.SampleSiteId, DB2.DBUsername, DB2.DBPassword, bTrain)
                                    xPoint.SaveToJupiter(SampleSite2.SampleSiteContent, DataOwner)
                                    SampleSite2.Save(sErrors)
                                    If sErrors <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - SampleSite: " & sErrors)
                                    End If

                                    xPoint.JupiterId = SampleSite2.SampleSiteId
                                    xPoint.UpdateRow()

                                    ' The recursion runs between the first save, which fixes the
                                    ' id stored on the point, and a second save of the same site.
                                    ExportGeoGISJupiter(tNode1, tNewNode2, New JupiterUtilities2.JupiterObject(SampleSite2))

                                    SampleSite2.Save(sErrors)
                                    If sErrors <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - SampleSite: " & sErrors)
                                    End If

                                    If PointsOnly Then
                                        xPoint.AddEvent(510, "Exported to Jupiter as SampleSite:" & xPoint.JupiterId.ToString)
                                    Else
                                        xPoint.AddEvent(520, "Exported to Jupiter as SampleSite:" & xPoint.JupiterId.ToString)
                                    End If

                                End If

                            ElseIf xValue.RowState = DataRowState.Modified Then

                                If InStr(sValidBoreholePointTypes, "," & xPoint.PointType & ",") > 0 Then 'Borehole Point

                                    ' A modified borehole reuses the JBorehole held by the
                                    ' matching Jupiter node. It is placed in JBorehole2 so the
                                    ' children reached below append to it.
                                    JBorehole2 = CType(tNewNode2.Tag, JupiterUtilities2.JupiterObject).Item

                                    ' UpdateCoordinatesOnly limits the write to the coordinates.
                                    ' Otherwise the full point data and the data owner are
                                    ' written.
                                    If UpdateCoordinatesOnly Then
                                        xPoint.SaveToJupiterCoordinates(JBorehole2.ContentStruktur)
                                    Else
                                        xPoint.SaveToJupiter(JBorehole2.ContentStruktur, DataOwner)
                                    End If
                                    ' The geology list is cleared before the recursion because the
                                    ' Sample branch appends each added or modified sample to it,
                                    ' numbering them by array position. Without the clear, those
                                    ' samples would be appended after the layers already loaded.
                                    JBorehole2.Geology.lithSamp = Nothing

                                    LogFile.AddMessage("Converting Borehole: " & JBorehole2.BoreholeNo)
                                    ExportGeoGISJupiter(tNode1, tNewNode2, New JupiterUtilities2.JupiterObject(JBorehole2))

                                    LogFile.AddMessage("Saving Borehole: " & JBorehole2.BoreholeNo)
                                    ' After the recursion the borehole, its queued water levels
                                    ' and its reports are saved in three separate calls, each
                                    ' logging its own errors.
                                    JBorehole2.Save(sErrors)
                                    If sErrors <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - Borehole: " & sErrors)
                                    End If

                                    JBorehole2.SaveWatLevel(sErrors)
                                    If sErrors <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - Borehole: " & sErrors)
                                    End If

                                    JBorehole2.SaveReports(sErrors)
                                    If sErrors <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - Borehole: " & sErrors)
                                    End If

                                    If PointsOnly Then
                                        xPoint.AddEvent(510, "Jupiter Database Updated")
                                    Else
                                        xPoint.AddEvent(520, "Jupiter Database Updated")
                                    End If

                                    If Not IsNothing(JBorehole2.BoreholeReports) AndAlso JBorehole2.BoreholeReports.Length = xPoint.Documents.Count Then
                                        For j As Integer = 0 To xPoint.Documents.Count - 1
                                            xPoint.Documents(j).JupiterId = JBorehole2.BoreholeReports(j).fileId
                                            xPoint.Documents(j).UpdateRow()
                                        Next
                                    End If

                                ElseIf InStr(sValidSampleSitePointTypes, "," & xPoint.PointType & ",") > 0 Then 'SampleSite

                                    ' A modified sample site comes from the matching Jupiter
                                    ' node's Tag. Its content is rewritten, its children are
                                    ' visited, and then it is saved once.
                                    SampleSite2 = CType(tNewNode2.Tag, JupiterUtilities2.JupiterObject).Item

                                    LogFile.AddMessage("Converting SampleSite: " & SampleSite2.SampleSiteId)
                                    If UpdateCoordinatesOnly Then
                                        xPoint.SaveToJupiterCoordinates(SampleSite2.SampleSiteContent)
                                    Else
                                        xPoint.SaveToJupiter(SampleSite2.SampleSiteContent, DataOwner)
                                    End If
                                    ExportGeoGISJupiter(tNode1, tNewNode2, New JupiterUtilities2.JupiterObject(SampleSite2))

                                    LogFile.AddMessage("Saving SampleSite: " & SampleSite2.SampleSiteId)
                                    SampleSite2.Save(sErrors)

                                    If PointsOnly Then
                                        xPoint.AddEvent(510, "Jupiter Database Updated")
                                    Else
                                        xPoint.AddEvent(520, "Jupiter Database Updated")
                                    End If

                                    If sErrors <> "" Then
                                        LogFile.AddErrorMessage("Jupiter Error - SampleSite: " & sErrors)
                                    End If

                                End If

                            End If

                        ElseIf TypeOf xValue Is PointUtilities.HoleDiameter Then

                            If TypeOf CType(PObject2, JupiterUtilities2.JupiterObject).Item Is JupiterUtilities2.JBorehole Then

                            End If

                        ElseIf TypeOf xValue Is PointUtilities.Casing Then

                            If TypeOf CType(PObject2, JupiterUtilities2.JupiterObject).Item Is JupiterUtilities2.JBorehole Then

                            End If

                        ElseIf TypeOf xValue Is PointUtilities.Intake Then

                            ' An intake is handled only under a borehole parent, and only when the
                            ' intake's point has a borehole type.
                            If TypeOf CType(PObject2, JupiterUtilities2.JupiterObject).Item Is JupiterUtilities2.JBorehole Then

                                Dim xIntake As PointUtilities.Intake = xValue
                                Dim aintake As New JupiterUtilities2.BBoringProd20.intake
                                Dim ascreen As New JupiterUtilities2.BBoringProd20.screen

                                If InStr(sValidBoreholePointTypes, "," & xIntake.Point.PointType & ",") > 0 Then 'Borehole Point

                                    Dim xJBorehole As JupiterUtilities2.JBorehole = CType(PObject2, JupiterUtilities2.JupiterObject).Item

                                    If xValue.RowState = DataRowState.Added Then

                                        ' SaveToJupiter fills both the intake and its screen. Each
                                        ' is queued only if it is still set afterwards, and a
                                        ' screen is queued only together with its intake.
                                        xIntake.SaveToJupiter(aintake, ascreen)

                                        If Not IsNothing(aintake) Then
                                            Dim nIndex As Integer
                                            If IsNothing(xJBorehole.ConstructionInserted.intake) Then
                                                nIndex = 0
                                            Else
                                                nIndex = xJBorehole.ConstructionInserted.intake.Count
                                            End If

                                            ReDim Preserve xJBorehole.ConstructionInserted.intake(nIndex)
                                            xJBorehole.ConstructionInserted.intake(nIndex) = aintake

                                            If Not IsNothing(ascreen) Then
                                                If IsNothing(xJBorehole.ConstructionInserted.screen) Then
                                                    nIndex = 0
                                                Else
                                                    nIndex = xJBorehole.ConstructionInserted.screen.Count
                                                End If

                                                ReDim Preserve xJBorehole.ConstructionInserted.screen(nIndex)
                                                xJBorehole.ConstructionInserted.screen(nIndex) = ascreen
                                            End If

                                        End If

                                    ElseIf xValue.RowState = DataRowState.Modified Then

                                        ' A modified intake reuses the intake record held by the
                                        ' matching Jupiter node and is queued as updated.
                                        aintake = CType(tNewNode2.Tag, JupiterUtilities2.JupiterObject).Item

                                        xIntake.SaveToJupiter(aintake, ascreen)

                                        If Not IsNothing(aintake) Then
                                            Dim nIndex As Integer
                                            If IsNothing(xJBorehole.ConstructionUpdated.intake) Then
                                                nIndex = 0
                                            Else
                                                nIndex = xJBorehole.ConstructionUpdated.intake.Count
                                            End If

                                            ReDim Preserve xJBorehole.ConstructionUpdated.intake(nIndex)
                                            xJBorehole.ConstructionUpdated.intake(nIndex) = aintake

                                            If Not IsNothing(ascreen) Then

                                                ' A screen of a modified intake goes to the inserted
                                                ' list when JBorehole2's construction data has no
                                                ' screens at all, and to the updated list otherwise.
                                                If IsNothing(JBorehole2.ConstructionStruktur.screen) Then
                                                    If IsNothing(xJBorehole.ConstructionInserted.screen) Then
                                                        nIndex = 0
                                                    Else
                                                        nIndex = xJBorehole.ConstructionInserted.screen.Count
                                                    End If

                                                    ReDim Preserve xJBorehole.ConstructionInserted.screen(nIndex)
                                                    xJBorehole.ConstructionInserted.screen(nIndex) = ascreen
                                                Else
                                                    If IsNothing(xJBorehole.ConstructionUpdated.screen) Then
                                                        nIndex = 0
                                                    Else
                                                        nIndex = xJBorehole.ConstructionUpdated.screen.Count
                                                    End If

                                                    ReDim Preserve xJBorehole.ConstructionUpdated.screen(nIndex)
                                                    xJBorehole.ConstructionUpdated.screen(nIndex) = ascreen

                                                End If

                                            End If

                                        End If

                                    End If

                                    ' The intake record becomes the parent object for the
                                    ' recursion, so its water-level children pass their intake
                                    ' type test.
                                    ExportGeoGISJupiter(tNode1, tNewNode2, New JupiterUtilities2.JupiterObject(aintake))

                                End If

                            End If

                        ElseIf TypeOf xValue Is PointUtilities.BackFill Then

                            If TypeOf CType(PObject2, JupiterUtilities2.JupiterObject).Item Is JupiterUtilities2.JBorehole Then

                                Dim xBorehole As JupiterUtilities2.JBorehole = CType(PObject2, JupiterUtilities2.JupiterObject).Item
                                Dim xBackfill As PointUtilities.BackFill = xValue
                                Dim gravPack As New JupiterUtilities2.BBoringProd20.gravPack
                                Dim grout As New JupiterUtilities2.BBoringProd20.grout

                                ' These are the counts of gravel packs and grout entries the
                                ' borehole already has. New entries are numbered after them.
                                Dim gravpackCount As Integer
                                If IsNothing(xBorehole.ConstructionStruktur.gravPack) Then
                                    gravpackCount = 0
                                Else
                                    gravpackCount = xBorehole.ConstructionStruktur.gravPack.Length
                                End If
                                Dim groutCount As Integer
                                If IsNothing(xBorehole.ConstructionStruktur.grout) Then
                                    groutCount = 0
                                Else
                                    groutCount = xBorehole.ConstructionStruktur.grout.Length
                                End If

                                If xValue.RowState = DataRowState.Added Then
                                    ' Backfill whose material has the Filter flag becomes a gravel
                                    ' pack. All other backfill, including backfill with no
                                    ' material, becomes grout.
                                    If Not IsNothing(xBackfill.BackFillMaterial) AndAlso xBackfill.BackFillMaterial.Filter Then

                                        Dim nIndex As Integer
                                        If IsNothing(xBorehole.ConstructionInserted.gravPack) Then
                                            nIndex = 0
                                        Else
                                            nIndex = xBorehole.ConstructionInserted.gravPack.Count
                                        End If

                                        ReDim Preserve xBorehole.ConstructionInserted.gravPack(nIndex)
                                        ' The number is existing count plus queued count plus one.
                                        ' For example, 2 existing gravel packs and 1 already
                                        ' queued give nIndex 1 and number 4.
                                        xBackfill.SaveToJupiter(gravPack, gravpackCount + nIndex + 1)
                                        xBorehole.ConstructionInserted.gravPack(nIndex) = gravPack

                                    Else

                                        Dim nIndex As Integer
                                        If IsNothing(xBorehole.ConstructionInserted.grout) Then
                                            nIndex = 0
                                        Else
                                            nIndex = xBorehole.ConstructionInserted.grout.Count
                                        End If

                                        ReDim Preserve xBorehole.ConstructionInserted.grout(nIndex)
                                        xBackfill.SaveToJupiter(grout, groutCount + nIndex + 1)
                                        xBorehole.ConstructionInserted.grout(nIndex) = grout

                                    End If

                                ElseIf xValue.RowState = DataRowState.Modified Then

                                    If Not IsNothing(xBackfill.BackFillMaterial) AndAlso xBackfill.BackFillMaterial.Filter Then

                                        Dim nIndex As Integer
                                        If IsNothing(xBorehole.ConstructionUpdated.gravPack) Then
                                            nIndex = 0
                                        Else
                                            nIndex = xBorehole.ConstructionUpdated.gravPack.Count
                                        End If
                                        ReDim Preserve xBorehole.ConstructionUpdated.gravPack(nIndex)
                                        ' An updated entry keeps the backfill's own JupiterId as
                                        ' its number instead of a count-based one.
                                        xBackfill.SaveToJupiter(gravPack, xBackfill.JupiterId)
                                        xBorehole.ConstructionUpdated.gravPack(nIndex) = gravPack

                                    Else

                                        Dim nIndex As Integer
                                        If IsNothing(xBorehole.ConstructionUpdated.grout) Then
                                            nIndex = 0
                                        Else
                                            nIndex = xBorehole.ConstructionUpdated.grout.Count
                                        End If

                                        ReDim Preserve xBorehole.ConstructionUpdated.grout(nIndex)
                                        xBackfill.SaveToJupiter(grout, xBackfill.JupiterId)
                                        xBorehole.ConstructionUpdated.grout(nIndex) = grout

                                    End If

                                End If

                            End If

                        ElseIf TypeOf xValue Is PointUtilities.WaterLevel Then

                            ' Water levels are handled only under an intake parent. They are
                            ' queued on JBorehole2, the borehole currently being exported, rather
                            ' than on the intake.
                            If TypeOf CType(PObject2, JupiterUtilities2.JupiterObject).Item Is JupiterUtilities2.BBoringProd20.intake Then

                                Dim xIntake As JupiterUtilities2.BBoringProd20.intake = CType(PObject2, JupiterUtilities2.JupiterObject).Item
                                Dim xWaterLevel As PointUtilities.WaterLevel = xValue
                                Dim aWatLevel As DMPUtilities.JupiterWrite12.watlevel = Nothing

                                If xValue.RowState = DataRowState.Added Then

                                    aWatLevel = New DMPUtilities.JupiterWrite12.watlevel

                                    ' A new water level is queued in WatlevelsAdded. SaveWatLevel
                                    ' is called in the modified-borehole branch after its
                                    ' recursion.
                                    xWaterLevel.SaveToJupiter(aWatLevel, 0)

                                    Dim nIndex As Integer
                                    If IsNothing(JBorehole2.WatlevelsAdded) Then
                                        nIndex = 0
                                    Else
                                        nIndex = JBorehole2.WatlevelsAdded.Count
                                    End If

                                    ReDim Preserve JBorehole2.WatlevelsAdded(nIndex)
                                    JBorehole2.WatlevelsAdded(nIndex) = aWatLevel

                                ElseIf xValue.RowState = DataRowState.Modified Then

                                    ' A modified water level reuses the record from the matching
                                    ' Jupiter node and is queued in WatlevelsUpdated.
                                    aWatLevel = CType(tNewNode2.Tag, JupiterUtilities2.JupiterObject).Item

                                    xWaterLevel.SaveToJupiter(aWatLevel, 0)

                                    Dim nIndex As Integer
                                    If IsNothing(JBorehole2.WatlevelsUpdated) Then
                                        nIndex = 0
                                    Else
                                        nIndex = JBorehole2.WatlevelsUpdated.Count
                                    End If

                                    ReDim Preserve JBorehole2.WatlevelsUpdated(nIndex)
                                    JBorehole2.WatlevelsUpdated(nIndex) = aWatLevel

                                End If

                            End If

                        ElseIf TypeOf xValue Is PointUtilities.WaterLevelMP Then

                            If TypeOf CType(PObject2, JupiterUtilities2.JupiterObject).Item Is JupiterUtilities2.BBoringProd20.intake Then

                                Dim xIntake As PointUtilities.Intake = CType(PObject2, JupiterUtilities2.JupiterObject).Item
                                Dim xWaterLevelMP As PointUtilities.WaterLevelMP = Nothing
                                Dim xWatLevMP As JupiterUtilities2.BBoringProd20.watlevMP = Nothing

                            End If

                        ElseIf TypeOf xValue Is PointUtilities.Sample Then

                            ' Samples are handled only under a borehole parent. Added and modified
                            ' samples are treated alike: both are appended to the geology list.
                            If TypeOf CType(PObject2, JupiterUtilities2.JupiterObject).Item Is JupiterUtilities2.JBorehole Then

                                Dim xJBorehole As JupiterUtilities2.JBorehole = CType(PObject2, JupiterUtilities2.JupiterObject).Item
                                Dim xSample As PointUtilities.Sample = xValue
                                Dim xGeology As New JupiterUtilities2.BBoringProd20.lithSamp

                                If xValue.RowState = DataRowState.Added Or xValue.RowState = DataRowState.Modified Then

                                    ' A sample enters the geology only when both its top and
                                    ' bottom depths are known. Each depth uses EDepth when set and
                                    ' Depth otherwise, and a depth for which nz falls back to -999
                                    ' counts as missing.
                                    If nz(xSample.EDepth1, xSample.Depth1, -999) > -999 AndAlso nz(xSample.EDepth2, xSample.Depth2, -999) > -999 Then

                                        Dim nIndex As Integer
                                        If IsNothing(xJBorehole.Geology.lithSamp) Then
                                            nIndex = 0
                                        Else
                                            nIndex = xJBorehole.Geology.lithSamp.Count
                                        End If

                                        ReDim Preserve xJBorehole.Geology.lithSamp(nIndex)
                                        ' The sample number is its position plus one. After the
                                        ' list is cleared for a modified borehole, samples are
                                        ' numbered 1, 2, 3 in the order their nodes are visited.
                                        xSample.SaveToJupiter(xGeology, nIndex + 1)
                                        xJBorehole.Geology.lithSamp(nIndex) = xGeology

                                    End If

                                End If

                            End If

                        ElseIf TypeOf xValue Is PointUtilities.ProjectDocument Then

                            ' Project documents are handled only under a Locality parent, and only
                            ' added ones are queued.
                            If TypeOf CType(PObject2, JupiterUtilities2.JupiterObject).Item Is JupiterUtilities2.Locality Then

                                Dim xProjectLocality As JupiterUtilities2.Locality = CType(PObject2, JupiterUtilities2.JupiterObject).Item
                                Dim xProjectDocument As PointUtilities.ProjectDocument = xValue
                                Dim xLocalityGeotechDoc As New JupiterUtilities2.BBoringTest20.localityGeotechDocStruktur

                                If xValue.RowState = DataRowState.Added Then

                                    xProjectDocument.SaveToJupiter(xLocalityGeotechDoc, 0)

                                    ' Documents grows by one: an empty array becomes length 1,
                                    ' otherwise length plus one. The new document goes in the last
                                    ' slot and is later sent by the project's SaveDocuments.
                                    If IsNothing(xProjectLocality.Documents) Then
                                        ReDim Preserve xProjectLocality.Documents(0)
                                    Else
                                        ReDim Preserve xProjectLocality.Documents(xProjectLocality.Documents.Length)
                                    End If
                                    xProjectLocality.Documents(xProjectLocality.Documents.Length - 1) = xLocalityGeotechDoc

                                ElseIf xValue.RowState = DataRowState.Modified Then

                                End If


                            End If

                        ElseIf TypeOf xValue Is PointUtilities.Document Then

                            ' Documents are handled only under a borehole parent, but they are
                            ' appended to JBorehole2, the borehole currently being exported.
                            If TypeOf CType(PObject2, JupiterUtilities2.JupiterObject).Item Is JupiterUtilities2.JBorehole Then

                                Dim xDocument As PointUtilities.Document = xValue
                                Dim xBoreholeReport As New JupiterUtilities2.BBoringProd20.boreholeGeotechReportStruktur
                                Dim xBoreholeReportFile As New JupiterUtilities2.BBoringProd20.boreholeGeotechReportCreateStruktur

                                If xValue.RowState = DataRowState.Added Then

                                    xDocument.SaveToJupiter(xBoreholeReport, xBoreholeReportFile, 0)

                                    ' Reports and report files are grown together, so the same
                                    ' index pairs a report with its file. The positional id copy
                                    ' after the borehole save depends on this order.
                                    If IsNothing(JBorehole2.BoreholeReports) Then
                                        ReDim Preserve JBorehole2.BoreholeReports(0)
                                        ReDim Preserve JBorehole2.BoreholeReportFiles(0)
                                    Else
                                        ReDim Preserve JBorehole2.BoreholeReports(JBorehole2.BoreholeReports.Length)
                                        ReDim Preserve JBorehole2.BoreholeReportFiles(JBorehole2.BoreholeReportFiles.Length)
                                    End If
                                    JBorehole2.BoreholeReports(JBorehole2.BoreholeReports.Length - 1) = xBoreholeReport
                                    JBorehole2.BoreholeReportFiles(JBorehole2.BoreholeReportFiles.Length - 1) = xBoreholeReportFile

                                ElseIf xValue.RowState = DataRowState.Modified Then

                                End If

                            End If

                        End If

                    End If

                End If

            Next

        Catch ex As System.Exception
            ' The full exception text is shown in a message box. The export then continues with
            ' the caller's next node.
            MsgBox(ex.ToString())
        End Try

    End Sub


#End Region

#End Region


End Class
