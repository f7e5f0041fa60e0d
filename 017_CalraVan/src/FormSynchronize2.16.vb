' Compares a tree of GeoGIS objects with a tree of Jupiter records, node by node, and marks each
' GeoGIS object as Added, Modified or Unchanged for upload. CheckGeoGISJupiterUpdates walks the
' children of a GeoGIS node recursively. Untagged folder nodes are passed through. For each tagged
' PointObject it builds a lookup key and, for several types, narrows the Jupiter node that
' FindNode searches for the object's counterpart. If no counterpart is found the object becomes
' Added; if one is found, the type's EqualJupiter overload decides between Unchanged and Modified,
' and a node that needs upload is checked together with its parents through CheckParent. The form
' field CurrentPointObject is shared state: a Project or Point sets it, and later changed
' descendants raise it from Unchanged to Modified, so a point must be visited before its children,
' which the depth-first order ensures.
Option Compare Text

Imports Telerik.WinControls
Imports MetaDataUtilities2
Imports QuickImportUtilities
Imports ChartUtilities2
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports DBUtilities
Imports GeoAPI
Imports GISUtilities2
Imports IdentityModel.Client
Imports IdentityModel.OidcClient
Imports ImportUtilities2
Imports LicenseUtilities
Imports LogUtilities
Imports MailUtilities3
Imports MapUtilities2
Imports Newtonsoft.Json
Imports PointUtilities
Imports ProjectionUtilities
Imports JupiterUtilities3
Imports Microsoft.Win32
Imports SystemUtilities2
Imports SegYUtilities
Imports SharpMap.UI
Imports Telerik.WinControls.UI
Imports Utilities
Imports TelerikExport

Partial Public Class FormSynchronize2

    ''' <summary>
    ''' PNode2 is the Jupiter node under which counterparts are searched, and Nothing means the
    ''' whole DBTree2; Node1 is the GeoGIS node whose children are compared. PNode2 is a by-value
    ''' parameter, but the loop below reassigns it, so a scope set while handling one child stays in
    ''' force for the siblings that follow it. With Option Compare Text, the = and &lt;&gt; string
    ''' comparisons in this file ignore case.
    ''' </summary>
    Private Sub CheckGeoGISJupiterUpdates(ByVal PNode2 As Telerik.WinControls.UI.RadTreeNode, ByVal Node1 As Telerik.WinControls.UI.RadTreeNode)

        ' NodeF receives the matching Jupiter node. Nothing means no counterpart exists and the
        ' object is new. NodeF is also passed on as the search scope for the object's own
        ' children.
        Dim NodeF As Telerik.WinControls.UI.RadTreeNode = Nothing
        Dim I1 As Integer = 0

        Try

            If Node1.Level = 0 Then
                ' Only the top-level call drives the progress bar. Its maximum is the number of
                ' top-level children, and the loop adds 1 per child, so the bar reaches its end
                ' exactly when the loop finishes.
                Call GlobalSettings.cFormMain.ProgressBegin("Comparing for updates", 0, Node1.Nodes.Count)
                ' DoEvents lets the progress bar paint before the long comparison blocks the UI
                ' thread.
                System.Windows.Forms.Application.DoEvents()
            End If

            For Each Node As Telerik.WinControls.UI.RadTreeNode In Node1.Nodes

                'Update progress bar
                If Node1.Level = 0 Then
                    Call GlobalSettings.cFormMain.ProgressIncrement(Node.Text, 1)
                ElseIf Node1.Level = 1 Then
                    I1 = I1
                End If

                ' Nodes without a Tag are folder nodes such as "CalraVan$Intakes". They are
                ' never uploaded themselves, and their children are compared against the same
                ' PNode2.
                If IsNothing(Node.Tag) Then

                    ' A folder starts unchecked; whether anything under it is uploaded is decided
                    ' by its tagged descendants.
                    Node.Checked = False

                    ' Folders are skipped only when their parent node is a Point. The point-type
                    ' lists are comma-delimited, and wrapping PointType in commas matches whole
                    ' entries only: a list ",A,B," finds ",A," but not a type "AB". This needs the
                    ' list to begin and end with a comma for its first and last entries to match.
                    If TypeOf Node1.Tag Is PointUtilities.Point Then

                        Dim Point As PointUtilities.Point = Node1.Tag

                        ' The condition is true for plant or sample-site points when the folder is
                        ' one of the six construction folders named here, or the Samples folder.
                        ' For example, "CalraVan$Casings" under a plant point is skipped and stays
                        ' unchecked, while any other folder under that point falls through to the
                        ' recursive call.
                        If (InStr(sValidPlantPointTypes, "," + Point.PointType + ",", CompareMethod.Text) > 0 _
                          OrElse InStr(sValidSampleSitePointTypes, "," + Point.PointType + ",", CompareMethod.Text) > 0) _
                          AndAlso (Not (Node.Value <> "CalraVan$Intakes" AndAlso Node.Value <> "CalraVan$Casings" _
                          AndAlso Node.Value <> "CalraVan$HoleDiameters" AndAlso Node.Value <> "CalraVan$HoleMethods" _
                          AndAlso Node.Value <> "CalraVan$BackFill" AndAlso Node.Value <> "CalraVan$WaterLevelMPs") _
                          OrElse Node.Value = "CalraVan$Samples") Then

                            Continue For

                        End If

                    End If

                    ' A folder has no Jupiter counterpart, so its children are searched in the
                    ' same scope as the folder itself.
                    CheckGeoGISJupiterUpdates(PNode2, Node)

                Else

                    ' The tag is converted to PointObject implicitly. A tag of any other type
                    ' throws, and the Catch at the end reports it.
                    Dim PointObject As PointUtilities.PointObject = Node.Tag
                    ' Value becomes the key that FindNode looks for. Each type branch below builds
                    ' it through nz from the Jupiter-side GUID, a local id and Guid.Empty.
                    Dim Value As Object = Nothing
                    Dim Value2 As Object = Nothing

                    'Find pointtype nodes

                    If TypeOf PointObject Is PointUtilities.Project Then
                        With CType(PointObject, PointUtilities.Project)
                            Value = Utilities.Strings.nz(.JupiterGuid, .ProjectId, Guid.Empty)
                        End With

                    ElseIf TypeOf PointObject Is PointUtilities.ProjectDocument Then
                        With CType(PointObject, PointUtilities.ProjectDocument)
                            Value = Utilities.Strings.nz(.JupiterGuid, .DocumentId, Guid.Empty)
                        End With

                    ElseIf TypeOf PointObject Is PointUtilities.Point Then
                        With CType(PointObject, PointUtilities.Point)
                            Value = Utilities.Strings.nz(.JupiterGuid, .PointId, Guid.Empty)
                            ' A point switches the search scope to a top-level category node of
                            ' DBTree2, chosen by its point type. The lists are tested in the order
                            ' plant, borehole, sample site, so a type found in several lists takes
                            ' the first. A type found in none keeps the scope that was passed in.
                            If Not InStr(sValidPlantPointTypes, "," + .PointType + ",", CompareMethod.Text) = 0 Then
                                PNode2 = FindNode(DBTree2, "DRWPlant")
                            ElseIf Not InStr(sValidBoreholePointTypes, "," + .PointType + ",", CompareMethod.Text) = 0 Then
                                PNode2 = FindNode(DBTree2, "Borehole")
                            ElseIf Not InStr(sValidSampleSitePointTypes, "," + .PointType + ",", CompareMethod.Text) = 0 Then
                                PNode2 = FindNode(DBTree2, "SampleSite")
                            End If
                        End With

                    ElseIf TypeOf PointObject Is PointUtilities.HoleDiameter Then

                        With CType(PointObject, PointUtilities.HoleDiameter)

                            ' Hole diameters appear under two different folders and are compared
                            ' against a different Jupiter category in each. Under HoleMethods the
                            ' key is JupiterGuid alone; under HoleDiameters it is JupiterGuid2 or
                            ' HoleDiameterId. Under any other parent, Value and the scope are left
                            ' unchanged.
                            If Node1.Value = "CalraVan$HoleMethods" Then
                                Value = Utilities.Strings.nz(.JupiterGuid, Guid.Empty)
                                PNode2 = FindNode(PNode2, "DrilMeth")
                            ElseIf Node1.Value = "CalraVan$HoleDiameters" Then
                                Value = Utilities.Strings.nz(.JupiterGuid2, .HoleDiameterId, Guid.Empty)
                                PNode2 = FindNode(PNode2, "BorhDiam")
                            End If

                        End With


                    ElseIf TypeOf PointObject Is PointUtilities.Casing Then
                        With CType(PointObject, PointUtilities.Casing)
                            Value = Utilities.Strings.nz(.JupiterGuid, .CasingId, Guid.Empty)
                        End With

                    ElseIf TypeOf PointObject Is PointUtilities.Intake Then
                        With CType(PointObject, PointUtilities.Intake)
                            Value = Utilities.Strings.nz(.JupiterGuid, .IntakeId, Guid.Empty)
                            PNode2 = FindNode(PNode2, "Intake")
                        End With

                    ElseIf TypeOf PointObject Is PointUtilities.WaterLevelMP Then
                        With CType(PointObject, PointUtilities.WaterLevelMP)
                            ' A reference level below -998 covers the -999 that this method uses
                            ' elsewhere as a no-value default. Such a measuring point is never
                            ' uploaded: it is reset to Unchanged and unchecked.
                            If .ReferenceLevel < -998 Then
                                PointObject.RowState = DataRowState.Unchanged
                                Node.Checked = False
                                FormatNode(Node)
                                Return
                            Else
                                Value = Utilities.Strings.nz(.JupiterGuid, .MPId, Guid.Empty)
                            End If
                        End With

                    ElseIf TypeOf PointObject Is PointUtilities.WaterLevel Then
                        With CType(PointObject, PointUtilities.WaterLevel)
                            Value = Utilities.Strings.nz(.JupiterGuid, .ValueId, Guid.Empty)
                        End With

                    ElseIf TypeOf PointObject Is PointUtilities.IntakeAbandonGrout Then
                        With CType(PointObject, PointUtilities.IntakeAbandonGrout)
                            Value = Utilities.Strings.nz(.JupiterGuid, .GroutId, Guid.Empty)

                            ' Here PNode2 is the scope left by the previous siblings or passed
                            ' down by the caller. When that scope is a Jupiter intake, the code
                            ' climbs two levels and then looks for the ABANDGROUT node. Any other
                            ' tagged scope is only climbed two levels.
                            If IsNothing(PNode2) Then
                                'Point has no intakes, do nothing
                            ElseIf TypeOf PNode2.Tag Is JupiterUtilities3.Intake Then
                                PNode2 = PNode2.Parent.Parent
                                PNode2 = FindNode(PNode2, "ABANDGROUT")
                            Else
                                PNode2 = PNode2.Parent.Parent
                            End If
                        End With


                    ElseIf TypeOf PointObject Is PointUtilities.BackFill Then
                        With CType(PointObject, PointUtilities.BackFill)
                            Value = Utilities.Strings.nz(.JupiterGuid, .BackFillId, Guid.Empty)
                        End With

                    ElseIf TypeOf PointObject Is PointUtilities.Sample Then
                        With CType(PointObject, PointUtilities.Sample)
                            Value = Utilities.Strings.nz(.JupiterGuid, .SampleId, Guid.Empty)
                        End With

                    ElseIf TypeOf PointObject Is PointUtilities.AnalysisSample Then
                        With CType(PointObject, PointUtilities.AnalysisSample)
                            Value = Utilities.Strings.nz(.JupiterGuid, .SampleId, Guid.Empty)

                            ' The sample category is chosen from the owning point's type and the
                            ' sample's MediumId. For example, a borehole point with MediumId 2 is
                            ' searched under GRWCHEMSAMPLE. A combination not listed here leaves
                            ' the scope unchanged.
                            With .Point
                                If Not InStr(sValidPlantPointTypes, "," + .PointType + ",", CompareMethod.Text) = 0 Then
                                    If CType(PointObject, PointUtilities.AnalysisSample).MediumId = 5 Then
                                        PNode2 = FindNode(PNode2, "PLTCHEMSAMPLE")
                                    ElseIf CType(PointObject, PointUtilities.AnalysisSample).MediumId = 3 Or CType(PointObject, PointUtilities.AnalysisSample).MediumId = 6 Then
                                        PNode2 = FindNode(PNode2, "PLTAIRSAMPLE")
                                    End If
                                ElseIf Not InStr(sValidBoreholePointTypes, "," + .PointType + ",", CompareMethod.Text) = 0 Then
                                    If CType(PointObject, PointUtilities.AnalysisSample).MediumId = 2 Then
                                        PNode2 = FindNode(PNode2, "GRWCHEMSAMPLE")
                                    ElseIf CType(PointObject, PointUtilities.AnalysisSample).MediumId = 3 Then
                                        PNode2 = FindNode(PNode2, "GRWAIRSAMPLE")
                                    ElseIf CType(PointObject, PointUtilities.AnalysisSample).MediumId = 1 Then
                                        PNode2 = FindNode(PNode2, "GRWSOILSAMPLE")
                                    End If
                                ElseIf Not InStr(sValidSampleSitePointTypes, "," + .PointType + ",", CompareMethod.Text) = 0 Then
                                    If CType(PointObject, PointUtilities.AnalysisSample).MediumId = 2 Or CType(PointObject, PointUtilities.AnalysisSample).MediumId = 4 Or CType(PointObject, PointUtilities.AnalysisSample).MediumId = 5 Then
                                        PNode2 = FindNode(PNode2, "POIWATERSAMPLE")
                                    ElseIf CType(PointObject, PointUtilities.AnalysisSample).MediumId = 3 Or CType(PointObject, PointUtilities.AnalysisSample).MediumId = 6 Then
                                        PNode2 = FindNode(PNode2, "POIAIRSAMPLE")
                                    ElseIf CType(PointObject, PointUtilities.AnalysisSample).MediumId = 1 Then
                                        PNode2 = FindNode(PNode2, "POISOILSAMPLE")
                                    End If
                                End If
                            End With
                        End With

                    ElseIf TypeOf PointObject Is PointUtilities.AnalysisValue Then
                        With CType(PointObject, PointUtilities.AnalysisValue)
                            ' Analysis values take their key from JupiterId2 and AnalysisId, not
                            ' from JupiterGuid as the other types do.
                            Value = Utilities.Strings.nz(.JupiterId2, .AnalysisId, Guid.Empty)
                        End With

                    ElseIf TypeOf PointObject Is PointUtilities.AnalysisRemark Then
                        With CType(PointObject, PointUtilities.AnalysisRemark)
                            Value = Utilities.Strings.nz(.JupiterGuid, .Remark, Guid.Empty)
                        End With

                    ElseIf TypeOf PointObject Is PointUtilities.Document Then

                    Else
                        ' Types with no branch above are never uploaded: they are reset to
                        ' Unchanged and unchecked before the method returns.
                        PointObject.RowState = DataRowState.Unchanged
                        Node.Checked = False
                        FormatNode(Node)
                        Return
                    End If

                    ' PN is the tag of the grandparent node. Objects sit under an untagged folder,
                    ' which sits under the object that owns them; for example, a casing's
                    ' grandparent is its Point. A child found to differ from Jupiter marks PN as
                    ' Modified.
                    Dim PN As PointUtilities.PointObject

                    PN = Nothing

                    If Not IsNothing(Node.Parent.Parent) Then
                        PN = Node.Parent.Parent.Tag
                    End If

                    ' A hole diameter whose Jupiter category was not found is treated as new
                    ' without any search. Other types with no scope are searched across all of
                    ' DBTree2.
                    If TypeOf PointObject Is PointUtilities.HoleDiameter Then
                        If IsNothing(PNode2) Then
                            NodeF = Nothing
                            GoTo SkipNodeF
                        End If
                    End If

                    If IsNothing(PNode2) Then
                        NodeF = FindNode(DBTree2, Value)
                    Else
                        NodeF = FindNode(PNode2, Value)
                    End If

SkipNodeF:

                    If IsNothing(NodeF) Then

                        ' No counterpart means the object is uploaded as new. The branches below
                        ' decide whether its node is checked.
                        PointObject.RowState = DataRowState.Added

                        ' DO1 is the data owner of the Jupiter parent record, trimmed, with "GE"
                        ' passed to nz as the alternative. It stays empty when there is no scope
                        ' node, the scope has no tag, or the tag is of another type.
                        Dim DO1 As String = ""

                        If IsNothing(PNode2) Then
                            'Do nothing
                        ElseIf IsNothing(PNode2.Tag) Then
                            'Do nothing
                        ElseIf TypeOf PNode2.Tag Is JupiterUtilities3.Borehole Then
                            With DirectCast(PNode2.Tag, JupiterUtilities3.Borehole)
                                DO1 = Utilities.Strings.nz(Trim(.DATAOWNER), "GE")
                            End With
                        ElseIf TypeOf PNode2.Tag Is JupiterUtilities3.SampleSite Then
                            With DirectCast(PNode2.Tag, JupiterUtilities3.SampleSite)
                                DO1 = Utilities.Strings.nz(Trim(.DATAOWNER), "GE")
                            End With
                        ElseIf TypeOf PNode2.Tag Is JupiterUtilities3.Intake Then
                            With DirectCast(PNode2.Tag, JupiterUtilities3.Intake)
                                DO1 = Utilities.Strings.nz(Trim(.Borehole.DATAOWNER), "GE")
                            End With
                        End If

                        ' Example: with DataOwner "XY" and a borehole owned by "GE", the new
                        ' object stays Added but gets JupiterUpdateAllowed = False. The comparison
                        ' ignores case, so "ge" and "GE" count as the same owner.
                        If DO1 <> "" AndAlso DataOwner <> DO1 Then PointObject.JupiterUpdateAllowed = False


                        ' A new project or point becomes CurrentPointObject. Its children are
                        ' visited afterwards by the recursive call at the end of this iteration,
                        ' and each one added there can raise it to Modified.
                        If TypeOf PointObject Is PointUtilities.Project Then
                            Node.Checked = True
                            CheckParent(Node)
                            Me.CurrentPointObject = PointObject
                        ElseIf TypeOf PointObject Is PointUtilities.Point Then
                            Node.Checked = True
                            CheckParent(Node)
                            Me.CurrentPointObject = PointObject
                        ElseIf TypeOf PointObject Is PointUtilities.HoleDiameter Then
                            Node.Checked = True
                            CheckParent(Node)
                            ' Only an Unchanged owner is raised to Modified. An owner that is
                            ' already Added or Modified keeps its state, so a new point stays
                            ' Added.
                            If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                CurrentPointObject.RowState = DataRowState.Modified
                            End If
                        ElseIf TypeOf PointObject Is PointUtilities.Casing Then
                            Node.Checked = True
                            CheckParent(Node)
                            If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                CurrentPointObject.RowState = DataRowState.Modified
                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.Intake Then
                            Node.Checked = True
                            CheckParent(Node)
                            If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                CurrentPointObject.RowState = DataRowState.Modified
                            End If
                        ElseIf TypeOf PointObject Is PointUtilities.WaterLevelMP Then
                            Node.Checked = True
                            CheckParent(Node)
                            If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                CurrentPointObject.RowState = DataRowState.Modified
                            End If
                        ElseIf TypeOf PointObject Is PointUtilities.WaterLevel Then
                            Node.Checked = True
                            CheckParent(Node)
                            If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                CurrentPointObject.RowState = DataRowState.Modified
                            End If
                        ElseIf TypeOf PointObject Is PointUtilities.BackFill Then
                            Node.Checked = True
                            CheckParent(Node)
                            If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                CurrentPointObject.RowState = DataRowState.Modified
                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.IntakeAbandonGrout Then
                            Node.Checked = True
                            CheckParent(Node)
                            If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                CurrentPointObject.RowState = DataRowState.Modified
                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.Sample Then
                            With CType(PointObject, PointUtilities.Sample)
                                ' A new lithology sample is uploaded only when both depths resolve
                                ' to a value above -999. If either depth is missing, the sample is
                                ' reset to Unchanged and unchecked.
                                If Utilities.Strings.nz(.EDepth1, .Depth1, -999) > -999 AndAlso Utilities.Strings.nz(.EDepth2, .Depth2, -999) > -999 Then
                                    Node.Checked = True
                                    CheckParent(Node)
                                    If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                        CurrentPointObject.RowState = DataRowState.Modified
                                    End If
                                Else
                                    PointObject.RowState = DataRowState.Unchanged
                                    Node.Checked = False
                                End If
                            End With
                        ElseIf TypeOf PointObject Is PointUtilities.Document Then
                            Node.Checked = True
                            CheckParent(Node)
                            If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                CurrentPointObject.RowState = DataRowState.Modified
                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.AnalysisSample Then
                            With CType(PointObject, PointUtilities.AnalysisSample)
                                ' A new analysis sample without values has nothing to upload, so
                                ' it is reset to Unchanged.
                                If .AnalysisValues.Count = 0 Then
                                    PointObject.RowState = DataRowState.Unchanged
                                    Node.Checked = False
                                Else
                                    Node.Checked = True
                                    CheckParent(Node)
                                    If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                        CurrentPointObject.RowState = DataRowState.Modified
                                    End If

                                End If
                            End With

                        ElseIf TypeOf PointObject Is PointUtilities.AnalysisValue Then
                            Dim V As PointUtilities.AnalysisValue = CType(PointObject, PointUtilities.AnalysisValue)

                            ' When one of the first two branches applies, the value keeps RowState
                            ' Added but its node is not checked here.
                            If V.Attribute = "B" And V.DetectionLimit <= 0 Then
                                'pH with detectionlimit = 0, do nothing
                            ElseIf Not IsNothing(V.AnalysisParameter) AndAlso (Not V.AnalysisParameter.JupiterValid AndAlso V.AnalysisSample.MediumId = 2) Then
                                Dim aq As Integer = 0

                            ElseIf V.UnitId = 216 Or V.UnitId = 217 Or V.UnitId < 0 Then 'if the unit is cm or m or has not been translated to a jupiter unit - do not upload (these are serious errors, that needs corrections in GeoGIS
                                Dim a9 As Integer = 0
                                PointObject.RowState = DataRowState.Unchanged
                                Node.Checked = False
                            ElseIf V.ParameterId <> 47 And V.ParameterId < 20000 AndAlso V.Approved Then
                                Node.Checked = True
                                CheckParent(Node)
                                If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                    CurrentPointObject.RowState = DataRowState.Modified
                                End If
                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.AnalysisRemark Then
                            With CType(PointObject, PointUtilities.AnalysisRemark)
                                Dim S As PointUtilities.AnalysisSample = .AnalysisSample
                                ' A new remark is checked only when its analysis sample has
                                ' values. Otherwise it keeps Added and stays unchecked.
                                If S.AnalysisValues.Count > 0 Then
                                    Node.Checked = True
                                    CheckParent(Node)
                                    If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                        CurrentPointObject.RowState = DataRowState.Modified
                                    End If
                                End If

                            End With

                        End If

                        FormatNodeUpdate(Node)
                        FormatNode(Node)


                    Else

                        ' JO is the Jupiter record held in the matched node's tag. The type
                        ' branches below cast it to the record type they expect.
                        Dim JO As JupiterUtilities3.JupiterObject = CType(NodeF.Tag, JupiterUtilities3.JupiterObject)

                        If TypeOf PointObject Is PointUtilities.Project Then

                            Dim Pr As PointUtilities.Project = CType(PointObject, PointUtilities.Project)

                            ' A project can match either a Locality or a DRWPlant record. A
                            ' counterpart of any other type, or one that differs, makes the
                            ' project Modified.
                            If TypeOf JO Is JupiterUtilities3.Locality AndAlso Pr.EqualJupiter(CType(JO, JupiterUtilities3.Locality), DataOwner, LogFile) Then

                                PointObject.RowState = DataRowState.Unchanged
                                Node.Checked = False
                                FormatNode(Node)

                            ElseIf TypeOf JO Is JupiterUtilities3.DRWPlant AndAlso Pr.EqualJupiter(CType(JO, JupiterUtilities3.DRWPlant), DataOwner, LogFile) Then

                                PointObject.RowState = DataRowState.Unchanged

                                Node.Checked = False
                                FormatNode(Node)
                            Else
                                PointObject.RowState = DataRowState.Modified
                                Node.Checked = True
                                CheckParent(Node)
                                FormatNode(Node)
                            End If


                        ElseIf TypeOf PointObject Is PointUtilities.ProjectDocument Then

                            Dim D As PointUtilities.ProjectDocument = CType(PointObject, PointUtilities.ProjectDocument)

                            ' The cast to LocalityBorhole throws if the matched record is of
                            ' another type, and the Catch at the end reports it.
                            If D.EqualJupiter(CType(JO, JupiterUtilities3.LocalityBorhole)) Then

                                PointObject.RowState = DataRowState.Unchanged
                                Node.Checked = False
                                FormatNode(Node)
                            Else
                                PointObject.RowState = DataRowState.Modified
                                Node.Checked = True
                                CheckParent(Node)
                                FormatNode(Node)
                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.Point Then

                            Dim P As PointUtilities.Point = CType(PointObject, PointUtilities.Point)

                            ' A point that already exists in Jupiter still becomes
                            ' CurrentPointObject before it is compared. This way, changes among
                            ' its children mark this point and not the previous one.
                            Me.CurrentPointObject = PointObject

                            If P.EqualJupiter(JO, DataOwner, LogFile) Then

                                PointObject.RowState = DataRowState.Unchanged
                                Node.Checked = False
                                FormatNode(Node)
                            Else
                                PointObject.RowState = DataRowState.Modified
                                FormatNodeUpdate(Node)
                                Node.Checked = True
                                CheckParent(Node)
                                FormatNode(Node)
                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.HoleDiameter Then
                            Dim HD As PointUtilities.HoleDiameter = CType(PointObject, PointUtilities.HoleDiameter)

                            ' The Jupiter record type tells which folder this hole diameter came
                            ' from, because the scope was narrowed to DrilMeth or BorhDiam
                            ' earlier.
                            If TypeOf JO Is JupiterUtilities3.DrilMeth Then

                                If HD.EqualJupiter(CType(JO, JupiterUtilities3.DrilMeth)) Then
                                    PointObject.RowState = DataRowState.Unchanged
                                    Node.Checked = False
                                    FormatNode(Node)
                                Else
                                    PointObject.RowState = DataRowState.Modified
                                    PN.RowState = DataRowState.Modified
                                    ' A changed child inherits the upload permission of its point,
                                    ' so a point owned by another data owner also blocks its
                                    ' children.
                                    HD.JupiterUpdateAllowed = HD.Point.JupiterUpdateAllowed
                                    FormatNodeUpdate(Node)
                                    Node.Checked = True
                                    CheckParent(Node)
                                    FormatNode(Node)
                                    If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                        CurrentPointObject.RowState = DataRowState.Modified
                                    End If
                                End If

                            Else
                                If HD.EqualJupiter(CType(JO, JupiterUtilities3.BorhDiam)) Then
                                    ' The borehole-diameter result is stored in RowState2, apart
                                    ' from the RowState written by the DrilMeth branch above, so
                                    ' the two comparisons do not overwrite each other.
                                    PointObject.RowState2 = DataRowState.Unchanged
                                    Node.Checked = False
                                    FormatNode(Node)
                                Else
                                    PointObject.RowState2 = DataRowState.Modified
                                    PN.RowState = DataRowState.Modified
                                    HD.JupiterUpdateAllowed = HD.Point.JupiterUpdateAllowed
                                    FormatNodeUpdate(Node)
                                    Node.Checked = True
                                    CheckParent(Node)
                                    FormatNode(Node)
                                    If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                        CurrentPointObject.RowState = DataRowState.Modified
                                    End If

                                End If
                            End If


                        ElseIf TypeOf PointObject Is PointUtilities.Casing Then
                            Dim C As PointUtilities.Casing = CType(PointObject, PointUtilities.Casing)

                            If C.EqualJupiter(CType(JO, JupiterUtilities3.Casing)) Then
                                PointObject.RowState = DataRowState.Unchanged
                                Node.Checked = False
                                FormatNode(Node)
                            Else
                                PointObject.RowState = DataRowState.Modified
                                PN.RowState = DataRowState.Modified
                                C.JupiterUpdateAllowed = C.Point.JupiterUpdateAllowed
                                FormatNodeUpdate(Node)
                                Node.Checked = True
                                CheckParent(Node)
                                FormatNode(Node)
                                If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                    CurrentPointObject.RowState = DataRowState.Modified
                                End If
                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.Intake Then
                            Dim I As PointUtilities.Intake = CType(PointObject, PointUtilities.Intake)
                            Dim I2 As JupiterUtilities3.Intake = CType(JO, JupiterUtilities3.Intake)
                            Dim B As JupiterUtilities3.Borehole = I2.Borehole
                            Dim S1 As JupiterUtilities3.Screen = Nothing
                            Dim CB As JupiterUtilities3.Casing = Nothing
                            Dim CT As JupiterUtilities3.Casing = Nothing


                            ' The Jupiter screen is searched by IntakeId, then by the stored
                            ' JupiterScreenGuid, then by ScreenNo. The first search that returns a
                            ' screen wins, and a GUID search is skipped when that GUID is
                            ' Guid.Empty.
                            If IsNothing(S1) Then S1 = I2.Screens.Find(JupiterUtilities3.Screen.FindByGuid(I.IntakeId))
                            If IsNothing(S1) AndAlso I.JupiterScreenGuid <> Guid.Empty Then S1 = I2.Screens.Find(JupiterUtilities3.Screen.FindByGuid(I.JupiterScreenGuid))
                            If IsNothing(S1) Then S1 = I2.Screens.Find(JupiterUtilities3.Screen.FindByScreenNo(I.ScreenNo))
                            ' The casings are searched by depth before GUID. CB uses FindByBottom
                            ' with the intake's Depth1, and CT uses it with the intake's Bottom.
                            ' The stored casing GUIDs are tried only when the depth search finds
                            ' nothing.
                            If IsNothing(CB) Then CB = B.Casings.Find(JupiterUtilities3.Casing.FindByBottom(I.Depth1))
                            If IsNothing(CB) AndAlso I.JupiterCasingGuid <> Guid.Empty Then CB = B.Casings.Find(JupiterUtilities3.Casing.FindByGuid(I.JupiterCasingGuid))
                            If IsNothing(CT) Then CT = B.Casings.Find(JupiterUtilities3.Casing.FindByBottom(I.Bottom))
                            If IsNothing(CT) AndAlso I.JupiterCasingGuid2 <> Guid.Empty Then CT = B.Casings.Find(JupiterUtilities3.Casing.FindByGuid(I.JupiterCasingGuid2))

                            ' An intake counts as equal only if EqualJupiter agrees and both a
                            ' screen and the casing CB were found. CT may be missing. For example,
                            ' when no screen matches, the intake becomes Modified even if
                            ' EqualJupiter returns True.
                            If I.EqualJupiter(CType(JO, JupiterUtilities3.Intake), S1, CB, CT, LogFile) AndAlso Not IsNothing(S1) AndAlso Not IsNothing(CB) Then
                                PointObject.RowState = DataRowState.Unchanged
                                Node.Checked = False
                                FormatNode(Node)


                            Else
                                PointObject.RowState = DataRowState.Modified
                                PN.RowState = DataRowState.Modified
                                I.JupiterUpdateAllowed = I.Point.JupiterUpdateAllowed
                                FormatNodeUpdate(Node)
                                Node.Checked = True
                                CheckParent(Node)
                                FormatNode(Node)
                                If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                    CurrentPointObject.RowState = DataRowState.Modified
                                End If
                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.BackFill Then
                            Dim G As PointUtilities.BackFill = CType(PointObject, PointUtilities.BackFill)

                            ' Backfill is matched against either a gravel-pack record or a grout
                            ' record. If the record is of neither type, the state and the check
                            ' mark are left as they were.
                            If TypeOf JO Is JupiterUtilities3.GravPack Then
                                Dim G2 As JupiterUtilities3.GravPack = CType(JO, JupiterUtilities3.GravPack)

                                If G.EqualJupiter(G2) Then
                                    PointObject.RowState = DataRowState.Unchanged
                                    Node.Checked = False
                                    FormatNode(Node)
                                Else
                                    PointObject.RowState = DataRowState.Modified
                                    PN.RowState = DataRowState.Modified
                                    Node.Checked = True
                                    CheckParent(Node)
                                    FormatNode(Node)
                                    If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                        CurrentPointObject.RowState = DataRowState.Modified
                                    End If
                                End If

                            ElseIf TypeOf JO Is JupiterUtilities3.Grout Then
                                Dim G2 As JupiterUtilities3.Grout = CType(JO, JupiterUtilities3.Grout)
                                If G.EqualJupiter(G2) Then
                                    PointObject.RowState = DataRowState.Unchanged
                                    Node.Checked = False
                                    FormatNode(Node)
                                Else
                                    PointObject.RowState = DataRowState.Modified
                                    PN.RowState = DataRowState.Modified
                                    Node.Checked = True
                                    CheckParent(Node)
                                    FormatNode(Node)
                                    If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                        CurrentPointObject.RowState = DataRowState.Modified
                                    End If
                                End If
                            End If


                        ElseIf TypeOf PointObject Is PointUtilities.IntakeAbandonGrout Then
                            Dim I As PointUtilities.IntakeAbandonGrout = CType(PointObject, PointUtilities.IntakeAbandonGrout)

                            If I.EqualJupiter(CType(JO, JupiterUtilities3.AbandGrout)) Then
                                PointObject.RowState = DataRowState.Unchanged
                                Node.Checked = False
                                FormatNode(Node)
                            Else
                                PointObject.RowState = DataRowState.Modified
                                PN.RowState = DataRowState.Modified
                                I.JupiterUpdateAllowed = I.Point.JupiterUpdateAllowed
                                FormatNodeUpdate(Node)
                                Node.Checked = True
                                CheckParent(Node)
                                FormatNode(Node)
                                If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                    CurrentPointObject.RowState = DataRowState.Modified
                                End If
                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.WaterLevelMP Then
                            Dim M As PointUtilities.WaterLevelMP = CType(PointObject, PointUtilities.WaterLevelMP)

                            If M.EqualJupiter(CType(JO, JupiterUtilities3.WATLevMP), LogFile) Then
                                PointObject.RowState = DataRowState.Unchanged
                                Node.Checked = False
                                FormatNode(Node)
                            Else
                                PointObject.RowState = DataRowState.Modified
                                PN.RowState = DataRowState.Modified
                                M.JupiterUpdateAllowed = M.Point.JupiterUpdateAllowed
                                FormatNodeUpdate(Node)
                                Node.Checked = True
                                CheckParent(Node)
                                FormatNode(Node)
                                If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                    CurrentPointObject.RowState = DataRowState.Modified
                                End If
                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.WaterLevel Then
                            Dim W As PointUtilities.WaterLevel = CType(PointObject, PointUtilities.WaterLevel)

                            ' Water levels are compared together with DataOwner, so the data owner
                            ' takes part in deciding whether a reading differs.
                            If W.EqualJupiter(CType(JO, JupiterUtilities3.WATLevel), DataOwner, True, LogFile) Then
                                PointObject.RowState = DataRowState.Unchanged
                                Node.Checked = False
                                FormatNode(Node)
                            Else
                                PointObject.RowState = DataRowState.Modified
                                PN.RowState = DataRowState.Modified
                                W.JupiterUpdateAllowed = W.Point.JupiterUpdateAllowed
                                FormatNodeUpdate(Node)
                                Node.Checked = True
                                CheckParent(Node)
                                FormatNode(Node)
                                If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                    CurrentPointObject.RowState = DataRowState.Modified
                                End If
                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.Sample Then
                            Dim C As PointUtilities.Sample = CType(PointObject, PointUtilities.Sample)

                            If C.EqualJupiter(CType(JO, JupiterUtilities3.LithSamp)) Then
                                PointObject.RowState = DataRowState.Unchanged
                                Node.Checked = False
                                FormatNode(Node)
                            Else
                                PointObject.RowState = DataRowState.Modified
                                PN.RowState = DataRowState.Modified
                                C.JupiterUpdateAllowed = C.Point.JupiterUpdateAllowed
                                FormatNodeUpdate(Node)
                                Node.Checked = True
                                CheckParent(Node)
                                FormatNode(Node)
                                If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                    CurrentPointObject.RowState = DataRowState.Modified
                                End If
                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.Document Then
                            Dim D As PointUtilities.Document = CType(PointObject, PointUtilities.Document)

                        ElseIf TypeOf PointObject Is PointUtilities.AnalysisSample Then
                            Dim S As PointUtilities.AnalysisSample = CType(PointObject, PointUtilities.AnalysisSample)
                            Dim Equal As Boolean = False
                            ' The EqualJupiter overload is chosen by the Jupiter sample type. For
                            ' any other record type, Equal stays False, and the sample is uploaded
                            ' whenever it has values.
                            If TypeOf JO Is JupiterUtilities3.GRWAirSample Then
                                Equal = S.EqualJupiter(CType(JO, JupiterUtilities3.GRWAirSample), DataOwner, LogFile)
                            ElseIf TypeOf JO Is JupiterUtilities3.GRWSoilSample Then
                                Equal = S.EqualJupiter(CType(JO, JupiterUtilities3.GRWSoilSample), DataOwner, LogFile)
                            ElseIf TypeOf JO Is JupiterUtilities3.GRWChemSample Then
                                Equal = S.EqualJupiter(CType(JO, JupiterUtilities3.GRWChemSample), DataOwner, LogFile)
                            ElseIf TypeOf JO Is JupiterUtilities3.POIAirSample Then
                                Equal = S.EqualJupiter(CType(JO, JupiterUtilities3.POIAirSample), DataOwner, LogFile)
                            ElseIf TypeOf JO Is JupiterUtilities3.POISoilSample Then
                                Equal = S.EqualJupiter(CType(JO, JupiterUtilities3.POISoilSample), DataOwner, LogFile)
                            ElseIf TypeOf JO Is JupiterUtilities3.POIWaterSample Then
                                Equal = S.EqualJupiter(CType(JO, JupiterUtilities3.POIWaterSample), DataOwner, LogFile)
                            End If


                            ' A sample with no values is never uploaded, whatever the comparison
                            ' says.
                            If S.AnalysisValues.Count = 0 OrElse Equal Then
                                PointObject.RowState = DataRowState.Unchanged
                                Node.Checked = False
                                FormatNode(Node)
                            Else
                                PointObject.RowState = DataRowState.Modified
                                PN.RowState = DataRowState.Modified
                                FormatNodeUpdate(Node)
                                Node.Checked = True
                                CheckParent(Node)
                                FormatNode(Node)
                                If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                    CurrentPointObject.RowState = DataRowState.Modified
                                End If
                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.AnalysisValue Then
                            Dim V As PointUtilities.AnalysisValue = CType(PointObject, PointUtilities.AnalysisValue)
                            Dim Equal As Boolean = False
                            If TypeOf JO Is JupiterUtilities3.GRWAirAnalysis Then
                                Equal = V.EqualJupiter(CType(JO, JupiterUtilities3.GRWAirAnalysis))
                            ElseIf TypeOf JO Is JupiterUtilities3.GRWSoilAnalysis Then
                                Equal = V.EqualJupiter(CType(JO, JupiterUtilities3.GRWSoilAnalysis))
                            ElseIf TypeOf JO Is JupiterUtilities3.GRWChemAnalysis Then
                                Equal = V.EqualJupiter(CType(JO, JupiterUtilities3.GRWChemAnalysis))
                            ElseIf TypeOf JO Is JupiterUtilities3.POIAirAnalysis Then
                                Equal = V.EqualJupiter(CType(JO, JupiterUtilities3.POIAirAnalysis))
                            ElseIf TypeOf JO Is JupiterUtilities3.POISoilAnalysis Then
                                Equal = V.EqualJupiter(CType(JO, JupiterUtilities3.POISoilAnalysis))
                            ElseIf TypeOf JO Is JupiterUtilities3.POIWaterAnalysis Then
                                Equal = V.EqualJupiter(CType(JO, JupiterUtilities3.POIWaterAnalysis))
                            End If

                            If Equal Then
                                PointObject.RowState = DataRowState.Unchanged
                                Node.Checked = False
                                FormatNode(Node)
                            Else
                                PointObject.RowState = DataRowState.Modified
                                PN.RowState = DataRowState.Modified
                                ' Analysis values inherit their upload permission from the
                                ' analysis sample, not from the point.
                                V.JupiterUpdateAllowed = V.AnalysisSample.JupiterUpdateAllowed
                                FormatNodeUpdate(Node)
                                Node.Checked = True
                                CheckParent(Node)
                                FormatNode(Node)
                                If CurrentPointObject.RowState = DataRowState.Unchanged Then
                                    CurrentPointObject.RowState = DataRowState.Modified
                                End If

                            End If

                        ElseIf TypeOf PointObject Is PointUtilities.AnalysisRemark Then
                            Dim R As PointUtilities.AnalysisRemark = CType(PointObject, PointUtilities.AnalysisRemark)
                            Dim S As PointUtilities.AnalysisSample = R.AnalysisSample
                            ' An existing remark is reset only when its sample has no values.
                            ' Otherwise its state is left as it was.
                            If S.AnalysisValues.Count = 0 Then
                                PointObject.RowState = DataRowState.Unchanged
                                Node.Checked = False
                                FormatNode(Node)
                            End If
                        End If

                    End If

                    ' The object's children are compared within its Jupiter counterpart. When
                    ' NodeF is Nothing, the children's keys are searched across all of DBTree2,
                    ' except for hole diameters, which skip the search.
                    CheckGeoGISJupiterUpdates(NodeF, Node)

                End If
            Next

            ' The progress bar is closed only by the call that opened it.
            If Node1.Level = 0 Then
                Call GlobalSettings.cFormMain.ProgressEnd()
            End If


        Catch ex As Exception
            ' Each recursion level has its own Try. An exception in a child's call is shown there,
            ' and the parent's loop continues with the next sibling; an exception at this level
            ' ends this loop.
            MsgBox(ex.ToString)
        Finally
        End Try

    End Sub


End Class
