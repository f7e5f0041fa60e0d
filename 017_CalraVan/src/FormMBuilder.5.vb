' Manages the design tree of the form: it adds, copies, deletes and re-parents the model items
' shown in DesignTreeView, and builds a property grid store for custom data. Each edit method
' looks at the selected node. It checks either the model object held in its Tag or a string Value
' that names a group node such as "Features". It then changes the in-memory collections, saves the
' dataset, rebuilds the tree and finally reselects a node by searching it with FindNode. Option
' Compare Text makes every string comparison here case-insensitive, including the late-bound
' checks of node values against group names.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Net.Mime.MediaTypeNames
Imports System.Runtime.CompilerServices
Imports MBuilderUtilities
Imports MBuilderUtilities.MBuilderModule
Imports SystemUtilities2
Imports Telerik.Data.Documents
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports TextUtilities


Partial Public Class FormMBuilder
    Inherits RadForm

    ''' <summary>
    ''' Builds a property store of eight string items from one CustomData record. The last
    ''' constructor argument is the category label. Its numeric prefix makes an alphabetical
    ''' ordering come out as Key, then Data, then Info. If anything throws, the error is shown in a
    ''' message box and Nothing is returned, so callers must handle a missing store.
    ''' </summary>
    Private Function CustomDataPropertyStore(CustomData As mBuilder.CustomData) As RadPropertyStore

        Try

            Dim PropertyStore = New RadPropertyStore

            PropertyStore.Add(New PropertyStoreItem(GetType(String), "Key", CustomData.KeyValue, "", "01. Key"))
            PropertyStore.Add(New PropertyStoreItem(GetType(String), "Title", CustomData.Title, "", "02. Data"))
            PropertyStore.Add(New PropertyStoreItem(GetType(String), "Value1", CustomData.Value1, "", "02. Data"))
            PropertyStore.Add(New PropertyStoreItem(GetType(String), "Value2", CustomData.Value2, "", "02. Data"))
            PropertyStore.Add(New PropertyStoreItem(GetType(String), "Value3", CustomData.Value3, "", "02. Data"))
            PropertyStore.Add(New PropertyStoreItem(GetType(String), "Value4", CustomData.Value4, "", "02. Data"))
            PropertyStore.Add(New PropertyStoreItem(GetType(String), "Value5", CustomData.Value5, "", "02. Data"))
            PropertyStore.Add(New PropertyStoreItem(GetType(String), "FormRelationId", CustomData.FormRelationId, "", "10. Info"))

            ' Clearing RadTextBox is a side effect of building the store, so each call leaves that
            ' text box empty.
            RadTextBox.Text = ""

            Return PropertyStore

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Adds a new item next to the selected node. A Tag of a model type means an item node was
    ''' chosen, and the new item joins that item's owner. A string Value such as "Tables" means a
    ''' group node was chosen, and the owner is the group's parent. Selecting the builder node, or
    ''' any node no branch handles, adds nothing. In every case the tree is rebuilt and the node
    ''' whose value equals Id is reselected.
    ''' </summary>
    Public Sub AddItem()
        Try

            ' With no node selected, CurrentNode is Nothing and the next line throws; the Catch
            ' below reports it in a message box.
            Dim CurrentNode As RadTreeNode = DesignTreeView.SelectedNode
            Dim Id As Object
            ' Id starts as the selected node's own value, so when no branch adds anything the same
            ' node is looked up and reselected after the reload.
            Id = CurrentNode.Value

            If TypeOf CurrentNode.Tag Is mBuilder Then

            ElseIf TypeOf CurrentNode.Tag Is mBlock Then
                ' Choosing an existing block adds a sibling block to the builder, not a child of
                ' that block.
                Dim NewBlock As New mBlock(MBuilder)
                MBuilder.MBlocks.Add(NewBlock)
                Id = NewBlock.BlockId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Value Is String AndAlso CurrentNode.Value = "Blocks" Then
                Dim NewBlock As New mBlock(MBuilder)
                MBuilder.MBlocks.Add(NewBlock)
                Id = NewBlock.BlockId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Tag Is mFeature Then
                ' The tree shape here is item node under a group node under a block node. So for a
                ' feature, Parent is the "Features" group and Parent.Parent is the block whose
                ' MFeatures receives the new feature.
                Dim Block As mBlock = CType(CurrentNode.Parent.Parent.Tag, mBlock)
                Dim NewItem As New mFeature(Block)
                Block.MFeatures.Add(NewItem)
                Id = NewItem.FeatureId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Value Is String AndAlso CurrentNode.Value = "Features" Then
                ' For a group node the block is one level up. Example: selecting a "Features" node
                ' under block B gives Parent = B's node, and the new feature is added to B.
                Dim Block As mBlock = CType(CurrentNode.Parent.Tag, mBlock)
                Dim NewItem As New mFeature(Block)
                Block.MFeatures.Add(NewItem)
                Id = NewItem.FeatureId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Tag Is mTable Then
                Dim Block As mBlock = CType(CurrentNode.Parent.Parent.Tag, mBlock)
                Dim NewItem As New mTable(Block)
                Block.MTables.Add(NewItem)
                Id = NewItem.TableId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Value Is String AndAlso CurrentNode.Value = "Tables" Then
                Dim Block As mBlock = CType(CurrentNode.Parent.Tag, mBlock)
                Dim NewItem As New mTable(Block)
                Block.MTables.Add(NewItem)
                Id = NewItem.TableId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Tag Is mMaterial Then
                Dim Block As mBlock = CType(CurrentNode.Parent.Parent.Tag, mBlock)
                Dim NewItem As New mMaterial(Block)
                Block.MMaterials.Add(NewItem)
                Id = NewItem.MaterialId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Value Is String AndAlso CurrentNode.Value = "Materials" Then
                Dim Block As mBlock = CType(CurrentNode.Parent.Tag, mBlock)
                Dim NewItem As New mMaterial(Block)
                Block.MMaterials.Add(NewItem)
                Id = NewItem.MaterialId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Tag Is mFile Then
                Dim Block As mBlock = CType(CurrentNode.Parent.Parent.Tag, mBlock)
                Dim NewItem As New mFile(Block)
                Block.MFiles.Add(NewItem)
                Id = NewItem.FileId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Value Is String AndAlso CurrentNode.Value = "Files" Then
                Dim Block As mBlock = CType(CurrentNode.Parent.Tag, mBlock)
                Dim NewItem As New mFile(Block)
                Block.MFiles.Add(NewItem)
                Id = NewItem.FileId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Tag Is mScene Then
                ' Scenes, like blocks and grids, belong directly to MBuilder, so the item node and
                ' the group node lead to the same add.
                Dim NewItem As New mScene(MBuilder)
                MBuilder.MScenes.Add(NewItem)
                Id = NewItem.SceneId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Value Is String AndAlso CurrentNode.Value = "Scenes" Then
                Dim NewItem As New mScene(MBuilder)
                MBuilder.MScenes.Add(NewItem)
                Id = NewItem.SceneId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Tag Is mGrid Then
                Dim NewItem As New mGrid(MBuilder)
                MBuilder.MGrids.Add(NewItem)
                Id = NewItem.GridId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Value Is String AndAlso CurrentNode.Value = "Grids" Then
                Dim NewItem As New mGrid(MBuilder)
                MBuilder.MGrids.Add(NewItem)
                Id = NewItem.GridId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Tag Is mLight Then
                ' A light node sits under a "Lights" group under its scene node, so
                ' Parent.Parent.Tag is the owning scene.
                Dim Scene As mScene = CType(CurrentNode.Parent.Parent.Tag, mScene)
                Dim NewItem As New mLight(Scene)
                Scene.MLights.Add(NewItem)
                Id = NewItem.LightId
                MBuilder.MBuilderDataSet.Save()

            ElseIf TypeOf CurrentNode.Value Is String AndAlso CurrentNode.Value = "Lights" Then
                Dim Scene As mScene = CType(CurrentNode.Parent.Tag, mScene)
                Dim NewItem As New mLight(Scene)
                Scene.MLights.Add(NewItem)
                Id = NewItem.LightId
                MBuilder.MBuilderDataSet.Save()

            Else

            End If

            ' The tree is rebuilt before the search because the new item has no node until
            ' LoadDesignTree runs; searching first would find nothing.
            LoadDesignTree()

            ' Id is a Guid for a new item, or the original node value when nothing was added.
            ' FindNode matches Guids and strings only, so any other value type leaves the
            ' selection unchanged.
            Dim NewNode As RadTreeNode = FindNode(DesignTreeView, Id)
            If Not IsNothing(NewNode) Then
                NewNode.Selected = True
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Duplicates the selected feature, tile, grid, table or material through its Copy method and
    ''' saves the dataset. It then reloads the design and selects the copy by its new id. For a
    ''' builder or block node nothing is copied and NewId stays Guid.Empty, so a node is selected
    ''' only if some node's Value equals Guid.Empty.
    ''' </summary>
    Public Sub CopyItem()
        Dim NewId As Guid = Guid.Empty
        Dim NewNode As RadTreeNode
        Try

            Dim CurrentNode As RadTreeNode = DesignTreeView.SelectedNode
            If TypeOf CurrentNode.Tag Is mBuilder Then
            ElseIf TypeOf CurrentNode.Tag Is mBlock Then
                ' Only the cast runs for a block; no copy is made and no save happens.
                Dim SelectedItem As mBlock = CType(CurrentNode.Tag, mBlock)
            ElseIf TypeOf CurrentNode.Tag Is mFeature Then
                Dim SelectedItemToCopy As mFeature = CType(CurrentNode.Tag, mFeature)
                ' Copy is called once, and the id of the object it returns is the node to select
                ' after the reload.
                NewId = SelectedItemToCopy.Copy.FeatureId
                MBuilder.MBuilderDataSet.Save()
            ElseIf TypeOf CurrentNode.Tag Is mTile Then
                Dim SelectedItemToCopy As mTile = CType(CurrentNode.Tag, mTile)
                NewId = SelectedItemToCopy.Copy.TileId
                MBuilder.MBuilderDataSet.Save()
            ElseIf TypeOf CurrentNode.Tag Is mGrid Then
                Dim SelectedItemToCopy As mGrid = CType(CurrentNode.Tag, mGrid)
                NewId = SelectedItemToCopy.Copy.GridId
                MBuilder.MBuilderDataSet.Save()
            ElseIf TypeOf CurrentNode.Tag Is mTable Then
                Dim SelectedItemToCopy As mTable = CType(CurrentNode.Tag, mTable)
                NewId = SelectedItemToCopy.Copy.TableId
                MBuilder.MBuilderDataSet.Save()
            ElseIf TypeOf CurrentNode.Tag Is mMaterial Then
                Dim SelectedItemToCopy As mMaterial = CType(CurrentNode.Tag, mMaterial)
                NewId = SelectedItemToCopy.Copy.MaterialId
                MBuilder.MBuilderDataSet.Save()
            Else
            End If

            ' ReLoadDesign is used here instead of LoadDesignTree. The copy's node must exist
            ' before FindNode searches for NewId.
            ReLoadDesign(Nothing)

            NewNode = FindNode(DesignTreeView, NewId)
            If Not IsNothing(NewNode) Then
                NewNode.Selected = True
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected item after a Yes/No confirmation; answering No exits before any reload,
    ''' so the tree and selection stay as they were. After a delete, the group node that held the
    ''' item is reselected. ParentTable names the group, and ParentId, when set, is the owning
    ''' block, which limits the search to that block's subtree.
    ''' </summary>
    Public Sub DeleteItem()
        Try
            Dim NewNode As RadTreeNode = Nothing
            Dim ParentId As Guid = Guid.Empty
            Dim ParentTable As String = ""

            Dim CurrentNode As RadTreeNode = DesignTreeView.SelectedNode

            If TypeOf CurrentNode.Tag Is mBuilder Then

            ElseIf TypeOf CurrentNode.Tag Is mBlock Then
                If MsgBox("Delete Block?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    Dim Block As mBlock = CType(CurrentNode.Tag, mBlock)
                    ' The item's Delete runs before it is removed from its owner's collection. In
                    ' most branches the dataset is saved between the two steps.
                    Block.Delete()
                    MBuilder.MBlocks.Remove(Block)
                    MBuilder.MBuilderDataSet.Save()
                    ParentTable = "Blocks"

                Else
                    Exit Sub
                End If
            ElseIf TypeOf CurrentNode.Tag Is mFeature Then
                If MsgBox("Delete Feature?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    Dim Item As mFeature = CType(CurrentNode.Tag, mFeature)
                    Dim Block As mBlock = Item.MBlock
                    ' BlockId is read before Delete so the owning block's id is captured while the
                    ' item is still intact; it is later used to find that block's node.
                    ParentId = Item.BlockId
                    Item.Delete()
                    Block.MFeatures.Remove(Item)
                    MBuilder.MBuilderDataSet.Save()
                    ParentTable = "Features"

                Else
                    Exit Sub
                End If
            ElseIf TypeOf CurrentNode.Tag Is mTable Then
                If MsgBox("Delete Table?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    Dim Item As mTable = CType(CurrentNode.Tag, mTable)
                    Dim Block As mBlock = Item.MBlock
                    ParentId = Item.BlockId
                    Item.Delete()
                    MBuilder.MBuilderDataSet.Save()
                    Block.MTables.Remove(Item)
                    ParentTable = "Tables"

                Else
                    Exit Sub
                End If
            ElseIf TypeOf CurrentNode.Tag Is mMaterial Then
                If MsgBox("Delete Material?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    Dim Item As mMaterial = CType(CurrentNode.Tag, mMaterial)
                    Dim Block As mBlock = Item.MBlock
                    ParentId = Item.BlockId
                    Item.Delete()
                    MBuilder.MBuilderDataSet.Save()
                    Block.MMaterials.Remove(Item)
                    ParentTable = "Materials"

                Else
                    Exit Sub
                End If

            ElseIf TypeOf CurrentNode.Tag Is mScene Then
                If MsgBox("Delete Scene?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    Dim Scene As mScene = CType(CurrentNode.Tag, mScene)
                    Scene.Delete()
                    MBuilder.MBuilderDataSet.Save()
                    MBuilder.MScenes.Remove(Scene)
                    ParentTable = "Scenes"

                Else
                    Exit Sub
                End If
            ElseIf TypeOf CurrentNode.Tag Is mLight Then
                If MsgBox("Delete Light?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    Dim Item As mLight = CType(CurrentNode.Tag, mLight)
                    Item.Delete()
                    MBuilder.MBuilderDataSet.Save()
                    Item.MScene.MLights.Remove(Item)
                    ' For a light, ParentTable holds the scene id as text and ParentId stays
                    ' empty. The search below therefore looks from the root for a node whose Value
                    ' is that string. Because FindNode compares only like types, a Guid-valued
                    ' node does not match it.
                    ParentTable = Item.MScene.SceneId.ToString

                Else
                    Exit Sub
                End If
            ElseIf TypeOf CurrentNode.Tag Is mGrid Then
                If MsgBox("Delete Grid?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim Grid As mGrid = CType(CurrentNode.Tag, mGrid)
                    Grid.Delete()
                    MBuilder.MBuilderDataSet.Save()
                    MBuilder.MGrids.Remove(Grid)
                    ParentTable = "Grids"

                Else
                    Exit Sub
                End If
            Else

            End If

            ' The tree is rebuilt from the saved model before any node is searched, so the deleted
            ' item's node is gone and the group node is fresh.
            LoadDesignTree()

            ' Top-level items (blocks, scenes, grids) leave ParentId empty, so their group is
            ' found by name from the root of the tree.
            If ParentId = Guid.Empty Then
                NewNode = FindNode(DesignTreeView, ParentTable)
            ElseIf ParentId <> Guid.Empty Then
                ' Every block has its own group nodes, so searching "Features" from the root would
                ' return the first block's group. Finding the block node first and then searching
                ' only beneath it returns the right one. If the block node is not found, the node
                ' overload receives Nothing, reports the error itself and returns Nothing.
                NewNode = FindNode(DesignTreeView, ParentId)
                NewNode = FindNode(NewNode, ParentTable)
            End If

            If Not IsNothing(NewNode) Then
                NewNode.Selected = True
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when a drag in the design tree is about to end and moves features, tables, materials or
    ''' blocks to a new owner. The drop is cancelled when the node is dropped on itself, when the
    ''' dragged node has AllowDrop off, or when there is no drop position. Otherwise each recognised
    ''' pairing sets both the item's object reference and its id to the target owner, then calls the
    ''' item's own Save. Other pairings fall through with no model change and are not cancelled.
    ''' </summary>
    Private Sub DesignTreeView_DragEnding(sender As Object, e As RadTreeViewDragCancelEventArgs)

        Try

            ' Node values are compared only when both are Guids; group nodes with string values
            ' skip this check.
            If TypeOf e.Node.Value Is Guid And TypeOf e.TargetNode.Value Is Guid Then
                If e.Node.Value = e.TargetNode.Value Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            If Not e.Node.AllowDrop Then
                e.Cancel = True
                Exit Sub
            End If
            If e.DropPosition = Telerik.WinControls.UI.DropPosition.None Then
                e.Cancel = True
                Exit Sub
            End If

            ' A block can be re-parented only by dropping it on a "Blocks" group. The builder
            ' comes from that group's parent node.
            If TypeOf e.Node.Tag Is MBuilderUtilities.mBlock And TypeOf e.TargetNode.Value Is String Then
                If e.TargetNode.Value = "Blocks" Then
                    Dim Block As MBuilderUtilities.mBlock = CType(e.Node.Tag, MBuilderUtilities.mBlock)
                    Dim Builder As MBuilderUtilities.mBuilder = CType(e.TargetNode.Parent.Tag, MBuilderUtilities.mBuilder)
                    ' Only the block's own MBuilder and MBuilderId change here. No builder's
                    ' MBlocks collection is updated in this handler.
                    Block.MBuilder = Builder
                    Block.MBuilderId = Builder.MBuilderId
                    Block.Save()
                End If
            ElseIf TypeOf e.Node.Tag Is MBuilderUtilities.mFeature And TypeOf e.TargetNode.Tag Is MBuilderUtilities.mFeature Then
                Dim Item As MBuilderUtilities.mFeature = CType(e.Node.Tag, MBuilderUtilities.mFeature)
                ' Dropping a feature onto another feature moves it into the target feature's
                ' block, read from that feature's MBlock.
                Dim Block As MBuilderUtilities.mBlock = CType(e.TargetNode.Tag, MBuilderUtilities.mFeature).MBlock
                Item.MBlock = Block
                Item.BlockId = Block.BlockId
                Item.Save()
            ElseIf TypeOf e.Node.Tag Is MBuilderUtilities.mFeature And TypeOf e.TargetNode.Tag Is MBuilderUtilities.mBlock Then
                Dim Item As MBuilderUtilities.mFeature = CType(e.Node.Tag, MBuilderUtilities.mFeature)
                ' Dropping onto a block node uses the block in the target's Tag directly.
                Dim Block As MBuilderUtilities.mBlock = CType(e.TargetNode.Tag, MBuilderUtilities.mBlock)
                Item.MBlock = Block
                Item.BlockId = Block.BlockId
                Item.Save()
            ElseIf TypeOf e.Node.Tag Is MBuilderUtilities.mFeature And TypeOf e.TargetNode.Value Is String Then
                If e.TargetNode.Value = "Features" Then
                    Dim Item As MBuilderUtilities.mFeature = CType(e.Node.Tag, MBuilderUtilities.mFeature)
                    ' Dropping onto a "Features" group uses the block one level up from the group
                    ' node, matching the tree shape used in AddItem.
                    Dim Block As MBuilderUtilities.mBlock = CType(e.TargetNode.Parent.Tag, MBuilderUtilities.mBlock)
                    Item.MBlock = Block
                    Item.BlockId = Block.BlockId
                    Item.Save()
                End If
            ElseIf TypeOf e.Node.Tag Is MBuilderUtilities.mTable And TypeOf e.TargetNode.Tag Is MBuilderUtilities.mTable Then
                Dim Item As MBuilderUtilities.mTable = CType(e.Node.Tag, MBuilderUtilities.mTable)
                ' Tables follow the same three drop targets as features: a sibling table, a block
                ' node, or the "Tables" group.
                Dim Block As MBuilderUtilities.mBlock = CType(e.TargetNode.Tag, MBuilderUtilities.mTable).MBlock
                Item.MBlock = Block
                Item.BlockId = Block.BlockId
                Item.Save()
            ElseIf TypeOf e.Node.Tag Is MBuilderUtilities.mTable And TypeOf e.TargetNode.Tag Is MBuilderUtilities.mBlock Then
                Dim Item As MBuilderUtilities.mTable = CType(e.Node.Tag, MBuilderUtilities.mTable)
                Dim Block As MBuilderUtilities.mBlock = CType(e.TargetNode.Tag, MBuilderUtilities.mBlock)
                Item.MBlock = Block
                Item.BlockId = Block.BlockId
                Item.Save()
            ElseIf TypeOf e.Node.Tag Is MBuilderUtilities.mTable And TypeOf e.TargetNode.Value Is String Then
                If e.TargetNode.Value = "Tables" Then
                    Dim Item As MBuilderUtilities.mTable = CType(e.Node.Tag, MBuilderUtilities.mTable)
                    Dim Block As MBuilderUtilities.mBlock = CType(e.TargetNode.Parent.Tag, MBuilderUtilities.mBlock)
                    Item.MBlock = Block
                    Item.BlockId = Block.BlockId
                    Item.Save()
                End If

            ElseIf TypeOf e.Node.Tag Is MBuilderUtilities.mMaterial And TypeOf e.TargetNode.Tag Is MBuilderUtilities.mMaterial Then
                Dim Item As MBuilderUtilities.mMaterial = CType(e.Node.Tag, MBuilderUtilities.mMaterial)
                ' Materials follow the same pattern. Each branch sets MBlock and BlockId together
                ' so the object link and the stored id agree before Save.
                Dim Block As MBuilderUtilities.mBlock = CType(e.TargetNode.Tag, MBuilderUtilities.mMaterial).MBlock
                Item.MBlock = Block
                Item.BlockId = Block.BlockId
                Item.Save()
            ElseIf TypeOf e.Node.Tag Is MBuilderUtilities.mMaterial And TypeOf e.TargetNode.Tag Is MBuilderUtilities.mBlock Then
                Dim Item As MBuilderUtilities.mMaterial = CType(e.Node.Tag, MBuilderUtilities.mMaterial)
                Dim Block As MBuilderUtilities.mBlock = CType(e.TargetNode.Tag, MBuilderUtilities.mBlock)
                Item.MBlock = Block
                Item.BlockId = Block.BlockId
                Item.Save()
            ElseIf TypeOf e.Node.Tag Is MBuilderUtilities.mMaterial And TypeOf e.TargetNode.Value Is String Then
                If e.TargetNode.Value = "Materials" Then
                    Dim Item As MBuilderUtilities.mMaterial = CType(e.Node.Tag, MBuilderUtilities.mMaterial)
                    Dim Block As MBuilderUtilities.mBlock = CType(e.TargetNode.Parent.Tag, MBuilderUtilities.mBlock)
                    Item.MBlock = Block
                    Item.BlockId = Block.BlockId
                    Item.Save()
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Searches the whole tree depth-first in pre-order. Each top-level node is tested, then its
    ''' subtree via the node overload, before the next sibling, and the first match is returned. A
    ''' node matches only when its Value and NodeValue are both Guids or both strings, with strings
    ''' compared case-insensitively. Nothing or other types never match. Example: searching
    ''' "Features" from here returns the group under the first block that has one.
    ''' </summary>
    Public Function FindNode(RadTreeView As RadTreeView, NodeValue As Object) As RadTreeNode
        Try
            For Each ChildNode As RadTreeNode In RadTreeView.Nodes
                If TypeOf ChildNode.Value Is Guid And TypeOf NodeValue Is Guid Then
                    If ChildNode.Value = NodeValue Then
                        Return ChildNode
                    End If
                ElseIf TypeOf ChildNode.Value Is String And TypeOf NodeValue Is String Then
                    If ChildNode.Value = NodeValue Then
                        Return ChildNode
                    End If
                End If

                ' The two overloads recurse into each other, so the tree overload only walks the
                ' top level and hands each subtree to the node overload.
                Dim FoundNode As RadTreeNode = FindNode(ChildNode, NodeValue)
                If Not IsNothing(FoundNode) Then
                    Return FoundNode
                End If
            Next
            Return Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Searches only the descendants of RadTreeNode, never the starting node itself, using the same
    ''' pre-order and matching rules as the tree overload. DeleteItem uses it to find a group by
    ''' name inside one block. A Nothing start node throws inside the Try, so a message box is shown
    ''' and Nothing is returned.
    ''' </summary>
    Public Function FindNode(RadTreeNode As RadTreeNode, NodeValue As Object) As RadTreeNode
        Try
            For Each ChildNode As RadTreeNode In RadTreeNode.Nodes
                If TypeOf ChildNode.Value Is Guid And TypeOf NodeValue Is Guid Then
                    If ChildNode.Value = NodeValue Then
                        Return ChildNode
                    End If
                ElseIf TypeOf ChildNode.Value Is String And TypeOf NodeValue Is String Then
                    If ChildNode.Value = NodeValue Then
                        Return ChildNode
                    End If
                End If

                Dim FoundNode As RadTreeNode = FindNode(ChildNode, NodeValue)
                If Not IsNothing(FoundNode) Then
                    Return FoundNode
                End If
            Next
            Return Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
End Class
