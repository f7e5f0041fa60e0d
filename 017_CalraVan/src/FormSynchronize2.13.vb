' Finds the node in one tree view that stands for the same record as a node in another tree view,
' by matching the identifier kept in each node's Value. FindGeoGISJupiterNode starts from a node
' tagged with a PointUtilities object, picks that object's Jupiter identifier and, for some types,
' first narrows the search to a named category folder. FindGeoGISNode goes the other way: it takes
' a JupiterUtilities3 object's GUID and searches under a given node. Both end in the FindNode
' overloads, which walk the trees depth-first and return the first match. Option Compare Text
' makes every string comparison here case-insensitive, including the late-bound Value comparisons.
' Every method catches its own exceptions, shows them in a message box and returns Nothing, so
' callers see an error the same way as a node that was not found.
Option Compare Text
Imports CalraVan.SystemUtilities
Imports GeoAPI.Geometries
Imports System.Drawing
Imports System.Xml.Serialization
Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

#Region "JupiterFields"
    ''' <summary>
    ''' Builds a Guid from the first three groups of G1 and the last two groups of G2, using the
    ''' 36-character "D" text form that Guid.ToString produces.
    ''' </summary>
    Private Function GuidCombined(ByVal G1 As Guid, ByVal G2 As Guid) As Guid
        ' Characters 1 to 19 are "xxxxxxxx-xxxx-xxxx-", the first three groups and the hyphen
        ' after them; Mid from 20 is "xxxx-xxxxxxxxxxxx". Together they make 36 characters again,
        ' so Guid.Parse gets a well-formed value.
        Return Guid.Parse(Mid(G1.ToString, 1, 19) & Mid(G2.ToString, 20))
    End Function

    ''' <summary>
    ''' PNode2 is the Jupiter subtree to search in and may be Nothing; Node1 is the GeoGIS node
    ''' whose Tag holds the object. The method reassigns PNode2 to a category folder for points,
    ''' hole diameters, intakes, abandonment grouting and analysis samples, then looks up the
    ''' identifier below it.
    ''' </summary>
    Public Function FindGeoGISJupiterNode(ByVal PNode2 As Telerik.WinControls.UI.RadTreeNode, ByVal Node1 As Telerik.WinControls.UI.RadTreeNode) As Telerik.WinControls.UI.RadTreeNode
        'This function return the Jupiter Node that corresponds to the Name in the given GeoGIS Node
        Try
            ' If the Tag is not a PointObject, this conversion throws, which leads to the message
            ' box and a Nothing result.
            Dim Obj As PointUtilities.PointObject = Node1.Tag
            ' The value stays Nothing for a Document and for any type not listed below.
            Dim Guid = Nothing
            If TypeOf Obj Is PointUtilities.Project Then
                Guid = CType(Obj, PointUtilities.Project).JupiterGuid
            ElseIf TypeOf Obj Is PointUtilities.ProjectPermit Then
                Guid = CType(Obj, PointUtilities.ProjectPermit).JupiterGuid
            ElseIf TypeOf Obj Is PointUtilities.ProjectDocument Then
                Guid = CType(Obj, PointUtilities.ProjectDocument).JupiterGuid
            ElseIf TypeOf Obj Is PointUtilities.Point Then
                Dim Point = CType(Obj, PointUtilities.Point)
                Guid = Point.JupiterGuid
                ' The point type is wrapped in commas before it is searched for in the
                ' comma-separated list, so type "1" does not match inside "11". This relies on the
                ' list string beginning and ending with a comma, for example ",1,5,". The folder
                ' is then looked up from the root of DBTree2, so the PNode2 that was passed in is
                ' ignored. A type found in none of the three lists leaves PNode2 unchanged.
                If InStr(sValidPlantPointTypes, "," & Point.PointType & ",", CompareMethod.Text) > 0 Then
                    'Plant
                    PNode2 = FindNode(DBTree2, "DRWPlant")
                ElseIf InStr(sValidBoreholePointTypes, "," & Point.PointType & ",", CompareMethod.Text) > 0 Then
                    'Borehole
                    PNode2 = FindNode(DBTree2, "Borehole")
                ElseIf InStr(sValidSampleSitePointTypes, "," & Point.PointType & ",", CompareMethod.Text) > 0 Then
                    'SampleSite
                    PNode2 = FindNode(DBTree2, "SampleSite")
                End If
            ElseIf TypeOf Obj Is PointUtilities.PointPermit Then
                Guid = CType(Obj, PointUtilities.PointPermit).JupiterGuid
            ElseIf TypeOf Obj Is PointUtilities.HoleDiameter Then
                ' One GeoGIS hole diameter corresponds to two Jupiter records. Under the
                ' "CalraVan$HoleDiameters" parent, it is matched through JupiterGuid2 in the
                ' BorhDiam folder; anywhere else, it is matched through JupiterGuid in the
                ' DrilMeth folder.
                If Node1.Parent.Value = "CalraVan$HoleDiameters" Then
                    PNode2 = FindNode(PNode2, "BorhDiam")
                    Guid = CType(Obj, PointUtilities.HoleDiameter).JupiterGuid2
                Else
                    PNode2 = FindNode(PNode2, "DrilMeth")
                    Guid = CType(Obj, PointUtilities.HoleDiameter).JupiterGuid
                End If
            ElseIf TypeOf Obj Is PointUtilities.Casing Then
                Guid = CType(Obj, PointUtilities.Casing).JupiterGuid
            ElseIf TypeOf Obj Is PointUtilities.Intake Then
                Guid = CType(Obj, PointUtilities.Intake).JupiterGuid
                PNode2 = FindNode(PNode2, "Intake")
            ElseIf TypeOf Obj Is PointUtilities.IntakeAbandonGrout Then
                ' When PNode2 is tagged as a Jupiter intake, the search climbs two levels and then
                ' enters the ABANDGROUT folder. Any other PNode2 only climbs two levels. A Nothing
                ' PNode2 is left as it is, which sends the final lookup over the whole DBTree2.
                If IsNothing(PNode2) Then
                    'do nothing
                ElseIf TypeOf PNode2.Tag Is JupiterUtilities3.Intake Then
                    PNode2 = PNode2.Parent.Parent
                    PNode2 = FindNode(PNode2, "ABANDGROUT")
                Else
                    PNode2 = PNode2.Parent.Parent
                End If

                Guid = CType(Obj, PointUtilities.IntakeAbandonGrout).JupiterGuid
            ElseIf TypeOf Obj Is PointUtilities.WaterLevelMP Then
                Guid = CType(Obj, PointUtilities.WaterLevelMP).JupiterGuid
            ElseIf TypeOf Obj Is PointUtilities.WaterLevel Then
                Guid = CType(Obj, PointUtilities.WaterLevel).JupiterGuid
            ElseIf TypeOf Obj Is PointUtilities.WaterVolume Then
                Guid = CType(Obj, PointUtilities.WaterVolume).JupiterGuid
            ElseIf TypeOf Obj Is PointUtilities.BackFill Then
                Guid = CType(Obj, PointUtilities.BackFill).JupiterGuid
            ElseIf TypeOf Obj Is PointUtilities.Sample Then
                Guid = CType(Obj, PointUtilities.Sample).JupiterGuid
            ElseIf TypeOf Obj Is PointUtilities.Document Then
                'Documents have no Jupiter identifier
            ElseIf TypeOf Obj Is PointUtilities.AnalysisSample Then
                Dim Sample = CType(Obj, PointUtilities.AnalysisSample)
                Guid = Sample.JupiterGuid
                Dim Point = Sample.Point
                ' The folder depends on both the sample point's category and its MediumId. For
                ' example, a borehole point with MediumId 2 goes to GRWCHEMSAMPLE, and a plant
                ' point with MediumId 6 goes to PLTAIRSAMPLE. A medium not listed for its category
                ' leaves PNode2 unchanged.
                If InStr(sValidPlantPointTypes, "," & Point.PointType & ",", CompareMethod.Text) > 0 Then
                    If Sample.MediumId = 5 Then
                        PNode2 = FindNode(PNode2, "PLTCHEMSAMPLE")
                    ElseIf Sample.MediumId = 3 Or Sample.MediumId = 6 Then
                        PNode2 = FindNode(PNode2, "PLTAIRSAMPLE")
                    End If
                ElseIf InStr(sValidBoreholePointTypes, "," & Point.PointType & ",", CompareMethod.Text) > 0 Then
                    If Sample.MediumId = 2 Then
                        PNode2 = FindNode(PNode2, "GRWCHEMSAMPLE")
                    ElseIf Sample.MediumId = 3 Then
                        PNode2 = FindNode(PNode2, "GRWAIRSAMPLE")
                    ElseIf Sample.MediumId = 1 Then
                        PNode2 = FindNode(PNode2, "GRWSOILSAMPLE")
                    End If
                ElseIf InStr(sValidSampleSitePointTypes, "," & Point.PointType & ",", CompareMethod.Text) > 0 Then
                    If Sample.MediumId = 2 Or _
                       Sample.MediumId = 4 Or _
                       Sample.MediumId = 5 Then
                        PNode2 = FindNode(PNode2, "POIWATERSAMPLE")
                    ElseIf Sample.MediumId = 3 Or Sample.MediumId = 6 Then
                        PNode2 = FindNode(PNode2, "POIAIRSAMPLE")
                    ElseIf Sample.MediumId = 1 Then
                        PNode2 = FindNode(PNode2, "POISOILSAMPLE")
                    End If
                End If
            ElseIf TypeOf Obj Is PointUtilities.AnalysisValue Then
                ' Analysis values are matched through JupiterId2, not JupiterGuid. The value-based
                ' FindNode also compares Integer and String values, so this does not have to be a
                ' Guid.
                Guid = CType(Obj, PointUtilities.AnalysisValue).JupiterId2
            ElseIf TypeOf Obj Is PointUtilities.AnalysisRemark Then
                Guid = CType(Obj, PointUtilities.AnalysisRemark).JupiterGuid
            End If
            ' If the category folder was not found, the narrowing step leaves PNode2 as Nothing,
            ' and the search falls back to the whole DBTree2.
            If IsNothing(PNode2) Then
                Return FindNode(DBTree2, Guid)
            Else
                Return FindNode(PNode2, Guid)
            End If
        Catch Ex As Exception
            ' The full exception text, including the stack trace, is shown to the user.
            MsgBox(Ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Only Tags that are JupiterUtilities3.JupiterObject instances are handled; any other Tag
    ''' returns Nothing. Each listed concrete type contributes its GUID property, and that value is
    ''' searched for in PNode's subtree.
    ''' </summary>
    Public Function FindGeoGISNode(ByVal PNode As Telerik.WinControls.UI.RadTreeNode, ByVal Tag As Object) As Telerik.WinControls.UI.RadTreeNode
        'This finction returns the GeoGIS node
        Try
            If TypeOf Tag Is JupiterUtilities3.JupiterObject Then
                Dim JObject As JupiterUtilities3.JupiterObject = CType(Tag, JupiterUtilities3.JupiterObject)
                ' Nothing assigned to a Guid gives Guid.Empty. Any JupiterObject type not listed
                ' below keeps that value.
                Dim Guid As Guid = Nothing
                If TypeOf JObject Is JupiterUtilities3.Locality Then
                    Guid = CType(JObject, JupiterUtilities3.Locality).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.DRWPlant Then
                    Guid = CType(JObject, JupiterUtilities3.DRWPlant).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.CatchPerm Then
                    Guid = CType(JObject, JupiterUtilities3.CatchPerm).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.WRRCatchment Then
                    Guid = CType(JObject, JupiterUtilities3.WRRCatchment).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.Borehole Then
                    Guid = CType(JObject, JupiterUtilities3.Borehole).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.BorhRema Then
                    Guid = CType(JObject, JupiterUtilities3.BorhRema).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.DrilMeth Then
                    Guid = CType(JObject, JupiterUtilities3.DrilMeth).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.BorhDiam Then
                    Guid = CType(JObject, JupiterUtilities3.BorhDiam).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.Casing Then
                    Guid = CType(JObject, JupiterUtilities3.Casing).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.GravPack Then
                    Guid = CType(JObject, JupiterUtilities3.GravPack).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.Grout Then
                    Guid = CType(JObject, JupiterUtilities3.Grout).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.Intake Then
                    Guid = CType(JObject, JupiterUtilities3.Intake).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.Screen Then
                    Guid = CType(JObject, JupiterUtilities3.Screen).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.WATLevMP Then
                    Guid = CType(JObject, JupiterUtilities3.WATLevMP).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.WATLevel Then
                    Guid = CType(JObject, JupiterUtilities3.WATLevel).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.AbandGrout Then
                    Guid = CType(JObject, JupiterUtilities3.AbandGrout).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.BoreCatchCond Then
                    Guid = CType(JObject, JupiterUtilities3.BoreCatchCond).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.IntakeCatchment Then
                    Guid = CType(JObject, JupiterUtilities3.IntakeCatchment).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.LithSamp Then
                    Guid = CType(JObject, JupiterUtilities3.LithSamp).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.LithStra Then
                    Guid = CType(JObject, JupiterUtilities3.LithStra).GUID
                    'Plant
                ElseIf TypeOf JObject Is JupiterUtilities3.PLTChemSample Then
                    Guid = CType(JObject, JupiterUtilities3.PLTChemSample).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.PLTChemAnalysis Then
                    Guid = CType(JObject, JupiterUtilities3.PLTChemAnalysis).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.PLTChemSampleRemark Then
                    Guid = CType(JObject, JupiterUtilities3.PLTChemSampleRemark).GUID

                ElseIf TypeOf JObject Is JupiterUtilities3.PLTAirSample Then
                    Guid = CType(JObject, JupiterUtilities3.PLTAirSample).GUID

                ElseIf TypeOf JObject Is JupiterUtilities3.PLTAirAnalysis Then
                    Guid = CType(JObject, JupiterUtilities3.PLTAirAnalysis).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.PLTAirSampleRemark Then
                    Guid = CType(JObject, JupiterUtilities3.PLTAirSampleRemark).GUID

                    'Groundwater
                ElseIf TypeOf JObject Is JupiterUtilities3.GRWChemSample Then
                    Guid = CType(JObject, JupiterUtilities3.GRWChemSample).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.GRWChemAnalysis Then
                    Guid = CType(JObject, JupiterUtilities3.GRWChemAnalysis).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.GRWSampleRemark Then
                    Guid = CType(JObject, JupiterUtilities3.GRWSampleRemark).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.GRWSoilSample Then
                    Guid = CType(JObject, JupiterUtilities3.GRWSoilSample).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.GRWSoilAnalysis Then
                    Guid = CType(JObject, JupiterUtilities3.GRWSoilAnalysis).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.GRWSoilSampleRemark Then
                    Guid = CType(JObject, JupiterUtilities3.GRWSoilSampleRemark).GUID

                ElseIf TypeOf JObject Is JupiterUtilities3.GRWAirSample Then
                    Guid = CType(JObject, JupiterUtilities3.GRWAirSample).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.GRWAirAnalysis Then
                    Guid = CType(JObject, JupiterUtilities3.GRWAirAnalysis).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.GRWAirSampleRemark Then
                    Guid = CType(JObject, JupiterUtilities3.GRWAirSampleRemark).GUID

                    'Sample Sites
                ElseIf TypeOf JObject Is JupiterUtilities3.SampleSite Then
                    Guid = CType(JObject, JupiterUtilities3.SampleSite).GUID

                ElseIf TypeOf JObject Is JupiterUtilities3.POIWaterSample Then
                    Guid = CType(JObject, JupiterUtilities3.POIWaterSample).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.POIWaterAnalysis Then
                    Guid = CType(JObject, JupiterUtilities3.POIWaterAnalysis).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.POIWaterSampleRemark Then
                    Guid = CType(JObject, JupiterUtilities3.POIWaterSampleRemark).GUID

                ElseIf TypeOf JObject Is JupiterUtilities3.POISoilSample Then
                    Guid = CType(JObject, JupiterUtilities3.POISoilSample).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.POISoilAnalysis Then
                    Guid = CType(JObject, JupiterUtilities3.POISoilAnalysis).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.POISoilSampleRemark Then
                    Guid = CType(JObject, JupiterUtilities3.POISoilSampleRemark).GUID

                ElseIf TypeOf JObject Is JupiterUtilities3.POIAirSample Then
                    Guid = CType(JObject, JupiterUtilities3.POIAirSample).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.POIAirAnalysis Then
                    Guid = CType(JObject, JupiterUtilities3.POIAirAnalysis).GUID
                ElseIf TypeOf JObject Is JupiterUtilities3.POIAirSampleRemark Then
                    Guid = CType(JObject, JupiterUtilities3.POIAirSampleRemark).GUID
                End If

                ' The boxed Guid selects the RadTreeNode/Object overload, which returns Nothing
                ' for Guid.Empty. An unlisted type therefore finds no node instead of matching an
                ' empty identifier.
                Return FindNode(PNode, Guid)
            Else
                Return Nothing
            End If
        Catch Ex As Exception
            MsgBox(Ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Searches the whole tree, root nodes first and then their subtrees, in pre-order. At root
    ''' level, only Guid-to-Guid and String-to-String comparisons are made.
    ''' </summary>
    Public Function FindNode(ByVal RadTreeView As Telerik.WinControls.UI.RadTreeView, ByVal NodeValue As Object) As Telerik.WinControls.UI.RadTreeNode
        'This function finds a node based on its Value
        Try
            If IsNothing(NodeValue) Then Return Nothing
            For Each Item As Telerik.WinControls.UI.RadTreeNode In RadTreeView.Nodes
                If TypeOf Item.Value Is Guid And TypeOf NodeValue Is Guid Then
                    If Item.Value = NodeValue Then Return Item
                ElseIf TypeOf Item.Value Is String And TypeOf NodeValue Is String Then
                    If Item.Value = NodeValue Then Return Item
                End If


                ' The node overload checks Item itself again with its wider rules, so a root whose
                ' Integer Value 5 is searched for as "5" is still found here, one call down.
                Dim NodeFromSubFolder = FindNode(Item, NodeValue)
                If Not IsNothing(NodeFromSubFolder) Then Return NodeFromSubFolder
            Next
            Return Nothing
        Catch Ex As Exception
            MsgBox(Ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Looks for a node whose Value equals SNode.Value across the whole tree. A node whose Tag text
    ''' differs from SNode's Tag text is not matched itself, but its children are still searched.
    ''' </summary>
    Public Function FindNode(ByVal RadTreeView As Telerik.WinControls.UI.RadTreeView, ByVal SNode As Telerik.WinControls.UI.RadTreeNode) As Telerik.WinControls.UI.RadTreeNode
        'This function finds a node based on its Value
        Try
            If IsNothing(SNode.Value) Then Return Nothing
            For Each Item As Telerik.WinControls.UI.RadTreeNode In RadTreeView.Nodes
                ' Tags are compared through their ToString text, and the filter applies only when
                ' both Tags are set. A node with no Tag can still match by Value.
                If Not IsNothing(Item.Tag) AndAlso Not IsNothing(SNode.Tag) AndAlso Item.Tag.ToString <> SNode.Tag.ToString Then
                    'Tags differ: only the sub nodes are searched
                ElseIf TypeOf Item.Value Is Guid And TypeOf SNode.Value Is Guid Then
                    If Item.Value = SNode.Value Then Return Item
                ElseIf TypeOf Item.Value Is String And TypeOf SNode.Value Is String Then
                    If Item.Value = SNode.Value Then Return Item
                End If
                ' The RadTreeNode/RadTreeNode overload checks only the children of Item, which is
                ' right here because Item was already checked above.
                Dim NodeFromSubFolder = FindNode(Item, SNode)
                If Not IsNothing(NodeFromSubFolder) Then Return NodeFromSubFolder
            Next
            Return Nothing
        Catch Ex As Exception
            MsgBox(Ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Checks the start node first, then each child, then recurses into that child. The recursion
    ''' checks the child again, which does not change the result. Only Guid, String and Integer
    ''' values take part, so a Long or Short value never matches.
    ''' </summary>
    Public Function FindNode(ByVal RadTreeNode As Telerik.WinControls.UI.RadTreeNode, ByVal NodeValue As Object) As Telerik.WinControls.UI.RadTreeNode
        'This function finds a node based on its Value
        Try
            If IsNothing(RadTreeNode) Then Return Nothing
            If IsNothing(NodeValue) Then Return Nothing
            ' An empty Guid is treated as "no identifier", so it can never match a node.
            If TypeOf NodeValue Is Guid AndAlso CType(NodeValue, Guid) = Guid.Empty Then Return Nothing

            If TypeOf RadTreeNode.Value Is Guid And TypeOf NodeValue Is Guid Then
                If RadTreeNode.Value = NodeValue Then Return RadTreeNode
            ElseIf TypeOf RadTreeNode.Value Is String And TypeOf NodeValue Is String Then
                If RadTreeNode.Value = NodeValue Then Return RadTreeNode
            ElseIf TypeOf RadTreeNode.Value Is Integer And TypeOf NodeValue Is Integer Then
                If RadTreeNode.Value = NodeValue Then Return RadTreeNode
            ElseIf TypeOf RadTreeNode.Value Is Integer And TypeOf NodeValue Is String Then
                ' Mixed Integer and String values are compared as text: a node Value of 42 matches
                ' "42", and a node Value of "42" matches 42.
                If RadTreeNode.Value.ToString = NodeValue Then Return RadTreeNode
            ElseIf TypeOf RadTreeNode.Value Is String And TypeOf NodeValue Is Integer Then
                If RadTreeNode.Value = NodeValue.ToString Then Return RadTreeNode
            ElseIf TypeOf RadTreeNode.Value Is String And TypeOf NodeValue Is Guid Then
                ' A String node Value is compared with the Guid's default hyphenated text. Option
                ' Compare Text ignores case, so upper- or lower-case hex in the stored string both
                ' match.
                If RadTreeNode.Value = NodeValue.ToString Then Return RadTreeNode
            End If
            For Each Item As Telerik.WinControls.UI.RadTreeNode In RadTreeNode.Nodes
                If TypeOf Item.Value Is Guid And TypeOf NodeValue Is Guid Then
                    If Item.Value = NodeValue Then Return Item
                ElseIf TypeOf Item.Value Is String And TypeOf NodeValue Is String Then
                    If Item.Value = NodeValue Then Return Item
                ElseIf TypeOf Item.Value Is Integer And TypeOf NodeValue Is Integer Then
                    If Item.Value = NodeValue Then Return Item
                ElseIf TypeOf Item.Value Is Integer And TypeOf NodeValue Is String Then
                    If Item.Value.ToString = NodeValue Then Return Item
                ElseIf TypeOf Item.Value Is String And TypeOf NodeValue Is Integer Then
                    If Item.Value = NodeValue.ToString Then Return Item
                ElseIf TypeOf Item.Value Is String And TypeOf NodeValue Is Guid Then
                    If Item.Value = NodeValue.ToString Then Return Item
                End If


                Dim NodeFromSubFolder = FindNode(Item, NodeValue)
                If Not IsNothing(NodeFromSubFolder) Then Return NodeFromSubFolder
            Next
            Return Nothing
        Catch Ex As Exception
            MsgBox(Ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Searches only the descendants of RadTreeNode, not the node itself, and returns the first
    ''' node in pre-order whose Text equals NodeText, ignoring case.
    ''' </summary>
    Public Function FindNodeText(ByVal RadTreeNode As Telerik.WinControls.UI.RadTreeNode, ByVal NodeText As String) As Telerik.WinControls.UI.RadTreeNode
        'This function finds a node based on its Text
        Try
            If IsNothing(RadTreeNode) Then Return Nothing
            ' An empty or missing text returns Nothing at once, so an empty search never matches a
            ' node whose Text is blank.
            If IsNothing(NodeText) OrElse NodeText = "" Then Return Nothing
            For Each Item As Telerik.WinControls.UI.RadTreeNode In RadTreeNode.Nodes
                If Item.Text = NodeText Then
                    Return Item
                End If
                Dim NodeFromSubFolder = FindNodeText(Item, NodeText)
                If Not IsNothing(NodeFromSubFolder) Then
                    Return NodeFromSubFolder
                End If
            Next
            Return Nothing
        Catch Ex As Exception
            MsgBox(Ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Searches the descendants of RadTreeNode, not RadTreeNode itself, for a node with the same
    ''' Value as SNode. It uses the same Tag filter as the tree-view version and the same mixed-type
    ''' comparisons as the value version. If SNode lies inside the searched subtree, it can match
    ''' and be returned itself.
    ''' </summary>
    Public Function FindNode(ByVal RadTreeNode As Telerik.WinControls.UI.RadTreeNode, ByVal SNode As Telerik.WinControls.UI.RadTreeNode) As Telerik.WinControls.UI.RadTreeNode
        'This function finds a node based on its Value
        Try
            If IsNothing(RadTreeNode) Then Return Nothing
            ' Unlike the value overload, this one does not reject Guid.Empty, so an empty-Guid
            ' Value can match another empty-Guid Value.
            If IsNothing(SNode.Value) Then Return Nothing
            For Each Item As Telerik.WinControls.UI.RadTreeNode In RadTreeNode.Nodes
                ' When the Tag texts differ, the child is skipped as a match but is still
                ' descended into below.
                If Not IsNothing(Item.Tag) AndAlso Not IsNothing(SNode.Tag) AndAlso Item.Tag.ToString <> SNode.Tag.ToString Then
                    'Tags differ: only the sub nodes are searched
                ElseIf TypeOf Item.Value Is Guid And TypeOf SNode.Value Is Guid Then
                    If Item.Value = SNode.Value Then Return Item
                ElseIf TypeOf Item.Value Is String And TypeOf SNode.Value Is String Then
                    If Item.Value = SNode.Value Then Return Item
                ElseIf TypeOf Item.Value Is Integer And TypeOf SNode.Value Is Integer Then
                    If Item.Value = SNode.Value Then Return Item
                ElseIf TypeOf Item.Value Is Integer And TypeOf SNode.Value Is String Then
                    If Item.Value.ToString = SNode.Value Then Return Item
                ElseIf TypeOf Item.Value Is String And TypeOf SNode.Value Is Integer Then
                    If Item.Value = SNode.Value.ToString Then Return Item
                ElseIf TypeOf Item.Value Is String And TypeOf SNode.Value Is Guid Then
                    If Item.Value = SNode.Value.ToString Then Return Item
                End If


                Dim NodeFromSubFolder = FindNode(Item, SNode)
                If Not IsNothing(NodeFromSubFolder) Then Return NodeFromSubFolder
            Next
            Return Nothing
        Catch Ex As Exception
            MsgBox(Ex.ToString)
            Return Nothing
        End Try
    End Function


#End Region
End Class
