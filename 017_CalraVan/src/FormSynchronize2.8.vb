' Links Jupiter borehole records held in JupiterList1 to matching GeoGIS points in Projects2 by
' copying GeoGIS ids onto the Jupiter side. For each borehole it finds a point, then walks down to
' that borehole's intakes, water levels, measuring points, lithology samples and the chemistry,
' air and soil analysis samples with their analyses and remarks. It finds a match for each child
' only among the children of the parent already matched. Every level tries identifier keys before
' natural keys such as numbers, dates or depths. Only the Jupiter objects are changed; the GeoGIS
' objects are read.
Imports CalraVan.KortforsyningenUtilities
Imports MarkerUtilities
Imports PointUtilities
Imports DrawUtilities2
Imports JupiterUtilities3
Imports ProjectionUtilities
Imports LicenseUtilities
Imports DBUtilities
Imports SystemUtilities2
Imports MapUtilities2
Imports MetaDataUtilities2

Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Overwrites the GUID of each matched Jupiter record with the id of its GeoGIS counterpart, so
    ''' records that already carry a GeoGIS id are found again by the id lookups on a later pass.
    ''' Records with no match keep their GUID unchanged.
    ''' </summary>
    Private Sub AlignJupiterGeoGIS()
        'Writes the GeoGIS ids to the matching Jupiter records

        Try
            ' Each borehole is looked up with its current GUID before that GUID is overwritten
            ' below, so the order of lookup and assignment matters.
            For Each Borehole As JupiterUtilities3.Borehole In JupiterList1.Boreholes
                ' Boring is reset for every borehole so that a match from the previous borehole is
                ' never carried over.
                Dim Boring As PointUtilities.Point = Nothing

                ' Projects are searched in list order and each project tries all four keys before
                ' the next project is tried. For example, if project A holds a point with the same
                ' public number and project B a point with the same Jupiter GUID, A's point wins.
                For Each Project As PointUtilities.Project In Projects2.Projects
                    If IsNothing(Boring) Then Boring = Project.Points.Find(PointUtilities.Point.FindByJupiterGuid(Borehole.GUID))
                    If IsNothing(Boring) Then Boring = Project.Points.Find(PointUtilities.Point.FindByPointId(Borehole.GUID))
                    If IsNothing(Boring) Then Boring = Project.Points.Find(PointUtilities.Point.FindByPublicNo(Borehole.BOREHOLENO))
                    ' Spaces are removed from the borehole number before it is compared with point
                    ' numbers, so "12 34" is looked up as "1234".
                    If IsNothing(Boring) Then Boring = Project.Points.Find(PointUtilities.Point.FindByPointNo(Borehole.BOREHOLENO.Replace(" ", "")))
                    ' Stops at the first project that gave a match, so later projects cannot
                    ' replace it.
                    If Not IsNothing(Boring) Then Exit For
                Next

                ' Boreholes with no matching point are skipped entirely, so none of their child
                ' records are touched.
                If Not IsNothing(Boring) Then
                    Borehole.GUID = Boring.PointId
                    ' Intakes are matched only among the intakes of the matched point. The intake
                    ' id is tried before the Jupiter GUID, the reverse of the borehole order.
                    For Each Intake1 As JupiterUtilities3.Intake In Borehole.Intakes
                        Dim Intake As PointUtilities.Intake = Nothing

                        If IsNothing(Intake) Then Intake = Boring.Intakes.Find(PointUtilities.Intake.FindByIntakeId(Intake1.GUID))
                        If IsNothing(Intake) Then Intake = Boring.Intakes.Find(PointUtilities.Intake.FindByJupiterGuid(Intake1.GUID))
                        ' CInt on the Jupiter intake number throws if the value cannot be
                        ' converted. The outer Catch then ends the whole run, and GUIDs already
                        ' rewritten stay rewritten.
                        If IsNothing(Intake) Then Intake = Boring.Intakes.Find(PointUtilities.Intake.FindByIntakeNo(CInt(Intake1.INTAKENO)))

                        If Not IsNothing(Intake) Then
                            Intake1.GUID = Intake.IntakeId

                            ' Water levels and measuring points are aligned only when the intake
                            ' itself was matched.
                            For Each WATLevel1 As JupiterUtilities3.WATLevel In Intake1.WATLevels
                                Dim WATLevel As PointUtilities.WaterLevel = Nothing

                                If IsNothing(WATLevel) Then WATLevel = Intake.WaterLevels.Find(PointUtilities.WaterLevel.FindByValueId(WATLevel1.GUID))
                                If IsNothing(WATLevel) Then WATLevel = Intake.WaterLevels.Find(PointUtilities.WaterLevel.FindByJupiterGuid(WATLevel1.GUID))
                                ' The last resort matches on the measurement time together with
                                ' the situation value converted to text.
                                If IsNothing(WATLevel) Then WATLevel = Intake.WaterLevels.Find(PointUtilities.WaterLevel.FindByTime(WATLevel1.TIMEOFMEAS, CStr(WATLevel1.SITUATION)))

                                If Not IsNothing(WATLevel) Then WATLevel1.GUID = WATLevel.ValueId
                            Next

                            For Each WATLevMP1 As JupiterUtilities3.WATLevMP In Intake1.WATLevMPs
                                Dim WATLevMP As PointUtilities.WaterLevelMP = Nothing

                                If IsNothing(WATLevMP) Then WATLevMP = Intake.WaterLevelMPs.Find(PointUtilities.WaterLevelMP.FindByJupiterGuid(WATLevMP1.GUID))
                                If IsNothing(WATLevMP) Then WATLevMP = Intake.WaterLevelMPs.Find(PointUtilities.WaterLevelMP.FindByMPId(WATLevMP1.GUID))
                                ' Measuring points fall back to their number converted to Integer.
                                If IsNothing(WATLevMP) Then WATLevMP = Intake.WaterLevelMPs.Find(PointUtilities.WaterLevelMP.FindByMPNo(CInt(WATLevMP1.WATLEVMPNO)))

                                If Not IsNothing(WATLevMP) Then WATLevMP1.GUID = WATLevMP.MPId
                            Next
                        End If
                    Next

                    ' Lithology samples hang off the borehole rather than an intake, so they are
                    ' aligned even when no intake matched.
                    For Each LithSamp1 As JupiterUtilities3.LithSamp In Borehole.LithSamps
                        Dim LithSamp As PointUtilities.Sample = Nothing

                        If IsNothing(LithSamp) Then LithSamp = Boring.Samples.Find(PointUtilities.Sample.FindByJupiterGuid(LithSamp1.GUID))
                        If IsNothing(LithSamp) Then LithSamp = Boring.Samples.Find(PointUtilities.Sample.FindBySampleId(LithSamp1.GUID))
                        ' The sample number is converted to text before it is compared.
                        If IsNothing(LithSamp) Then LithSamp = Boring.Samples.Find(PointUtilities.Sample.FindBySampleNo(CStr(LithSamp1.SAMPLENO)))

                        If Not IsNothing(LithSamp) Then LithSamp1.GUID = LithSamp.SampleId
                    Next

                    ' Chemistry, air and soil samples are all looked up in the same
                    ' AnalysisSamples list of the point. Their report-number lookups differ in the
                    ' leading constant (2, 3 and 1) and in the remaining key.
                    For Each GRWChemSample1 As JupiterUtilities3.GRWChemSample In Borehole.GRWChemSamples
                        Dim GRWChemSample As PointUtilities.AnalysisSample = Nothing

                        If IsNothing(GRWChemSample) Then GRWChemSample = Boring.AnalysisSamples.Find(PointUtilities.AnalysisSample.FindByJupiterGuid(GRWChemSample1.GUID))
                        If IsNothing(GRWChemSample) Then GRWChemSample = Boring.AnalysisSamples.Find(PointUtilities.AnalysisSample.FindBySampleId(GRWChemSample1.GUID))
                        ' Chemistry samples pass the laboratory reference number field directly
                        ' with the sample date. Air samples use JupiterReportNo() with the sample
                        ' date, and soil samples use JupiterReportNo() with the sample top.
                        If IsNothing(GRWChemSample) Then GRWChemSample = Boring.AnalysisSamples.Find(PointUtilities.AnalysisSample.FindByReportNo(2, CInt(GRWChemSample1.LABORATORY), GRWChemSample1.LABORATORIYREFNO, GRWChemSample1.SAMPLEDATE))

                        If Not IsNothing(GRWChemSample) Then
                            GRWChemSample1.GUID = GRWChemSample.SampleId

                            ' Analyses are matched only within the analysis values of the sample
                            ' just matched, so two samples with the same compound never swap ids.
                            For Each GRWChemAnalysis1 As JupiterUtilities3.GRWChemAnalysis In GRWChemSample1.GRWChemAnalyses
                                Dim GRWChemAnalysis As PointUtilities.AnalysisValue = Nothing

                                If IsNothing(GRWChemAnalysis) Then GRWChemAnalysis = GRWChemSample.AnalysisValues.Find(PointUtilities.AnalysisValue.FindByJupiterGuid(GRWChemAnalysis1.GUID))
                                If IsNothing(GRWChemAnalysis) Then GRWChemAnalysis = GRWChemSample.AnalysisValues.Find(PointUtilities.AnalysisValue.FindByAnalysisId(GRWChemAnalysis1.GUID))
                                ' For chemistry the parameter fallback also includes field
                                ' filtration. The air and soil fallbacks use only compound, method
                                ' and unit.
                                If IsNothing(GRWChemAnalysis) Then GRWChemAnalysis = GRWChemSample.AnalysisValues.Find(PointUtilities.AnalysisValue.FindByParameterId(CInt(GRWChemAnalysis1.COMPOUNDNO), CInt(GRWChemAnalysis1.ANALYSISMETHOD), CInt(GRWChemAnalysis1.FIELDFILTRATION), CInt(GRWChemAnalysis1.UNIT)))

                                If Not IsNothing(GRWChemAnalysis) Then GRWChemAnalysis1.GUID = GRWChemAnalysis.AnalysisId
                            Next

                            ' Remarks are matched within the matched sample. The last resort
                            ' treats the Jupiter REMARKID as a line number.
                            For Each GRWSampleRemark1 As JupiterUtilities3.GRWSampleRemark In GRWChemSample1.GRWSampleRemarks
                                Dim GRWSampleRemark As PointUtilities.AnalysisRemark = Nothing

                                If IsNothing(GRWSampleRemark) Then GRWSampleRemark = GRWChemSample.AnalysisRemarks.Find(PointUtilities.AnalysisRemark.FindByJupiterGuid(GRWSampleRemark1.GUID))
                                If IsNothing(GRWSampleRemark) Then GRWSampleRemark = GRWChemSample.AnalysisRemarks.Find(PointUtilities.AnalysisRemark.FindByRemarkId(GRWSampleRemark1.GUID))
                                If IsNothing(GRWSampleRemark) Then GRWSampleRemark = GRWChemSample.AnalysisRemarks.Find(PointUtilities.AnalysisRemark.FindByLineNo(CInt(GRWSampleRemark1.REMARKID)))

                                If Not IsNothing(GRWSampleRemark) Then GRWSampleRemark1.GUID = GRWSampleRemark.RemarkId
                            Next
                        End If
                    Next

                    ' Air samples follow the same three-step pattern as chemistry samples, with
                    ' their own analyses and remarks.
                    For Each GRWAirSample1 As JupiterUtilities3.GRWAirSample In Borehole.GRWAirSamples
                        Dim GRWAirSample As PointUtilities.AnalysisSample = Nothing

                        If IsNothing(GRWAirSample) Then GRWAirSample = Boring.AnalysisSamples.Find(PointUtilities.AnalysisSample.FindByJupiterGuid(GRWAirSample1.GUID))
                        If IsNothing(GRWAirSample) Then GRWAirSample = Boring.AnalysisSamples.Find(PointUtilities.AnalysisSample.FindBySampleId(GRWAirSample1.GUID))
                        ' The report number comes from JupiterReportNo() on the air sample rather
                        ' than from a stored field.
                        If IsNothing(GRWAirSample) Then GRWAirSample = Boring.AnalysisSamples.Find(PointUtilities.AnalysisSample.FindByReportNo(3, CInt(GRWAirSample1.LABORATORY), GRWAirSample1.JupiterReportNo(), GRWAirSample1.SAMPLEDATE))

                        If Not IsNothing(GRWAirSample) Then
                            GRWAirSample1.GUID = GRWAirSample.SampleId

                            For Each GRWAirAnalysis1 As JupiterUtilities3.GRWAirAnalysis In GRWAirSample1.GRWAirAnalyses
                                Dim GRWAirAnalysis As PointUtilities.AnalysisValue = Nothing

                                If IsNothing(GRWAirAnalysis) Then GRWAirAnalysis = GRWAirSample.AnalysisValues.Find(PointUtilities.AnalysisValue.FindByJupiterGuid(GRWAirAnalysis1.GUID))
                                If IsNothing(GRWAirAnalysis) Then GRWAirAnalysis = GRWAirSample.AnalysisValues.Find(PointUtilities.AnalysisValue.FindByAnalysisId(GRWAirAnalysis1.GUID))
                                ' There is no field-filtration argument here, unlike the chemistry
                                ' analyses.
                                If IsNothing(GRWAirAnalysis) Then GRWAirAnalysis = GRWAirSample.AnalysisValues.Find(PointUtilities.AnalysisValue.FindByParameterId(CInt(GRWAirAnalysis1.COMPOUNDNO), CInt(GRWAirAnalysis1.ANALYSISMETHOD), CInt(GRWAirAnalysis1.UNIT)))

                                If Not IsNothing(GRWAirAnalysis) Then GRWAirAnalysis1.GUID = GRWAirAnalysis.AnalysisId
                            Next

                            For Each GRWAirSampleRemark1 As JupiterUtilities3.GRWAirSampleRemark In GRWAirSample1.GRWAirSampleRemarks
                                Dim GRWAirSampleRemark As PointUtilities.AnalysisRemark = Nothing

                                If IsNothing(GRWAirSampleRemark) Then GRWAirSampleRemark = GRWAirSample.AnalysisRemarks.Find(PointUtilities.AnalysisRemark.FindByJupiterGuid(GRWAirSampleRemark1.GUID))
                                If IsNothing(GRWAirSampleRemark) Then GRWAirSampleRemark = GRWAirSample.AnalysisRemarks.Find(PointUtilities.AnalysisRemark.FindByRemarkId(GRWAirSampleRemark1.GUID))
                                If IsNothing(GRWAirSampleRemark) Then GRWAirSampleRemark = GRWAirSample.AnalysisRemarks.Find(PointUtilities.AnalysisRemark.FindByLineNo(CInt(GRWAirSampleRemark1.REMARKID)))

                                If Not IsNothing(GRWAirSampleRemark) Then GRWAirSampleRemark1.GUID = GRWAirSampleRemark.RemarkId
                            Next
                        End If
                    Next

                    ' Soil samples follow the same pattern, but they are identified by depth
                    ' rather than date.
                    For Each GRWSoilSample1 As JupiterUtilities3.GRWSoilSample In Borehole.GRWSoilSamples
                        Dim GRWSoilSample As PointUtilities.AnalysisSample = Nothing

                        If IsNothing(GRWSoilSample) Then GRWSoilSample = Boring.AnalysisSamples.Find(PointUtilities.AnalysisSample.FindByJupiterGuid(GRWSoilSample1.GUID))
                        If IsNothing(GRWSoilSample) Then GRWSoilSample = Boring.AnalysisSamples.Find(PointUtilities.AnalysisSample.FindBySampleId(GRWSoilSample1.GUID))
                        ' SAMPLETOP is converted to Single before it is compared, so the
                        ' comparison runs on the converted value.
                        If IsNothing(GRWSoilSample) Then GRWSoilSample = Boring.AnalysisSamples.Find(PointUtilities.AnalysisSample.FindByReportNo(1, CInt(GRWSoilSample1.LABORATORY), GRWSoilSample1.JupiterReportNo(), CSng(GRWSoilSample1.SAMPLETOP)))

                        If Not IsNothing(GRWSoilSample) Then
                            GRWSoilSample1.GUID = GRWSoilSample.SampleId

                            For Each GRWSoilAnalysis1 As JupiterUtilities3.GRWSoilAnalysis In GRWSoilSample1.GRWSoilAnalyses
                                Dim GRWSoilAnalysis As PointUtilities.AnalysisValue = Nothing

                                If IsNothing(GRWSoilAnalysis) Then GRWSoilAnalysis = GRWSoilSample.AnalysisValues.Find(PointUtilities.AnalysisValue.FindByJupiterGuid(GRWSoilAnalysis1.GUID))
                                If IsNothing(GRWSoilAnalysis) Then GRWSoilAnalysis = GRWSoilSample.AnalysisValues.Find(PointUtilities.AnalysisValue.FindByAnalysisId(GRWSoilAnalysis1.GUID))
                                ' Soil analyses fall back to compound, method and unit, the same
                                ' keys as the air analyses.
                                If IsNothing(GRWSoilAnalysis) Then GRWSoilAnalysis = GRWSoilSample.AnalysisValues.Find(PointUtilities.AnalysisValue.FindByParameterId(CInt(GRWSoilAnalysis1.COMPOUNDNO), CInt(GRWSoilAnalysis1.ANALYSISMETHOD), CInt(GRWSoilAnalysis1.UNIT)))

                                If Not IsNothing(GRWSoilAnalysis) Then GRWSoilAnalysis1.GUID = GRWSoilAnalysis.AnalysisId
                            Next

                            For Each GRWSoilSampleRemark1 As JupiterUtilities3.GRWSoilSampleRemark In GRWSoilSample1.GRWSoilSampleRemarks
                                Dim GRWSoilSampleRemark As PointUtilities.AnalysisRemark = Nothing

                                If IsNothing(GRWSoilSampleRemark) Then GRWSoilSampleRemark = GRWSoilSample.AnalysisRemarks.Find(PointUtilities.AnalysisRemark.FindByJupiterGuid(GRWSoilSampleRemark1.GUID))
                                If IsNothing(GRWSoilSampleRemark) Then GRWSoilSampleRemark = GRWSoilSample.AnalysisRemarks.Find(PointUtilities.AnalysisRemark.FindByRemarkId(GRWSoilSampleRemark1.GUID))
                                ' As with the other remarks, REMARKID is converted to Integer and
                                ' matched as a line number.
                                If IsNothing(GRWSoilSampleRemark) Then GRWSoilSampleRemark = GRWSoilSample.AnalysisRemarks.Find(PointUtilities.AnalysisRemark.FindByLineNo(CInt(GRWSoilSampleRemark1.REMARKID)))

                                If Not IsNothing(GRWSoilSampleRemark) Then GRWSoilSampleRemark1.GUID = GRWSoilSampleRemark.RemarkId
                            Next
                        End If
                    Next

                End If
            Next
        Catch ex As Exception
            ' Any failure, for example a CInt conversion, stops the whole alignment and shows the
            ' full exception text. Nothing done so far is rolled back.
            MsgBox(ex.ToString)
        End Try

    End Sub


End Class
