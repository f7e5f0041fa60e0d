' Runs batch calculations and saves over a point's test collections, mostly by calling Calculate
' and then UpdateRow on each item. Each method reports an exception in a message box instead of
' passing it on, so one failing item stops the rest of that loop. Cone penetration processing is
' the most involved. It shifts depths by the push offset, fills missing push depth ranges and
' clears old results. It then runs two passes of a depth-windowed moving average with spike
' rejection and saves every reading. Grain size and analysis methods create records only when a
' lookup finds none, so repeated calls reuse existing records.
Imports Utilities.Strings

Partial Public Class Point
    Inherits PointObject

#Region "Members"

#Region "Samples"

#End Region

#Region "Strata"

#End Region

#Region "Classification Tests"

    ''' <summary>
    ''' For each sample, folds the later classification tests into the first one when they sit at
    ''' the same distance and carry no plasticity or EMM values, and deletes the folded ones.
    ''' Returns -1 after an error and otherwise the Integer default of 0.
    ''' </summary>
    Public Function CompressClassificationTests() As Integer

        Try

            For Each Sample As PointUtilities.Sample In Me.Samples
                ' Zero or one test leaves nothing to merge, and the first test in the list is
                ' always the target.
                If Sample.ClassificationTests.Count <= 1 Then Continue For
                Dim ClassificationTestTarget As PointUtilities.ClassificationTest = Sample.ClassificationTests(0)
1:                For I As Integer = 1 To Sample.ClassificationTests.Count - 1
                    Dim ClassificationTestSource As PointUtilities.ClassificationTest = Sample.ClassificationTests(I)
                    ' Example: target at 2.50 and source at 2.505 differ by 0.005 < 0.01, so they
                    ' merge. A source at the same distance that has any plasticity or EMM values
                    ' is kept.
                    If Math.Abs(ClassificationTestSource.Distance - ClassificationTestTarget.Distance) < 0.01 AndAlso ClassificationTestSource.PlasticityTestValues.Count = 0 AndAlso ClassificationTestSource.EMMTestValues.Count = 0 Then
                        ClassificationTestTarget.Merge(ClassificationTestSource)
                        ClassificationTestSource.Delete()
                        Sample.ClassificationTests.Remove(ClassificationTestSource)
                        GoTo 1
                    End If
                Next I
                ' The target is saved once per sample, after all merges, even when nothing was
                ' merged.
                ClassificationTestTarget.UpdateRow()
            Next Sample

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return -1
        End Try

    End Function

    Public Sub CalculateClassificationTests()

        Try

            ' Iterates the point-level list rather than per-sample lists. Calculate runs before
            ' UpdateRow so the saved row holds the new results.
            For Each ClassificationTest As PointUtilities.ClassificationTest In Me.ClassificationTests
                ClassificationTest.Calculate()
                ClassificationTest.UpdateRow()
            Next ClassificationTest

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region "Grain Size Tests"

    ''' <summary>
    ''' Ensures each sample has a grain size record at half the sample length, and adds new ones to
    ''' both the sample's list and the point's list.
    ''' </summary>
    Public Sub GenerateGrainSizeTests()

        Try

            Dim MeanLayerLength As Single

            For Each Sample As PointUtilities.Sample In Me.Samples
                If Sample.Length > 0 Then
                    ' Example: Length 1.234 gives 0.617, which is rounded to 0.62. A zero or
                    ' negative length places the record at distance 0.
                    MeanLayerLength = Math.Round(nz(Sample.Length, (-999)) / 2, 2)
                Else
                    MeanLayerLength = 0
                End If

                ' An existing grain size at exactly this distance is reused, so running this again
                ' adds nothing.
                Dim GrainSize As PointUtilities.GrainSize = Sample.GrainSizes.Find(PointUtilities.GrainSize.FindByDistance(MeanLayerLength))

                If IsNothing(GrainSize) Then

                    GrainSize = New PointUtilities.GrainSize(Sample)
                    GrainSize.Distance = MeanLayerLength
                    ' The layer is chosen from Strata at the record's Depth, and the row is saved
                    ' before the record is added to the lists.
                    GrainSize.TestLayerId = GetLayer(Strata, GrainSize.Depth)
                    GrainSize.UpdateRow()
                    Sample.GrainSizes.Add(GrainSize)
                    ' The point-level list is the one searched by id in the Initiate and Calculate
                    ' methods below.
                    Me.GrainSizes.Add(GrainSize)
                End If

            Next Sample

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Finds the grain size by id in the point's list and then the test by TestId. If either is
    ''' missing, nothing happens.
    ''' </summary>
    Public Sub InitiateGrainSizeTest(ByVal GrainSizeId As Guid, ByVal TestId As Guid)

        Try

            Dim GrainSize As PointUtilities.GrainSize = Me.GrainSizes.Find(PointUtilities.GrainSize.FindByGrainSizeId(GrainSizeId))
            If Not IsNothing(GrainSize) Then
                Dim GrainSizeTest As PointUtilities.GrainSizeTest = GrainSize.GrainSizeTests.Find(PointUtilities.GrainSizeTest.FindByTestId(TestId))
                If Not IsNothing(GrainSizeTest) Then GrainSizeTest.Initiate()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub CalculateGrainSizeTest(ByVal GrainSizeId As Guid, ByVal TestId As Guid)

        Try

            Dim GrainSize As PointUtilities.GrainSize = Me.GrainSizes.Find(PointUtilities.GrainSize.FindByGrainSizeId(GrainSizeId))
            If Not IsNothing(GrainSize) Then
                Dim GrainSizeTest As PointUtilities.GrainSizeTest = GrainSize.GrainSizeTests.Find(PointUtilities.GrainSizeTest.FindByTestId(TestId))
                If Not IsNothing(GrainSizeTest) Then GrainSizeTest.Calculate()
                ' Fractions are recalculated whenever the grain size is found, even if the test id
                ' matched nothing.
                GrainSize.CalculateFractions()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Recalculates every test of one grain size in TestNo order, then its fractions. The ordering
    ''' query does not reorder the underlying list.
    ''' </summary>
    Public Sub CalculateGrainSize(ByVal GrainSizeId As Guid)

        Try

            Dim GrainSize As PointUtilities.GrainSize = Me.GrainSizes.Find(PointUtilities.GrainSize.FindByGrainSizeId(GrainSizeId))
            If Not IsNothing(GrainSize) Then
                Dim GrainSizeTestLast As PointUtilities.GrainSizeTest = Nothing
                Dim GrainSizeTestThis As PointUtilities.GrainSizeTest = Nothing
                For Each GrainSizeTest As GrainSizeTest In From GST In GrainSize.GrainSizeTests Order By GST.TestNo
                    GrainSizeTestThis = GrainSizeTest
                    If Not IsNothing(GrainSizeTestLast) Then
                        ' Carries moisture content forward: a test with a negative MC takes the
                        ' previous test's MC when that one is above -1. Example: MCs 12.5, -999,
                        ' -999 become 12.5, 12.5, 12.5, because each updated test becomes the next
                        ' one's predecessor.
                        If GrainSizeTestLast.MC > -1 AndAlso GrainSizeTestThis.MC < 0 Then
                            GrainSizeTestThis.MC = GrainSizeTestLast.MC
                        End If
                    End If
                    GrainSizeTestThis.Calculate()
                    GrainSizeTestLast = GrainSizeTestThis
                Next
                ' Fractions come last so they use every test's fresh results.
                GrainSize.CalculateFractions()

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub CalculateGrainSizeFractions(ByVal GrainSizeId As Guid)

        Try

            Dim GrainSize As PointUtilities.GrainSize = Me.GrainSizes.Find(PointUtilities.GrainSize.FindByGrainSizeId(GrainSizeId))
            ' Recomputes fractions only. The tests themselves are not recalculated.
            If Not IsNothing(GrainSize) Then GrainSize.CalculateFractions()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region "Proctor Tests"

    Public Sub CalculateProctorTests()

        Try

            ' Same pattern as the other batch methods: calculate, then save each item.
            For Each ProctorTest As PointUtilities.ProctorTest In Me.ProctorTests
                ProctorTest.Calculate()
                ProctorTest.UpdateRow()
            Next ProctorTest

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region "Vibration Tests"

    Public Sub CalculateVibrationTests()

        Try

            ' Same calculate-then-save pattern, over the point's vibration tests.
            For Each VibrationTest As PointUtilities.VibrationTest In Me.VibrationTests
                VibrationTest.Calculate()
                VibrationTest.UpdateRow()
            Next VibrationTest

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region "Cone Penetration Tests"

    ''' <summary>
    ''' ParentForm is late-bound. The Finally block updates its Msg text and calls ProgressEnd even
    ''' after an error.
    ''' </summary>
    Public Sub CalculateCPTMovA(Optional ByVal ParentForm As Object = Nothing)

        Try

            For Each CPTPush As PointUtilities.CPTPush In Me.CPTPushes
                ' Update depth range if required:
                If CPTPush.CPTData.Count > 0 Then

                    ' Adjust Depth values to include offset:
                    For Each CPTData In CPTPush.CPTData
                        ' All window searches in the per-reading overload use DepthC, so offsets
                        ' must be applied before any averaging.
                        CPTData.DepthC = CPTData.Depth + CPTPush.Offset
                    Next

                    ' The first and last readings are taken as the depth range. The overload's
                    ' early Exit For also assumes readings are in ascending DepthC order.
                    Dim Depth1 As Single = CPTPush.CPTData(0).DepthC
                    Dim Depth2 As Single = CPTPush.CPTData(CPTPush.CPTData.Count - 1).DepthC
                    ' Values below -900 mean unset (the -999 convention). Only unset ends are
                    ' filled, and the push row is saved only in that case.
                    If CPTPush.Depth1 < -900 Or CPTPush.Depth2 < -900 Then
                        If CPTPush.Depth1 < -900 Then CPTPush.Depth1 = Depth1
                        If CPTPush.Depth2 < -900 Then CPTPush.Depth2 = Depth2
                        CPTPush.UpdateRow()
                    End If
                End If

                ' Empty Data set:
                For Each CPTData As PointUtilities.CPTData In CPTPush.CPTData
                    ' Clearing the spike flags matters: otherwise flags left from an earlier run
                    ' would keep readings out of the neighbour averages.
                    CPTData.qcMovA = -999
                    CPTData.qcMovAStDev = -999
                    CPTData.qcMovASpike = False
                    CPTData.fsMovA = -999
                    CPTData.fsMovAStDev = -999
                    CPTData.fsMovASpike = False
                    CPTData.u2MovA = -999
                    CPTData.u2MovAStDev = -999
                    CPTData.u2MovASpike = False
                Next CPTData
            Next CPTPush

            For Each CPTPush As PointUtilities.CPTPush In Me.CPTPushes
                ' Two passes are made. The first flags spikes. The second recomputes every average
                ' with those readings excluded from neighbour sets. A flag set in either pass is
                ' never cleared, and within a pass later readings already see flags set on earlier
                ' ones.
                For I As Integer = 1 To 2
                    For J As Integer = 0 To CPTPush.CPTData.Count - 1
                        Me.CalculateCPTMovA(CPTPush.CPTData, J)
                    Next J
                Next I
            Next CPTPush

            'Process All Pushes:
            For Each CPTPush As PointUtilities.CPTPush In Me.CPTPushes
                For Each CPTData As PointUtilities.CPTData In CPTPush.CPTData
                    ' Rows are saved only after both passes have finished.
                    CPTData.UpdateRow()
                Next CPTData
            Next CPTPush

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.Text = "Finished ..."
                ParentForm.ProgressEnd()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Computes the moving average, standard deviation and spike flag of qc, fs and u2 for the
    ''' reading at Index, using the project's CPT settings for each channel's window and factor.
    ''' </summary>
    Public Sub CalculateCPTMovA(ByVal CPTData As List(Of PointUtilities.CPTData),
                                ByVal Index As Integer)

        Try

            Dim mCPTSetting As PointUtilities.CPTSetting = Me.Project.CPTSetting
            Dim mCPTData As PointUtilities.CPTData = CPTData(Index)

            Dim qcVals As New List(Of Single)
            Dim fsVals As New List(Of Single)
            Dim u2Vals As New List(Of Single)

            Dim DepthC, qc, fs, u2, mqc, mfs, mu2, Factor, cov, Min, Max As Single
            Dim Std As Single

            DepthC = mCPTData.DepthC

            fs = mCPTData.fs
            u2 = mCPTData.u2

            ' Inactive readings keep the -999 results set by the caller.
            If mCPTData.Active Then
                If mCPTSetting.CalculateqcMovA Then
                    qc = mCPTData.qc

                    ' The window is centred on the reading. Example: interval 0.2 at DepthC 5.00
                    ' gives 4.90 to 5.10.
                    Min = DepthC - (mCPTSetting.qcMovAInterval / 2)
                    Max = DepthC + (mCPTSetting.qcMovAInterval / 2)
                    Factor = mCPTSetting.qcMovAFactor

                    ' Walks upward from the reading and stops at the first depth outside the
                    ' window. Neighbours that are inactive, missing (≤ -900) or already flagged as
                    ' spikes are skipped.
                    For I = Index - 1 To 0 Step -1
                        If CPTData(I).DepthC < Min Then Exit For
                        If CPTData(I).Active And CPTData(I).qc > -900 And Not CPTData(I).qcMovASpike Then
                            qcVals.Add(CPTData(I).qc)
                        End If
                    Next I

                    For I = Index + 1 To CPTData.Count - 1
                        If CPTData(I).DepthC > Max Then Exit For
                        If CPTData(I).Active And CPTData(I).qc > -900 And Not CPTData(I).qcMovASpike Then
                            qcVals.Add(CPTData(I).qc)
                        End If
                    Next I

                    ' Statistics here use neighbours only, so a spike cannot widen its own
                    ' acceptance band.
                    mqc = Mean(qcVals)
                    Std = StDev(qcVals)

                    ' Any mean below 0.0001 sets cov to 1, so the spike test still runs. This
                    ' includes the -999 returned for an empty neighbour list.
                    If mqc < 0.0001 Then
                        cov = 1
                    Else
                        cov = Std / mqc
                    End If
                    ' Spikes are tested only when scatter exceeds 2%. Example: mean 10, std 0.5,
                    ' factor 2 gives cov 0.05 and a band of 9 to 11, so qc 11.5 is flagged.
                    If cov > 0.02 Then
                        If qc < mqc - Std * Factor Then mCPTData.qcMovASpike = True
                        If qc > mqc + Std * Factor Then mCPTData.qcMovASpike = True
                    End If
                    ' A reading that is accepted and valid joins its own average. A flagged
                    ' reading stores the neighbours-only mean and std.
                    If Not mCPTData.qcMovASpike And mCPTData.qc > -900 Then
                        qcVals.Add(mCPTData.qc)
                        mqc = Mean(qcVals)
                        Std = StDev(qcVals)
                    End If

                    mCPTData.qcMovA = mqc
                    mCPTData.qcMovAStDev = Std
                End If

                ' Same procedure for sleeve friction, with its own interval and factor.
                If mCPTSetting.CalculatefsMovA Then
                    fs = mCPTData.fs

                    Min = DepthC - (mCPTSetting.fsMovAInterval / 2)
                    Max = DepthC + (mCPTSetting.fsMovAInterval / 2)
                    Factor = mCPTSetting.fsMovAFactor

                    For I = Index - 1 To 0 Step -1
                        If CPTData(I).DepthC < Min Then Exit For
                        If CPTData(I).Active And CPTData(I).fs > -900 And Not CPTData(I).fsMovASpike Then
                            fsVals.Add(CPTData(I).fs)
                        End If
                    Next I

                    For I = Index + 1 To CPTData.Count - 1
                        If CPTData(I).DepthC > Max Then Exit For
                        If CPTData(I).Active And CPTData(I).fs > -900 And Not CPTData(I).fsMovASpike Then
                            fsVals.Add(CPTData(I).fs)
                        End If
                    Next I

                    mfs = Mean(fsVals)
                    Std = StDev(fsVals)

                    If mfs < 0.0001 Then
                        cov = 1
                    Else
                        cov = Std / mfs
                    End If
                    If cov > 0.02 Then
                        ' Same band test as for qc, using the fs mean, std and factor.
                        If fs < mfs - Std * Factor Then mCPTData.fsMovASpike = True
                        If fs > mfs + Std * Factor Then mCPTData.fsMovASpike = True
                    End If
                    If Not mCPTData.fsMovASpike And mCPTData.fs > -900 Then
                        fsVals.Add(mCPTData.fs)
                        mfs = Mean(fsVals)
                        Std = StDev(fsVals)
                    End If

                    mCPTData.fsMovA = mfs
                    mCPTData.fsMovAStDev = Std
                End If

                ' Same procedure for pore pressure. A negative mean also falls under the
                ' below-0.0001 rule and gets cov 1.
                If mCPTSetting.Calculateu2MovA Then
                    u2 = mCPTData.u2

                    Min = DepthC - (mCPTSetting.u2MovAInterval / 2)
                    Max = DepthC + (mCPTSetting.u2MovAInterval / 2)
                    Factor = mCPTSetting.u2MovAFactor

                    For I = Index - 1 To 0 Step -1
                        If CPTData(I).DepthC < Min Then Exit For
                        If CPTData(I).Active And CPTData(I).u2 > -900 And Not CPTData(I).u2MovASpike Then
                            u2Vals.Add(CPTData(I).u2)
                        End If
                    Next I

                    For I = Index + 1 To CPTData.Count - 1
                        If CPTData(I).DepthC > Max Then Exit For
                        If CPTData(I).Active And CPTData(I).u2 > -900 And Not CPTData(I).u2MovASpike Then
                            u2Vals.Add(CPTData(I).u2)
                        End If
                    Next I

                    mu2 = Mean(u2Vals)
                    Std = StDev(u2Vals)

                    If mu2 < 0.0001 Then
                        cov = 1
                    Else
                        cov = Std / mu2
                    End If
                    If cov > 0.02 Then
                        If u2 < mu2 - Std * Factor Then mCPTData.u2MovASpike = True
                        If u2 > mu2 + Std * Factor Then mCPTData.u2MovASpike = True
                    End If
                    If Not mCPTData.u2MovASpike And mCPTData.u2 > -900 Then
                        u2Vals.Add(mCPTData.u2)
                        mu2 = Mean(u2Vals)
                        Std = StDev(u2Vals)
                    End If

                    mCPTData.u2MovA = mu2
                    mCPTData.u2MovAStDev = Std
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Sums in Double to limit rounding. An empty list returns -999, matching the missing-value
    ''' convention.
    ''' </summary>
    Public Shared Function Mean(ByVal va As List(Of Single)) As Single

        Dim I As Integer
        Dim Count As Integer
        Dim Sum As Double = 0D

        Count = va.Count
        For I = 0 To Count - 1
            Sum += va(I)
        Next I

        If Count > 0 Then
            Mean = Sum / Count
        Else
            Mean = -999
        End If

    End Function

    ''' <summary>
    ''' Population standard deviation, found as sqrt(mean of squares - square of mean). Example: [2,
    ''' 4] gives sqrt(10 - 9) = 1. An empty list returns -999, and the list is only read.
    ''' </summary>
    Public Shared Function StDev(ByRef va As List(Of Single)) As Single

        Dim I As Integer
        Dim Count As Integer
        Dim Sum1 As Double = 0D
        Dim Sum2 As Double = 0D

        Count = va.Count
        For I = 0 To Count - 1
            Sum1 += va(I)
            Sum2 += va(I) * va(I)
        Next I

        If Count > 0 Then
            Sum1 = Sum1 / Count
            Sum2 = Sum2 / Count
            StDev = Math.Sqrt(Sum2 - Sum1 * Sum1)
        Else
            StDev = -999
        End If

    End Function

#End Region

#Region "Instu Vane Tests"

    Public Sub CalculateInSituVaneTests()

        Try

            ' Same calculate-then-save pattern, over the point's in-situ vane tests.
            For Each InsituVaneTest As PointUtilities.InsituVaneTest In Me.InsituVaneTests
                InsituVaneTest.Calculate()
                InsituVaneTest.UpdateRow()
            Next InsituVaneTest

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region "Lab Vane Tests"

    Public Sub CalculateLabVaneTests()

        Try

            For Each Sample As PointUtilities.Sample In Me.Samples
                ' Lab vane tests are held per sample, not on the point.
                For Each LabVaneTest As PointUtilities.LabVaneTest In Sample.LabVaneTests
                    LabVaneTest.Calculate()
                    LabVaneTest.UpdateRow()
                Next LabVaneTest
            Next Sample

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region "SPT Tests"

    Public Sub CalculateSPTTests()

        Try

            ' Same calculate-then-save pattern, over the point's SPT records.
            For Each SPTData As PointUtilities.SPTData In Me.SPTTests
                SPTData.Calculate()
                SPTData.UpdateRow()
            Next SPTData

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#Region "AnalysisTests"

    ''' <summary>
    ''' Makes sure every sample has an analysis sample, matched by sSampleId, and that each analysis
    ''' sample has a value for this Sequence, ParameterId and MethodId. Existing records are left
    ''' unchanged, including their UnitId.
    ''' </summary>
    Public Sub GenerateAnalysisTests(ByVal MediumId As Integer, ByVal Sequence As Integer, ByVal ParameterId As Integer, ByVal MethodId As Integer, ByVal UnitId As Integer)

        Try

            For Each Sample As PointUtilities.Sample In Me.Samples
                Dim AnalysisSample As PointUtilities.AnalysisSample = Me.AnalysisSamples.Find(PointUtilities.AnalysisSample.FindBySSampleId(Sample.SampleId))

                If IsNothing(AnalysisSample) Then
                    AnalysisSample = New PointUtilities.AnalysisSample(Me)

                    AnalysisSample.sSampleId = Sample.SampleId
                    AnalysisSample.SampleNo = Sample.SampleNo
                    AnalysisSample.MediumId = MediumId
                    ' The date falls back from DateEnd to DateStart to a placeholder, and the
                    ' placeholder is then replaced with the current time.
                    AnalysisSample.SampleDate = nz(nz(Me.DateEnd, Me.DateStart, #1/1/1900#), Now())
                    If AnalysisSample.SampleDate = #1/1/1900# Then AnalysisSample.SampleDate = Now()
                    AnalysisSample.LaboratoryId = Utilities.Constants.LaboratoryId.UNCLASSIFIED
                    AnalysisSample.Depth1 = Sample.Depth1
                    AnalysisSample.Depth2 = Sample.Depth2
                    AnalysisSample.PhaseId = Me.PhaseId
                    AnalysisSample.Action = ActionId.Add
                    ' New analysis samples are marked for adding but start inactive. They are
                    ' saved before being added to the point's list.
                    AnalysisSample.Active = False
                    AnalysisSample.UpdateRow()
                    Me.AnalysisSamples.Add(AnalysisSample)
                End If

                Dim AnalysisValue As PointUtilities.AnalysisValue = AnalysisSample.AnalysisValues.Find(PointUtilities.AnalysisValue.FindByParameter(Sequence, ParameterId, MethodId))
                If IsNothing(AnalysisValue) Then
                    AnalysisValue = New PointUtilities.AnalysisValue(AnalysisSample)
                    AnalysisValue.Sequence = Sequence
                    AnalysisValue.ParameterId = ParameterId
                    AnalysisValue.MethodId = MethodId
                    AnalysisValue.UnitId = UnitId
                    ' New values are created already approved, and only on creation do they take
                    ' the given UnitId.
                    AnalysisValue.Approved = True
                    AnalysisValue.UpdateRow()
                    AnalysisSample.AnalysisValues.Add(AnalysisValue)
                End If
            Next Sample

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region

#End Region

End Class
