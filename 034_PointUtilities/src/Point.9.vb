' Collects helper routines of the Point class that work on the point's own lists: strata, point
' summaries, CPT pushes and analysis samples. Depth lookups treat each interval as half-open and
' give the last item in a list a small extra margin at the bottom. Routines that change data write
' each changed item back through UpdateRow or Delete. Every routine that catches an exception
' shows it in a message box and does not rethrow it. Because of Option Compare Text, string
' comparisons such as the datum check in LoadFromJupiter ignore case.
Option Compare Text

Imports Utilities.Strings

Partial Public Class Point
    Inherits PointObject

    ''' <summary>
    ''' Piecewise-linear in depth and continuous at the breakpoints 0.1, 0.25, 0.5 and 1.0, where it
    ''' gives 1, 1.2, 1.6 and 2.2. For example, 0.4 gives (0.15 / 0.25) * 0.4 + 1.2 = 1.44. A NaN
    ''' depth fails every test and returns 0.
    ''' </summary>
    Public Function MWClSiCrit(ByVal Depth As Single) As Single
        Dim ReturnValue As Single = 0

        If Depth < 0.1 Then
            ReturnValue = 1
        ElseIf Depth >= 0.1 And Depth < 0.25 Then
            ReturnValue = (Depth - 0.1) / 0.15 * 0.2 + 1
        ElseIf Depth >= 0.25 And Depth < 0.5 Then
            ReturnValue = (Depth - 0.25) / 0.25 * 0.4 + 1.2
        ElseIf Depth >= 0.5 And Depth < 1.0 Then
            ReturnValue = (Depth - 0.5) / 0.5 * 0.6 + 1.6
        ElseIf Depth >= 1 Then
            ReturnValue = 2.2
        End If

        Return ReturnValue

    End Function

    ''' <summary>
    ''' Clears every CPT reading in every push and also blanks both layer-link columns, so the
    ''' readings are no longer tied to any layer. The ClearAll flag is passed on to each reading's
    ''' own Clear.
    ''' </summary>
    Public Sub ClearCPT(Optional ByVal ClearAll As Boolean = False)
        Dim CPTSetting As CPTSetting

        Try
            CPTSetting = Me.Project.CPTSetting

            Dim CptData As CPTData

            For Each CPTPush As CPTPush In CPTPushes
                For Each CPTData In CPTPush.CPTData
                    CPTData.Clear(ClearAll)

                    ' These columns are set directly on the row after Clear, so they are nulled
                    ' whatever ClearAll is.
                    CPTData.DataRow("CPTLayerId") = DBNull.Value
                    CPTData.DataRow("CPTLayerId2") = DBNull.Value
                Next
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Deletes each summary first and only then empties the list, so no summary leaves the list
    ''' without Delete having been called on it.
    ''' </summary>
    Public Sub ClearPointSummaries(Optional ByVal ClearAll As Boolean = False)

        Try
            For Each PointSummary As PointSummary In PointSummaries
                PointSummary.Delete()
            Next

            PointSummaries.Clear()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Moves every CPT reading by the same offset and persists each one at once. A negative
    ''' distance moves readings upward. An exception partway through leaves the earlier readings
    ''' already saved.
    ''' </summary>
    Public Sub ShiftCPT(Distance As Single)
        Try
            Dim CptData As CPTData

            For Each CPTPush As CPTPush In CPTPushes
                For Each CPTData In CPTPush.CPTData
                    CPTData.Depth += Distance
                    CPTData.UpdateRow()
                Next
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Returns the LayerId of the first stratum, in list order, whose interval [Depth1, Depth2)
    ''' contains the depth. GetStratum and GetPointSummary use the same search.
    ''' </summary>
    Private Function GetLayer(Strata As List(Of Stratum), ByVal Depth As Single) As Guid

        Try
            Dim Stratum As Stratum
            Dim I As Integer

            For I = 0 To Strata.Count - 1
                Stratum = Strata(I)

                If Depth >= Stratum.Depth1 And Depth < Stratum.Depth2 Then
                    Return Stratum.LayerId
                ElseIf I = Strata.Count - 1 Then
                    If Depth >= Stratum.Depth1 And Depth < Stratum.Depth2 + 0.02 Then
                        Return Stratum.LayerId
                    End If
                End If
            Next

            ' No match, including an empty list, yields Guid.Empty rather than an error.
            Return Guid.Empty

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Function

    Private Function GetPointSummary(ByVal Depth As Single) As PointSummary

        Try
            Dim PointSummary As PointSummary
            Dim I As Integer

            For I = 0 To PointSummaries.Count - 1
                PointSummary = PointSummaries(I)

                If Depth >= PointSummary.Depth1 And Depth < PointSummary.Depth2 Then
                    Return PointSummary
                ElseIf I = PointSummaries.Count - 1 Then
                    If Depth >= PointSummary.Depth1 And Depth < PointSummary.Depth2 + 0.02 Then
                        Return PointSummary
                    End If
                End If
            Next

            ' Callers must handle Nothing when no summary covers the depth.
            Return Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Numbers the strata within each LayerId as 1, 2, 3 and so on, in list order, and saves each
    ''' stratum. For LayerIds A, B, A the result is LayerNo 1, 1, 2.
    ''' </summary>
    Private Function UpdateStrataLayerNo(Strata As List(Of Stratum)) As Guid
        Try
            ' Distinct LayerIds in first-seen order; the numbering pass below runs once per entry.
            Dim LayerIds As New List(Of Guid)
            Dim Stratum As Stratum

            For I = 0 To Strata.Count - 1
                Stratum = Strata(I)

                If Not LayerIds.Contains(Stratum.LayerId) Then
                    LayerIds.Add(Stratum.LayerId)
                End If
            Next

            Dim No As Integer

            For J As Integer = 0 To LayerIds.Count - 1
                No = 0

                For I = 0 To Strata.Count - 1
                    Stratum = Strata(I)

                    If Stratum.LayerId = LayerIds(J) Then
                        No += 1
                        Stratum.LayerNo = No
                        Stratum.UpdateRow()
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Function

    Private Function GetStratum(Strata As List(Of Stratum), ByVal Depth As Single) As Stratum
        Try
            Dim Stratum As Stratum
            Dim I As Integer

            For I = 0 To Strata.Count - 1
                Stratum = Strata(I)

                If Depth >= Stratum.Depth1 And Depth < Stratum.Depth2 Then
                    Return Stratum
                ElseIf I = Strata.Count - 1 Then
                    If Depth >= Stratum.Depth1 And Depth < Stratum.Depth2 + 0.02 Then
                        Return Stratum
                    End If
                End If
            Next

            ' Nothing is returned when no stratum covers the depth, including for an empty list.
            Return Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Gathers the strata of Strata1 that belong to any sublayer of the given layer and returns
    ''' them sorted by Depth1. Through the ByRef arguments it also reports the shallowest top, the
    ''' deepest bottom and the summed thickness. For strata 2–4 and 6–7 these are DTop 2, DBottom 7
    ''' and Length 3, because the gap is not counted.
    ''' </summary>
    Public Function GetStataList(LayerId As Guid, ByRef DTop As Single, ByRef DBottom As Single, ByRef Length As Single) As List(Of Stratum)
        Dim StataList As List(Of Stratum)

        Try
            Dim Stratum As Stratum

            ' Sentinels that any real stratum depth replaces. If the layer is not found, they come
            ' back unchanged with an empty list.
            DTop = 99999
            DBottom = -99999
            Length = 0

            Dim Strata As New List(Of Stratum)

            Dim Layer As Layer = Me.Project.LayerSeries.Layers.Find(Layer.FindByLayerId(LayerId))

            If Not IsNothing(Layer) Then
                For I = 0 To Strata1.Count - 1
                    Stratum = Strata1(I)
                    For Each SubLayer As Layer In Layer.SubLayers
                        If Stratum.LayerId = SubLayer.LayerId Then
                            Strata.Add(Stratum)
                            If Stratum.Depth1 < DTop Then DTop = Stratum.Depth1
                            If Stratum.Depth2 > DBottom Then DBottom = Stratum.Depth2

                            Length += (Stratum.Depth2 - Stratum.Depth1)
                        End If
                    Next
                Next
            End If

            StataList = New List(Of Stratum)

            ' The LINQ Order By sort is stable, so strata with equal Depth1 keep their Strata1
            ' order.
            For Each Stratum In (From S In Strata Order By S.Depth1)
                StataList.Add(Stratum)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On error the result is Nothing, and the ByRef values may hold partial totals.
            StataList = Nothing
        End Try

        Return StataList
    End Function

    ''' <summary>
    ''' Counts samples not flagged private.
    ''' </summary>
    Public Function AnalysisSamplesCount()
        Dim ReturnValue As Integer = 0

        For I As Integer = 0 To Me.AnalysisSamples.Count - 1
            If Not Me.AnalysisSamples(I).PrivateSample Then ReturnValue += 1
        Next

        Return ReturnValue

    End Function

    Public Function ActiveAnalysisSamplesCount()
        Dim ReturnValue As Integer = 0

        For I As Integer = 0 To Me.AnalysisSamples.Count - 1
            ' A sample counts only if it is active, its Action is 0 and it is not private.
            If Me.AnalysisSamples(I).Active AndAlso Me.AnalysisSamples(I).Action = 0 AndAlso Not Me.AnalysisSamples(I).PrivateSample Then ReturnValue += 1
        Next

        Return ReturnValue

    End Function

    ''' <summary>
    ''' Passes the limit, -1 by default, unchanged to each sample's own LoadAggregatedValues.
    ''' </summary>
    Public Sub LoadAggregatedValues(Optional ByVal ActionLimit As Integer = -1)
        Try
            For Each AnalysisSample As AnalysisSample In AnalysisSamples
                AnalysisSample.LoadAggregatedValues(ActionLimit)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    Public Sub RestoreAnalysisValues()
        Try
            For Each AnalysisSample As AnalysisSample In AnalysisSamples
                AnalysisSample.RestoreValues()
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

    ''' <summary>
    ''' Copies borehole fields from a late-bound object onto this point and then saves the row once.
    ''' Each property is read by name at run time, so a missing member raises an exception, which is
    ''' caught. Values read before that failure stay on the point but are not saved.
    ''' </summary>
    Public Sub LoadFromJupiter(BoreholeContent As Object)
        Try
            ' PointNo and PointType are filled only when empty, so values already on the point are
            ' kept, while PublicNo is always overwritten.
            If Me.PointNo = "" Then
                Me.PointNo = BoreholeContent.boreholeNo
            End If

            Me.PublicNo = BoreholeContent.boreholeNo

            If Me.PointType = "" Then
                Me.PointType = nz(Me.PointType, "B")
            End If

            Me.Postalcode = BoreholeContent.borhPostC
            Me.MunicipalityNo = BoreholeContent.borhTownNo2007
            Me.Description1 = BoreholeContent.comments
            Me.VerticalRefId1 = BoreholeContent.verticaRef

            ' Elevation from the control point is preferred. Top is set only in that case.
            ' Otherwise the plain elevation and its method are used. If neither is specified, Z1
            ' keeps its old value.
            If BoreholeContent.ctrPElevaSpecified Then
                Me.Z1 = BoreholeContent.ctrPEleva

                If BoreholeContent.ctrPHeightSpecified Then
                    Me.Top = BoreholeContent.ctrPHeight
                End If
            ElseIf BoreholeContent.elevationSpecified Then
                Me.Z1 = BoreholeContent.elevation
                Me.ElevationMethod1 = BoreholeContent.elevaMetho
            End If
            Me.Bottom = BoreholeContent.drillDepth

            Me.DataOwner = Trim(BoreholeContent.dataOwner)

            If BoreholeContent.drilStDateSpecified Then
                Me.DateStart = BoreholeContent.drilStDate
            End If
            If BoreholeContent.drilEnDateSpecified Then
                Me.DateEnd = BoreholeContent.drilEnDate
            End If

            Me.ContractorInitials = BoreholeContent.drilledFor
            Me.CoordinateMethod1 = BoreholeContent.locatMetho
            Me.CoordinateQuality1 = BoreholeContent.locatSourc

            Me.Purpose = BoreholeContent.purpose
            Me.Use = BoreholeContent.use

            ' Maps the datum text to a fixed Projection1 code. Any other datum leaves Projection1
            ' unchanged.
            If BoreholeContent.datum = "EUREF89" Then
                Me.Projection1 = 25832
            ElseIf BoreholeContent.datum = "ED50" Then
                Me.Projection1 = 23032
            End If

            Me.X1 = BoreholeContent.XUtm
            Me.Y1 = BoreholeContent.YUtm
            ' The converted coordinates are copied only when flagged as specified, unlike X1 and
            ' Y1, which are always copied.
            If BoreholeContent.XUtm32Euref89Specified Then
                Me.XUTM32EUREF89 = BoreholeContent.XUtm32Euref89
            End If
            If BoreholeContent.YUtm32Euref89Specified Then
                Me.YUTM32EUREF89 = BoreholeContent.YUtm32Euref89
            End If

            Me.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub

End Class
