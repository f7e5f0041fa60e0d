' Runs the CPT calculation for one point as a fixed sequence of stages. It ensures project CPT
' settings exist, fills point summaries from layers, removes duplicate readings, corrects their
' depths, assigns soil properties, accumulates CPO and the sleeve-shifted fs, then calls Calculate
' on every reading and every summary. Interpretation stages tag readings with layer ids, rebuild
' two sets of strata from runs of equal ids, and add one stratum per applicable acceptance
' criterion, taking its layer id from those two sets. Pushes are walked in TestNo order and
' readings by corrected depth, so CPO and strata run on across pushes. Option Compare Text makes
' the = string tests here case-insensitive.
Option Compare Text

Imports System
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Math
Imports System.Windows.Documents.DocumentStructures
Imports DMPUtilities.ErrorHandling
Imports JupiterUtilities.Grouting
Imports JupiterUtilities.ProjectSettings
Imports LogUtilities
Imports MetaDataUtilities2.MetaDataGlobals
Imports ProjectionUtilities
Imports Utilities.DBNullValue
Imports Utilities.Strings

Partial Public Class Point
    Inherits PointObject

    ''' <summary>
    ''' ParentForm is typed Object, so ProgressBegin, ProgressIncrement, Abort, Msg and ProgressEnd
    ''' are bound at run time. Any object passed must expose them. With Nothing, the calculation
    ''' runs without progress or abort checks.
    ''' </summary>
    Public Sub CalculateCPT(Optional ByVal ParentForm As Object = Nothing)
        ' StartDepth and LastDepth start at 0 and are shared by both strata-building passes
        ' further down.
        Dim StartDepth, LastDepth As Single
        Dim CPODepth As Single
        Dim CPOSum As Double
        ' Strata1 and Strata2 hold the strata built from CPTLayerId and CPTLayerId2. They are also
        ' read by the acceptance-criteria stage to give each new stratum a layer id. Strata3
        ' collects the acceptance strata.
        Dim Strata1 As New List(Of Stratum)
        Dim Strata2 As New List(Of Stratum)
        Dim Strata3 As New List(Of Stratum)
        Dim S As Stratum = Nothing
        Dim L As Layer = Nothing

        Try

            ' A point with no pushes has nothing to calculate. Leaving here also skips the
            ' Finally-only progress handling, because ProgressBegin has not been called yet.
            If Me.CPTPushes.Count = 0 Then
                Exit Sub
            End If

            ' Without project settings, the user may create defaults. These are saved through the
            ' point data set before use; declining ends the calculation.
            If IsNothing(Me.Project.CPTSetting) Then
                If MsgBox("CPT Settings are missing - Add Default Settings?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Me.Project.CPTSetting = New CPTSetting(Me.Project)
                    Me.Project.PointDataSet.Save(Nothing, Nothing)
                Else
                    Exit Sub
                End If
            End If

            ' The point keeps a reference to the project settings object. InitializeExpressions
            ' runs once here, before any reading is calculated.
            Me.CPTSetting = Me.Project.CPTSetting
            Me.CPTSetting.InitializeExpressions()

            If Not IsNothing(ParentForm) Then
                ' The progress range is 0 to 4, matching the stage increments below. Each stage
                ' re-checks Abort and leaves early if it is set.
                ParentForm.ProgressBegin("Calculating CPT:", 0, 4)
                If ParentForm.Abort Then
                    Exit Sub
                End If
            End If

            ' Summaries are generated only when none exist, so existing ones keep their stored
            ' values.
            If Me.PointSummaries.Count = 0 Then
                Me.GeneratePointSummary()
            End If

            For Each PS As PointSummary In Me.PointSummaries
                ' The layer is looked up first in LayerSeriesCalc and only then in LayerSeries. A
                ' summary with an empty LayerId never gets a layer.
                If IsNothing(PS.Layer) AndAlso Not PS.LayerId = Guid.Empty Then
                    PS.Layer = Me.Project.LayerSeriesCalc.Layers.Find(Layer.FindByLayerId(PS.LayerId))
                End If

                If IsNothing(PS.Layer) AndAlso Not PS.LayerId = Guid.Empty Then
                    PS.Layer = Me.Project.LayerSeries.Layers.Find(Layer.FindByLayerId(PS.LayerId))
                End If


                If Not IsNothing(PS.Layer) Then
                    ' Negative SoilTypeId, BDen and UW are treated as unset and taken from the
                    ' layer. Values already set on the summary win over the layer.
                    If PS.SoilTypeId < 0 Then
                        PS.SoilTypeId = PS.Layer.SoilTypeId
                    End If

                    If PS.BDen < 0 Then
                        PS.BDen = PS.Layer.BDen
                    End If

                    If PS.UW < 0 Then
                        PS.UW = PS.Layer.UW
                    End If
                End If
            Next

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Getting Layer Information")
                If ParentForm.Abort Then
                    Exit Sub
                End If
            End If

            ' CPODepth and CPOSum are set once, before the push loop, so the running CPO sum
            ' continues from one push into the next, starting at the point's Top.
            CPODepth = Me.Top
            CPOSum = 0
            For Each P As CPTPush In Me.CPTPushes.OrderBy(Function(PP As CPTPush) PP.TestNo)

                Dim CPTDataList As New List(Of CPTData)
                Dim CPTDataA As CPTData = Nothing
                ' The push's ConeSleeveOffset is scaled by 1/1000 into the depth units used below.
                ' For example, 100 becomes 0.1.
                Dim ConeSleeveOffset As Single = P.ConeSleeveOffset / 1000
                Dim ConeSleeveOffsetFound As Boolean
                ' Walks pairs backwards from the second-to-last index, so removing the later item
                ' of a pair never shifts an index still to be visited. A reading whose depth
                ' (within 0.001), qc and fs (within 0.0001) match the reading before it is deleted
                ' from both the data and the list.
                For Index As Integer = P.CPTData.Count - 2 To 0 Step -1
                    Dim C1 As CPTData = P.CPTData(Index)
                    Dim C2 As CPTData = P.CPTData(Index + 1)
                    If Abs(C2.Depth - C1.Depth) < 0.001 Then
                        If Abs(C2.qc - C1.qc) < 0.0001 Then
                            If Abs(C2.fs - C1.fs) < 0.0001 Then
                                C2.Delete()
                                P.CPTData.Remove(C2)
                            End If
                        End If
                    End If
                Next

                For Each C As CPTData In P.CPTData
                    ' DepthC is the recorded depth plus the push offset. All later ordering, CPO
                    ' and strata use DepthC.
                    C.DepthC = C.Depth + P.Offset
                Next

                If P.CPTData.Count > 0 Then
                    Dim FirstDepth As Single = P.CPTData(0).DepthC
                    Dim LastDepth_CPT = P.CPTData(P.CPTData.Count - 1).DepthC
                    ' Values below -900 mean Depth1 or Depth2 is unset. They are filled from the
                    ' first and last readings in list order, and the row is written back only when
                    ' something changed.
                    If P.Depth1 < -900 Or P.Depth2 < -900 Then
                        If P.Depth1 < -900 Then
                            P.Depth1 = FirstDepth
                        End If
                        If P.Depth2 < -900 Then
                            P.Depth2 = LastDepth_CPT
                        End If
                        P.UpdateRow()
                    End If
                End If


                For Each C As CPTData In P.CPTData.OrderBy(Function(CC As CPTData) CC.DepthC)
                    ' Each reading is cleared and given a fresh CPTSetting before its properties
                    ' are resolved from the summary that covers its corrected depth.
                    C.Clear(False)
                    C.CPTSetting = New CPTSetting
                    Dim PS As PointSummary = Me.GetPointSummary(C.DepthC)
                    ' No covering summary: unset (negative) values come from the point's settings,
                    ' and the reading is not attached to any summary.
                    If IsNothing(PS) Then
                        If C.SoilTypeId < 0 Then
                            C.SoilTypeId = Me.CPTSetting.SoilTypeId
                        End If
                        If C.BDen < 0 Then
                            C.BDen = Me.CPTSetting.BDen
                        End If
                        If C.UW < 0 Then
                            C.UW = Me.CPTSetting.UW
                        End If
                        C.CPTSetting.CloneInert(Me.Project.CPTSetting)
                    ElseIf IsNothing(PS.Layer) Then
                        If C.SoilTypeId < 0 Then
                            C.SoilTypeId = nz(PS.SoilTypeId, Me.CPTSetting.SoilTypeId, -999)
                        End If
                        If C.BDen < 0 Then
                            C.BDen = nz(PS.BDen, Me.CPTSetting.BDen, -999)
                        End If
                        If C.UW < 0 Then
                            C.UW = nz(PS.UW, Me.CPTSetting.UW, -999)
                        End If
                        C.CPTSetting.CloneInert(Me.Project.CPTSetting)
                        If C.Active Then
                            PS.CPTData.Add(C)
                        End If
                    Else
                        ' Summary with a layer: unlike the other two branches, these values are
                        ' assigned whether or not the reading already had them. nz is nested, with
                        ' the summary value first and the layer value and settings value inside.
                        ' The layer is also passed to CloneInert.
                        C.LayerIdC = PS.LayerId
                        C.SoilTypeId = nz(PS.SoilTypeId, nz(PS.Layer.SoilTypeId, Me.CPTSetting.SoilTypeId, -999), -999)
                        C.BDen = nz(PS.BDen, nz(PS.Layer.BDen, Me.CPTSetting.BDen, -999), -999)
                        C.UW = nz(PS.UW, nz(PS.Layer.UW, Me.CPTSetting.UW, -999), -999)
                        C.CPTSetting.CloneInert(Me.Project.CPTSetting, PS.Layer)
                        If C.Active Then
                            PS.CPTData.Add(C)
                        End If
                    End If

                    ' Whichever of BDen or UW is missing is derived from the other by a factor of
                    ' 10. For example, BDen 1.9 gives UW 19, and UW 18 gives BDen 1.8.
                    If C.BDen > 0 And C.UW < 0 Then
                        C.UW = C.BDen * 10
                    End If
                    If C.BDen < 0 And C.UW > 0 Then
                        C.BDen = C.UW / 10
                    End If
                    ' CPO adds depth step times UW, and only readings with UW > 0 advance
                    ' CPODepth. Example: Top 0, UW 18 at 1.0 and UW 19 at 2.0 give CPO 18 and then
                    ' 18 + 1.0 × 19 = 37.
                    If C.UW > 0 Then
                        CPOSum += (C.DepthC - CPODepth) * C.UW
                        C.CPO = CPOSum
                        CPODepth = C.DepthC
                    End If

                    ' Each new reading's fs is written as fsa onto an earlier reading about one
                    ' offset shallower. CPTDataList keeps only recent readings. Scanning deepest
                    ' first, the first entry with DepthC ≤ C.DepthC − offset + 0.005 gets fsa.
                    ' Example: offset 0.1 and C at 2.00 give a limit of 1.905, so a reading at
                    ' 1.90 receives C.fs.
                    If ConeSleeveOffset > 0 Then
                        ConeSleeveOffsetFound = False
                        CPTDataList.Add(C)
                        For Each CD As CPTData In CPTDataList.OrderByDescending(Function(CL As CPTData) CL.DepthC)
                            If CD.DepthC <= C.DepthC - ConeSleeveOffset + 0.005 Then
                                CD.fsa = C.fs
                                ConeSleeveOffsetFound = True
                                Exit For
                            Else
                                CPTDataA = CD
                            End If
                        Next

                        ' When no entry is shallow enough, CPTDataA holds the last entry rejected
                        ' in the scan and receives fs instead. CPTDataA is not cleared between
                        ' readings of the same push.
                        If Not ConeSleeveOffsetFound Then
                            If Not IsNothing(CPTDataA) Then
                                CPTDataA.fsa = C.fs
                            End If
                        End If
' Entries shallower than C.DepthC − offset − 0.05 are pruned (below 1.85 in the example above).
' Removing an item inside For Each invalidates the enumerator, so the loop restarts after every
' removal.
RemoveIt:
                        For Each CD As CPTData In CPTDataList
                            If CD.DepthC < C.DepthC - ConeSleeveOffset - 0.05 Then
                                CPTDataList.Remove(CD)
                                GoTo RemoveIt
                            End If
                        Next
                    End If
                Next
            Next

            If Not IsNothing(ParentForm) Then
                ParentForm.ProgressIncrement("Calculating Values")
                If ParentForm.Abort Then
                    Exit Sub
                End If
            End If

            ' Second pass: runs after all readings of all pushes have their properties and CPO, so
            ' Calculate sees complete values.
            For Each P As CPTPush In Me.CPTPushes.OrderBy(Function(PP As CPTPush) PP.TestNo)
                Dim LayerId As Guid = Guid.Empty
                If Not IsNothing(P.CPTCone) Then
                    Dim CA As CPTCone = P.CPTCone
                    ' Push cone values that are zero or negative are filled from the assigned
                    ' cone, but only when the cone's own value is positive.
                    If P.ConeAreaRatio <= 0 AndAlso CA.ConeAreaRatio > 0 Then P.ConeArea = CA.ConeArea
                    If P.ConeAreaRatio <= 0 AndAlso CA.ConeAreaRatio > 0 Then P.ConeAreaRatio = CA.ConeAreaRatio
                    If P.SleeveAreaRatio <= 0 AndAlso CA.SleeveAreaRatio > 0 Then P.SleeveAreaRatio = CA.SleeveAreaRatio
                    If P.ConeSleeveOffset <= 0 AndAlso CA.ConeSleeveOffset > 0 Then P.ConeSleeveOffset = CA.ConeSleeveOffset
                End If

                For Each C As CPTData In P.CPTData.OrderBy(Function(CC As CPTData) CC.DepthC)
                    ' Settings are re-cloned only when LayerIdC changes from the previous reading.
                    ' LayerId starts as Guid.Empty, so leading readings without a layer keep the
                    ' setting cloned in the first pass.
                    If C.LayerIdC <> LayerId Then
                        L = Me.Project.LayerSeriesCalc.Layers.Find(Layer.FindByLayerId(C.LayerIdC))
                        If IsNothing(L) Then
                            C.CPTSetting.CloneInert(Me.Project.CPTSetting)
                        Else
                            C.CPTSetting.CloneInert(Me.Project.CPTSetting, L)
                        End If
                        LayerId = C.LayerIdC
                    End If
                    C.Calculate()
                Next
            Next

            ' Summaries are calculated after their readings, since each summary's CPTData list was
            ' filled in the first pass.
            For Each PS As PointSummary In Me.PointSummaries
                PS.Calculate()
            Next

            If IsNothing(Me.CPTSetting) Then Exit Sub
            If Me.CPTSetting.CPTInterpretationId1 <> Guid.Empty Then
                If Not IsNothing(ParentForm) Then
                    ParentForm.ProgressIncrement("Assigning CPT Interpretation Layers 1.")
                    If ParentForm.Abort Then
                        Exit Sub
                    End If
                End If

                ' Interpretation 1 tags each active reading with a layer id. GetLayerId gets the
                ' reading's DataRow.
                Dim MyCPTInterpretation As New CPTInterpretation(Me.ConnectData, Me.CPTSetting.CPTInterpretationId1)

                ' The interpretation needs a non-empty ColumnExpr1, and both column names must
                ' exist in CPTDataTab. Otherwise the whole calculation stops here, and strata and
                ' acceptance criteria are not rebuilt.
                If MyCPTInterpretation.ColumnExpr1 = "" Or Not Me.PointDataSet.CPTDataTab.Columns.Contains(MyCPTInterpretation.ColumnExpr1) _
                        Or Not Me.PointDataSet.CPTDataTab.Columns.Contains(MyCPTInterpretation.ColumnExpr2) Then
                    MsgBox("Error in CPT Project Settings", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                For Each P As CPTPush In Me.CPTPushes.OrderBy(Function(PP As CPTPush) PP.TestNo)
                    For Each C As CPTData In P.CPTData
                        If C.Active Then
                            C.CPTLayerId = MyCPTInterpretation.GetLayerId(C.DataRow)
                            ' The id is stored both on the object and in the data row's CPTLayerId
                            ' column.
                            C.DataRow("CPTLayerId") = C.CPTLayerId
                        End If
                    Next
                Next

            End If

            ' Same procedure as interpretation 1, but it writes CPTLayerId2 and can run even when
            ' interpretation 1 is not set.
            If Me.CPTSetting.CPTInterpretationId2 <> Guid.Empty Then
                If Not IsNothing(ParentForm) Then
                    ParentForm.ProgressIncrement("Assigning CPT Interpretation Layers 2.")
                    If ParentForm.Abort Then
                        Exit Sub
                    End If
                End If

                Dim MyCPTInterpretation As New CPTInterpretation(Me.ConnectData, Me.CPTSetting.CPTInterpretationId2)

                If MyCPTInterpretation.ColumnExpr1 = "" Or Not Me.PointDataSet.CPTDataTab.Columns.Contains(MyCPTInterpretation.ColumnExpr1) _
                        Or Not Me.PointDataSet.CPTDataTab.Columns.Contains(MyCPTInterpretation.ColumnExpr2) Then
                    MsgBox("Error in CPT Project Settings", MsgBoxStyle.Critical)
                    Exit Sub
                End If

                For Each P As CPTPush In Me.CPTPushes.OrderBy(Function(PP As CPTPush) PP.TestNo)
                    For Each C As CPTData In P.CPTData
                        If C.Active Then
                            C.CPTLayerId2 = MyCPTInterpretation.GetLayerId(C.DataRow)
                            C.DataRow("CPTLayerId2") = C.CPTLayerId2
                        End If
                    Next
                Next
            End If

            Dim LayerIdValue As Guid = Guid.Empty

' Existing strata of interpretation 1 are removed before rebuilding. The restart after each
' removal keeps the For Each enumerator valid.
StartOver:

            For Each S In Me.Strata
                If S.Interpretation = Me.Project.CPTSetting.Interpretation1 Then
                    S.Delete()
                    Me.Strata.Remove(S)
                    GoTo StartOver
                End If
            Next

            ' Active readings of active pushes are grouped into strata by runs of equal
            ' CPTLayerId. A jump in depth larger than MaxInterpolationLength closes the current
            ' run, and so does a change of id. Runs with Guid.Empty produce no stratum.
            For Each P As CPTPush In Me.CPTPushes.OrderBy(Function(PP As CPTPush) PP.TestNo)
                If P.Active Then
                    For Each CD As CPTData In P.CPTData.OrderBy(Function(CPTData As CPTData) CPTData.DepthC)
                        If CD.Active Then
                            If CD.DepthC - LastDepth > Me.Project.CPTSetting.MaxInterpolationLength Then
                                If Not LayerIdValue = Guid.Empty Then
                                    Strata1.Add(New Stratum(Me, Me.CPTSetting.Interpretation1, StartDepth, LastDepth, LayerIdValue, 1))
                                End If
                                StartDepth = CD.DepthC
                                LayerIdValue = CD.CPTLayerId
                            End If
                            ' LastDepth is updated before the id test, so a stratum closed by an
                            ' id change ends at the first reading of the next layer. Example:
                            ' layer A at 1.0 and 1.1, then B at 1.2, gives A from 1.0 to 1.2 and B
                            ' starting at 1.2.
                            LastDepth = CD.DepthC
                            If CD.CPTLayerId <> LayerIdValue Then
                                If Not LayerIdValue = Guid.Empty Then
                                    Strata1.Add(New Stratum(Me, Me.CPTSetting.Interpretation1, StartDepth, LastDepth, LayerIdValue, 1))
                                End If
                                StartDepth = CD.DepthC
                                LayerIdValue = CD.CPTLayerId
                            End If
                        End If
                    Next
                End If
            Next

            ' The run still open after the last reading is closed here.
            If Not LayerIdValue = Guid.Empty Then Strata1.Add(New Stratum(Me, Me.CPTSetting.Interpretation1, StartDepth, LastDepth, LayerIdValue, 1))
            ' After interpolation, strata whose Interpolate value is 2 are deleted and the rest
            ' are written back. Compression with MinInterpolationLength follows.
            Me.StrataInterpolate(Strata1, Me.CPTSetting.MaxInterpolationLength)

StartOver1:

            For Each S In Strata1
                If S.Interpolate = 2 Then
                    S.Delete()
                    Strata1.Remove(S)
                    GoTo StartOver1
                Else
                    S.UpdateRow()
                End If
            Next

            Me.StrataCompress(Strata1, Me.CPTSetting.MinInterpolationLength)

            ' Only LayerIdValue is reset for the second pass; StartDepth and LastDepth carry over
            ' from the first.
            LayerIdValue = Guid.Empty

StartOver2:

            For Each S In Me.Strata
                If S.Interpretation = Me.CPTSetting.Interpretation2 Then
                    S.Delete()
                    Me.Strata.Remove(S)
                    GoTo StartOver2
                End If
            Next

            ' Same grouping as for interpretation 1, but on CPTLayerId2 into Strata2.
            For Each P As CPTPush In Me.CPTPushes.OrderBy(Function(PP As CPTPush) PP.TestNo)
                If P.Active Then
                    For Each CD As CPTData In P.CPTData.OrderBy(Function(CPTData As CPTData) CPTData.DepthC)
                        If CD.Active Then
                            If CD.DepthC - LastDepth > Me.CPTSetting.MaxInterpolationLength Then
                                Strata2.Add(New Stratum(Me, Me.CPTSetting.Interpretation2, StartDepth, LastDepth, LayerIdValue, 1))
                                StartDepth = CD.DepthC
                                LayerIdValue = CD.CPTLayerId2
                            End If
                            LastDepth = CD.DepthC
                            If CD.CPTLayerId2 <> LayerIdValue Then
                                If Not LayerIdValue = Guid.Empty Then
                                    Strata2.Add(New Stratum(Me, Me.CPTSetting.Interpretation2, StartDepth, LastDepth, LayerIdValue, 1))
                                End If
                                StartDepth = CD.DepthC
                                LayerIdValue = CD.CPTLayerId2
                            End If
                        End If
                    Next
                End If
            Next

            If Not LayerIdValue = Guid.Empty Then Strata2.Add(New Stratum(Me, Me.CPTSetting.Interpretation2, StartDepth, LastDepth, LayerIdValue, 1))
            Me.StrataInterpolate(Strata2, Me.CPTSetting.MaxInterpolationLength)

StartOver3:

            For Each S In Strata2
                If S.Interpolate = 2 Then
                    S.Delete()
                    Strata2.Remove(S)
                    GoTo StartOver3
                Else
                    S.UpdateRow()
                End If
            Next

            Me.StrataCompress(Strata2, Me.CPTSetting.MinInterpolationLength)

            ' Criteria are handled in LayerNo order. Each one that applies replaces its earlier
            ' stratum of the same interpretation and LayerNo.
            For Each CPTAcceptanceCriterion As CPTAcceptanceCriterion In Me.Project.CPTAcceptanceCriteria.OrderBy(Function(C As CPTAcceptanceCriterion) C.LayerNo)
                Dim Apply As Boolean = False
                Dim ReportLine As String
                ' A criterion applies if it is active and one of these holds: both stations are
                ' set and the point's station lies in [Station1, Station2); its AreaId matches the
                ' point's area; or it sets neither stations nor area, so it applies everywhere. A
                ' point at station 200 is outside 100–200.
                If Not CPTAcceptanceCriterion.Active Then
                    Apply = False
                ElseIf CPTAcceptanceCriterion.Station1 <> -999 AndAlso CPTAcceptanceCriterion.Station2 <> -999 AndAlso Not Me.Station = -999 _
                        AndAlso Me.Station >= CPTAcceptanceCriterion.Station1 AndAlso Me.Station < CPTAcceptanceCriterion.Station2 Then
                    Apply = True
                ElseIf Not CPTAcceptanceCriterion.AreaId = Guid.Empty AndAlso CPTAcceptanceCriterion.AreaId = Me.AreaId Then
                    Apply = True
                ElseIf CPTAcceptanceCriterion.Station1 = -999 AndAlso CPTAcceptanceCriterion.Station2 = -999 AndAlso CPTAcceptanceCriterion.AreaId = Guid.Empty Then
                    Apply = True
                End If

                If Apply Then

                    ReportLine = ""

                    ' The report text uses the first threshold that is set, in the order qcMin,
                    ' qtMin, qcMovAMin. With none set, it stays empty.
                    If Not CPTAcceptanceCriterion.qcMin = -999 Then
                        ReportLine = CPTAcceptanceCriterion.LayerName + ": qc >= " + CPTAcceptanceCriterion.qcMin.ToString("0.00")
                    ElseIf Not CPTAcceptanceCriterion.qtMin = -999 Then
                        ReportLine = CPTAcceptanceCriterion.LayerName + ": qt >= " + CPTAcceptanceCriterion.qtMin.ToString("0.00")
                    ElseIf Not CPTAcceptanceCriterion.qcMovAMin = -999.0 Then
                        ReportLine = CPTAcceptanceCriterion.LayerName + ": qc MovA >= " + CPTAcceptanceCriterion.qcMovAMin.ToString("0.00")
                    End If

r:                  For Each S In Me.Strata
                        If S.Interpretation = CPTAcceptanceCriterion.Interpretation Then
                            If S.LayerNo = CPTAcceptanceCriterion.LayerNo Then
                                S.Delete()
                                Me.Strata.Remove(S)
                                GoTo r
                            End If
                        End If
                    Next

                    Dim StartDepth1 As Single = 0
                    Dim DD1 As Single
                    ' StartDepth1 is the corrected depth of the first active reading (push order,
                    ' then depth) with qc ≥ qcStart. With no such reading, it stays 0.
                    If CPTAcceptanceCriterion.qcStart > -1 Then
                        For Each P As CPTPush In Me.CPTPushes.OrderBy(Function(PP As CPTPush) PP.TestNo)
                            For Each CD As CPTData In P.CPTData.OrderBy(Function(CDD As CPTData) CDD.DepthC)
                                If CD.Active Then
                                    If CD.qc >= CPTAcceptanceCriterion.qcStart Then
                                        StartDepth1 = CD.DepthC
                                        GoTo StartEnd
                                    End If
                                End If
                            Next
                        Next
StartEnd:
                    End If

                    Dim MovADepth1 As Single = -999
                    Dim MovADepth2 As Single = -999
                    Dim MovADepth3 As Single = -999
                    Dim FirstOccurrenceFound As Boolean = False
                    ' With FirstOccurrence set, the search stops at the first active reading that
                    ' meets any set threshold. Thresholds of -999 are skipped.
                    For Each P As CPTPush In Me.CPTPushes.OrderBy(Function(PP As CPTPush) PP.TestNo)
                        For Each CD As CPTData In P.CPTData.OrderBy(Function(CDD As CPTData) CDD.DepthC)
                            If CD.Active Then
                                If CPTAcceptanceCriterion.FirstOccurrence Then
                                    If Not CPTAcceptanceCriterion.qcMin = -999 Then
                                        If CD.qc >= CPTAcceptanceCriterion.qcMin Then
                                            MovADepth1 = CD.DepthC
                                            FirstOccurrenceFound = True
                                            GoTo LayerEnd
                                        End If
                                    End If
                                    If Not CPTAcceptanceCriterion.qtMin = -999 Then
                                        If CD.qt >= CPTAcceptanceCriterion.qtMin Then
                                            MovADepth1 = CD.DepthC
                                            FirstOccurrenceFound = True
                                            GoTo LayerEnd
                                        End If
                                    End If
                                    If Not CPTAcceptanceCriterion.qcMovAMin = -999 Then
                                        If CD.qc >= CPTAcceptanceCriterion.qcMovAMin Then
                                            MovADepth1 = CD.DepthC
                                            MovADepth2 = CD.DepthC - CPTAcceptanceCriterion.qcMovAInterval / 2
                                            MovADepth3 = CD.DepthC + CPTAcceptanceCriterion.qcMovAInterval / 2
                                            If MovADepth2 < 0 Then MovADepth2 = 0
                                            FirstOccurrenceFound = True
                                            GoTo LayerEnd
                                        End If
                                    End If
                                Else
                                    ' Otherwise, every active reading is examined. A failing
                                    ' reading clears MovADepth1, and a passing one starts a run
                                    ' only when none is open. The run must therefore last to the
                                    ' deepest reading. Example: qcMin 10 with qc 12, 8, 11, 15 at
                                    ' 1.0, 1.5, 2.0, 2.5 gives 2.0.
                                    If Not CPTAcceptanceCriterion.qcMin = -999 Then
                                        If CD.qc < CPTAcceptanceCriterion.qcMin Then
                                            FirstOccurrenceFound = False
                                            MovADepth1 = -999
                                            ' Continue For skips the remaining threshold checks
                                            ' for this reading once one threshold has failed.
                                            Continue For
                                        Else
                                            If MovADepth1 = -999 Then
                                                FirstOccurrenceFound = True
                                                MovADepth1 = CD.DepthC
                                            End If
                                        End If
                                    End If
                                    If Not CPTAcceptanceCriterion.qtMin = -999 Then
                                        If CD.qt < CPTAcceptanceCriterion.qtMin Then
                                            FirstOccurrenceFound = False
                                            MovADepth1 = -999
                                            Continue For
                                        Else
                                            If MovADepth1 = -999 Then
                                                FirstOccurrenceFound = True
                                                MovADepth1 = CD.DepthC
                                            End If
                                        End If
                                    End If
                                    If Not CPTAcceptanceCriterion.qcMovAMin = -999 Then
                                        If CD.qc < CPTAcceptanceCriterion.qcMovAMin Then
                                            FirstOccurrenceFound = False
                                            MovADepth1 = -999
                                        Else
                                            If MovADepth1 = -999 Then
                                                FirstOccurrenceFound = True
                                                MovADepth1 = CD.DepthC
                                                ' For the moving-average threshold, MovADepth2 lies
                                                ' half of qcMovAInterval above the run start and is
                                                ' clamped at 0.
                                                MovADepth2 = CD.DepthC - CPTAcceptanceCriterion.qcMovAInterval / 2
                                                MovADepth3 = CD.DepthC + CPTAcceptanceCriterion.qcMovAInterval / 2
                                                If MovADepth2 < 0 Then MovADepth2 = 0
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    Next
LayerEnd:
                    ' In the run mode, FirstOccurrenceFound is True here only if the deepest
                    ' active reading left a run open.
                    If FirstOccurrenceFound Then
                        If MovADepth1 > -900 Then
                            DD1 = MovADepth1 - StartDepth1
                            If DD1 < 0 Then DD1 = 0
                            Dim StratumNew As Stratum
                            ' The new stratum starts at MovADepth2 when it was set, otherwise at
                            ' MovADepth1. DD1 is the distance from StartDepth1, clamped at 0.
                            ' Example: StartDepth1 1.2, MovADepth1 3.0 and interval 0.5 give 2.75
                            ' and 1.55 [m].
                            If Not MovADepth2 = -999 Then
                                DD1 = MovADepth2 - StartDepth1
                                If DD1 < 0 Then DD1 = 0
                                StratumNew = New Stratum(Me, CPTAcceptanceCriterion.Interpretation, MovADepth2, -999, -999, CPTAcceptanceCriterion.LayerNo, CPTAcceptanceCriterion.LayerName, ReportLine + ": " + DD1.ToString("0.00") + " [m]")
                                StratumNew.CriteriaId = CPTAcceptanceCriterion.CriteriaId
                                StratumNew.UpdateRow()
                            Else
                                DD1 = MovADepth1 - StartDepth1
                                If DD1 < 0 Then DD1 = 0
                                StratumNew = New Stratum(Me, CPTAcceptanceCriterion.Interpretation, MovADepth1, -999, -999, CPTAcceptanceCriterion.LayerNo, CPTAcceptanceCriterion.LayerName, ReportLine + ": " + DD1.ToString("0.00") + " [m]")
                                StratumNew.CriteriaId = CPTAcceptanceCriterion.CriteriaId
                                StratumNew.UpdateRow()
                            End If

                            ' The layer id comes from the Strata1 stratum containing MovADepth1 in
                            ' [Depth1, Depth2). A matching Strata2 stratum then overwrites it.
                            For Each S In Strata1
                                If MovADepth1 >= S.Depth1 And MovADepth1 < S.Depth2 Then
                                    StratumNew.LayerId = S.LayerId
                                    StratumNew.UpdateRow()
                                    Exit For
                                End If
                            Next
                            For Each S In Strata2
                                If MovADepth1 >= S.Depth1 And MovADepth1 < S.Depth2 Then
                                    StratumNew.LayerId = S.LayerId
                                    StratumNew.UpdateRow()
                                    Exit For
                                End If
                            Next

                            Strata3.Add(StratumNew)
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            ' Exceptions are shown in a message box and not rethrown, so callers cannot tell a
            ' failed calculation from a finished one.
            MsgBox(ex.ToString)
        Finally
            ' Runs on every exit, including aborts and early returns after ProgressBegin, so the
            ' progress display is always closed.
            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.Text = "Finished ..."
                ParentForm.ProgressEnd()
            End If
        End Try
    End Sub

End Class
