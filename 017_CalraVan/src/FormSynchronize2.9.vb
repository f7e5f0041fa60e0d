Option Compare Text

Imports System.Data.SqlClient
Imports GeoAPI.Geometries
Imports GISUtilities2
Imports ImportUtilities2
Imports LogUtilities
Imports MapUtilities2
Imports MBuilderUtilities
Imports MetaDataUtilities2
Imports PointUtilities
Imports QuickImportUtilities
Imports SharpMap
Imports SharpMap.UI
Imports SystemUtilities2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.Windows.Documents.Layout
Imports Telerik.Windows.Documents.Spreadsheet.Utilities
Imports Telerik.WinControls.UI.RichTextEditor.RichTextBox.Commands
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders
Imports Telerik.WinControls.Data
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports TelerikExport
Imports Telerik.WinControls.Export
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf
Imports ProjectionUtilities
Imports Telerik.WinControls
Imports Newtonsoft.Json
Imports WinFormsWebView
Imports Utilities.Strings

Partial Public Class FormSynchronize2

    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Links each local analysis sample to its Jupiter SampleId in two passes: boreholes look up
    ''' the GRW tables by BoreholeNo, sample sites look up the POI tables by SAMPLESITEID. Returns
    ''' True without touching anything when analysis samples are excluded or only points are wanted,
    ''' False on abort or error.
    ''' </summary>
    Private Function LoadJupiterKeys(DB As DB, ProjectList As PointUtilities.ProjectList) As Boolean

        Dim ValidPointTypes As String = ""
        Dim BoreholesFound As Integer = 0

        Dim SampleSitesFound As Integer = 0

        Dim Msg As String = ""

        Try

            If IncludeAnalysisSamples = False Then Return True
            If PointsOnly Then Return True

            '********************************
            '* loop through the boreholes for the project to find the number of points found in the project that have a PointType that is defined as being a valid Borehole...
            For Each Project In ProjectList.Projects

                sValidBoreholePointTypes = ValidBoreholePointTypes(Projects1, Project.Setup)
                For Each Borehole In Project.Points

                    If ActivePointsOnly = False Or Borehole.Active Then

                        ' The valid-type list must carry a comma before and after every entry, so
                        ' that type "B" matches ",B," but not ",BX,". Option Compare Text makes
                        ' this search case-insensitive.
                        If InStr(sValidBoreholePointTypes, "," & Borehole.PointType & ",") > 0 Then BoreholesFound += 1

                    End If

                Next

            Next

            '********************************
            '* loop through the borehole for the project to load the keys into the Analysis sample points...
            GlobalSettings.cFormMain.ProgressBegin("Loading Jupiter Sample Keys", 0, BoreholesFound)

            ' This first count only sizes the progress bar; the linking loop below rebuilds the
            ' valid type list for every project.
            For Each Project In ProjectList.Projects

                ValidPointTypes = ValidBoreholePointTypes(ProjectList, Project.Setup)

                For Each Borehole In Project.Points

                    If ActivePointsOnly = False Or Borehole.Active Then

                        If InStr(ValidPointTypes, "," & Borehole.PointType & ",") > 0 Then

                            GlobalSettings.cFormMain.ProgressIncrement("Loading keys for: " + Nz(Borehole.PublicNo, Borehole.PointNo), 1)
                            ' Exit Function here returns False; the Finally block still closes the
                            ' progress bar.
                            If GlobalSettings.cFormMain.Abort Then Exit Function

                            '* clean up the BoreholeNo, make sure it is the DGUnr, and not the Jupiter GerateId...
                            If IsDGUNr(Borehole.PublicNo) Then
                                Borehole.PublicNo = GetDGUNr(Borehole.PublicNo)
                                Borehole.UpdateRow()
                            Else
                                If IsDGUNr(Borehole.PointNo) Then
                                    Borehole.PublicNo = GetDGUNr(Borehole.PointNo)
                                    Borehole.UpdateRow()
                                End If
                            End If

                            '* now go through the borehole and its AnalysisSamples to extract the appropriate key for linking them between GeoCop and Jupiter.
                            Dim dtGrwSoilSamples As DataTable = New DBUtilities.dbTable(DB.Connect, "SELECT PCJUPITERXL.GRWSOILSAMPLE.* FROM PCJUPITERXL.GRWSOILSAMPLE WHERE PCJUPITERXL.GRWSOILSAMPLE.BoreholeNo = '" & Replace(Borehole.PublicNo, "'", "''") & "' ORDER BY SAMPLEID", "GRWSOILSAMPLE", True, False, Msg, Nothing).DataTable
                            Dim dtGrwWaterSamples As DataTable = New DBUtilities.dbTable(DB.Connect, "SELECT PCJUPITERXL.GRWCHEMSAMPLE.* FROM PCJUPITERXL.GRWCHEMSAMPLE WHERE PCJUPITERXL.GRWCHEMSAMPLE.BoreholeNo = '" & Replace(Borehole.PublicNo, "'", "''") & "' ORDER BY SAMPLEID", "GRWCHEMSAMPLE", True, False, Msg, Nothing).DataTable
                            Dim dtGrwAirSamples As DataTable = New DBUtilities.dbTable(DB.Connect, "SELECT PCJUPITERXL.GRWAIRSAMPLE.* FROM PCJUPITERXL.GRWAIRSAMPLE WHERE PCJUPITERXL.GRWAIRSAMPLE.BoreholeNo = '" & Replace(Borehole.PublicNo, "'", "''") & "' ORDER BY SAMPLEID", "GRWAIRSAMPLE", True, False, Msg, Nothing).DataTable

                            ' For each sample the match order is: existing key, then lab plus
                            ' report number, then lab plus depth or date. The first hit wins and
                            ' the GoTo skips the remaining passes. A sample with no hit keeps its
                            ' current values.
                            For Each Sample In Borehole.AnalysisSamples

                                ' MediumId 1 is looked up in the soil table, 2, 4 and 5 in the
                                ' water table, 3 and 6 in the air table. Any other MediumId is
                                ' never linked.
                                If Sample.MediumId = 1 Then

                                    '* if there is a valid Jupiter Key already loaded, just continue...
                                    For Each R As DataRow In dtGrwSoilSamples.Rows

                                        ' A key already found among this borehole's rows is kept
                                        ' as is, even if a later pass would pick a different row.
                                        ' A stored key that is not found here can be overwritten
                                        ' below.
                                        If Sample.JupiterId = R("SampleId") Then
                                            GoTo NextAnalysisSample
                                        End If

                                    Next

                                    '* else try to find a key using the LaboratoryId and ReportNo
                                    For Each R As DataRow In dtGrwSoilSamples.Rows

                                        ' A null Laboratory becomes -1 and a null referenceNo
                                        ' becomes a placeholder text, so rows missing either field
                                        ' only match a sample holding those same values. Under
                                        ' Option Compare Text the ReportNo comparison ignores
                                        ' case.
                                        If Sample.LaboratoryId = Nz(R("Laboratory"), -1) AndAlso Sample.ReportNo = Nz(R("referenceNo"), "XxXy") Then

                                            Sample.JupiterId = R("SampleId")
                                            ' ProjectCode is only written when a key is newly
                                            ' assigned; a null Project is passed on as "".
                                            Sample.ProjectCode = Sample.StProject(Nz(R("Project"), ""))
                                            Sample.UpdateRow()
                                            GoTo NextAnalysisSample
                                        End If

                                    Next

                                    '* else try to find a key using the LaboratoryId and Sample.DepthFrom in meters (Jupiters numbers are in meters)...
                                    For Each R As DataRow In dtGrwSoilSamples.Rows

                                        ' Depths within 0.011 m count as equal. For example, 2.50
                                        ' and 2.51 match (difference 0.01), while 2.50 and 2.52 do
                                        ' not. The margin also absorbs floating point error on a
                                        ' 0.01 difference.
                                        If Sample.LaboratoryId = Nz(R("Laboratory"), -1) AndAlso Math.Abs(Sample.Depth1 - R("sampleTop")) < 0.011 Then

                                            Sample.JupiterId = R("SampleId")
                                            Sample.ProjectCode = Sample.StProject(Nz(R("Project"), ""))
                                            Sample.UpdateRow()
                                            GoTo NextAnalysisSample
                                        End If

                                    Next

                                ElseIf Sample.MediumId = 2 Or Sample.MediumId = 4 Or Sample.MediumId = 5 Then

                                    '* if there is a valid Jupiter Key already loaded, just continue...
                                    For Each R As DataRow In dtGrwWaterSamples.Rows

                                        If Sample.JupiterId = R("SampleId") Then
                                            GoTo NextAnalysisSample
                                        End If

                                    Next

                                    '* else try to find a key using the LaboratoryId and ReportNo
                                    For Each R As DataRow In dtGrwWaterSamples.Rows

                                        ' The water table holds the report number in
                                        ' LABORATORIYREFNO, not referenceNo.
                                        If Sample.LaboratoryId = Nz(R("Laboratory"), -1) AndAlso Sample.ReportNo = Nz(R("LABORATORIYREFNO"), "XyZju") Then

                                            Sample.JupiterId = R("SampleId")
                                            Sample.ProjectCode = Sample.StProject(Nz(R("Project"), ""))
                                            Sample.UpdateRow()
                                            GoTo NextAnalysisSample
                                        End If

                                    Next

                                    '* else try to find a key using the LaboratoryId and SampleDate
                                    For Each R As DataRow In dtGrwWaterSamples.Rows

                                        ' The dates must be equal; unlike the depth match, no
                                        ' tolerance is applied.
                                        If Sample.LaboratoryId = Nz(R("Laboratory"), -1) AndAlso Sample.SampleDate = R("SampleDate") Then

                                            Sample.JupiterId = R("SampleId")
                                            Sample.ProjectCode = Sample.StProject(Nz(R("Project"), ""))
                                            Sample.UpdateRow()
                                            GoTo NextAnalysisSample
                                        End If

                                    Next

                                ElseIf Sample.MediumId = 3 Or Sample.MediumId = 6 Then

                                    '* if there is a valid Jupiter Key already loaded, just continue...
                                    For Each R In dtGrwAirSamples.Rows

                                        If Sample.JupiterId = R("SampleId") Then
                                            GoTo NextAnalysisSample
                                        End If

                                    Next

                                    '* else try to find a key using the LaboratoryId and ReportNo
                                    For Each R As DataRow In dtGrwAirSamples.Rows

                                        If Sample.LaboratoryId = Nz(R("Laboratory"), -1) AndAlso Sample.ReportNo = Nz(R("referenceNo"), "UbhO") Then

                                            Sample.JupiterId = R("SampleId")
                                            Sample.ProjectCode = Sample.StProject(Nz(R("Project"), ""))
                                            Sample.UpdateRow()
                                            GoTo NextAnalysisSample
                                        End If

                                    Next

                                    '* else try to find a key using the LaboratoryId and SampleDate
                                    For Each R As DataRow In dtGrwAirSamples.Rows

                                        If Sample.LaboratoryId = Nz(R("Laboratory"), -1) AndAlso Sample.SampleDate = R("SampleDate") Then

                                            Sample.JupiterId = R("SampleId")
                                            Sample.ProjectCode = Sample.StProject(Nz(R("Project"), ""))
                                            Sample.UpdateRow()
                                            GoTo NextAnalysisSample
                                        End If

                                    Next

                                End If

' The label sits just before Next, so jumping here moves straight on to the next sample.
NextAnalysisSample:
                            Next

                        End If

                    End If

                Next

            Next

            ' Closes the borehole progress bar before the sample-site pass opens its own. The
            ' Finally block calls ProgressEnd again.
            GlobalSettings.cFormMain.ProgressEnd()

            '********************************
            '* loop through the sample sites for the project to find the number of points found in the project that have a PointType that is defined as being a valid sample site...
            For Each Project In ProjectList.Projects

                ' The count uses the sample-site type list, which is separate from the borehole
                ' list above.
                ValidPointTypes = ValidSampleSitePointTypes(ProjectList, Project.Setup)
                For Each Borehole In Project.Points

                    If ActivePointsOnly = False Or Borehole.Active Then

                        If InStr(ValidPointTypes, "," & Borehole.PointType & ",") > 0 Then SampleSitesFound += 1

                    End If

                Next

            Next

            '********************************
            '* loop through each of the sample sites for the project and for each type of sample site, go directly to the appropriate Jupiter table to get the key of the sample site.
            GlobalSettings.cFormMain.ProgressBegin("Loading Jupiter Sample Keys", 0, SampleSitesFound)

            For Each Project In ProjectList.Projects

                '* must redefine the ValidSampleSitePointTypes for each project...
                ValidPointTypes = ValidSampleSitePointTypes(ProjectList, Project.Setup)

                For Each Borehole In Project.Points

                    If ActivePointsOnly = False Or Borehole.Active Then

                        ' Only sites that already carry a Jupiter key are queried, because the POI
                        ' tables are looked up by that key.
                        If InStr(ValidPointTypes, "," & Borehole.PointType & ",") > 0 AndAlso Borehole.JupiterId > 0 Then

                            GlobalSettings.cFormMain.ProgressIncrement("Loading keys for: " & Borehole.JupiterId.ToString(), 1)
                            If GlobalSettings.cFormMain.Abort Then Exit Function

                            ' JupiterId is inserted unquoted as a number, and the check above
                            ' guarantees it is greater than 0.
                            Dim dtPoiSoilSamples As DataTable = New DBUtilities.dbTable(DB.Connect, "SELECT PCJUPITERXL.POISOILSAMPLE.* FROM PCJUPITERXL.POISOILSAMPLE WHERE PCJUPITERXL.POISOILSAMPLE.SAMPLESITEID = " & Borehole.JupiterId & " ORDER BY SAMPLEID", "POISOILSAMPLE", True, False, Msg, Nothing).DataTable
                            Dim dtPoiWaterSamples As DataTable = New DBUtilities.dbTable(DB.Connect, "SELECT PCJUPITERXL.POIWATERSAMPLE.* FROM PCJUPITERXL.POIWATERSAMPLE WHERE PCJUPITERXL.POIWATERSAMPLE.SAMPLESITEID = " & Borehole.JupiterId & " ORDER BY SAMPLEID", "POIWATERSAMPLE", True, False, Msg, Nothing).DataTable
                            Dim dtPoiAirSamples As DataTable = New DBUtilities.dbTable(DB.Connect, "SELECT PCJUPITERXL.POIAIRSAMPLE.* FROM PCJUPITERXL.POIAIRSAMPLE WHERE PCJUPITERXL.POIAIRSAMPLE.SAMPLESITEID = " & Borehole.JupiterId & " ORDER BY SAMPLEID", "POIAIRSAMPLE", True, False, Msg, Nothing).DataTable

                            For Each Sample In Borehole.AnalysisSamples

                                If Sample.MediumId = 1 Then

                                    '* if there is a valid Jupiter Key already loaded, just continue...
                                    For Each R In dtPoiSoilSamples.Rows

                                        If Sample.JupiterId = R("SampleId") Then
                                            GoTo NextSamplesSample
                                        End If

                                    Next

                                    '* else try to find a key using the LaboratoryId and ReportNo
                                    For Each R In dtPoiSoilSamples.Rows

                                        ' The POI tables read Laboratory and referenceNo without
                                        ' Nz, and all three POI tables use referenceNo.
                                        If Sample.LaboratoryId = R("Laboratory") AndAlso Sample.ReportNo = R("referenceNo") Then

                                            Sample.JupiterId = R("SampleId")
                                            Sample.ProjectCode = Sample.StProject(Nz(R("Project"), ""))
                                            Sample.UpdateRow()
                                            GoTo NextSamplesSample
                                        End If

                                    Next

                                    '* else try to find a key using the LaboratoryId and Sample.DepthFrom in meters (Jupiters numbers are in meters)...
                                    For Each R In dtPoiSoilSamples.Rows

                                        ' This uses the same 0.011 m depth tolerance as the
                                        ' borehole pass.
                                        If Sample.LaboratoryId = R("Laboratory") AndAlso Math.Abs(Sample.Depth1 - R("sampleTop")) < 0.011 Then

                                            Sample.JupiterId = R("SampleId")
                                            Sample.ProjectCode = Sample.StProject(Nz(R("Project"), ""))
                                            Sample.UpdateRow()
                                            GoTo NextSamplesSample
                                        End If

                                    Next

                                ElseIf Sample.MediumId = 2 Or Sample.MediumId = 4 Or Sample.MediumId = 5 Then

                                    '* if there is a valid Jupiter Key already loaded, just continue...
                                    For Each R In dtPoiWaterSamples.Rows

                                        If Sample.JupiterId = R("SampleId") Then
                                            GoTo NextSamplesSample
                                        End If

                                    Next

                                    '* else try to find a key using the LaboratoryId and ReportNo
                                    For Each R In dtPoiWaterSamples.Rows

                                        If Sample.LaboratoryId = R("Laboratory") AndAlso Sample.ReportNo = R("referenceNo") Then

                                            Sample.JupiterId = R("SampleId")
                                            Sample.ProjectCode = Sample.StProject(Nz(R("Project"), ""))
                                            Sample.UpdateRow()
                                            GoTo NextSamplesSample
                                        End If

                                    Next

                                    '* else try to find a key using the LaboratoryId and SampleDate
                                    For Each R In dtPoiWaterSamples.Rows

                                        If Sample.LaboratoryId = R("Laboratory") AndAlso Sample.SampleDate = R("SampleDate") Then

                                            Sample.JupiterId = R("SampleId")
                                            Sample.ProjectCode = Sample.StProject(Nz(R("Project"), ""))
                                            Sample.UpdateRow()
                                            GoTo NextSamplesSample
                                        End If

                                    Next

                                ElseIf Sample.MediumId = 3 Or Sample.MediumId = 6 Then

                                    '* if there is a valid Jupiter Key already loaded, just continue...
                                    For Each R In dtPoiAirSamples.Rows

                                        If Sample.JupiterId = R("SampleId") Then
                                            GoTo NextSamplesSample
                                        End If

                                    Next

                                    '* else try to find a key using the LaboratoryId and ReportNo
                                    For Each R In dtPoiAirSamples.Rows

                                        If Sample.LaboratoryId = R("Laboratory") AndAlso Sample.ReportNo = R("referenceNo") Then

                                            Sample.JupiterId = R("SampleId")
                                            Sample.ProjectCode = Sample.StProject(Nz(R("Project"), ""))
                                            Sample.UpdateRow()
                                            GoTo NextSamplesSample
                                        End If

                                    Next

                                    '* else try to find a key using the LaboratoryId and SampleDate
                                    For Each R In dtPoiAirSamples.Rows

                                        If Sample.LaboratoryId = R("Laboratory") AndAlso Sample.SampleDate = R("SampleDate") Then

                                            Sample.JupiterId = R("SampleId")
                                            Sample.ProjectCode = Sample.StProject(Nz(R("Project"), ""))
                                            Sample.UpdateRow()
                                            GoTo NextSamplesSample
                                        End If

                                    Next

                                End If

' The label sits just before Next, so jumping here moves straight on to the next sample at this
' site.
NextSamplesSample:
                            Next

                        End If

                    End If

                Next

            Next

            Return True

        Catch ex As Exception

            ' Any error is shown with its full details and reported to the caller as False.
            MsgBox(ex.ToString)
            Return False

        Finally

            ' Runs on every exit path, including the early returns, an abort and an error.
            GlobalSettings.cFormMain.ProgressEnd()

        End Try

    End Function

End Class
