' Keeps two database tree views in step for comparison. Selecting a node in DBTree1 shows its
' object in PropertyGrid1, sets MetaDBTable1 from the parent node's table name, and finds and
' selects the matching node in DBTree2. The match is found by the node or its value when both
' sides are CalraVan or Jar-to-CalraVan, and by Jupiter GUIDs when one side is JupiterXL. Checking
' nodes copies the check state down to descendants and up to ancestors. Checking a "CalraVanCheck"
' type node sets the check on same-type nodes under every project. The Testing and Loading flags
' stop some of this propagation. With Option Compare Text, every = and InStr on strings here
' ignores case.
Option Compare Text

Imports PointUtilities
Imports MetaDataUtilities2
Imports Utilities
Imports Telerik.WinControls.UI

Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' This is a depth-first search for the point whose PointNo or DGU number equals NodeValue.
    ''' Guid record nodes and CalraVan$Projects nodes are descended, CalraVan$Points nodes are
    ''' scanned, and any other node yields Nothing. The first hit wins; errors are shown and give
    ''' Nothing.
    ''' </summary>
    Public Function FindGeoGISPointNode(ByVal PNode As Telerik.WinControls.UI.RadTreeNode, ByVal NodeValue As String) As Telerik.WinControls.UI.RadTreeNode
        ' Any exception, including one from a late-bound comparison on Value, is shown in a
        ' message box, and the search then counts as failed.
        Try
            If IsNothing(PNode) Then Return Nothing
            If IsNothing(NodeValue) Then Return Nothing
            If TypeOf PNode.Value Is Guid Then
                For Each Node1 As Telerik.WinControls.UI.RadTreeNode In PNode.Nodes
                    Dim Node As Telerik.WinControls.UI.RadTreeNode = FindGeoGISPointNode(Node1, NodeValue)
                    If IsNothing(Node) = False Then Return Node
                Next
            ElseIf PNode.Value = "CalraVan$Points" Then
                For Each Node As Telerik.WinControls.UI.RadTreeNode In PNode.Nodes
                    If TypeOf Node.Tag Is Point Then
                        Dim tPoint As Point = Node.Tag
                        ' Or does not short-circuit, so GetDGUNr runs even when PointNo already
                        ' matches. Both comparisons ignore case, so a NodeValue that differs only
                        ' in letter case still matches.
                        If tPoint.PointNo = NodeValue Or GetDGUNr(Nz(tPoint.PublicNo, tPoint.PointNo)) = NodeValue Then
                            Return Node
                        End If
                    End If
                Next
            ElseIf PNode.Value = "CalraVan$Projects" Then
                For Each Node1 As Telerik.WinControls.UI.RadTreeNode In PNode.Nodes
                    Dim Node As Telerik.WinControls.UI.RadTreeNode = FindGeoGISPointNode(Node1, NodeValue)
                    If IsNothing(Node) = False Then Return Node
                Next
            End If
            ' Reached when the node is of another kind, or when no child under a Guid or Projects
            ' node held a match.
            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Finding the counterpart depends on which formats DB1 and DB2 have. Pairs not listed below
    ''' leave Node2 as Nothing, so nothing in DBTree2 is selected.
    ''' </summary>
    Private Sub DBTree1_SelectedNodeChanged(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles DBTree1.SelectedNodeChanged
        Try
            Dim TreeNode As RadTreeNode = e.Node
            If IsNothing(TreeNode) Then Return
            ' Both grids are cleared first, so a node with no Value, or with no counterpart, does
            ' not leave the last object on show.
            PropertyGrid1.SelectedObject = Nothing
            PropertyGrid2.SelectedObject = Nothing
            TreeNode.Expand()
            MetaDBTable1 = Nothing
            If IsNothing(TreeNode.Parent) = False Then
                If TypeOf TreeNode.Parent.Value Is String Then
                    ' Hole-method nodes carry HoleDiameter objects, the same as hole-diameter
                    ' nodes, so both use the HoleDiameters meta table.
                    If TreeNode.Parent.Value = "CalraVan$HoleMethods" Then
                        MetaDBTable1 = DB1.DBFormat.MetaDB.TableByName("CalraVan$HoleDiameters")
                    Else
                        MetaDBTable1 = DB1.DBFormat.MetaDB.TableByName(TreeNode.Parent.Value)
                    End If
                End If
            End If
            ' A node without a Value stops here, after the grids are cleared and MetaDBTable1 is
            ' set.
            If IsNothing(TreeNode.Value) Then Return
            Dim Node2 As RadTreeNode = Nothing
            If DB1.DBFormat.DBFormat = "CalraVan" And DB2.DBFormat.DBFormat = "CalraVan" Then
                PropertyGrid1.SelectedObject = TreeNode.Tag
                If TypeOf (TreeNode.Tag) Is PointObject Then
                    ' A point object is searched for across the whole of DBTree2. Other
                    ' string-valued nodes are first narrowed to the counterpart of their parent,
                    ' so a value repeated under another table is not picked up.
                    Node2 = FindNode(DBTree2, TreeNode)
                ElseIf TypeOf (TreeNode.Value) Is String AndAlso IsNothing(TreeNode.Parent) = False Then
                    Dim PNode As RadTreeNode = FindNode(DBTree2, TreeNode.Parent)
                    If IsNothing(PNode) = False Then
                        Node2 = FindNode(PNode, TreeNode)
                    End If
                End If
            ElseIf DB1.DBFormat.DBFormat = "Jar" And DB2.DBFormat.DBFormat = "CalraVan" Then
                PropertyGrid1.SelectedObject = TreeNode.Tag
                If TypeOf (TreeNode.Tag) Is PointObject Then
                    ' Jar and CalraVan nodes are paired by Value alone, whereas the same-format
                    ' case passes the node itself.
                    Node2 = FindNode(DBTree2, TreeNode.Value)
                ElseIf TypeOf (TreeNode.Value) Is String AndAlso IsNothing(TreeNode.Parent) = False Then
                    Dim PNode As RadTreeNode = FindNode(DBTree2, TreeNode.Parent.Value)
                    If IsNothing(PNode) = False Then
                        Node2 = FindNode(PNode, TreeNode.Value)
                    End If
                End If
            ElseIf DB1.DBFormat.DBFormat = "CalraVan" And DB2.DBFormat.DBFormat = "JupiterXL" Then
                ' PropertyGrid1 shows the CalraVan object. Each branch below builds Id with Nz,
                ' passing the object's Jupiter-side GUID, then its own CalraVan id, then
                ' Guid.Empty. Id is the key searched for in DBTree2.
                Dim PointObject As PointObject = TreeNode.Tag
                PropertyGrid1.SelectedObject = PointObject
                Dim Node1 As RadTreeNode = Nothing
                Dim Id As Object = Nothing
                ' With no Tag, Id stays Nothing and the search at the end is run with Nothing.
                If IsNothing(TreeNode.Tag) Then
                ElseIf TypeOf PointObject Is Project Then
                    Id = Nz(DirectCast(PointObject, Project).JupiterGuid, DirectCast(PointObject, Project).ProjectId, Guid.Empty)
                ElseIf TypeOf PointObject Is ProjectDocument Then
                    Id = Nz(DirectCast(PointObject, ProjectDocument).JupiterGuid, DirectCast(PointObject, ProjectDocument).DocumentId, Guid.Empty)
                ElseIf TypeOf PointObject Is Point Then
                    Id = Nz(DirectCast(PointObject, Point).JupiterGuid, DirectCast(PointObject, Point).PointId, Guid.Empty)
                ElseIf TypeOf PointObject Is HoleDiameter Then
                    Dim HoleDiameter As HoleDiameter = PointObject
                    Id = Nz(HoleDiameter.Point.JupiterGuid, HoleDiameter.Point.PointId, Guid.Empty)
                    ' A HoleDiameter is looked up under its point's node. That search goes to the
                    ' point's "DrilMeth" or "BorhDiam" child, depending on the parent table. The
                    ' same object matches the drilling-method record through JupiterGuid and the
                    ' borehole-diameter record through JupiterGuid2.
                    Node1 = FindNode(DBTree2, Id)
                    If TreeNode.Parent.Value = "CalraVan$HoleMethods" Then
                        Node1 = FindNode(Node1, "DrilMeth")
                        Id = Nz(DirectCast(PointObject, HoleDiameter).JupiterGuid, DirectCast(PointObject, HoleDiameter).HoleDiameterId, Guid.Empty)
                    ElseIf TreeNode.Parent.Value = "CalraVan$HoleDiameters" Then
                        Node1 = FindNode(Node1, "BorhDiam")
                        Id = Nz(DirectCast(PointObject, HoleDiameter).JupiterGuid2, DirectCast(PointObject, HoleDiameter).HoleDiameterId, Guid.Empty)
                    End If
                ElseIf TypeOf PointObject Is Casing Then
                    Id = Nz(DirectCast(PointObject, Casing).JupiterGuid, DirectCast(PointObject, Casing).CasingId, Guid.Empty)
                ElseIf TypeOf PointObject Is Intake Then
                    Dim Intake As Intake = PointObject
                    Id = Nz(Intake.Point.JupiterGuid, Intake.Point.PointId, Guid.Empty)
                    ' An intake is likewise looked up under its point's "Intake" child node in
                    ' DBTree2.
                    Node1 = FindNode(DBTree2, Id)
                    Node1 = FindNode(Node1, "Intake")
                    ' When a screen GUID is set, it is used in place of the intake's JupiterGuid.
                    ' For example, when JupiterScreenGuid equals Guid.Empty, JupiterGuid is passed
                    ' first.
                    If Intake.JupiterScreenGuid <> Guid.Empty Then
                        Id = Nz(DirectCast(PointObject, Intake).JupiterScreenGuid, DirectCast(PointObject, Intake).IntakeId, Guid.Empty)
                    Else
                        Id = Nz(DirectCast(PointObject, Intake).JupiterGuid, DirectCast(PointObject, Intake).IntakeId, Guid.Empty)
                    End If
                ElseIf TypeOf PointObject Is WaterLevelMP Then
                    Id = Nz(DirectCast(PointObject, WaterLevelMP).JupiterGuid, DirectCast(PointObject, WaterLevelMP).MPId, Guid.Empty)
                ElseIf TypeOf PointObject Is WaterLevel Then
                    Id = Nz(DirectCast(PointObject, WaterLevel).JupiterGuid, DirectCast(PointObject, WaterLevel).ValueId, Guid.Empty)
                ElseIf TypeOf PointObject Is BackFill Then
                    Id = Nz(DirectCast(PointObject, BackFill).JupiterGuid, DirectCast(PointObject, BackFill).BackFillId, Guid.Empty)
                ElseIf TypeOf PointObject Is IntakeAbandonGrout Then
                    Id = Nz(DirectCast(PointObject, IntakeAbandonGrout).JupiterGuid, DirectCast(PointObject, IntakeAbandonGrout).GroutId, Guid.Empty)
                ElseIf TypeOf PointObject Is Sample Then
                    Id = Nz(DirectCast(PointObject, Sample).JupiterGuid, DirectCast(PointObject, Sample).SampleId, Guid.Empty)
                ElseIf TypeOf PointObject Is Document Then

                ElseIf TypeOf PointObject Is AnalysisSample Then
                    Id = Nz(DirectCast(PointObject, AnalysisSample).JupiterGuid, DirectCast(PointObject, AnalysisSample).SampleId, Guid.Empty)
                ElseIf TypeOf PointObject Is AnalysisValue Then
                    ' Analysis values pass JupiterId2 first, not a JupiterGuid property.
                    Id = Nz(DirectCast(PointObject, AnalysisValue).JupiterId2, DirectCast(PointObject, AnalysisValue).AnalysisId, Guid.Empty)
                ElseIf TypeOf PointObject Is AnalysisRemark Then
                    Id = Nz(DirectCast(PointObject, AnalysisRemark).JupiterGuid, DirectCast(PointObject, AnalysisRemark).RemarkId, Guid.Empty)
                End If
                ' Node1 is set only by the HoleDiameter and Intake branches, and then the search
                ' stays inside that subtree. When Node1 ends up Nothing, the whole of DBTree2 is
                ' searched instead.
                If IsNothing(Node1) = True Then
                    Node2 = FindNode(DBTree2, Id)
                Else
                    Node2 = FindNode(Node1, Id)
                End If
            ElseIf DB1.DBFormat.DBFormat = "JupiterXL" And DB2.DBFormat.DBFormat = "CalraVan" Then
                ' In the reverse direction, each Jupiter object is matched by its own GUID alone.
                ' The search covers all of DBTree2, with no narrowing to a parent.
                Dim JupiterObject As JupiterUtilities3.JupiterObject = TreeNode.Tag
                PropertyGrid1.SelectedObject = JupiterObject
                Dim Id As Object = Nothing
                ' With no Tag, Id stays Nothing and the search below is run with Nothing.
                If IsNothing(TreeNode.Tag) Then
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.Locality Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.Locality).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.DRWPlant Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.DRWPlant).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.CatchPerm Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.CatchPerm).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.WRRCatchment Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.WRRCatchment).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.Borehole Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.Borehole).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.BorhRema Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.BorhRema).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.BorhDiam Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.BorhDiam).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.DrilMeth Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.DrilMeth).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.Casing Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.Casing).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.Intake Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.Intake).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.Screen Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.Screen).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.AbandGrout Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.AbandGrout).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.WATLevMP Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.WATLevMP).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.WATLevel Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.WATLevel).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.Grout Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.Grout).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.GravPack Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.GravPack).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.BoreCatchCond Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.BoreCatchCond).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.IntakeCatchment Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.IntakeCatchment).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.LithSamp Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.LithSamp).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.PLTChemSample Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.PLTChemSample).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.PLTChemAnalysis Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.PLTChemAnalysis).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.PLTChemSampleRemark Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.PLTChemSampleRemark).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.PLTAirSample Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.PLTAirSample).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.PLTAirAnalysis Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.PLTAirAnalysis).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.GRWChemSample Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.GRWChemSample).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.GRWChemAnalysis Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.GRWChemAnalysis).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.GRWSampleRemark Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.GRWSampleRemark).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.GRWAirSample Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.GRWAirSample).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.GRWAirAnalysis Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.GRWAirAnalysis).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.GRWAirSampleRemark Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.GRWAirSampleRemark).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.GRWSoilSample Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.GRWSoilSample).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.GRWSoilAnalysis Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.GRWSoilAnalysis).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.GRWSoilSampleRemark Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.GRWSoilSampleRemark).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.POIWaterSample Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.POIWaterSample).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.POIWaterAnalysis Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.POIWaterAnalysis).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.POIWaterSampleRemark Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.POIWaterSampleRemark).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.POIAirSample Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.POIAirSample).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.POIAirAnalysis Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.POIAirAnalysis).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.POIAirSampleRemark Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.POIAirSampleRemark).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.POISoilSample Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.POISoilSample).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.POISoilAnalysis Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.POISoilAnalysis).GUID
                ElseIf TypeOf JupiterObject Is JupiterUtilities3.POISoilSampleRemark Then
                    Id = DirectCast(JupiterObject, JupiterUtilities3.POISoilSampleRemark).GUID
                End If
                ' Jupiter types not listed above leave Id as Nothing as well.
                Node2 = FindNode(DBTree2, Id)
            ElseIf DB1.DBFormat.DBFormat = "JupiterXL" And DB2.DBFormat.DBFormat = "JupiterXL" Then
                ' For two JupiterXL databases, no counterpart is looked up. Only the grid is
                ' cleared, and only when the node has no Tag.
                If IsNothing(TreeNode.Tag) Then
                    PropertyGrid1.SelectedObject = Nothing
                Else

                End If
            End If
            ' Selecting the counterpart shows the matching record in DBTree2. If no match was
            ' found, the current DBTree2 selection is kept.
            If IsNothing(Node2) = False Then Node2.Selected = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. First the new state is copied down the subtree. Then ancestors are
    ''' checked with Testing True. Then the phase and type handling run on the node.
    ''' </summary>
    Private Sub DBTree1_NodeCheckedChanged(sender As Object, e As TreeNodeCheckedEventArgs) Handles DBTree1.NodeCheckedChanged
        NodeCheck(e.Node)
        ' While Testing is True, NodeCheck returns at once. If checking a parent raises the
        ' checked event again, the parent's state is then not pushed back down over its other
        ' children.
        Testing = True
        NodeCheckUP(e.Node)
        Testing = False
        NodeCheckPhase(e.Node)
        NodeCheckType(e.Node)
    End Sub

    ''' <summary>
    ''' This handler is empty. Clicking in DBTree1 is handled only through SelectedNodeChanged.
    ''' </summary>
    Private Sub DBTree1_NodeMouseClick(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles DBTree1.NodeMouseClick
    End Sub

    ''' <summary>
    ''' Selection in DBTree2 only updates its own grid and meta table. It does not select anything
    ''' in DBTree1.
    ''' </summary>
    Private Sub DBTree2_SelectedNodeChanged(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles DBTree2.SelectedNodeChanged
        Try
            Dim TreeNode As RadTreeNode = e.Node
            If IsNothing(TreeNode) Then Return
            TreeNode.Expand()
            If IsNothing(TreeNode.Value) Then Return
            If IsNothing(TreeNode.Parent) = False AndAlso TypeOf TreeNode.Parent.Value Is String Then
                ' Unlike DBTree1, no HoleMethods remap happens here, so the parent's Value is used
                ' as the table name as it stands.
                MetaDBTable2 = DB2.DBFormat.MetaDB.TableByName(TreeNode.Parent.Value)
            End If
            PropertyGrid2.SelectedObject = TreeNode.Tag
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A mouse click in DBTree2 also selects the node in DBTree1 with an equal Value. This is the
    ''' reverse of the pairing in DBTree1_SelectedNodeChanged.
    ''' </summary>
    Private Sub DBTree2_NodeMouseClick(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles DBTree2.NodeMouseClick
        Try
            Dim TreeNode2 As RadTreeNode = e.Node
            If IsNothing(TreeNode2) Then Return
            TreeNode2.Expand()
            If IsNothing(TreeNode2.Value) Then Return
            If IsNothing(TreeNode2.Parent) = False AndAlso TypeOf TreeNode2.Parent.Value Is String Then
                MetaDBTable2 = DB2.DBFormat.MetaDB.TableByName(TreeNode2.Parent.Value)
            End If
            PropertyGrid2.SelectedObject = TreeNode2.Tag
            ' The match here is by Value alone, across the whole of DBTree1, whatever the database
            ' formats are.
            Dim TreeNode1 As Telerik.WinControls.UI.RadTreeNode = FindNode(DBTree1, TreeNode2.Value)
            If IsNothing(TreeNode1) = False Then TreeNode1.Selected = True
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub DBTree2_NodeCheckedChanged(sender As Object, e As TreeNodeCheckedEventArgs) Handles DBTree2.NodeCheckedChanged
        ' In run mode 9, a check change records the node's Value as TargetPointId instead of
        ' cascading. Unchecking also overwrites TargetPointId.
        If RunMode.SelectedValue = 9 Then
            TargetPointId = e.Node.Value
        Else
            NodeCheck(e.Node)
        End If
    End Sub

    ''' <summary>
    ''' Copies the node's check state to every descendant, depth-first. For example, unchecking a
    ''' project unchecks every table node and record node beneath it.
    ''' </summary>
    Private Sub NodeCheck(ByVal Node As RadTreeNode)
        If Testing = True Then Return
        For Each Node2 As RadTreeNode In Node.Nodes
            Node2.Checked = Node.Checked
            NodeCheck(Node2)
        Next
    End Sub

    ''' <summary>
    ''' Works only when the node is checked, marking each ancestor up to the root. Unchecking a node
    ''' leaves its parents as they are, so a parent can stay checked with no checked children.
    ''' </summary>
    Private Sub NodeCheckUP(ByVal Node As RadTreeNode)
        If IsNothing(Node.Parent) Then Return
        If Node.Checked Then
            Node.Parent.Checked = True
            ' The recursion ends at the root node, because its Parent is Nothing.
            NodeCheckUP(Node.Parent)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while Loading is True. Only nodes whose string Value contains "CalraVanCheck"
    ''' trigger the project-wide type check.
    ''' </summary>
    Private Sub NodeCheckType(ByVal Node As RadTreeNode)
        If Loading = True Then Return
        ' TreeView is the view that owns the node, so the type check runs in whichever tree the
        ' node belongs to.
        Dim TreeView As RadTreeView = Node.TreeView()
        If TypeOf Node.Value Is String Then
            ' Mid from position 17 skips the 15-character "CalraVanCheck" plus one more
            ' character, so the value must start with that prefix. For example,
            ' "CalraVanCheck_Intake" gives "CalraVan$Intake".
            If InStr(Node.Value, "CalraVanCheck") > 0 Then
                Dim Type As String = "CalraVan$" & Mid(Node.Value, 17)
                ' Only top-level CalraVan$Projects nodes and their Project children are walked;
                ' type nodes anywhere else are left alone.
                For Each Node1 As RadTreeNode In TreeView.Nodes
                    If TypeOf Node1.Value Is String Then
                        If Node1.Value = "CalraVan$Projects" Then
                            For Each Node2 As RadTreeNode In Node1.Nodes
                                If TypeOf Node2.Tag Is Project Then
                                    ' Each Project node under a top-level Projects node is
                                    ' searched separately, using the type node's current check
                                    ' state.
                                    NodeCheckType2(Node2, Type, Node.Checked)
                                End If
                            Next
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' A depth-first search that sets Check on every node whose Value contains Type anywhere in it,
    ''' ignoring case. A node whose Value is "CalraVan$Points" would match the Type
    ''' "CalraVan$Point".
    ''' </summary>
    Private Sub NodeCheckType2(ByVal Node As RadTreeNode, ByVal Type As String, ByVal Check As Boolean)
        If TypeOf Node.Value Is String Then
            If InStr(Node.Value, Type) > 0 Then
                Node.Checked = Check
                ' Once a node matches, its children are not visited. So nested nodes that also
                ' match are not changed by this walk.
                Return
            End If
        End If
        ' Nodes that do not match, including those with non-string values, are passed through, and
        ' their children are searched.
        For Each Node1 As RadTreeNode In Node.Nodes
            NodeCheckType2(Node1, Type, Check)
        Next
    End Sub
End Class
