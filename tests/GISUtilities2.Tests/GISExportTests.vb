' Exports point rows to a Shape or Tab GIS file, reads the file back with OGR and checks both the
' file and the log. NewGIS builds a GISList without running its constructor and sets only the
' settings, dataset tables and single projection that export uses. It then adds a GIS with one
' point definition over three rows, one of them at 0,0. Each test gets its own temporary directory
' as WrkPath, created in the constructor and deleted in Dispose. Message boxes are checked through
' MessageBoxes.Shown, which Watch empties.
Imports System.IO
Imports System.Runtime.Serialization
Imports GISUtilities2
Imports OSGeo.OGR
Imports ProjectionUtilities
Imports SystemUtilities2
Imports Xunit

''' <summary>
''' A GIS holds definitions; Execute writes each definition's rows (DTab) as a GIS file in the GIS's
''' format and logs the rows it cannot place to WrkPath\(GIS)_Log.htm.
''' </summary>
Public Class GISExportTests
    Implements IDisposable

    ''' <summary>
    ''' This is an instance field, and xUnit creates a new instance for each test, so each test
    ''' writes to its own directory.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "GISExportTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Dir)
        MessageBoxes.Watch()
    End Sub

    ''' <summary>
    ''' Deletes the directory recursively, including the exported files and the log.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>
    ''' Projection text for EPSG 25832; the .prj check looks for its "UTM zone 32N".
    ''' </summary>
    Private Const WktUtm32 As String = "PROJCS[""ETRS89 / UTM zone 32N"",GEOGCS[""ETRS89"",DATUM[""European_Terrestrial_Reference_System_1989"",SPHEROID[""GRS 1980"",6378137,298.257222101]],PRIMEM[""Greenwich"",0],UNIT[""degree"",0.0174532925199433]],PROJECTION[""Transverse_Mercator""],PARAMETER[""latitude_of_origin"",0],PARAMETER[""central_meridian"",9],PARAMETER[""scale_factor"",0.9996],PARAMETER[""false_easting"",500000],PARAMETER[""false_northing"",0],UNIT[""metre"",1],AUTHORITY[""EPSG"",""25832""]]"

    ''' <summary>
    ''' The list as GISList.New leaves it after reading the GIS tables and the projections (no
    ''' database here): the tables have the columns that GIS and GISDefinition write.
    ''' </summary>
    Private Function NewGIS(Format As GIS.FormatTypeDef) As GIS
        ' GetUninitializedObject runs no constructor or field initializers, so every member not
        ' assigned below stays Nothing.
        Dim List As GISList = CType(FormatterServices.GetUninitializedObject(GetType(GISList)), GISList)
        List.Sys = New sysDefinition With {.WrkPath = Dir}
        List.GISDataSet = New GISDataSet
        List.GISDataSet.GISDataTab = New DataTable("GIS")
        For Each Name In {"GISId", "GIS", "GISGroup", "DBFormat", "DBName", "GISFormat"}
            List.GISDataSet.GISDataTab.Columns.Add(Name, GetType(Object))
        Next
        List.GISDataSet.GISDefinitionsDataTab = New DataTable("GISDefinitions")
        ' Each public GISDefinition field named with a leading "_" gives a column named without
        ' it.
        For Each Field In GetType(GISDefinition).GetFields().Where(Function(F) F.Name.StartsWith("_"))
            List.GISDataSet.GISDefinitionsDataTab.Columns.Add(Field.Name.Substring(1), GetType(Object))
        Next
        List.ProjectionList = CType(FormatterServices.GetUninitializedObject(GetType(ProjectionList)), ProjectionList)
        List.ProjectionList.Projections = New List(Of Projection) From {
            New Projection(25832, "UTM32 ETRS89") With {.WKT = WktUtm32, .Proj4 = "+proj=utm +zone=32 +ellps=GRS80 +units=m +no_defs"}}

        ' With Tab the file is wells.tab, otherwise wells.shp; input and output both use EPSG
        ' 25832.
        Dim GIS As New GIS(List, "GG20") With {.GIS = "Wells", .GISFormat = Format}
        Dim Definition As New GISDefinition(GIS) With {
            .ShapeType = GIS.ShapeTypeDef.Point, .XColumn = "X", .YColumn = "Y", .InEpsg = 25832, .OutEpsg = 25832,
            .Table = "Wells", .GISFile = Path.Combine(Dir, If(Format = GIS.FormatTypeDef.Tab, "wells.tab", "wells.shp"))}
        ' The title of a row joins its first five columns.
        Definition.DTab = New DataTable
        Definition.DTab.Columns.Add("WellNo", GetType(Integer))
        Definition.DTab.Columns.Add("Name", GetType(String))
        Definition.DTab.Columns.Add("X", GetType(Double))
        Definition.DTab.Columns.Add("Y", GetType(Double))
        Definition.DTab.Columns.Add("Depth", GetType(Double))
        Definition.DTab.Rows.Add(1, "North", 500000.0, 6200000.0, 12.5)
        ' This row at 0,0 is the one Execute must leave out and log.
        Definition.DTab.Rows.Add(2, "NoCoordinates", 0.0, 0.0, 3.0)
        Definition.DTab.Rows.Add(3, "South", 510000.0, 6190000.0, 40.0)
        GIS.GISDefinitions.Add(Definition)
        Return GIS
    End Function

    <Theory>
    <InlineData(GIS.FormatTypeDef.Shape)>
    <InlineData(GIS.FormatTypeDef.Tab)>
    Public Sub PointsAreExportedAndReadBack(Format As GIS.FormatTypeDef)
        Dim GIS As GIS = NewGIS(Format)
        GIS.Execute()
        ' An empty Shown means the export raised no message box.
        Assert.Empty(MessageBoxes.Shown)

        Dim File As String = GIS.GISDefinitions(0).GISFile
        If Format = GIS.FormatTypeDef.Shape Then
            ' Shape names its files .Shp, .Shx and .Dbf, as on Windows where case does not matter; OGR
            ' on Linux looks for lower case.
            For Each Ext In {"Shp", "Shx", "Dbf"}
                ' Only the Shape case writes these three files; the Tab file is opened by the name
                ' it was given.
                IO.File.Move(Path.Combine(Dir, "wells." & Ext), Path.Combine(Dir, "wells." & Ext.ToLower()))
            Next
            Assert.Contains("UTM zone 32N", IO.File.ReadAllText(Path.Combine(Dir, "wells.prj")))
        End If

        Dim Wkt As New List(Of String)
        Dim Names As New List(Of String)
        ' Drivers must be registered before Ogr.Open; the 0 opens the file read-only.
        Ogr.RegisterAll()
        Using Source As DataSource = Ogr.Open(File, 0)
            Dim Layer = Source.GetLayerByIndex(0)
            Layer.ResetReading()
            Dim Feature = Layer.GetNextFeature()
            Do While Feature IsNot Nothing
                Dim Text As String = Nothing
                Feature.GetGeometryRef().ExportToWkt(Text)
                Wkt.Add(Text)
                Names.Add(Feature.GetFieldAsString("Name"))
                Feature = Layer.GetNextFeature()
            Loop
        End Using
        ' The row without coordinates is left out, and the log says so.
        Assert.Contains("POINT (500000 6200000)", Wkt)
        Assert.Contains("POINT (510000 6190000)", Wkt)
        Assert.DoesNotContain(Wkt, Function(W) W.Contains("POINT (0 0)"))
        Assert.Contains("North", Names)
        Assert.Contains("South", Names)
        Assert.DoesNotContain("NoCoordinates", Names)
        ' The log line joins the row's five columns with " - ": 2, NoCoordinates, 0, 0, 3.
        Assert.Contains("2 - NoCoordinates - 0 - 0 - 3    *** Error in coordinates", IO.File.ReadAllText(GIS.LogFile.Name))
    End Sub

    <Fact>
    Public Sub ExistingShapeFileIsKeptUnlessOverwrite()
        ' A file named wells.shp already exists before the first export, holding "old".
        Dim GIS As GIS = NewGIS(GIS.FormatTypeDef.Shape)
        IO.File.WriteAllText(Path.Combine(Dir, "wells.shp"), "old")
        GIS.Execute()
        Assert.Contains("Cannot create file, because a file with this name already exist", MessageBoxes.Shown)
        Assert.Equal("old", IO.File.ReadAllText(Path.Combine(Dir, "wells.shp")))

        ' Watch empties Shown, so the next assertion only sees messages from the second Execute.
        MessageBoxes.Watch()
        ' With Overwrite set, the same export replaces the existing file instead of stopping.
        GIS.GISDefinitions(0).Overwrite = True
        GIS.Execute()
        Assert.Empty(MessageBoxes.Shown)
        Assert.NotEqual("old", IO.File.ReadAllText(Path.Combine(Dir, "wells.shp")))
    End Sub

End Class
