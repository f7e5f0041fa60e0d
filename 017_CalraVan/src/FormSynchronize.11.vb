' Pairs two tree views, DBTree1 and DBTree2, that show two databases: selecting a node in one
' finds and selects the matching node in the other. The Find functions walk a tree recursively.
' They treat Guid-valued nodes as containers and string-valued nodes such as "CalraVan$Points" as
' category folders whose children carry domain objects in Tag, and they match on node value or on
' a depth field. The selection handlers fill PropertyGrid1 or PropertyGrid2 with the tagged object
' and record the current MetaDB table from the parent node's string value. The check handlers push
' a checkbox state down to descendants, up to ancestors and on to project phases, sharing the
' Testing flag between passes. Option Compare Text makes the string equality tests in this file
' case-insensitive, including the format names and category keys.
Option Compare Text
Imports DBUtilities
Imports MetaDataUtilities2.basValidate
Imports Telerik.WinControls.UI
Imports MetaDataUtilities2
Imports PointUtilities
Imports JupiterUtilities2.BBoringProd20
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Export

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Depth-first, pre-order search below RadTreeNode for a node whose Value equals SNode.Value.
    ''' The start node itself is never compared, only its descendants. Each child is tested first,
    ''' and its whole subtree is searched before the next sibling, so the first match in that order
    ''' wins.
    ''' </summary>
    Public Function FindNode(RadTreeNode As RadTreeNode, SNode As RadTreeNode) As RadTreeNode
        Try
            If IsNothing(RadTreeNode) Then
                Return Nothing
            End If
            ' A node without a value can never match, so the search stops at once.
            If IsNothing(SNode.Value) Then
                Return Nothing
            End If
            For Each Node As RadTreeNode In RadTreeNode.Nodes
                ' When both nodes carry a Tag and the tags' text differs, the empty branch skips
                ' the value test for this child, but its subtree is still searched below. This
                ' keeps equal values of different kinds from pairing up.
                If Not IsNothing(Node.Tag) AndAlso Not IsNothing(SNode.Tag) AndAlso Node.Tag.ToString() <> SNode.Tag.ToString() Then
                ElseIf TypeOf Node.Value Is Guid And TypeOf SNode.Value Is Guid Then
                    If Node.Value = SNode.Value Then
                        Return Node
                    End If
                ElseIf TypeOf Node.Value Is String And TypeOf SNode.Value Is String Then
                    If Node.Value = SNode.Value Then
                        Return Node
                    End If
                ElseIf TypeOf Node.Value Is Integer And TypeOf SNode.Value Is Integer Then
                    If Node.Value = SNode.Value Then
                        Return Node
                    End If
                ElseIf TypeOf Node.Value Is Integer And TypeOf SNode.Value Is String Then
                    If DirectCast(Node.Value, Integer).ToString = SNode.Value Then
                        Return Node
                    End If
                ElseIf TypeOf Node.Value Is String And TypeOf SNode.Value Is Integer Then
                    If Node.Value = DirectCast(SNode.Value, Integer).ToString Then
                        Return Node
                    End If
                ElseIf TypeOf Node.Value Is String And TypeOf SNode.Value Is Guid Then
                    If Node.Value = DirectCast(SNode.Value, Guid).ToString Then
                        Return Node
                    End If
                End If
                ' Recurse into this child before moving on to its next sibling.
                Dim Node2 As RadTreeNode = FindNode(Node, SNode)
                If Not IsNothing(Node2) Then
                    Return Node2
                End If
            Next
            Return Nothing
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Finds the point node whose number matches NodeValue. The search descends only through
    ''' Guid-valued nodes and "CalraVan$Projects" folders. Any other string-valued node ends that
    ''' branch with Nothing.
    ''' </summary>
    Public Function FindGeoGISPointNode(PNode As RadTreeNode, NodeValue As String) As RadTreeNode
        Try
            If IsNothing(PNode) Then
                Return Nothing
            End If
            If IsNothing(NodeValue) Then
                Return Nothing
            End If
            ' Guid-valued nodes are treated as containers, and each child subtree is searched in
            ' turn.
            If TypeOf PNode.Value Is Guid Then
                For Each ChildNode As RadTreeNode In PNode.Nodes
                    Dim RetNode As RadTreeNode = FindGeoGISPointNode(ChildNode, NodeValue)
                    If Not IsNothing(RetNode) Then
                        Return RetNode
                    End If
                Next
                Return Nothing
            End If
            ' Inside a points folder, only children whose Tag is a PointUtilities.Point are
            ' tested; the folder's children are not searched further.
            If PNode.Value = "CalraVan$Points" Then
                For Each cNode In PNode.Nodes
                    If TypeOf cNode.Tag Is PointUtilities.Point Then
                        Dim Point As PointUtilities.Point = DirectCast(cNode.Tag, PointUtilities.Point)
                        ' A point matches either on its PointNo or on the GetDGUNr result for
                        ' Utilities.Strings.nz of PublicNo and PointNo. With Or, both sides are
                        ' always evaluated.
                        If Point.PointNo = NodeValue Or Utilities.Strings.GetDGUNr(Utilities.Strings.nz(Point.PublicNo, Point.PointNo)) = NodeValue Then
                            Return cNode
                        End If
                    End If
                Next
                Return Nothing
            End If
            ' A projects folder is only a grouping level, so each child is searched recursively
            ' for the point.
            If PNode.Value = "CalraVan$Projects" Then
                For Each ChildNode As RadTreeNode In PNode.Nodes
                    Dim RetNode As RadTreeNode = FindGeoGISPointNode(ChildNode, NodeValue)
                    If Not IsNothing(RetNode) Then
                        Return RetNode
                    End If
                Next
                Return Nothing
            End If
            Return Nothing
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Finds the casing node whose Depth1 equals the given casing's top. The tree walk is the same
    ''' as in FindGeoGISPointNode, but the target folder is "CalraVan$Casings".
    ''' </summary>
    Public Function FindGeoGISCasingNode(PNode As RadTreeNode, JupiterCasing As JupiterUtilities2.BBoringProd20.casing) As RadTreeNode
        Try
            If IsNothing(PNode) Then
                Return Nothing
            End If
            If IsNothing(JupiterCasing) Then
                Return Nothing
            End If
            If TypeOf PNode.Value Is Guid Then
                For Each ChildNode As RadTreeNode In PNode.Nodes
                    Dim RetNode As RadTreeNode = FindGeoGISCasingNode(ChildNode, JupiterCasing)
                    If Not IsNothing(RetNode) Then
                        Return RetNode
                    End If
                Next
                Return Nothing
            End If
            If PNode.Value = "CalraVan$Casings" Then
                For Each cNode In PNode.Nodes
                    If TypeOf cNode.Tag Is PointUtilities.Casing Then
                        Dim GeoGISCasing As PointUtilities.Casing = DirectCast(cNode.Tag, PointUtilities.Casing)
                        ' The first casing in folder order with the same top depth is returned;
                        ' two casings sharing a depth cannot be told apart here.
                        If GeoGISCasing.Depth1 = JupiterCasing.top Then
                            Return cNode
                        End If
                    End If
                Next
                Return Nothing
            End If
            If PNode.Value = "CalraVan$Projects" Then
                For Each ChildNode As RadTreeNode In PNode.Nodes
                    Dim RetNode As RadTreeNode = FindGeoGISCasingNode(ChildNode, JupiterCasing)
                    If Not IsNothing(RetNode) Then
                        Return RetNode
                    End If
                Next
                Return Nothing
            End If
            Return Nothing
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Finds the hole-diameter node whose Depth1 equals the given borhDiam's top, searching
    ''' "CalraVan$HoleDiameters" folders reached through Guid nodes and projects folders.
    ''' </summary>
    Public Function FindGeoGISHoleDiameterNode(PNode As RadTreeNode, JupiterBorhDiam As borhDiam) As RadTreeNode
        Try
            If IsNothing(PNode) Then
                Return Nothing
            End If
            If IsNothing(JupiterBorhDiam) Then
                Return Nothing
            End If
            If TypeOf PNode.Value Is Guid Then
                For Each ChildNode As RadTreeNode In PNode.Nodes
                    Dim RetNode As RadTreeNode = FindGeoGISHoleDiameterNode(ChildNode, JupiterBorhDiam)
                    If Not IsNothing(RetNode) Then
                        Return RetNode
                    End If
                Next
                Return Nothing
            End If
            If PNode.Value = "CalraVan$HoleDiameters" Then
                For Each cNode In PNode.Nodes
                    If TypeOf cNode.Tag Is PointUtilities.HoleDiameter Then
                        Dim GeoGISHoleDiameter As PointUtilities.HoleDiameter = DirectCast(cNode.Tag, PointUtilities.HoleDiameter)
                        ' Matching is by top depth only, and the first equal depth in folder order
                        ' wins.
                        If GeoGISHoleDiameter.Depth1 = JupiterBorhDiam.top Then
                            Return cNode
                        End If
                    End If
                Next
                Return Nothing
            End If
            If PNode.Value = "CalraVan$Projects" Then
                For Each ChildNode As RadTreeNode In PNode.Nodes
                    Dim RetNode As RadTreeNode = FindGeoGISHoleDiameterNode(ChildNode, JupiterBorhDiam)
                    If Not IsNothing(RetNode) Then
                        Return RetNode
                    End If
                Next
                Return Nothing
            End If
            Return Nothing
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Has the same Guid-container descent as the other GeoGIS finders, with an "CalraVan$Intakes"
    ''' folder and a "CalraVan$Projects" branch.
    ''' </summary>
    Public Function FindGeoGISIntakeNode(ByVal PNode As RadTreeNode, JupiterIntake As JupiterUtilities2.BBoringProd20.intake) As RadTreeNode
        Try
            If IsNothing(PNode) Then
                Return Nothing
            End If
            If IsNothing(JupiterIntake) Then
                Return Nothing
            End If
            If TypeOf PNode.Value Is Guid Then
                For Each ChildNode As RadTreeNode In PNode.Nodes
                    Dim RetNode As RadTreeNode = FindGeoGISIntakeNode(ChildNode, JupiterIntake)
                    If Not IsNothing(RetNode) Then
                        Return RetNode
                    End If
                Next
                Return Nothing
            End If
            If PNode.Value = "CalraVan$Intakes" Then
                For Each cNode In PNode.Nodes
                    If TypeOf cNode.Tag Is PointUtilities.Intake Then
                        Dim GeoGISIntake As PointUtilities.Intake = DirectCast(cNode.Tag, PointUtilities.Intake)
                    End If
                Next
                Return Nothing
            End If
            If PNode.Value = "CalraVan$Projects" Then
                For Each cNode In PNode.Nodes
                Next
                Return Nothing
            End If
            Return Nothing
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Mirrors a DBTree1 selection into DBTree2. How the counterpart is found depends on the pair
    ''' of database formats loaded in DB1 and DB2. If no branch applies, or no match is found,
    ''' DBTree2's selection is left unchanged.
    ''' </summary>
    Private Sub DBTree1_SelectedNodeChanged(sender As Object, e As RadTreeViewEventArgs) Handles DBTree1.SelectedNodeChanged
        Try
            Dim SelNode As RadTreeNode = e.Node
            If IsNothing(SelNode) Then Return
            ' Both grids are cleared first, so a stale object never stays on screen when the new
            ' node has no tag or no counterpart.
            PropertyGrid1.SelectedObject = Nothing
            PropertyGrid2.SelectedObject = Nothing
            SelNode.Expand()
            MetaDBTable1 = Nothing
            ' A node's table is named by its parent's string value, for example a folder node.
            ' Under a Guid parent, or at the root, MetaDBTable1 stays Nothing.
            If Not IsNothing(SelNode.Parent) AndAlso TypeOf SelNode.Parent.Value Is String Then MetaDBTable1 = DB1.DBFormat.MetaDB.TableByName(SelNode.Parent.Value)
            If Not IsNothing(SelNode.Value) Then
                Dim TargetNode As RadTreeNode = Nothing
                ' The format names are compared case-insensitively, and the first matching pair
                ' decides the lookup.
                If DB1.DBFormat.DBFormat = "CalraVan" And DB2.DBFormat.DBFormat = "CalraVan" Then
                    PropertyGrid1.SelectedObject = SelNode.Tag
                    If TypeOf SelNode.Tag Is PointObject Then
                        TargetNode = FindNode(DBTree2, SelNode)
                    ElseIf TypeOf SelNode.Value Is String AndAlso Not IsNothing(SelNode.Parent) Then
                        Dim ParentNode As RadTreeNode = FindNode(DBTree2, SelNode.Parent)
                        If Not IsNothing(ParentNode) Then TargetNode = FindNode(ParentNode, SelNode)
                    End If
                ElseIf DB1.DBFormat.DBFormat = "Jar" And DB2.DBFormat.DBFormat = "CalraVan" Then
                    PropertyGrid1.SelectedObject = SelNode.Tag
                    If TypeOf SelNode.Tag Is PointObject Then
                        ' For Jar to CalraVan, the lookup goes by the raw node values instead of
                        ' by node, since tags from a Jar tree would fail the tag-text check in
                        ' FindNode.
                        TargetNode = FindNode(DBTree2, SelNode.Value)
                    ElseIf TypeOf SelNode.Value Is String AndAlso Not IsNothing(SelNode.Parent) Then
                        Dim ParentNode As RadTreeNode = FindNode(DBTree2, SelNode.Parent.Value)
                        If Not IsNothing(ParentNode) Then TargetNode = FindNode(ParentNode, SelNode.Value)
                    End If
                ElseIf DB1.DBFormat.DBFormat = "CalraVan" And DB2.DBFormat.DBFormat = "JupiterXL" Then
                    PropertyGrid1.SelectedObject = SelNode.Tag
                    TargetNode = FindJupiterNode(DBTree2, SelNode)
                ElseIf DB1.DBFormat.DBFormat = "JupiterXL12" And DB2.DBFormat.DBFormat = "CalraVan" Then
                    If IsNothing(SelNode.Tag) Then
                        PropertyGrid1.SelectedObject = Nothing
                    Else
                        PropertyGrid1.SelectedObject = DirectCast(SelNode.Tag, JupiterUtilities2.JupiterObject).Item
                    End If
                    TargetNode = FindGeoGISNode(DBTree2.Nodes(0), SelNode.Tag)
                End If
                ' Selecting the counterpart also reveals it to the user in DBTree2.
                If Not IsNothing(TargetNode) Then TargetNode.Selected = True
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. First the new state is pushed down to all descendants. Then ancestors are
    ''' checked while Testing is True, which makes NodeCheck return immediately, so checking a
    ''' parent does not cascade down into its other children. Last, phase handling runs.
    ''' </summary>
    Private Sub DBTree1_NodeCheckedChanged(sender As Object, e As TreeNodeCheckedEventArgs) Handles DBTree1.NodeCheckedChanged
        NodeCheck(e.Node)
        Testing = True
        NodeCheckUP(e.Node)
        Testing = False
        NodeCheckPhase(e.Node)
    End Sub

    Private Sub DBTree1_NodeMouseClick(sender As Object, e As RadTreeViewEventArgs) Handles DBTree1.NodeMouseClick
    End Sub

    ''' <summary>
    ''' Shows DBTree2's selected object in PropertyGrid2, unwrapping Jupiter objects to their
    ''' content structure, and records the current table in MetaDBTable2.
    ''' </summary>
    Private Sub DBTree2_SelectedNodeChanged(sender As Object, e As RadTreeViewEventArgs) Handles DBTree2.SelectedNodeChanged
        Try
            Dim SelNode As RadTreeNode = e.Node
            If IsNothing(SelNode) Then Return
            SelNode.Expand()
            If Not IsNothing(SelNode.Value) Then
                If Not IsNothing(SelNode.Parent) AndAlso TypeOf SelNode.Parent.Value Is String Then MetaDBTable2 = DB2.DBFormat.MetaDB.TableByName(SelNode.Parent.Value)
                ' For a JupiterObject, the grid gets a content part for Locality, JBorehole and
                ' SampleSite items, and the Item itself for any other type.
                If TypeOf SelNode.Tag Is JupiterUtilities2.JupiterObject Then
                    Dim Item As Object = DirectCast(SelNode.Tag, JupiterUtilities2.JupiterObject).Item
                    If TypeOf Item Is JupiterUtilities2.Locality Then
                        PropertyGrid2.SelectedObject = DirectCast(Item, JupiterUtilities2.Locality).LocalityContent
                    ElseIf TypeOf Item Is JupiterUtilities2.JBorehole Then
                        PropertyGrid2.SelectedObject = DirectCast(Item, JupiterUtilities2.JBorehole).ContentStruktur
                    ElseIf TypeOf Item Is JupiterUtilities2.SampleSite Then
                        PropertyGrid2.SelectedObject = DirectCast(Item, JupiterUtilities2.SampleSite).SampleSiteContent
                    Else
                        PropertyGrid2.SelectedObject = Item
                    End If
                Else
                    PropertyGrid2.SelectedObject = SelNode.Tag
                End If
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same grid filling as the selection handler, with extra sample and analysis types,
    ''' then selects the node in DBTree1 whose value matches.
    ''' </summary>
    Private Sub DBTree2_NodeMouseClick(sender As Object, e As RadTreeViewEventArgs) Handles DBTree2.NodeMouseClick
        Try
            Dim SelNode As RadTreeNode = e.Node
            If IsNothing(SelNode) Then Return
            SelNode.Expand()
            If Not IsNothing(SelNode.Value) Then
                If Not IsNothing(SelNode.Parent) AndAlso TypeOf SelNode.Parent.Value Is String Then MetaDBTable2 = DB2.DBFormat.MetaDB.TableByName(SelNode.Parent.Value)
                Dim TargetNode As RadTreeNode
                ' An Item of a type not listed here leaves PropertyGrid2 showing whatever it held
                ' before, because there is no Else branch.
                If TypeOf SelNode.Tag Is JupiterUtilities2.JupiterObject Then
                    Dim Item As Object = DirectCast(SelNode.Tag, JupiterUtilities2.JupiterObject).Item
                    If TypeOf Item Is JupiterUtilities2.Locality Then
                        PropertyGrid2.SelectedObject = DirectCast(Item, JupiterUtilities2.Locality).LocalityContent
                    ElseIf TypeOf Item Is JupiterUtilities2.JBorehole Then
                        PropertyGrid2.SelectedObject = DirectCast(Item, JupiterUtilities2.JBorehole).ContentStruktur
                    ElseIf TypeOf Item Is JupiterUtilities2.SampleSite Then
                        PropertyGrid2.SelectedObject = DirectCast(Item, JupiterUtilities2.SampleSite).SampleSiteContent
                    ElseIf TypeOf Item Is JupiterUtilities2.SoilSample Then
                        PropertyGrid2.SelectedObject = DirectCast(Item, JupiterUtilities2.SoilSample).Content
                    ElseIf TypeOf Item Is JupiterUtilities2.WaterSample Then
                        PropertyGrid2.SelectedObject = DirectCast(Item, JupiterUtilities2.WaterSample).Content
                    ElseIf TypeOf Item Is JupiterUtilities2.AirSample Then
                        PropertyGrid2.SelectedObject = DirectCast(Item, JupiterUtilities2.AirSample).Content
                    ElseIf TypeOf Item Is AnalysisStructureType Then
                        PropertyGrid2.SelectedObject = DirectCast(Item, AnalysisStructureType)
                    End If
                Else
                    PropertyGrid2.SelectedObject = SelNode.Tag
                End If
                ' The reverse lookup compares by value only, using the string and integer
                ' conversions that FindNode's value search allows.
                TargetNode = FindNode(DBTree1, SelNode.Value)
                If Not IsNothing(TargetNode) Then TargetNode.Selected = True
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' In run mode 9, checking a node only records its Guid value as TargetPointId, without
    ''' cascading. In any other mode, the check state is pushed down to the descendants.
    ''' </summary>
    Private Sub DBTree2_NodeCheckedChanged(sender As Object, e As TreeNodeCheckedEventArgs) Handles DBTree2.NodeCheckedChanged
        If RunMode.SelectedValue = 9 Then
            TargetPointId = CType(e.Node.Value, Guid)
        Else
            NodeCheck(e.Node)
        End If
    End Sub

    ''' <summary>
    ''' Copies Node's check state to every descendant, depth-first. The Testing guard turns it into
    ''' a no-op during an upward pass.
    ''' </summary>
    Private Sub NodeCheck(Node As RadTreeNode)
        If Testing Then Return
        For Each ChildNode As RadTreeNode In Node.Nodes
            ChildNode.Checked = Node.Checked
            NodeCheck(ChildNode)
        Next
    End Sub

    ''' <summary>
    ''' Walks up the ancestors and checks each one when Node is checked. Unchecking a node leaves
    ''' its ancestors as they are.
    ''' </summary>
    Private Sub NodeCheckUP(Node As RadTreeNode)
        If IsNothing(Node.Parent) Then Return
        If Node.Checked Then
            Node.Parent.Checked = True
            NodeCheckUP(Node.Parent)
        End If
    End Sub

    ''' <summary>
    ''' When the toggled node's Tag is a ProjectPhase, the grandparent is taken as the project node.
    ''' The project node, the phase and the new check state are then passed to the three-argument
    ''' NodeCheckPhase.
    ''' </summary>
    Private Sub NodeCheckPhase(Node As RadTreeNode)
        Try
            If IsNothing(Node.Tag) Then
            Else
                Dim PointObj As PointObject = DirectCast(Node.Tag, PointObject)
                If TypeOf PointObj Is ProjectPhase Then
                    Dim Phase As ProjectPhase = DirectCast(PointObj, ProjectPhase)
                    Dim ProjectNode As RadTreeNode = Node.Parent.Parent
                    NodeCheckPhase(ProjectNode, Phase, Node.Checked)
                End If
            End If
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
