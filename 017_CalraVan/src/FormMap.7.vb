' Runs the map's interactive digitizing tools. The Add and Measure entry points set the target
' project and entity, tick the matching layer node, set ActiveMapTool and the MapBox query tool,
' and empty Map.UserCoordinateList. MapBox_MouseUp then collects clicked world coordinates in that
' list. Once a tool has enough clicks, it writes them into the stored Section, Area, Project or
' Point, saves it, rebuilds its tree branch, redraws the map and selects the new node. An entry
' point must run before the clicks, because the handler reads the form fields it sets. The file
' also keeps the main form's tabs in step with the active dock window, removes padding from docked
' tab strips and writes a text box back into a typed property item.
Option Compare Text
Imports System.Windows.Forms.ToolStripItemAlignment
Imports ImportUtilities2.ImportUtilities2
Imports MapUtilities2
Imports MailUtilities3.mail
Imports System.IO.Path
Imports QuickImportUtilities.QuickImportUtilities
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormMap
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Starts alignment digitizing for the project found from the tree selection. Without a project
    ''' it shows a message and changes no tool state.
    ''' </summary>
    Sub AddAlignment()
        Try
            Project = GetProject()
            If IsNothing(Project) Then
                MsgBox("Select project", vbCritical + vbOKOnly)
                Exit Sub
            End If
            ' The layer node key combines the map id, the project id and a fixed GUID, so each
            ' project has its own node for this layer. Checking it ticks that node before drawing
            ' starts.
            Dim n As Telerik.WinControls.UI.RadTreeNode = FindNode(GuidCombined(Map.MapId, Project.ProjectId, Guid.Parse("{5E455660-5BD8-49CC-99D5-A55026BE4BB1}")))
            n.Checked = True
            ActiveMapTool = MapTool.AddAlignment
            MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.QueryPoint

            ' Clearing the list matters because MouseUp counts its entries to decide when a tool
            ' is finished, so leftover clicks would end it early.
            Map.UserCoordinateList.Clear()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' This overload takes the database and alignment from the caller and keeps them in form fields
    ''' for the click handler. The layer node is looked up through MapProject's project, not through
    ''' the alignment's project.
    ''' </summary>
    Sub AddAlignment(ByRef DB As MetaDataUtilities2.DB, ByRef Alignment As PointUtilities.Alignment)
        Try
            Me.DB = DB
            Me.Alignment = Alignment
            Project = Alignment.Project
            Dim n As Telerik.WinControls.UI.RadTreeNode = FindNode(GuidCombined(Map.MapId, MapProject.Project.ProjectId, Guid.Parse("{5E455660-5BD8-49CC-99D5-A55026BE4BB1}")))
            n.Checked = True
            ActiveMapTool = MapTool.AddAlignment
            MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.QueryPoint

            Map.UserCoordinateList.Clear()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Area digitizing uses the box query tool instead of the point tool. Apart from that, it
    ''' follows the same steps as AddAlignment.
    ''' </summary>
    Sub AddArea()
        Try
            Project = GetProject()
            If IsNothing(Project) Then
                MsgBox("Select project", vbCritical + vbOKOnly)
                Exit Sub
            End If
            Dim n As Telerik.WinControls.UI.RadTreeNode = FindNode(GuidCombined(Map.MapId, Project.ProjectId, Guid.Parse("{7A120311-0342-4A90-9245-C87D11F7E7BE}")))
            n.Checked = True
            ActiveMapTool = MapTool.AddArea
            MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.QueryBox
            Map.UserCoordinateList.Clear()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' With Rectangle set, MouseUp closes the area after two clicks and builds a rectangle from
    ''' them. Otherwise clicks only accumulate. The area and database are kept in form fields for
    ''' that handler.
    ''' </summary>
    Sub AddArea(ByRef DB As MetaDataUtilities2.DB, ByRef Area As PointUtilities.Area, Optional Rectangle As Boolean = False)
        Try
            Me.DB = DB
            Me.Area = Area
            Project = Area.Project
            Dim n As Telerik.WinControls.UI.RadTreeNode = FindNode(GuidCombined(Map.MapId, MapProject.Project.ProjectId, Guid.Parse("{7A120311-0342-4A90-9245-C87D11F7E7BE}")))
            n.Checked = True
            If Rectangle Then
                ActiveMapTool = MapTool.AddAreaRectangle
            Else
                ActiveMapTool = MapTool.AddArea
            End If
            MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.QueryBox
            Map.UserCoordinateList.Clear()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A section is finished by the third click in MouseUp, so the list must start empty here.
    ''' </summary>
    Sub AddSection()
        Try
            Project = GetProject()
            If IsNothing(Project) Then
                MsgBox("Select project", vbCritical + vbOKOnly)
                Exit Sub
            End If
            Dim n As Telerik.WinControls.UI.RadTreeNode = FindNode(GuidCombined(Map.MapId, Project.ProjectId, Guid.Parse("{CEA6416A-5052-4E96-A24A-6DF2BDF097C1}")))
            n.Checked = True
            ActiveMapTool = MapTool.AddSection
            MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.QueryPoint
            Map.UserCoordinateList.Clear()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other two overloads, this one builds the layer key from Section.Project, which it
    ''' has just assigned to Project.
    ''' </summary>
    Sub AddSection(ByRef DB As MetaDataUtilities2.DB, ByRef Section As PointUtilities.Section)
        Try
            Me.DB = DB
            Me.Section = Section
            Project = Section.Project
            Dim n As Telerik.WinControls.UI.RadTreeNode = FindNode(GuidCombined(Map.MapId, Project.ProjectId, Guid.Parse("{CEA6416A-5052-4E96-A24A-6DF2BDF097C1}")))
            n.Checked = True
            ActiveMapTool = MapTool.AddSection
            MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.QueryPoint
            Map.UserCoordinateList.Clear()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Measuring only collects clicks. No entity or project is needed.
    ''' </summary>
    Sub Measure()
        Try
            ActiveMapTool = MapTool.Measure
            MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.QueryPoint
            Map.UserCoordinateList.Clear()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Walks up from the selected tree node until it reaches a node tagged with a MapProject. It
    ''' stops early at a node that has no parent or no tag. If no node is selected, the exception is
    ''' caught and Nothing is returned.
    ''' </summary>
    Private Function GetProject() As PointUtilities.Project
        Try
            Dim n As Telerik.WinControls.UI.RadTreeNode = MapTreeView.SelectedNode()
            ' The loop continues only while the node has a parent and a tag and the tag is not a
            ' MapProject. A root node or an untagged node ends the walk, and the check below then
            ' returns Nothing.
            Do Until Not (Not IsNothing(n.Parent) AndAlso Not IsNothing(n.Tag)) OrElse TypeOf n.Tag Is MapProject
                n = n.Parent
            Loop
            If TypeOf n.Tag Is MapProject Then
                GetProject = CType(CType(n.Tag, MapProject).Project, PointUtilities.Project)
            Else
                GetProject = Nothing
            End If
        Catch ex As Exception
            GetProject = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Each click is stored as CurrentPosition, and the rest depends on ActiveMapTool. Finishing
    ''' branches reset the tool to None and panning, so later clicks add nothing.
    ''' </summary>
    Private Sub MapBox_MouseUp(worldPos As GeoAPI.Geometries.Coordinate, imagePos As System.Windows.Forms.MouseEventArgs) Handles MapBox.MouseUp
        Try
            CurrentPosition = worldPos
            If ActiveMapTool = MapTool.InfoPoint Then
            ElseIf ActiveMapTool = MapTool.AddSection Then

                Map.UserCoordinateList.Add(worldPos)
                ' The third click ends a section. Map.SearchLine derives the line endpoints, its
                ' length and the offset distance from the clicked points in the point projection.
                If Map.UserCoordinateList.Count = 3 Then   'Trace linie
                    ActiveMapTool = MapTool.None
                    MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.Pan_Left

                    Dim x1 As Double, y1 As Double, x2 As Double, y2 As Double, sLength As Double, sDistance As Double
                    Map.SearchLine(x1, y1, x2, y2, sDistance, sLength, MapProject.PointProjection())
                    Section.x1 = Math.Round(x1, 2)
                    Section.y1 = Math.Round(y1, 2)
                    Section.x2 = Math.Round(x2, 2)
                    Section.y2 = Math.Round(y2, 2)
                    Section.Station1 = 0
                    Section.Station2 = Math.Round(sLength, 2)
                    Section.Distance = Math.Round(Math.Abs(sDistance), 2)
                    Section.SearchMode = 3
                    Section.Active = True
                    Section.Search(Nothing)
                    ' Only when elevation data is requested and the section's projection is 25832
                    ' does this add an alignment and fill its vertex levels. The reader's login
                    ' comes from the current user's registry values, with empty strings as
                    ' defaults.
                    If Section.AddZDTM AndAlso Section.Projection = 25832 Then
                        Section.AddAlignment(-1)
                        Dim Reader As New KortforsyningenUtilities.DHMReader
                        Reader.Login = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFUsername", "")
                        Reader.Password = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFPassword", "")
                        Reader.ReadLevelsFromCoordinates(Section.Alignment.AlignmentVertices, True)
                    End If
                    Section.Save()

                    ' The project's section branch is removed and reloaded so the tree shows the
                    ' saved section. Then the open add-section form, if it exists and is not
                    ' disposed, is refreshed.
                    Dim n As Telerik.WinControls.UI.RadTreeNode = FindNode(Project.ProjectId)
                    If Not IsNothing(n) Then
                        RemoveSections(n, Project)
                        LoadSections(n, Map.MapProjects.Find(MapProject.FindByProjectId(Project.ProjectId)))
                    End If
                    RefreshMap()

                    If Not IsNothing(GlobalSettings.cFormAddSection) AndAlso Not GlobalSettings.cFormAddSection.IsDisposed Then
                        GlobalSettings.cFormAddSection.RefreshSection()
                    End If
                    DataTable = Nothing
                    Dim ID As Guid = Section.SectionId
                    ' Looks up the new section under the project node so it becomes the selected
                    ' node.
                    Dim m As Telerik.WinControls.UI.RadTreeNode = FindNode(n, ID)
                    m.Selected = True


                    ' If requested, opens the section's drawing as a docked fill document, with an
                    ' 800 by 600 size when floated.
                    If Section.OpenDrawing Then
                        Dim w As DockWindow = GlobalSettings.cFormMain.DockMain.DockControl(New FormDraw(Sys, DB, Section.SectionDrawing, Section.DataRow), DockPosition.Fill, DockType.Document)
                        w.Margin = New Padding(0)

                        w.DefaultFloatingSize = New Size(800, 600)

                    End If
                End If
            ElseIf ActiveMapTool = MapTool.AddAlignment Then

                ' Alignment and free-form area clicks only accumulate here. No click count in this
                ' handler ends these tools.
                Map.UserCoordinateList.Add(worldPos)


            ElseIf ActiveMapTool = MapTool.AddArea Then

                Map.UserCoordinateList.Add(worldPos)

            ElseIf ActiveMapTool = MapTool.AddAreaRectangle Then

                Map.UserCoordinateList.Add(worldPos)

                ' The second click completes the rectangle. The two corners become a closed
                ' five-point ring. For example, clicks at (10,20) and (30,50) give (10,20),
                ' (30,20), (30,50), (10,50) and (10,20).
                If Map.UserCoordinateList.Count = 2 Then   'Trace Rectangle
                    ActiveMapTool = MapTool.None
                    MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.Pan_Left
                    Dim WorldPos1 As GeoAPI.Geometries.Coordinate = Map.UserCoordinateList(0)
                    Dim WorldPos2 As GeoAPI.Geometries.Coordinate = Map.UserCoordinateList(1)
                    Map.UserCoordinateList.Clear()
                    Map.UserCoordinateList.Add(New GeoAPI.Geometries.Coordinate(WorldPos1.X, WorldPos1.Y))
                    Map.UserCoordinateList.Add(New GeoAPI.Geometries.Coordinate(WorldPos2.X, WorldPos1.Y))
                    Map.UserCoordinateList.Add(New GeoAPI.Geometries.Coordinate(WorldPos2.X, WorldPos2.Y))
                    Map.UserCoordinateList.Add(New GeoAPI.Geometries.Coordinate(WorldPos1.X, WorldPos2.Y))
                    Map.UserCoordinateList.Add(New GeoAPI.Geometries.Coordinate(WorldPos1.X, WorldPos1.Y))

                    ' Removes the old vertices by deleting index 0 each time until the list is
                    ' empty, so both the stored rows and the in-memory list are cleared before the
                    ' save.
                    While Area.AreaVertices.Count > 0
                        Dim av As PointUtilities.AreaVertex = Area.AreaVertices(0)
                        av.Delete()
                        Area.AreaVertices.Remove(av)
                    End While
                    Area.Save()
                    'Add Vertices
                    Area.XMin = 9 * 10 ^ 9
                    Area.XMax = -9 * 10 ^ 9
                    Area.YMin = 9 * 10 ^ 9
                    Area.YMax = -9 * 10 ^ 9
                    Dim Nr As Integer
                    ' Vertices are numbered from 1 in the order of the converted list. After the
                    ' loop, Nr is the vertex count, so index Nr - 1 is the last vertex.
                    For Each objPoint As GeoAPI.Geometries.Coordinate In Map.UserCoordinateOutList(MapProject.PointProjection())
                        Nr = Nr + 1
                        Area.AreaVertices.Add(New PointUtilities.AreaVertex(Area, Nr, Math.Round(objPoint.X, 2), Math.Round(objPoint.Y, 2)))
                        If Area.XMin > objPoint.X Then Area.XMin = objPoint.X
                        If Area.XMax < objPoint.X Then Area.XMax = objPoint.X
                        If Area.YMin > objPoint.Y Then Area.YMin = objPoint.Y
                        If Area.YMax < objPoint.Y Then Area.YMax = objPoint.Y
                    Next
                    'Add firstPoint as LastPoint
                    If Area.AreaVertices(0).X <> Area.AreaVertices(Nr - 1).X OrElse Area.AreaVertices(0).Y <> Area.AreaVertices(Nr - 1).Y Then
                        Nr = Nr + 1
                        Area.AreaVertices.Add(New PointUtilities.AreaVertex(Area, Nr, Math.Round(Area.AreaVertices(0).X, 2), Math.Round(Area.AreaVertices(0).Y, 2)))
                    End If
                    ' The WKT is rebuilt from the new vertices before the second save, and the
                    ' area search runs after that.
                    Area.UpdateWKT()
                    Area.Save()

                    Area.Search(GlobalSettings.cFormMain)
                    If Not IsNothing(GlobalSettings.cFormAddArea) AndAlso Not GlobalSettings.cFormAddArea.IsDisposed Then
                        GlobalSettings.cFormAddArea.RefreshArea()
                    End If

                    Dim n As Telerik.WinControls.UI.RadTreeNode = FindNode(Project.ProjectId)
                    If Not IsNothing(n) Then
                        RemoveAreas(n, Project)
                        LoadAreas(n, Map.MapProjects.Find(MapProject.FindByProjectId(Project.ProjectId)))
                    End If
                    RefreshMap()

                    ' The area node is selected only when it is found under the project node.
                    Dim m As Telerik.WinControls.UI.RadTreeNode = FindNode(n, Area.AreaId)
                    If Not IsNothing(m) Then m.Selected = True

                    If Area.OpenDrawing Then
                        Dim w As DockWindow = GlobalSettings.cFormMain.DockMain.DockControl(New FormDraw(Sys, DB, Area.DrawingId, Area.DataRow), DockPosition.Fill, DockType.Document)
                        w.Margin = New Padding(0)

                        w.DefaultFloatingSize = New Size(800, 600)
                    End If
                End If
            ElseIf ActiveMapTool = MapTool.AddProject Then

                ' One click places the project. Each converted coordinate overwrites X1 and Y1, so
                ' if the list holds several, the last one wins. The projection is taken from the
                ' map's EPSG value.
                Map.UserCoordinateList.Add(worldPos)
                ActiveMapTool = MapTool.None
                MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.Pan_Left

                For Each objPoint As GeoAPI.Geometries.Coordinate In Map.UserCoordinateOutList(MapProject.PointProjection())
                    Project.Projection1 = Map.MapProjection.Epsg
                    Project.X1 = Math.Round(objPoint.X, 2)
                    Project.Y1 = Math.Round(objPoint.Y, 2)
                Next
                Project.Save()


                ' The whole project node is reloaded, and the same node is looked up again
                ' afterwards to select it.
                Dim n As Telerik.WinControls.UI.RadTreeNode = FindNode(Project.ProjectId)
                If Not IsNothing(n) Then
                    RemoveProject(n, Project)
                    LoadProject(n, Map.MapProjects.Find(MapProject.FindByProjectId(Project.ProjectId)))
                End If
                RefreshMap()
                If Not IsNothing(GlobalSettings.cFormAddPoint) AndAlso Not GlobalSettings.cFormAddPoint.IsDisposed Then
                    GlobalSettings.cFormAddPoint.RefreshProject()
                End If
                DataTable = Nothing

                Dim m As Telerik.WinControls.UI.RadTreeNode = FindNode(Project.ProjectId)
                If Not IsNothing(m) Then m.Selected = True

            ElseIf ActiveMapTool = MapTool.AddPoint Then

                Map.UserCoordinateList.Add(worldPos)
                ActiveMapTool = MapTool.None
                MapBox.ActiveTool = SharpMap.Forms.MapBox.Tools.Pan_Left

                ' A new point gets -999 for Z1 and Bottom, and 0 for Top. An end date before 1901,
                ' such as the default date, is replaced with the current time.
                For Each objPoint As GeoAPI.Geometries.Coordinate In Map.UserCoordinateOutList(MapProject.PointProjection())
                    Point.X1 = Math.Round(objPoint.X, 2)
                    Point.Y1 = Math.Round(objPoint.Y, 2)
                    Point.Z1 = -999
                    Point.Top = 0
                    Point.Bottom = -999
                    If Point.DateEnd < #1/1/1901# Then Point.DateEnd = Now
                    ' Only points in projection 25832 get their level read from the reader. It
                    ' uses the same registry credentials as sections.
                    If Point.Projection1 = 25832 Then
                        Dim Reader As New KortforsyningenUtilities.DHMReader
                        Reader.Login = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFUsername", "")
                        Reader.Password = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "DFPassword", "")
                        Reader.ReadLevelFromCoordinates(Point, True)
                    End If
                Next
                Point.Save()

                Dim n As Telerik.WinControls.UI.RadTreeNode = FindNode(Project.ProjectId)
                If Not IsNothing(n) Then
                    RemovePoints(n, Project)
                    LoadPoints(n, Map.MapProjects.Find(MapProject.FindByProjectId(Project.ProjectId)))
                End If
                RefreshMap()
                If Not IsNothing(GlobalSettings.cFormAddPoint) AndAlso Not GlobalSettings.cFormAddPoint.IsDisposed Then
                    GlobalSettings.cFormAddPoint.RefreshPoint()
                End If
                DataTable = Nothing

                ' After saving, the point branch is reloaded and the point node is selected when
                ' found.
                Dim m As Telerik.WinControls.UI.RadTreeNode = FindNode(n, Point.PointId)
                If Not IsNothing(m) Then m.Selected = True

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the main form's tabs in step with the active dock window. Data forms and grids switch
    ''' to the Forms tab unless the Queries tab is already selected. A map or any other control
    ''' selects the Maps tab.
    ''' </summary>
    Private Sub RadDock_ActiveWindowChanged(sender As Object, e As DockWindowEventArgs) Handles RadDock.ActiveWindowChanged
        Try
            Dim aw As DockWindow = RadDock.ActiveWindow
            ' Removes the content padding and draws a border on the active window's tab strip.
            aw.DockTabStrip.TabStripElement.ContentArea.Padding = New Padding(0)
            aw.DockTabStrip.TabStripElement.DrawBorder = True

            Dim ac As Object = aw.ActiveControl
            If TypeOf ac Is FormData Then
                If Not GlobalSettings.cFormMain.QueriesTab.IsSelected Then GlobalSettings.cFormMain.FormsTab.IsSelected = True
            ElseIf TypeOf ac Is Telerik.WinControls.UI.RadGridView Then
                If Not GlobalSettings.cFormMain.QueriesTab.IsSelected Then GlobalSettings.cFormMain.FormsTab.IsSelected = True
            ElseIf TypeOf ac Is SharpMap.Forms.MapBox Then
                GlobalSettings.cFormMain.MapsTab.IsSelected = True
            Else
                GlobalSettings.cFormMain.MapsTab.IsSelected = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each control added to the document container gets the padding changes, including everything
    ''' nested inside it.
    ''' </summary>
    Private Sub DocumentContainer_ControlAdded(sender As Object, e As ControlEventArgs) Handles DocumentContainer.ControlAdded
        ModifyLayout(e.Control)
    End Sub

    ''' <summary>
    ''' Recursive, late-bound walk over a control tree. Each DocumentTabStrip found has its strip,
    ''' its second child element and the second child of its first child set to zero padding. Every
    ''' nested control is visited through its Controls collection.
    ''' </summary>
    Public Sub ModifyLayout(sControl As Object)

        If TypeOf sControl Is Telerik.WinControls.UI.Docking.DocumentTabStrip Then
            sControl.TabStripElement.Padding = New Padding(0)
            sControl.TabStripElement.Children(1).Padding = New Padding(0)
            sControl.TabStripElement.Children(0).Children(1).Padding = New Padding(0)
        End If

        For Each c As Object In sControl.controls
            ModifyLayout(c)
        Next

    End Sub

    ''' <summary>
    ''' Writes the text box into the PropertyStoreItem kept in its Tag, converted to the item's
    ''' type. Strings are copied as they are. A numeric or Guid item keeps its old value while the
    ''' text is blank or does not parse. Edits are ignored while the box is disabled.
    ''' </summary>
    Private Sub RadTextBox_TextChanged(sender As Object, e As EventArgs) Handles RadTextBox.TextChanged
        Dim PropertyItem As Telerik.WinControls.UI.PropertyStoreItem = CType(RadTextBox.Tag, Telerik.WinControls.UI.PropertyStoreItem)
        Try
            If RadTextBox.Enabled Then
                If PropertyItem.PropertyType Is GetType(String) Then
                    PropertyItem.Value = RadTextBox.Text
                ElseIf PropertyItem.PropertyType Is GetType(Integer) Then
                    If Trim(RadTextBox.Text) = "" Then
                    Else
                        If IsNumeric(RadTextBox.Text) Then PropertyItem.Value = CInt(RadTextBox.Text)
                    End If
                ElseIf PropertyItem.PropertyType Is GetType(Single) Then
                    If Trim(RadTextBox.Text) = "" Then
                    Else
                        If IsNumeric(RadTextBox.Text) Then PropertyItem.Value = CSng(RadTextBox.Text)
                    End If
                ElseIf PropertyItem.PropertyType Is GetType(Double) Then
                    If Trim(RadTextBox.Text) = "" Then
                    Else
                        If IsNumeric(RadTextBox.Text) Then PropertyItem.Value = CDbl(RadTextBox.Text)
                    End If
                ElseIf PropertyItem.PropertyType Is GetType(Guid) Then
                    If Trim(RadTextBox.Text) = "" Then
                    Else
                        Dim NewGuid As Guid
                        If Guid.TryParse(RadTextBox.Text, NewGuid) Then PropertyItem.Value = NewGuid
                    End If
                End If
            End If
        Catch ex As Exception
            ' A failed conversion or assignment shows the full exception text instead of passing
            ' it on.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
