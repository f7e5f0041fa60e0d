' Builds Telerik RadPropertyStore objects that expose the fields of a map, map group, map layer,
' map category or map shortcut as typed, named items for a property grid. Each builder follows the
' same path: it creates a fresh store, adds one PropertyStoreItem per field (declared type, item
' name, current value, empty description, category label), clears RadTextBox, and hands the store
' back. The map and map group builders also add six text items per parameter, named by the
' parameter's id. On any exception a builder shows the full exception text in a message box and
' returns Nothing, so callers must cope with a missing store.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Linq.Expressions
Imports System.Security.Cryptography
Imports System.Web.Caching
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports DrawUtilities2.DrawMap
Imports DrawUtilities2.DrawScene2D
Imports CalraVan.FormMap
Imports GISUtilities2
Imports ImportUtilities2
Imports ImportUtilities2.RegistryHandler
Imports MapUtilities2
Imports MapUtilities2.MapLayer
Imports MapUtilities2.WindowsFormsHost
Imports MetaDataUtilities2
Imports PointUtilities.PointUtilities
Imports ProjectionUtilities
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Localization
Imports Utilities

Partial Public Class FormMap
    Inherits RadForm



    ''' <summary>
    ''' Builds the grid store for a Map, grouping its fields under the labels "01. General" through
    ''' "05. DataSource" and then one label per parameter. The function name doubles as the VB
    ''' result variable, so the store filled here is what the function returns unless the Catch
    ''' block replaces it with Nothing.
    ''' </summary>
    Private Function MapPropertyStore(ByVal Map As Map) As RadPropertyStore
        Try
            ' A new store is created on every call, so items never carry over from a previously
            ' shown object; edits made in the grid reach the Map only if other code copies them
            ' back.
            MapPropertyStore = New RadPropertyStore
            ' The argument order is declared type, item name, value, description and category; the
            ' empty string leaves each item without a description. Numeric prefixes such as "01."
            ' let an alphabetical sort of category labels follow the intended order.
            MapPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "MapId", Map.MapId, "", "01. General"))
            MapPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "Sequence", Map.Sequence, "", "01. General"))
            MapPropertyStore.Add(New PropertyStoreItem(GetType(String), "MapName", Map.MapName, "", "01. General"))
            MapPropertyStore.Add(New PropertyStoreItem(GetType(String), "Description", Map.Description, "", "01. General"))
            MapPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "Epsg", Map.Epsg, "", "01. General"))
            MapPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "EpsgDisplay", Map.EpsgDisplay, "", "01. General"))
            MapPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "UnitId", Map.UnitId, "", "01. General"))
            MapPropertyStore.Add(New PropertyStoreItem(GetType(Single), "Rotate", Map.Rotate, "", "01. General"))
            ' The four extent values are grouped under "02. Extent" as Doubles, copied from the
            ' map as they stand; no check is made that MinX is below MaxX or MinY below MaxY.
            MapPropertyStore.Add(New PropertyStoreItem(GetType(Double), "MinX", Map.MinX, "", "02. Extent"))
            MapPropertyStore.Add(New PropertyStoreItem(GetType(Double), "MinY", Map.MinY, "", "02. Extent"))
            MapPropertyStore.Add(New PropertyStoreItem(GetType(Double), "MaxX", Map.MaxX, "", "02. Extent"))
            MapPropertyStore.Add(New PropertyStoreItem(GetType(Double), "MaxY", Map.MaxY, "", "02. Extent"))
            ' NorthArrow and Scalebar are flags that the grid shows as true/false values under the
            ' decoration category.
            MapPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "NorthArrow", Map.NorthArrow, "", "03. Decoration"))
            MapPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Scalebar", Map.Scalebar, "", "03. Decoration"))
            MapPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Overview", Map.Overview, "", "04. Overview"))
            MapPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "DBId", Map.DBId, "", "05. DataSource"))
            MapPropertyStore.Add(New PropertyStoreItem(GetType(String), "Connect", Map.Connect, "", "05. DataSource"))
            ' Each parameter adds six items whose names end with its ParameterId, and all six
            ' share the category "Parameter " plus that id. For example ParameterId 3 yields
            ' Parameter3, Caption3, Datatype3, Value3, Description3 and Combo3 under "Parameter
            ' 3". Item names stay distinct across parameters only while the ids differ, and an
            ' empty Parameters collection adds nothing.
            For Each Parameter As metaParameter In Map.Parameters
                ' All six parameter items are declared as String, so DataType, Value and Combo are
                ' edited as plain text whatever kind of value the parameter describes.
                MapPropertyStore.Add(New PropertyStoreItem(GetType(String), "Parameter" & Parameter.ParameterId.ToString, Parameter.Parameter, "", "Parameter " & Parameter.ParameterId.ToString))
                MapPropertyStore.Add(New PropertyStoreItem(GetType(String), "Caption" & Parameter.ParameterId.ToString, Parameter.Caption, "", "Parameter " & Parameter.ParameterId.ToString))
                MapPropertyStore.Add(New PropertyStoreItem(GetType(String), "Datatype" & Parameter.ParameterId.ToString, Parameter.DataType, "", "Parameter " & Parameter.ParameterId.ToString))
                MapPropertyStore.Add(New PropertyStoreItem(GetType(String), "Value" & Parameter.ParameterId.ToString, Parameter.Value, "", "Parameter " & Parameter.ParameterId.ToString))
                ' The id suffix keeps this item apart from the map's own "Description" item in the
                ' General category, since "Description3" and "Description" are different names.
                MapPropertyStore.Add(New PropertyStoreItem(GetType(String), "Description" & Parameter.ParameterId.ToString, Parameter.Description, "", "Parameter " & Parameter.ParameterId.ToString))
                MapPropertyStore.Add(New PropertyStoreItem(GetType(String), "Combo" & Parameter.ParameterId.ToString, Parameter.Combo, "", "Parameter " & Parameter.ParameterId.ToString))
            Next
            ' RadTextBox is cleared only when the whole store was built; an exception skips this
            ' line, so the text box keeps its old content on failure.
            RadTextBox.Text = ""
        Catch ex As Exception
            ' The full exception text, including the stack trace, goes to the user, and the partly
            ' filled store is dropped by returning Nothing.
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the grid store for a MapGroup in the same way as the map store. It differs in its
    ''' field set and its category labels: the data source sits under "02. DataSource" and legend
    ''' settings under "06. Legend", so the numbering has gaps for this object type.
    ''' </summary>
    Private Function MapGroupPropertyStore(ByVal MapGroup As MapGroup) As RadPropertyStore
        Try
            MapGroupPropertyStore = New RadPropertyStore
            ' The item carries both the MapId stored on the group and the group's own GroupId, so
            ' the grid shows which map record the group refers to next to its own key.
            MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "MapId", MapGroup.MapId, "", "01. General"))
            MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "GroupId", MapGroup.GroupId, "", "01. General"))
            MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "Sequence", MapGroup.Sequence, "", "01. General"))
            MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(String), "GroupName", MapGroup.GroupName, "", "01. General"))
            MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(String), "Description", MapGroup.Description, "", "01. General"))
            MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(String), "Url", MapGroup.Url, "", "01. General"))
            ' Background, Template and Visible are Boolean flags that appear under General
            ' alongside the group's name and description.
            MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Background", MapGroup.Background, "", "01. General"))
            MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Template", MapGroup.Template, "", "01. General"))
            MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Visible", MapGroup.Visible, "", "01. General"))
            MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "DBId", MapGroup.DBId, "", "02. DataSource"))
            MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(String), "Connect", MapGroup.Connect, "", "02. DataSource"))
            ' The legend category label and its three items match those the layer store uses, so
            ' groups and layers show their legend settings under the same heading.
            MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLegend", MapGroup.DisplayLegend, "", "06. Legend"))
            ' Font and Color items are declared with their drawing types rather than as text, so
            ' the grid can offer its own editors for those types instead of a plain text box.
            MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(Font), "LegendFont", MapGroup.LegendFont, "", "06. Legend"))
            MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(Color), "LegendForeColor", MapGroup.LegendForeColor, "", "06. Legend"))
            ' Same per-parameter expansion as in the map store: six String items per parameter,
            ' named and grouped by ParameterId.
            For Each Parameter As metaParameter In MapGroup.Parameters
                MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(String), "Parameter" & Parameter.ParameterId.ToString, Parameter.Parameter, "", "Parameter " & Parameter.ParameterId.ToString))
                MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(String), "Caption" & Parameter.ParameterId.ToString, Parameter.Caption, "", "Parameter " & Parameter.ParameterId.ToString))
                MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(String), "Datatype" & Parameter.ParameterId.ToString, Parameter.DataType, "", "Parameter " & Parameter.ParameterId.ToString))
                MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(String), "Value" & Parameter.ParameterId.ToString, Parameter.Value, "", "Parameter " & Parameter.ParameterId.ToString))
                MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(String), "Description" & Parameter.ParameterId.ToString, Parameter.Description, "", "Parameter " & Parameter.ParameterId.ToString))
                MapGroupPropertyStore.Add(New PropertyStoreItem(GetType(String), "Combo" & Parameter.ParameterId.ToString, Parameter.Combo, "", "Parameter " & Parameter.ParameterId.ToString))
            Next
            ' Cleared only on success, as in the other builders.
            RadTextBox.Text = ""
        Catch ex As Exception
            ' Returns Nothing after showing the error, so the caller gets no store for the group.
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the grid store for a MapLayer, the largest of the builders, spread over General,
    ''' DataSource, Style, Label, Legend and Categories. It has no parameter loop, so the item count
    ''' is fixed by the Add calls below.
    ''' </summary>
    Private Function MapLayerPropertyStore(ByVal MapLayer As MapLayer) As RadPropertyStore
        Try
            MapLayerPropertyStore = New RadPropertyStore
            ' GroupId is the group value stored on the layer, shown next to the layer's own
            ' LayerId.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "GroupId", MapLayer.GroupId, "", "01. General"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "LayerId", MapLayer.LayerId, "", "01. General"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "Sequence", MapLayer.Sequence, "", "01. General"))
            ' Sequence and DisplaySequence are separate integer items, so the grid can hold two
            ' independent orderings for one layer.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "DisplaySequence", MapLayer.DisplaySequence, "", "01. General"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "LayerName", MapLayer.LayerName, "", "01. General"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "DisplayName", MapLayer.DisplayName, "", "01. General"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "Description", MapLayer.Description, "", "01. General"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "Epsg", MapLayer.Epsg, "", "01. General"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Visible", MapLayer.Visible, "", "01. General"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Queryable", MapLayer.Queryable, "", "01. General"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Editable", MapLayer.Editable, "", "01. General"))
            ' MinVisible and MaxVisible are integers copied as they stand; no range check or
            ' ordering between them is applied here.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "MinVisible", MapLayer.MinVisible, "", "01. General"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "MaxVisible", MapLayer.MaxVisible, "", "01. General"))
            ' Opacity is declared as Single, so the grid accepts fractional values for it.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Single), "Opacity", MapLayer.Opacity, "", "01. General"))
            ' The DataSource items hold the layer's ConnectionType, Filename, Url, SQL and the
            ' names of the columns holding coordinates, values and geometry text, all edited as
            ' free text.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "ConnectionType", MapLayer.ConnectionType, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "Filename", MapLayer.Filename, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "Url", MapLayer.Url, "", "02. DataSource"))
            ' Declaring the enum type Map.ShapeTypeDef lets the grid offer that enum's named
            ' values instead of free text.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Map.ShapeTypeDef), "ShapeType", MapLayer.ShapeType, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "DBId", MapLayer.DBId, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "Connect", MapLayer.Connect, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "SQL", MapLayer.SQL, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "EpsgColumn", MapLayer.EpsgColumn, "", "02. DataSource"))
            ' The coordinate column names come in three sets: X/Y/Z, X1/Y1/Z1 and X2/Y2/Z2, each
            ' an independent text item.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "XColumn", MapLayer.XColumn, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "YColumn", MapLayer.YColumn, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "ZColumn", MapLayer.ZColumn, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "X1Column", MapLayer.X1Column, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "Y1Column", MapLayer.Y1Column, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "Z1Column", MapLayer.Z1Column, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "X2Column", MapLayer.X2Column, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "Y2Column", MapLayer.Y2Column, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "Z2Column", MapLayer.Z2Column, "", "02. DataSource"))
            ' ZScale, Radius and ValueScale are Doubles, the only numeric items in the DataSource
            ' category apart from the ids.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Double), "ZScale", MapLayer.ZScale, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Double), "Radius", MapLayer.Radius, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "ValueColumn", MapLayer.ValueColumn, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Double), "ValueScale", MapLayer.ValueScale, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "WKTColumn", MapLayer.WKTColumn, "", "02. DataSource"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "FormRelationId", MapLayer.FormRelationId, "", "02. DataSource"))
            ' Each of the point, line, fill and outline colours has a matching "Column" text item
            ' next to the fixed Color item, so both settings are shown together.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "Marker", MapLayer.Marker, "", "03. Style"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Color), "PointColor", MapLayer.PointColor, "", "03. Style"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "PointColorColumn", MapLayer.PointColorColumn, "", "03. Style"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Single), "PointSize", MapLayer.PointSize, "", "03. Style"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Color), "LineColor", MapLayer.LineColor, "", "03. Style"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "LineColorColumn", MapLayer.LineColorColumn, "", "03. Style"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Single), "LineWidth", MapLayer.LineWidth, "", "03. Style"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Color), "FillColor", MapLayer.FillColor, "", "03. Style"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "FillColorColumn", MapLayer.FillColorColumn, "", "03. Style"))
            ' EnableOutline is shown next to OutlineColor and OutlineWidth; the builder copies all
            ' three regardless of the flag's value.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "EnableOutline", MapLayer.EnableOutline, "", "03. Style"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Color), "OutlineColor", MapLayer.OutlineColor, "", "03. Style"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "OutlineColorColumn", MapLayer.OutlineColorColumn, "", "03. Style"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Single), "OutlineWidth", MapLayer.OutlineWidth, "", "03. Style"))
            ' The item is named "Palette" though it holds MapLayer.PaletteId, so code that reads
            ' values back from the grid by name must look for "Palette".
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "Palette", MapLayer.PaletteId, "", "03. Style"))
            ' Label settings use the "05. Label" category; there is no "04." category in this
            ' store.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "LabelColumn", MapLayer.LabelColumn, "", "05. Label"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "LabelMask", MapLayer.LabelMask, "", "05. Label"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "LabelMinScale", MapLayer.LabelMinScale, "", "05. Label"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "LabelMaxScale", MapLayer.LabelMaxScale, "", "05. Label"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "LabelOffset", MapLayer.LabelOffset, "", "05. Label"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Font), "LabelFont", MapLayer.LabelFont, "", "05. Label"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "LabelAllowOverlap", MapLayer.LabelAllowOverlap, "", "05. Label"))
            ' LabelPosition is declared with the enum type MapLayer.Anchor, so it is edited by
            ' choosing a named value.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(MapLayer.Anchor), "LabelPosition", MapLayer.LabelPosition, "", "05. Label"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Color), "LabelForeColor", MapLayer.LabelForeColor, "", "05. Label"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Color), "LabelBackColor", MapLayer.LabelBackColor, "", "05. Label"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "LabelHalo", MapLayer.LabelHalo, "", "05. Label"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "LabelActive", MapLayer.LabelActive, "", "05. Label"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLegend", MapLayer.DisplayLegend, "", "06. Legend"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Font), "LegendFont", MapLayer.LegendFont, "", "06. Legend"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Color), "LegendForeColor", MapLayer.LegendForeColor, "", "06. Legend"))
            ' The Categories group collects the layer-level category settings; the individual
            ' category records get their own store from MapCategoryPropertyStore.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "CategoryActive", MapLayer.CategoryActive, "", "07. Categories"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "CategoryMask", MapLayer.CategoryMask, "", "07. Categories"))
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "CategoryLegendMask", MapLayer.CategoryLegendMask, "", "07. Categories"))
            ' CategoryType uses the enum type Map.MapCategoryTypeDef for the same reason as
            ' ShapeType.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(Map.MapCategoryTypeDef), "CategoryType", MapLayer.CategoryType, "", "07. Categories"))
            ' CategoryMaxItems is declared as String, so the grid treats it as text.
            MapLayerPropertyStore.Add(New PropertyStoreItem(GetType(String), "CategoryMaxItems", MapLayer.CategoryMaxItems, "", "07. Categories"))
            ' Reached only after every item above has been added, so the text box is cleared only
            ' when the full store exists.
            RadTextBox.Text = ""
        Catch ex As Exception
            ' On failure the user sees the exception and the caller receives Nothing instead of a
            ' store with some items missing.
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the grid store for a single MapCategory, with every item in the one category "01.
    ''' General", so the grid shows them as a single flat group.
    ''' </summary>
    Private Function MapCategoryPropertyStore(ByVal MapCategory As MapCategory) As RadPropertyStore
        Try
            MapCategoryPropertyStore = New RadPropertyStore
            ' LayerId is the layer value stored on the category, shown beside the category's own
            ' CategoryId.
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "LayerId", MapCategory.LayerId, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "CategoryId", MapCategory.CategoryId, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "Sequence", MapCategory.Sequence, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(String), "Category", MapCategory.Category, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(String), "Description", MapCategory.Description, "", "01. General"))
            ' "v" is declared as String, while "v1" and "v2" are declared as Double.
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(String), "v", MapCategory.v, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Double), "v1", MapCategory.v1, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Double), "v2", MapCategory.v2, "", "01. General"))
            ' MinScale and MaxScale are integers copied as they stand; no check relates them to
            ' each other.
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "MinScale", MapCategory.MinScale, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "MaxScale", MapCategory.MaxScale, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(String), "Marker", MapCategory.Marker, "", "01. General"))
            ' The style items mirror the layer's fixed style values (marker, point, line, fill and
            ' outline) but without the per-column colour names the layer store has.
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Color), "PointColor", MapCategory.PointColor, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Single), "PointSize", MapCategory.PointSize, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Color), "LineColor", MapCategory.LineColor, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Single), "LineWidth", MapCategory.LineWidth, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Color), "FillColor", MapCategory.FillColor, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "EnableOutline", MapCategory.EnableOutline, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Color), "OutlineColor", MapCategory.OutlineColor, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Single), "OutlineWidth", MapCategory.OutlineWidth, "", "01. General"))
            ' Count is an integer item in the grid; this builder only displays the category's
            ' stored value and does not compute it.
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "Count", MapCategory.Count, "", "01. General"))
            ' Active and Visible are separate Boolean items, so a category can hold different
            ' values for the two.
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Active", MapCategory.Active, "", "01. General"))
            MapCategoryPropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Visible", MapCategory.Visible, "", "01. General"))
            ' Cleared only on success, as in the other builders.
            RadTextBox.Text = ""
        Catch ex As Exception
            ' Shows the error and returns Nothing, leaving the caller without a category store.
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the grid store for a MapShortcut: its identity under "01. General" and a stored
    ''' extent under "02. Extent".
    ''' </summary>
    Private Function MapShortcutPropertyStore(ByVal MapShortcut As MapShortcut) As RadPropertyStore
        Try
            MapShortcutPropertyStore = New RadPropertyStore
            ' MapId is the map value stored on the shortcut, shown beside the shortcut's own
            ' ShortcutId.
            MapShortcutPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "MapId", MapShortcut.MapId, "", "01. General"))
            MapShortcutPropertyStore.Add(New PropertyStoreItem(GetType(Guid), "ShortcutId", MapShortcut.ShortcutId, "", "01. General"))
            MapShortcutPropertyStore.Add(New PropertyStoreItem(GetType(String), "Shortcut", MapShortcut.Shortcut, "", "01. General"))
            MapShortcutPropertyStore.Add(New PropertyStoreItem(GetType(String), "Description", MapShortcut.Description, "", "01. General"))
            ' Unlike the map store, where Epsg sits in General, the shortcut places its Epsg with
            ' the extent, keeping the code next to the four coordinates it is shown with.
            MapShortcutPropertyStore.Add(New PropertyStoreItem(GetType(Integer), "Epsg", MapShortcut.Epsg, "", "02. Extent"))
            ' The extent corners are copied as Doubles with no check that minimums lie below
            ' maximums.
            MapShortcutPropertyStore.Add(New PropertyStoreItem(GetType(Double), "MinX", MapShortcut.MinX, "", "02. Extent"))
            MapShortcutPropertyStore.Add(New PropertyStoreItem(GetType(Double), "MinY", MapShortcut.MinY, "", "02. Extent"))
            MapShortcutPropertyStore.Add(New PropertyStoreItem(GetType(Double), "MaxX", MapShortcut.MaxX, "", "02. Extent"))
            MapShortcutPropertyStore.Add(New PropertyStoreItem(GetType(Double), "MaxY", MapShortcut.MaxY, "", "02. Extent"))
            ' Cleared only once all nine items have been added.
            RadTextBox.Text = ""
        Catch ex As Exception
            ' Shows the error and returns Nothing, discarding the partial store for the shortcut.
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

End Class
