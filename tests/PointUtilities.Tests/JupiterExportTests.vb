Imports System.Globalization
Imports System.Threading
Imports PointUtilities
Imports Xunit

''' <summary>
''' The datum, zone and coordinates a point sends to the BBoring web service when it is exported
''' to Jupiter (FormSynchronize's export calls SaveToJupiter/SaveToJupiterCoordinates).
''' </summary>
Public Class JupiterExportTests

    <Fact>
    Public Sub CoordinatesFollowTheFirstKnownProjection()
        Dim Culture As CultureInfo = Thread.CurrentThread.CurrentCulture
        Try
            ' A Danish machine writes "512345,68"; the service reads a dot.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("da-DK")
            Dim P As New Point()
            P.Projection1 = 0
            P.Projection2 = 25833
            P.X2 = 512345.678
            P.Y2 = 6123456.1
            Dim Borehole As New JupiterUtilities2.BBoringProd20.boreholeContentStruktur
            Assert.True(P.SaveToJupiterCoordinates(Borehole))
            Assert.Equal("EUREF89", Borehole.datum)
            Assert.Equal("33", Borehole.utmZone)
            Assert.Equal("512345.68", Borehole.XUtm)

            ' ED50 in Projection1 wins over Projection2; coordinates that are not positive are
            ' not sent.
            P.Projection1 = 23032
            P.X1 = 0
            P.Y1 = 0
            Dim Site As New JupiterUtilities2.BBoringProd20.sampleSiteContentStruktur
            Assert.True(P.SaveToJupiterCoordinates(Site))
            Assert.Null(Site.datum)
            P.X1 = 500000
            P.Y1 = 6200000
            P.SaveToJupiterCoordinates(Site)
            Assert.Equal("ED50", Site.datum)
            Assert.Equal(32, Site.utmZone)
            Assert.Equal(500000, Site.XUtm)
        Finally
            Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

End Class
