' Provides several operations on a project's points: a radius search that returns the points
' within a distance, nearest first, and a one-off copy of point document references into a folder
' table in another database. It also seeds amber-value and analysis-planning entries from the
' existing data, and creates next month's planned analysis samples with barcodes while setting and
' storing each point's water-sampling and water-sounding flags. GetPointList writes each candidate
' point's R, and GetPoint sorts on it. UpdateAnalysisPlanningSampling numbers barcodes from a
' counter the caller owns, so numbering carries on across calls. Option Compare Text makes the
' point-type tests in that method case-insensitive.
Option Compare Text

Imports DBUtilities.dbExecuteSQL
Imports LogUtilities.LogFile
Imports PointUtilities.Point.AnalysisValue
Imports MetaDataUtilities2
Imports MetaDataUtilities2.MetaData
Imports MetaDataUtilities2.MetaDataTable
Imports DBUtilities

Partial Public Class Project
    Inherits PointObject

#Region " Analysis Project "


    ''' <summary>
    ''' Takes the first point from GetPointList reordered by R, which is the nearest one. When no
    ''' point lies within Dist, the loop never runs and the function ends without a Return, so VB
    ''' gives Nothing, the same result as the error path.
    ''' </summary>
    Public Function GetPoint(ByVal X As Double, ByVal Y As Double, ByVal Dist As Double) As Point

        Try
            Dim Points As List(Of Point) = GetPointList(X, Y, Dist)

            If Points.Count > 0 Then

                For Each Point As Point In Points.OrderBy(Function(P) P.R)
                    Return Point
                Next

            End If

        Catch ex As Exception
            MsgBox(ex.ToString())
            Return Nothing

        End Try

    End Function
    Public Function GetPointList(ByVal X As Double, ByVal Y As Double, ByVal Dist As Double) As List(Of Point)

        Try
            Dim Points As New List(Of Point)

            ' A cheap square test on X1/Y1 comes first. The exact distance is then checked against
            ' Dist, so a corner of the square is dropped. For X=0, Y=0, Dist=5, a point at (3,4)
            ' gets R=5 and is kept, while (4,4) gets R≈5.66 and is dropped. R is overwritten on
            ' every point inside the square, including dropped ones, and a point exactly at (X,Y)
            ' keeps R=0.
            For Each Point As Point In Me.Points
                If Point.X1 >= X - Dist And Point.X1 <= X + Dist And Point.Y1 >= Y - Dist And Point.Y1 <= Y + Dist Then
                    Point.R = Math.Pow(Point.X1 - X, 2) + Math.Pow(Point.Y1 - Y, 2)
                    If Point.R > 0 Then Point.R = Math.Sqrt(Point.R)
                    If Point.R <= Dist Then Points.Add(Point)
                End If
            Next

            ' OrderBy is stable, so points at equal distance keep the order they have in
            ' Me.Points.
            Dim List As New List(Of Point)
            For Each Point As Point In Points.OrderBy(Function(P) P.R)
                List.Add(Point)
            Next

            Return List

        Catch ex As Exception
            MsgBox(ex.ToString())
            Return Nothing

        End Try

    End Function
#End Region

    ''' <summary>
    ''' Loads the rows of folder 12004 from one connection and the points that have an FRef from
    ''' another. It appends one folder-document row per point and calls Save once, after the loop.
    ''' The same ErrorMessage variable is passed to all three database calls.
    ''' </summary>
    Public Sub AddDocumentReference()

        Dim ErrorMessage As String = ""

        Try

            Dim ConnectDataGeoArchive As String = "WS=""http://geoarchive.example/service.asmx"" DBShort=""GeoArchive"" DBType=""SQL Server"" Username=""sa"" Password=""<password>"""
            Dim ConnectDataGeoGIS As String = "C:\GeoData\Zenberia\Database\Zenberia_CalraVan_20170627All.mdb"
            Dim dbFolderDocument As New dbTable(ConnectDataGeoArchive, "SELECT * FROM FolderDocuments WHERE FolderId = 12004",
                                                "FolderDocuments", True, False, ErrorMessage, Nothing)
            Dim FolderDocumentTable As DataTable = dbFolderDocument.DataTable
            Dim dbTable As New dbTable(ConnectDataGeoGIS, "SELECT Points.* FROM Projects INNER JOIN Points ON Projects.ProjectId = Points.ProjectId WHERE Points.Address = 'De-OffShore' AND Points.FRef Is Not Null",
                "Points", True, False, ErrorMessage, Nothing)
            Dim Table As DataTable = dbTable.DataTable

            For Each Row As DataRow In Table.Rows

                ' Each new row links the point's FRef as DocumentId, with Main 0 and Active 1.
                Dim NewRow As DataRow = FolderDocumentTable.NewRow
                NewRow("FolderId") = 12004
                NewRow("Main") = 0
                NewRow("Active") = 1
                NewRow("DocumentId") = Row("FRef")
                FolderDocumentTable.Rows.Add(NewRow)

            Next

            dbFolderDocument.Save(ErrorMessage)

        Catch ex As Exception
            MsgBox(ex.ToString())

        End Try

    End Sub

    ''' <summary>
    ''' Ensures there is one ProjectAnalysisAmberValue per (MediumId, ParameterId) pair among all
    ''' values of all samples of all points. The first value met for a pair supplies UnitId, and
    ''' later values with the same pair leave the entry unchanged. UpdateRow is called before the
    ''' entry is added to the list.
    ''' </summary>
    Public Sub InitializeAmberValues()

        Try

            For Each Point As Point In Points

                For Each AnalysisSample As AnalysisSample In Point.AnalysisSamples

                    For Each AnalysisValue As AnalysisValue In AnalysisSample.AnalysisValues
                        Dim ProjectAnalysisAmberValue As ProjectAnalysisAmberValue = ProjectAnalysisAmberValues.Find(ProjectAnalysisAmberValue.FindByParameterId(AnalysisSample.MediumId, AnalysisValue.ParameterId))
                        If IsNothing(ProjectAnalysisAmberValue) Then
                            ProjectAnalysisAmberValue = New ProjectAnalysisAmberValue(Me)
                            ProjectAnalysisAmberValue.MediumId = AnalysisSample.MediumId
                            ProjectAnalysisAmberValue.ParameterId = AnalysisValue.ParameterId
                            ProjectAnalysisAmberValue.UnitId = AnalysisValue.UnitId
                            ProjectAnalysisAmberValue.UpdateRow()
                            ProjectAnalysisAmberValues.Add(ProjectAnalysisAmberValue)
                        End If
                    Next

                Next

            Next

        Catch ex As Exception
            MsgBox(ex.ToString())

        End Try

    End Sub

    ''' <summary>
    ''' Adds an AnalysisPlanningPoint for each point whose PointId is not yet in
    ''' AnalysisPlanningList. PointDataSet.Save then runs once after all points, even if nothing was
    ''' added.
    ''' </summary>
    Public Sub InitializeAnalysisPlanningList()

        Try

            For Each Point As Point In Points
                Dim AnalysisPlanningPoint As AnalysisPlanningPoint = AnalysisPlanningList.Find(AnalysisPlanningPoint.FindByPointId(Point.PointId))
                If IsNothing(AnalysisPlanningPoint) Then
                    AnalysisPlanningPoint = New AnalysisPlanningPoint(Me, Point.PointId)
                    AnalysisPlanningList.Add(AnalysisPlanningPoint)
                End If
            Next

            PointDataSet.Save(Nothing, Nothing)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' ns is a running sample counter owned by the caller. It is increased once per medium handled
    ''' and once more for each second sample, and it feeds the four-digit part of each barcode. The
    ''' caller gets the final value back.
    ''' </summary>
    Public Sub UpdateAnalysisPlanningSampling(ByRef ns As Integer)

        Try


            For Each Point As Point In Points

                ' Both flags are cleared first, so a point with no planning in the current month
                ' ends up with both False.
                Point.WaterSampling = False
                Point.WaterSounding = False

                ' Plannings run in date order. Because the current-month block below overwrites
                ' the flags, the latest planning in the current month decides them.
                For Each AnalysisPlanning As AnalysisPlanning In Point.AnalysisPlannings.OrderBy(Function(AP) AP.PlannedDate)

                    ' The planning qualifies only if it is planned, has groups, falls in the next
                    ' calendar month and today is the 20th or later. On the 22nd of month 3, a
                    ' month-4 planning of the same year qualifies, but not on the 19th. In month
                    ' 12, a planning in month 1 of the next year qualifies through the second
                    ' branch.
                    If AnalysisPlanning.Planned AndAlso AnalysisPlanning.AnalysisPlanningGroups.Count > 0 _
                        AndAlso ((AnalysisPlanning.PlannedDate.Year = Now.Year AndAlso AnalysisPlanning.PlannedDate.Month = Now.Month + 1) _
                        OrElse (AnalysisPlanning.PlannedDate.Year = Now.Year + 1 AndAlso Now.Month = 12 AndAlso AnalysisPlanning.PlannedDate.Month = 1)) _
                        AndAlso Now.Day >= 20 Then

                        Dim Media As New List(Of AnalysisMedium)
                        Dim Volume As Integer = 1

                        ' Collects the distinct media of the groups, visited by GroupName. A
                        ' group's AnalysisMedium is looked up in ProjectList.AnalysisMedia only
                        ' when it is not yet set. The medium's ns is reset to 1 when the medium is
                        ' first collected. Any later group with Samples above 1 overwrites it, so
                        ' the last such group in name order wins.
                        For Each AnalysisPlanningGroup As AnalysisPlanningGroup In AnalysisPlanning.AnalysisPlanningGroups.OrderBy(Function(APG) APG.GroupName)
                            If Not IsNothing(AnalysisPlanningGroup.AnalysisGroup) Then
                                Dim AnalysisGroup As AnalysisGroup = AnalysisPlanningGroup.AnalysisGroup
                                If IsNothing(AnalysisGroup.AnalysisMedium) Then
                                    AnalysisGroup.AnalysisMedium = ProjectList.AnalysisMedia.Find(AnalysisMedium.FindByMediumId(AnalysisGroup.MediumId))
                                End If
                                If Not Media.Contains(AnalysisGroup.AnalysisMedium) Then
                                    AnalysisGroup.AnalysisMedium.ns = 1
                                    Media.Add(AnalysisGroup.AnalysisMedium)
                                End If
                                If AnalysisPlanningGroup.AnalysisGroup.Samples > 1 Then
                                    AnalysisGroup.AnalysisMedium.ns = AnalysisPlanningGroup.AnalysisGroup.Samples
                                End If

                            End If
                        Next

                        ' ni counts samples created for this planning and picks their letter from
                        ' "ABCDEFGH". For two media where the first has ns 2, the letters are A,
                        ' B, then C. Past the eighth, Mid returns an empty string and no letter is
                        ' added.
                        Dim ni As Integer = 0
                        For Each Medium As AnalysisMedium In Media.OrderBy(Function(M) M.MediumId)

                            ' ns is increased even when the sample already exists, so barcode
                            ' numbers stay tied to media rather than to new samples.
                            ns += 1

                            ' A sample already stored for this medium and planning is reused
                            ' instead of created, so rerunning adds nothing. When that first
                            ' sample exists, no second sample is made either.
                            Dim AnalysisSample As AnalysisSample = Point.AnalysisSamples.Find(AnalysisSample.FindByMediumAndPlannedId(Medium.MediumId,
                                                                                              AnalysisPlanning.PlannedId))
                            If IsNothing(AnalysisSample) Then

                                ni += 1

                                Dim BarCodePoint As String = ""
                                ' Builds the sample-number prefix from PointType. Types starting
                                ' with "B", or exactly "J", get the point number, the intake
                                ' number and the space-free public number. The listed two-letter
                                ' prefixes, "A", "BLIND" or anything containing "LREF" get the
                                ' point number and synonym, cut to 40 characters. Every other type
                                ' gets just "Drift". Contains stays case-sensitive while the = and
                                ' <> tests do not.
                                If Mid(Point.PointType, 1, 1) = "B" OrElse Point.PointType = "J" Then
                                    BarCodePoint = "Drift_" & Trim(Point.PointNo) & "-" & Utilities.Strings.nz(AnalysisPlanning.IntakeNo, "?", -999).ToString
                                    If Point.PublicNo <> "" Then
                                        BarCodePoint &= " (" & Point.PublicNo.Replace(" ", "") & ")"
                                    End If
                                ElseIf Not (Mid(Point.PointType, 1, 2) <> "IL" AndAlso Mid(Point.PointType, 1, 2) <> "MP" AndAlso Mid(Point.PointType, 1, 2) <> "UL" AndAlso Mid(Point.PointType, 1, 2) <> "VA" AndAlso Mid(Point.PointType, 1, 2) <> "LS" AndAlso Point.PointType <> "A" AndAlso Point.PointType <> "BLIND") OrElse Point.PointType.Contains("LREF") Then
                                    BarCodePoint = "Drift_" & Trim(Point.PointNo)
                                    If Point.Synonym <> "" Then
                                        BarCodePoint &= " (" & Trim(Point.Synonym) & ")"
                                    End If
                                    BarCodePoint = Mid(BarCodePoint, 1, 40)
                                Else
                                    BarCodePoint = "Drift"
                                End If
                                ' The year and month suffix comes from the planned date plus two
                                ' hours. A planned time after 22:00 on a month's last day
                                ' therefore lands in the next month's suffix, sample date and
                                ' barcode.
                                Dim PlanneDate As Date = DateAdd(DateInterval.Hour, 2, AnalysisPlanning.PlannedDate)
                                BarCodePoint &= "_" & PlanneDate.ToString("yyyyMM")

                                ' The sample number is prefix plus letter. The barcode is "AP",
                                ' then yyyyMM, then ns padded to four digits, then the same
                                ' letter. With ns at 42 and letter A, that gives "AP" + yyyyMM +
                                ' "0042A".
                                AnalysisSample = New AnalysisSample(Point, BarCodePoint & Mid("ABCDEFGH", ni, 1))
                                AnalysisSample.PlannedId = AnalysisPlanning.PlannedId
                                AnalysisSample.SampleDate = PlanneDate
                                AnalysisSample.StartDate = PlanneDate
                                AnalysisSample.StopDate = PlanneDate
                                AnalysisSample.MediumId = Medium.MediumId
                                AnalysisSample.IntakeNo = AnalysisPlanning.IntakeNo
                                AnalysisSample.LaboratoryId = 6
                                AnalysisSample.LaboratoryCVR = "25388224"
                                AnalysisSample.PurposeId = 9
                                AnalysisSample.Action = 11
                                AnalysisSample.Active = False
                                AnalysisSample.BarCode = "AP" & PlanneDate.ToString("yyyyMM") & ns.ToString("0000") & Mid("ABCDEFGH", ni, 1)

                                AnalysisSample.UpdateRow()
                                Point.AnalysisSamples.Add(AnalysisSample)

                                Console.WriteLine("Sample:" & AnalysisSample.SampleNo & "   - BarCode: " & AnalysisSample.BarCode)

                                ' A medium whose ns is above 1 gets exactly one extra sample, with
                                ' the next letter and the next ns. An ns of 3 or more still yields
                                ' two samples.
                                If Medium.ns > 1 Then

                                    ni += 1
                                    ns += 1

                                    AnalysisSample = New AnalysisSample(Point, BarCodePoint & Mid("ABCDEFGH", ni, 1))
                                    AnalysisSample.PlannedId = AnalysisPlanning.PlannedId
                                    AnalysisSample.SampleDate = PlanneDate
                                    AnalysisSample.StartDate = PlanneDate
                                    AnalysisSample.StopDate = PlanneDate
                                    AnalysisSample.MediumId = Medium.MediumId
                                    AnalysisSample.IntakeNo = AnalysisPlanning.IntakeNo
                                    AnalysisSample.LaboratoryId = 6
                                    AnalysisSample.LaboratoryCVR = "25388224"
                                    AnalysisSample.PurposeId = 9
                                    AnalysisSample.Action = 11
                                    AnalysisSample.Active = False
                                    AnalysisSample.BarCode = "AP" & PlanneDate.ToString("yyyyMM") & ns.ToString("0000") & Mid("ABCDEFGH", ni, 1)

                                    AnalysisSample.UpdateRow()
                                    Point.AnalysisSamples.Add(AnalysisSample)

                                    Console.WriteLine("Sample:" & AnalysisSample.SampleNo & "   - BarCode: " & AnalysisSample.BarCode)

                                End If

                            End If

                        Next

                    End If

                    ' A planning in the current month sets both flags. Sampling depends on the
                    ' planning having groups, and sounding depends on WaterSoundingPlanned.
                    If AnalysisPlanning.PlannedDate.Year = Now.Year AndAlso AnalysisPlanning.PlannedDate.Month = Now.Month Then

                        If AnalysisPlanning.Planned AndAlso AnalysisPlanning.AnalysisPlanningGroups.Count > 0 Then
                            Point.WaterSampling = True
                        Else
                            Point.WaterSampling = False
                        End If

                        If AnalysisPlanning.Planned AndAlso AnalysisPlanning.WaterSoundingPlanned Then
                            Point.WaterSounding = True
                        Else
                            Point.WaterSounding = False
                        End If

                    End If

                    ' Save runs after every planning of every point, and once more after the last
                    ' point.
                    Save()

                Next

                For Each Sample As AnalysisSample In Point.AnalysisSamples
                    If Sample.AnalysisValues.Count = 0 AndAlso Sample.Action <> 0 AndAlso Sample.PlannedId <> Guid.Empty AndAlso Sample.SampleDate < Now.AddMonths(-3) Then
                    End If
                Next

                Dim ErrorMessage As String = ""
                ' The flags are also written straight to the Points table for each point. Both
                ' statements run every time, so a point left without a current-month planning is
                ' stored with 0 for both flags.
                If Point.WaterSampling Then
                    ExecuteSQL(ConnectData, "UPDATE Points SET WaterSampling = 1 WHERE Points.PointId = '" & Point.PointId.ToString & "'", ErrorMessage, Nothing)
                Else
                    ExecuteSQL(ConnectData, "UPDATE Points SET WaterSampling = 0 WHERE Points.PointId = '" & Point.PointId.ToString & "'", ErrorMessage, Nothing)
                End If

                If Point.WaterSounding Then
                    ExecuteSQL(ConnectData, "UPDATE Points SET WaterSounding = 1 WHERE Points.PointId = '" & Point.PointId.ToString & "'", ErrorMessage, Nothing)
                Else
                    ExecuteSQL(ConnectData, "UPDATE Points SET WaterSounding = 0 WHERE Points.PointId = '" & Point.PointId.ToString & "'", ErrorMessage, Nothing)
                End If


            Next

            Save()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub

End Class
