' Builds a checkable tree of a drawing block's areas, their drawn items and its tables, and
' colours the nodes by their check state. LoadBlock makes one folder node per item kind through
' AddDesignFolder and AddDesignItems. AddDesignItem keeps each item in its node's Tag and shows
' the item's Active value as the check. ColorNodes and ColorNode call each other: ColorNodes walks
' one level of children, and ColorNode colours one node and then descends below it.
Imports Telerik.WinControls.UI

Partial Public Class FormDraw

    ''' <summary>
    ''' Active (checked) items are shown black and inactive ones gray; folder nodes keep their colour.
    ''' </summary>
    Public Sub ColorNodes(TreeView As RadTreeView)
        ' This is the entry point for a whole tree; the node overload below is what ColorNode
        ' recurses through.
        For Each Node As RadTreeNode In TreeView.Nodes
            ColorNode(Node)
        Next
    End Sub

    Public Sub ColorNodes(TreeNode As RadTreeNode)
        For Each Node As RadTreeNode In TreeNode.Nodes
            ColorNode(Node)
        Next
    End Sub

    Private Sub ColorNode(Node As RadTreeNode)
        ' The colour is read from Checked, so it has to be applied again after checks change.
        If Not Node.CheckType = CheckType.None Then Node.ForeColor = If(Node.Checked, Drawing.Color.Black, Drawing.Color.Gray)
        ' The recursion stops at a node with no children, because its Nodes loop then runs zero
        ' times.
        ColorNodes(Node)
    End Sub

    ''' <summary>
    ''' Loads a block's areas, with their items, and its tables under the block's node, in the
    ''' folders ("Areas", "Curves", "Tables" …) that the design tree's commands look for.
    ''' </summary>
    Private Sub LoadBlock(BlockNode As RadTreeNode, DrawBlock As DrawBlock)
        Dim nAreas = AddDesignFolder(BlockNode, "Areas")
        For Each DrawArea In DrawBlock.DRawAreas
            Dim nArea = AddDesignItem(nAreas, DrawArea.AreaName, DrawArea)
            ' Each area gets all eight folders, including an empty folder when its list has no
            ' items; the lambda gives each node's label.
            AddDesignItems(nArea, "Curves", DrawArea.DrawCurves, Function(i) i.CurveName)
            AddDesignItems(nArea, "Circles", DrawArea.DrawCircles, Function(i) i.CircleName)
            AddDesignItems(nArea, "GLogs", DrawArea.DrawGLogs, Function(i) i.GLogName)
            AddDesignItems(nArea, "Symbols", DrawArea.DrawSymbols, Function(i) i.SymbolName)
            AddDesignItems(nArea, "Texts", DrawArea.DRawTexts, Function(i) i.TextName)
            AddDesignItems(nArea, "Sections", DrawArea.DrawSections, Function(i) i.SectionName)
            AddDesignItems(nArea, "Maps", DrawArea.DrawMaps, Function(i) i.MapName)
            AddDesignItems(nArea, "Shapes", DrawArea.DrawShapes, Function(i) i.ShapeName)
        Next
        ' Tables sit beside Areas, directly under the block node.
        AddDesignItems(BlockNode, "Tables", DrawBlock.DRawTables, Function(i) i.Table)
    End Sub

    Private Function AddDesignFolder(Parent As RadTreeNode, Folder As String) As RadTreeNode
        Dim Node As New RadTreeNode(Folder)
        Node.CheckType = CheckType.None
        Node.Value = Folder
        Node.ForeColor = Drawing.Color.DarkBlue
        Parent.Nodes.Add(Node)
        Return Node
    End Function

    Private Function AddDesignItem(Parent As RadTreeNode, Name As String, Item As Object) As RadTreeNode
        Dim Node As New RadTreeNode(Name)
        Node.CheckType = CheckType.CheckBox
        ' Item is an Object, so Active is bound late: an item type without an Active member fails
        ' here at run time.
        Node.Checked = Item.Active
        Node.Tag = Item
        Parent.Nodes.Add(Node)
        Return Node
    End Function

    Private Sub AddDesignItems(Of T)(Parent As RadTreeNode, Folder As String, Items As List(Of T), Name As Func(Of T, String))
        Dim Node = AddDesignFolder(Parent, Folder)
        For Each Item In Items
            AddDesignItem(Node, Name(Item), Item)
        Next
    End Sub
End Class
