' Moves a map layer's settings between the layer's properties and a row of a project data table.
' Load reads each column into its property through nz, paired with a per-column default. It then
' looks up the projection and database objects from the ids it just read, and builds one
' MapCategory per child row. UpdateRow writes the properties back to the layer's own DataRow,
' storing colors as ARGB integers and fonts as strings. Both methods catch any exception and show
' it in a message box instead of passing it on.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ComponentModel
Imports SharpMap.Extensions.Layers
Imports SharpMap.Data.Providers
Imports SharpMap.Layers
Imports SharpMap.Rendering.Thematics
Imports SharpMap.Styles

Imports GeoAPI.Geometries
Imports NetTopologySuite.Geometries

Imports System.Drawing

Imports Utilities
Imports SystemUtilities2
Imports MetaDataUtilities2
Imports MarkerUtilities.MarkerClass
Imports LegendUtilities
Imports System.Data.SqlClient
Imports BruTile.Cache
Imports SharpMap.Utilities

Partial Public Class MapLayer

  ''' <summary>
  ''' The parameter shadows the class's DataRow member inside this method, so every read here comes
  ''' from the row passed in.
  ''' </summary>
  Public Sub Load(ByVal DataRow As DataRow)
    'this code is there to account for a change in attribute order
    'note that when a change is made the attributes have to
    'be added to the end of the list
    'that's the reason for having the data table stored in
    'the project with the same attribute order as was initially created
    Try

      ' Each property takes the stored value through nz with the default beside it; numbers mostly
      ' default to -999, text to an empty string and ids to Guid.Empty.
      GroupId = nz(DataRow("GroupId"), Guid.Empty)
      LayerId = nz(DataRow("LayerId"), Guid.Empty)
      Sequence = nz(DataRow("Sequence"), 0)
      DisplaySequence = nz(DataRow("DisplaySequence"), 0)
      LayerName = nz(DataRow("LayerName"), "")
      DisplayName = nz(DataRow("DisplayName"), "")
      Description = nz(DataRow("Description"), "")
      ConnectionType = nz(DataRow("ConnectionType"), "")
      Filename = nz(DataRow("Filename"), "")
      Url = nz(DataRow("Url"), "")
      ShapeType = nz(DataRow("ShapeType"), -999)
      Epsg = nz(DataRow("Epsg"), -999)
      ' This must come after Epsg is read, because the projection is searched in
      ' Map.MapProjections with a FindByEpsg predicate built from that code.
      MapProjection = Map.MapProjections.Find(MapProjection.FindByEpsg(Epsg))
      DBId = nz(DataRow("DBId"), Guid.Empty)
      ' DB is resolved only when Map.DBList exists; otherwise DB keeps whatever it held before,
      ' and only DBId changes.
      If Not IsNothing(Map.DBList) Then DB = Map.DBList.Find(DB.FindByDBID(DBId))
      Connect = nz(DataRow("Connect"), "")
      SQL = nz(DataRow("SQL"), "")
      EpsgColumn = nz(DataRow("EpsgColumn"), "")
      XColumn = nz(DataRow("XColumn"), "")
      YColumn = nz(DataRow("YColumn"), "")
      ZColumn = nz(DataRow("ZColumn"), "")
      X1Column = nz(DataRow("X1Column"), "")
      Y1Column = nz(DataRow("Y1Column"), "")
      Z1Column = nz(DataRow("Z1Column"), "")
      X2Column = nz(DataRow("X2Column"), "")
      Y2Column = nz(DataRow("Y2Column"), "")
      Z2Column = nz(DataRow("Z2Column"), "")
      ZScale = nz(DataRow("ZScale"), -999)
      Radius = nz(DataRow("Radius"), -999)
      ValueColumn = nz(DataRow("ValueColumn"), "")
      ValueScale = nz(DataRow("ValueScale"), -999)
      WKTColumn = nz(DataRow("WKTColumn"), "")
      FormRelationId = nz(DataRow("FormRelationId"), Guid.Empty)
      Visible = nz(DataRow("Visible"), True)
      Queryable = nz(DataRow("Queryable"), False)
      Editable = nz(DataRow("Editable"), False)
      MinVisible = nz(DataRow("MinVisible"), -999)
      MaxVisible = nz(DataRow("MaxVisible"), -999)
      Opacity = nz(DataRow("Opacity"), 1)
      Marker = nz(DataRow("Marker"), "Circle")
      ' Colors are stored as ARGB integers. The default Color.Red.ToArgb is -65536 (&HFFFF0000),
      ' which FromArgb turns back into opaque red.
      PointColor = Color.FromArgb(nz(DataRow("PointColor"), Color.Red.ToArgb))
      PointColorColumn = nz(DataRow("PointColorColumn"), "")
      PointSize = nz(DataRow("PointSize"), 9)
      LineColor = Color.FromArgb(nz(DataRow("LineColor"), Color.Red.ToArgb))
      LineColorColumn = nz(DataRow("LineColorColumn"), "")
      LineWidth = nz(DataRow("LineWidth"), 2)
      FillColor = Color.FromArgb(nz(DataRow("FillColor"), Color.Red.ToArgb))
      FillColorColumn = nz(DataRow("FillColorColumn"), "")
      EnableOutline = nz(DataRow("EnableOutline"), False)
      OutlineColor = Color.FromArgb(nz(DataRow("OutlineColor"), Color.Red.ToArgb))
      OutlineColorColumn = nz(DataRow("OutlineColorColumn"), "")
      OutlineWidth = nz(DataRow("OutlineWidth"), 2)
      PaletteId = nz(DataRow("PaletteId"), Guid.Empty)
      LabelColumn = nz(DataRow("LabelColumn"), "")
      LabelMask = nz(DataRow("LabelMask"), "")
      LabelMinScale = nz(DataRow("LabelMinScale"), -999)
      LabelMaxScale = nz(DataRow("LabelMaxScale"), -999)
      LabelOffset = nz(DataRow("LabelOffset"), -999)
      ' GetFont rebuilds the font from its stored string, the counterpart of SetFont in UpdateRow.
      LabelFont = GetFont(nz(DataRow("LabelFont"), ""))
      LabelAllowOverlap = nz(DataRow("LabelAllowOverlap"), False)
      LabelPosition = nz(DataRow("LabelPosition"), -999)
      LabelForeColor = Color.FromArgb(nz(DataRow("LabelForeColor"), Color.Blue.ToArgb))
      LabelBackColor = Color.FromArgb(nz(DataRow("LabelBackColor"), Color.White.ToArgb))
      LabelHalo = nz(DataRow("LabelHalo"), False)
      LabelActive = nz(DataRow("LabelActive"), False)
      DisplayLegend = nz(DataRow("DisplayLegend"), True)
      LegendFont = GetFont(nz(DataRow("LegendFont"), ""))
      LegendForeColor = Color.FromArgb(nz(DataRow("LegendForeColor"), Color.Black.ToArgb))
      CategoryActive = nz(DataRow("CategoryActive"), False)
      CategoryMask = nz(DataRow("CategoryMask"), "")
      CategoryLegendMask = nz(DataRow("CategoryLegendMask"), "")
      CategoryType = nz(DataRow("CategoryType"), Map.MapCategoryTypeDef.Undefined)
      CategoryMaxItems = nz(DataRow("CategoryMaxItems"), -999) 'error tolerant for now
      ProjectId = nz(DataRow("ProjectId"), Guid.Empty)

      ' GetChildRows follows the DataSet relation named MapCategories, so the row must belong to a
      ' DataSet that defines it, or the call throws into the catch below. Each child row becomes a
      ' MapCategory owned by this layer. Categories are appended without clearing the collection,
      ' so loading the same layer twice adds them again.
      Dim DataRows As DataRow() = DataRow.GetChildRows("MapCategories")
      For Each DR As DataRow In DataRows
        MapCategories.Add(New MapCategory(Me, DR))
      Next

    Catch ex As Exception
      ' A failure stops the remaining assignments and leaves earlier ones in place. The method
      ' still returns normally, so callers cannot tell a partial load from a full one.
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Writes to the layer's own DataRow member, which must already point at a row holding all these
  ''' columns. Only the ids are stored for the projection and database, and categories are not
  ''' written here.
  ''' </summary>
  Public Sub UpdateRow()

    Try
      ' The values paired with nulv do not all match Load's defaults; for example, Sequence
      ' defaults to 0 when loaded but is paired with -999 here.
      DataRow("GroupId") = nulv(GroupId, Guid.Empty)
      DataRow("LayerId") = nulv(LayerId, Guid.Empty)
      DataRow("Sequence") = nulv(Sequence, -999)
      DataRow("DisplaySequence") = nulv(DisplaySequence, -999)
      DataRow("LayerName") = nulv(LayerName, "")
      DataRow("DisplayName") = nulv(DisplayName, "")
      DataRow("Description") = nulv(Description, "")
      DataRow("ConnectionType") = nulv(ConnectionType, "")
      DataRow("Filename") = nulv(Filename, "")
      DataRow("Url") = nulv(Url, "")
      DataRow("ShapeType") = nulv(ShapeType, -999)
      DataRow("Epsg") = nulv(Epsg, -999)
      DataRow("DBId") = nulv(DBId, Guid.Empty)
      DataRow("Connect") = nulv(Connect, "")
      DataRow("SQL") = nulv(SQL, "")
      DataRow("EpsgColumn") = nulv(EpsgColumn, "")
      DataRow("XColumn") = nulv(XColumn, "")
      DataRow("YColumn") = nulv(YColumn, "")
      DataRow("ZColumn") = nulv(ZColumn, "")
      DataRow("X1Column") = nulv(X1Column, "")
      DataRow("Y1Column") = nulv(Y1Column, "")
      DataRow("Z1Column") = nulv(Z1Column, "")
      DataRow("X2Column") = nulv(X2Column, "")
      DataRow("Y2Column") = nulv(Y2Column, "")
      DataRow("Z2Column") = nulv(Z2Column, "")
      DataRow("ZScale") = nulv(ZScale, -999)
      DataRow("Radius") = nulv(Radius, -999)
      DataRow("ValueColumn") = nulv(ValueColumn, "")
      DataRow("ValueScale") = nulv(ValueScale, -999)
      DataRow("WKTColumn") = nulv(WKTColumn, "")
      DataRow("FormRelationId") = nulv(FormRelationId, Guid.Empty)
      ' Booleans, colors and the category type are written directly, without nulv.
      DataRow("Visible") = Visible
      DataRow("Queryable") = Queryable
      DataRow("Editable") = Editable
      DataRow("MinVisible") = nulv(MinVisible, -999)
      DataRow("MaxVisible") = nulv(MaxVisible, -999)
      DataRow("Opacity") = CSng(Opacity)
      DataRow("Marker") = nulv(Marker, "")
      ' ToArgb packs alpha and RGB into one Integer, so opaque red is stored as -65536 and
      ' FromArgb in Load restores it exactly.
      DataRow("PointColor") = PointColor.ToArgb
      DataRow("PointColorColumn") = nulv(PointColorColumn, "")
      DataRow("PointSize") = nulv(PointSize, -999)
      DataRow("LineColor") = LineColor.ToArgb
      DataRow("LineColorColumn") = nulv(LineColorColumn, "")
      DataRow("LineWidth") = nulv(LineWidth, -999)
      DataRow("FillColor") = FillColor.ToArgb
      DataRow("FillColorColumn") = nulv(FillColorColumn, "")
      DataRow("EnableOutline") = EnableOutline
      DataRow("OutlineColor") = OutlineColor.ToArgb
      DataRow("OutlineColorColumn") = nulv(OutlineColorColumn, "")
      DataRow("OutlineWidth") = nulv(OutlineWidth, -999)
      DataRow("PaletteId") = nulv(PaletteId, Guid.Empty)
      DataRow("LabelColumn") = nulv(LabelColumn, "")
      DataRow("LabelMask") = nulv(LabelMask, "")
      DataRow("LabelMinScale") = nulv(LabelMinScale, -999)
      DataRow("LabelMaxScale") = nulv(LabelMaxScale, -999)
      DataRow("LabelOffset") = nulv(LabelOffset, -999)
      ' SetFont produces the string form that GetFont reads back in Load.
      DataRow("LabelFont") = SetFont(LabelFont)
      DataRow("LabelAllowOverlap") = LabelAllowOverlap
      DataRow("LabelPosition") = nulv(LabelPosition, -999)
      DataRow("LabelForeColor") = LabelForeColor.ToArgb
      DataRow("LabelBackColor") = LabelBackColor.ToArgb
      DataRow("LabelHalo") = LabelHalo
      DataRow("LabelActive") = LabelActive
      DataRow("DisplayLegend") = DisplayLegend
      DataRow("LegendFont") = SetFont(LegendFont)
      DataRow("LegendForeColor") = LegendForeColor.ToArgb
      DataRow("CategoryActive") = CategoryActive
      DataRow("CategoryMask") = nulv(CategoryMask, "")
      DataRow("CategoryLegendMask") = nulv(CategoryLegendMask, "")
      DataRow("CategoryType") = CategoryType
      ' Here CategoryMaxItems is paired with 5, while Load pairs it with -999.
      DataRow("CategoryMaxItems") = nulv(CategoryMaxItems, 5)
      DataRow("ProjectId") = nulv(ProjectId, Guid.Empty)

    Catch ex As Exception
      ' As in Load, a failure leaves the columns written so far changed and the rest holding their
      ' previous values.
      MsgBox(ex.ToString)
    End Try
  End Sub

End Class
