' Shows a document tree of XML elements and lets the user edit the selected element's attributes
' in a property grid with a companion text box, and switches the docked windows between simple,
' data and design layouts. Selecting a tree node builds a property store from the node's
' XmlElement and hands it to the grid. Picking a grid item puts that item in the text box's Tag,
' and typing in the box writes converted text back into it. Text comparison is case-insensitive
' under Option Compare Text, which also affects FindNode's string matches.
Option Compare Text

Imports System.Xml
Imports SharpMap.Forms
Imports SharpMap.Layers
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports System.CodeDom.Compiler
Imports Utilities
Imports System.ComponentModel
Imports Telerik.WinControls.Keyboard
Imports devDept.Eyeshot.Control
Imports devDept.Graphics
Imports DBUtilities
Imports DrawUtilities2
Imports GISUtilities2
Imports MapUtilities2
Imports SystemUtilities2

Partial Public Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Depth-first search below the given node: each child is tested, then its whole subtree,
    ''' before the next sibling, and the starting node itself is never tested. Values match only
    ''' when both are Guids or both are Strings, so a Guid never matches its string form; strings
    ''' compare case-insensitively, so "Roads" finds "ROADS". Returns Nothing when nothing matches,
    ''' or after showing an error message.
    ''' </summary>
    Public Function FindNode(RadTreeNode As RadTreeNode, NodeValue As Object) As RadTreeNode
        Try
            For Each N As RadTreeNode In RadTreeNode.Nodes
                If TypeOf (N.Value) Is Guid And TypeOf (NodeValue) Is Guid Then
                    If N.Value = NodeValue Then Return N
                ElseIf TypeOf (N.Value) Is String And TypeOf (NodeValue) Is String Then
                    If N.Value = NodeValue Then Return N
                End If
                ' Recursion runs even when the child's type did not match, so deeper nodes are
                ' still reached.
                Dim NN As RadTreeNode = FindNode(N, NodeValue)
                If Not IsNothing(NN) Then Return NN
            Next N
            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    Private Sub DocumentTreeView_NodeMouseClick(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles DocumentTreeView.NodeMouseClick
        ' Forwarding the click refreshes the grid even when the clicked node is already selected,
        ' because SelectedNodeChanged would not fire then.
        DocumentTreeView_SelectedNodeChanged(sender, e)
    End Sub
    Private Sub DocumentTreeView_SelectedNodeChanged(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles DocumentTreeView.SelectedNodeChanged
        ' Remembers which property row was selected so the same row can be reselected after the
        ' grid gets a new object; empty means nothing was selected.
        Dim SelectedPropertyItem As String = ""
        Try
            Dim RadTreeNode1 As Telerik.WinControls.UI.RadTreeNode = e.Node
            If IsNothing(RadTreeNode1) Then Exit Sub
            RadTreeNode1.Expand()
            ' Runs before the grid's settings and object are replaced;
            ' SetPropertyGridGroupsExpanded runs after the new object is in place.
            GetPropertyGridGroupsExpanded()
            PropertyGrid.ToolbarVisible = False
            PropertyGrid.EnableFiltering = False
            PropertyGrid.EnableGrouping = False
            PropertyGrid.EnableSorting = False
            PropertyGrid.EnableTheming = True
            PropertyGrid.PropertySort = System.Windows.Forms.PropertySort.NoSort
            PropertyGrid.ReadOnly = False
            PropertyGrid.ShowItemToolTips = True
            PropertyGrid.HelpVisible = True
            PropertyGrid.PropertyGridElement.Margin = New System.Windows.Forms.Padding(0)
            If Not IsNothing(PropertyGrid.SelectedGridItem) Then
                SelectedPropertyItem = PropertyGrid.SelectedGridItem.Name
            End If
            ' Nodes whose Tag is not an XmlElement leave the previous object in the grid.
            If TypeOf (e.Node.Tag) Is XmlElement Then
                PropertyGrid.SelectedObject = XMLElementPropertyStore(e.Node.Tag)
            End If
            ' Reselects the row only if the new element has a property with the same name; for
            ' example, moving between two elements that both have a Name attribute keeps Name
            ' selected.
            If SelectedPropertyItem <> "" Then
                For Each Item As Telerik.WinControls.UI.PropertyGridItem In PropertyGrid.Items
                    If Item.Name = SelectedPropertyItem Then
                        PropertyGrid.SelectedGridItem = PropertyGrid.Items(SelectedPropertyItem)
                        Exit For
                    End If
                Next
            End If
            SetPropertyGridGroupsExpanded()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Turns every attribute into a String-typed item named after the attribute and grouped under
    ''' the element's name. For example, an element Layer with Name and Color attributes yields two
    ''' items in the category "Layer". Edits go to the store, not back to the XmlElement.
    ''' </summary>
    Private Function XMLElementPropertyStore(Element As XmlElement) As RadPropertyStore
        Dim PropertyStore As New Telerik.WinControls.UI.RadPropertyStore
        For Each Attribute As XmlAttribute In Element.Attributes
            PropertyStore.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(String), Attribute.Name, Attribute.Value, "", Element.Name))
        Next
        ' InnerText joins the text of all descendant nodes, so a parent element shows its
        ' children's text too; it gets its own "Text" category and is skipped when empty.
        If Element.InnerText <> "" Then
            PropertyStore.Add(New Telerik.WinControls.UI.PropertyStoreItem(GetType(String), "InnerText", Element.InnerText, "", "Text"))
        End If
        Return PropertyStore
    End Function
    ''' <summary>
    ''' Writes the box text into the PropertyStoreItem held in Tag. A disabled box means a group,
    ''' Boolean or Guid row, and its changes are ignored. Blank or non-numeric text leaves the
    ''' stored value unchanged. Numbers are parsed with the current culture, and CInt rounds, so
    ''' "3.7" stores 4. A value too large for the type raises an exception that is shown as a
    ''' message.
    ''' </summary>
    Private Sub RadTextBox_TextChanged(sender As Object, e As System.EventArgs) Handles RadTextBox.TextChanged
        Try
            Dim PropertyStoreItem As Telerik.WinControls.UI.PropertyStoreItem = RadTextBox.Tag
            If RadTextBox.Enabled = True Then
                If PropertyStoreItem.PropertyType Is GetType(String) Then
                    PropertyStoreItem.Value = RadTextBox.Text
                ElseIf PropertyStoreItem.PropertyType Is GetType(Integer) Then
                    If Trim(RadTextBox.Text) = "" Then
                    Else
                        If IsNumeric(RadTextBox.Text) Then
                            PropertyStoreItem.Value = CInt(RadTextBox.Text)
                        End If
                    End If
                ElseIf PropertyStoreItem.PropertyType Is GetType(Single) Then
                    If Trim(RadTextBox.Text) = "" Then
                    Else
                        If IsNumeric(RadTextBox.Text) Then
                            PropertyStoreItem.Value = CSng(RadTextBox.Text)
                        End If
                    End If
                ElseIf PropertyStoreItem.PropertyType Is GetType(Double) Then
                    If Trim(RadTextBox.Text) = "" Then
                    Else
                        If IsNumeric(RadTextBox.Text) Then
                            PropertyStoreItem.Value = CDbl(RadTextBox.Text)
                        End If
                    End If
                ElseIf PropertyStoreItem.PropertyType Is GetType(System.Guid) Then
                    If Trim(RadTextBox.Text) = "" Then
                    Else
                        If IsNumeric(RadTextBox.Text) Then
                            PropertyStoreItem.Value = New System.Guid(RadTextBox.Text)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Every value change in the grid refreshes the text box from the item being changed.
    ''' </summary>
    Private Sub PropertyGrid_PropertyValueChanging(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.PropertyGridItemValueChangingEventArgs) Handles PropertyGrid.PropertyValueChanging
        FillTextEditor(e.Item)
    End Sub
    ''' <summary>
    ''' Item is late-bound, so any object with a Name that matches a store entry works. Group rows,
    ''' Booleans and Guids disable the box. For other rows, Enabled and Tag are set before Text.
    ''' Setting Text raises TextChanged, which must write into the newly chosen item, not the
    ''' previous one.
    ''' </summary>
    Private Sub FillTextEditor(Item As Object)
        Try
            ' Assumes the grid holds a RadPropertyStore, as set by the tree selection handler; any
            ' other object causes an exception that is shown.
            Dim PropertyStore As RadPropertyStore = PropertyGrid.SelectedObject

            If Item.GetType Is GetType(Telerik.WinControls.UI.PropertyGridGroupItem) Then
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            ElseIf PropertyStore.Item(Item.Name).PropertyType Is GetType(Boolean) Then
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            ElseIf PropertyStore.Item(Item.Name).PropertyType Is GetType(System.Guid) Then
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            Else
                RadTextBox.Enabled = True
                RadTextBox.Tag = PropertyStore.Item(Item.Name)
                ' A Nothing value shows as an empty box instead of failing on ToString.
                If IsNothing(PropertyStore.Item(Item.Name).Value) Then
                    RadTextBox.Text = ""
                Else
                    RadTextBox.Text = Utilities.Strings.nz(PropertyStore.Item(Item.Name).Value.ToString, "")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Narrow grids split the width evenly: at 301 pixels the value column is CInt(150.5), which
    ''' rounds to the even 150. From 400 pixels on, the name column keeps a fixed 200 pixels, so at
    ''' 600 the value column is 400.
    ''' </summary>
    Private Sub PropertyGrid_Resize(sender As Object, e As System.EventArgs) Handles PropertyGrid.Resize
        If PropertyGrid.Width < 400 Then
            PropertyGrid.PropertyGridElement.PropertyTableElement.ValueColumnWidth = CInt(PropertyGrid.Width / 2)
        Else
            PropertyGrid.PropertyGridElement.PropertyTableElement.ValueColumnWidth = PropertyGrid.Width - 200
        End If
    End Sub
    ''' <summary>
    ''' Same rules as FillTextEditor, plus clearing the box when no item is selected. Disabled
    ''' branches set Enabled to False before clearing Text, so the TextChanged they raise writes
    ''' nothing.
    ''' </summary>
    Private Sub PropertyGrid_SelectedGridItemChanged(sender As Object, e As Telerik.WinControls.UI.RadPropertyGridEventArgs) Handles PropertyGrid.SelectedGridItemChanged
        Try
            ' Read before the item checks; when e.Item is Nothing or a group, the store is never
            ' used.
            Dim PropertyStore As RadPropertyStore = PropertyGrid.SelectedObject
            If IsNothing(e.Item) Then
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            ElseIf e.Item.GetType Is GetType(Telerik.WinControls.UI.PropertyGridGroupItem) Then
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            Else
                If PropertyStore.Item(e.Item.Name).PropertyType Is GetType(Boolean) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                ElseIf PropertyStore.Item(e.Item.Name).PropertyType Is GetType(System.Guid) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                Else
                    RadTextBox.Enabled = True
                    ' Tag must point at the selected item before Text is set, because the
                    ' TextChanged that follows writes the text back into whatever Tag holds.
                    RadTextBox.Tag = PropertyStore.Item(e.Item.Name)
                    If IsNothing(PropertyStore.Item(e.Item.Name).Value) Then
                        RadTextBox.Text = ""
                    Else
                        RadTextBox.Text = Utilities.Strings.nz(PropertyStore.Item(e.Item.Name).Value.ToString, "")
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub RadDock_ActiveWindowChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Docking.DockWindowEventArgs) Handles RadDock.ActiveWindowChanged
        Dim win As DockWindow = RadDock.ActiveWindow
        ' Removes padding and the border around the content of the window that just became active.
        win.DockTabStrip.TabStripElement.ContentArea.Padding = New System.Windows.Forms.Padding(0)
        win.DockTabStrip.TabStripElement.DrawBorder = False
        'Deze regels zijn om de zoekbox volledig aan de breedte van de treeview aan te passen, anders wordt de breedte niet duidelijk.
        DocumentSearchBox.Width = DocumentTreeWindow.Width
        DocumentTreeView.Left = 0
        DocumentTreeView.Width = DocumentTreeWindow.Width
        ' The tree fills the space under the search box, so the two controls stack without
        ' overlapping.
        DocumentTreeView.Height = DocumentTreeWindow.Height - DocumentSearchBox.Height

        DesignSearchBox.Width = DesignTreeWindow.Width
        DesignTreeView.Left = 0
        DesignTreeView.Width = DesignTreeWindow.Width
        DesignTreeView.Height = DesignTreeWindow.Height - DesignSearchBox.Height

    End Sub
    Private Sub RadDock_DockWindowClosing(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Docking.DockWindowCancelEventArgs) Handles RadDock.DockWindowClosing

    End Sub
    ''' <summary>
    ''' Stores the mode, then shows, docks or hides each window for that mode. Simple shows only the
    ''' drawing; Data adds the design tree; Design shows everything except the legend, which is
    ''' hidden in every mode. Any other value only updates the allowed dock states. Each branch ends
    ''' by activating the drawing window.
    ''' </summary>
    Public Sub SetDisplayType(DisplayType As DrawingDisplayType)
        Try
            Me.DisplayType = DisplayType
            ' Every call grants each window all four dock states, so the Hide calls and DockState
            ' assignments below are allowed whatever state the window was left in.
            DesignTreeWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.Hidden Or AllowedDockState.AutoHidden
            DocumentTreeWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.Hidden Or AllowedDockState.AutoHidden
            DrawingWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.Hidden Or AllowedDockState.AutoHidden
            DataWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.Hidden Or AllowedDockState.AutoHidden
            LegendWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.Hidden Or AllowedDockState.AutoHidden
            ParameterWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.Hidden Or AllowedDockState.AutoHidden
            DetailWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.Hidden Or AllowedDockState.AutoHidden
            EditorWindow.AllowedDockState = AllowedDockState.Docked Or AllowedDockState.TabbedDocument Or AllowedDockState.Hidden Or AllowedDockState.AutoHidden
            If DisplayType = DrawingDisplayType.Simple Then
                ToolTabStrip2.CaptionVisible = False
                DesignTreeWindow.Hide()
                ' Each hidden window is both hidden and given the Hidden dock state; the same
                ' pairing of Show with Docked is kept for visible windows.
                DesignTreeWindow.DockState = DockState.Hidden

                DocumentTreeWindow.Hide()
                DocumentTreeWindow.DockState = DockState.Hidden

                DataWindow.Hide()
                DataWindow.DockState = DockState.Hidden

                LegendWindow.Hide()
                LegendWindow.DockState = DockState.Hidden

                ParameterWindow.Hide()
                ParameterWindow.DockState = DockState.Hidden

                DrawingWindow.Show()
                DrawingWindow.DockState = DockState.Docked
                DrawingWindow.Select()
                ' Activating the drawing window after setting its state makes it the active tab in
                ' the simple layout.
                RadDock.ActivateWindow(DrawingWindow)

                DetailWindow.Hide()
                DetailWindow.DockState = DockState.Hidden

                EditorWindow.Hide()
                EditorWindow.DockState = DockState.Hidden
            ElseIf DisplayType = DrawingDisplayType.Data Then
                ToolTabStrip2.CaptionVisible = True

                DocumentTreeWindow.Hide()
                DocumentTreeWindow.DockState = DockState.Hidden

                DesignTreeWindow.Show()
                DesignTreeWindow.DockState = DockState.Docked
                DesignTreeWindow.Select()

                DrawingWindow.Show()
                DrawingWindow.DockState = DockState.Docked

                DataWindow.Hide()
                DataWindow.DockState = DockState.Hidden

                LegendWindow.Hide()
                LegendWindow.DockState = DockState.Hidden

                ParameterWindow.Hide()
                ParameterWindow.DockState = DockState.Hidden

                DetailWindow.Hide()
                DetailWindow.DockState = DockState.Hidden

                EditorWindow.Hide()
                EditorWindow.DockState = DockState.Hidden

                DrawingWindow.Select()
                RadDock.ActivateWindow(DrawingWindow)
            ElseIf DisplayType = DrawingDisplayType.Design Then
                ToolTabStrip2.CaptionVisible = True

                DocumentTreeWindow.Show()
                DocumentTreeWindow.DockState = DockState.Docked

                DesignTreeWindow.Show()
                DesignTreeWindow.DockState = DockState.Docked
                DesignTreeWindow.Select()

                DrawingWindow.Show()
                DrawingWindow.DockState = DockState.Docked

                DataWindow.Show()
                DataWindow.DockState = DockState.Docked

                LegendWindow.Hide()
                LegendWindow.DockState = DockState.Hidden

                ParameterWindow.Show()
                ParameterWindow.DockState = DockState.Docked

                DetailWindow.Show()
                DetailWindow.DockState = DockState.Docked

                EditorWindow.Show()
                EditorWindow.DockState = DockState.Docked

                DrawingWindow.Select()
                RadDock.ActivateWindow(DrawingWindow)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub StandardViewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StandardViewToolStripMenuItem.Click
        ' The standard view menu item maps to the Simple mode; no menu handler here selects Data.
        SetDisplayType(DrawingDisplayType.Simple)
    End Sub
    Private Sub DesignToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesignToolStripMenuItem.Click
        SetDisplayType(DrawingDisplayType.Design)
    End Sub
    Private Sub DetailWindow_GotFocus(sender As Object, e As EventArgs) Handles DetailWindow.GotFocus
        ' Records this form instance in the shared GlobalSettings each time the detail window gets
        ' focus.
        GlobalSettings.cFormDraw = Me
    End Sub

End Class
