' Works out the axis ranges for one chart series from the rows of its data table, and groups rows
' into break lists when limits are displayed. Initiate either reuses the stored zoom range or
' scans every row, widening XMin/XMax/YMin/YMax with each value that passes the filter. The
' dependent axis is then widened by any active chart limit values, and the result is saved back
' into the zoom fields. Date axes are then clamped to fixed bounds, and the range is padded or
' extended to zero unless the overlay is User. Any exception is shown in a message box rather than
' rethrown.
Option Compare Text

Imports System.Drawing.Drawing2D
Imports System.Windows
Imports ChartUtilities2.Chart
Imports LegendUtilities2
Imports LogUtilities2.Utilities
Imports MarkerUtilities2.MarkerSymbol
Imports MetaDataUtilities2.Metadata
Imports MetaDataUtilities2.Metadata.PropV
Imports MetaDataUtilities2.Metadata.StructPropP
Imports MetaDataUtilities2.Metadata.StructV
Imports SystemUtilities2.Object1
Imports SystemUtilities2.Path
Imports SystemUtilities2.PropertyAccess
Imports SystemUtilities2.Validation
Imports Telerik.Windows.Documents.Layout
Imports Telerik.Windows.Documents.RichTextView.Utilities
Imports Utilities2.FileSystem
Imports Utilities2.Math

Partial Public Class ChartSeries
  Inherits ChartSeriesReference


#Region " Public Members"

#End Region

#Region " Initiate"

  Public Sub Initiate()

    ' These starting objects are only placeholders; the row scan replaces them with the break
    ' lists it finds or creates.
    Dim ChartPointListList As New ChartPointListList
    ' Display break points on chart
    Dim ChartPointList As New ChartPointList

    Dim ChartPointLists As List(Of ChartPointList) = New List(Of ChartPointList)


    Try
      ' BreakValue2 and BreakValueB2 hold the previous row's break keys, so a list is only looked
      ' up again when the key changes between consecutive rows.
      Dim BreakValue As String = ""
      Dim BreakValue2 As String = ""
      Dim BreakValueB As String = ""
      Dim BreakValueB2 As String = ""
      ' The series copies r from its chart area before any limits are computed.
      r = ChartArea.r

      ' The extremes start as opposite sentinels so that the first accepted value replaces both
      ' the minimum and the maximum.
      XMin = 9000000000
      XMax = -9000000000
      YMin = 9000000000
      YMax = -9000000000

      ' Return if chart is not defined
      '_____________________________________________
      If IsNothing(DTab) Then
        Exit Sub
      End If

      ' DataColumnCollection.IndexOf returns -1 for a column name that is not in the table, and
      ' the negative index is what makes each column optional in the scan.
      Dim IX As Integer = DTab.Columns.IndexOf(PrimaryColumn) 'PrimaryColumn'
      Dim IX2 As Integer = DTab.Columns.IndexOf(PrimaryColumn2) 'PrimaryColumn2'
      Dim IY As Integer = DTab.Columns.IndexOf(DependentColumn1) 'DependentColumn1'
      Dim IY2 As Integer = DTab.Columns.IndexOf(DependentColumn2) 'DependentColumn2'

      ' Under a Zoom or User overlay the data is not scanned at all; the range comes straight from
      ' the stored zoom limits.
      If OverlayTool = OverlayToolType.Zoom Or OverlayTool = OverlayToolType.User Then
        XMin = XMinZoom
        XMax = XMaxZoom
        YMin = YMinZoom
        YMax = YMaxZoom
      Else

        For Each DRow In DTab.Rows

          ' If we are dealing with breaks (time, depth, formations containers),
          ' find the appropriate ChartPointListList, ChartPointList
          '_________________________________________________________________
          If Me.Chart.DisplayLimits And Me.ChartArea.DisplayLimits And DisplayLimits Then

            ' The first break key comes from substituting the row into BreakMaskA; rows with equal
            ' keys share one ChartPointListList, created and added on first sight.
            If BreakMaskA <> "" Then
              BreakValue = MetaDataUtilities2.metaMisc.Substitute(BreakMaskA, DRow)

              If BreakValue <> BreakValue2 Then
                ChartPointListList = ChartPointListLists.Find(ChartPointListList.FindByBreakValue(BreakValue))
                If IsNothing(ChartPointListList) Then
                  ChartPointListList = New ChartPointListList(BreakValue)
                  ChartPointListLists.Add(ChartPointListList)
                End If
                ChartPointLists = ChartPointListList.ChartPointLists
                BreakValue2 = BreakValue
              End If

            Else
              ' With no first mask, one unnamed list-list is created, but only when
              ' ChartPointListLists is still empty.
              If ChartPointListLists.Count = 0 Then
                ChartPointListList = New ChartPointListList()
                ChartPointLists = ChartPointListList.ChartPointLists
                ChartPointListLists.Add(ChartPointListList)
              End If
            End If

            ' The second break key from BreakMaskB is used only when ExtendedSplit is set, and it
            ' selects or creates a ChartPointList inside the current list-list.
            If BreakMaskB <> "" And ExtendedSplit = True Then
              BreakValueB = MetaDataUtilities2.metaMisc.Substitute(BreakMaskB, DRow)

              If BreakValueB <> BreakValueB2 Then
                ChartPointList = ChartPointLists.Find(ChartPointList.FindByBreakValue(BreakValueB))
                If IsNothing(ChartPointList) Then
                  ChartPointList = New ChartPointList(Me, BreakValueB)
                  ChartPointLists.Add(ChartPointList)
                End If
                BreakValueB2 = BreakValueB
              End If

            Else
              ' Without a second key, one ChartPointList with an empty break value is added, if
              ' the current lists are empty.
              If ChartPointLists.Count = 0 Then
                ChartPointList = New ChartPointList(Me, "")
                ChartPointLists.Add(ChartPointList)
              End If
            End If


          End If

          ' Find data limits
          ' _______________________________________________________________

          If (IX < 0 OrElse Not IsDBNull(DRow(IX))) AndAlso (IY < 0 OrElse Not IsDBNull(DRow(IY))) Then

            ' When the primary axis runs along X, the primary columns feed X and the dependent
            ' columns feed Y. Otherwise the roles are swapped, and the filter values are read
            ' through the other axis's scale.
            If ChartArea.PrimaryAxisDirection = AxisDirection.X Then

              ' A filtered-out row is skipped entirely: it neither sets HasData nor widens the
              ' range.
              If FilterOn Then
                If GetValue(DRow(IX), XAxis.ValueScale) < FilterPrimaryValueMin OrElse GetValue(DRow(IX), XAxis.ValueScale) > FilterPrimaryValueMax Then
                  Continue For
                ElseIf GetValue(DRow(IY), YAxis.ValueScale) < FilterDependentValueMin OrElse GetValue(DRow(IY), YAxis.ValueScale) > FilterDependentValueMax Then
                  Continue For
                End If
              End If

              HasData = True

              If IX > -1 Then
                If GetValue(DRow(IX), XAxis.ValueScale) < XMin Then XMin = GetValue(DRow(IX), XAxis.ValueScale)
                If GetValue(DRow(IX), XAxis.ValueScale) > XMax Then XMax = GetValue(DRow(IX), XAxis.ValueScale)
              End If

              ' The second primary and dependent columns widen the same axis as the first, but
              ' only when their cell is not null.
              If IX2 > -1 AndAlso Not IsDBNull(DRow(IX2)) Then
                If GetValue(DRow(IX2), XAxis.ValueScale) < XMin Then XMin = GetValue(DRow(IX2), XAxis.ValueScale)
                If GetValue(DRow(IX2), XAxis.ValueScale) > XMax Then XMax = GetValue(DRow(IX2), XAxis.ValueScale)
              End If

              If IY > -1 Then
                If GetValue(DRow(IY), YAxis.ValueScale) < YMin Then YMin = GetValue(DRow(IY), YAxis.ValueScale)
                If GetValue(DRow(IY), YAxis.ValueScale) > YMax Then YMax = GetValue(DRow(IY), YAxis.ValueScale)
              End If

              If IY2 > -1 AndAlso Not IsDBNull(DRow(IY2)) Then
                If GetValue(DRow(IY2), YAxis.ValueScale) < YMin Then YMin = GetValue(DRow(IY2), YAxis.ValueScale)
                If GetValue(DRow(IY2), YAxis.ValueScale) > YMax Then YMax = GetValue(DRow(IY2), YAxis.ValueScale)
              End If

            Else

              If FilterOn Then
                If GetValue(DRow(IX), YAxis.ValueScale) < FilterPrimaryValueMin OrElse GetValue(DRow(IX), YAxis.ValueScale) > FilterPrimaryValueMax Then
                  Continue For
                ElseIf GetValue(DRow(IY), XAxis.ValueScale) < FilterDependentValueMin OrElse GetValue(DRow(IY), XAxis.ValueScale) > FilterDependentValueMax Then
                  Continue For
                End If
              End If

              HasData = True

              If IX > -1 Then
                If GetValue(DRow(IX), YAxis.ValueScale) < YMin Then YMin = GetValue(DRow(IX), YAxis.ValueScale)
                If GetValue(DRow(IX), YAxis.ValueScale) > YMax Then YMax = GetValue(DRow(IX), YAxis.ValueScale)
              End If

              If IX2 > -1 AndAlso Not IsDBNull(DRow(IX2)) Then
                If GetValue(DRow(IX2), YAxis.ValueScale) < YMin Then YMin = GetValue(DRow(IX2), YAxis.ValueScale)
                If GetValue(DRow(IX2), YAxis.ValueScale) > YMax Then YMax = GetValue(DRow(IX2), YAxis.ValueScale)
              End If

              If IY > -1 Then
                If GetValue(DRow(IY), XAxis.ValueScale) < XMin Then XMin = GetValue(DRow(IY), XAxis.ValueScale)
                If GetValue(DRow(IY), XAxis.ValueScale) > XMax Then XMax = GetValue(DRow(IY), XAxis.ValueScale)
              End If

              If IY2 > -1 AndAlso Not IsDBNull(DRow(IY2)) Then
                If GetValue(DRow(IY2), XAxis.ValueScale) < XMin Then XMin = GetValue(DRow(IY2), XAxis.ValueScale)
                If GetValue(DRow(IY2), XAxis.ValueScale) > XMax Then XMax = GetValue(DRow(IY2), XAxis.ValueScale)
              End If


            End If

          End If

        Next DRow

        ' MaxLength caps the span by raising the minimum, so the upper end is kept. For example, X
        ' from 0 to 500 with MaxLength 100 gives XMin = 400.
        If XAxis.MaxLength > 0 Then
          If XMax - XMin > XAxis.MaxLength Then XMin = XMax - XAxis.MaxLength
        End If

        If YAxis.MaxLength > 0 Then
          If YMax - YMin > YAxis.MaxLength Then YMin = YMax - YAxis.MaxLength
        End If

        ' Find data limits corresponding to chart limits
        ' ______________________________________________

        If Me.Chart.DisplayLimits And Me.ChartArea.DisplayLimits And DisplayLimits Then

          ' Limit values widen only the dependent axis: Y when the primary axis is X, and X
          ' otherwise.
          For Each ChartPointList In ChartPointLists

            For Each ChartLimit As ChartLimit In ChartLimits
              ' ChartLimit.Initiate runs before LimitCount and the limit values are read.
              ChartLimit.Initiate()

              For i As Integer = 0 To ChartLimit.LimitCount - 1

                ' Find limits for limit line
                '_____________________________

                If Me.ChartArea.PrimaryAxisDirection = AxisDirection.X Then
                  ' A lower or upper limit value counts only when the limit is active, that side
                  ' is displayed, and the value is neither Nothing nor DBNull.
                  If ChartLimit.Active AndAlso ChartLimit.DisplayLowerLimit AndAlso
                   Not IsNothing(ChartLimit.LowerLimitValue(i)) AndAlso
                    Not IsDBNull(ChartLimit.LowerLimitValue(i)) Then
                    If GetValue(ChartLimit.LowerLimitValue(i), YAxis.ValueScale) < YMin Then YMin = GetValue(ChartLimit.LowerLimitValue(i), YAxis.ValueScale)
                    If GetValue(ChartLimit.LowerLimitValue(i), YAxis.ValueScale) > YMax Then YMax = GetValue(ChartLimit.LowerLimitValue(i), YAxis.ValueScale)
                  End If

                  If ChartLimit.Active AndAlso ChartLimit.DisplayUpperLimit AndAlso
                      Not IsNothing(ChartLimit.UpperLimitValue(i)) AndAlso
                      Not IsDBNull(ChartLimit.UpperLimitValue(i)) Then
                    If GetValue(ChartLimit.UpperLimitValue(i), YAxis.ValueScale) < YMin Then YMin = GetValue(ChartLimit.UpperLimitValue(i), YAxis.ValueScale)
                    If GetValue(ChartLimit.UpperLimitValue(i), YAxis.ValueScale) > YMax Then YMax = GetValue(ChartLimit.UpperLimitValue(i), YAxis.ValueScale)
                  End If

                Else

                  ' Find limits for limit box
                  '___________________________

                  If ChartLimit.Active AndAlso ChartLimit.DisplayLowerLimit AndAlso
                      Not IsNothing(ChartLimit.LowerLimitValue(i)) AndAlso
                      Not IsDBNull(ChartLimit.LowerLimitValue(i)) Then
                    If GetValue(ChartLimit.LowerLimitValue(i), XAxis.ValueScale) < XMin Then XMin = GetValue(ChartLimit.LowerLimitValue(i), XAxis.ValueScale)
                    If GetValue(ChartLimit.LowerLimitValue(i), XAxis.ValueScale) > XMax Then XMax = GetValue(ChartLimit.LowerLimitValue(i), XAxis.ValueScale)
                  End If

                  If ChartLimit.Active AndAlso ChartLimit.DisplayUpperLimit AndAlso
                    Not IsNothing(ChartLimit.UpperLimitValue(i)) AndAlso
                    Not IsDBNull(ChartLimit.UpperLimitValue(i)) Then
                    If GetValue(ChartLimit.UpperLimitValue(i), XAxis.ValueScale) < XMin Then XMin = GetValue(ChartLimit.UpperLimitValue(i), XAxis.ValueScale)
                    If GetValue(ChartLimit.UpperLimitValue(i), XAxis.ValueScale) > XMax Then XMax = GetValue(ChartLimit.UpperLimitValue(i), XAxis.ValueScale)
                  End If

                End If

              Next i

            Next ChartLimit

          Next ChartPointList

        End If

        ' The computed range is stored as the zoom range, which the Zoom/User branch above reads
        ' on later calls.
        XMinZoom = XMin
        XMaxZoom = XMax
        YMinZoom = YMin
        YMaxZoom = YMax

      End If

      ' Date/Time
      '______________________________________________________

      ' If the limits are zero, then the series return in the future.
      ' If any limits are larger than 1/1/2025 then the series return
      ' dates 100 years into the future.

      If XAxis.IsDateTime Then
        ' Both bounds are compared as OLE Automation date numbers, because date axes hold their
        ' values in that form.
        If XMin < CDate("1/1/1900").ToOADate Then XMin = CDate("1/1/1900").ToOADate
        If XMax > CDate("1/1/2025").ToOADate Then XMax = CDate("1/1/2025").ToOADate
      End If

      If YAxis.IsDateTime Then
        If YMin < CDate("1/1/1900").ToOADate Then YMin = CDate("1/1/1900").ToOADate
        If YMax > CDate("1/1/2025").ToOADate Then YMax = CDate("1/1/2025").ToOADate
      End If

      ' If a zero-based variable, then adjust min/max extremes to include zero.
      ' Logarithmic and date/time scales can handle any values
      '________________________________


      If OverlayTool <> OverlayToolType.User Then

        ' If the X span is zero, the padding is based on the major grid interval instead.
        Dim Diff = XMax - XMin
        If Diff = 0 Then Diff = XAxis.MajorGridInterval

        ' A zero-based axis is stretched to reach zero, and only the far end gets a 1.25% margin.
        ' For example, X from 10 to 90 gives Diff 80, so XMin = 0 and XMax = 91. A Zoom overlay
        ' skips this and is padded on both sides instead.
        If OverlayTool <> OverlayToolType.Zoom And
          XAxis.IsZeroBased AndAlso Not XAxis.IsDateTime Then
          If XMin > 0 Then
            XMin = 0
            XMax = XMax + 0.0125 * Diff
          ElseIf XMax < 0 Then
            XMin = XMin - 0.0125 * Diff
            XMax = 0
          Else
            XMin = 0
            XMax = XMax + 0.0125 * Diff
          End If
        ElseIf Not XAxis.IsLogarithmic Then
          ' A bound that is exactly zero stays at zero; any other bound moves outward by 1.25% of
          ' the span. Logarithmic axes are left unpadded.
          If XMin <> 0 Then XMin = XMin - 0.0125 * Diff
          If XMax <> 0 Then XMax = XMax + 0.0125 * Diff
        End If

        ' If Y has zero span, Diff becomes a tenth of YMax when YMax is above 2, and 1 otherwise.
        ' For example, both at 5 gives Diff 0.5, so the range becomes 4.99375 to 5.00625.
        Diff = YMax - YMin
        If Diff = 0 And YMax > 2 Then
          Diff = 0.1 * YMax
        ElseIf Diff = 0 Then
          Diff = 1
        End If

        If OverlayTool <> OverlayToolType.Zoom And
          YAxis.IsZeroBased AndAlso Not YAxis.IsDateTime Then
          If YMin > 0 Then
            YMin = 0
            YMax = YMax + 0.0125 * Diff
          ElseIf YMax < 0 Then
            YMin = YMin - 0.0125 * Diff
            YMax = 0
          Else
            YMin = 0
            YMax = YMax + 0.0125 * Diff
          End If
        ElseIf Not YAxis.IsLogarithmic Then
          ' Padding does not push a non-negative minimum below zero. For example, YMin 0.5 with
          ' Diff 80 would become -0.5, so it is set to 0. The maximum is treated the same way on
          ' the negative side.
          If YMin >= 0 And YMin - 0.0125 * Diff < 0 Then
            YMin = 0
          Else
            YMin = YMin - 0.0125 * Diff
          End If
          If YMax <= 0 And YMax + 0.0125 * Diff > 0 Then
            YMax = 0
          Else
            YMax = YMax + 0.0125 * Diff
          End If
        End If

      End If


    Catch ex As Exception
      ' Whatever limits were set before the failure are kept after the exception text is shown.
      MsgBox(ex.ToString)
    End Try

  End Sub


#End Region

End Class
