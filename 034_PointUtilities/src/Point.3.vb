' Builds and tidies a point's depth intervals, the lithologies and strata, from its samples.
' GenerateStrata picks a source by counting descriptions. GenerateStrataFromSamples then rebuilds
' the classification, first and second layer sets: for each it deletes the old strata, makes one
' candidate stratum per sample, merges them with StrataInterpolate, drops those marked Interpolate
' = 2 and saves the rest into Strata and the set's own list. Interpolate and StrataInterpolate
' share one merge loop in which overlapping intervals are absorbed into a survivor and only
' marked, so the caller must remove them. Every method shows any exception in a message box and
' swallows it, leaving changes made so far in place, and Option Compare Text makes the = and <>
' string comparisons case-insensitive.
Option Compare Text

Partial Public Class Point
    Inherits PointObject

#Region "  Properties"

#End Region

#Region "  Constructors"
#End Region

#Region "  Methods"
    ''' <summary>
    ''' Works in two phases. First, each lithology flagged Interpolate has Depth1 and Depth2 reset
    ''' from the interpolated or sample depths and capped by Project.MaxInterpolationLength. Then
    ''' overlapping lithologies with the same SymbolNo from different samples are merged. Absorbed
    ''' lithologies are only marked Interpolate = 2 and stay in Lithologies, so callers must skip or
    ''' remove them.
    ''' </summary>
    Public Sub Interpolate()
        Try
            Dim Sample As Sample
            Dim InterpolatedDepth1, SampleDepth1, InterpolatedDepth2, SampleDepth2 As Single
            ' Samples are walked by index so the neighbours at i - 1 and i + 1 can be read; the
            ' first and last sample have no neighbour on one side and take their own branches.
            For i As Integer = 0 To Samples.Count - 1
                Sample = Samples(i)
                For Each Lithology As Lithology In Sample.Lithologies
                    If Not Lithology.Interpolate Then
                        'Do nothing
                    ElseIf i > 0 Then
                        ' The interpolated start is used only while it is greater than the
                        ' previous sample's Center, so the interval never reaches past the middle
                        ' of the sample above; otherwise the sample depth is used.
                        If InterpolatedDepth1 > Samples(i - 1).Center Then
                            Lithology.Depth1 = InterpolatedDepth1
                        Else
                            Lithology.Depth1 = SampleDepth1
                        End If
                        ' Caps how far Depth1 may move from the sample's own Depth1, and a limit
                        ' of zero or less turns the cap off. Example: Sample.Depth1 5, limit 2,
                        ' Depth1 1 gives a distance of 4, which is over 2, so Depth1 becomes 3.
                        If Math.Abs(Lithology.Depth1 - Sample.Depth1) > Project.MaxInterpolationLength And Project.MaxInterpolationLength > 0 Then Lithology.Depth1 = Sample.Depth1 - Project.MaxInterpolationLength
                    Else
                        ' The first sample has no sample above to bound against, and no cap is
                        ' applied to it.
                        Lithology.Depth1 = InterpolatedDepth1
                    End If

                    If Not Lithology.Interpolate Then
                        'Do nothing
                    ElseIf i < Samples.Count - 1 Then
                        ' Mirror of the Depth1 rule: the interpolated end is used only while it is
                        ' less than the next sample's Center.
                        If InterpolatedDepth2 < Samples(i + 1).Center Then
                            Lithology.Depth2 = InterpolatedDepth2
                        Else
                            Lithology.Depth2 = SampleDepth2
                        End If
                        If Math.Abs(Lithology.Depth2 - Sample.Depth2) > Project.MaxInterpolationLength And Project.MaxInterpolationLength > 0 Then Lithology.Depth2 = Sample.Depth2 + Project.MaxInterpolationLength
                    Else
                        ' The last sample has no next sample, so the interpolated end is only
                        ' compared with the fixed value 9990 before the cap below.
                        If InterpolatedDepth2 < 9990 Then
                            Lithology.Depth2 = InterpolatedDepth2
                        Else
                            Lithology.Depth2 = SampleDepth2
                        End If
                        If Math.Abs(Lithology.Depth2 - Sample.Depth2) > Project.MaxInterpolationLength And Project.MaxInterpolationLength > 0 Then Lithology.Depth2 = Sample.Depth2 + Project.MaxInterpolationLength
                    End If
                Next
            Next
            ' Repeats full passes until one pass changes nothing. Each change marks one more
            ' lithology with 2, and marked ones are skipped, so the number of passes cannot exceed
            ' the number of lithologies plus one.
            Dim Changes As Boolean
            Do
                Changes = False
                For Each Lithology1 As Lithology In Lithologies
                    For Each Lithology2 As Lithology In Lithologies
                        ' Both loops run over the whole list, so each ordered pair is tried both
                        ' ways; only lithologies from different samples that are not yet absorbed
                        ' are compared.
                        If Lithology1.Sample.SampleId <> Lithology2.Sample.SampleId And Lithology1.Interpolate <> 2 And Lithology2.Interpolate <> 2 Then
                            If Lithology1.SymbolNo = Lithology2.SymbolNo Then
                                ' There are four overlap cases, and each leaves Lithology1 as the
                                ' survivor: Lithology1 overlaps the top of Lithology2, lies inside
                                ' it, overlaps its bottom, or contains it. Example: Lithology1 2–5
                                ' and Lithology2 4–8 match this first case, so Lithology1 becomes
                                ' 2–8 and Lithology2 is marked 2. The bounds are inclusive, so
                                ' intervals that only touch, such as 2–4 and 4–8, also merge.
                                If Lithology1.Depth2 >= Lithology2.Depth1 And Lithology1.Depth2 <= Lithology2.Depth2 And Lithology1.Depth1 <= Lithology2.Depth1 Then
                                    Lithology1.Depth2 = Lithology2.Depth2
                                    Lithology2.Interpolate = 2
                                    Changes = True
                                ElseIf Lithology1.Depth1 >= Lithology2.Depth1 And Lithology1.Depth2 <= Lithology2.Depth2 Then
                                    Lithology1.Depth1 = Lithology2.Depth1
                                    Lithology1.Depth2 = Lithology2.Depth2
                                    Lithology2.Interpolate = 2
                                    Changes = True
                                ElseIf Lithology1.Depth1 >= Lithology2.Depth1 And Lithology1.Depth1 <= Lithology2.Depth2 And Lithology1.Depth2 >= Lithology2.Depth2 Then
                                    Lithology1.Depth1 = Lithology2.Depth1
                                    Lithology2.Interpolate = 2
                                    Changes = True
                                ElseIf Lithology1.Depth1 <= Lithology2.Depth1 And Lithology1.Depth2 >= Lithology2.Depth2 Then
                                    Lithology2.Interpolate = 2
                                    Changes = True
                                End If
                            End If
                        End If
                    Next
                Next
            Loop Until Changes = False

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Merges candidate strata in place. Strata with Interpolate = 1 and the same LayerId are
    ''' absorbed using the same four overlap cases as the lithology merge. Then, if
    ''' Project.AutoGenerateStrataIgnoreNoMatch is set, small gaps between neighbouring strata are
    ''' closed. Absorbed strata get Interpolate = 2 and stay in the list, and callers delete them
    ''' afterwards.
    ''' </summary>
    Public Sub StrataInterpolate(ByVal Strata As List(Of Stratum), ByVal MaxInterpolationLength As Single)
        Try
            ' A limit of zero or less is replaced by 9999, so the gap test below still has a
            ' finite bound and any positive gap under 9999 qualifies.
            If MaxInterpolationLength <= 0 Then
                MaxInterpolationLength = 9999
            End If
            Dim Changes As Boolean
            Do
                Changes = False
                For Each Stratum1 As Stratum In Strata
                    For Each Stratum2 As Stratum In Strata
                        ' Only strata still at Interpolate = 1 take part, and every change moves
                        ' one of them to 2, so the Do loop ends once no such pair overlaps.
                        If Stratum1.StratumId <> Stratum2.StratumId And Stratum1.Interpolate = 1 And Stratum2.Interpolate = 1 Then
                            If Stratum1.LayerId = Stratum2.LayerId Then
                                If Stratum1.Depth2 >= Stratum2.Depth1 And Stratum1.Depth2 <= Stratum2.Depth2 And Stratum1.Depth1 <= Stratum2.Depth1 Then
                                    Stratum1.Depth2 = Stratum2.Depth2
                                    Stratum2.Interpolate = 2
                                    Changes = True
                                ElseIf Stratum1.Depth1 >= Stratum2.Depth1 And Stratum1.Depth2 <= Stratum2.Depth2 Then
                                    Stratum1.Depth1 = Stratum2.Depth1
                                    Stratum1.Depth2 = Stratum2.Depth2
                                    Stratum2.Interpolate = 2
                                    Changes = True
                                ElseIf Stratum1.Depth1 >= Stratum2.Depth1 And Stratum1.Depth1 <= Stratum2.Depth2 And Stratum1.Depth2 >= Stratum2.Depth2 Then
                                    Stratum1.Depth1 = Stratum2.Depth1
                                    Stratum2.Interpolate = 2
                                    Changes = True
                                ElseIf Stratum1.Depth1 <= Stratum2.Depth1 And Stratum1.Depth2 >= Stratum2.Depth2 Then
                                    Stratum2.Interpolate = 2
                                    Changes = True
                                End If
                            End If
                        End If
                    Next
                Next
            Loop Until Changes = False

            'If layers do not match then if the gap is less than the max interpolation then fill in
            Dim i As Integer = 0
            Dim PreviousStratum As Stratum = Nothing
            If Project.AutoGenerateStrataIgnoreNoMatch Then
                ' OrderBy sorts once when the loop starts, so Depth1 changes made inside the loop
                ' do not reorder it. Only strata still at 1 are visited and counted by i, so i > 0
                ' means PreviousStratum has already been set.
                For Each Stratum As Stratum In Strata.OrderBy(Function(OtherStratum) OtherStratum.Depth1)
                    If Stratum.Interpolate = 1 Then
                        If i > 0 Then
                            'If the gap is positive and within interpolation range, then join matching layers or split the gap between them
                            If PreviousStratum.Depth2 < Stratum.Depth1 And MaxInterpolationLength > (Stratum.Depth1 - PreviousStratum.Depth2) Then
                                ' Same layer: the previous stratum takes over this one's end and
                                ' this one is marked 2. PreviousStratum is kept, so the next
                                ' stratum is compared against the extended interval.
                                If PreviousStratum.LayerId = Stratum.LayerId Then
                                    PreviousStratum.Depth2 = Stratum.Depth2
                                    Stratum.Interpolate = 2
                                Else
                                    ' Different layers meet at the midpoint, rounded to two
                                    ' decimals. Example: the previous stratum ends at 3.00 and
                                    ' this one starts at 4.20 with a limit of 2; the gap of 1.2 is
                                    ' under the limit, so both ends become 3.60.
                                    Stratum.Depth1 = Math.Round((PreviousStratum.Depth2 + Stratum.Depth1) / 2, 2)
                                    PreviousStratum.Depth2 = Stratum.Depth1
                                End If
                            End If
                        End If
                        ' A stratum absorbed just above does not become the new PreviousStratum.
                        If Stratum.Interpolate = 1 Then
                            PreviousStratum = Stratum
                        End If
                        i += 1
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Removes thin strata from the list by sliding a three-stratum window down it in Depth1 order:
    ''' LastSeriesStrata is the upper stratum, CurrentSeriesStrata the middle and SeriesStrata the
    ''' lower. Each change saves the changed rows with UpdateRow, deletes the dropped strata,
    ''' removes them from the list and restarts with a fresh sort. The method returns when a full
    ''' pass changes nothing, and since every change removes at least one stratum, the restarts end.
    ''' </summary>
    Public Sub StrataCompress(ByVal Strata As List(Of Stratum), ByVal MinInterpolationLength As Single)
        Try
            Dim SeriesStrata, LastSeriesStrata, CurrentSeriesStrata As Stratum
            Do
                Dim Count As Integer = 0
                For Each Stratum As Stratum In Strata.OrderBy(Function(OtherStratum) OtherStratum.Depth1)
                    ' The window shifts by one at each step. Last is read only from the third
                    ' stratum on and Current only from the second on, and both are assigned just
                    ' before, so values left from an earlier pass are never used.
                    If Count > 1 Then LastSeriesStrata = CurrentSeriesStrata
                    If Count > 0 Then CurrentSeriesStrata = SeriesStrata
                    SeriesStrata = Stratum
                    If Count > 1 'We have at least three layers
                        'If the last depth of the first layer is close to the first depth of the second layer
                        'and if the second layer is less than the minimum interval size
                        'and if the third layer layer id is the same as the first then extend the first layer over the second and third layers and delete them
                        If LastSeriesStrata.LayerId = SeriesStrata.LayerId And CurrentSeriesStrata.Interval < MinInterpolationLength And (LastSeriesStrata.Depth2 >= CurrentSeriesStrata.Depth1 - 0.01) And CurrentSeriesStrata.Depth2 >= SeriesStrata.Depth1 - 0.01 Then
                            LastSeriesStrata.Depth2 = SeriesStrata.Depth2
                            LastSeriesStrata.UpdateRow()
                            CurrentSeriesStrata.Delete()
                            Strata.Remove(CurrentSeriesStrata)
                            SeriesStrata.Delete()
                            Strata.Remove(SeriesStrata)
                            ' Continue Do abandons the rest of this pass and re-sorts the changed
                            ' list, instead of going on with a window that holds removed strata.
                            Continue Do
                        ElseIf CurrentSeriesStrata.Interval < MinInterpolationLength And (LastSeriesStrata.Depth2 >= CurrentSeriesStrata.Depth1 - 0.01) Then
                            ' If the lower stratum starts more than the minimum below the middle's
                            ' end, only the upper stratum grows to cover the middle. Otherwise the
                            ' upper and lower strata meet halfway. Example: upper ends at 2.0,
                            ' middle ends at 2.3, lower starts at 2.6, minimum 0.5: the gap of 0.3
                            ' is not over 0.5, so both meet at 2.30.
                            If SeriesStrata.Depth1 - CurrentSeriesStrata.Depth2 > MinInterpolationLength Then
                                LastSeriesStrata.Depth2 = CurrentSeriesStrata.Depth2
                                LastSeriesStrata.UpdateRow()
                            Else
                                LastSeriesStrata.Depth2 = Math.Round((LastSeriesStrata.Depth2 + SeriesStrata.Depth1) / 2, 2)
                                LastSeriesStrata.UpdateRow()
                                SeriesStrata.Depth1 = LastSeriesStrata.Depth2
                                SeriesStrata.UpdateRow()
                            End If
                            CurrentSeriesStrata.Delete()
                            Strata.Remove(CurrentSeriesStrata)
                            Continue Do
                        End If
                    ElseIf Count = 1 'We have two layers; only merge them if the first layer is shorter than the defined minimum interpolation length
                        ' This is checked only at the second stratum of a pass, so only the top
                        ' stratum of the list can be absorbed this way, whatever the two LayerIds
                        ' are.
                        If CurrentSeriesStrata.Interval() < MinInterpolationLength Then
                            SeriesStrata.Depth1 = CurrentSeriesStrata.Depth1
                            SeriesStrata.UpdateRow()
                            CurrentSeriesStrata.Delete()
                            Strata.Remove(CurrentSeriesStrata)
                            Continue Do
                        End If
                    End If
                    Count += 1
                Next
                ' Reached only when the For Each finishes without a Continue Do, meaning the pass
                ' changed nothing.
                Exit Do
            Loop
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Returns a new list holding the same Stratum objects from Strata whose Interpretation is in
    ''' the array. Contains uses default string equality, so unlike the = tests under Option Compare
    ''' Text, this match is case-sensitive. On an exception, such as a Nothing array, the method
    ''' returns Nothing, so callers must check the result.
    ''' </summary>
    Public Function StrataByInterpretation(ByVal Interpretations() As String) As List(Of Stratum)
        Try
            Dim TempStrata As New List(Of Stratum)
            For Each Stratum As Stratum In Strata
                If Interpretations.Contains(Stratum.Interpretation) Then
                    TempStrata.Add(Stratum)
                End If
            Next

            Return TempStrata

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' GenerateStrataFromSamples runs only when samples with a Description outnumber strata with
    ''' one. A tie, including none on either side, goes to GenerateStrataFromStrata. A Nothing
    ''' Description counts as empty because VB string comparison treats Nothing as "".
    ''' </summary>
    Public Sub GenerateStrata()
        Try
            'Determine number of samples and strata containing descriptions
            Dim SampleCount As Integer = 0
            Dim StrataCount As Integer = 0
            For Each Sample As Sample In Samples
                If Sample.Description <> "" Then SampleCount += 1
            Next
            For Each stratum As Stratum In Strata
                If stratum.Description <> "" Then StrataCount += 1
            Next

            'Utilise sample or strata information according to the most descriptions available
            If SampleCount > StrataCount Then
                Call GenerateStrataFromSamples()
            Else
                Call GenerateStrataFromStrata()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds up to three layer sets from samples, in a fixed order: the classification set
    ''' (LayerSeriesClass, StrataClass), then the first set (LayerSeries, Strata1), then the second
    ''' set (LayerSeries2, Strata2), with a classification check after the first. A set is skipped
    ''' when the project is locked, LockGeology is set, its options are off or its layer series is
    ''' Nothing. Every Exit Sub aborts all later sets as well, so a described stratum in StrataClass
    ''' also stops the first and second sets from being rebuilt.
    ''' </summary>
    Public Sub GenerateStrataFromSamples()
        Try
            Dim NewStrata As List(Of Stratum)
            If Project.Locked = False AndAlso LockGeology = False AndAlso (Project.AutoGenerateClassification OrElse Project.AutoGenerateClassificationAtSamples) AndAlso Not IsNothing(LayerSeriesClass) Then
                NewStrata = New List(Of Stratum)
                If Project.AutoGenerateClassification Then
                    'Only autogenerate strata if no descriptions are associated with the layers that are to be deleted
                    For Each Stratum As Stratum In StrataClass
                        ' The check runs before any deletion, so an abort leaves the stored strata
                        ' unchanged.
                        If Stratum.Description <> "" Then
                            MsgBox("Strata containing descriptions cannot be overwritten - Format operation aborted", MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                    Next

                    'Delete strata associated with the layer set that describes sampling classification
                    'Delete and remove strata from relevant stratum collections
NextStrataClass:    For Each Stratum As Stratum In StrataClass
                        Stratum.Delete()
                        Strata.Remove(Stratum)
                        StrataClass.Remove(Stratum)
                        GoTo NextStrataClass
                    Next
                End If

                ' The two passes run in depth order. The first sets each sample's own
                ' ClassificationId and the second fills undescribed samples from others, so every
                ' donor is set before the second pass reads it.
                If Project.AutoGenerateClassificationAtSamples Then
                    'Determine classification layerids at samples if this option has been selected
                    For Each Sample As Sample In Samples.OrderBy(Function(OtherSample) OtherSample.Depth)
                        ' A sample with no Description, or whose GenericSampleType equals "E"
                        ' through nz with "E" as the fallback, gets Guid.Empty; under Option
                        ' Compare Text a lower-case "e" matches too.
                        If Sample.Description = "" Or Utilities.Strings.nz(Sample.GenericSampleType, "E") = "E" Then
                            Sample.ClassificationId = Guid.Empty
                        Else
                            Sample.ClassificationId = Sample.InterpretLayerId(LayerSeriesClass)
                        End If
                        Sample.UpdateRow()
                    Next
                    'Assign classification from samples whose depth range contains the sample depth
                    For Each Sample As Sample In Samples.OrderBy(Function(OtherSample) OtherSample.Depth)
                        If Sample.Description = "" AndAlso Utilities.Strings.nz(Sample.GenericSampleType, "E") <> "E" Then
                            If Sample.ClassificationId = Guid.Empty Then
                                For Each Sample2 As Sample In Samples.OrderBy(Function(OtherSample) OtherSample.Depth)
                                    ' Takes the first donor in depth order whose EDepth1–EDepth2
                                    ' range, bounds included, contains this sample's Depth and
                                    ' that has a classification. If there is none, the sample
                                    ' keeps Guid.Empty.
                                    If Sample.SampleId <> Sample2.SampleId AndAlso Sample.Depth >= Sample2.EDepth1 AndAlso Sample.Depth <= Sample2.EDepth2 AndAlso Sample2.ClassificationId <> Guid.Empty Then
                                        Sample.ClassificationId = Sample2.ClassificationId
                                        Sample.UpdateRow()
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    Next
                End If

                If Project.AutoGenerateClassification Then
                    'Classify samples by depth
                    For Each Sample As Sample In Samples.OrderBy(Function(OtherSample) OtherSample.Depth)
                        ' Only samples with both estimated depths above -998 give a stratum.
                        If Sample.EDepth1 > -998 And Sample.EDepth2 > -998 Then
                            NewStrata.Add(New Stratum(Me, Project.InterpretationClassification, Sample.EDepth1, Sample.EDepth2, Sample.ClassificationId, 1))
                        End If
                    Next
                    ' StrataInterpolate only marks absorbed strata with 2. The loop below deletes
                    ' them and takes them out of NewStrata, restarting after each removal as
                    ' above.
                    Call StrataInterpolate(NewStrata, Project.AutoGenerateClassificationMaxInterpolationLength)
NextStratum4:       For Each Stratum As Stratum In NewStrata
                        If Stratum.Interpolate = 2 Then
                            Stratum.Delete()
                            NewStrata.Remove(Stratum)
                            GoTo NextStratum4
                        End If
                    Next

                    'Classify samples
                    For Each stratum As Stratum In NewStrata
                        ' Only the surviving strata are saved, and each is added to both Strata
                        ' and StrataClass so the two collections stay in step.
                        stratum.UpdateRow()
                        Strata.Add(stratum)
                        StrataClass.Add(stratum)
                    Next
                End If
            End If

            'Check the classification of each sample
            If Not IsNothing(LayerSeriesClass) Then
                ' Runs whenever LayerSeriesClass exists, even when the project or geology is
                ' locked. A row is saved only when CheckClassification has changed the sample's
                ' ClassificationRemark.
                For Each Sample As Sample In Samples.OrderBy(Function(OtherSample) OtherSample.Depth)
                    Dim PrevClassificationRemark As String = Sample.ClassificationRemark
                    Sample.CheckClassification(LayerSeriesClass)
                    If PrevClassificationRemark <> Sample.ClassificationRemark Then
                        Sample.UpdateRow()
                    End If
                Next
            End If

            ' The first layer set follows the classification set's steps, but sample ids go to
            ' Sample.LayerId and strata to Strata1 under Project.Interpretation.
            If Project.Locked = False AndAlso LockGeology = False AndAlso (Project.AutoGenerateStrata OrElse Project.AutoGenerateStrataAtSamples) AndAlso Not IsNothing(LayerSeries) Then
                NewStrata = New List(Of Stratum)
                ' Both checks abort the whole method, so the second layer set is not generated
                ' either.
                If Project.Interpretation = "" Then
                    MsgBox("Error > No reference to Interpretation for storage of interpreted strata 1. - Format operation aborted", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                If LayerSeries.Layers.Count = 0 Then
                    MsgBox("Error > Layer Series 1. not correctly defined - Format operation aborted", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                If Project.AutoGenerateStrata Then
                    'Only autogenerate strata if no descriptions are associated with the layers that are to be deleted
                    For Each Stratum As Stratum In Strata1
                        If Stratum.Description <> "" Then
                            MsgBox("Strata containing descriptions cannot be overwritten - Format operation aborted", MsgBoxStyle.Exclamation)
                            Exit Sub
                        End If
                    Next

                    'Delete strata associated with the first layer set
                    'Delete and remove strata from relevant stratum collections
NextStrata1:        For Each Stratum As Stratum In Strata1
                        Stratum.Delete()
                        Strata.Remove(Stratum)
                        Strata1.Remove(Stratum)
                        GoTo NextStrata1
                    Next
                End If

                ' With AutoGenerateStrataAtSamples, every sample's LayerId is recomputed and
                ' saved, and a stratum is made from EDepth1 and EDepth2 without the -998 test.
                ' Otherwise existing LayerIds are reused and InterpretLayerId fills only empty
                ' ones, with no UpdateRow for that sample here; only samples with both estimated
                ' depths above -998 give strata.
                For Each Sample As Sample In Samples
                    If Project.AutoGenerateStrataAtSamples Then
                        'Determine layerids at samples if this option has been selected
                        If Sample.Description = "" Or Utilities.Strings.nz(Sample.GenericSampleType, "E") = "E" Then
                            Sample.LayerId = Guid.Empty
                        Else
                            Sample.LayerId = Sample.InterpretLayerId(Me.LayerSeries)
                            If Sample.LayerId <> Guid.Empty Then
                                NewStrata.Add(New Stratum(Me, Project.Interpretation, Sample.EDepth1, Sample.EDepth2, Sample.LayerId, 1))
                            End If
                        End If
                        Sample.UpdateRow()
                    Else
                        If Sample.EDepth1 > -998 And Sample.EDepth2 > -998 Then
                            If Sample.LayerId = Guid.Empty Then
                                'Determine layerids at samples if this has not already been done
                                Sample.LayerId = Sample.InterpretLayerId(Me.LayerSeries)
                            End If
                            If Sample.LayerId <> Guid.Empty Then
                                NewStrata.Add(New Stratum(Me, Project.Interpretation, Sample.EDepth1, Sample.EDepth2, Sample.LayerId, 1))
                            End If
                        End If
                    End If
                Next
                ' NewStrata is merged, purged and stored only when AutoGenerateStrata is set.
                If Project.AutoGenerateStrata Then
                    Call StrataInterpolate(NewStrata, Project.MaxInterpolationLength)
NextStratum:        For Each Stratum As Stratum In NewStrata
                        If Stratum.Interpolate = 2 Then
                            Stratum.Delete()
                            NewStrata.Remove(Stratum)
                            GoTo NextStratum
                        End If
                    Next

                    For Each Stratum As Stratum In NewStrata
                        Stratum.UpdateRow()
                        Strata.Add(Stratum)
                        Strata1.Add(Stratum)
                    Next
                End If

                ' Runs after the first set has been stored, and only when this block runs.
                Call GenerateEstimatedClassificationTestValues()

            End If

            ' The second layer set follows the first set's steps, using LayerId2, Strata2,
            ' Project.Interpretation2 and Project.MaxInterpolationLength2. Strata2 is cleared
            ' without the description check used for StrataClass and Strata1. Without the
            ' AtSamples option, samples give strata whatever their estimated depths are.
            If Project.Locked = False AndAlso LockGeology = False AndAlso (Project.AutoGenerateStrata2 OrElse Project.AutoGenerateStrataAtSamples2) AndAlso Not IsNothing(LayerSeries2) AndAlso LayerSeries2.Layers.Count > 0 Then
                NewStrata = New List(Of Stratum)
                If Project.Interpretation2 = "" Then
                    MsgBox("Error > No reference to Interpretation for storage of interpreted strata 2.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
                If LayerSeries2.Layers.Count = 0 Then
                    MsgBox("Error > Layer Series 2. not correctly defined", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If

                If Project.AutoGenerateStrata2 Then
                    'Delete strata associated with the second layer set
                    'Delete and remove strata from relevant stratum collections
NextStrata2:        For Each Stratum As Stratum In Strata2
                        Stratum.Delete()
                        Strata2.Remove(Stratum)
                        Strata.Remove(Stratum)
                        GoTo NextStrata2
                    Next
                End If

                For Each Sample As Sample In Samples
                    If Project.AutoGenerateStrataAtSamples2 Then
                        'Determine layerids at samples if this option has been selected
                        If Sample.Description = "" Or Utilities.Strings.nz(Sample.GenericSampleType, "E") = "E" Then
                            Sample.LayerId2 = Guid.Empty
                        Else
                            Sample.LayerId2 = Sample.InterpretLayerId(LayerSeries2)
                            If Sample.LayerId2 <> Guid.Empty Then
                                NewStrata.Add(New Stratum(Me, Project.Interpretation2, Sample.EDepth1, Sample.EDepth2, Sample.LayerId2, 1))
                            End If
                        End If
                        Sample.UpdateRow()
                    Else
                        If Sample.LayerId2 = Guid.Empty Then
                            'Determine layerids at samples if this has not already been done
                            Sample.LayerId2 = Sample.InterpretLayerId(LayerSeries2)
                        End If
                        If Sample.LayerId2 <> Guid.Empty Then
                            NewStrata.Add(New Stratum(Me, Project.Interpretation2, Sample.EDepth1, Sample.EDepth2, Sample.LayerId2, 1))
                        End If
                    End If
                Next
                If Project.AutoGenerateStrata2 Then
                    Call StrataInterpolate(NewStrata, Project.MaxInterpolationLength2)
NextStratum2:       For Each Stratum As Stratum In NewStrata
                        If Stratum.Interpolate = 2 Then
                            Stratum.Delete()
                            NewStrata.Remove(Stratum)
                            GoTo NextStratum2
                        End If
                    Next
                    For Each Stratum As Stratum In NewStrata
                        Stratum.UpdateRow()
                        Strata.Add(Stratum)
                        Strata2.Add(Stratum)
                    Next
                End If

                'Get Layer Id for each sample from the generated second layer set
                For Each Sample As Sample In Samples
                    ' Samples still without a LayerId2 take the layer that GetLayer finds at their
                    ' Depth in this run's NewStrata. That list holds only the surviving strata
                    ' when AutoGenerateStrata2 is set.
                    If Sample.LayerId2 = Guid.Empty Then
                        Sample.LayerId2 = GetLayer(NewStrata, Sample.Depth)
                        Sample.UpdateRow()
                    End If
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reinterprets existing strata instead of building new ones. Each stratum whose Interpretation
    ''' equals Project.Interpretation, compared case-insensitively, gets its LayerId from its
    ''' Description when it has one, and every matched stratum is saved whether or not its LayerId
    ''' changed. The method returns at once when the project or geology is locked or
    ''' AutoGenerateStrataAtStrata is off.
    ''' </summary>
    Public Sub GenerateStrataFromStrata()
        Try
            Dim NewStrata As New List(Of Stratum)

            If Project.Locked OrElse LockGeology Then Exit Sub

            If Project.AutoGenerateStrataAtStrata = False Then Exit Sub
            If IsNothing(LayerSeries) OrElse LayerSeries.Layers.Count = 0 Then
                MsgBox("Error > Layer Series not correctly defined", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            For Each Stratum As Stratum In Strata
                If Stratum.Interpretation = Project.Interpretation Then
                    If Stratum.Description <> "" Then
                        Stratum.LayerId = Me.GetLayerIdFromDescription(Stratum.Description)
                    End If
                    Stratum.UpdateRow()
                    NewStrata.Add(Stratum)
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

End Class
