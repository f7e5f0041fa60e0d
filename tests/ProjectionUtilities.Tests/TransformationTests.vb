' Builds a two-projection list in memory and checks Transformation both ways between geographic
' WGS84 (4326) and UTM 32 ETRS89 (25832), once with KMS labels and once with WKT alone. It also
' covers the case where input and output are the same, and the error texts for projections missing
' from the list or unknown to the geodesy library. Each Transformation takes a list, an output
' code and the temp folder; Transform takes an input code, x, y and z, and returns X, Y, Z and an
' error text.
Imports System.Runtime.Serialization
Imports ProjectionUtilities
Imports Xunit

''' <summary>
''' Transformation takes a coordinate from one projection of the projection list to the list's
''' output projection: through the geodesy library (trlib) when both have a KMS label, else through
''' ProjNet with their WKT.
''' </summary>
Public Class TransformationTests

    Private Const WktWgs84 As String = "GEOGCS[""WGS 84"",DATUM[""WGS_1984"",SPHEROID[""WGS 84"",6378137,298.257223563]],PRIMEM[""Greenwich"",0],UNIT[""degree"",0.0174532925199433],AUTHORITY[""EPSG"",""4326""]]"
    Private Const WktUtm32 As String = "PROJCS[""ETRS89 / UTM zone 32N"",GEOGCS[""ETRS89"",DATUM[""European_Terrestrial_Reference_System_1989"",SPHEROID[""GRS 1980"",6378137,298.257222101]],PRIMEM[""Greenwich"",0],UNIT[""degree"",0.0174532925199433]],PROJECTION[""Transverse_Mercator""],PARAMETER[""latitude_of_origin"",0],PARAMETER[""central_meridian"",9],PARAMETER[""scale_factor"",0.9996],PARAMETER[""false_easting"",500000],PARAMETER[""false_northing"",0],UNIT[""metre"",1],AUTHORITY[""EPSG"",""25832""]]"

    ''' <summary>
    ''' The list as Load leaves it after reading the Projections table (no database here).
    ''' </summary>
    Private Shared Function List(WithKmsLabels As Boolean) As ProjectionList
        ' GetUninitializedObject creates the list without running any constructor, so no database
        ' is touched and every field stays at its default until Projections is set.
        Dim PL As ProjectionList = CType(FormatterServices.GetUninitializedObject(GetType(ProjectionList)), ProjectionList)
        PL.Projections = New List(Of Projection) From {
            New Projection(4326, "WGS84 geographic") With {.WKT = WktWgs84, .KMSLabel = If(WithKmsLabels, "geo_wgs84", "")},
            New Projection(25832, "UTM32 ETRS89") With {.WKT = WktUtm32, .KMSLabel = If(WithKmsLabels, "utm32_etrs89", "")}
        }
        Return PL
    End Function

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub GeographicToUtmAndBack(ThroughTrLib As Boolean)
        Dim X, Y, Z As Double
        Dim ErrMessage As String = ""

        Dim ToUtm As New Transformation(List(ThroughTrLib), 25832, IO.Path.GetTempPath())
        ' Copenhagen (known values within 1 cm), and a point on the zone's central meridian (9 E), where the easting is exactly 500000.
        Assert.True(ToUtm.Transform(4326, 12.5683, 55.6761, 7.0, X, Y, Z, ErrMessage), ErrMessage)
        Assert.Equal(724351.929, X, 0.01)
        Assert.Equal(6175804.022, Y, 0.01)
        Assert.Equal(7.0, Z)
        Assert.True(ToUtm.Transform(4326, 9.0, 56.0, 0, X, Y, Z, ErrMessage), ErrMessage)
        ' On the central meridian 9° E the easting equals the false easting, 500000.
        Assert.Equal(500000.0, X, 0.001)
        Assert.Equal(6206079.587, Y, 0.01)

        Dim ToGeo As New Transformation(List(ThroughTrLib), 4326, IO.Path.GetTempPath())
        ' Transforming the Copenhagen result back recovers the input to within 1e-7 degrees.
        Assert.True(ToGeo.Transform(25832, 724351.929, 6175804.022, 0, X, Y, Z, ErrMessage), ErrMessage)
        Assert.Equal(12.5683, X, 0.0000001)
        Assert.Equal(55.6761, Y, 0.0000001)
    End Sub

    <Fact>
    Public Sub SameProjectionComesBackUnchanged()
        Dim X, Y, Z As Double
        Dim T As New Transformation(List(True), 25832, IO.Path.GetTempPath())
        ' With input and output equal, the values come back as given, even though they are not
        ' real UTM coordinates.
        Assert.True(T.Transform(25832, 1.5, 2.5, 3.5, X, Y, Z))
        Assert.Equal({1.5, 2.5, 3.5}, {X, Y, Z})
    End Sub

    <Fact>
    Public Sub UnknownProjectionIsRefused()
        Dim X, Y, Z As Double
        Dim ErrMessage As String = ""

        Dim T As New Transformation(List(True), 25832, IO.Path.GetTempPath())
        Assert.False(T.Transform(9999, 1, 2, 0, X, Y, Z, ErrMessage))
        Assert.Equal("InProjection undefined", ErrMessage)

        Dim NoOut As New Transformation(List(True), 9999, IO.Path.GetTempPath())
        Assert.False(NoOut.Transform(4326, 1, 2, 0, X, Y, Z, ErrMessage))
        Assert.Equal("OutProjection undefined", ErrMessage)
    End Sub

    <Fact>
    Public Sub LabelThatTheGeodesyLibraryDoesNotKnowFails()
        Dim X, Y, Z As Double
        Dim ErrMessage As String = ""
        Dim PL As ProjectionList = List(True)
        ' The added projection has a label but no WKT; with both labels set the geodesy library is
        ' used, and its failure comes back as "Undefined Error".
        PL.Projections.Add(New Projection(9999, "unknown") With {.KMSLabel = "no_such_label"})
        Dim T As New Transformation(PL, 25832, IO.Path.GetTempPath())
        Assert.False(T.Transform(9999, 1, 2, 0, X, Y, Z, ErrMessage))
        Assert.Equal("Undefined Error", ErrMessage)
    End Sub

End Class
