' Cleans up and enriches one point's related records. It removes duplicate samples, strata and
' water levels, keeps amber analysis settings in step between the project and the point, and looks
' up a borehole number, coordinates or a document id in external databases. It also assigns
' project surfaces to the point's strata. Each method works on the point's in-memory collections
' and saves changes through Delete and UpdateRow on the records involved. Any exception is shown
' in a message box and not rethrown, so a failure leaves that method's earlier changes in place.
' Option Compare Text makes every string equality test here case-insensitive, including the
' Description, TB and PublicNo comparisons.
Option Compare Text

Imports DBUtilities
Imports LogUtilities
Imports MetaDataUtilities
Imports ProjectionUtilities
Imports SystemUtilities

Partial Public Class Point
    Inherits PointObject

    ''' <summary>
    ''' Removes duplicates by walking each collection in sorted order and comparing only
    ''' neighbouring pairs. After each deletion the scan jumps back to its label, so the collection
    ''' is re-sorted and compared again from the start.
    ''' </summary>
    Public Sub CleanPoint()
        Try
RestartSamples:
            Dim previousSample As Sample = Nothing
            Dim currentSample As Sample = Nothing
            ' Samples match when Depth1, Length, SampleNo and Description are all equal.
            For Each item As Sample In Samples.OrderBy(Function(Sample) Sample.SampleNo)
                previousSample = currentSample
                currentSample = item
                If Not IsNothing(previousSample) Then
                    If previousSample.Depth1 = currentSample.Depth1 AndAlso previousSample.Length = currentSample.Length AndAlso previousSample.SampleNo = currentSample.SampleNo AndAlso previousSample.Description = currentSample.Description Then
                        ' With exactly one test each, the pair is a duplicate only if Distance, MC
                        ' and UW also match, and then the earlier sample is dropped.
                        If previousSample.ClassificationTests.Count = 1 AndAlso currentSample.ClassificationTests.Count = 1 Then
                            If previousSample.ClassificationTests(0).Distance = currentSample.ClassificationTests(0).Distance AndAlso previousSample.ClassificationTests(0).MC = currentSample.ClassificationTests(0).MC AndAlso previousSample.ClassificationTests(0).UW = currentSample.ClassificationTests(0).UW Then
                                previousSample.Delete()
                                Samples.Remove(previousSample)
                                GoTo RestartSamples
                            End If
                        Else
                            ' Otherwise the sample that has no tests is dropped, so when both have
                            ' none the earlier one goes. When both have tests but not one each,
                            ' for example 1 and 2, both are kept.
                            If previousSample.ClassificationTests.Count = 0 Then
                                previousSample.Delete()
                                Samples.Remove(previousSample)
                                GoTo RestartSamples
                            End If
                            If currentSample.ClassificationTests.Count = 0 Then
                                currentSample.Delete()
                                Samples.Remove(currentSample)
                                GoTo RestartSamples
                            End If
                        End If
                    End If
                End If
            Next

RestartStrata:
            Dim previousStratum As Stratum = Nothing
            Dim currentStratum As Stratum = Nothing
            ' Sorting by Interpretation then Depth1 puts identical strata next to each other. The
            ' later one of a matching pair is deleted and the first is kept.
            For Each item As Stratum In Me.Strata.OrderBy(Function(Strata) Strata.Interpretation).ThenBy(Function(Strata) Strata.Depth1)
                previousStratum = currentStratum
                currentStratum = item
                If Not IsNothing(previousStratum) Then
                    If previousStratum.Interpretation = currentStratum.Interpretation AndAlso previousStratum.Depth1 = currentStratum.Depth1 AndAlso previousStratum.Depth2 = currentStratum.Depth2 AndAlso previousStratum.LayerId = currentStratum.LayerId AndAlso previousStratum.Description = currentStratum.Description Then
                        currentStratum.Delete()
                        Me.Strata.Remove(currentStratum)
                        GoTo RestartStrata
                    End If
                End If
            Next

RestartWaterLevels:
            ' A deletion restarts from the first intake, not only the current one. Intakes already
            ' cleaned are simply checked again.
            For Each pointIntake As Intake In Intakes
                Dim previousLevel As WaterLevel = Nothing
                Dim currentLevel As WaterLevel = Nothing
                ' Within an intake, readings sorted by Time are duplicates when Time, Depth and
                ' ReferenceLevel all match, and the later one is removed.
                For Each item As WaterLevel In pointIntake.WaterLevels.OrderBy(Function(WaterLevel) WaterLevel.Time)
                    previousLevel = currentLevel
                    currentLevel = item
                    If Not IsNothing(previousLevel) Then
                        If previousLevel.Time = currentLevel.Time AndAlso previousLevel.Depth = currentLevel.Depth AndAlso previousLevel.ReferenceLevel = currentLevel.ReferenceLevel Then
                            currentLevel.Delete()
                            pointIntake.WaterLevels.Remove(currentLevel)
                            GoTo RestartWaterLevels
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Makes sure the project holds an amber entry for every medium and parameter pair used by this
    ''' point's analysis values. A new entry takes its unit from the first analysis value that needs
    ''' it.
    ''' </summary>
    Public Sub InitializeAmberValues()
        Try
            For Each analysisSampleItem As AnalysisSample In AnalysisSamples
                For Each analysisValueItem As AnalysisValue In analysisSampleItem.AnalysisValues
                    ' Adding the new entry to the project list right away means later values with
                    ' the same medium and parameter find it here and create no second entry.
                    Dim amberValue As ProjectAnalysisAmberValue = Me.Project.ProjectAnalysisAmberValues.Find(ProjectAnalysisAmberValue.FindByParameterId(analysisSampleItem.MediumId, analysisValueItem.ParameterId))
                    If IsNothing(amberValue) Then
                        amberValue = New ProjectAnalysisAmberValue(Me.Project)
                        amberValue.MediumId = analysisSampleItem.MediumId
                        amberValue.ParameterId = analysisValueItem.ParameterId
                        amberValue.UnitId = analysisValueItem.UnitId
                        amberValue.UpdateRow()
                        Me.Project.ProjectAnalysisAmberValues.Add(amberValue)
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Copies project amber entries into this point for each medium and parameter pair the point
    ''' lacks. Entries the point already has keep their own unit and Active flag.
    ''' </summary>
    Public Sub ImportAmberValues()
        Try
            For Each projectAmberValue As ProjectAnalysisAmberValue In Me.Project.ProjectAnalysisAmberValues
                ' The project entry's ParameterId is passed through CInt to match the integer key
                ' used by the point's entries.
                Dim amberValue As AnalysisAmberValue = AnalysisAmberValues.Find(AnalysisAmberValue.FindByParameterId(projectAmberValue.MediumId, CInt(projectAmberValue.ParameterId)))
                If IsNothing(amberValue) Then
                    amberValue = New AnalysisAmberValue(Me)
                    AnalysisAmberValues.Add(amberValue)
                    amberValue.MediumId = projectAmberValue.MediumId
                    amberValue.ParameterId = CInt(projectAmberValue.ParameterId)
                    amberValue.UnitId = projectAmberValue.UnitId
                    amberValue.Active = projectAmberValue.Active
                    amberValue.UpdateRow()
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Links the point to the Borehole table in one of two directions. If the point has no PublicNo
    ''' but has positive coordinates, the borehole number is fetched. If it has a PublicNo but both
    ''' coordinates are below zero, the coordinates are fetched. Only point types whose Jupiter
    ''' value is 1 are handled.
    ''' </summary>
    Public Sub GetJupiterId()
        Dim connectionString As String = "Provider=SQLNCLI10.1;Data Source=203.0.113.10;Initial Catalog=JupiterXL20171108;Uid=YOUR_USER;Pwd=YOUR_PASSWORD"
        Dim errorMessage As String = ""
        Try
            Dim pointTypeRecord As PointUtilities.PointType = Me.Project.PointTypes.Find(PointUtilities.PointType.FindByPointType(Me.Project.Setup, Me.PointType))
            If IsNothing(pointTypeRecord) Then
            ElseIf pointTypeRecord.Jupiter = 1 Then
                If PublicNo = "" AndAlso X1 > 0 AndAlso Y1 > 0 Then
                    ' Searches a box around the point. For X1 = 500123.8 the bounds are
                    ' Int(500123.5) = 500123 and Int(500124.1) + 1 = 500125. Str writes the
                    ' numbers with a period as the decimal mark whatever the locale.
                    Dim sql As String = "SELECT * FROM Borehole WHERE XUtm32Euref89 BETWEEN " & Str(Int(X1 - 0.3)) & " AND " & Str(Int(X1 + 0.3) + 1) & " AND YUtm32Euref89 BETWEEN " & Str(Int(Y1 - 0.3)) & " AND " & Str(Int(Y1 + 0.3) + 1)
                    Dim boreholes As DataTable = New dbTable(connectionString, sql, "Borehole", False, False, errorMessage, Nothing).DataTable
                    ' Zero or several matches leave PublicNo unchanged. Only a single unambiguous
                    ' borehole is accepted.
                    If boreholes.Rows.Count = 0 Then
                    ElseIf boreholes.Rows.Count = 1 Then
                        Dim borehole As DataRow = boreholes.Rows(0)
                        PublicNo = CStr(borehole("BoreholeNo"))
                        UpdateRow()
                    End If
                ElseIf PublicNo <> "" AndAlso X1 < 0 AndAlso Y1 < 0 Then
                    ' Single quotes in the number are doubled so the value stays inside the SQL
                    ' literal.
                    Dim sql As String = "SELECT * FROM Borehole WHERE BoreholeNo = '" & Replace(PublicNo, "'", "''") & "'"
                    Dim boreholes As DataTable = New dbTable(connectionString, sql, "Borehole", False, False, errorMessage, Nothing).DataTable
                    If boreholes.Rows.Count = 0 Then
                    ElseIf boreholes.Rows.Count = 1 Then
                        Dim borehole As DataRow = boreholes.Rows(0)
                        ' The projection is set together with X1 and Y1 before UpdateRow, so the
                        ' stored coordinates carry the projection of the columns they were read
                        ' from.
                        Projection1 = 25832
                        X1 = CDbl(borehole("XUTM32EUREF89"))
                        Y1 = CDbl(borehole("YUTM32EUREF89"))
                        UpdateRow()
                    End If
                End If
            ElseIf pointTypeRecord.Jupiter = 2 Then
            End If
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Finds archived documents filed under this point's company, project and point numbers within
    ''' a fixed set of folders, and stores a document id in FRef.
    ''' </summary>
    Public Sub GetDocumentId()
        Dim connectionString As String
        Dim documents As dbTable
        Dim documentTable As DataTable
        Try
            connectionString = "WS=""http://geoarchive.example/service.asmx"" DBShort=""GeoArchive"" DBType=""SQL Server"" Username=""sa"" Password=""YOUR_PASSWORD"""
            documents = New dbTable(connectionString, "SELECT * FROM qryDocuments WHERE FolderId IN (11399,11400,11599,11597,11598,11653,11654,11398,11401,11403,11402,11404,11405,11406,11407,11408,11409,11410,11411,11412,11413,11414,11415,11416,11417,11702,11659,11660,11661,11662,11656,11657,11658,11667) AND sUserField0 = '" & Replace(Me.Project.CompanyName, "'", "''") & "' AND sUserField1 = '" & Replace(Me.Project.ProjectNo, "'", "''") & "' AND sUserField2 = '" & Replace(PointNo, "'", "''") & "'")
            documentTable = documents.DataTable
            ' Each row overwrites FRef, so the last row returned wins. With no rows FRef is left
            ' unchanged, but UpdateRow still runs.
            For Each row As DataRow In documentTable.Rows
                FRef = row("DocumentId").ToString()
            Next
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Gives each stratum a top and bottom surface from the project, then fills gaps and smooths
    ''' the order by depth. Previous assignments are cleared first, so strata that match no surface
    ''' end up with whatever the fill passes give them.
    ''' </summary>
    Public Sub SurfaceAssignStrata()
        Dim previousStratum As Stratum = Nothing
        Try
            If Strata.Count = 0 Then Exit Sub
            For Each item As Stratum In Strata
                item.TSurface = Nothing
                item.BSurface = Nothing
            Next
            ' Surfaces are visited in Sequence order, so when several surfaces claim the same
            ' layer, the one with the highest Sequence is assigned last and wins.
            For Each projectSurface As Surface In Me.Project.Surfaces.Where(Function(Surface) Surface.Active AndAlso Not Surface.Collate).OrderBy(Function(Surface) Surface.Sequence)
                For Each topLayer As SurfaceLayer In projectSurface.SurfaceLayers.Where(Function(SurfaceLayer) SurfaceLayer.TB = "T").OrderBy(Function(SurfaceLayer) SurfaceLayer.Sequence)
                    For Each topStratum As Stratum In Strata.Where(Function(Stratum) Stratum.LayerId = topLayer.LayerId).OrderBy(Function(Stratum) Stratum.Depth1)
                        topStratum.TSurface = projectSurface
                    Next
                Next
                For Each bottomLayer As SurfaceLayer In projectSurface.SurfaceLayers.Where(Function(SurfaceLayer) SurfaceLayer.TB = "B").OrderBy(Function(SurfaceLayer) SurfaceLayer.Sequence)
                    For Each bottomStratum As Stratum In Strata.Where(Function(Stratum) Stratum.LayerId = bottomLayer.LayerId).OrderBy(Function(Stratum) Stratum.Depth1)
                        bottomStratum.BSurface = projectSurface
                    Next
                Next
            Next

            previousStratum = Nothing
            ' Downward fill: a stratum with neither surface copies both from the stratum above it,
            ' if that one has a top surface. Because the copied values then pass on, a run of
            ' unassigned strata all take the nearest assigned stratum above.
            For Each currentStratum As Stratum In Strata.OrderBy(Function(Stratum) Stratum.Depth1)
                If Not IsNothing(previousStratum) Then
                    If IsNothing(currentStratum.TSurface) AndAlso IsNothing(currentStratum.BSurface) AndAlso Not IsNothing(previousStratum.TSurface) Then
                        currentStratum.TSurface = previousStratum.TSurface
                        currentStratum.BSurface = previousStratum.BSurface
                    End If
                End If
                previousStratum = currentStratum
            Next

            previousStratum = Nothing
            ' The same fill run from the bottom up covers unassigned strata above the first
            ' assigned one.
            For Each currentStratum As Stratum In Strata.OrderByDescending(Function(Stratum) Stratum.Depth1)
                If Not IsNothing(previousStratum) Then
                    If IsNothing(currentStratum.TSurface) AndAlso IsNothing(currentStratum.BSurface) AndAlso Not IsNothing(previousStratum.TSurface) Then
                        currentStratum.TSurface = previousStratum.TSurface
                        currentStratum.BSurface = previousStratum.BSurface
                    End If
                End If
                previousStratum = currentStratum
            Next

            previousStratum = Nothing
            ' Makes the top-surface Sequence never decrease with depth. Sequences 1, 3, 2 going
            ' down become 1, 3, 3, since a stratum whose Sequence is lower than the one above
            ' takes both surfaces from it.
            For Each currentStratum As Stratum In Strata.OrderBy(Function(Stratum) Stratum.Depth1)
                If Not IsNothing(previousStratum) Then
                    If Not IsNothing(currentStratum.TSurface) AndAlso Not IsNothing(previousStratum.TSurface) AndAlso currentStratum.TSurface.Sequence < previousStratum.TSurface.Sequence Then
                        currentStratum.TSurface = previousStratum.TSurface
                        currentStratum.BSurface = previousStratum.BSurface
                    End If
                End If
                previousStratum = currentStratum
            Next
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

End Class
