Option Compare Text

Imports Telerik.WinControls.UI
Imports GISUtilities2
Imports ProjectionUtilities

Partial Public Class FormGISExporter
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Fills the look-up tables and binds the lists of the form: the stored GIS exports, the
    ''' formats, applications and shape types of the GIS class, the columns of DTab, the
    ''' projections, the maps and the style schemas. New calls it while bLoading holds the change
    ''' handlers back; the values are then set by GISId_SelectedValueChanged and SetDefaults.
    ''' </summary>
    Private Sub GISExporterLoad()
        Dim Errorstring As String = ""
        Try
            'GIS List. The GIS of this form is listed also when it is new and not yet saved.
            Dim GISs As New List(Of GIS)(GISList.GISList)
            If Not GISs.Contains(GIS) Then GISs.Add(GIS)
            GISId.DataSource = GISs
            GISId.ValueMember = "GISId"
            GISId.DisplayMember = "GIS"

            'GIS Format. The values keep the enum types of the GIS class, as the handlers set them.
            '"Google Earth" is the text SetDefaults and GISFormat_SelectedIndexChanged test.
            Dim Formats As New List(Of KeyValuePair(Of Object, String))
            Formats.Add(New KeyValuePair(Of Object, String)(GIS.FormatTypeDef.Shape, "Shape"))
            Formats.Add(New KeyValuePair(Of Object, String)(GIS.FormatTypeDef.Kml, "Google Earth"))
            Formats.Add(New KeyValuePair(Of Object, String)(GIS.FormatTypeDef.Tab, "MapInfo"))
            Formats.Add(New KeyValuePair(Of Object, String)(GIS.FormatTypeDef.Geojson, "GeoJSON"))
            Formats.Add(New KeyValuePair(Of Object, String)(GIS.FormatTypeDef.GeoGIS_2020, "GeoGIS 2020"))
            Formats.Add(New KeyValuePair(Of Object, String)(GIS.FormatTypeDef.GeoGIS_2020_WKT, "GeoGIS 2020 WKT"))
            GISFormat.DataSource = Formats
            GISFormat.ValueMember = "Key"
            GISFormat.DisplayMember = "Value"

            'GIS Application
            GISApplication.DataSource = EnumList(GetType(GIS.ApplicationTypeDef))
            GISApplication.ValueMember = "Key"
            GISApplication.DisplayMember = "Value"

            'Shape Type
            ShapeType.DataSource = EnumList(GetType(GIS.ShapeTypeDef))
            ShapeType.ValueMember = "Key"
            ShapeType.DisplayMember = "Value"

            'Columns of the table, with "" as the blank choice.
            Dim Columns As New List(Of String)
            Columns.Add("")
            For Each DCol As DataColumn In DTab.Columns
                Columns.Add(DCol.ColumnName)
            Next
            Columns.Sort()
            For Each List As RadDropDownList In {InProjectionColumn, XColumn, YColumn, ZColumn, WKTColumn, ADRColumn, PostalCodeColumn,
                                                 StartTimeColumn, EndTimeColumn, LabelFields, LinkFields, CategoryColumn,
                                                 PointValueColumn, PointStat1Column, PointStat2Column, PointCFactorColumn, PointTotalLengthColumn,
                                                 LineX1Column, LineY1Column, LineX2Column, LineY2Column,
                                                 PolylineValueColumn, PolylineBreakColumn1, PolylineBreakColumn2, PolylineOffsetColumn1, PolylineOffsetColumn2,
                                                 CircleValueColumnRadius, CircleValueColumnHeight,
                                                 CylinderLevelColumn1, CylinderLevelColumn2, CylinderValueColumn1, CylinderValueColumn2,
                                                 SphereLevelColumn, SphereValueColumn}
                List.DataSource = Columns.ToArray
            Next

            'Projections
            For Each List As RadDropDownList In {InEpsg, OutEpsg}
                List.DataSource = New List(Of Projection)(GISList.Projections)
                List.DisplayMember = "Projection"
                List.ValueMember = "Epsg"
            Next

            'Scales. -1 turns an axis (YScale -1 for node coordinates counted southwards).
            ScaleTab = New DataTable
            ScaleTab.Columns.Add("Scale", GetType(Double))
            For Each Value As Double In {-1, 0.001, 0.01, 0.1, 0.2, 0.5, 1, 2, 5, 10, 100, 1000}
                DBUtilities.dbMisc.AddDataRow(ScaleTab, Value)
            Next
            For Each List As RadDropDownList In {XScale, YScale, ZScale, PointValueScale, CircleValueScaleRadius, CircleValueScaleHeight, CylinderValueScale, SphereValueScale}
                List.DataSource = ScaleTab.Copy
                List.ValueMember = "Scale"
            Next

            'Line and outline widths
            WidthTab = New DataTable
            WidthTab.Columns.Add("Width", GetType(Single))
            For Value As Integer = 1 To 10
                DBUtilities.dbMisc.AddDataRow(WidthTab, Value)
            Next
            For Each List As RadDropDownList In {LineWidth, OutlineWidth}
                List.DataSource = WidthTab.Copy
                List.ValueMember = "Width"
            Next

            'Point sizes
            SymbolScaleTab = New DataTable
            SymbolScaleTab.Columns.Add("Size", GetType(Single))
            For Each Value As Single In {3, 4, 5, 6, 7, 8, 9, 10, 12, 14, 16, 20, 24}
                DBUtilities.dbMisc.AddDataRow(SymbolScaleTab, Value)
            Next
            PointSize.DataSource = SymbolScaleTab
            PointSize.ValueMember = "Size"

            'Markers: ToogleFields fills the rows for the chosen format.
            SymbolTab = New DataTable
            SymbolTab.Columns.Add("Url", GetType(String))
            SymbolTab.Columns.Add("Name", GetType(String))

            'Label Position
            LabelPosition.DataSource = EnumList(GetType(GIS.Position))
            LabelPosition.ValueMember = "Key"
            LabelPosition.DisplayMember = "Value"

            'Data List
            DataListTab = New DataTable
            DataListTab.Columns.Add("DataList", GetType(Integer))
            DataListTab.Columns.Add("Description", GetType(String))
            DBUtilities.dbMisc.AddDataRow(DataListTab, 0, "None")
            DBUtilities.dbMisc.AddDataRow(DataListTab, 1, "All columns")
            DataList.DataSource = DataListTab
            DataList.ValueMember = "DataList"
            DataList.DisplayMember = "Description"

            'Category Type
            CategoryTypeTab = New DataTable
            CategoryTypeTab.Columns.Add("CategoryType", GetType(Integer))
            CategoryTypeTab.Columns.Add("Description", GetType(String))
            DBUtilities.dbMisc.AddDataRow(CategoryTypeTab, GIS.CategoryTypeDef.None, "None")
            DBUtilities.dbMisc.AddDataRow(CategoryTypeTab, GIS.CategoryTypeDef.Individual, "Individual values")
            DBUtilities.dbMisc.AddDataRow(CategoryTypeTab, GIS.CategoryTypeDef.GetCategoriesRangeEqualInterval, "Ranges, equal interval")
            DBUtilities.dbMisc.AddDataRow(CategoryTypeTab, GIS.CategoryTypeDef.GetCategoriesRangeEqualCount, "Ranges, equal count")
            CategoryType.DataSource = CategoryTypeTab
            CategoryType.ValueMember = "CategoryType"
            CategoryType.DisplayMember = "Description"

            'Style schemas
            SchemaId.DataSource = GISList.GISSchemas
            SchemaId.ValueMember = "SchemaId"
            SchemaId.DisplayMember = "Schema"

            'Object type of a WKT column (the geometry filter of WKTType_SelectedIndexChanged)
            WKTTypeTab = New DataTable
            WKTTypeTab.Columns.Add("WKTType", GetType(String))
            WKTTypeTab.Columns.Add("Description", GetType(String))
            DBUtilities.dbMisc.AddDataRow(WKTTypeTab, "POINT", "Point")
            DBUtilities.dbMisc.AddDataRow(WKTTypeTab, "POLYLINE", "Polyline")
            DBUtilities.dbMisc.AddDataRow(WKTTypeTab, "POLYGON", "Polygon")
            WKTType.DataSource = WKTTypeTab
            WKTType.ValueMember = "WKTType"
            WKTType.DisplayMember = "Description"

            'Level types: the KML altitude modes of GISDefinition.
            LevelTypeTab = New DataTable
            LevelTypeTab.Columns.Add("LevelType", GetType(Integer))
            LevelTypeTab.Columns.Add("Description", GetType(String))
            DBUtilities.dbMisc.AddDataRow(LevelTypeTab, 0, "Clamp to ground")
            DBUtilities.dbMisc.AddDataRow(LevelTypeTab, 1, "Absolute")
            DBUtilities.dbMisc.AddDataRow(LevelTypeTab, 2, "Relative to ground")
            For Each List As RadDropDownList In {PointLevelType, LineLevelType, PolylineLevelType, CircleLevelType}
                List.DataSource = LevelTypeTab.Copy
                List.ValueMember = "LevelType"
                List.DisplayMember = "Description"
            Next

            'Line Type: 0 draws the segment, 1 the rectangle on its two corners.
            LineTypeTab = New DataTable
            LineTypeTab.Columns.Add("LineType", GetType(Integer))
            LineTypeTab.Columns.Add("Description", GetType(String))
            DBUtilities.dbMisc.AddDataRow(LineTypeTab, 0, "Line")
            DBUtilities.dbMisc.AddDataRow(LineTypeTab, 1, "Rectangle")
            LineType.DataSource = LineTypeTab
            LineType.ValueMember = "LineType"
            LineType.DisplayMember = "Description"

            'Maps
            Dim MapTab As DataTable = New DBUtilities.dbTable(Sys.ConnectMap, "SELECT * FROM Maps ORDER BY Sequence, MapName", "Maps", False, False, Errorstring, Nothing).DataTable
            MapList.DataSource = MapTab
            MapList.ValueMember = "MapId"
            MapList.DisplayMember = "MapName"

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The values of an enum of the GIS class with their names, for a list bound on Key and Value.
    ''' A value with several names is listed once, under its first name.
    ''' </summary>
    Private Function EnumList(ByVal EnumType As Type) As List(Of KeyValuePair(Of Object, String))
        Dim List As New List(Of KeyValuePair(Of Object, String))
        For Each Value As Object In [Enum].GetValues(EnumType)
            If Not List.Exists(Function(Item) Item.Key.Equals(Value)) Then
                List.Add(New KeyValuePair(Of Object, String)(Value, [Enum].GetName(EnumType, Value)))
            End If
        Next
        Return List
    End Function

End Class
