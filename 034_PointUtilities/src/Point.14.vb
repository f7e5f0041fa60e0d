' Records, for one point, the depth at which each active, non-collated surface lies in the point's
' strata, and keeps the point's status and water volumes up to date. SurfaceAddStrataMinMax walks
' the surfaces in Sequence order and derives a depth for each from the strata linked to it as top
' or bottom surface. It writes one SurfaceValue per surface for this PointId, then walks those
' values again from the deepest up to mark gaps. SurfaceRemoveStrata deletes the same per-point
' values. Each method catches any exception and shows it in a message box instead of passing it
' on.
Option Compare Text

Imports System.Data.SqlClient
Imports LogUtilities.Log

Partial Public Class Point
    Inherits PointObject

#Region "Properties"

#End Region

#Region "Methods"

#Region "Surface"
    Public Sub SurfaceAddStrataMinMax()
        Try
            'Midpoint
            Dim TopLayerSet As Boolean = False

            Dim TopPointSet As Boolean = False
            Dim Top1 As Single
            Dim Top2 As Single
            Dim TopMid As Single

            Dim BotPointSet As Boolean
            Dim BotLayerSet As Boolean
            Dim BotMid As Single

            Dim NewTopSurfaceValuePlaced As Boolean

            Dim Interpretation As String = ""
            Dim PreviousStratum As Stratum = Nothing
            Dim H As Integer

            Dim TStratumValue As SurfaceValue
            Dim BStratumValue As SurfaceValue
            Dim ListStartPoints As New List(Of SurfaceValue)
            Dim ListEndPoints As New List(Of SurfaceValue)

            ' MaxHoleD is the deepest stratum base and starts at 0, so with no strata any depth of
            ' 0 or more counts as reaching the bottom.
            Dim MaxHoleD As Single = 0
            Dim N2 As Single

            'Surface
            If Z1 < -998 Then Exit Sub

            'Hole maximumTDepth
            For Each Stratum As Stratum In Strata
                If Stratum.TDepth2 > MaxHoleD Then
                    MaxHoleD = Stratum.TDepth2
                End If
            Next

            'Place strata which has Terrain interpretation
            SurfaceAssignStrata()

            'Loop through all surfaces in ascending order
            H = 0
            For Each Surface As Surface In Project.Surfaces _
                .Where(Function(S) S.Active = True AndAlso S.Collate = False) _
                .OrderBy(Function(S) S.Sequence)
                H += 1

                ' Top1 starts high and Top2 starts low, so any real depth replaces them; both are
                ' reset for each surface.
                Top1 = 999999
                Top2 = -999999
                TopPointSet = False
                TopLayerSet = False

                'Find minimum depth of HL interpretation strata which contain this surface
                If Surface.Terrain = True Then
                    Top1 = 0
                    TopMid = 0
                    TopPointSet = True
                End If
                If Surface.SurfaceLayers.Where(Function(SurfaceLayer) SurfaceLayer.TB = "T").Count > 0 Then
                    TopLayerSet = True
                End If

                ' This takes the first stratum in Depth1 order whose TDepth1 is below Top1, then
                ' stops, rather than scanning every match for the minimum.
                For Each Stratum As Stratum In Strata _
                .Where(Function(St) (Not IsNothing(St.TSurface) AndAlso St.TSurface.SurfaceId = Surface.SurfaceId)) _
                .OrderBy(Function(St) St.Depth1)
                    If Stratum.TDepth1 < Top1 Then
                        Top1 = Stratum.TDepth1
                        TopPointSet = True
                        Exit For
                    End If
                Next
                'Find maximum depth of HL interpretation strata which contain this surface
                BotPointSet = False
                BotLayerSet = False
                If Surface.SurfaceLayers.Where(Function(SurfaceLayer) SurfaceLayer.TB = "B").Count > 0 Then
                    BotLayerSet = True
                End If
                ' Once a top depth is known, only bases less than 0.02 below it count, and the
                ' deepest of these is kept. For example, with Top1 = 3.00, bases at 2.5 and 3.01
                ' give Top2 = 3.01, and a base at 4.0 is ignored. Without a top depth, the deepest
                ' base overall wins.
                For Each Stratum As Stratum In Strata _
                    .Where(Function(St) (Not IsNothing(St.BSurface) AndAlso St.BSurface.SurfaceId = Surface.SurfaceId)) _
                    .OrderBy(Function(St) St.Depth1)
                    If TopPointSet Then
                        If Stratum.TDepth2 < (Top1 + 0.02) And Stratum.TDepth2 > Top2 Then
                            Top2 = Stratum.TDepth2
                            BotPointSet = True
                        End If
                    Else
                        If Stratum.TDepth2 > Top2 Then
                            Top2 = Stratum.TDepth2
                            BotPointSet = True
                        End If
                    End If
                Next

                NewTopSurfaceValuePlaced = False

                ' When the surface has both T and B layers, the two depths must agree within 0.02,
                ' and the surface's own TB picks Top1 or Top2. When it has only one side, that
                ' side's depth is used if it was found. TB values other than T or B never place a
                ' value, and under Option Compare Text these comparisons ignore case.
                If Surface.TB = "T" Then 'Top
                    If TopLayerSet And BotLayerSet Then
                        If TopPointSet And BotPointSet And Math.Abs(Top2 - Top1) < 0.02 Then NewTopSurfaceValuePlaced = True : TopMid = Top1
                    ElseIf TopLayerSet Then
                        If TopPointSet Then NewTopSurfaceValuePlaced = True : TopMid = Top1
                    ElseIf BotLayerSet Then
                        If BotPointSet Then NewTopSurfaceValuePlaced = True : TopMid = Top2
                    End If
                ElseIf Surface.TB = "B" Then 'Bottom
                    If TopLayerSet And BotLayerSet Then
                        If TopPointSet And BotPointSet And Math.Abs(Top2 - Top1) < 0.02 Then NewTopSurfaceValuePlaced = True : TopMid = Top2
                    ElseIf TopLayerSet Then
                        If TopPointSet Then NewTopSurfaceValuePlaced = True : TopMid = Top1
                    ElseIf BotLayerSet Then
                        If BotPointSet Then NewTopSurfaceValuePlaced = True : TopMid = Top2
                    End If
                End If

                ' An existing value for this point is reused, so repeated runs keep one
                ' SurfaceValue per surface and point.
                TStratumValue = Surface.SurfaceValues.Find(SurfaceValue.FindByPointId(PointId))
                If IsNothing(TStratumValue) Then
                    TStratumValue = New SurfaceValue(Surface)
                    Surface.SurfaceValues.Add(TStratumValue)
                End If

                TStratumValue.PointId = PointId
                TStratumValue.X = X1
                TStratumValue.Y = Y1

                ' The first surface is always written with TopMid, even when nothing was placed.
                ' Later unplaced surfaces copy N2, the last written depth, and get type "-". A
                ' placed depth within 0.01 of MaxHoleD is "B": with MaxHoleD = 12.5, a depth of
                ' 12.495 gives "B" and 8.0 gives "E".
                If NewTopSurfaceValuePlaced Or H = 1 Then
                    TStratumValue.D = TopMid
                    TStratumValue.Z = (Z1 - Top - TopMid)
                    If TopMid >= (MaxHoleD - 0.01) Then
                        TStratumValue.PointType = "B"
                    Else
                        TStratumValue.PointType = "E"
                    End If
                    N2 = TopMid
                Else
                    TStratumValue.D = N2
                    TStratumValue.Z = Z1 - Top - N2
                    TStratumValue.PointType = "-"
                End If
                TStratumValue.UpdateRow()

                ListStartPoints.Add(TStratumValue)
                ' With no strata, only the first surface in sequence gets a value.
                If (Strata.Count = 0) Then Exit For
            Next

            NewTopSurfaceValuePlaced = False

            'Mark unplaced values above the deepest placed value as not found
            For J As Integer = (ListStartPoints.Count - 1) To 0 Step -1
                TStratumValue = ListStartPoints(J)
                If NewTopSurfaceValuePlaced And TStratumValue.PointType = "-" Then
                    TStratumValue.PointType = "NF"
                    TStratumValue.UpdateRow()
                ElseIf TStratumValue.PointType = "E" Then
                    NewTopSurfaceValuePlaced = True
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Removes this point's value, both stored and in memory, from the same surfaces
    ''' SurfaceAddStrataMinMax writes to, and skips surfaces that have no value for the point.
    ''' </summary>
    Public Sub SurfaceRemoveStrata()
        Dim Interpretation As String = ""

        Dim BStratumValue As SurfaceValue

        Try
            For Each Surface As Surface In Project.Surfaces _
                .Where(Function(S) S.Active = True AndAlso S.Collate = False _
                ).OrderBy(Function(S) S.Sequence)

                BStratumValue = Surface.SurfaceValues.Find(SurfaceValue.FindByPointId(PointId))
                If Not IsNothing(BStratumValue) Then
                    BStratumValue.Delete()
                    Surface.SurfaceValues.Remove(BStratumValue)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub SurfaceGetStrata(Interpretation As String)
        Dim MaxDepth As Single = -999
        Dim PreviousInterpretation As String = ""
        Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Saves the new status on the point's row, then appends a PointEvent built from the point, the
    ''' status and the remark.
    ''' </summary>
    Public Sub AddEvent(Status As Integer, Optional Remark As String = "")
        Try
            Me.Status = Status
            Me.UpdateRow()
            Me.PointEvents.Add(New PointEvent(Me, Status, Remark))

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Recalculates each water volume in list order; an exception stops the ones still remaining.
    ''' </summary>
    Public Sub CalculateWaterVolumes()
        Try
            For Each WaterVolume As WaterVolume In WaterVolumes
                WaterVolume.Calculate()
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

End Class
