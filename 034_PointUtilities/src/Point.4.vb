' Keeps a point's depth-ordered child data consistent: it merges strata into layers, derives
' samples from strata, estimates classification test values per layer, matches free-text
' descriptions to layers by keyword, recomputes the bottom and intake depths, places inclination
' stations in 3D, and builds per-layer summaries. Each method reads the point's own collections
' (Strata, Strata1, Samples, Intakes, Inclinations, PointSummaries) and saves each row it changes
' with UpdateRow. Errors are caught in each method and shown with MsgBox, not rethrown. -999 is
' the no-value marker throughout, and Option Compare Text makes the "=" and "<>" string tests here
' ignore case.
Option Compare Text
Imports System.Drawing.Drawing2D
Imports Utilities
Imports MetaDataUtilities2
Imports LogUtilities
Imports DBUtilities

Partial Public Class Point
    Inherits PointObject

#Region "  Collections and variables"
#End Region

#Region " Stratum methods"
    ''' <summary>
    ''' Strata in Strata1 that have a layer but no description get Interpolate = 1 before
    ''' StrataInterpolate runs. Any stratum left with Interpolate = 2 afterwards is deleted and
    ''' dropped from both Strata and Strata1.
    ''' </summary>
    Public Sub CompressStrata()
        'join any strata that occur without description with a layer into the layer above and interpolate the layer ids for these strata
        Try
            For Each Stratum In Strata1
                If Stratum.Description = "" AndAlso Stratum.LayerId <> Guid.Empty Then
                    Stratum.Interpolate = 1
                End If
            Next
            StrataInterpolate(Strata1, Project.MaxInterpolationLength)
            Dim Found As Boolean
' The scan restarts after each removal, so Strata1 is never changed while a For Each is still
' enumerating it. This makes the cost quadratic in the number of deleted strata.
Again:
            Found = False
            For Each Stratum In Strata1
                If Stratum.Interpolate = 2 Then
                    Stratum.Delete()
                    Strata.Remove(Stratum)
                    Strata1.Remove(Stratum)
                    Found = True
                    Exit For
                End If
            Next
            If Found Then GoTo Again
            ' The remaining strata are saved only after every deletion is done.
            For Each Stratum In Strata1
                Stratum.UpdateRow()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True when at least one sample was created or changed. An exception returns False,
    ''' even if some samples were already saved.
    ''' </summary>
    Public Function GenerateSamplesFromStrata() As Boolean
        ' Numbering counts only the samples created in this call, so the third new sample is named
        ' "S03" through Format(3, "00").
        Dim NewSampleNo As Integer = 0
        Try
            ' A stratum qualifies when its Interpretation is a whole slash-delimited segment of
            ' Key. With Project.Interpretation "X", Key is "/M/N/O/X/", so "N" is found as "/N/"
            ' and "NX" is not.
            Dim Key As String = "/M/N/O/" & Project.Interpretation & "/"
            GenerateSamplesFromStrata = False
            For Each Stratum In (From Strat In Strata Where Key.IndexOf("/" & Strat.Interpretation & "/") > -1 Order By Strat.Depth1)
                If Stratum.Description <> "" Then
                    Dim Sample As Sample
                    ' An existing sample is matched by the stratum's top depth through
                    ' Sample.FindByDepth with "M".
                    Sample = Samples.Find(Sample.FindByDepth("M", Stratum.Depth1))
                    If IsNothing(Sample) Then
                        NewSampleNo += 1
                        Samples.Add(New Sample(Stratum, "S" & Format(NewSampleNo, "00")))
                        GenerateSamplesFromStrata = True
                    ElseIf Sample.Description <> Stratum.Description Then
                        Sample.Description = Stratum.Description
                        Sample.Description2 = Stratum.Description2
                        Sample.Liths = Stratum.Liths
                        Sample.Symbols = Stratum.Symbols
                        Sample.LayerId = Stratum.LayerId
                        Sample.EDepth1 = Stratum.Depth1
                        Sample.EDepth2 = Stratum.Depth2
                        Sample.UpdateRow()
                        GenerateSamplesFromStrata = True
                    End If
                    ' Strata under the current project interpretation are relabelled "M" once they
                    ' have produced or updated a sample. Under Option Compare Text this comparison
                    ' ignores case.
                    If Stratum.Interpretation = Project.Interpretation Then
                        Stratum.Interpretation = "M"
                        Stratum.UpdateRow()
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
            GenerateSamplesFromStrata = False
        End Try
    End Function
    ''' <summary>
    ''' Walks the samples by depth and groups consecutive samples that share a LayerId. The average
    ''' of each group's non-negative MC values, rounded to one decimal, goes into MCEstim of every
    ''' test in the group whose MC is negative. For example, MC values 12.0, 15.5 and -999 give 27.5
    ''' / 2 = 13.75, which rounds to 13.8.
    ''' </summary>
    Private Sub GenerateEstimatedClassificationTestValues()
        ' This local list holds the current group and hides the Samples member, which is why the
        ' loop below names Me.Samples.
        Dim Samples As New List(Of Sample)
        Try
            Dim Count As Integer
            Dim Sum As Single
            Dim PLayerID As Guid = Guid.Empty
            Dim Pa, ADepth As Single
            For Each Sample In (From Samp In Me.Samples Order By Samp.Depth())
                Dim Stratum As Stratum = Sample.StratumAbove
                If IsNothing(Stratum) Then
                    Pa = 0.0
                Else
                    Pa = Stratum.Depth1
                End If
                ' Samples without a layer are left out of every group, but they still update
                ' ADepth below.
                If Sample.LayerId <> Guid.Empty Then
                    ' A group also ends when the stratum above this sample starts deeper than the
                    ' previous sample's stratum above. The first sample with a layer always starts
                    ' a group, since PLayerID begins empty and Count is 0.
                    If Sample.LayerId <> PLayerID Or Pa > ADepth Then
                        If Count > 0 Then
                            Sum = CSng(Math.Round(Sum / Count, 1))
                            For Each s In Samples
                                For Each ct In s.ClassificationTests
                                    If ct.MC < 0 Then
                                        ct.MCEstim = Sum
                                        ct.UpdateRow()
                                    End If
                                Next
                            Next
                        End If
                        PLayerID = Sample.LayerId
                        Sum = 0.0
                        Count = 0
                        Samples = New List(Of Sample)
                    End If
                    Samples.Add(Sample)
                    For Each ct In Sample.ClassificationTests
                        If ct.MC > -1 Then
                            Count += 1
                            Sum += ct.MC
                        End If
                    Next
                End If
                ADepth = Pa
            Next
            ' Writes the estimate for the last group, which no later layer change would trigger.
            If Count > 0 Then
                Sum = CSng(Math.Round(Sum / Count, 1))
                For Each s In Samples
                    For Each ct In s.ClassificationTests
                        If ct.MC < 0 Then
                            ct.MCEstim = Sum
                            ct.UpdateRow()
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the LayerId of the first layer in LayerSeries whose Search text matches the
    ''' description. If none matches, it returns Guid.Empty or the last layer's id, depending on
    ''' Project.AutoGenerateStrataIgnoreNoMatch. After an exception the function ends without a
    ''' Return, so it yields Guid.Empty.
    ''' </summary>
    Private Function GetLayerIdFromDescription(ByVal Description As String) As Guid
        Try
            ' Only the text after the first "!" is used. A trailing "!" leaves an empty
            ' description, which returns Guid.Empty.
            Dim p As Integer = InStr(Description, "!")
            If p > 0 Then
                Description = Mid(Description, p + 1)
            End If

            If Description = "" Then
                Return Guid.Empty
            End If

            ' These calls bring the separators and spacing into one comma-separated form, so each
            ' phrase can be bracketed as "[phrase]" by the wrapping below.
            change(Description, ":", ",")
            change(Description, "/", ",")
            change(Description, "$", ",")
            change(Description, "£", ",")
            change(Description, "#", ",")
            change(Description, " og ", ",og,")
            change(Description, " and ", ",and,")
            change(Description, ", ", ",")
            change(Description, ". ", ".")
            change(Description, "- ", "-")
            change(Description, "[ ", "[")
            change(Description, "] ", "]")
            change(Description, " ,", ",")
            change(Description, " .", ".")
            change(Description, " -", "-")
            change(Description, " [", "[")
            change(Description, " ]", "]")
            change(Description, vbCr, " ")
            change(Description, vbLf, " ")
            change(Description, ",,", ",")
            change(Description, "--", "-")
            change(Description, "  ", " ")

            ' Wrapping in commas before the last change call gives the first and last phrases the
            ' same brackets as the inner ones.
            Description = "," & Description & ","
            change(Description, ",", "],[")
            'do the work
            Dim Layer As Integer
            Dim Text$
            Dim Words() As String

            Dim Element As Integer
            Dim TextLayer As String
            Dim Kw() As String

            'check every Layer
            For Layer = 0 To LayerSeries.Layers.Count - 1
                ' A layer's Search text lists alternatives split by "/". Each alternative holds
                ' ";"-separated words, and every one of those words must appear in the description
                ' as a whole bracketed phrase.
                TextLayer = LayerSeries.Layers(Layer).Search
                Kw = TextLayer.Split(CChar("/"))
                For Element = 0 To Kw.Length - 1
                    Words = Kw(Element).Split(CChar(";"))
                    ' The compare method is set explicitly because Option Compare Text would
                    ' otherwise make InStr ignore case. InStr returns 0 when the text is not
                    ' found.
                    If LayerSeries.CaseDependent Then
                        For j = 0 To Words.Length - 1
                            Text = "[" & Trim(Words(j)) & "]"
                            If InStr(Description, Text, CompareMethod.Binary) <= 0 Then GoTo NoMatch
                        Next
                    Else
                        For j = 0 To Words.Length - 1
                            Text = "[" & Trim(Words(j)) & "]"
                            If InStr(Description, Text, CompareMethod.Text) <= 0 Then GoTo NoMatch
                        Next
                    End If
                    ' The layer order decides ties: the first layer with a fully matching
                    ' alternative wins.
                    Return LayerSeries.Layers(Layer).LayerId
' The label sits inside the alternatives loop, so a missing word moves on to the layer's next
' alternative, not to the next layer.
NoMatch:
                Next
            Next
            If Project.AutoGenerateStrataIgnoreNoMatch Then
                Return Guid.Empty
            Else
                ' With an empty layer list this index is -1. The exception is caught, and the
                ' result is Guid.Empty.
                Return LayerSeries.Layers(LayerSeries.Layers.Count - 1).LayerId
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function
#End Region

#Region " Point update methods"
    ''' <summary>
    ''' First the bottom is raised from samples and strata only (UpdateAlways False never lowers
    ''' it). Then every sample is flagged with Interpolate = 1 and its extents are updated, and
    ''' intake depths are derived from each intake's Bottom.
    ''' </summary>
    Public Sub UpdateExtents()
        Dim i As Integer
        Try
            UpdateBottomSamplesAndStrataOnly(False)
            For Each Sample In Samples
                Sample.Interpolate = 1
            Next
            For i = 0 To Samples.Count - 1
                Dim Sample As Sample
                Sample = Samples(i)
                Sample.UpdateExtents()
            Next
            For Each Intake In Intakes
                ' A missing reference level, below -900, falls back to the point's Z1.
                If Intake.ReferenceLevel < -900 Then
                    Intake.ReferenceLevel = Z1
                End If
                If Intake.Bottom > -999 Then
                    ' If nz passes a distance of 1 and a length of 2 through unchanged, an intake
                    ' with Bottom 20 gets Depth1 17 and Depth2 19.
                    Intake.Depth1 = CSng(Intake.Bottom - nz(Intake.IntakeDistance, 0, -999) - nz(Intake.IntakeLength, 0, -999))
                    Intake.Depth2 = CSng(Intake.Bottom - nz(Intake.IntakeDistance, 0, -999))
                Else
                    Intake.Depth1 = -999
                    Intake.Depth2 = -999
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Bottom becomes the deepest depth below 1000 across all child data (below 800 for hole
    ''' diameters). Samples whose GenericSampleType, after nz, is "E" are skipped. Because the
    ''' running value starts at 0, negative depths never count.
    ''' </summary>
    Sub UpdateBottom(Optional ByVal UpdateAlways As Boolean = False)
        Dim Bottom As Single = 0
        Try
            For Each Sample In Samples
                If nz(Sample.GenericSampleType, "E") <> "E" Then
                    If Sample.Depth1 > Bottom And Sample.Depth1 < 1000 Then Bottom = Sample.Depth1
                    If Sample.Depth2 > Bottom And Sample.Depth2 < 1000 Then Bottom = Sample.Depth2
                End If
            Next
            For Each Stratum In Strata
                If Stratum.Depth1 > Bottom And Stratum.Depth1 < 1000 Then Bottom = Stratum.Depth1
                If Stratum.Depth2 > Bottom And Stratum.Depth2 < 1000 Then Bottom = Stratum.Depth2
            Next
            For Each HoleDiameter In HoleDiameters
                If HoleDiameter.Depth1 > Bottom And HoleDiameter.Depth1 < 800 Then Bottom = HoleDiameter.Depth1
                If HoleDiameter.Depth2 > Bottom And HoleDiameter.Depth2 < 800 Then Bottom = HoleDiameter.Depth2
            Next
            For Each Casing In Casings
                If Casing.Depth1 > Bottom And Casing.Depth1 < 1000 Then Bottom = Casing.Depth1
                If Casing.Depth2 > Bottom And Casing.Depth2 < 1000 Then Bottom = Casing.Depth2
            Next
            For Each Intake In Intakes
                If Intake.Bottom > Bottom And Intake.Bottom < 1000 Then Bottom = Intake.Bottom
            Next

            For Each Test In SPTTests
                If Test.Depth > Bottom And Test.Depth < 1000 Then Bottom = Test.Depth
            Next

            For Each PenetrationTest In PenetrationTests
                ' A penetration test reaches Depth + Length, so its end depth is what counts here.
                If PenetrationTest.Depth + PenetrationTest.Length > Bottom And PenetrationTest.Depth + PenetrationTest.Length < 1000 Then Bottom = PenetrationTest.Depth + PenetrationTest.Length
            Next

            For Each Push In CPTPushes
                For Each CPTData In Push.CPTData
                    If CPTData.DepthC > Bottom And CPTData.DepthC < 1000 Then Bottom = CPTData.DepthC
                Next
            Next
            ' Top and Bottom of -999 are reset to 0 first, so a missing Bottom can still be raised
            ' by the comparison below.
            If Me.Top = -999 Then
                Me.Top = 0
            End If
            If Me.Bottom = -999 Then
                Me.Bottom = 0
            End If
            ' Without UpdateAlways the bottom only grows. A stored Bottom of 12 becomes 15 when
            ' data reaches 15, but stays 12 when data ends at 10.
            If UpdateAlways OrElse Me.Bottom < Bottom Then
                Me.Bottom = Bottom
            End If
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Works like UpdateBottom, but only samples and strata with interpretation M, N or O count.
    ''' </summary>
    Sub UpdateBottomSamplesAndStrataOnly(Optional ByVal UpdateAlways As Boolean = False)
        Dim Bottom As Single = 0
        Try
            For Each Sample In Samples
                If nz(Sample.GenericSampleType, "E") <> "E" Then
                    If Sample.Depth1 > Bottom And Sample.Depth1 < 1000 Then Bottom = Sample.Depth1
                    If Sample.Depth2 > Bottom And Sample.Depth2 < 1000 Then Bottom = Sample.Depth2
                End If
            Next
            For Each Stratum In Strata
                If Stratum.Interpretation = "M" Or Stratum.Interpretation = "N" Or Stratum.Interpretation = "O" Then
                    If Stratum.Depth1 > Bottom And Stratum.Depth1 < 1000 Then Bottom = Stratum.Depth1
                    If Stratum.Depth2 > Bottom And Stratum.Depth2 < 1000 Then Bottom = Stratum.Depth2
                End If
            Next
            If Me.Top = -999 Then
                Me.Top = 0
            End If
            If Me.Bottom = -999 Then
                Me.Bottom = 0
            End If
            If UpdateAlways OrElse Me.Bottom < Bottom Then
                Me.Bottom = Bottom
            End If
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Places each station in depth order by stepping from the collar (X1, Y1, Z1) over the depth
    ''' change since the last placed station. AX is the direction in plan and AZ the angle from
    ''' vertical. With AZ 0, a 10 m step lowers Z by 10; with AX 0 and AZ 90, it adds 10 to X.
    ''' </summary>
    Public Sub UpdateInclinations()
        Dim Num As Integer
        Dim Inclination As Inclination
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        Dim AX As Double
        Dim AZ As Double
        Dim Length As Double
        Dim FDepth As Double
        Dim LDepth As Double
        Try
            Num = 0
            Dim MaxSequence As Integer = 0
            X = X1
            Y = Y1
            Z = Z1
            Length = 0.0

            For Each Inclination In (From Incl In Me.Inclinations Order By Incl.Depth)
                Num += 1
                If Num = 1 Then
                    FDepth = Inclination.Depth
                End If
                ' Angles below -360 become -999. A missing AX then takes 90 - AY when AY is
                ' present, so AY 30 gives AX 60.
                If Inclination.AX < -360 Then
                    Inclination.AX = -999
                End If
                If Inclination.AY < -360 Then
                    Inclination.AY = -999
                End If
                If Inclination.AX < -360 And Inclination.AY > -999 Then
                    Inclination.AX = 90 - Inclination.AY
                End If
                ' This keeps the Sequence of the deepest station, since it is overwritten on every
                ' pass. The added bottom station gets that value plus one.
                MaxSequence = Inclination.Sequence
                ' A station within 0.1 of the last placed depth, or with out-of-range angles, gets
                ' -999 coordinates and does not advance the position. A valid FeatureAzimuth keeps
                ' such a station placed. LDepth starts at 0, so a first station at 0.1 or
                ' shallower is skipped unless it has one.
                If (Inclination.Depth - LDepth <= 0.1 _
                            OrElse Inclination.AX < -360 _
                            OrElse Inclination.AX > 360 _
                            OrElse Inclination.AZ < -360 _
                            OrElse Inclination.AZ > 360) _
                            AndAlso Inclination.FeatureAzimuth < -360 Then
                    Inclination.X = -999
                    Inclination.Y = -999
                    Inclination.Z = -999
                Else
                    Length = Inclination.Depth - LDepth
                    If Inclination.AX > -999 Then
                        Inclination.X = X + Length * Math.Cos(Inclination.AX * Math.PI / 180) * Math.Sin(Inclination.AZ * Math.PI / 180)
                        Inclination.Y = Y + Length * Math.Sin(Inclination.AX * Math.PI / 180) * Math.Sin(Inclination.AZ * Math.PI / 180)
                        Inclination.Z = CSng(Z - Length * Math.Cos(Inclination.AZ * Math.PI / 180))
                        AX = Inclination.AX
                        AZ = Inclination.AZ
                    Else
                        ' A placed station without its own AX reuses the last valid angles. If no
                        ' earlier station had any, AX and AZ are 0, which means straight down.
                        Inclination.X = X + Length * Math.Cos(AX * Math.PI / 180) * Math.Sin(AZ * Math.PI / 180)
                        Inclination.Y = Y + Length * Math.Sin(AX * Math.PI / 180) * Math.Sin(AZ * Math.PI / 180)
                        Inclination.Z = CSng(Z - Length * Math.Cos(AZ * Math.PI / 180))
                    End If
                    X = Inclination.X
                    Y = Inclination.Y
                    Z = Inclination.Z
                    LDepth = Inclination.Depth
                End If
                Inclination.UpdateRow()
            Next
            ' If the first station lies deeper than 1, a sequence-0 station is added at depth 0 on
            ' the collar. FDepth comes from the first station even when that station was skipped.
            If FDepth > 1 Then
                Inclination = New Inclination(Me)
                Inclination.Sequence = 0
                Inclination.Depth = 0
                Inclination.X = X1
                Inclination.Y = Y1
                Inclination.Z = Z1
                Inclination.UpdateRow()
                Me.Inclinations.Add(Inclination)
            End If
            ' Extends the path to the point's Bottom with the last angles used, so the path
            ' reaches the full hole depth.
            If Me.Bottom > LDepth Then
                Inclination = New Inclination(Me)
                Length = Me.Bottom - LDepth
                Inclination.Sequence = MaxSequence + 1
                Inclination.Depth = Me.Bottom
                Inclination.X = X + Length * Math.Cos(AX * Math.PI / 180) * Math.Sin(AZ * Math.PI / 180)
                Inclination.Y = Y + Length * Math.Sin(AX * Math.PI / 180) * Math.Sin(AZ * Math.PI / 180)
                Inclination.Z = CSng(Z - Length * Math.Cos(AZ * Math.PI / 180))
                Inclination.UpdateRow()
                Me.Inclinations.Add(Inclination)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region " Summary data methods"
    ''' <summary>
    ''' Picks one strata source, in this order: own StrataCalc, SPoint's StrataCalc, own Strata1,
    ''' SPoint's Strata1. The calculated sources use Project.LayerSeriesCalc and the others
    ''' Project.LayerSeries; with none, nothing is done. The local Strata and LayerSeries hide the
    ''' members of the same names.
    ''' </summary>
    Sub GeneratePointSummary()
        Try
            Dim PointSummary As PointSummary
            Dim Layer As Layer
            Dim Strata As List(Of Stratum)
            Dim LayerSeries As LayerSeries
            If Not IsNothing(StrataCalc) AndAlso StrataCalc.Count > 0 Then
                Strata = StrataCalc
                LayerSeries = Project.LayerSeriesCalc
            ElseIf Not IsNothing(SPoint) AndAlso Not IsNothing(SPoint.StrataCalc) AndAlso SPoint.StrataCalc.Count > 0 Then
                Strata = SPoint.StrataCalc
                LayerSeries = Project.LayerSeriesCalc
            ElseIf Not IsNothing(Strata1) AndAlso Strata1.Count > 0 Then
                Strata = Strata1
                LayerSeries = Project.LayerSeries
            ElseIf Not IsNothing(SPoint) AndAlso Not IsNothing(SPoint.Strata1) AndAlso SPoint.Strata1.Count > 0 Then
                Strata = SPoint.Strata1
                LayerSeries = Project.LayerSeries
            Else
                Exit Sub
            End If
            For Each Stratum In Strata
                ' Only strata with a layer and a real top depth (above -990) produce summaries.
                If Stratum.LayerId <> Guid.Empty AndAlso Stratum.Depth1 > -990 Then
                    ' A summary is matched by top depth. An existing summary keeps its LayerId and
                    ' depths, and only the layer-derived values below are refreshed.
                    PointSummary = PointSummaries.Find(PointSummary.FindByDepth(Stratum.Depth1))
                    If IsNothing(PointSummary) Then
                        PointSummary = New PointSummary(Me)
                        PointSummary.LayerId = Stratum.LayerId
                        PointSummary.Depth1 = Stratum.Depth1
                        PointSummary.Depth2 = Stratum.Depth2
                        PointSummaries.Add(PointSummary)
                    End If
                    Layer = LayerSeries.Layers.Find(Layer.FindByLayerId(Stratum.LayerId))
                    ' When the layer is not found in the chosen series, the summary is still
                    ' saved, just without the layer values.
                    If Not IsNothing(Layer) Then
                        PointSummary.BDen = Layer.BDen
                        PointSummary.UW = Layer.UW
                        PointSummary.SoilTypeId = Layer.SoilTypeId
                        PointSummary.Layer = Layer
                    End If

                    PointSummary.UpdateRow()
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
