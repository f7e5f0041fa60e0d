' Provides CPT data maintenance for a Point as part of a partial class. FilterCPT recomputes
' corrected depths for each active push, builds per-depth filter settings from the project
' CPTSetting and the layer at that depth, and deactivates readings that fail missing-value, bound,
' depth-window or increment checks. ActivateAllCPT undoes those deactivations, and SplitCPT
' reassigns readings to pushes by depth range. The methods share the CPTPushes collection and each
' reading's DepthC, Active and FilterText values, and they write changes back through UpdateRow or
' the DataRow. An optional late-bound ParentForm receives progress messages.
Imports JupiterUtilities, JupiterUtilities.DataTable
Imports ProjectionUtilities.Graphics
Imports System.Xml.Serialization
Imports System.Math, DBUtilities
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Interaction
Imports Microsoft.VisualBasic.Strings
Imports System.Data.OleDb
Imports System.Collections.ObjectModel, Utilities
Imports System.Collections.Concurrent
Imports LogUtilities
Imports MetadataUtilities
Imports SystemUtilities



Partial Public Class Point
    Inherits PointObject



#Region " Point Properties"

    Public Sub FilterCPT(Optional ByVal ParentForm As Object = Nothing)
        ' Removes CPT points that have unrealistic values

        Try
            ' With no pushes there is nothing to filter. The Finally block still runs on this Exit
            ' Sub, so a supplied ParentForm gets "Finished ...".
            If CPTPushes.Count = 0 Then Exit Sub

            ' Filtering needs project settings to clone. Accepting the prompt creates defaults and
            ' saves the dataset, and declining stops the whole filter.
            If IsNothing(Me.Project.CPTSetting) Then
                If MsgBox("CPT Settings are missing - Add Default Settings?", vbYesNo) = vbYes Then
                    Me.Project.CPTSetting = New CPTSetting(Me.Project)
                    Me.Project.PointDataSet.Save(Nothing, Nothing)
                Else
                    Exit Sub
                End If
            End If

            ' ParentForm is typed Object, so Message and Abort are resolved at run time. Abort is
            ' checked only once, before any push is processed.
            If Not IsNothing(ParentForm) Then
                ParentForm.Message("Filtering CPT")
                If ParentForm.Abort Then Exit Sub
            End If

            ' Summaries are generated only when none exist, because GetPointSummary below looks up
            ' the summary for each reading's depth.
            If PointSummaries.Count = 0 Then
                GeneratePointSummary()
            End If

            ' Resolves each summary's Layer from its LayerId so the settings clone below can use
            ' layer-specific values. Summaries with an empty LayerId keep no layer.
            For Each PointSummary In PointSummaries
                If IsNothing(PointSummary.Layer) Then
                    If Not PointSummary.LayerId = Guid.Empty Then
                        PointSummary.Layer = Me.Project.LayerSeriesCalc.Layers.Find(Layer.FindByLayerId(PointSummary.LayerId))
                    End If
                End If
            Next


            Dim PreviousTest As CPTPush = Nothing
            For Each Test In From CPTPush In Me.CPTPushes Order By CPTPush.TestNo
                Dim TopDepth, BottomDepth As Single
                If Test.Active Then
                    If Test.CPTData.Count > 0 Then
                        ' Setup Data Array
                        For Each CPTData In Test.CPTData
                            ' Corrected depth is the recorded depth plus the push offset, so Depth
                            ' 2.5 with Offset 0.3 gives DepthC 2.8.
                            CPTData.DepthC = CPTData.Depth + Test.Offset
                        Next

                        ' Top and bottom are taken from the first and last items in stored order,
                        ' not after sorting by DepthC.
                        TopDepth = Test.CPTData.Item(0).DepthC
                        BottomDepth = Test.CPTData.Item(Test.CPTData.Count - 1).DepthC

                        ' A Depth1 or Depth2 below -900 marks an unset value. It is replaced with
                        ' the data's top or bottom depth and saved.
                        If Test.Depth1 < -900 Or Test.Depth2 < -900 Then
                            If Test.Depth1 < -900 Then Test.Depth1 = TopDepth
                            If Test.Depth2 < -900 Then Test.Depth2 = BottomDepth
                            Test.UpdateRow()
                        End If

                        ' The visible range starts at Depth1 and is widened at the end of the loop
                        ' by each reading that stays active.
                        Test.VDepth1 = Test.Depth1
                        Test.VDepth2 = Test.Depth1

                        Dim OldCPTData As CPTData = Nothing
                        ' Readings are visited in order of corrected depth, so the increment check
                        ' always compares against a shallower reading.
                        For Each NewData In From C In Test.CPTData Order By C.DepthC

                            ' Resets the filter text and qInc so values from an earlier run do not
                            ' remain. Active is never set back to True here, so a reading
                            ' deactivated earlier stays inactive until ActivateAllCPT runs.
                            NewData.FilterText = ""
                            NewData.qInc = -999
                            Dim PointSummary = Me.GetPointSummary(NewData.DepthC)
                            ' Each reading gets its own settings. They come from the project
                            ' settings alone unless a summary with a layer covers that depth, in
                            ' which case the layer is passed in and LayerIdC is recorded.
                            NewData.CPTSetting = New CPTSetting
                            If IsNothing(PointSummary) Then
                                NewData.CPTSetting.CloneInert(Me.Project.CPTSetting)
                            Else
                                If IsNothing(PointSummary.Layer) Then
                                    NewData.CPTSetting.CloneInert(Me.Project.CPTSetting)
                                Else
                                    NewData.LayerIdC = PointSummary.LayerId
                                    NewData.CPTSetting.CloneInert(Me.Project.CPTSetting, PointSummary.Layer)
                                End If
                            End If

                            ' Checks run in sequence and each failure overwrites FilterText, so
                            ' the last failing check's text is the one kept.
                            If NewData.CPTSetting.SkipMissingqc Then
                                If NewData.qc < 0 Then
                                    NewData.FilterText = "Missing qc"
                                    NewData.Active = False
                                End If
                            End If

                            If NewData.CPTSetting.SkipMissingfs Then
                                If NewData.fs < -0.001 Then
                                    NewData.FilterText = "Missing fs"
                                    NewData.Active = False
                                End If
                            End If

                            If NewData.CPTSetting.SkipMissingu2 Then
                                If NewData.u2 < -10 Then ' pore pressures can be low!
                                    NewData.FilterText = "Missing u2"
                                    NewData.Active = False
                                End If
                            End If

                            ' A negative qcMin or qcMax switches that bound off.
                            If NewData.CPTSetting.qcMin >= 0 Then
                                If NewData.qc < NewData.CPTSetting.qcMin Then
                                    NewData.FilterText = "qc outside bounds"
                                    NewData.Active = False
                                End If
                            End If

                            If NewData.CPTSetting.qcMax >= 0 Then
                                If NewData.qc > NewData.CPTSetting.qcMax Then
                                    NewData.FilterText = "qc outside bounds"
                                    NewData.Active = False
                                End If
                            End If


                            ' With TopDepth 0.5 and SkipTop 0.2, readings shallower than 0.7 are
                            ' deactivated. SkipBottom works the same way up from BottomDepth.
                            If NewData.CPTSetting.SkipTop > 0 Then
                                If NewData.DepthC < (TopDepth + NewData.CPTSetting.SkipTop) Then
                                    NewData.FilterText = "Above top limit"
                                    NewData.Active = False
                                End If
                            End If

                            If NewData.CPTSetting.SkipBottom > 0 Then
                                If NewData.DepthC > (BottomDepth - NewData.CPTSetting.SkipBottom) Then
                                    NewData.FilterText = "Below bottom limit"
                                    NewData.Active = False
                                End If
                            End If

                            ' ADepth1 and ADepth2 switch on only when positive, limiting readings
                            ' to that depth window.
                            If Test.ADepth1 > 0 Then
                                If NewData.DepthC < (Test.ADepth1) Then
                                    NewData.FilterText = "Outside push"
                                    NewData.Active = False
                                End If
                            End If
                            If Test.ADepth2 > 0 Then
                                If NewData.DepthC > (Test.ADepth2) Then
                                    NewData.FilterText = "Outside push"
                                    NewData.Active = False
                                End If
                            End If

                            ' The first reading, and any reading with no earlier active reading,
                            ' gets no increment check and keeps qInc at -999.
                            If Not IsNothing(OldCPTData) Then
                                ' OldCPTData advances only past active readings, so the increment
                                ' is measured from the last reading that passed. An equal or
                                ' smaller depth is rejected as a depth error.
                                Dim Inc As Single = NewData.DepthC - OldCPTData.DepthC
                                If Inc <= 0 Then
                                    NewData.qInc = -999
                                    NewData.FilterText = "Depth error"
                                    NewData.Active = False
                                Else
                                    ' qInc is the change in the chosen q value divided by the
                                    ' depth step, rounded to 2 places. A change of 0.5 over a step
                                    ' of 0.02 gives 25.00, which fails when qcMaxInc is set below
                                    ' 25.
                                    NewData.qInc = Round((nz(NewData.qNet, NewData.qc, -999) - nz(OldCPTData.qNet, OldCPTData.qc, -999)) / Inc, 2)
                                    If NewData.CPTSetting.qcMaxInc > 0 Then
                                        If Abs(NewData.qInc) > NewData.CPTSetting.qcMaxInc Then
                                            NewData.FilterText = "q MaxInc. exceeded"
                                            NewData.Active = False
                                        End If
                                    End If
                                End If

                            End If

                            If NewData.Active Then
                                If NewData.DepthC < Test.VDepth1 Then Test.VDepth1 = NewData.DepthC
                                If NewData.DepthC > Test.VDepth2 Then Test.VDepth2 = NewData.DepthC

                                OldCPTData = NewData
                            End If

                            ' Every reading is written back, active or not, so its filter text,
                            ' qInc and settings link are stored.
                            NewData.UpdateRow()


                        Next

                        PreviousTest = Test

                    End If
                End If
            Next

            ' Called once, after all pushes have been filtered.
            UpdateBottom(False)

        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so callers cannot tell that the
            ' filter stopped partway.
            MsgBox(ex.ToString)
        Finally
            If Not IsNothing(ParentForm) Then ParentForm.Message("Finished ...")
        End Try

    End Sub

    Public Sub ActivateAllCPT(Optional ByVal ParentForm As Object = Nothing)
        Try

            For Each CPTPush In Me.CPTPushes
                ' Only readings in active pushes are re-enabled, and only rows that actually
                ' change are written back.
                If CPTPush.Active Then
                    For Each CPTData In CPTPush.CPTData
                        If Not CPTData.Active Then
                            CPTData.Active = True
                            CPTData.FilterText = ""
                            CPTData.UpdateRow()
                        End If

                    Next
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If Not IsNothing(ParentForm) Then
                ' The Finally block uses Msg.Text and ProgressEnd on ParentForm, unlike FilterCPT,
                ' which calls Message.
                ParentForm.Msg.Text = "Finished ..."
                ParentForm.ProgressEnd()
            End If
        End Try
    End Sub

    Public Sub SplitCPT(Optional ByVal ParentForm As Object = Nothing)

        Try

            For Each CPTPush In Me.CPTPushes
                ' Only pushes with both depths non-negative claim readings. Each claims every
                ' reading of every push whose DepthC falls within Depth1 to Depth2 inclusive.
                If CPTPush.Depth1 >= 0 And CPTPush.Depth2 >= 0 Then
                    For Each CPTPush2 In Me.CPTPushes
                        For Each CPTData In CPTPush2.CPTData
                            ' DepthC is set by FilterCPT, so that method should run first for
                            ' these ranges to match current offsets. Where ranges overlap, the
                            ' push visited last wins.
                            If CPTData.DepthC >= CPTPush.Depth1 And CPTData.DepthC <= CPTPush.Depth2 Then
                                CPTData.TestId = CPTPush.TestId
                                ' The TestId is written to both the object and its DataRow,
                                ' because no UpdateRow call follows.
                                CPTData.DataRow.Item("TestId") = CPTPush.TestId
                            End If
                        Next
                    Next

                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If Not IsNothing(ParentForm) Then
                ParentForm.Msg.Text = "Finished ..."
                ParentForm.ProgressEnd()
            End If
        End Try

    End Sub


#End Region


End Class
