' Lets the user pick the GIS application an export targets, then opens the exported layers in that
' application. Picking an application enables the map and map group lists only for GeoGIS and
' forces a format that application accepts, then ToogleFields runs. OpenLayers walks
' GIS.GISDefinitions and dispatches on GIS.GISApplication. Google Earth files are handed to the
' shell, while GeoGIS definitions become layers in a docked map window. The GeoGIS path shares
' FormMap, Map, FormData and the column lists with the rest of the form, and closes the exporter
' when it finishes.
Option Compare Text

Imports System.Data.SqlClient

Imports Telerik.WinControls.UI

Imports MetaDataUtilities2
Imports MapUtilities2
Imports ImportUtilities2
Imports GISUtilities2

Imports SystemUtilities2
Imports Utilities

Imports SharpMap
Imports SharpMap.Layers
Imports SharpMap.Data

Partial Public Class FormGISExporter
    Inherits Telerik.WinControls.UI.RadForm

    Public Enum GISExporterDisplayType
        Simple
        Advanced
    End Enum

    ''' <summary>
    ''' Keeps the pickers consistent with the chosen application; only GeoGIS enables MapList and
    ''' MapGroupList, the two lists OpenLayerGeoGIS reads. Errors are swallowed silently.
    ''' </summary>
    Private Sub GISApplication_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles GISApplication.SelectedIndexChanged
        Try
            ' Selections made while the form is loading leave the pickers and format untouched.
            If bLoading Then Return

            If GISApplication.SelectedValue = GIS.ApplicationTypeDef.Custom Then
                MapList.Enabled = False
                MapGroupList.Enabled = False
            ElseIf GISApplication.SelectedValue = GIS.ApplicationTypeDef.GeoGIS Then
                MapList.Enabled = True
                MapGroupList.Enabled = True
                ' GeoGIS accepts either of its two formats; any other, e.g. KML left from a Google
                ' Earth choice, is replaced by GeoGIS_2020.
                If GISFormat.SelectedValue <> GIS.FormatTypeDef.GeoGIS_2020 And
                   GISFormat.SelectedValue <> GIS.FormatTypeDef.GeoGIS_2020_WKT Then
                    GISFormat.SelectedValue = GIS.FormatTypeDef.GeoGIS_2020
                End If
            ElseIf GISApplication.SelectedValue = GIS.ApplicationTypeDef.GoogleEarth Then
                MapList.Enabled = False
                MapGroupList.Enabled = False
                If GISFormat.SelectedValue <> GIS.FormatTypeDef.GoogleEarth_KML Then
                    GISFormat.SelectedValue = GIS.FormatTypeDef.GoogleEarth_KML
                End If
            ElseIf GISApplication.SelectedValue = GIS.ApplicationTypeDef.MapInfo Then
                MapList.Enabled = False
                MapGroupList.Enabled = False
                ' MapInfo is forced to the WKT variant of the GeoGIS format.
                If GISFormat.SelectedValue <> GIS.FormatTypeDef.GeoGIS_2020_WKT Then
                    GISFormat.SelectedValue = GIS.FormatTypeDef.GeoGIS_2020_WKT
                End If
            ElseIf GISApplication.SelectedValue = GIS.ApplicationTypeDef.QGIS Then
                ' QGIS and ArcGIS only disable the map lists and keep whatever format is selected.
                MapList.Enabled = False
                MapGroupList.Enabled = False
            ElseIf GISApplication.SelectedValue = GIS.ApplicationTypeDef.ArcGIS Then
                MapList.Enabled = False
                MapGroupList.Enabled = False
            End If

            ' Reached for every application choice, after any format change above.
            ToogleFields()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each opener catches its own exceptions, so one failed definition does not stop the loop over
    ''' the rest.
    ''' </summary>
    Public Sub OpenLayers()
        Try
            ' Definitions for Custom, QGIS or ArcGIS match no branch and are skipped.
            For Each Definition As GISDefinition In GIS.GISDefinitions
                If GIS.GISApplication = GIS.ApplicationTypeDef.GeoGIS Then
                    OpenLayerGeoGIS(Definition)
                ElseIf GIS.GISApplication = GIS.ApplicationTypeDef.GoogleEarth Then
                    OpenLayerGoogleEarth(Definition)
                ElseIf GIS.GISApplication = GIS.ApplicationTypeDef.MapInfo Then
                    OpenLayerMapInfo(Definition)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' With UseShellExecute on, the file opens in whatever program the shell associates with its
    ''' extension, and the call does not wait for that process.
    ''' </summary>
    Public Sub OpenLayerGoogleEarth(ByVal GISDefinition As GISDefinition)
        Try
            Dim proc As New Process
            Dim startInfo As New System.Diagnostics.ProcessStartInfo(GISDefinition.GISFile)

            startInfo.UseShellExecute = True
            startInfo.WindowStyle = ProcessWindowStyle.Normal

            proc.StartInfo = startInfo
            proc.Start()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Public Sub OpenLayerMapInfo(ByVal GISDefinition As GISDefinition)
        Try
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' The steps run in order: find or create the map window, then the group, then configure the
    ''' layer from FormData and the column lists. The layer is persisted before it is loaded, shown
    ''' in the tree and zoomed, and the exporter closes last. Any exception is swallowed, leaving
    ''' the form open with no message.
    ''' </summary>
    Public Sub OpenLayerGeoGIS(ByVal GISDefinition As GISDefinition)
        Try
            Dim bFound As Boolean = False
            Dim bInsert As Boolean = False

            Dim MapId As Guid = MapList.SelectedValue

            ' Reuses a FormMap already showing this map rather than opening a second one; FormMap
            ' is reassigned for every map form checked, so it holds the last one seen until a
            ' match or a new form replaces it.
            For Each dockWindow As Telerik.WinControls.UI.Docking.DockWindow In GlobalSettings.cFormMain.DockMain.DockWindows
                If dockWindow.HasChildren Then
                    ' Only the first child control of each dock window is examined.
                    Dim control As Object = dockWindow.Controls(0)
                    If TypeOf control Is FormMap Then
                        FormMap = control
                        If FormMap.Map.MapId = MapId Then
                            bFound = True
                            Exit For
                        End If
                    End If
                End If
            Next

            If Not bFound Then
                FormMap = New FormMap(Sys, MapId)
                ' A new map form docks as a filling document; 800×600 applies only when the window
                ' is floated.
                Dim HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(FormMap, Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
                HostWindow.Margin = New System.Windows.Forms.Padding(0)
                HostWindow.DefaultFloatingSize = New System.Drawing.Size(800, 600)
            End If

            Map = FormMap.Map
            ' The group is matched by the name typed in MapGroupList. With no match, a new group
            ' with that name and Sequence 2 is created.
            Dim MapGroup As MapGroup = Map.MapGroups.Find(MapUtilities2.MapGroup.FindByGroupName(MapGroupList.Text))
            If IsNothing(MapGroup) Then
                MapGroup = New MapGroup(Map)
                MapGroup.Sequence = 2
                MapGroup.GroupName = MapGroupList.Text
                Map.MapGroups.Add(MapGroup)
            End If
            ' An existing hidden group is made visible and saved too.
            MapGroup.Visible = True
            MapGroup.Save()

            bInsert = False
            ' The layer is matched by the definition's table name. A new layer gets a fresh Guid,
            ' the form relation id and the output EPSG, and is added to both the group's and the
            ' map's lists.
            Dim MapLayer As MapLayer = MapGroup.MapLayers.Find(MapUtilities2.MapLayer.FindByLayerName(GISDefinition.Table))
            If IsNothing(MapLayer) Then
                MapLayer = New MapLayer(MapGroup, Guid.NewGuid(), GISDefinition.Table, FormData.metaFormRelation.FormRelationId, GISDefinition.OutEpsg)
                MapGroup.MapLayers.Add(MapLayer)
                Map.MapLayers.Add(MapLayer)
                MapLayer.Sequence = 100
                bInsert = True
            End If

            ' New or existing, the layer is repointed at the current FormData database,
            ' connection, query and chosen columns, so a repeat export replaces the earlier
            ' settings.
            MapLayer.DBId = FormData.DB.DBId
            MapLayer.Connect = FormData.DB.Connect
            MapLayer.SQL = FormData.SQLSelect
            MapLayer.XColumn = XColumn.SelectedValue
            MapLayer.YColumn = YColumn.SelectedValue
            MapLayer.WKTColumn = WKTColumn.SelectedValue
            MapLayer.Visible = True
            MapLayer.Active = True

            ' Builds the layer's features from the rows in FormData.DTab using the chosen X/Y or
            ' WKT column.
            MapLayer.CreatePointFeatureDataTable(FormData.DTab, "", "", MapLayer.XColumn, MapLayer.YColumn, MapLayer.WKTColumn)

            ' The feature table is named after the layer's id.
            MapLayer.FeatureDataTable.TableName = MapLayer.LayerId.ToString
            ' Default labelling applies only to a newly created layer, so labels on an existing
            ' layer are kept.
            If bInsert Then
                MapLayer.DefaultLabel()
            End If
            ' The layer and map are saved before LoadLayer and the tree reload that display them.
            MapLayer.UpdateRow()
            Map.Save()

            MapLayer.LoadLayer()
            FormMap.LoadMapTree()

            Dim MapNode As RadTreeNode = FormMap.FindNode(MapLayer.LayerId)
            If Not IsNothing(MapNode) Then
                MapNode.Selected = True
            End If

            MapLayer.Zoom()
            FormMap.MapBox.Refresh()

            ' Brings the first docked window holding any FormMap to the front.
            For Each dockWindow As Telerik.WinControls.UI.Docking.DockWindow In GlobalSettings.cFormMain.DockMain.DockWindows
                If dockWindow.HasChildren Then
                    Dim control As Object = dockWindow.Controls(0)
                    If TypeOf control Is FormMap Then
                        GlobalSettings.cFormMain.DockMain.ActivateWindow(dockWindow)
                        dockWindow.Select()
                        Exit For
                    End If
                End If
            Next

            ' A top-level exporter closes itself; a docked one closes its HostWindow, and a parent
            ' of another type throws inside the Try, where the exception is swallowed.
            If IsNothing(Me.Parent) Then
                Me.Close()
            Else
                CType(Me.Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Draws every Marker list entry in the Marker control's own font.
    ''' </summary>
    Private Sub Marker_VisualListItemFormatting(ByVal sender As Object, ByVal args As VisualItemFormattingEventArgs) Handles Marker.VisualListItemFormatting
        args.VisualItem.Font = Marker.Font
    End Sub

    Private Sub bGetLabelFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles bGetLabelFont.Click
    End Sub

End Class
