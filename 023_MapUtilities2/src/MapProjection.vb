' Holds one coordinate reference system entry from the map data set's projections table: its EPSG
' code, labels and text definitions such as Proj4, WKT and the MapInfo and ArcGIS formats. As in
' MapProject, Load copies columns into properties, UpdateRow writes them back, and Save runs
' UpdateRow before saving the data set. CoordinateSystem turns the stored WKT into a ProjNet
' coordinate system. FindByEpsg gives a List.Find predicate for looking an entry up by code.
' Epsg900913 builds a spherical Mercator system on top of a given geographic one.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO

Imports Utilities
Imports SystemUtilities2

Imports ProjNET
Imports ProjNET.CoordinateSystems.Transformations
Imports ProjNET.Converters.WellKnownText
Imports GeoAPI.CoordinateSystems
Imports GeoAPI.CoordinateSystems.Transformations
Imports ProjNet.Converters

Public Class MapProjection
    Public Property Epsg As Integer
    Public Property Projection As String
    Public Property ProjectionGroup As String
    Public Property Description As String
    Public Property Sequence As Integer
    Public Property Label As String
    Public Property Proj4 As String
    Public Property WKT As String
    Public Property MapInfoPrj As String
    Public Property ArcGISPrj As String
    Public Property KMSLabel As String
    Public Property Active As Boolean
    '
    Public Overloads ReadOnly Property Display As String
        Get
            ' Reads the auto-property backing fields directly. For example, group "UTM" and
            ' projection "Zone 32N" give "UTM - Zone 32N".
            Display = _ProjectionGroup & " - " & _Projection
        End Get
    End Property
    '
    Public DataRow As System.Data.DataRow
    ''' <summary>
    ''' Data set that owns the row. Save needs it, and the DataRow-only constructor leaves it
    ''' Nothing.
    ''' </summary>
    Public MapDataSet As MapDataSet
    '
    Public Sub New(MapDataSet As MapDataSet)
        '
        Try
            ' Creates a new entry: the row comes from the projections table, is filled by
            ' UpdateRow from the properties' initial values and is then appended.
            Me.MapDataSet = MapDataSet
            '
            Me.DataRow = Me.MapDataSet.MapProjectionsDataTab.NewRow
            '
            UpdateRow()
            Me.MapDataSet.MapProjectionsDataTab.Rows.Add(DataRow)
            '
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        '
    End Sub
    ''' <summary>
    ''' Binds an existing row and reads it, keeping the data set so that Save can be used later.
    ''' </summary>
    Public Sub New(MapDataSet As MapDataSet, DataRow As System.Data.DataRow)
        Try
            Me.DataRow = DataRow
            Me.MapDataSet = MapDataSet
            '
            Load(Me.DataRow)
            '
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Binds and reads a row without a data set. MapDataSet stays Nothing, so Save on this instance
    ''' throws, and Save does not catch.
    ''' </summary>
    Public Sub New(DataRow As System.Data.DataRow)
        Try
            Me.DataRow = DataRow
            Load(Me.DataRow)
            '
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies each column into its property. Text columns use an empty string and the numeric ones
    ''' -999 as the second nz argument.
    ''' </summary>
    Public Sub Load(DataRow As System.Data.DataRow)
        '
        Try
            Epsg = nz(DataRow("Epsg"), -999)
            Projection = nz(DataRow("Projection"), "")
            ProjectionGroup = nz(DataRow("ProjectionGroup"), "")
            Description = nz(DataRow("Description"), "")
            Sequence = nz(DataRow("Sequence"), -999)
            Label = nz(DataRow("Label"), "")
            Proj4 = nz(DataRow("Proj4"), "")
            WKT = nz(DataRow("WKT"), "")
            MapInfoPrj = nz(DataRow("MapInfoPrj"), "")
            ArcGISPrj = nz(DataRow("ArcGISPrj"), "")
            KMSLabel = nz(DataRow("KMSLabel"), "")
            Active = nz(DataRow("Active"), False)
            '
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        '
    End Sub
    ''' <summary>
    ''' Mirror of Load that writes the properties back through nulv with the same values, except
    ''' Active, which is written directly.
    ''' </summary>
    Public Sub UpdateRow()
        '
        Try
            DataRow("Epsg") = nulv(Epsg, -999)
            DataRow("Projection") = nulv(Projection, "")
            DataRow("ProjectionGroup") = nulv(ProjectionGroup, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("Sequence") = nulv(Sequence, -999)
            DataRow("Label") = nulv(Label, "")
            DataRow("Proj4") = nulv(Proj4, "")
            DataRow("WKT") = nulv(WKT, "")
            DataRow("MapInfoPrj") = nulv(MapInfoPrj, "")
            DataRow("ArcGISPrj") = nulv(ArcGISPrj, "")
            DataRow("KMSLabel") = nulv(KMSLabel, "")
            DataRow("Active") = Active
            '
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        '
    End Sub
    Public Sub Delete()
        '
        Try
            ' DataRow.Delete removes a row still in the Added state at once. Otherwise it only
            ' marks the row Deleted until the table's changes are accepted.
            DataRow.Delete()
            '
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        '
    End Sub
    Public Sub Save()
        '
        UpdateRow()
        MapDataSet.Save()
        '
    End Sub
    '
    Public Function CoordinateSystem() As ICoordinateSystem
        Try
            ' A new factory is created and the WKT parsed on every call. If the factory cannot
            ' parse the WKT, the message box is shown and Nothing is returned, so callers must
            ' test for Nothing.
            Dim crsFactory As New ProjNet.CoordinateSystems.CoordinateSystemFactory()
            CoordinateSystem = crsFactory.CreateFromWkt(WKT)
        Catch ex As Exception
            MsgBox(ex.ToString)
            CoordinateSystem = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Predicate for List.Find that matches entries on Epsg. With duplicate codes, Find returns the
    ''' first match in list order.
    ''' </summary>
    Public Shared Function FindByEpsg(Epsg As Integer) As Predicate(Of MapProjection)
        Return Function(MapProjection) Epsg = MapProjection.Epsg
    End Function
    '
    Public Shared Function Epsg900913(sourceCS As GeoAPI.CoordinateSystems.IGeographicCoordinateSystem) As GeoAPI.CoordinateSystems.IProjectedCoordinateSystem
        '
        Try
            ' Builds a projected system on top of sourceCS, which supplies the datum and angular
            ' unit. The result is Nothing if any factory call throws.
            Dim crsFactory = New ProjNet.CoordinateSystems.CoordinateSystemFactory()
            '
            Dim parametersMercator As List(Of GeoAPI.CoordinateSystems.ProjectionParameter) = New List(Of GeoAPI.CoordinateSystems.ProjectionParameter)
            ' Equal semi-major and semi-minor axes of 6378137 make the Mercator formulas treat the
            ' earth as a sphere of that radius rather than an ellipsoid.
            parametersMercator.Add(New GeoAPI.CoordinateSystems.ProjectionParameter("semi_major", 6378137.0))
            parametersMercator.Add(New GeoAPI.CoordinateSystems.ProjectionParameter("semi_minor", 6378137.0))
            ' Origin at the equator and central meridian 0, with scale 1 and no false offsets, so
            ' projected x and y are both zero at latitude 0, longitude 0.
            parametersMercator.Add(New GeoAPI.CoordinateSystems.ProjectionParameter("latitude_of_origin", 0.0))
            parametersMercator.Add(New GeoAPI.CoordinateSystems.ProjectionParameter("central_meridian", 0.0))
            parametersMercator.Add(New GeoAPI.CoordinateSystems.ProjectionParameter("scale_factor", 1.0))
            parametersMercator.Add(New GeoAPI.CoordinateSystems.ProjectionParameter("false_easting", 0.0))
            parametersMercator.Add(New GeoAPI.CoordinateSystems.ProjectionParameter("false_northing", 0.0))
            '
            Dim projection900913 As GeoAPI.CoordinateSystems.IProjection = crsFactory.CreateProjection("OSM Mercator", "mercator_1sp", parametersMercator)
            '
            Dim crs900913 As GeoAPI.CoordinateSystems.IProjectedCoordinateSystem = crsFactory.CreateProjectedCoordinateSystem("OSM Mercator", sourceCS,
                             projection900913, ProjNet.CoordinateSystems.LinearUnit.Metre,
                             New GeoAPI.CoordinateSystems.AxisInfo("West", GeoAPI.CoordinateSystems.AxisOrientationEnum.West),
                             New GeoAPI.CoordinateSystems.AxisInfo("South", GeoAPI.CoordinateSystems.AxisOrientationEnum.South)
                             )
            '
            Epsg900913 = crs900913
            '
        Catch ex As Exception
            MsgBox(ex.ToString)
            Epsg900913 = Nothing
        End Try
    End Function
End Class
