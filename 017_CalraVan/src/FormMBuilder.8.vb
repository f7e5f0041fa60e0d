' Option Compare Text makes every `=` and `Select Case` string test below case-insensitive, but
' String.StartsWith and EndsWith stay case-sensitive. The property-grid handlers choose an editor
' and an item element for each row from the property name, and sometimes from its current value
' and the design-tree selection. The focus handlers each select the main form's MBuilderTab and
' store this form instance in cFormMBuilder. The ribbon actions act directly on ViewportLayout1:
' they toggle clipping planes, switch display and projection modes, show or hide overlays, clear
' the model or layers and change the viewport layout. Most actions end with Invalidate so the
' viewport repaints.
Option Compare Text

Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Geometry
Imports System.ComponentModel
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.Data
Imports Telerik.WinControls
Imports System.Windows.Forms
Imports Telerik.WinControls.Layouts
Imports MBuilderUtilities
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.Enumerations
Imports Utilities

Partial Public Class FormMBuilder
    Inherits RadForm

#Region "MBuilder"

#End Region

#Region "PropertyGrid"

    ''' <summary>
    ''' The grid raises this for each row it edits. The row's current value is read from the
    ''' selected RadPropertyStore by item name. Values that start with "Expression" or "Public
    ''' Function" keep the grid's default editor. Other rows get an editor chosen from their name.
    ''' Any exception is swallowed silently, so a bad cast or an empty tree selection leaves the
    ''' default editor in place.
    ''' </summary>
    Private Sub PropertyGrid_EditorRequired(sender As Object, e As PropertyGridEditorRequiredEventArgs)
        Try
            Dim dataSource As String
            Dim slt = PropertyGrid.SelectedObject
            Dim ps As RadPropertyStore = CType(slt, RadPropertyStore)

            ' A Guid is turned into its text form before the prefix test, so a Guid-valued row is
            ' still checked against the "Expression" and "Public Function" prefixes.
            If TypeOf ps.Item(e.Item.Name).Value Is Guid Then
                dataSource = CStr(nz(ps.Item(e.Item.Name).Value.ToString(), ""))
            Else
                dataSource = nz(ps.Item(e.Item.Name).Value, "").ToString
            End If

            ' Mid on a shorter string returns the whole string, so "Expr" cannot match a
            ' 10-character prefix. Because of Option Compare Text, "expression x" does match
            ' "Expression".
            If Mid(Trim(dataSource), 1, 10) = "Expression" Or Mid(Trim(dataSource), 1, 15) = "Public Function" Then
            Else
                If e.Item.Name = "FileName" Then
                    e.EditorType = GetType(PropertyGridBrowseEditor)

                ElseIf e.Item.Name = "Table" Or e.Item.Name = "DBTable" Or e.Item.Name = "ParentTable" Or e.Item.Name = "DataTable" Then

                    ' If SelectedNode is Nothing, reading its Tag throws, and the Catch leaves the
                    ' default editor. "Table" on an mTable node keeps the default editor;
                    ' "DBTable", "ParentTable" and "DataTable" always get a drop-down.
                    If TypeOf DesignTreeView.SelectedNode.Tag Is mTable And e.Item.Name = "Table" Then
                        ' do nothing
                    Else
                        e.EditorType = GetType(PropertyGridDropDownListEditor)
                    End If

                ElseIf e.Item.Name = "CategoryColumn" Or e.Item.Name = "KeyColumn" _
                    Or e.Item.Name.StartsWith("ParentRefColumn") Or e.Item.Name.StartsWith("RefColumn") _
                    Or e.Item.Name.StartsWith("ChildColumn") Or e.Item.Name.StartsWith("DataColumn") Then
                    ' Column-type rows get a drop-down only while MBuilder.ClearData is true;
                    ' otherwise the default editor stays.
                    If MBuilder.ClearData Then
                        e.EditorType = GetType(PropertyGridDropDownListEditor)
                    End If

                ElseIf e.Item.Name.EndsWith("Expr") Or e.Item.Name.EndsWith("Expr1") Or e.Item.Name.EndsWith("Expr2") _
                    Or e.Item.Name.EndsWith("Expr3") Or e.Item.Name.EndsWith("Expr4") Or e.Item.Name.EndsWith("Expr5") Then
                    If MBuilder.ClearData Then
                        e.EditorType = GetType(PropertyGridDropDownListEditor)
                    End If

                ElseIf e.Item.Name = "ParentColumn0" Or e.Item.Name = "ParentColumn1" Or e.Item.Name = "ParentColumn2" _
                    Or e.Item.Name = "ParentColumn3" Or e.Item.Name = "ParentColumn4" Or e.Item.Name = "ParentColumn5" Then
                    If MBuilder.ClearData Then
                        e.EditorType = GetType(PropertyGridDropDownListEditor)
                    End If

                ElseIf e.Item.Name = "SQL" Or e.Item.Name = "Combo1" Or e.Item.Name = "Combo2" Or e.Item.Name = "Combo3" _
                    Or e.Item.Name = "Combo4" Or e.Item.Name = "Combo5" Or e.Item.Name = "Combo6" Or e.Item.Name = "Combo7" _
                    Or e.Item.Name = "Combo8" Or e.Item.Name = "Combo9" Then
                    'Do nothing see EditorCreated

                ElseIf e.Item.Name = "FeatureMaterial" Then
                    ' FeatureMaterial always gets a drop-down, whatever ClearData is.
                    e.EditorType = GetType(PropertyGridDropDownListEditor)

                ElseIf e.Item.Name = "MapId" Then
                    e.EditorType = GetType(PropertyGridDropDownListEditor)

                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This picks the visual element class for a row before it is drawn. Unlike EditorRequired, it
    ''' shows any exception in a message box.
    ''' </summary>
    Private Sub PropertyGrid_CreateItemElement(sender As Object, e As CreatePropertyGridItemElementEventArgs)
        Try
            If e.Item.Name = "SQL" Or e.Item.Name = "Combo1" Or e.Item.Name = "Combo2" Or e.Item.Name = "Combo3" Or e.Item.Name = "Combo4" _
                Or e.Item.Name = "Combo5" Or e.Item.Name = "Combo6" Or e.Item.Name = "Combo7" Or e.Item.Name = "Combo8" Or e.Item.Name = "Combo9" Then
                ' The form itself goes into the item's Tag so the SQL element can reach this form.
                e.ItemElementType = GetType(PropertyGridItemElementSQL)
                e.Item.Tag = Me

            ElseIf e.Item.Name = "ParentLayerMask" OrElse e.Item.Name = "CategoryMask" OrElse e.Item.Name = "TreeViewMask" Then
                ' The mask rows get the mask selector, with the selected feature in Tag, only when
                ' the design tree has an mFeature selected. Otherwise they fall through with the
                ' default element.
                If TypeOf DesignTreeView.SelectedNode.Tag Is mFeature Then
                    e.ItemElementType = GetType(PropertyGridItemElementMaskSelector)
                    e.Item.Tag = DesignTreeView.SelectedNode.Tag
                End If

            Else
                ' This is an exact type test, so subclasses of PropertyGridItem keep their default
                ' element. Only a property type named "Boolean" keeps the checkbox. A nullable
                ' Boolean has the type name "Nullable`1" and so gets StandardItem.
                If e.Item.GetType Is GetType(PropertyGridItem) Then
                    Dim PropItem As PropertyGridItem = TryCast(e.Item, PropertyGridItem)
                    Select Case PropItem.PropertyType.Name
                        Case "Boolean"
                            'It is a Checkbox (default)
                        Case Else
                            e.ItemElementType = GetType(StandardItem)
                    End Select
                Else

                End If

            End If

        Catch ex As Exception
            Call MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "DesignTree"

    ''' <summary>
    ''' Every dock window's GotFocus handler in this file does the same two steps. It selects the
    ''' builder tab on the main form and makes this instance the current cFormMBuilder.
    ''' </summary>
    Private Sub DesignTreeView_GotFocus(sender As Object, e As EventArgs)
        cFormMain.MBuilderTab.IsSelected = True
        cFormMBuilder = Me
    End Sub
    Private Sub DesignTreeWindow_GotFocus(sender As Object, e As EventArgs)
        cFormMain.MBuilderTab.IsSelected = True
        cFormMBuilder = Me
    End Sub
    Private Sub DataListWindow_GotFocus(sender As Object, e As EventArgs)
        cFormMain.MBuilderTab.IsSelected = True
        cFormMBuilder = Me
    End Sub
    Private Sub DataWindow_GotFocus(sender As Object, e As EventArgs)
        cFormMain.MBuilderTab.IsSelected = True
        cFormMBuilder = Me
    End Sub
    Private Sub DetailWindow_GotFocus(sender As Object, e As EventArgs)
        cFormMain.MBuilderTab.IsSelected = True
        cFormMBuilder = Me
    End Sub
    Private Sub EditorWindow_GotFocus(sender As Object, e As EventArgs)
        cFormMain.MBuilderTab.IsSelected = True
        cFormMBuilder = Me
    End Sub

#End Region

#Region "LayerTree"
    ''' <summary>
    ''' These do the same for the layer, material, model and parameter windows.
    ''' </summary>
    Private Sub LayerTreeView_GotFocus(sender As Object, e As EventArgs)
        cFormMain.MBuilderTab.IsSelected = True
        cFormMBuilder = Me
    End Sub
    Private Sub LayerWindow_GotFocus(sender As Object, e As EventArgs)
        cFormMain.MBuilderTab.IsSelected = True
        cFormMBuilder = Me
    End Sub
    Private Sub MaterialWindow_GotFocus(sender As Object, e As EventArgs)
        cFormMain.MBuilderTab.IsSelected = True
        cFormMBuilder = Me
    End Sub
    Private Sub ModelWindow_GotFocus(sender As Object, e As EventArgs)
        cFormMain.MBuilderTab.IsSelected = True
        cFormMBuilder = Me
    End Sub
    Private Sub ParameterWindow_GotFocus(sender As Object, e As EventArgs)
        cFormMain.MBuilderTab.IsSelected = True
        cFormMBuilder = Me
    End Sub
#End Region

#Region "Ribbon - Actions"

    ''' <summary>
    ''' This is a toggle. An active plane 1 is cancelled and hidden. Otherwise a new plane replaces
    ''' it with a +Z normal through the world origin, which gives a horizontal cut at Z = 0. It is
    ''' edited in translucent red (alpha 20), capped and applied.
    ''' </summary>
    Public Sub AddClip1()
        Try
            If ViewportLayout1.ClippingPlane1.Active Then
                ViewportLayout1.ClippingPlane1.Cancel()
                ViewportLayout1.ClippingPlane1.Active = False
                ViewportLayout1.ClippingPlane1.ShowPlane = False
            Else
                ' Replacing the object, rather than reusing it, means any earlier origin or
                ' rotation of plane 1 is discarded.
                ViewportLayout1.ClippingPlane1 = New ClippingPlane(New Vector3D(0, 0, 1), 0, True)
                ViewportLayout1.ClippingPlane1.Plane.Origin = New Point3D(0, 0, 0)
                ViewportLayout1.ClippingPlane1.Edit(Color.FromArgb(20, 255, 0, 0))
                ViewportLayout1.ClippingPlane1.Capping = True
                ViewportLayout1.ClippingPlane1.Apply()
            End If

            ViewportLayout1.Focus()
            ViewportLayout1.Invalidate()
        Catch ex As Exception
            Call MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub AddClip2()
        Try
            ' The origin is recentred on the middle of the entity bounding box on every call. For
            ' example, BoxMin (0,0,0) and BoxMax (10,4,2) give (5,2,1).
            ViewportLayout1.ClippingPlane2.Plane.Origin = (ViewportLayout1.Entities.BoxMin + ViewportLayout1.Entities.BoxMax) / 2
            ' The plane turns about 90 degrees (π/2 radians) about X through that centre. This
            ' runs before the Active test, so every call, even one that cancels, adds a further
            ' quarter turn. Four calls bring it back to its starting orientation.
            ViewportLayout1.ClippingPlane2.Plane.Rotate(1.57079633, New Vector3D(1, 0, 0), ViewportLayout1.ClippingPlane2.Plane.Origin)

            If ViewportLayout1.ClippingPlane2.Active Then
                ViewportLayout1.ClippingPlane2.Cancel()
            Else
                ' Plane 1 is cancelled before plane 2 is edited; plane 3 is not touched here.
                ViewportLayout1.ClippingPlane1.Cancel()

                ' Plane 2 is edited in translucent green with light-grey capping.
                ViewportLayout1.ClippingPlane2.Edit(Color.FromArgb(20, 0, 255, 0))
                ViewportLayout1.ClippingPlane2.Capping = True
                ViewportLayout1.ClippingPlane2.CappingColor = Color.LightGray
            End If

            ViewportLayout1.Focus()
            ViewportLayout1.Invalidate()
        Catch ex As Exception
            Call MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub AddClip3()
        Try
            ' This matches AddClip2 except that the quarter turn is about the Y axis.
            ViewportLayout1.ClippingPlane3.Plane.Origin = (ViewportLayout1.Entities.BoxMin + ViewportLayout1.Entities.BoxMax) / 2
            ViewportLayout1.ClippingPlane3.Plane.Rotate(1.57079633, New Vector3D(0, 1, 0), ViewportLayout1.ClippingPlane3.Plane.Origin)

            If ViewportLayout1.ClippingPlane3.Active Then
                ViewportLayout1.ClippingPlane3.Cancel()
            Else
                ' Plane 1 is cancelled before plane 3 is edited; plane 2 is left as it is.
                ViewportLayout1.ClippingPlane1.Cancel()

                ViewportLayout1.ClippingPlane3.Edit(Color.FromArgb(20, 0, 255, 0))
                ViewportLayout1.ClippingPlane3.Capping = True
                ViewportLayout1.ClippingPlane3.CappingColor = Color.LightGray
            End If

            ViewportLayout1.Focus()
            ViewportLayout1.Invalidate()
        Catch ex As Exception
            Call MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub RemoveClip()
        Try
            ' All three planes are cancelled whatever their current state.
            ViewportLayout1.ClippingPlane1.Cancel()
            ViewportLayout1.ClippingPlane2.Cancel()
            ViewportLayout1.ClippingPlane3.Cancel()
            ViewportLayout1.Invalidate()
        Catch ex As Exception
            Call MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub ClearModel()
        Try
            ' Only a Yes answer clears the viewport entities and empties the layer tree's nodes.
            If MsgBox("Clear Model?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ViewportLayout1.Clear()
                ViewportLayout1.Invalidate()
                LayerTreeView.Nodes.Clear()
            End If
        Catch ex As Exception
            Call MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The selected layer-tree node's value is used as a name prefix. Each layer whose name starts
    ''' with it is offered for removal one by one.
    ''' </summary>
    Public Sub ClearLayer()
        Try
            Dim node = LayerTreeView.SelectedNode
            If IsNothing(node) Then
                Exit Sub
            End If

Loop1:
            Dim LayerName As String = node.Value
            ' An empty value exits here. Mid with length 0 returns "", so every layer would
            ' otherwise match.
            If LayerName = "" Then
                Exit Sub
            End If
            For Each Layer As Layer In ViewportLayout1.Layers
                ' This is a case-insensitive prefix match. For example, "Wall" matches "Wall",
                ' "WALL_2" and "Wallpaper". A layer name shorter than the prefix never matches.
                If Mid(Layer.Name, 1, LayerName.Length()) = LayerName Then
                    If MsgBox("Clear Layer: " & Layer.Name & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' After a removal the For Each cannot safely continue over the changed
                        ' collection. The scan restarts from Loop1 instead.
                        ViewportLayout1.Layers.Remove(Layer)
                        GoTo Loop1
                    End If
                End If
            Next

            ' The layer list is reloaded after the pass, even if nothing was removed.
            Call LoadLayers()
            ViewportLayout1.Invalidate()

        Catch ex As Exception
            Call MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub ToggleLabels()
        Try
            ' Auto-hiding is switched on each time, while ShowLabels flips.
            ViewportLayout1.AutoHideLabels = True
            ViewportLayout1.ShowLabels = Not ViewportLayout1.ShowLabels
            ViewportLayout1.Invalidate()

        Catch ex As Exception
            Call MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Wireframe()
        ' Each display-mode action turns off lighting on the coordinate-system icon and the view
        ' cube. It then recompiles the interface elements before repainting.
        ViewportLayout1.DisplayMode = devDept.Eyeshot.displayType.Wireframe
        ViewportLayout1.CoordinateSystemIcon.Lighting = False
        ViewportLayout1.ViewCubeIcon.Lighting = False
        ViewportLayout1.CompileUserInterfaceElements()
        ViewportLayout1.Invalidate()
    End Sub
    Public Sub Flat()
        ViewportLayout1.DisplayMode = devDept.Eyeshot.displayType.Flat
        ' Flat also forces orthographic projection. It only recompiles and readjusts near and far
        ' planes when Entities is not Nothing.
        ViewportLayout1.Camera.ProjectionMode = projectionType.Orthographic
        ViewportLayout1.CoordinateSystemIcon.Lighting = False
        ViewportLayout1.ViewCubeIcon.Lighting = False
        If IsNothing(ViewportLayout1.Entities) = False Then
            ViewportLayout1.CompileUserInterfaceElements()
            ViewportLayout1.AdjustNearAndFarPlanes()
            ViewportLayout1.Invalidate()
        End If
    End Sub
    Public Sub Shaded()
        ViewportLayout1.DisplayMode = devDept.Eyeshot.displayType.Shaded
        ViewportLayout1.CoordinateSystemIcon.Lighting = False
        ViewportLayout1.ViewCubeIcon.Lighting = False
        ViewportLayout1.CompileUserInterfaceElements()
        ViewportLayout1.Invalidate()

    End Sub
    Public Sub Shadow()
        ' Shadows and planar reflections switch together here. PlanarReflections can flip
        ' reflections alone, so the two may disagree. For example, with shadows on and reflections
        ' then turned off, the next call here sets both off.
        If ViewportLayout1.Rendered.ShadowMode = shadowType.None Then
            ViewportLayout1.Rendered.ShadowMode = shadowType.SimpleShadowMap
            ViewportLayout1.Rendered.PlanarReflections = True
        Else
            ViewportLayout1.Rendered.ShadowMode = shadowType.None
            ViewportLayout1.Rendered.PlanarReflections = False
        End If

        ViewportLayout1.CoordinateSystemIcon.Lighting = False
        ViewportLayout1.ViewCubeIcon.Lighting = False
        ViewportLayout1.CompileUserInterfaceElements()
        ViewportLayout1.Invalidate()
    End Sub
    Public Sub PlanarReflections()
        ViewportLayout1.Rendered.PlanarReflections = Not ViewportLayout1.Rendered.PlanarReflections
        ViewportLayout1.CoordinateSystemIcon.Lighting = False
        ViewportLayout1.ViewCubeIcon.Lighting = False
        ViewportLayout1.CompileUserInterfaceElements()
        ViewportLayout1.Invalidate()
    End Sub
    Public Sub Rendered()
        ViewportLayout1.DisplayMode = devDept.Eyeshot.displayType.Rendered
        ' Rendered mode always hides edges, even if they were shown before.
        ViewportLayout1.Rendered.ShowEdges = False
        ViewportLayout1.CoordinateSystemIcon.Lighting = False
        ViewportLayout1.ViewCubeIcon.Lighting = False
        ViewportLayout1.CompileUserInterfaceElements()
        ViewportLayout1.Invalidate()

    End Sub

    Public Sub ClearEdit()
        ' Both the builder's own MBAction and the viewport's ActionMode are reset. The cursor and
        ' collected pick points are also reset, so a half-entered point sequence is dropped.
        Me.ViewportLayout1.MBAction = mBuilder.ActionType.None
        Me.ViewportLayout1.ActionMode = actionType.None
        ViewportLayout1.Cursor = Cursors.Default
        ViewportLayout1.PointList.Clear()
    End Sub

    Public Sub Parallel()
        ' Near and far planes are readjusted for the new projection only when Entities is not
        ' Nothing.
        ViewportLayout1.Camera.ProjectionMode = projectionType.Orthographic
        If IsNothing(ViewportLayout1.Entities) = False Then
            ViewportLayout1.AdjustNearAndFarPlanes()
            ViewportLayout1.Invalidate()
        End If
    End Sub
    Public Sub Perspective()
        ViewportLayout1.Camera.ProjectionMode = projectionType.Perspective
        If IsNothing(ViewportLayout1.Entities) = False Then
            ViewportLayout1.AdjustNearAndFarPlanes()
            ViewportLayout1.Invalidate()
        End If
    End Sub

    Public Sub Origin()
        ' The origin symbol and the grid are toggled only when at least one viewport exists.
        ' Extents and Vertices toggle without that check.
        If ViewportLayout1.Viewports.Count > 0 Then
            ViewportLayout1.OriginSymbol.Visible = Not ViewportLayout1.OriginSymbol.Visible
            ViewportLayout1.Invalidate()
        End If
    End Sub
    Public Sub Extents()
        ViewportLayout1.BoundingBox.Visible = Not ViewportLayout1.BoundingBox.Visible
        ViewportLayout1.Invalidate()

    End Sub

    Public Sub Vertices()
        ViewportLayout1.ShowVertices = Not ViewportLayout1.ShowVertices
        ViewportLayout1.Invalidate()

    End Sub
    Public Sub Grid()
        If ViewportLayout1.Viewports.Count > 0 Then
            ViewportLayout1.Grid.Visible = Not ViewportLayout1.Grid.Visible
            ViewportLayout1.Invalidate()
        End If
    End Sub

    Public Sub SetViewportLayout(LayoutMode As viewportLayoutType)
        Try
            ' Asking for the current layout does nothing, so the entities are not regenerated
            ' needlessly.
            If ViewportLayout1.LayoutMode = LayoutMode Then
                Exit Sub
            End If

            ' A layout change rebuilds the viewports and regenerates the entities. Any exception
            ' is swallowed, which leaves the layout as the failed step left it.
            MBuilder.SetViewportLayout(ViewportLayout1, LayoutMode, True)
            ViewportLayout1.Entities.Regen()
            ViewportLayout1.Invalidate()

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Designer"
#End Region

End Class
