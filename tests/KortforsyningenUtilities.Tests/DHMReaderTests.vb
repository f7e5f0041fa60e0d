' Fills terrain heights into Point objects by calling DHMReader against a height-model service,
' whose address comes from KORTFORSYNINGEN_URL. Each Point wraps a row of a Points table holding
' every name in PointColumns, and the tests see its property sets in that row. Points start with
' -999 in Z1 and ZDTM as the missing mark. The tests cover two points in one call, a single point
' with a known Z1, a point off the grid, a point without coordinates and a service that cannot be
' reached.
Imports System.Collections.Generic
Imports KortforsyningenUtilities
Imports PointUtilities
Imports Xunit

''' <summary>
''' DHMReader against the height-model stand-in (stubs/Kortforsyningen), which .ci/run starts; its
''' address comes from KORTFORSYNINGEN_URL (default http://127.0.0.1:5087). The stand-in's grid
''' (terrain.asc) rises 1 m per 200 m east and 2 m per 200 m north from 6 m at its south-west cell.
''' </summary>
Public Class DHMReaderTests

    ''' <summary>
    ''' The two-argument If falls back to the local default address when the variable is unset.
    ''' </summary>
    Private Shared ReadOnly Url As String = If(Environment.GetEnvironmentVariable("KORTFORSYNINGEN_URL"), "http://127.0.0.1:5087")

    ''' <summary>
    ''' PointsTable adds each of these names as an Object column, so the table accepts any value a
    ''' Point property writes.
    ''' </summary>
    Private Shared ReadOnly PointColumns As String() = "ProjectId PointId PointNo sPointId Sequence PublicNo Synonym Description1 Description2 Description3 Description4 Description5 PointType ContractorId Contractor ContractorInitials GeoCompany GeoInitials LocatorInitials Installation WorkingConditions Approach AccessRemark PhaseId DateStart DateEnd DateClose AbandonDate AbandonCause AbandonMaterialId AbandonContractorId Purpose Method Diameter Use Projection1 X1 Y1 CoordinateMethod1 CoordinateSource1 CoordinateQuality1 VerticalRefId1 Z1 VerticalPrecision1 VerticalDate1 ElevationMethod1 Projection2 X2 Y2 CoordinateMethod2 CoordinateSource2 CoordinateQuality2 VerticalRefId2 Z2 VerticalPrecision2 VerticalDate2 ElevationMethod2 XUTM32EUREF89 YUTM32EUREF89 ZDVR90 XLocal YLocal ZLocal ZDTM Latitude Longitude Top Bottom AlignmentId Station Offset MunicipalityNo Address Town Postalcode NMunicipalityNo NAddress NPostalcode AreaId Marking ICSLink Rig AngleX AngleY AngleZ Enclosure ExecutedBy ExecutedDate CheckedBy CheckedDate ApprovedBy ApprovedDate PlanEnclosure Owner Status WaterSampling WaterSounding WaterDepth LockGeology Active LinkId Wkt JupiterId JupiterGuid JupiterDate DataOwner FRef FRefCom FRefJob FRefBor FRefBor2 FRefDB DataSourceId ".Split({" "c}, StringSplitOptions.RemoveEmptyEntries)

    Private Shared Function NewPoint(Table As DataTable, PointNo As String, X As Double, Y As Double) As Point
        Dim P As New Point()
        P.DataRow = Table.NewRow
        P.PointNo = PointNo
        ' 25832 is the EPSG code for ETRS89 / UTM zone 32N, which matches the XUTM32EUREF89 column
        ' name.
        P.Projection1 = 25832
        P.X1 = X
        P.Y1 = Y
        ' -999 marks Z1 and ZDTM as unknown, and the tests below depend on that to decide whether
        ' Z1 gets the terrain height.
        P.Z1 = -999
        P.ZDTM = -999
        Table.Rows.Add(P.DataRow)
        Return P
    End Function

    Private Shared Function PointsTable() As DataTable
        Dim Table As New DataTable("Points")
        For Each Column In PointColumns
            Table.Columns.Add(Column, GetType(Object))
        Next
        Return Table
    End Function

    <Fact>
    Public Sub HeightsForTwoPointsAreFetchedAndStored()
        Dim Table = PointsTable()
        Dim Points As New List(Of Point) From {NewPoint(Table, "B1", 720500, 6175500), NewPoint(Table, "B2", 720150.5, 6175850)}
        Dim Reader As New DHMReader With {.Url = Url}

        Reader.ReadLevelsFromCoordinates(Points)

        Assert.Equal("", Reader.ErrMessage)
        ' On the grid, B2 lies 350 m further north than B1 (+3.5 m) and about 350 m further west
        ' (−1.75 m), so its height is 12 + 1.75 = 13.75.
        Assert.Equal(12.0, Points(0).ZDTM, 2)
        Assert.Equal(13.75, Points(1).ZDTM, 2)
        ' Z1 was missing, so it takes the terrain height with the DVR90 stamp.
        Assert.Equal(12.0, Points(0).Z1, 2)
        Assert.Equal("DVR90", Points(0).VerticalRefId1)
        ' The height also reached the second table row, showing that Point writes through to its
        ' DataRow.
        Assert.Equal(13.75, CDbl(Table.Rows(1)("ZDTM")), 2)
    End Sub

    <Fact>
    Public Sub KnownElevationIsKeptWithoutOverwrite()
        Dim Table = PointsTable()
        Dim P = NewPoint(Table, "B3", 720500, 6175500)
        ' With a known Z1, the reader leaves it untouched and only ZDTM takes the model height.
        P.Z1 = 20
        Dim Reader As New DHMReader With {.Url = Url}

        Reader.ReadLevelFromCoordinates(P)

        Assert.Equal(20.0, P.Z1, 2)
        Assert.Equal(12.0, P.ZDTM, 2)
    End Sub

    <Fact>
    Public Sub PointOutsideTheModelIsReportedAndMarked()
        Dim Table = PointsTable()
        ' 500000, 6000000 lies outside the model's grid, so no height comes back for this point.
        Dim P = NewPoint(Table, "Far", 500000, 6000000)
        Dim Reader As New DHMReader With {.Url = Url}

        Reader.ReadLevelsFromCoordinates(New List(Of Point) From {P})

        ' The message names the point's number, and ZDTM keeps the -999 mark.
        Assert.Contains("Unable to get z-value for point: Far", Reader.ErrMessage)
        Assert.Equal(-999.0, P.ZDTM, 2)
    End Sub

    <Fact>
    Public Sub PointsWithoutCoordinatesAreNotSent()
        Dim Table = PointsTable()
        Dim P = NewPoint(Table, "NoXY", -999, -999)
        ' The 5 set here comes back as -999, so a point without coordinates has its ZDTM reset to
        ' the missing mark, and Geop stays empty.
        P.ZDTM = 5
        Dim Reader As New DHMReader With {.Url = Url}

        Reader.ReadLevelsFromCoordinates(New List(Of Point) From {P})

        Assert.Equal("", Reader.Geop)
        Assert.Equal(-999.0, P.ZDTM, 2)
    End Sub

    <Fact>
    Public Sub UnreachableServiceEndsInErrMessage()
        Dim Table = PointsTable()
        ' Port 9 on the local host serves as an address expected to refuse the connection, so the
        ' exception's type name, WebException, ends up in ErrMessage.
        Dim Reader As New DHMReader With {.Url = "http://127.0.0.1:9"}

        Reader.ReadLevelsFromCoordinates(New List(Of Point) From {NewPoint(Table, "B1", 720500, 6175500)})

        Assert.Contains("WebException", Reader.ErrMessage)
    End Sub

End Class
