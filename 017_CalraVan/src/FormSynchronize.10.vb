' Finds, for a node in one tree view, the node that stands for the same record in another tree.
' FindJupiterNode reads the PointUtilities object in a node's Tag and walks the Jupiter tree in
' two or three steps. First it finds a category node whose Value is a "Jupiter$..." string, and
' where needed the borehole or sample-site node. Then it finds the child whose key is a prefix
' plus an id. FindGeoGISNode goes the other way for JupiterObject tags, using the FindGeoGIS*
' lookups. Every search is a recursive depth-first walk that returns the first match. Option
' Compare Text makes the string matches case-insensitive, and any exception becomes a message box
' and Nothing, so Nothing means either "not found" or "failed".
Option Compare Text

Imports System.Data.SqlClient

Imports DBUtilities
Imports GeoAPI.Geometries
Imports GISUtilities2
Imports JupiterUtilities2
Imports LICENSEUTILITIES
Imports MapUtilities2
Imports MetaDataUtilities2
Imports PointUtilities
Imports ProjectionUtilities
Imports QuickImportUtilities

Imports SharpMap.Presentation.UI.WinForms
Imports SharpMap.Geometries
Imports SharpMap.Utilities
Imports SharpMap.Styles
Imports SharpMap
Imports Telerik.WinControls.UI

Imports TelerikExport
Imports Log = LogUtilities.Logging

Imports TelerikData.TelerikGeoGIS

Imports Telerik.WinControls

Imports Utilities.Strings

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Builds a Guid from the first three groups of G1 and the last two of G2, splitting the
    ''' 36-character "D" text at character 19. For example, 11111111-1111-1111-1111-111111111111 and
    ''' 22222222-2222-2222-2222-222222222222 give 11111111-1111-1111-2222-222222222222.
    ''' </summary>
    Private Function GuidCombined(G1 As Guid, G2 As Guid) As Guid
        Return Guid.Parse(Mid(G1.ToString, 1, 19) & Mid(G2.ToString, 20))
    End Function


    ''' <summary>
    ''' Returns the node in RadTreeView that matches the record tagged on Node, or Nothing. Child
    ''' records are found by first finding their owning borehole node under "Jupiter$Borehole", then
    ''' a category node under it, then the keyed child. Because the node-based FindNode returns
    ''' Nothing for a Nothing parent, a missing level anywhere in a chain yields Nothing rather than
    ''' an exception.
    ''' </summary>
    Public Function FindJupiterNode(RadTreeView As Telerik.WinControls.UI.RadTreeView, Node As RadTreeNode) As Telerik.WinControls.UI.RadTreeNode

        Try

            Dim GeoGISNode As Telerik.WinControls.UI.RadTreeNode

            Dim BoreholeName As String
            Dim SampleSiteJupiterId As Integer

            ' The first Case whose TypeOf test holds is taken. A tag of none of these types, or a
            ' point of neither valid type list, drops out of the Select to the final Return
            ' Nothing.
            Select Case True

                Case TypeOf Node.Tag Is PointUtilities.Project

                    With CType(Node.Tag, PointUtilities.Project)

                        ' A project maps to a locality node. For example, JupiterId 17 is looked
                        ' up as "LOC17" under the "Jupiter$Locality" node.
                        GeoGISNode = FindNode(RadTreeView, "Jupiter$Locality")
                        Return FindNode(GeoGISNode, "LOC" & .JupiterId.ToString)

                    End With


                Case TypeOf Node.Tag Is PointUtilities.ProjectDocument

                    With CType(Node.Tag, PointUtilities.ProjectDocument)

                        Return FindNode(FindNode(RadTreeView, "Jupiter$LocalityDocuments"), "DOC" & .JupiterId.ToString)

                    End With


                Case TypeOf Node.Tag Is PointUtilities.Point

                    With CType(Node.Tag, PointUtilities.Point)

                        ' PointType is wrapped in commas so that only a whole comma-separated
                        ' entry matches, not a substring of a longer entry. This relies on the
                        ' type list also starting and ending with a comma. The borehole list is
                        ' checked first, so a type in both lists is treated as a borehole.
                        If InStr(sValidBoreholePointTypes, "," & .PointType & ",", CompareMethod.Text) > 0 Then

                            ' Borehole nodes are keyed by the text GetDGUNr returns, not by a
                            ' prefixed id. The same name expression is repeated in every
                            ' borehole-child case below, so a change here must be made in all of
                            ' them.
                            BoreholeName = GetDGUNr(CType(nz(.PublicNo, .PointNo), String))
                            Return FindNode(FindNode(RadTreeView, "Jupiter$Borehole"), BoreholeName)

                        ElseIf InStr(sValidSampleSitePointTypes, "," & .PointType & ",", CompareMethod.Text) > 0 Then

                            ' Sample sites use "SAMPLESITE" plus the point's JupiterId, e.g.
                            ' "SAMPLESITE42".
                            Return FindNode(FindNode(RadTreeView, "Jupiter$SampleSite"), "SAMPLESITE" & .JupiterId.ToString)

                        End If

                    End With

                Case TypeOf Node.Tag Is PointUtilities.HoleDiameter

                    With CType(Node.Tag, PointUtilities.HoleDiameter)

                        With .Point

                            BoreholeName = GetDGUNr(CType(nz(.PublicNo, .PointNo), String))

                            GeoGISNode = FindNode(FindNode(RadTreeView, "Jupiter$Borehole"), BoreholeName)

                        End With

                        ' The hole diameter is keyed by its number under the borehole's
                        ' "Jupiter$BorHDiam" node, e.g. HoleDiameterNo 3 gives "HOLE3". The Casing
                        ' and Intake cases below follow the same pattern with "CASING" and
                        ' "INTAKE".
                        Return FindNode(FindNode(GeoGISNode, "Jupiter$BorHDiam"), "HOLE" & .HoleDiameterNo.ToString)

                    End With


                Case TypeOf Node.Tag Is PointUtilities.Casing

                    With CType(Node.Tag, PointUtilities.Casing)

                        With .Point

                            BoreholeName = GetDGUNr(CType(nz(.PublicNo, .PointNo), String))

                            GeoGISNode = FindNode(FindNode(RadTreeView, "Jupiter$Borehole"), BoreholeName)

                        End With

                        Return FindNode(FindNode(GeoGISNode, "Jupiter$Casing"), "CASING" & .CasingNo.ToString)

                    End With


                Case TypeOf Node.Tag Is PointUtilities.Intake

                    With CType(Node.Tag, PointUtilities.Intake)

                        With .Point

                            BoreholeName = GetDGUNr(CType(nz(.PublicNo, .PointNo), String))

                            GeoGISNode = FindNode(FindNode(RadTreeView, "Jupiter$Borehole"), BoreholeName)

                        End With

                        Return FindNode(FindNode(GeoGISNode, "Jupiter$Intake"), "INTAKE" & .IntakeNo.ToString)

                    End With


                Case TypeOf Node.Tag Is PointUtilities.BackFill

                    With CType(Node.Tag, PointUtilities.BackFill)

                        With .Point

                            BoreholeName = GetDGUNr(CType(nz(.PublicNo, .PointNo), String))

                            GeoGISNode = FindNode(FindNode(RadTreeView, "Jupiter$Borehole"), BoreholeName)

                        End With

                        ' AndAlso keeps a backfill without material from being dereferenced. Such
                        ' a backfill, or one whose material has Filter false, is looked up as
                        ' grout ("GROUT" plus JupiterId); only Filter true goes to the gravel-pack
                        ' node.
                        If Not IsNothing(.BackFillMaterial) AndAlso .BackFillMaterial.Filter Then

                            Return FindNode(FindNode(GeoGISNode, "Jupiter$GravPack"), "GRAV" & .JupiterId.ToString)

                        Else

                            Return FindNode(FindNode(GeoGISNode, "Jupiter$Grout"), "GROUT" & .JupiterId.ToString)

                        End If

                    End With


                Case TypeOf Node.Tag Is PointUtilities.WaterLevelMP

                    With CType(Node.Tag, PointUtilities.WaterLevelMP)

                        With .Point

                            BoreholeName = GetDGUNr(CType(nz(.PublicNo, .PointNo), String))

                            GeoGISNode = FindNode(FindNode(RadTreeView, "Jupiter$Borehole"), BoreholeName)

                        End With

                        ' A measuring point sits one level deeper, below its intake node, so the
                        ' intake is resolved first and the MP is searched only inside it.
                        Dim IntakeNode As Telerik.WinControls.UI.RadTreeNode = FindNode(FindNode(GeoGISNode, "Jupiter$Intake"), .Intake.IntakeNo)

                        Return FindNode(FindNode(IntakeNode, "Jupiter$WatlevMP"), "MP" & .MPNo.ToString)

                    End With


                Case TypeOf Node.Tag Is PointUtilities.WaterLevel

                    With CType(Node.Tag, PointUtilities.WaterLevel)

                        With .Point

                            BoreholeName = GetDGUNr(CType(nz(.PublicNo, .PointNo), String))

                            GeoGISNode = FindNode(FindNode(RadTreeView, "Jupiter$Borehole"), BoreholeName)

                        End With

                        Dim IntakeNode As Telerik.WinControls.UI.RadTreeNode = FindNode(FindNode(GeoGISNode, "Jupiter$Intake"), "INTAKE" & .Intake.IntakeNo.ToString)

                        ' The water level key is "WATLEVEL" followed by the text of Time. It
                        ' matches only when the target node's Value is that same text.
                        Return FindNode(FindNode(IntakeNode, "Jupiter$Watlev"), "WATLEVEL" & .Time.ToString)

                    End With


                Case TypeOf Node.Tag Is PointUtilities.Sample

                    With CType(Node.Tag, PointUtilities.Sample)

                        With .Point

                            BoreholeName = GetDGUNr(CType(nz(.PublicNo, .PointNo), String))

                            GeoGISNode = FindNode(FindNode(RadTreeView, "Jupiter$Borehole"), BoreholeName)

                        End With

                        ' The key is "SAMP" followed by the result of nz over JupiterId, SampleNo
                        ' and -999.
                        Return FindNode(FindNode(GeoGISNode, "Jupiter$LithSam"), "SAMP" & nz(.JupiterId, .SampleNo, -999).ToString)

                    End With


                Case TypeOf Node.Tag Is PointUtilities.AnalysisSample

                    With CType(Node.Tag, PointUtilities.AnalysisSample)

                        If InStr(sValidBoreholePointTypes, "," & .Point.PointType & ",", CompareMethod.Text) > 0 Then

                            BoreholeName = GetDGUNr(CType(nz(.Point.PublicNo, .Point.PointNo), String))
                            GeoGISNode = FindNode(FindNode(RadTreeView, "Jupiter$Borehole"), BoreholeName)

                            ' MediumId chooses the sample category: 1 goes to soil, 2, 4 or 5 to
                            ' water, and 3 or 6 to air. Any other value matches no branch and the
                            ' method returns Nothing.
                            If .MediumId = 1 Then

                                Return FindNode(FindNode(GeoGISNode, "Jupiter$SoilSample"), "SOIL" & .JupiterId.ToString)

                            ElseIf .MediumId = 2 Or .MediumId = 4 Or .MediumId = 5 Then

                                Return FindNode(FindNode(GeoGISNode, "Jupiter$WaterSample"), "WAT" & .JupiterId.ToString)

                            ElseIf .MediumId = 3 Or .MediumId = 6 Then

                                Return FindNode(FindNode(GeoGISNode, "Jupiter$AirSample"), "AIR" & .JupiterId.ToString)

                            End If

                        ElseIf InStr(sValidSampleSitePointTypes, "," & .Point.PointType & ",", CompareMethod.Text) > 0 Then

                            ' For a sample-site point the parent is the "SAMPLESITE" node built
                            ' from the point's JupiterId, passed through nz with -1 and converted
                            ' to Integer.
                            SampleSiteJupiterId = CType(nz(.Point.JupiterId, -1), Integer)
                            GeoGISNode = FindNode(FindNode(RadTreeView, "Jupiter$SampleSite"), "SAMPLESITE" & SampleSiteJupiterId.ToString)

                            If .MediumId = 1 Then

                                Return FindNode(FindNode(GeoGISNode, "Jupiter$SoilSample"), "SOIL" & .JupiterId.ToString)

                            ElseIf .MediumId = 2 Or .MediumId = 4 Or .MediumId = 5 Then

                                Return FindNode(FindNode(GeoGISNode, "Jupiter$WaterSample"), "WAT" & .JupiterId.ToString)

                            ElseIf .MediumId = 3 Or .MediumId = 6 Then

                                Return FindNode(FindNode(GeoGISNode, "Jupiter$AirSample"), "AIR" & .JupiterId.ToString)

                            End If

                        End If

                    End With


                Case TypeOf Node.Tag Is PointUtilities.AnalysisValue

                    With CType(Node.Tag, PointUtilities.AnalysisValue)

                        With .AnalysisSample

                            If InStr(sValidBoreholePointTypes, "," & .Point.PointType & ",", CompareMethod.Text) > 0 Then

                                BoreholeName = GetDGUNr(CType(nz(.Point.PublicNo, .Point.PointNo), String))
                                GeoGISNode = FindNode(FindNode(RadTreeView, "Jupiter$Borehole"), BoreholeName)

                                Dim N As RadTreeNode

                                If .MediumId = 1 Then

                                    N = FindNode(FindNode(GeoGISNode, "Jupiter$SoilSample"), "SOIL" & .JupiterId.ToString)
                                    ' An analysis value is searched only inside its sample's node,
                                    ' first by "SOILANA" plus JupiterId2. If that fails, it falls
                                    ' back to the first node under the sample whose Text equals
                                    ' this node's Text, case-insensitively. The water and air
                                    ' branches repeat this with "WATANA" and "AIRANA".
                                    Dim N2 As RadTreeNode = FindNode(N, "SOILANA" & CType(Node.Tag, PointUtilities.AnalysisValue).JupiterId2.ToString)
                                    If IsNothing(N2) Then N2 = FindNodeText(N, Node.Text)

                                    Return N2

                                ElseIf .MediumId = 2 Or .MediumId = 4 Or .MediumId = 5 Then

                                    N = FindNode(FindNode(GeoGISNode, "Jupiter$WaterSample"), "WAT" & .JupiterId.ToString)
                                    Dim N2 As RadTreeNode = FindNode(N, "WATANA" & CType(Node.Tag, PointUtilities.AnalysisValue).JupiterId2.ToString)
                                    If IsNothing(N2) Then N2 = FindNodeText(N, Node.Text)

                                    Return N2

                                ElseIf .MediumId = 3 Or .MediumId = 6 Then

                                    N = FindNode(FindNode(GeoGISNode, "Jupiter$AirSample"), "AIR" & .JupiterId.ToString)
                                    Dim N2 As RadTreeNode = FindNode(N, "AIRANA" & CType(Node.Tag, PointUtilities.AnalysisValue).JupiterId2.ToString)
                                    If IsNothing(N2) Then N2 = FindNodeText(N, Node.Text)

                                    Return N2

                                End If

                            ElseIf InStr(sValidSampleSitePointTypes, "," & .Point.PointType & ",", CompareMethod.Text) > 0 Then

                                ' The sample-site branch mirrors the borehole branch above, with
                                ' only the parent node found differently; keep the two in step
                                ' when changing prefixes.
                                SampleSiteJupiterId = CType(nz(.Point.JupiterId, -1), Integer)
                                GeoGISNode = FindNode(FindNode(RadTreeView, "Jupiter$SampleSite"), "SAMPLESITE" & SampleSiteJupiterId.ToString)

                                Dim N As RadTreeNode

                                If .MediumId = 1 Then

                                    N = FindNode(FindNode(GeoGISNode, "Jupiter$SoilSample"), "SOIL" & .JupiterId.ToString)
                                    Dim N2 As RadTreeNode = FindNode(N, "SOILANA" & CType(Node.Tag, PointUtilities.AnalysisValue).JupiterId2.ToString)
                                    If IsNothing(N2) Then N2 = FindNodeText(N, Node.Text)

                                    Return N2

                                ElseIf .MediumId = 2 Or .MediumId = 4 Or .MediumId = 5 Then

                                    N = FindNode(FindNode(GeoGISNode, "Jupiter$WaterSample"), "WAT" & .JupiterId.ToString)
                                    Dim N2 As RadTreeNode = FindNode(N, "WATANA" & CType(Node.Tag, PointUtilities.AnalysisValue).JupiterId2.ToString)
                                    If IsNothing(N2) Then N2 = FindNodeText(N, Node.Text)

                                    Return N2

                                ElseIf .MediumId = 3 Or .MediumId = 6 Then

                                    N = FindNode(FindNode(GeoGISNode, "Jupiter$AirSample"), "AIR" & .JupiterId.ToString)
                                    Dim N2 As RadTreeNode = FindNode(N, "AIRANA" & CType(Node.Tag, PointUtilities.AnalysisValue).JupiterId2.ToString)
                                    If IsNothing(N2) Then N2 = FindNodeText(N, Node.Text)

                                    Return N2

                                End If


                            End If

                        End With

                    End With


                Case TypeOf Node.Tag Is PointUtilities.Document

                    With CType(Node.Tag, PointUtilities.Document)

                        With .Point

                            BoreholeName = GetDGUNr(CType(nz(.PublicNo, .PointNo), String))
                            GeoGISNode = FindNode(FindNode(RadTreeView, "Jupiter$Borehole"), BoreholeName)

                        End With

                        ' Borehole documents are keyed "REPORT" plus JupiterId under the
                        ' borehole's "Jupiter$BoreholeReports" node.
                        Return FindNode(FindNode(GeoGISNode, "Jupiter$BoreholeReports"), "REPORT" & .JupiterId.ToString)

                    End With


            End Select

            ' Reached when no Case or inner branch returned a node.
            Return Nothing

        Catch ex As Exception

            ' Any exception shows its full text and is reported to the caller as Nothing, the same
            ' as "not found".
            MsgBox(ex.ToString)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Reverse direction: given a JupiterObject tag, finds the matching node below PNode by reading
    ''' a borehole number from the wrapped Item and handing it to the FindGeoGIS* lookups. A Tag
    ''' that is not a JupiterObject skips every branch, and the function ends without a Return, so
    ''' the result is Nothing.
    ''' </summary>
    Public Function FindGeoGISNode(PNode As RadTreeNode, Tag As Object) As RadTreeNode

        Dim JupiterObject As JupiterObject
        Dim BoreholeName As String

        Try

            If TypeOf Tag Is JupiterObject Then

                JupiterObject = CType(Tag, JupiterObject)

                If TypeOf JupiterObject.Item Is JupiterUtilities2.JBorehole Then

                    ' A whole borehole needs only its point node, found from BoreholeNo.
                    Return FindGeoGISPointNode(PNode, CType(JupiterObject.Item, JupiterUtilities2.JBorehole).BoreholeNo)

                ElseIf TypeOf JupiterObject.Item Is JupiterUtilities2.BBoringProd20.boreholeContentStruktur Then

                    With CType(JupiterObject.Item, JupiterUtilities2.BBoringProd20.boreholeContentStruktur)

                        BoreholeName = .boreholeNo
                        Return FindGeoGISPointNode(PNode, BoreholeName)

                    End With

                ElseIf TypeOf JupiterObject.Item Is JupiterUtilities2.BBoringProd20.borhDiam Then

                    With CType(JupiterObject.Item, JupiterUtilities2.BBoringProd20.borhDiam)

                        BoreholeName = .boreholeNo
                        ' Child records first resolve the point node from boreholeNo, then search
                        ' under it with the lookup for their own type. If the point node is
                        ' Nothing, that lookup receives Nothing.
                        Dim PointNode As RadTreeNode = FindGeoGISPointNode(PNode, BoreholeName)

                        Return FindGeoGISHoleDiameterNode(PointNode, CType(JupiterObject.Item, JupiterUtilities2.BBoringProd20.borhDiam))

                    End With

                ElseIf TypeOf JupiterObject.Item Is JupiterUtilities2.BBoringProd20.casing Then

                    With CType(JupiterObject.Item, JupiterUtilities2.BBoringProd20.casing)

                        BoreholeName = .boreholeNo
                        Dim PointNode As RadTreeNode = FindGeoGISPointNode(PNode, BoreholeName)

                        Return FindGeoGISCasingNode(PointNode, CType(JupiterObject.Item, JupiterUtilities2.BBoringProd20.casing))

                    End With

                ElseIf TypeOf JupiterObject.Item Is JupiterUtilities2.BBoringProd20.intake Then

                    With CType(JupiterObject.Item, JupiterUtilities2.BBoringProd20.intake)

                        BoreholeName = .boreholeNo
                        Dim PointNode As RadTreeNode = FindGeoGISPointNode(PNode, BoreholeName)

                        Return FindGeoGISIntakeNode(PointNode, CType(JupiterObject.Item, JupiterUtilities2.BBoringProd20.intake))

                    End With


                ElseIf TypeOf JupiterObject.Item Is JupiterUtilities2.BBoringProd20.watlevMP Then

                    With CType(JupiterObject.Item, JupiterUtilities2.BBoringProd20.watlevMP)

                        BoreholeName = .boreholeNo

                    End With

                ElseIf TypeOf JupiterObject.Item Is PointUtilities.WaterLevel Then

                    With CType(JupiterObject.Item, JupiterUtilities2.BBoringProd20.casing)

                        BoreholeName = .boreholeNo

                    End With

                ElseIf TypeOf JupiterObject.Item Is JupiterUtilities2.BBoringProd20.boreholeGeologyStruktur Then

                    With CType(JupiterObject.Item, JupiterUtilities2.BBoringProd20.boreholeGeologyStruktur)

                        BoreholeName = .boreholeNo

                    End With

                End If

            End If

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return Nothing

        End Try

    End Function


    ''' <summary>
    ''' Depth-first search of the whole view for a node whose Value equals NodeValue. Root nodes are
    ''' checked before their subtrees, and the first match in that order wins, so keys must be
    ''' unique across the view for a reliable result. A Nothing NodeValue returns Nothing at once.
    ''' </summary>
    Public Function FindNode(RadTreeView As Telerik.WinControls.UI.RadTreeView, NodeValue As Object) As Telerik.WinControls.UI.RadTreeNode

        Dim RadTreeNode As Telerik.WinControls.UI.RadTreeNode

        Try

            If IsNothing(NodeValue) Then

                Return Nothing

            Else

                For Each Node As Telerik.WinControls.UI.RadTreeNode In RadTreeView.Nodes

                    ' At root level only Guid-to-Guid and String-to-String pairs are compared;
                    ' String comparison is case-insensitive under Option Compare Text. A root node
                    ' whose Value has another type is never itself returned, but its children are
                    ' still searched.
                    If TypeOf (Node.Value) Is System.Guid And TypeOf (NodeValue) Is System.Guid Then

                        If Node.Value = NodeValue Then Return Node

                    ElseIf TypeOf (Node.Value) Is String And TypeOf (NodeValue) Is String Then

                        If Node.Value = NodeValue Then Return Node

                    End If

                    ' Descends through the node-based overload, which also accepts Int32 values
                    ' and mixed Int32, String and Guid pairs, so deeper nodes can match in more
                    ' ways than root nodes.
                    RadTreeNode = FindNode(Node, NodeValue)

                    If Not IsNothing(RadTreeNode) Then Return RadTreeNode

                Next

                Return Nothing

            End If

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Searches the view for a node with the same Value as SNode. Nodes whose Tag text differs from
    ''' SNode's are passed over even when their values match. SNode itself must not be Nothing, or
    ''' the first check throws and the catch returns Nothing.
    ''' </summary>
    Public Function FindNode(RadTreeView As Telerik.WinControls.UI.RadTreeView, SNode As Telerik.WinControls.UI.RadTreeNode) As Telerik.WinControls.UI.RadTreeNode

        Dim RadTreeNode As Telerik.WinControls.UI.RadTreeNode

        Try

            If IsNothing(SNode.Value) Then

                Return Nothing

            Else

                For Each Node As Telerik.WinControls.UI.RadTreeNode In RadTreeView.Nodes


                    ' Tags are compared by their ToString text, and only when both tags are
                    ' present. If either node has no Tag, the value alone decides, so an untagged
                    ' node can match a tagged one.
                    If Not IsNothing(Node.Tag) AndAlso Not IsNothing(SNode.Tag) AndAlso Node.Tag.ToString <> SNode.Tag.ToString Then

                    Else

                        If TypeOf (Node.Value) Is System.Guid And TypeOf (SNode.Value) Is System.Guid Then

                            If Node.Value = SNode.Value Then Return Node

                        ElseIf TypeOf (Node.Value) Is String And TypeOf (SNode.Value) Is String Then

                            If Node.Value = SNode.Value Then Return Node

                        End If

                    End If


                    ' A non-matching node's subtree is searched before its next sibling, and the
                    ' first hit found there is returned.
                    RadTreeNode = FindNode(Node, SNode)

                    If Not IsNothing(RadTreeNode) Then Return RadTreeNode

                Next

                Return Nothing

            End If

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Recursive depth-first search below RadTreeNode, not including RadTreeNode itself. Each child
    ''' is tested and then its subtree, before the next child.
    ''' </summary>
    Public Function FindNode(RadTreeNode As Telerik.WinControls.UI.RadTreeNode, NodeValue As Object) As Telerik.WinControls.UI.RadTreeNode

        Dim RadTreeNode2 As Telerik.WinControls.UI.RadTreeNode

        Try

            ' A Nothing parent returns Nothing without raising, which lets callers chain
            ' FindNode(FindNode(...), ...) when an outer level is missing.
            If IsNothing(RadTreeNode) Then

                Return Nothing

            ElseIf IsNothing(NodeValue) Then

                Return Nothing

            Else

                For Each Node As Telerik.WinControls.UI.RadTreeNode In RadTreeNode.Nodes

                    ' Values are matched on type pairs. Guid to Guid and Int32 to Int32 compare
                    ' directly, and String to String compares case-insensitively. An Int32 value
                    ' and a String key compare as text, e.g. value 12 matches key "12". A String
                    ' value also matches an Int32 key's text. Any other pairing is skipped.
                    If TypeOf (Node.Value) Is System.Guid And TypeOf (NodeValue) Is System.Guid Then

                        If Node.Value = NodeValue Then Return Node

                    ElseIf TypeOf (Node.Value) Is String And TypeOf (NodeValue) Is String Then

                        If Node.Value = NodeValue Then Return Node

                    ElseIf TypeOf (Node.Value) Is Int32 And TypeOf (NodeValue) Is Int32 Then

                        If Node.Value = NodeValue Then Return Node

                    ElseIf TypeOf (Node.Value) Is Int32 And TypeOf (NodeValue) Is String Then

                        If Node.Value.ToString = NodeValue Then Return Node

                    ElseIf TypeOf (Node.Value) Is String And TypeOf (NodeValue) Is Int32 Then

                        If Node.Value = NodeValue.ToString Then Return Node

                    ElseIf TypeOf (Node.Value) Is String And TypeOf (NodeValue) Is Guid Then

                        ' A String value matches a Guid key's ToString text. Because the
                        ' comparison ignores case, an upper-case stored Guid string still matches.
                        ' There is no Guid-value to String-key branch, so that pairing never
                        ' matches.
                        If Node.Value = NodeValue.ToString Then Return Node

                    End If

                    RadTreeNode2 = FindNode(Node, NodeValue)

                    If Not IsNothing(RadTreeNode2) Then Return RadTreeNode2

                Next

                Return Nothing

            End If

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Depth-first search below RadTreeNode for the first node whose Text equals NodeText.
    ''' FindJupiterNode uses it as the fallback when an analysis value's keyed lookup fails.
    ''' </summary>
    Public Function FindNodeText(RadTreeNode As Telerik.WinControls.UI.RadTreeNode, NodeText As String) As Telerik.WinControls.UI.RadTreeNode

        Dim RadTreeNode2 As Telerik.WinControls.UI.RadTreeNode

        Try

            If IsNothing(RadTreeNode) Then

                Return Nothing

            ElseIf IsNothing(NodeText) OrElse NodeText = "" Then

                Return Nothing

            Else

                For Each Node As Telerik.WinControls.UI.RadTreeNode In RadTreeNode.Nodes

                    ' Text comparison ignores case under Option Compare Text, so "pH" also matches
                    ' a node showing "PH".
                    If Node.Text = NodeText Then Return Node

                    RadTreeNode2 = FindNodeText(Node, NodeText)

                    If Not IsNothing(RadTreeNode2) Then Return RadTreeNode2

                Next

                Return Nothing

            End If

        Catch ex As Exception

            MsgBox(ex.ToString)
            Return Nothing

        End Try

    End Function

End Class
