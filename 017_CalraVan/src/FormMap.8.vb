' Handles events of the map form: it shows readable names for id values in the property grid,
' turns a map double-click into stored alignment or area geometry according to the active tool,
' opens or reuses docked tool windows, and mirrors the selected property into a side text box. The
' double-click path relies on form state that earlier clicks and selections set: ActiveMapTool,
' the current Alignment or Area, Project, MapProject and the Map's user coordinate lists. After
' geometry is saved, the project's tree nodes are rebuilt, the map is redrawn and the edited node
' is selected again. Option Compare Text makes the string equality tests on item names ignore
' case.
Option Compare Text

Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports GeoAPI
Imports GeoAPI.Geometries
Imports IdentityModel.OidcClient
Imports Newtonsoft.Json
Imports PointUtilities
Imports SharpMap
Imports SharpMap.Data
Imports SharpMap.Rendering.Symbolizer
Imports SharpMap.Utilities.Wfs
Imports SharpMap.Web
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Imports MapUtilities2.MapUtilities

Partial Public Class FormMap
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Only the displayed text of a cell changes here; the stored value stays the id. Epsg shows
    ''' the projection name, DBId shows DBShort, and Palette or PaletteId shows the palette name.
    ''' When a lookup finds nothing, the cell is shown blank rather than with the raw number.
    ''' </summary>
    Private Sub PropertyGrid_ItemFormatting(sender As Object, e As PropertyGridItemFormattingEventArgs) Handles PropertyGrid.ItemFormatting
        Try


            If e.Item.Name = "Epsg" Then
                Dim el As PropertyGridItemElement = e.VisualElement
                Dim ep As PropertyGridItem = e.Item
                ' Find takes the predicate built by FindByEpsg and returns Nothing when no loaded
                ' projection has that code.
                Dim mp As MapUtilities2.MapProjection = Map.MapProjections.Find(MapUtilities2.MapProjection.FindByEpsg(ep.Value))
                If IsNothing(mp) Then
                    el.ValueElement.Text = ""
                Else
                    el.ValueElement.Text = mp.Projection
                End If
            ElseIf e.Item.Name = "Opacity" Then
                Dim el As PropertyGridItemElement = e.VisualElement
                Dim ep As PropertyGridItem = e.Item
                ' Only the display is rounded, so a stored opacity of 0.5 appears as "0.50".
                el.ValueElement.Text = Format(ep.Value, "0.00")

            ElseIf e.Item.Name = "DBId" Then
                Dim el As PropertyGridItemElement = e.VisualElement
                Dim ep As PropertyGridItem = e.Item
                Dim mp As MetaDataUtilities2.DB = DBList.Find(MetaDataUtilities2.DB.FindByDBID(ep.Value))
                If IsNothing(mp) Then
                    el.ValueElement.Text = ""
                Else
                    el.ValueElement.Text = mp.DBShort
                End If

            ElseIf e.Item.Name = "Palette" Or e.Item.Name = "PaletteId" Then
                Dim el As PropertyGridItemElement = e.VisualElement
                Dim ep As PropertyGridItem = e.Item
                Dim mp As MapUtilities2.MapPalette = Map.MapPalettes.Find(MapUtilities2.MapPalette.FindByPaletteId(ep.Value))
                If IsNothing(mp) Then
                    el.ValueElement.Text = ""
                Else
                    el.ValueElement.Text = mp.Palette
                End If
            End If
        Catch ex As Exception
            ' Formatting errors are reported with the full exception text instead of stopping the
            ' grid.
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' A double-click completes the shape drawn by earlier clicks and stores it on the current
    ''' Alignment or Area. Any exception in this path is swallowed without a message.
    ''' </summary>
    Private Sub MapBox_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles MapBox.MouseDoubleClick

        Try
            Dim prevx As Double
            Dim prevy As Double
            Dim x As Double
            Dim y As Double
            Dim s As Double
            Dim d As Double
            Dim node As RadTreeNode
            Dim pid As Integer
            Dim AlignmentVertex As AlignmentVertex
            Select Case ActiveMapTool
                ' The AddSection and AddPoint tools do nothing on a double-click.
                Case MapTool.AddSection
                Case MapTool.AddAlignment
                    d = 0
                    pid = 0
                    ' Old vertices are cleared first. Each one is deleted from storage and then
                    ' removed from the list, always taking index 0 until the list is empty. The
                    ' Save call then persists the emptied alignment before the new vertices are
                    ' added.
                    Do While Alignment.AlignmentVertices.Count > 0
                        AlignmentVertex = Alignment.AlignmentVertices(0)
                        AlignmentVertex.Delete()
                        Alignment.AlignmentVertices.Remove(AlignmentVertex)
                    Loop
                    Alignment.Save()
                    ' Coordinates are taken in the project's point projection, so vertex positions
                    ' and distances are in that system's units.
                    For Each mc As Coordinate In Map.UserCoordinateOutList(MapProject.PointProjection)
                        x = mc.X
                        y = mc.Y
                        ' The first point gets chainage 0. Each later point gets the running
                        ' distance d. For points (0,0), (3,4), (3,4), (6,8), the chainages are 0
                        ' and 5, the repeated point is skipped, and the last point gets 10.
                        If pid = 0 Then

                            Alignment.AlignmentVertices.Add(New AlignmentVertex(Alignment, 0, Math.Round(x, 2), Math.Round(y, 2), False))
                        Else
                            ' s is the squared step length. A zero step is dropped so that no two
                            ' vertices share a chainage. Distances use unrounded coordinates,
                            ' while the stored X, Y and chainage are rounded to two decimals.
                            s = (x - prevx) * (x - prevx) + (y - prevy) * (y - prevy)
                            If s > 0 Then
                                d += Math.Sqrt(s)
                                Alignment.AlignmentVertices.Add(New AlignmentVertex(Alignment, Math.Round(d, 2), Math.Round(x, 2), Math.Round(y, 2), False))
                            End If
                        End If
                        prevx = mc.X
                        prevy = mc.Y
                        pid += 1
                    Next
                    ' The WKT is rebuilt from the new vertex list before the second save, so the
                    ' stored geometry matches the vertices.
                    Alignment.UpdateWKT()
                    Alignment.Save()
                    ' The project's alignment nodes are removed and reloaded, so the tree shows
                    ' the new geometry before the node is selected.
                    node = FindNode(Project.ProjectId)

                    If Not IsNothing(node) Then
                        RemoveAlignments(node, Project)
                        LoadAlignments(node, Map.MapProjects.Find(MapProject.FindByProjectId(Project.ProjectId)))
                    End If
                    RefreshMap()
                    Dim n As RadTreeNode = FindNode(node, Alignment.AlignmentId)
                    If Not IsNothing(n) Then
                        n.Selected = True
                    End If
                Case MapTool.AddArea
                    d = 0
                    pid = 0
                    ' Fewer than two clicked points create no area. Exactly two are taken as
                    ' opposite corners and expanded to a rectangle: ul (0,10) and lr (5,0) become
                    ' (0,10), (5,10), (5,0), (0,0).
                    If Map.UserCoordinateList.Count = 0 Then
                        Exit Sub
                    ElseIf Map.UserCoordinateList.Count = 1 Then
                        Exit Sub
                    ElseIf Map.UserCoordinateList.Count = 2 Then
                        Dim ul As Coordinate = Map.UserCoordinateList(0)
                        Dim lr As Coordinate = Map.UserCoordinateList(1)
                        Map.UserCoordinateList.Clear()
                        Map.UserCoordinateList.Add(New Coordinate(ul.X, ul.Y))
                        Map.UserCoordinateList.Add(New Coordinate(lr.X, ul.Y))
                        Map.UserCoordinateList.Add(New Coordinate(lr.X, lr.Y))
                        Map.UserCoordinateList.Add(New Coordinate(ul.X, lr.Y))
                    End If
                    Dim AreaVertex As AreaVertex
                    Do While Area.AreaVertices.Count > 0
                        AreaVertex = Area.AreaVertices(0)
                        AreaVertex.Delete()
                        Area.AreaVertices.Remove(AreaVertex)
                    Loop
                    Area.Save()
                    ' The bounds start at extreme values so that the first vertex replaces them.
                    ' The bounds use unrounded coordinates, while the vertices are stored rounded.
                    Area.XMin = 9000000000.0
                    Area.XMax = -9000000000.0
                    Area.YMin = 9000000000.0
                    Area.YMax = -9000000000
                    For Each mc As Coordinate In Map.UserCoordinateOutList(MapProject.PointProjection)
                        ' Vertex numbering starts at 1. After the loop pid equals the vertex
                        ' count, so index pid - 1 is the last vertex.
                        pid += 1
                        Area.AreaVertices.Add(New AreaVertex(Area, pid, Math.Round(mc.X, 2), Math.Round(mc.Y, 2)))
                        If Area.XMin > mc.X Then Area.XMin = mc.X
                        If Area.XMax < mc.X Then Area.XMax = mc.X
                        If Area.YMin > mc.Y Then Area.YMin = mc.Y
                        If Area.YMax < mc.Y Then Area.YMax = mc.Y
                    Next
                    ' An open ring is closed by appending a copy of the first vertex. The
                    ' rectangle example gains a fifth vertex, (0,10), numbered 5.
                    If Area.AreaVertices.Item(0).X <> Area.AreaVertices.Item(pid - 1).X OrElse Area.AreaVertices.Item(0).Y <> Area.AreaVertices.Item(pid - 1).Y Then
                        pid += 1
                        Area.AreaVertices.Add(New AreaVertex(Area, pid, Math.Round(Area.AreaVertices.Item(0).X, 2), Math.Round(Area.AreaVertices.Item(0).Y, 2)))
                    End If
                    Area.UpdateWKT()
                    Area.Save()
                    Area.Search(cFormMain)
                    ' The add-area form may have been closed, so it is refreshed only when the
                    ' reference exists and the form has not been disposed.
                    If Not IsNothing(cFormAddArea) Then
                        If Not cFormAddArea.IsDisposed Then
                            cFormAddArea.RefreshArea()
                        End If
                    End If

                    ' The project's area nodes are rebuilt the same way as alignments, so the
                    ' reselection below finds the saved area.
                    node = FindNode(Project.ProjectId)

                    If Not IsNothing(node) Then
                        RemoveAreas(node, Project)
                        LoadAreas(node, Map.MapProjects.Find(MapProject.FindByProjectId(Project.ProjectId)))
                    End If
                    RefreshMap()
                    Dim n As RadTreeNode = FindNode(node, Area.AreaId)
                    If Not IsNothing(n) Then
                        n.Selected = True
                    End If
                    ' DoEvents lets pending tree and map updates be processed before a drawing
                    ' form for the area is docked as a filled document.
                    If Area.OpenDrawing Then
                        Application.DoEvents()
                        Dim t = New FormDraw(Sys, DB, Area.DrawingId, Area.DataRow)
                        Dim w As HostWindow = cFormMain.DockMain.DockControl(t, DockPosition.Fill, DockType.Document)
                        w.Margin = New Padding(0)
                        w.DefaultFloatingSize = New System.Drawing.Size(800, 600)
                    End If
                Case MapTool.AddPoint

            End Select
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This handler only delegates, zooming the map to the current layer's extent.
    ''' </summary>
    Private Sub ZoomLayerMenuItem_Click(sender As Object, e As EventArgs)
        ZoomLayerExtent()
    End Sub

    Private Sub AddSectionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddSectionMenuItem.Click
        Try
            ' Only one add-section window is kept open. The dock windows are scanned for one whose
            ' first child control is a FormAddSection; if one is found it is activated and no new
            ' window is made. Otherwise a new floating host window is created.
            For Each d As DockWindow In cFormMain.DockMain.DockWindows
                If d.HasChildren Then
                    Dim c As Control = d.Controls.Item(0)
                    If TypeOf (c) Is FormAddSection Then
                        cFormMain.DockMain.ActivateWindow(d)
                        d.Select()
                        Exit Sub
                    End If
                End If
            Next
            Dim host As New HostWindow(New FormAddSection(Sys))
            host.DefaultFloatingSize = New System.Drawing.Size(450, 750)
            cFormMain.DockMain.FloatWindow(host)
            host.Select()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub AddPointToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddPointMenuItem.Click
        Try
            For Each d As DockWindow In cFormMain.DockMain.DockWindows
                If d.HasChildren Then
                    Dim c As Control = d.Controls.Item(0)
                    If TypeOf (c) Is FormAddPoint Then
                        ' Unlike the other tool windows, the add-point form is also kept in
                        ' cFormAddPoint. This happens both when an existing window is reused and
                        ' when a new one is created, so other code can reach the open instance.
                        cFormAddPoint = c
                        cFormMain.DockMain.ActivateWindow(d)
                        d.Select()
                        Exit Sub
                    End If
                End If
            Next
            cFormAddPoint = New FormAddPoint(Sys)
            Dim host As New HostWindow(cFormAddPoint)
            host.DefaultFloatingSize = New System.Drawing.Size(510, 590)
            cFormMain.DockMain.FloatWindow(host)
            host.Select()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub AddAreaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddAreaMenuItem.Click
        Try
            For Each d As DockWindow In cFormMain.DockMain.DockWindows
                If d.HasChildren Then
                    Dim c As Control = d.Controls.Item(0)
                    If TypeOf (c) Is FormAddArea Then
                        cFormMain.DockMain.ActivateWindow(d)
                        d.Select()
                        Exit Sub
                    End If
                End If
            Next
            ' This uses the same single-instance pattern as the add-section window, with a smaller
            ' floating size.
            Dim host As New HostWindow(New FormAddArea(Sys))
            host.DefaultFloatingSize = New System.Drawing.Size(450, 200)
            cFormMain.DockMain.FloatWindow(host)
            host.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AddAlignmentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddAlignmentMenuItem.Click
        Try
            For Each d As DockWindow In cFormMain.DockMain.DockWindows
                If d.HasChildren Then
                    Dim c As Control = d.Controls.Item(0)
                    If TypeOf (c) Is FormAddAlignment Then
                        cFormMain.DockMain.ActivateWindow(d)
                        d.Select()
                        Exit Sub
                    End If
                End If
            Next
            ' This uses the same single-instance pattern, here for the add-alignment window.
            Dim host As New HostWindow(New FormAddAlignment(Sys))
            host.DefaultFloatingSize = New System.Drawing.Size(450, 200)
            cFormMain.DockMain.FloatWindow(host)
            host.Select()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub AddShortcutMenuItem_Click(sender As Object, e As EventArgs) Handles AddShortcutMenuItem.Click
        AddShortcut()
    End Sub


    ''' <summary>
    ''' The side text box edits only text-like properties. It is disabled and cleared for group
    ''' rows, a missing item, Boolean properties and Guid properties. Otherwise the text box's Tag
    ''' holds the property store entry, so code reading the box can reach the property it shows. A
    ''' Nothing value is displayed as an empty string.
    ''' </summary>
    Private Sub PropertyGrid_SelectedGridItemChanged(sender As Object, e As RadPropertyGridEventArgs) Handles PropertyGrid.SelectedGridItemChanged
        Try
            Dim r As RadPropertyStore = PropertyGrid.SelectedObject
            If IsNothing(e.Item) OrElse e.Item.GetType Is GetType(PropertyGridGroupItem) Then
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            Else
                If r(e.Item.Name).PropertyType Is GetType(Boolean) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                ElseIf r(e.Item.Name).PropertyType Is GetType(Guid) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                Else
                    RadTextBox.Enabled = True
                    RadTextBox.Tag = r(e.Item.Name)
                    If IsNothing(r(e.Item.Name).Value) Then
                        RadTextBox.Text = ""
                    Else
                        RadTextBox.Text = Utilities.Strings.nz(r(e.Item.Name).Value.ToString, "")
                    End If

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' This applies the same rules as the selection handler but to an item passed in by the caller,
    ''' which is read late-bound through Item.Name. A Nothing item throws on GetType, and the
    ''' resulting error is shown in a message box.
    ''' </summary>
    Private Sub FillTextEditor(Item As Object)
        Try
            Dim r As RadPropertyStore = PropertyGrid.SelectedObject
            If Item.GetType Is GetType(PropertyGridGroupItem) Then
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            Else
                If r(Item.Name).PropertyType Is GetType(Boolean) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                ElseIf r(Item.Name).PropertyType Is GetType(Guid) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                Else
                    RadTextBox.Enabled = True
                    RadTextBox.Tag = r(Item.Name)
                    If IsNothing(r(Item.Name).Value) Then
                        RadTextBox.Text = ""
                    Else
                        RadTextBox.Text = Utilities.Strings.nz(r(Item.Name).Value.ToString, "")
                    End If

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub GroupEditMenuItem_Click(sender As Object, e As EventArgs) Handles GroupEditMenuItem.Click
        EditGroup()
    End Sub

    Private Sub InfoMenuItem_Click(sender As Object, e As EventArgs) Handles InfoMenuItem.Click
        InfoPoint()
    End Sub

    Private Sub InfoPointMenuItem_Click(sender As Object, e As EventArgs) Handles InfoPointMenuItem.Click
        InfoPoint()
    End Sub

    Private Sub InfoAreaMenuItem_Click(sender As Object, e As EventArgs) Handles InfoAreaMenuItem.Click
        InfoArea()
    End Sub

    ''' <summary>
    ''' A custom paper size is made only when the printer name contains "PDF" and the width and
    ''' height are not both 210 or 297 millimetres. Because And binds tighter than Or, the first two
    ''' tests are grouped before the printer-name test.
    ''' </summary>
    Public Sub Print()
        Dim w As Single
        Dim h As Single
        Try
            Dim PrintDoc As PrinterSettings = New PrinterSettings()

            If (w = 210 Or w = 297) And (h = 210 Or h = 297) Or InStr(PrintDoc.PrinterName, "PDF", CompareMethod.Text) = 0 Then

            Else
                ' PaperSize takes hundredths of an inch, so millimetres are multiplied by 10 and
                ' divided by 2.54. For example, 210 mm gives about 826.8, which becomes 827 when
                ' converted to an integer.
                Dim customPaperSize As New PaperSize(w & " X " & h, w * 10 / 2.54, h * 10 / 2.54)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
