' Edits the map's tree of groups, layers, categories, shortcuts and projects, and handles
' selection and clipboard actions for the map view. Each tree edit changes the in-memory Map
' object model, writes it through Map.MapDataSet, rebuilds the tree with LoadMapTree and then
' reselects a node by its id. The reselect step is needed because the rebuild replaces every node
' object. Editor forms for shortcuts, groups and categories open as floating dock windows, and
' only one of each kind is kept open. Text comparison mode makes the string match in FindNode
' case-insensitive.
Option Compare Text

Imports SharpMap.Forms
Imports SharpMap.Layers
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports SystemUtilities2

Partial Public Class FormMap
    Inherits RadForm

#Region "Map tree functions"
    ''' <summary>
    ''' Searches depth-first, checking each child before its own subtree, and returns the first node
    ''' whose Value equals NodeValue. A match needs both values to be Guids or both to be Strings,
    ''' so a Guid never matches its string form and other value types never match. Errors are shown
    ''' to the user and give Nothing.
    ''' </summary>
    Public Function FindNode(ByVal RadTreeNode As RadTreeNode, ByVal NodeValue As Object) As RadTreeNode

        Try
            For Each Node As RadTreeNode In RadTreeNode.Nodes
                If TypeOf Node.Value Is Guid And TypeOf NodeValue Is Guid Then
                    If Node.Value = NodeValue Then
                        Return Node
                    End If
                ElseIf TypeOf Node.Value Is String And TypeOf NodeValue Is String Then
                    ' These are late-bound Object comparisons, so the Text compare setting
                    ' applies: "Roads" matches "ROADS".
                    If Node.Value = NodeValue Then
                        Return Node
                    End If
                End If

                ' The recursion returns as soon as any subtree reports a hit, so later siblings
                ' are not searched.
                Dim RadTreeNodeFound As RadTreeNode = FindNode(Node, NodeValue)
                If Not IsNothing(RadTreeNodeFound) Then
                    Return RadTreeNodeFound
                End If
            Next

            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Creates one child under the selected node, with the kind chosen by the node's Tag: a Map
    ''' gets a new group, a group gets a new layer, and a layer gets a new category. The new item's
    ''' id is then used to select it after the tree is rebuilt.
    ''' </summary>
    Public Sub AddItem()

        Try

            Dim Id As Object
            Dim RadTreeNode As RadTreeNode = MapTreeView.SelectedNode

            ' This is the default reselect target, so an unhandled node type keeps the same node
            ' selected after the rebuild.
            Id = RadTreeNode.Value

            If TypeOf (RadTreeNode.Tag) Is MapUtilities2.Map Then

                Dim MapGroup As New MapUtilities2.MapGroup(Map)
                Map.MapGroups.Add(MapGroup)
                Map.MapDataSet.Save()
                Id = MapGroup.GroupId

            ElseIf TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapGroup Then

                Dim MapGroup As MapUtilities2.MapGroup = RadTreeNode.Tag
                Dim MapLayer As New MapUtilities2.MapLayer(MapGroup)
                MapGroup.MapLayers.Add(MapLayer)
                ' A layer is listed both under its group and in the map's flat layer list. Both
                ' lists must be kept in step, as DeleteItem does when it removes a layer.
                Map.MapLayers.Add(MapLayer)
                Map.MapDataSet.Save()
                Id = MapLayer.LayerId

            ElseIf TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapLayer Then

                Dim MapLayer As MapUtilities2.MapLayer = RadTreeNode.Tag
                Dim MapCategory As New MapUtilities2.MapCategory(MapLayer)
                MapLayer.MapCategories.Add(MapCategory)
                Map.MapDataSet.Save()
                Id = MapCategory.CategoryId

            ElseIf TypeOf (RadTreeNode.Value) Is MapUtilities2.MapCategory Then

                Dim MapLayer As MapUtilities2.MapLayer = RadTreeNode.Parent.Tag
                Dim MapCategory As New MapUtilities2.MapCategory(MapLayer)
                MapLayer.MapCategories.Add(MapCategory)
                Map.MapDataSet.Save()
                Id = MapCategory.CategoryId

            Else

            End If

            ' The node reference held above is stale once the tree is rebuilt, so the new node is
            ' looked up by id.
            LoadMapTree()
            RadTreeNode = FindNode(Id)
            If RadTreeNode Is Nothing Then Exit Sub
            RadTreeNode.Selected = True

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Duplicates the selected group, layer or category. Group and layer copies are made at the
    ''' data-set level and return the new id. The map data is then reloaded and the object model
    ''' rebuilt, so the in-memory Map picks up the copied rows.
    ''' </summary>
    Public Sub CopyItem()

        Dim RadTreeNode As RadTreeNode
        ' Stays Guid.Empty when the selected node is not a group, layer or category.
        Dim Id As Guid = Guid.Empty

        Try

            RadTreeNode = MapTreeView.SelectedNode

            If TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapGroup Then

                Dim MapGroup As MapUtilities2.MapGroup = RadTreeNode.Tag
                Dim MapGroupDataSet As New MapUtilities2.MapGroupDataSet(Map.ConnectMap, MapGroup.GroupId)
                Id = MapGroupDataSet.Copy()
                ' The reload must come before LoadMapObject, which rebuilds the objects from the
                ' freshly loaded data.
                Map.MapDataSet.LoadDataMapId(Map.MapId, Sys.Setup)
                Map.LoadMapObject()

            ElseIf TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapLayer Then

                Dim MapLayer As MapUtilities2.MapLayer = RadTreeNode.Tag
                Dim MapLayerDataSet As New MapUtilities2.MapLayerDataSet(Map.ConnectMap, MapLayer.LayerId)
                Id = MapLayerDataSet.Copy()
                Map.MapDataSet.LoadDataMapId(Map.MapId, Sys.Setup)
                Map.LoadMapObject()

            ElseIf TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapCategory Then

                Dim MapLayer As MapUtilities2.MapLayer = RadTreeNode.Parent.Tag
                ' A category is copied in memory and attached to the same parent layer, then
                ' persisted by the Save that follows.
                Dim MapCategory As MapUtilities2.MapCategory = CType(RadTreeNode.Tag, MapUtilities2.MapCategory).Copy
                Id = MapCategory.CategoryId
                MapLayer.MapCategories.Add(MapCategory)
                Map.MapDataSet.Save()

            Else

            End If

            LoadMapTree()
            RadTreeNode = FindNode(Id)
            RadTreeNode.Selected = True

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected item and the entries that point to it. Id records which node to select
    ''' after the rebuild: the map for a group; the first remaining layer, or else the group, for a
    ''' layer; the parent layer for a category; and the parent node for a shortcut or project.
    ''' </summary>
    Public Sub DeleteItem()

        Dim RadTreeNode As RadTreeNode
        Dim Id As Guid

        Try

            RadTreeNode = MapTreeView.SelectedNode

            If TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapGroup Then

                Dim MapGroup As MapUtilities2.MapGroup = RadTreeNode.Tag
                ' The group's layers are still enumerated after the group is removed, so the map's
                ' flat layer list loses them too.
                MapGroup.Delete()
                Map.MapDataSet.Save()
                Map.MapGroups.Remove(MapGroup)
                For Each MapLayer As MapUtilities2.MapLayer In MapGroup.MapLayers
                    Map.MapLayers.Remove(MapLayer)
                Next
                Id = Map.MapId

                RefreshMap()

            ElseIf TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapLayer Then

                Dim MapGroup As MapUtilities2.MapGroup = RadTreeNode.Parent.Tag
                Dim MapLayer As MapUtilities2.MapLayer = RadTreeNode.Tag
                MapLayer.Delete()
                Map.MapLayers.Remove(MapLayer)
                MapGroup.MapLayers.Remove(MapLayer)
                Map.MapDataSet.Save()

                ' For example, if a group holds layers A and B and A is deleted, Item(0) is B and
                ' B is selected; if no layer is left, the group itself is selected.
                If MapGroup.MapLayers.Count > 0 Then Id = MapGroup.MapLayers.Item(0).LayerId Else Id = MapGroup.GroupId

                RefreshMap()

            ElseIf TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapCategory Then

                Dim MapLayer As MapUtilities2.MapLayer = RadTreeNode.Parent.Tag
                Dim MapCategory As MapUtilities2.MapCategory = RadTreeNode.Tag
                MapCategory.Delete()
                Map.MapDataSet.Save()
                MapLayer.MapCategories.Remove(MapCategory)
                Id = MapLayer.LayerId

                RefreshMap()

            ElseIf TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapShortcut Then

                ' The parent's Value is late-bound into a Guid here, so the parent node must carry
                ' a Guid value.
                Id = RadTreeNode.Parent.Value
                Dim MapShortcut As MapUtilities2.MapShortcut = RadTreeNode.Tag
                MapShortcut.Delete()
                Map.MapDataSet.Save()
                Map.MapShortcuts.Remove(MapShortcut)

            ElseIf TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapProject Then

                Id = RadTreeNode.Parent.Value
                Dim MapProject As MapUtilities2.MapProject = RadTreeNode.Tag
                MapProject.Delete()
                Map.MapProjects.Remove(MapProject)
                ' A project's layers are removed from the map's flat list and from the hidden
                ' group's list, so no list keeps a deleted layer.
                For Each MapLayer As MapUtilities2.MapLayer In MapProject.MapLayers
                    MapLayer.Delete()
                    Map.MapLayers.Remove(MapLayer)
                    Map.MapGroupHidden.MapLayers.Remove(MapLayer)
                Next
                Map.MapDataSet.Save()

            Else

            End If

            LoadMapTree()
            RadTreeNode = FindNode(Id)
            ' The reselect target may not exist in the rebuilt tree, for example when the map node
            ' carries no matching value, so a missing node is tolerated here.
            If Not IsNothing(RadTreeNode) Then RadTreeNode.Selected = True
            RefreshMap()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' After the user confirms, removes all project data. The loop deletes every project's layers
    ''' and every project, then every group not flagged as background or template, then every
    ''' shortcut. Last it reloads the map with Nothing.
    ''' </summary>
    Public Sub ClearItems()

        Dim MapProject As MapUtilities2.MapProject
        Dim MapLayer As MapUtilities2.MapLayer
        Dim MapGroup As MapUtilities2.MapGroup
        Dim MapShortcut As MapUtilities2.MapShortcut

        Try

            ' Answering No leaves everything untouched.
            If MsgBox("Clear project data from map?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub

            For Each MapProject In Map.MapProjects
                For Each MapLayer In MapProject.MapLayers
                    MapLayer.Delete()
                Next
                ' The project reference is detached before its record is deleted.
                MapProject.Project = Nothing
                MapProject.Delete()
            Next

            ' Project deletions are saved before groups and shortcuts are processed, and a second
            ' Save persists the rest.
            Map.MapDataSet.Save()

            For Each MapGroup In Map.MapGroups
                ' Background and template groups survive a clear; only groups with neither flag
                ' are deleted.
                If Not MapGroup.Background And Not MapGroup.Template Then
                    MapGroup.Delete()
                End If
            Next

            For Each MapShortcut In Map.MapShortcuts
                MapShortcut.Delete()
            Next
            Map.MapDataSet.Save()

            Map.LoadMap(Nothing)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a shortcut through Map.NewShortcut, rebuilds the tree to show it and selects its
    ''' node. That order matters because EditShortcut reads the selected node to decide what to
    ''' open.
    ''' </summary>
    Public Sub AddShortcut()

        Try

            Dim Id As Guid
            Dim RadTreeNode As RadTreeNode

            Id = Map.NewShortcut.ShortcutId
            LoadMapTree()
            RadTreeNode = FindNode(Id)
            RadTreeNode.Selected = True

            EditShortcut()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the shortcut editor at most once. If a dock window already hosts one, it is brought
    ''' forward and nothing new opens, even if a different shortcut is now selected.
    ''' </summary>
    Public Sub EditShortcut()

        Try

            For Each dockWin As DockWindow In My.Forms.FormMain.DockMain.DockWindows

                If dockWin.HasChildren Then
                    ' Only the first child control of each dock window is checked for the form
                    ' type.
                    Dim frm = dockWin.Controls(0)
                    If TypeOf (frm) Is FormMapShortcut Then

                        My.Forms.FormMain.DockMain.ActivateWindow(dockWin)
                        Return

                    End If
                End If

            Next

            If Not IsNothing(MapTreeView.SelectedNode) Then

                Dim RadTreeNode As RadTreeNode = MapTreeView.SelectedNode

                ' The editor opens only when the selected node is a shortcut; otherwise the call
                ' does nothing.
                If TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapShortcut Then

                    Dim DockWindow As New HostWindow(New FormMapShortcut(Me))

                    DockWindow.DefaultFloatingSize = New Size(530, 300)
                    GlobalSettings.cFormMain.DockMain.FloatWindow(DockWindow)
                    DockWindow.Select()

                End If

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the group editor for the group that owns the selection: the node itself for a group,
    ''' its parent for a layer, and its grandparent for a category, which follows the tree levels
    ''' group, layer, category. An open group editor is reused in place of a new one.
    ''' </summary>
    Public Sub EditGroup()

        Try

            For Each dockWin As DockWindow In My.Forms.FormMain.DockMain.DockWindows

                If dockWin.HasChildren Then
                    Dim frm = dockWin.Controls(0)
                    If TypeOf (frm) Is FormMapGroup Then

                        My.Forms.FormMain.DockMain.ActivateWindow(dockWin)
                        Return

                    End If
                End If

            Next

            If Not IsNothing(MapTreeView.SelectedNode) Then

                Dim RadTreeNode As RadTreeNode = MapTreeView.SelectedNode

                If TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapGroup Then

                    Dim DockWindow As New HostWindow(New FormMapGroup(Sys, Me, RadTreeNode.Tag))

                    DockWindow.DefaultFloatingSize = New Size(600, 575)
                    GlobalSettings.cFormMain.DockMain.FloatWindow(DockWindow)
                    DockWindow.Select()

                ElseIf TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapLayer Then

                    Dim DockWindow As New HostWindow(New FormMapGroup(Sys, Me, RadTreeNode.Parent.Tag))

                    DockWindow.DefaultFloatingSize = New Size(600, 575)
                    GlobalSettings.cFormMain.DockMain.FloatWindow(DockWindow)
                    DockWindow.Select()

                ElseIf TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapCategory Then

                    Dim DockWindow As New HostWindow(New FormMapGroup(Sys, Me, RadTreeNode.Parent.Parent.Tag))

                    DockWindow.DefaultFloatingSize = New Size(600, 575)
                    GlobalSettings.cFormMain.DockMain.FloatWindow(DockWindow)
                    DockWindow.Select()

                End If

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the category editor for the layer that owns the selection: the node itself for a
    ''' layer, or its parent for a category. An existing category editor is activated instead.
    ''' </summary>
    Public Sub EditCategories()

        Try

            For Each dockWin As DockWindow In My.Forms.FormMain.DockMain.DockWindows

                If dockWin.HasChildren Then
                    Dim frm = dockWin.Controls(0)
                    If TypeOf (frm) Is FormMapCategories Then

                        My.Forms.FormMain.DockMain.ActivateWindow(dockWin)
                        Return

                    End If
                End If

            Next

            If Not IsNothing(MapTreeView.SelectedNode) Then

                Dim RadTreeNode As RadTreeNode = MapTreeView.SelectedNode

                If TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapLayer Then

                    Dim DockWindow As New HostWindow(New FormMapCategories(Me, RadTreeNode.Tag))

                    DockWindow.DefaultFloatingSize = New Size(970, 660)
                    GlobalSettings.cFormMain.DockMain.FloatWindow(DockWindow)
                    DockWindow.Select()

                ElseIf TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapCategory Then

                    Dim DockWindow As New HostWindow(New FormMapCategories(Me, RadTreeNode.Parent.Tag))

                    DockWindow.DefaultFloatingSize = New Size(970, 660)
                    GlobalSettings.cFormMain.DockMain.FloatWindow(DockWindow)
                    DockWindow.Select()

                End If

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the current view as the selected shortcut's extent and projection. For example, a view
    ''' spanning (100, 200) to (300, 400) stores MinX 100, MinY 200, MaxX 300 and MaxY 400 along
    ''' with the map's EPSG code.
    ''' </summary>
    Public Sub UpdateShortcut()

        Try

            Dim RadTreeNode As RadTreeNode = MapTreeView.SelectedNode

            If TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapShortcut Then

                Dim MapShortcut As MapUtilities2.MapShortcut = RadTreeNode.Tag

                MapShortcut.Epsg = Map.Epsg
                MapShortcut.MinX = Map.MapView.Envelope.MinX
                MapShortcut.MinY = Map.MapView.Envelope.MinY
                MapShortcut.MaxX = Map.MapView.Envelope.MaxX
                MapShortcut.MaxY = Map.MapView.Envelope.MaxY
                MapShortcut.Save()

                ' A new property store is assigned, so the grid shows the values just saved.
                PropertyGrid.SelectedObject = MapShortcutPropertyStore(MapShortcut)

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected shortcut and reselects its parent node. For any other node Id stays at
    ''' its default Guid, so usually nothing is reselected after the rebuild.
    ''' </summary>
    Public Sub RemoveShortcut()

        Dim RadTreeNode As RadTreeNode
        Dim Id As Guid

        Try

            RadTreeNode = MapTreeView.SelectedNode

            If TypeOf (RadTreeNode.Tag) Is MapUtilities2.MapShortcut Then

                Id = RadTreeNode.Parent.Value
                Dim MapShortcut As MapUtilities2.MapShortcut = RadTreeNode.Tag
                MapShortcut.Delete()
                Map.MapShortcuts.Remove(MapShortcut)

            Else

            End If

            LoadMapTree()
            RadTreeNode = FindNode(Id)
            If Not IsNothing(RadTreeNode) Then RadTreeNode.Selected = True

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Copies the map control's rendered image, so the clipboard holds what is on screen and not
    ''' the underlying data.
    ''' </summary>
    Public Sub CopyToClipboard()

        My.Computer.Clipboard.SetImage(MapBox.Image)

    End Sub

    Private Sub MapBox_KeyDown(sender As Object, e As KeyEventArgs) Handles MapBox.KeyDown
    End Sub

    Private Sub MapBox_MapQueryDone(sender As Object, e As EventArgs) Handles MapBox.MapQueryDone
    End Sub

    ''' <summary>
    ''' Starting a new query first drops earlier selected and queried features, so old highlights
    ''' don't mix with the new results.
    ''' </summary>
    Private Sub MapBox_MapQueryStarted(sender As Object, e As EventArgs) Handles MapBox.MapQueryStarted
        ClearSelection()
    End Sub

    ''' <summary>
    ''' Clears both feature sets and the attribute table, then refreshes the map box so the
    ''' highlights are redrawn away.
    ''' </summary>
    Sub ClearSelection()

        Try

            Map.ClearSelectedFeatures()
            Map.ClearQueriedFeatures()
            DataTable = Nothing
            MapBox.Refresh()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Closes and disposes every dock window that hosts a FormData, then clears the map selection.
    ''' </summary>
    Sub ClearAllSelections()

        Try

            Dim Control As Object

Restart:
            For Each dockWin As DockWindow In RadDock.DockWindows

                If dockWin.HasChildren Then
                    Control = dockWin.Controls(0)
                    If TypeOf (Control) Is FormData Then
                        dockWin.CloseAction = DockWindowCloseAction.CloseAndDispose
                        dockWin.Close()
                        ' Closing a window changes the DockWindows collection during the For Each.
                        ' The scan therefore restarts from the beginning after each close and ends
                        ' only when a full pass finds no FormData.
                        GoTo Restart
                    End If
                End If

            Next

            ClearSelection()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
