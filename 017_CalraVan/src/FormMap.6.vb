' Handles map interaction for the map form. When a map query returns features, they are drawn on
' the map and then opened in one of two ways, chosen by whether the queried layer has a database
' connection and which tool is active: a floating data editor, or a read-only page filtered by a
' WHERE clause that GetFormWhere builds from the rows. Zoom, pan and overview events keep the
' overview map and the main form's status fields in step, and when the form's handle is destroyed
' the current extent is stored as a "LastView" shortcut. Menu clicks forward to zoom, selection,
' shortcut and item methods, while ZoomLayerExtent and the save-as handler act on the type found
' in the selected tree node's Tag. The AddProject and AddPoint methods put the map into draw-point
' mode with a matching ActiveMapTool, and shared fields such as DB, DataTable, Project and
' ActiveMapTool are overwritten by these handlers.
Option Compare Text

Imports GeoAPI.Geometries
Imports MapUtilities2
Imports MetaDataUtilities2
Imports PointUtilities
Imports SharpMap.Data
Imports SQLUtilities
Imports SystemUtilities2
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormMap
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Receives query results from the map box, whose table name carries the queried layer's id as
    ''' a Guid string. A table without columns or without a name is ignored. Otherwise the features
    ''' are drawn as queried features, the layer and its database are resolved, and the result opens
    ''' as an editor or as a read-only page.
    ''' </summary>
    Private Sub MapBox_MapQueried(ByVal FeatureDataTable As SharpMap.Data.FeatureDataTable) Handles MapBox.MapQueried
        Dim MapLayer As MapLayer
        Dim LayerId As Guid
        Dim TableName As String = ""
        Try
            If IsNothing(FeatureDataTable) OrElse
               FeatureDataTable.Columns.Count = 0 OrElse
               FeatureDataTable.TableName = "" Then Exit Sub
            ' Reset so that a DB left over from an earlier query cannot steer the branch choice
            ' below, which depends only on whether a DB was found for this layer.
            DB = Nothing

            DataTable = FeatureDataTable
            Map.DisplayQueriedFeatures(DataTable)
            MapBox.Refresh()

            TableName = FeatureDataTable.TableName
            ' Guid.Parse throws on a table name that is not a Guid, and the catch at the end then
            ' shows the exception text.
            LayerId = Guid.Parse(TableName)

            'Find DB and Layer
            MapLayer = Map.MapLayers.Find(MapLayer.FindByLayerId(LayerId))
            ' A DB is only looked up for layers linked to a form relation. The layer's own DB
            ' wins, and the owning project's DB is used only when the layer has none.
            If Not IsNothing(MapLayer.FormRelationId) AndAlso MapLayer.FormRelationId <> Guid.Empty Then
                If Not IsNothing(MapLayer.DB) Then
                    DB = MapLayer.DB
                ElseIf MapLayer.ProjectId <> Guid.Empty Then
                    MapProject = Map.MapProjects.Find(MapProject.FindByProjectId(MapLayer.ProjectId))
                    If Not IsNothing(MapProject) Then
                        DB = MapProject.DB
                    End If
                End If
            End If

            ' Three outcomes. With no DB, the raw feature table opens in a FormData. With a DB and
            ' a select tool, an editable FormData is opened and bound to the DB's metadata. With a
            ' DB and an info tool, a read-only FormPage3 opens. Any other tool opens nothing.
            If IsNothing(DB) Then
                '--- Layer without DB connection
                Dim p As New FormData(Sys)
                Dim rect As System.Drawing.Rectangle
                Dim dw As DockWindow

                p.DTab = FeatureDataTable
                p.MapLayer = MapLayer
                p.SetActiveWindow()
                p.FormLoad(True)
                ' Floats the window 65 px right of and 250 px below this form's top-left corner,
                ' at 450x480. A form at Left=100, Top=50 gives a window at (165,300).
                rect = New System.Drawing.Rectangle(CInt(Me.Left + 65), CInt(Me.Top + 250), 450, 480)
                dw = RadDock.DockControl(p, DockPosition.Fill, DockType.Document)
                RadDock.FloatWindow(dw, rect)
                ' Both references point to the same new FormData, so later code that reads either
                ' field sees this query's data.
                Me.FormData = p
                cFormData = p

            ElseIf ActiveMapTool = MapTool.SelectPoint Or ActiveMapTool = MapTool.SelectArea Or ActiveMapTool = MapTool.SelectLayer Then
                '--- Create FormData for Edit
                Dim p As New FormData(Sys)
                Dim rect As System.Drawing.Rectangle
                Dim dw As DockWindow

                p.DTab = FeatureDataTable
                p.DB = DB
                p.ConnectData = DB.Connect
                '---
                If IsNothing(DB.DBFormat.MetaDB) Then
                    ' Metadata is built once and cached on the DB's format object, so later
                    ' queries against the same database reuse it.
                    DB.DBFormat.MetaDB = New metaDB(Sys.ConnectSystem, DB.DBFormat.DBFormat)
                End If
                p.metaDB = DB.DBFormat.MetaDB
                ' If no relation matches the layer's FormRelationId, metaFormRelation stays
                ' Nothing and metaForm is left unset for FormLoad.
                p.metaFormRelation = p.metaDB.metaFormRelations.Find(metaFormRelation.FindByFormRelationId(MapLayer.FormRelationId))
                If Not IsNothing(p.metaFormRelation) Then
                    p.metaForm = p.metaFormRelation.metaForm
                End If

                p.MapLayer = MapLayer
                p.SetActiveWindow()
                p.FormLoad(True)
                rect = New System.Drawing.Rectangle(CInt(Me.Left + 65), CInt(Me.Top + 250), 450, 480)
                dw = RadDock.DockControl(p, DockPosition.Fill, DockType.Document)
                RadDock.FloatWindow(dw, rect)
                Me.FormData = p
                cFormData = p

            ElseIf ActiveMapTool = MapTool.InfoPoint Or ActiveMapTool = MapTool.InfoArea Then
                '--- Create page for display

                If IsNothing(DB.DBFormat.MetaDB) Then
                    DB.DBFormat.MetaDB = New metaDB(Sys.ConnectSystem, DB.DBFormat.DBFormat)
                End If
                Dim metaFormRelation As metaFormRelation = DB.DBFormat.MetaDB.metaFormRelations.Find(metaFormRelation.FindByFormRelationId(MapLayer.FormRelationId))
                If Not IsNothing(metaFormRelation) Then

                    Dim p3F As FormPage3
                    Dim SQLWhere As String = ""
                    ' Without a detail select, the table's key select is used as the template for
                    ' the row filter.
                    If metaFormRelation.metaForm.SQLSelectDetail = "" Then
                        ' Passes this form's ConnectData field rather than DB.Connect.
                        SQLWhere = GetFormWhere(ConnectData, metaFormRelation.metaForm.metaDBTable.KeySelect(""), FeatureDataTable)
                    Else
                        SQLWhere = GetFormWhere(ConnectData, metaFormRelation.metaForm.SQLSelectDetail, FeatureDataTable)
                    End If
                    p3F = New FormPage3(Sys, DB, metaFormRelation.metaPage.PageId, MapLayer.FormRelationId, SQLWhere, False)
                    ' The page is docked in the main form's dock manager, not in this form's
                    ' RadDock, so it opens as a document of the main window.
                    Dim cF As HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(p3F, DockPosition.Fill, DockType.Document)
                    cF.Margin = New Padding(0)
                    cF.DefaultFloatingSize = New System.Drawing.Size(800, 600)
                    cF.Select()
                    GlobalSettings.cFormMain.DockMain.ActivateWindow(cF)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a WHERE clause that matches any of the given rows. It extracts the WHERE part of
    ''' SQLSelect, substitutes each row's values into it, and joins the parenthesised results with
    ''' "or". If substitution yields A for the first row and B for the second, the result is "(A) or
    ''' (B)". An empty select, a missing table, a select with no WHERE part, an empty table or an
    ''' exception all yield "".
    ''' </summary>
    Private Function GetFormWhere(ByVal ConnectData As String, ByVal SQLSelect As String, ByVal DTab As DataTable)
        Try
            If SQLSelect = "" Then Return ""
            If IsNothing(DTab) Then Return ""
            Dim SQLWhere As String = ""
            ' The SQL text is resolved with this form's ConnectData, while the handler itself is
            ' built with the ConnectData parameter.
            Dim SQLHandler As New SQLHandler(ConnectData, DBUtilities.dbMisc.GetSQL(Me.ConnectData, SQLSelect))
            Dim SQL As String = SQLHandler.WhereString
            If SQL = "" Then
                SQLWhere = ""
            Else
                For Each DRow As Object In DTab.Rows
                    ' Each row starts from the unsubstituted template, so values from one row
                    ' never carry into the next row's term.
                    Dim SQLRow As String = SQL
                    metaMisc.ParameterSubstitute(ConnectData, SQLRow, DRow)
                    If SQLWhere = "" Then
                        SQLWhere = "(" & SQLRow & ")"
                    Else
                        SQLWhere = SQLWhere & " or (" & SQLRow & ")"
                    End If
                Next
            End If
            Return SQLWhere
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ""
        End Try
    End Function

    Private Sub MapBox_MapZoomChanged(ByVal zoom As Double) Handles MapBox.MapZoomChanged
        ' Shows the zoom with two decimals, so a zoom of 1234.5 becomes "1234.50 [m]".
        cFormMain.Scale.Text = Format(zoom, "0.00") & " [m]"
        cFormMain.MapsTab.IsSelected = True

        Map.MapOverViewUpdate()
        MapOverViewBox.Refresh()
        ' Lets the overview box repaint at once instead of after the zoom or pan gesture finishes.
        Application.DoEvents()
    End Sub

    Private Sub MapBox_MapCenterChanged(ByVal center As Coordinate) Handles MapBox.MapCenterChanged
        cFormMain.MapsTab.IsSelected = True

        Map.MapOverViewUpdate()
        MapOverViewBox.Refresh()
        Application.DoEvents()
    End Sub

    Private Sub MapOverViewBox_MouseUp(ByVal worldPos As GeoAPI.Geometries.Coordinate, ByVal imagePos As System.Windows.Forms.MouseEventArgs) Handles MapOverViewBox.MouseUp
        ' Clicking the overview recentres the main map on the clicked world position without
        ' changing the zoom.
        MapBox.Map.Center = worldPos
        MapBox.Refresh()
        Map.MapOverViewUpdate2()
    End Sub

    Private Sub MapBox_MouseMove(ByVal worldPos As GeoAPI.Geometries.Coordinate, ByVal imagePos As System.Windows.Forms.MouseEventArgs) Handles MapBox.MouseMove
        Dim xyz As String

        ' Stores the last cursor position in world coordinates for other members of the form to
        ' use.
        CurrentPosition = worldPos

        ' World coordinates are shown with one decimal, so X=512345.67, Y=6170000.04 becomes
        ' "512345.7 6170000.0".
        xyz = Format(worldPos.X, "0.0") & " " & Format(worldPos.Y, "0.0")
        cFormMain.xy.Text = xyz
    End Sub

    ''' <summary>
    ''' Records an EMF+ metafile, in pixel units and bounded by oRect, using the device context of g
    ''' as its reference. It then configures a high-quality Graphics on the metafile and returns the
    ''' metafile, or Nothing after showing an error.
    ''' </summary>
    Public Function xOverlay(g As Graphics, oRect As RectangleF, px As Integer, py As Integer) As Imaging.Metafile
        Try
            Dim ZLKF As New Font("Verdana", 8, FontStyle.Regular)
            Dim MFH As IntPtr, MF As Imaging.Metafile
            Dim iPen As Pen


            ' The metafile constructor needs a device handle as reference, which is why the handle
            ' is taken from the caller's Graphics.
            MFH = g.GetHdc
            MF = New Imaging.Metafile(MFH, oRect, Imaging.MetafileFrameUnit.Pixel, Imaging.EmfType.EmfPlusOnly)

            ' From here on g refers to the metafile's Graphics, so the Dispose below releases that
            ' object and not the caller's.
            g = Graphics.FromImage(MF)
            g.PageUnit = GraphicsUnit.Pixel
            g.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
            g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit

            iPen = New Pen(Brushes.Blue, 1)

            g.Dispose()
            Return MF
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Saves the visible extent and EPSG code as the internal "LastView" shortcut, creating the
    ''' shortcut on first use and overwriting it after that. It then clears the main form's EPSG and
    ''' coordinate fields, because no map is showing them any more.
    ''' </summary>
    Private Sub FormMap_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim MapShortcut As MapShortcut = Map.MapShortcuts.Find(MapShortcut.FindByShortcut("LastView"))
            If IsNothing(MapShortcut) Then MapShortcut = New MapShortcut(Map, "LastView", False)
            MapShortcut.Epsg = Map.Epsg
            MapShortcut.MinX = Map.MapView.Envelope.MinX
            MapShortcut.MinY = Map.MapView.Envelope.MinY
            MapShortcut.MaxX = Map.MapView.Envelope.MaxX
            MapShortcut.MaxY = Map.MapView.Envelope.MaxY
            MapShortcut.Internal = True
            MapShortcut.Save()

            cFormMain.Epsg.Text = ""
            cFormMain.xy.Text = ""
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub FormMap_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Restores the display type stored on the map, so the form reopens in the last chosen
        ' view.
        SetDisplayType(Map.DisplayType)
    End Sub

    ''' <summary>
    ''' These menu handlers only forward to the form's methods of the same purpose, so any behaviour
    ''' change belongs in those methods.
    ''' </summary>
    Private Sub StandardViewMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StandardViewMenuItem.Click
        SetDisplayType(MapDisplayType.Simple)
    End Sub

    Private Sub DesignViewMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DesignViewMenuItem.Click
        SetDisplayType(MapDisplayType.Design)
    End Sub

    Private Sub VerticalViewMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetDisplayType(MapDisplayType.Vertical)
    End Sub

    Private Sub DataViewMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataViewMenuItem.Click
        SetDisplayType(MapDisplayType.Data)
    End Sub

    Private Sub ZoomAreaMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomAreaMenuItem.Click
        ZoomArea()
    End Sub

    Private Sub ZoomInMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomInMenuItem.Click
        ZoomIn()
    End Sub

    Private Sub ZoomOutMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomOutMenuItem.Click
        ZoomOut()
    End Sub

    Private Sub ZoomSelectedMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomSelectedMenuItem.Click
        ZoomSelected()
    End Sub

    Private Sub ZoomExtentMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomExtentMenuItem.Click
        ZoomExtent()
    End Sub

    Private Sub SaveExtentMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveExtentMenuItem.Click
        SaveExtent()
    End Sub

    Private Sub PanMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanMenuItem.Click
        Pan()
    End Sub

    Private Sub SelectPointMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectPointMenuItem.Click
        SelectPoint()
    End Sub

    Private Sub SelectAreaMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAreaMenuItem.Click
        SelectArea()
    End Sub

    Private Sub SelectPolygonMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectPolygonMenuItem.Click
        SelectPolygon()
    End Sub

    Private Sub SelectLayerMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectLayerMenuItem.Click
        SelectLayer()
    End Sub

    Private Sub ClearSelectionMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearSelectionMenuItem.Click
        ClearSelection()
    End Sub

    Private Sub CopyMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMenuItem.Click
        CopyToClipboard()
    End Sub

    Private Sub RefreshMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshMenuItem.Click
        RefreshMap()
    End Sub

    Private Sub RefreshDataMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshDataMenuItem.Click
        ReloadData()
    End Sub

    Private Sub PrintPreviewMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreviewMenuItem.Click
    End Sub

    Private Sub PrintMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintMenuItem.Click
    End Sub

    Private Sub AddItemContextMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddItemContextMenuItem.Click
        AddItem()
    End Sub

    Private Sub CopyItemContextMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyItemContextMenuItem.Click
        CopyItem()
    End Sub

    Private Sub DeleteItemContextMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteItemContextMenuItem.Click
        DeleteItem()
    End Sub

    Private Sub CategoriesContextMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CategoriesContextMenuItem.Click
        EditCategories()
    End Sub

    Private Sub AddShortcutContextMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddShortcutContextMenuItem.Click
        AddShortcut()
    End Sub

    Private Sub EditShortcutContextMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditShortcutContextMenuItem.Click
        EditShortcut()
    End Sub

    Private Sub DeleteShortcutContextMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteShortcutContextMenuItem.Click
        RemoveShortcut()
    End Sub

    Private Sub LayerZoomExtentMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LayerZoomContextMenuItem.Click
        ZoomLayerExtent()
    End Sub

    ''' <summary>
    ''' Zooms to whatever the selected tree node stands for, based on the type of its Tag: a whole
    ''' map, a group, a layer, a category (through its parent layer), a project's layers or a
    ''' selected point. Node types with no branch below do nothing before the refresh.
    ''' </summary>
    Public Sub ZoomLayerExtent()
        Try
            Dim RadTreeNode As Telerik.WinControls.UI.RadTreeNode = MapTreeView.SelectedNode
            If TypeOf (RadTreeNode.Tag) Is Map Then
                Dim Map As Map = RadTreeNode.Tag
                Map.MapView.ZoomToExtents()
            ElseIf TypeOf (RadTreeNode.Tag) Is MapGroup Then
                Dim Group As MapGroup = RadTreeNode.Tag
                Group.Zoom()
            ElseIf TypeOf (RadTreeNode.Tag) Is MapLayer Then
                Dim Layer As MapLayer = RadTreeNode.Tag
                Layer.Zoom()
            ElseIf TypeOf (RadTreeNode.Tag) Is MapCategory Then
                ' A category node sits under its layer node, so the parent's Tag is the layer to
                ' zoom to.
                Dim Layer As MapLayer = RadTreeNode.Parent.Tag
                Layer.Zoom()
            ElseIf TypeOf (RadTreeNode.Tag) Is MapProject Then
                Dim Envelope1 As Envelope
                Dim Envelope2 As Envelope
                ' Starts as an empty envelope, and ExpandToInclude grows it into the union of all
                ' matching layer extents.
                Envelope1 = New Envelope
                For Each ProjectNode As Telerik.WinControls.UI.RadTreeNode In RadTreeNode.Nodes
                    ' Project child nodes carry a layer id in Value. Such ids are looked up in the
                    ' hidden group, and only visible layers count toward the extent.
                    If TypeOf (ProjectNode.Value) Is Guid Then
                        Dim Layer As MapLayer = Map.MapGroupHidden.MapLayers.Find(MapLayer.FindByLayerId(ProjectNode.Value))
                        If Not IsNothing(Layer) AndAlso Layer.Visible Then
                            ' The extent comes from the rendered layer with the same name in the
                            ' map view.
                            Envelope2 = Map.MapView.Layers(Layer.LayerName).Envelope
                            If Not IsNothing(Envelope2) Then
                                If IsNothing(Envelope1) Then
                                    Envelope1 = Envelope2
                                Else
                                    Envelope1.ExpandToInclude(Envelope2)
                                End If
                            End If
                        End If
                    End If
                Next
                If Not IsNothing(Envelope1) Then
                    ' A flat or single-point extent would give a zero-size zoom, so a 100x100 box
                    ' is centred on it instead. One point at (1000,2000) gives X 950 to 1050 and Y
                    ' 1950 to 2050.
                    If Envelope1.Width <= 0 Or Envelope1.Height <= 0 Then
                        Envelope1 = New Envelope(Envelope1.Centre.X - 50, Envelope1.Centre.X + 50, Envelope1.Centre.Y - 50, Envelope1.Centre.Y + 50)
                    End If
                    Map.MapView.ZoomToBox(Envelope1, False)
                End If
            ElseIf TypeOf (RadTreeNode.Tag) Is Project Then
            ElseIf TypeOf (RadTreeNode.Tag) Is PointUtilities.Point Then
                ZoomSelected()
            ElseIf TypeOf (RadTreeNode.Tag) Is Alignment Then
            ElseIf TypeOf (RadTreeNode.Tag) Is Area Then
            ElseIf TypeOf (RadTreeNode.Tag) Is Section Then
            Else
                ' Nodes with no recognised Tag but a Guid Value are treated as ids of layers in
                ' the hidden group.
                If TypeOf (RadTreeNode.Value) Is Guid Then
                    Dim Layer As MapLayer = Map.MapGroupHidden.MapLayers.Find(MapLayer.FindByLayerId(RadTreeNode.Value))
                    If Not IsNothing(Layer) Then
                        Layer.Zoom()
                    End If
                End If
            End If

            ' The refresh runs after every branch, including the ones that change nothing.
            ' Exceptions in this method are discarded without a message, unlike in the other
            ' handlers.
            RefreshMap()
            Map.MapOverViewUpdate()
            MapOverViewBox.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Exports to MapInfo .tab format. A layer node asks for one file, while group and project
    ''' nodes ask for a folder and export each visible layer into it.
    ''' </summary>
    Private Sub LayerSaveAsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LayerSaveAsContextMenuItem.Click
        Dim RadTreeNode As Telerik.WinControls.UI.RadTreeNode = MapTreeView.SelectedNode
        If TypeOf (RadTreeNode.Tag) Is MapLayer Then
            ' An open dialog with CheckFileExists off serves as a save picker, so the overwrite
            ' question below is asked here by hand.
            Dim FileDialog As New System.Windows.Forms.OpenFileDialog
            FileDialog.Filter = "*.tab|*.tab|All files (*.*)|*.*"
            FileDialog.FilterIndex = 1
            FileDialog.Multiselect = False
            FileDialog.RestoreDirectory = True
            FileDialog.CheckFileExists = False
            If FileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                If System.IO.File.Exists(FileDialog.FileName) Then
                    If MsgBox("Filen '" & FileDialog.FileName & "' eksisterer. Overskriv?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
                Dim MapLayer As MapLayer = RadTreeNode.Tag
                If MapLayer.ExportToMapInfo(FileDialog.FileName) Then
                    MsgBox("Eksport til MapInfo gik fint.")
                Else
                    MsgBox("Fejl ved eksport til MapInfo")
                End If
            End If
        ElseIf TypeOf (RadTreeNode.Tag) Is MapGroup Then
            Dim FolderDialog As New FolderBrowserDialog
            Dim WithError As Boolean = False
            If FolderDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim Group As MapGroup = RadTreeNode.Tag
                For Each MapLayer As MapLayer In Group.MapLayers
                    If MapLayer.Visible Then
                        ' Removes characters that are not allowed in file names from the display
                        ' name, so "Roads/2" becomes "Roads2.tab". Two layers whose cleaned names
                        ' match get the same path.
                        Dim layerName As String = String.Join("", MapLayer.DisplayName.Split(IO.Path.GetInvalidFileNameChars()))
                        layerName = System.IO.Path.Combine(FolderDialog.SelectedPath, layerName + ".tab")
                        ' A failed export only sets the flag and the loop goes on, so the
                        ' remaining layers are still written and one summary message is shown at
                        ' the end.
                        If Not MapLayer.ExportToMapInfo(layerName) Then
                            WithError = True
                        End If
                    End If
                Next
                If WithError Then
                    MsgBox("Der var fejl ved eksport af en eller flere filer. Kontroller logfilen.")
                Else
                    MsgBox("Eksport til MapInfo gik fint.")
                End If
            End If
        ElseIf TypeOf (RadTreeNode.Tag) Is MapProject Then
            Dim FolderDialog As New FolderBrowserDialog
            Dim WithError As Boolean = False
            If FolderDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim MapProject As MapProject = RadTreeNode.Tag
                For Each MapLayer As MapLayer In MapProject.MapLayers
                    If MapLayer.Visible Then
                        Dim layerName As String = String.Join("", MapLayer.DisplayName.Split(IO.Path.GetInvalidFileNameChars()))
                        layerName = System.IO.Path.Combine(FolderDialog.SelectedPath, layerName + ".tab")
                        If Not MapLayer.ExportToMapInfo(layerName) Then
                            WithError = True
                        End If
                    End If
                Next
                If WithError Then
                    MsgBox("Der var fejl ved eksport af en eller flere filer. Kontroller logfilen.")
                Else
                    MsgBox("Eksport til MapInfo gik fint.")
                End If
            End If
        End If
    End Sub

    Private Sub LayerSelectContextMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LayerSelectContextMenuItem.Click
        SelectLayer()
    End Sub

    ''' <summary>
    ''' Only the geometry is copied into the selection table. The new row's attributes are not taken
    ''' from the source row.
    ''' </summary>
    Public Sub AddSelectedFeature(ByVal FeatureDataRow As FeatureDataRow)
        Dim RowSelected As FeatureDataRow

        Try
            RowSelected = Map.SelectedDataTable.NewRow
            RowSelected.Geometry = FeatureDataRow.Geometry
            Map.SelectedDataTable.Rows.Add(RowSelected)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub DisplaySelectedFeatures(Optional ByVal MapProjection As MapProjection = Nothing)
        Try
            ' Passes the optional projection through unchanged, so Nothing is handed to the map
            ' when the caller gives none.
            Map.DisplaySelectedFeatures(MapProjection)
            MapBox.Refresh()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for the current project and stops with a message if there is none. Otherwise it selects
    ''' and checks the project's tree node and switches the map to point drawing, with ActiveMapTool
    ''' set to AddProject so that the drawn point is treated as the project's position. If no node
    ''' is found, the empty catch leaves the tool unchanged.
    ''' </summary>
    Public Sub AddProject()
        Dim RadTreeNode As Telerik.WinControls.UI.RadTreeNode

        Try
            Project = GetProject()
            If IsNothing(Project) Then
                MsgBox("Select project", MsgBoxStyle.Critical)
                Exit Sub
            End If
            RadTreeNode = FindNode(Project.ProjectId)
            RadTreeNode.Selected = True
            RadTreeNode.Checked = True
            ActiveMapTool = MapTool.AddProject
            MapBox.ActiveTool = MapBox.Tools.DrawPoint
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same as the parameterless AddProject, but the caller supplies the DB and the project instead
    ''' of GetProject. Both are stored on the form for the drawing step.
    ''' </summary>
    Public Sub AddProject(ByRef DB As DB, ByRef Project As Project)
        Dim RadTreeNode As Telerik.WinControls.UI.RadTreeNode

        Try
            Me.DB = DB
            Me.Project = Project
            RadTreeNode = FindNode(Me.Project.ProjectId)
            RadTreeNode.Selected = True
            RadTreeNode.Checked = True
            ActiveMapTool = MapTool.AddProject
            MapBox.ActiveTool = MapBox.Tools.DrawPoint
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Like AddProject, but the tree node is found by the Guid that GuidCombined derives from the
    ''' map id, the project id and a fixed Guid. That node is only checked, not selected, and the
    ''' tool is set to AddPoint.
    ''' </summary>
    Public Sub AddPoint()
        Dim RadTreeNode As Telerik.WinControls.UI.RadTreeNode

        Try
            Project = GetProject()
            If IsNothing(Project) Then
                MsgBox("Select project", MsgBoxStyle.Critical)
                Exit Sub
            End If
            RadTreeNode = FindNode(GuidCombined(Map.MapId, Project.ProjectId, System.Guid.Parse("{F362F24C-7C30-4363-9953-BC1F33FBB155}")))
            RadTreeNode.Checked = True
            ActiveMapTool = MapTool.AddPoint
            MapBox.ActiveTool = MapBox.Tools.DrawPoint
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores the given DB, the point and the point's project on the form, then checks the point
    ''' node and arms point drawing with ActiveMapTool set to AddPoint.
    ''' </summary>
    Public Sub AddPoint(ByRef DB As DB, ByRef Point As PointUtilities.Point)
        Dim RadTreeNode As Telerik.WinControls.UI.RadTreeNode

        Try
            Me.DB = DB
            Me.Point = Point
            Me.Project = Point.Project
            RadTreeNode = FindNode(GuidCombined(Map.MapId, MapProject.Project.ProjectId, System.Guid.Parse("{F362F24C-7C30-4363-9953-BC1F33FBB155}")))
            RadTreeNode.Checked = True
            ActiveMapTool = MapTool.AddPoint
            MapBox.ActiveTool = MapBox.Tools.DrawPoint
        Catch ex As Exception
        End Try
    End Sub

End Class
