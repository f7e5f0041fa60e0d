' Links local analysis samples to sample keys in the PCJUPITERXL tables, in two passes over the
' project list. The first pass takes points whose type is a valid borehole type, normalises their
' public number, reads the soil, chemistry and air sample rows for that borehole number, and
' matches each local sample to one of those rows. The second pass does the same for sample-site
' points that already have a Jupiter id, reading the POI sample tables by SAMPLESITEID instead. A
' match writes the row's SampleId and converted project code into the sample and saves it with
' UpdateRow. Each pass first counts its points to size the main form's progress bar, and checks
' the shared abort flag once per point. Option Compare Text makes string = and InStr comparisons
' in this file ignore case.
Option Compare Text

#Region "Imports"

Imports DBUtilities
Imports LogUtilities.LogFile.LogEntryType
Imports MetaDataUtilities2.DB
Imports PointUtilities.AnalysisSample
Imports PointUtilities.Point
Imports PointUtilities.Project
Imports PointUtilities.ProjectList
Imports Telerik.WinControls.UI
Imports Utilities

#End Region 'Imports

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm

#Region "Our Declarations (21)"

#End Region 'Our Declarations (21)

#Region "Our Methods (15)"

#Region "Load Jupiter Sample Keys Local  (2 Methods)"

    ''' <summary>
    ''' Returns True when both passes finish, or at once when the IncludeAnalysisSamples or
    ''' PointsOnly settings rule the work out. Returns False when the user aborts through the main
    ''' form or when any exception is caught. Matching changes are saved row by row as they are
    ''' found, so an abort or error leaves the samples matched so far already updated.
    ''' </summary>
    Private Function LoadJupiterKeys(ByVal DB As MetaDataUtilities2.DB, ByVal ProjectList As PointUtilities.ProjectList) As Boolean
        Dim Proceed As Boolean = True
        Dim Project1 As PointUtilities.Project
        Dim Point1 As PointUtilities.Point
        Dim AnalysisSample As PointUtilities.AnalysisSample
        Dim sValidPointTypes As String = ""
        Dim PointCount As Integer = 0
        Dim SampleSiteCount As Integer = 0
        Dim ErrorMessage As String = ""
        Try
            ' Either setting ends the method before any progress bar is opened or any query is
            ' run, and still counts as success.
            If Not IncludeAnalysisSamples Then Return True
            If PointsOnly Then Return True
            ' This counting loop applies the same active and point-type filters as the matching
            ' loop below. The count sets the progress bar maximum so that each processed point
            ' advances it by one step.
            For Each Project1 In ProjectList.Projects
                sValidBoreholePointTypes = FormSynchronize2.ValidBoreholePointTypes(Projects1, Project1.Setup)
                For Each Point1 In Project1.Points
                    If Not ActivePointsOnly Or Point1.Active Then
                        If InStr(sValidBoreholePointTypes, "," & Point1.PointType & ",", CompareMethod.Text) > 0 Then PointCount += 1
                    End If
                Next
            Next
            ' The bar runs from 0 to PointCount. It is closed at the end of this pass and reopened
            ' for the sample-site pass.
            cFormMain.ProgressBegin("Loading Jupiter Sample Keys", 0, PointCount)

            For Each Project1 In ProjectList.Projects
                ' The list of valid borehole point types is rebuilt for each project from that
                ' project's Setup, so two projects can accept different point types.
                sValidPointTypes = FormSynchronize2.ValidBoreholePointTypes(ProjectList, Project1.Setup)
                For Each Point1 In Project1.Points
                    If Not ActivePointsOnly Or Point1.Active Then
                        ' The point type is wrapped in commas before the search, so it only
                        ' matches a whole comma-bounded entry. For example, with the list
                        ' ",1,12,", type "1" matches through ",1,", but type "2" does not, because
                        ' ",2," is not found inside ",12,".
                        If InStr(sValidPointTypes, "," & Point1.PointType & ",", CompareMethod.Text) > 0 Then

                            ' The label shows the public number, or the point number when the
                            ' public number is empty.
                            cFormMain.ProgressIncrement("Loading keys for: " + Strings.nz(Point1.PublicNo, Point1.PointNo), 1)
                            ' Checked once per point, before any queries run. The Finally block
                            ' still closes the progress bar after this return.
                            If cFormMain.Abort Then Return False

                            ' PublicNo is normalised first, because the three queries below select
                            ' rows by BoreholeNo = PublicNo. If only PointNo passes IsDGUNr, its
                            ' converted form becomes the new PublicNo. Either change is saved to
                            ' the row at once.
                            If IsDGUNr(Point1.PublicNo) Then
                                Point1.PublicNo = GetDGUNr(Point1.PublicNo)
                                Point1.UpdateRow()
                            ElseIf IsDGUNr(Point1.PointNo) Then
                                Point1.PublicNo = GetDGUNr(Point1.PointNo)
                                Point1.UpdateRow()
                            End If

                            ' Single quotes in the number are doubled so that it stays inside the
                            ' SQL string literal. Each table is ordered by SAMPLEID, so when
                            ' several rows satisfy a stage, the row with the lowest SampleId wins.
                            Dim GRWSOILSAMPLES As DataTable = _
                                New dbTable(DB.Connect, "SELECT PCJUPITERXL.GRWSOILSAMPLE.* FROM PCJUPITERXL.GRWSOILSAMPLE WHERE PCJUPITERXL.GRWSOILSAMPLE.BoreholeNo = '" & Replace(Point1.PublicNo, "'", "''") & "' ORDER BY SAMPLEID", "GRWSOILSAMPLE", True, False, ErrorMessage, Nothing).DataTable
                            Dim GRWCHEMSAMPLES As DataTable = _
                                New dbTable(DB.Connect, "SELECT PCJUPITERXL.GRWCHEMSAMPLE.* FROM PCJUPITERXL.GRWCHEMSAMPLE WHERE PCJUPITERXL.GRWCHEMSAMPLE.BoreholeNo = '" & Replace(Point1.PublicNo, "'", "''") & "' ORDER BY SAMPLEID", "GRWCHEMSAMPLE", True, False, ErrorMessage, Nothing).DataTable
                            Dim GRWAIRSAMPLES As DataTable = _
                                New dbTable(DB.Connect, "SELECT PCJUPITERXL.GRWAIRSAMPLE.* FROM PCJUPITERXL.GRWAIRSAMPLE WHERE PCJUPITERXL.GRWAIRSAMPLE.BoreholeNo = '" & Replace(Point1.PublicNo, "'", "''") & "' ORDER BY SAMPLEID", "GRWAIRSAMPLE", True, False, ErrorMessage, Nothing).DataTable

                            ' Each sample is matched in up to three stages, and the first stage
                            ' that succeeds ends the search through GoTo. Stage one: the sample's
                            ' existing JupiterId already appears among the rows. Stage two:
                            ' laboratory and report number match. Stage three: laboratory and
                            ' either depth (soil) or sample date (chemistry and air) match.
                            For Each AnalysisSample In Point1.AnalysisSamples
                                ' MediumId 1 is matched against the soil rows, 2, 4 and 5 against
                                ' the chemistry rows, and 3 and 6 against the air rows. Any other
                                ' medium is left unchanged.
                                If AnalysisSample.MediumId = 1 Then
                                    For Each DR As DataRow In GRWSOILSAMPLES.Rows
                                        ' If the stored key is already among this borehole's rows,
                                        ' the sample is left as it is and nothing is written.
                                        If AnalysisSample.JupiterId = DR.Item("SampleId") Then
                                            GoTo NextAnalysisSample
                                        End If
                                    Next
                                    For Each DR As DataRow In GRWSOILSAMPLES.Rows
                                        ' A null Laboratory becomes -1 and a null referenceNo
                                        ' becomes a placeholder string. Such a row can therefore
                                        ' only match a sample that holds exactly those values.
                                        If AnalysisSample.LaboratoryId = nz(DR.Item("Laboratory"), -1) AndAlso _
                                           AnalysisSample.ReportNo = nz(DR.Item("referenceNo"), "XxXy") Then
                                            AnalysisSample.JupiterId = DR.Item("SampleId")
                                            AnalysisSample.ProjectCode = AnalysisSample.StProject(nz(DR.Item("Project"), ""))
                                            AnalysisSample.UpdateRow()
                                            GoTo NextAnalysisSample
                                        End If
                                    Next
                                    For Each DR As DataRow In GRWSOILSAMPLES.Rows
                                        If AnalysisSample.LaboratoryId = nz(DR.Item("Laboratory"), -1) AndAlso _
                                           Math.Abs(AnalysisSample.Depth1 - DR.Item("sampleTop")) < 0.011 Then
                                            AnalysisSample.JupiterId = DR.Item("SampleId")
                                            AnalysisSample.ProjectCode = AnalysisSample.StProject(nz(DR.Item("Project"), ""))
                                            AnalysisSample.UpdateRow()
                                            GoTo NextAnalysisSample
                                        End If
                                    Next
                                ElseIf AnalysisSample.MediumId = 2 Or AnalysisSample.MediumId = 4 Or AnalysisSample.MediumId = 5 Then
                                    ' Chemistry samples use the same three stages as soil samples,
                                    ' except that the last stage matches on SampleDate instead of
                                    ' depth.
                                    For Each DR As DataRow In GRWCHEMSAMPLES.Rows
                                        If AnalysisSample.JupiterId = DR.Item("SampleId") Then
                                            GoTo NextAnalysisSample
                                        End If
                                    Next
                                    For Each DR As DataRow In GRWCHEMSAMPLES.Rows
                                        ' In the chemistry table, the report number is read from
                                        ' the LABORATORIYREFNO column rather than from
                                        ' referenceNo.
                                        If AnalysisSample.LaboratoryId = nz(DR.Item("Laboratory"), -1) AndAlso _
                                           AnalysisSample.ReportNo = nz(DR.Item("LABORATORIYREFNO"), "XyZju") Then
                                            AnalysisSample.JupiterId = DR.Item("SampleId")
                                            AnalysisSample.ProjectCode = AnalysisSample.StProject(nz(DR.Item("Project"), ""))
                                            AnalysisSample.UpdateRow()
                                            GoTo NextAnalysisSample
                                        End If
                                    Next
                                    For Each DR As DataRow In GRWCHEMSAMPLES.Rows
                                        ' SampleDate is compared for equality with no tolerance,
                                        ' so any time-of-day difference prevents a match.
                                        If AnalysisSample.LaboratoryId = nz(DR.Item("Laboratory"), -1) AndAlso _
                                           AnalysisSample.SampleDate = DR.Item("SampleDate") Then
                                            AnalysisSample.JupiterId = DR.Item("SampleId")
                                            AnalysisSample.ProjectCode = AnalysisSample.StProject(nz(DR.Item("Project"), ""))
                                            AnalysisSample.UpdateRow()
                                            GoTo NextAnalysisSample
                                        End If
                                    Next
                                ElseIf AnalysisSample.MediumId = 3 Or AnalysisSample.MediumId = 6 Then
                                    ' Air samples use the same reference-then-date stages against
                                    ' the air sample rows.
                                    For Each DR In GRWAIRSAMPLES.Rows
                                        If AnalysisSample.JupiterId = DR.Item("SampleId") Then
                                            GoTo NextAnalysisSample
                                        End If
                                    Next
                                    For Each DR As DataRow In GRWAIRSAMPLES.Rows
                                        If AnalysisSample.LaboratoryId = nz(DR.Item("Laboratory"), -1) AndAlso _
                                           AnalysisSample.ReportNo = nz(DR.Item("referenceNo"), "UbhO") Then
                                            AnalysisSample.JupiterId = DR.Item("SampleId")
                                            AnalysisSample.ProjectCode = AnalysisSample.StProject(nz(DR.Item("Project"), ""))
                                            AnalysisSample.UpdateRow()
                                            GoTo NextAnalysisSample
                                        End If
                                    Next
                                    For Each DR As DataRow In GRWAIRSAMPLES.Rows
                                        If AnalysisSample.LaboratoryId = nz(DR.Item("Laboratory"), -1) AndAlso _
                                           AnalysisSample.SampleDate = DR.Item("SampleDate") Then
                                            AnalysisSample.JupiterId = DR.Item("SampleId")
                                            AnalysisSample.ProjectCode = AnalysisSample.StProject(nz(DR.Item("Project"), ""))
                                            AnalysisSample.UpdateRow()
                                            GoTo NextAnalysisSample
                                        End If
                                    Next
                                End If
' Every GoTo in the loop above lands here, which moves straight on to the next analysis sample of
' the same point.
NextAnalysisSample:
                            Next
                        End If
                    End If
                Next
            Next
            ' Closes the borehole bar before the sample-site count starts. The Finally block calls
            ' ProgressEnd again on every exit path.
            cFormMain.ProgressEnd()
            For Each Project1 In ProjectList.Projects
                ' Sample-site point types are looked up separately from borehole types, so a point
                ' can take part in either pass, both, or neither.
                sValidPointTypes = FormSynchronize2.ValidSampleSitePointTypes(ProjectList, Project1.Setup)
                For Each Point1 In Project1.Points
                    If Not ActivePointsOnly Or Point1.Active Then
                        If InStr(sValidPointTypes, "," & Point1.PointType & ",", CompareMethod.Text) > 0 Then
                            SampleSiteCount += 1
                        End If
                    End If
                Next
            Next

            ' The second bar is sized by SampleSiteCount. Points without a positive JupiterId are
            ' counted here but do not advance the bar below.
            cFormMain.ProgressBegin("Loading Jupiter Sample Keys", 0, SampleSiteCount)

            'Update Point Jupiter IDs
            For Each Project1 In ProjectList.Projects
                For Each Point1 In Project1.Points
                    If Not ActivePointsOnly Or Point1.Active Then
                        If InStr(sValidPointTypes, "," & Point1.PointType & ",", CompareMethod.Text) > 0 Then
                            ' Only points with a positive JupiterId are processed, because that id
                            ' is the SAMPLESITEID key. It is numeric, so it is concatenated into
                            ' the SQL without quoting.
                            If Point1.JupiterId > 0 Then
                                cFormMain.ProgressIncrement("Loading keys for: " & Point1.JupiterId.ToString(), 1)
                                If cFormMain.Abort Then Return False
                                ' The local table variables reuse the first pass's names but hold
                                ' rows from the POI soil, water and air tables for this sample
                                ' site.
                                Dim GRWSOILSAMPLES As DataTable = _
                                  New dbTable(DB.Connect, "SELECT PCJUPITERXL.POISOILSAMPLE.* FROM PCJUPITERXL.POISOILSAMPLE WHERE PCJUPITERXL.POISOILSAMPLE.SAMPLESITEID = " & Point1.JupiterId & " ORDER BY SAMPLEID", "POISOILSAMPLE", True, False, ErrorMessage, Nothing).DataTable
                                Dim GRWCHEMSAMPLES As DataTable = _
                                  New dbTable(DB.Connect, "SELECT PCJUPITERXL.POIWATERSAMPLE.* FROM PCJUPITERXL.POIWATERSAMPLE WHERE PCJUPITERXL.POIWATERSAMPLE.SAMPLESITEID = " & Point1.JupiterId & " ORDER BY SAMPLEID", "POIWATERSAMPLE", True, False, ErrorMessage, Nothing).DataTable
                                Dim GRWAIRSAMPLES As DataTable = _
                                  New dbTable(DB.Connect, "SELECT PCJUPITERXL.POIAIRSAMPLE.* FROM PCJUPITERXL.POIAIRSAMPLE WHERE PCJUPITERXL.POIAIRSAMPLE.SAMPLESITEID = " & Point1.JupiterId & " ORDER BY SAMPLEID", "POIAIRSAMPLE", True, False, ErrorMessage, Nothing).DataTable

                                For Each AnalysisSample In Point1.AnalysisSamples
                                    ' The same medium routing and the same three-stage order as in
                                    ' the first pass apply here. The report number is read from
                                    ' referenceNo in all three tables.
                                    If AnalysisSample.MediumId = 1 Then
                                        For Each DR In GRWSOILSAMPLES.Rows
                                            If AnalysisSample.JupiterId = DR.Item("SampleId") Then
                                                GoTo NextAnalysisSample2
                                            End If
                                        Next
                                        For Each DR In GRWSOILSAMPLES.Rows
                                            If AnalysisSample.LaboratoryId = DR.Item("Laboratory") AndAlso
                                                   AnalysisSample.ReportNo = DR.Item("referenceNo") Then
                                                AnalysisSample.JupiterId = DR.Item("SampleId")
                                                AnalysisSample.ProjectCode = AnalysisSample.StProject(nz(DR.Item("Project"), ""))
                                                AnalysisSample.UpdateRow()
                                                GoTo NextAnalysisSample2
                                            End If
                                        Next
                                        For Each DR In GRWSOILSAMPLES.Rows
                                            If AnalysisSample.LaboratoryId = DR.Item("Laboratory") AndAlso
                                                   Math.Abs(AnalysisSample.Depth1 - DR.Item("sampleTop")) < 0.011 Then
                                                AnalysisSample.JupiterId = DR.Item("SampleId")
                                                AnalysisSample.ProjectCode = AnalysisSample.StProject(nz(DR.Item("Project"), ""))
                                                AnalysisSample.UpdateRow()
                                                GoTo NextAnalysisSample2
                                            End If
                                        Next
                                    ElseIf AnalysisSample.MediumId = 2 Or AnalysisSample.MediumId = 4 Or AnalysisSample.MediumId = 5 Then
                                        For Each DR In GRWCHEMSAMPLES.Rows
                                            If AnalysisSample.JupiterId = DR.Item("SampleId") Then
                                                GoTo NextAnalysisSample2
                                            End If
                                        Next
                                        For Each DR In GRWCHEMSAMPLES.Rows
                                            If AnalysisSample.LaboratoryId = DR.Item("Laboratory") AndAlso
                                                   AnalysisSample.ReportNo = DR.Item("referenceNo") Then
                                                AnalysisSample.JupiterId = DR.Item("SampleId")
                                                AnalysisSample.ProjectCode = AnalysisSample.StProject(nz(DR.Item("Project"), ""))
                                                AnalysisSample.UpdateRow()
                                                GoTo NextAnalysisSample2
                                            End If
                                        Next
                                        For Each DR In GRWCHEMSAMPLES.Rows
                                            If AnalysisSample.LaboratoryId = DR.Item("Laboratory") AndAlso
                                                   AnalysisSample.SampleDate = DR.Item("SampleDate") Then
                                                AnalysisSample.JupiterId = DR.Item("SampleId")
                                                AnalysisSample.ProjectCode = AnalysisSample.StProject(nz(DR.Item("Project"), ""))
                                                AnalysisSample.UpdateRow()
                                                GoTo NextAnalysisSample2
                                            End If
                                        Next
                                    ElseIf AnalysisSample.MediumId = 3 Or AnalysisSample.MediumId = 6 Then
                                        For Each DR In GRWAIRSAMPLES.Rows
                                            If AnalysisSample.JupiterId = DR.Item("SampleId") Then
                                                GoTo NextAnalysisSample2
                                            End If
                                        Next
                                        For Each DR In GRWAIRSAMPLES.Rows
                                            If AnalysisSample.LaboratoryId = DR.Item("Laboratory") AndAlso
                                                   AnalysisSample.ReportNo = DR.Item("referenceNo") Then
                                                AnalysisSample.JupiterId = DR.Item("SampleId")
                                                AnalysisSample.ProjectCode = AnalysisSample.StProject(nz(DR.Item("Project"), ""))
                                                AnalysisSample.UpdateRow()
                                                GoTo NextAnalysisSample2
                                            End If
                                        Next
                                        For Each DR In GRWAIRSAMPLES.Rows
                                            If AnalysisSample.LaboratoryId = DR.Item("Laboratory") AndAlso
                                                   AnalysisSample.SampleDate = DR.Item("SampleDate") Then
                                                AnalysisSample.JupiterId = DR.Item("SampleId")
                                                AnalysisSample.ProjectCode = AnalysisSample.StProject(nz(DR.Item("Project"), ""))
                                                AnalysisSample.UpdateRow()
                                                GoTo NextAnalysisSample2
                                            End If
                                        Next
                                    End If
' Every GoTo in the sample-site loop above lands here, which moves on to the next analysis sample.
NextAnalysisSample2:
                                Next
                            End If
                        End If
                    End If
                Next Point1
            Next Project1

            ' Reached only when both passes complete without an abort.
            Return True
        Catch ex As System.Exception
            ' Any exception, including a failed cast on a row value, shows its full text in a
            ' message box, and the partly done work is reported as failed.
            MsgBox(ex.ToString)
            Return False
        Finally
            ' Runs on every exit path: success, abort, the early settings returns, and exceptions.
            ' This ensures the main form's progress display is always closed.
            cFormMain.ProgressEnd()
        End Try
    End Function
#End Region 'Load Jupiter Sample Keys Local  (2 Methods)
#End Region 'Our Methods
End Class
