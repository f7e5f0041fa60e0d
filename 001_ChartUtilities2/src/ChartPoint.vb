' Holds the plotted data of a chart series. ChartPoint carries up to three coordinates, each with
' a validity flag, plus text and colour for one point. ChartPointList collects the points and
' per-list arrays for one break value of a series. Option Compare Text makes the string comparison
' in FindByBreakValue case-insensitive, so a list with BreakValue "North" is found by "north".
Option Compare Text

Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports ChartUtilities2.Chart
Imports Utilities

Public Class ChartPoint
    Public P1 As PointF
    Public P1Valid As Boolean
    Public P2 As PointF
    Public P2Valid As Boolean
    Public P3 As PointF
    Public P3Valid As Boolean
    Public Label As String
    Public Attribute As String
    Public Action As String
    Public ChartCategory As ChartCategory
    Public Color As Color
End Class

Public Class ChartPointList
    Public ChartSeries As ChartSeries
    Public ChartPoints As New List(Of ChartPoint)
    Public ChartLimits As New List(Of ChartLimit)
    Public np As Integer = 0
    Public np1 As Integer = 0
    Public np2 As Integer = 0
    ''' <summary>
    ''' Each array starts with one element, because the VB bound given is the upper index 0.
    ''' </summary>
    Public p1(0) As PointF
    Public p2(0) As PointF
    Public vpa(0) As Double
    Public vda(0) As Double
    Public vaa(0) As Boolean
    Public vma(0) As Double
    Public vsa(0) As Double
    Public vca(0) As String
    Public BreakValue As String
    Public LegendText As String
    Public Label As String
    Public Color As Color

    Sub New()
    End Sub

    Sub New(ByVal ChartSeries As ChartSeries, ByVal BreakValue As String)
        Try
            Me.ChartSeries = ChartSeries
            Me.BreakValue = BreakValue
            ' Each list gets its own clones of the series limits, each passed through Initiate, so
            ' state kept in a limit for this break value is not shared with other lists.
            If ChartSeries.DisplayLimits Then
                ChartLimits.Clear()
                For Each Limit As ChartLimit In ChartSeries.ChartLimits
                    Dim NewLimit As ChartLimit = Limit.Clone
                    NewLimit.Initiate()
                    ChartLimits.Add(NewLimit)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Shared Function FindByBreakValue(ByVal BreakValue As String) As Predicate(Of ChartPointList)
        Return Function(ChartPointList2 As ChartPointList) BreakValue = ChartPointList2.BreakValue
    End Function

End Class
