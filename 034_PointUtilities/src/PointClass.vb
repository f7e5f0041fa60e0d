' Option Compare Text makes every string comparison in this file case-insensitive, including the
' "Do." ditto checks, the interpretation codes and the equality tests in the FindBy predicates.
' The partial Point class copies its property values into its DataRow, saves or deletes that row,
' builds predicates for searching lists of points, and reformats the point's geology.
' UpdateRowKeys writes only the key and Jupiter columns, while UpdateRow writes the full set; Save
' relies on UpdateRow running before PointDataSet.Save. FormatGeology formats Samples, then walks
' Strata to rebuild the StrataField, Strata1, Strata2 and StrataClass lists from the project's
' interpretation codes, and only then generates derived strata, layer numbers and project
' summaries. UpdateRowKeys, UpdateRow, Delete and FormatGeology catch exceptions and show them in
' a message box rather than passing them to the caller.
Option Compare Text

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Utilities
Imports System.Windows.Forms
Imports System.Data.OleDb

Partial Public Class Point
    Inherits PointObject

#Region "Points"
    ''' <summary>
    ''' Writes only the identifying columns (project, point, numbers, phase, Jupiter fields and data
    ''' owner) and leaves every other column of the row as it was. Each value goes through
    ''' Utilities.Strings.nulv with a second argument that matches the column's type. If a column
    ''' name is missing from the row's table, the exception stops the remaining assignments, but the
    ''' columns already assigned keep their new values.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow.Item("ProjectId") = Utilities.Strings.nulv(Me.ProjectId, Guid.Empty)
            DataRow.Item("PointId") = Utilities.Strings.nulv(Me.PointId, Guid.Empty)

            DataRow.Item("PointNo") = Utilities.Strings.nulv(Me.PointNo, "")
            DataRow.Item("PublicNo") = Utilities.Strings.nulv(Me.PublicNo, "")

            DataRow.Item("PhaseId") = Utilities.Strings.nulv(Me.PhaseId, Guid.Empty)

            DataRow.Item("JupiterId") = Utilities.Strings.nulv(Me.JupiterId, -999)
            DataRow.Item("JupiterGuid") = Utilities.Strings.nulv(Me.JupiterGuid, Guid.Empty)
            DataRow.Item("JupiterDate") = Utilities.Strings.nulv(Me.JupiterDate, #1/1/1900#)

            DataRow.Item("DataOwner") = Utilities.Strings.nulv(Me.DataOwner, "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes every persisted property into DataRow, one column at a time. The second argument to
    ''' nulv follows the column type: Guid.Empty for ids, an empty string for text, -999 for numbers
    ''' and 1 Jan 1900 for dates. Because all assignments share one Try, a failure on any column
    ''' leaves the earlier columns written and the later ones unchanged, and the caller is not told.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("ProjectId") = Utilities.Strings.nulv(Me.ProjectId, Guid.Empty)
            DataRow.Item("PointId") = Utilities.Strings.nulv(Me.PointId, Guid.Empty)

            DataRow.Item("PointNo") = Utilities.Strings.nulv(Me.PointNo, "")
            DataRow.Item("sPointId") = Utilities.Strings.nulv(Me.sPointId, Guid.Empty)
            DataRow.Item("Sequence") = Utilities.Strings.nulv(Me.Sequence, -999)
            DataRow.Item("PublicNo") = Utilities.Strings.nulv(Me.PublicNo, "")
            DataRow.Item("Synonym") = Utilities.Strings.nulv(Me.Synonym, "")
            DataRow.Item("Description1") = Utilities.Strings.nulv(Me.Description1, "")
            DataRow.Item("Description2") = Utilities.Strings.nulv(Me.Description2, "")
            DataRow.Item("Description3") = Utilities.Strings.nulv(Me.Description3, "")
            DataRow.Item("Description4") = Utilities.Strings.nulv(Me.Description4, "")
            DataRow.Item("Description5") = Utilities.Strings.nulv(Me.Description5, "")

            DataRow.Item("PointType") = Utilities.Strings.nulv(Me.PointType, "")

            DataRow.Item("ContractorId") = Utilities.Strings.nulv(Me.ContractorId, Guid.Empty)
            DataRow.Item("Contractor") = Utilities.Strings.nulv(Me.Contractor, "")
            DataRow.Item("ContractorInitials") = Utilities.Strings.nulv(Me.ContractorInitials, "")
            DataRow.Item("GeoCompany") = Utilities.Strings.nulv(Me.GeoCompany, "")
            DataRow.Item("GeoInitials") = Utilities.Strings.nulv(Me.GeoInitials, "")
            DataRow.Item("LocatorInitials") = Utilities.Strings.nulv(Me.LocatorInitials, "")

            DataRow.Item("Installation") = Utilities.Strings.nulv(Me.Installation, "")
            DataRow.Item("WorkingConditions") = Utilities.Strings.nulv(Me.WorkingConditions, "")
            DataRow.Item("Approach") = Utilities.Strings.nulv(Me.Approach, "")
            DataRow.Item("AccessRemark") = Utilities.Strings.nulv(Me.AccessRemark, "")

            DataRow.Item("PhaseId") = Utilities.Strings.nulv(Me.PhaseId, Guid.Empty)

            DataRow.Item("DateStart") = Utilities.Strings.nulv(Me.DateStart, #1/1/1900#)
            DataRow.Item("DateEnd") = Utilities.Strings.nulv(Me.DateEnd, #1/1/1900#)
            DataRow.Item("DateClose") = Utilities.Strings.nulv(Me.DateClose, #1/1/1900#)
            DataRow.Item("AbandonDate") = Utilities.Strings.nulv(Me.AbandonDate, #1/1/1900#)
            DataRow.Item("AbandonCause") = Utilities.Strings.nulv(Me.AbandonCause, "")
            DataRow.Item("AbandonMaterialId") = Utilities.Strings.nulv(Me.AbandonMaterialId, Guid.Empty)
            DataRow.Item("AbandonContractorId") = Utilities.Strings.nulv(Me.AbandonContractorId, Guid.Empty)

            DataRow.Item("Purpose") = Utilities.Strings.nulv(Me.Purpose, "")
            DataRow.Item("Method") = Utilities.Strings.nulv(Me.Method, "")
            DataRow.Item("Diameter") = Utilities.Strings.nulv(Me.Diameter, "")
            DataRow.Item("Use") = Utilities.Strings.nulv(Me.Use, "")

            ' Two coordinate sets, suffix 1 and 2, are stored side by side with their own
            ' projection, method, source, quality, vertical reference and elevation data; the
            ' distance predicates below look only at X1 and Y1.
            DataRow.Item("Projection1") = Utilities.Strings.nulv(Me.Projection1, -999)
            DataRow.Item("X1") = Utilities.Strings.nulv(Me.X1, -999)
            DataRow.Item("Y1") = Utilities.Strings.nulv(Me.Y1, -999)
            DataRow.Item("CoordinateMethod1") = Utilities.Strings.nulv(Me.CoordinateMethod1, "")
            DataRow.Item("CoordinateSource1") = Utilities.Strings.nulv(Me.CoordinateSource1, "")
            DataRow.Item("CoordinateQuality1") = Utilities.Strings.nulv(Me.CoordinateQuality1, "")
            DataRow.Item("VerticalRefId1") = Utilities.Strings.nulv(Me.VerticalRefId1, "")
            DataRow.Item("Z1") = Utilities.Strings.nulv(Me.Z1, -999)
            DataRow.Item("VerticalPrecision1") = Utilities.Strings.nulv(Me.VerticalPrecision1, -999)
            DataRow.Item("VerticalDate1") = Utilities.Strings.nulv(Me.VerticalDate1, #1/1/1900#)
            DataRow.Item("ElevationMethod1") = Utilities.Strings.nulv(Me.ElevationMethod1, "")

            DataRow.Item("Projection2") = Utilities.Strings.nulv(Me.Projection2, -999)
            DataRow.Item("X2") = Utilities.Strings.nulv(Me.X2, -999)
            DataRow.Item("Y2") = Utilities.Strings.nulv(Me.Y2, -999)
            DataRow.Item("CoordinateMethod2") = Utilities.Strings.nulv(Me.CoordinateMethod2, "")
            DataRow.Item("CoordinateSource2") = Utilities.Strings.nulv(Me.CoordinateSource2, "")
            DataRow.Item("CoordinateQuality2") = Utilities.Strings.nulv(Me.CoordinateQuality2, "")
            DataRow.Item("VerticalRefId2") = Utilities.Strings.nulv(Me.VerticalRefId2, "")
            DataRow.Item("Z2") = Utilities.Strings.nulv(Me.Z2, -999)
            DataRow.Item("VerticalPrecision2") = Utilities.Strings.nulv(Me.VerticalPrecision2, -999)
            DataRow.Item("VerticalDate2") = Utilities.Strings.nulv(Me.VerticalDate2, #1/1/1900#)
            DataRow.Item("ElevationMethod2") = Utilities.Strings.nulv(Me.ElevationMethod2, "")

            DataRow.Item("XUTM32EUREF89") = Utilities.Strings.nulv(Me.XUTM32EUREF89, -999)
            DataRow.Item("YUTM32EUREF89") = Utilities.Strings.nulv(Me.YUTM32EUREF89, -999)
            DataRow.Item("ZDVR90") = Utilities.Strings.nulv(Me.ZDVR90, -999)
            DataRow.Item("XLocal") = Utilities.Strings.nulv(Me.XLocal, -999)
            DataRow.Item("YLocal") = Utilities.Strings.nulv(Me.YLocal, -999)
            DataRow.Item("ZLocal") = Utilities.Strings.nulv(Me.ZLocal, -999)

            DataRow.Item("ZDTM") = Utilities.Strings.nulv(Me.ZDTM, -999)

            DataRow.Item("Latitude") = Utilities.Strings.nulv(Me.Latitude, -999)
            DataRow.Item("Longitude") = Utilities.Strings.nulv(Me.Longitude, -999)

            DataRow.Item("Top") = Utilities.Strings.nulv(Me.Top, -999)
            DataRow.Item("Bottom") = Utilities.Strings.nulv(Me.Bottom, -999)

            DataRow.Item("AlignmentId") = Utilities.Strings.nulv(Me.AlignmentId, Guid.Empty)
            DataRow.Item("Station") = Utilities.Strings.nulv(Me.Station, -999)
            DataRow.Item("Offset") = Utilities.Strings.nulv(Me.Offset, -999)

            DataRow.Item("MunicipalityNo") = Utilities.Strings.nulv(Me.MunicipalityNo, -999)
            DataRow.Item("Address") = Utilities.Strings.nulv(Me.Address, "")
            DataRow.Item("Town") = Utilities.Strings.nulv(Me.Town, "")
            DataRow.Item("Postalcode") = Utilities.Strings.nulv(Me.Postalcode, "")
            DataRow.Item("NMunicipalityNo") = Utilities.Strings.nulv(Me.NMunicipalityNo, -999)
            DataRow.Item("NAddress") = Utilities.Strings.nulv(Me.NAddress, "")
            DataRow.Item("NPostalcode") = Utilities.Strings.nulv(Me.NPostalcode, "")

            DataRow.Item("AreaId") = Utilities.Strings.nulv(Me.AreaId, Guid.Empty)
            DataRow.Item("Marking") = Utilities.Strings.nulv(Me.Marking, "")
            DataRow.Item("ICSLink") = Utilities.Strings.nulv(Me.ICSLink, "")
            DataRow.Item("Rig") = Utilities.Strings.nulv(Me.Rig, "")
            DataRow.Item("AngleX") = Utilities.Strings.nulv(Me.AngleX, -999)
            DataRow.Item("AngleY") = Utilities.Strings.nulv(Me.AngleY, -999)
            DataRow.Item("AngleZ") = Utilities.Strings.nulv(Me.AngleZ, -999)
            DataRow.Item("Enclosure") = Utilities.Strings.nulv(Me.Enclosure, "")
            DataRow.Item("ExecutedBy") = Utilities.Strings.nulv(Me.ExecutedBy, "")
            DataRow.Item("ExecutedDate") = Utilities.Strings.nulv(Me.ExecutedDate, #1/1/1900#)
            DataRow.Item("CheckedBy") = Utilities.Strings.nulv(Me.CheckedBy, "")
            DataRow.Item("CheckedDate") = Utilities.Strings.nulv(Me.CheckedDate, #1/1/1900#)
            DataRow.Item("ApprovedBy") = Utilities.Strings.nulv(Me.ApprovedBy, "")
            DataRow.Item("ApprovedDate") = Utilities.Strings.nulv(Me.ApprovedDate, #1/1/1900#)
            DataRow.Item("PlanEnclosure") = Utilities.Strings.nulv(Me.PlanEnclosure, "")
            DataRow.Item("Owner") = Utilities.Strings.nulv(Me.Owner, "")
            DataRow.Item("Status") = Utilities.Strings.nulv(Me.Status, -999)

            ' These four properties are assigned without nulv, so whatever they hold is written
            ' directly and must already be a value the column accepts.
            DataRow.Item("WaterSampling") = Me.WaterSampling
            DataRow.Item("WaterSounding") = Me.WaterSounding
            DataRow.Item("WaterDepth") = Utilities.Strings.nulv(Me.WaterDepth, -999)
            DataRow.Item("LockGeology") = Me.LockGeology
            DataRow.Item("Active") = Me.Active

            '28.08.2023

            DataRow.Item("LinkId") = Utilities.Strings.nulv(Me.LinkId, -999)
            DataRow.Item("Wkt") = Utilities.Strings.nulv(Me.Wkt, "")


            ' The Jupiter columns and DataOwner are written here as well as in UpdateRowKeys, so
            ' either method leaves them consistent with the properties.
            DataRow.Item("JupiterId") = Utilities.Strings.nulv(Me.JupiterId, -999)
            DataRow.Item("JupiterGuid") = Utilities.Strings.nulv(Me.JupiterGuid, Guid.Empty)
            DataRow.Item("JupiterDate") = Utilities.Strings.nulv(Me.JupiterDate, #1/1/1900#)
            DataRow.Item("DataOwner") = Utilities.Strings.nulv(Me.DataOwner, "")

            DataRow.Item("FRef") = Utilities.Strings.nulv(Me.FRef, "")
            DataRow.Item("FRefCom") = Utilities.Strings.nulv(Me.FRefCom, "")
            DataRow.Item("FRefJob") = Utilities.Strings.nulv(Me.FRefJob, "")
            DataRow.Item("FRefBor") = Utilities.Strings.nulv(Me.FRefBor, "")
            DataRow.Item("FRefBor2") = Utilities.Strings.nulv(Me.FRefBor2, "")
            DataRow.Item("FRefDB") = Utilities.Strings.nulv(Me.FRefDB, "")

            '08.09.2023
            DataRow.Item("DataSourceId") = Utilities.Strings.nulv(Me.DataSourceId, Guid.Empty)


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' UpdateRow must run first so pending property changes reach the row before the dataset is
    ''' saved. It reports its own errors and returns normally, so the save still runs when the row
    ''' was only partly updated. Exceptions from PointDataSet.Save itself are not caught here.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        PointDataSet.Save(Nothing, Nothing)
    End Sub

    Public Sub Delete()
        Try
            ' DataRow.Delete only marks the row for deletion (a row still in the Added state is
            ' removed at once); the database is not touched until the dataset is saved.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each FindBy function returns a Predicate(Of Point) for List.Find, FindAll or similar calls;
    ''' the search value is captured by the lambda when the function is called.
    ''' </summary>
    Public Shared Function FindByPointId(PointId As Guid) As Predicate(Of Point)
        Return Function(Point As Point) Point.PointId = PointId
    End Function
    Public Shared Function FindByJupiterGuid(JupiterGuid As Guid) As Predicate(Of Point)
        Return Function(Point As Point) Point.JupiterGuid = JupiterGuid
    End Function
    ''' <summary>
    ''' Under Option Compare Text, "b12" and "B12" are treated as the same PointNo; the same holds
    ''' for PublicNo and PointType below.
    ''' </summary>
    Public Shared Function FindByPointNo(PointNo As String) As Predicate(Of Point)
        Return Function(Point As Point) Point.PointNo = PointNo
    End Function
    Public Shared Function FindByPublicNo(PublicNo As String) As Predicate(Of Point)
        Return Function(Point As Point) Point.PublicNo = PublicNo
    End Function

    Public Shared Function FindByPointType(PointType As String) As Predicate(Of Point)
        Return Function(Point As Point) Point.PointType = PointType
    End Function

    ''' <summary>
    ''' Matches points whose first coordinate pair lies within MaxDistance of (x, y), as computed by
    ''' Lines.DistanceBetweenPoints; a point exactly at MaxDistance is included.
    ''' </summary>
    Public Shared Function FindByDistance(x As Double, y As Double, MaxDistance As Double) As Predicate(Of Point)
        Return Function(Point As Point) Lines.DistanceBetweenPoints(Point.X1, Point.Y1, x, y) <= MaxDistance
    End Function

    ''' <summary>
    ''' Builds an axis-aligned box centred on (x, y) with total width dx and height dy, computed
    ''' once rather than per point. Example: x = 100 and dx = 20 give MinX 90 and MaxX 110, so a
    ''' point with X1 = 110 matches because both bounds are inclusive.
    ''' </summary>
    Public Shared Function FindByDistance(x As Double, y As Double, dx As Double, dy As Double) As Predicate(Of Point)
        Dim MinX As Double = x - dx / 2
        Dim MaxX As Double = x + dx / 2
        Dim MinY As Double = y - dy / 2
        Dim MaxY As Double = y + dy / 2
        Return Function(Point As Point) Point.X1 >= MinX AndAlso Point.X1 <= MaxX AndAlso
            Point.Y1 >= MinY AndAlso Point.Y1 <= MaxY
    End Function
#End Region

    Public Sub FormatGeology()
        Try
            Project = Project 'there is a reason why this is here... Does not seem to work without this, WHY???????
            ' Syntax and the three layer series are copied from Project before CleanPoint runs and
            ' before any sample or stratum is formatted.
            Syntax = Project.Syntax
            LayerSeries = Project.LayerSeries
            LayerSeries2 = Project.LayerSeries2
            LayerSeriesClass = Project.LayerSeriesClass
            CleanPoint()
            Dim PreviousSample As Sample = Nothing
            Dim PreviousInterpretation As String = ""
            ' Starting with an empty interpretation and a depth of -999 keeps the first stratum in
            ' the loop below from being taken for a duplicate.
            Dim PreviousDepth As Single = -999
            Dim SampleCount As Integer = 0
            Dim StrataCount As Integer = 0


            For sampleno As Integer = 0 To Samples.Count - 1
                Dim Sample As Sample = Samples.Item(sampleno)

                ' With LockGeology set, samples keep their descriptions as stored, with no ditto
                ' resolution and no reformatting, but they are still counted.
                If Not LockGeology Then
                    'Ikke fiks Do. Do. Do. til Do. Do. Do. hvis de kommer fra forrige boring
                    If sampleno > 0 AndAlso (Sample.Description = "Do." Or Sample.Description = "Do") AndAlso PreviousSample.Description <> "" Then
                        Sample.Description = PreviousSample.Description
                    End If

                    Sample.FormatGeology()
                    PreviousSample = Sample

                End If
                ' A sample counts only when it has both a description and lithology text after
                ' formatting.
                If Sample.Description <> "" And Sample.Liths <> "" Then
                    SampleCount += 1
                End If
            Next
            ' Extents are recalculated only after every sample has been formatted.
            UpdateExtents()

            ' The four derived lists are cleared so that each call rebuilds them from Strata and
            ' repeated calls do not add duplicates.
            StrataField.Clear()
            Strata1.Clear()
            Strata2.Clear()
            StrataClass.Clear()
            ' Sorting by interpretation and then by top depth places strata with the same code
            ' next to each other, so the duplicate test below only has to compare each stratum
            ' with the one just before it.
            For Each Stratum In Strata.OrderBy(Function(s) s.Interpretation).ThenBy(Function(s) s.Depth1)
                If Stratum.Interpretation = Project.Interpretation Then
                    If Not LockGeology Then
                        Stratum.FormatGeology()
                    End If
                    If Stratum.Description <> "" And Stratum.Liths <> "" Then
                        StrataCount += 1
                    End If
                End If
                ' For codes M, N and O, a stratum with the same code as the previous one and a top
                ' depth within 0.01 is treated as a duplicate. Example: two "M" strata at 12.004
                ' and 12.0 differ by 0.004, so the second is deleted (unless geology is locked)
                ' and left out of StrataField; otherwise it is formatted and added.
                If Stratum.Interpretation = "M" Or Stratum.Interpretation = "N" Or Stratum.Interpretation = "O" Then 'fjern eventuelle duplikater av Antatt berg loddrett og under skifer
                    If Stratum.Interpretation = PreviousInterpretation AndAlso Math.Abs(Stratum.Depth1 - PreviousDepth) < 0.01 Then 'Stratum = Antatt fjell loddrett
                        If Not LockGeology Then
                            Stratum.Delete()
                        End If
                    Else
                        If Not LockGeology Then
                            Stratum.FormatGeology()
                        End If
                        StrataField.Add(Stratum)
                    End If
                End If
                ' These three tests are independent, so a stratum goes into more than one list
                ' when the project's interpretation codes coincide.
                If Stratum.Interpretation = Project.Interpretation Then
                    Strata1.Add(Stratum)
                End If
                If Stratum.Interpretation = Project.Interpretation2 Then
                    Strata2.Add(Stratum)
                End If
                If Stratum.Interpretation = Project.InterpretationClassification Then
                    StrataClass.Add(Stratum)
                End If
                ' The previous values are updated for every stratum, whatever its code, so the
                ' comparison is always with the stratum immediately before it in sorted order.
                PreviousInterpretation = Stratum.Interpretation
                PreviousDepth = Stratum.Depth1

            Next
            ' Derived strata, layer numbering for the primary and second interpretations, and test
            ' layers are produced only after the samples are formatted and the lists rebuilt.
            GenerateStrataFromSamples()
            GenerateStrataFromStrata()
            UpdateStrataLayerNo(Strata1)
            UpdateStrataLayerNo(Strata2)
            UpdateTestLayers()

            ' Makes sure the project has a summary for every LayerId used by the primary
            ' interpretation. Find returns Nothing when no summary matches, and a new one is then
            ' created for that LayerId, so a LayerId shared by several strata adds only one
            ' summary.
            For Each Stratum In Strata
                If Stratum.Interpretation = Project.Interpretation Then
                    Dim Summary As ProjectSummary = Project.ProjectSummaries.Find(ProjectSummary.FindByLayerId(Stratum.LayerId))
                    If IsNothing(Summary) Then
                        Project.ProjectSummaries.Add(New PointUtilities.ProjectSummary(Project, Stratum.LayerId))
                    End If
                End If
            Next

        Catch ex As Exception
            ' Any exception ends the method at that point, so samples, lists or summaries can be
            ' left partly updated; the message box is the only report.
            MsgBox(ex.ToString)
        End Try


    End Sub

End Class
