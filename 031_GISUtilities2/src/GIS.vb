' Holds one GIS export setup both as fields and as a row of GISDataTab, kept in step by Load (row
' to fields) and UpdateRow (fields to row). Loading also builds a GISDefinition for each child row
' reached through the GISDefinitions relation. Execute opens a log, prepares the OGR driver for
' Tab, then has each definition create its layer in list order.
Option Compare Text

Imports OSGeo.OGR
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Utilities
Imports LogUtilities

''' <summary>
''' One GIS export of a database format: its row in GISDataTab, its definitions (the child rows
''' through the "GISDefinitions" relation) and the export that writes each definition's layer.
''' </summary>
Public Class GIS

  ''' <summary>
  ''' Members without a value number from 0 in declaration order; Shp and GoogleEarth_KML equal
  ''' Shape and Kml. GISFormat is stored in the row, so reordering members changes how saved rows
  ''' read back.
  ''' </summary>
  Public Enum FormatTypeDef
    Shape
    Kml
    Tab
    Geojson
    GeoGIS_2020
    GeoGIS_2020_WKT
    Shp = Shape
    GoogleEarth_KML = Kml
  End Enum

  ''' <summary>The program a GIS export is meant for (the exporter's GISApplication list).</summary>
  Public Enum ApplicationTypeDef
    Custom
    GeoGIS
    GoogleEarth
    MapInfo
    QGIS
    ArcGIS
    JUPITER
  End Enum

  ''' <summary>How a definition's categories are formed; GISDefinition.CategoryType holds 1 to 3.</summary>
  Public Enum CategoryTypeDef
    None = 0
    Individual = 1
    GetCategoriesRangeEqualInterval = 2
    GetCategoriesRangeEqualCount = 3
    Values = Individual
  End Enum

  ''' <summary>
  ''' Implicit values run from 0 in declaration order, and the last three members alias Point,
  ''' Polyline and Polygon, so inserting a member shifts every later value.
  ''' </summary>
  Public Enum ShapeTypeDef
    Point
    Line
    Polyline
    Polygon
    Rectangle
    Circle
    Wkt
    Multipoint
    Arrow
    Arc
    Arc5
    Cylinder
    Sphere
    Box3D
    Poly3D
    Shape
    NotSet
    unknown
    pointz
    pointm
    tin
    Area
    GridPoint
    GridArea
    LineValue
    PolylineValue
    Model
    Multi
    PointType = Point
    PolylineType = Polyline
    PolygonType = Polygon
  End Enum

  Public Enum Position
    TopLeft
    TopCenter
    TopRight
    MiddleLeft
    MiddleCenter
    MiddleRight
    BottomLeft
    BottomCenter
    BottomRight
  End Enum

  Public Property GISId As Guid
  Public Property GIS As String
  Public GISGroup As String
  Public DBFormat As String
  Public DBName As String
  Public GISFormat As FormatTypeDef
  Public GISApplication As ApplicationTypeDef

  Public GISList As GISList
  Public GISDataSet As GISDataSet
  Public Sys As sysDefinition
  Public DB As DB
  Public DataRow As DataRow
  Public GISDefinitions As New List(Of GISDefinition)

  Public ParentForm As Object
  ''' <summary>MapInfo's application object when the program drives MapInfo; Nothing otherwise.</summary>
  Public MapInfo As Object
  Public LogFile As LogFile
  ''' <summary>The OGR driver of the TAB export (MapInfo File).</summary>
  Public Driver As Driver

  ''' <summary>
  ''' UpdateRow fills the row before Rows.Add, so it enters GISDataTab already carrying the new
  ''' GISId and the title "New GIS"; no definitions exist yet.
  ''' </summary>
  Public Sub New(ByVal GISList As GISList, ByVal DBFormat As String)
    Me.GISList = GISList
    GISDataSet = GISList.GISDataSet
    Sys = GISList.Sys
    Me.DBFormat = DBFormat
    DataRow = GISDataSet.GISDataTab.NewRow
    GISId = Guid.NewGuid
    GIS = "New GIS"
    UpdateRow()
    GISDataSet.GISDataTab.Rows.Add(DataRow)
  End Sub

  Public Sub New(ByVal GISList As GISList, ByVal DataRow As DataRow)
    Me.GISList = GISList
    GISDataSet = GISList.GISDataSet
    Sys = GISList.Sys
    Me.DataRow = DataRow
    Load(DataRow)
  End Sub

  Public Sub Load(ByVal DataRow As DataRow)
    Try
      ' Columns are read through nz with a fallback, so a null GISFormat loads as Shape; after an
      ' exception, fields read before it keep their new values.
      GISId = nz(DataRow("GISId"), Guid.Empty)
      GIS = nz(DataRow("GIS"), "")
      GISGroup = nz(DataRow("GISGroup"), "")
      DBFormat = nz(DataRow("DBFormat"), "")
      DBName = nz(DataRow("DBName"), "")
      GISFormat = nz(DataRow("GISFormat"), FormatTypeDef.Shape)
      ' The list is appended to, not cleared, and each definition gets this object as its parent.
      For Each DefinitionRow As DataRow In DataRow.GetChildRows("GISDefinitions")
        GISDefinitions.Add(New GISDefinition(Me, DefinitionRow))
      Next
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub UpdateRow()
    Try
      DataRow("GISId") = nulv(GISId, Guid.Empty)
      DataRow("GIS") = nulv(GIS, "")
      DataRow("GISGroup") = nulv(GISGroup, "")
      DataRow("DBFormat") = nulv(DBFormat, "")
      DataRow("DBName") = nulv(DBName, "")
      DataRow("GISFormat") = GISFormat
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' UpdateRow runs first so the data set saves the current field values.
  ''' </summary>
  Public Sub Save()
    UpdateRow()
    GISDataSet.Save(ParentForm)
  End Sub

  Public Shared Function FindByGISId(ByVal GISId As Guid) As Predicate(Of GIS)
    ' The lambda captures GISId, so the predicate suits List(Of GIS).Find.
    Return Function(GIS As GIS) GIS.GISId = GISId
  End Function

  ''' <summary>
  ''' Writes every definition's layer in GISFormat, logging to WrkPath\(GIS)_Log.htm.
  ''' </summary>
  Public Sub Execute()
    Try
      LogFile = New LogFile(GIS, Sys.WrkPath)
      LogFile.AddHeader("GIS Export " & GIS)
      ' Drivers are registered and the MapInfo File driver fetched once, before any definition
      ' creates its layer.
      If GISFormat = FormatTypeDef.Tab Then
        Ogr.RegisterAll()
        Driver = Ogr.GetDriverByName("MapInfo File")
      End If
      ' The single Try surrounds the loop, so an exception in one definition stops all later ones.
      For Each GISDefinition As GISDefinition In GISDefinitions
        GISDefinition.ParentForm = ParentForm
        LogFile.AddHeader(GISDefinition.Title & ": " & GISDefinition.GISFile)
        GISDefinition.CreateLayer()
      Next
    Catch ex As Exception
      MsgBox(ex.ToString)
    Finally
      ' The check covers a failure inside the LogFile constructor, when there is no log to close.
      If Not IsNothing(LogFile) Then LogFile.Close()
    End Try
  End Sub

End Class
