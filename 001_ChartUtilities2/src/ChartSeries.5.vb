' Works out axis ranges, grid spacing and pixel-per-unit scale factors for a chart series, plus
' the helpers that round raw spans to tidy steps. Scale reads the series bounds XMin, XMax, YMin
' and YMax and the plot rectangle from ChartArea, then writes limits, grid intervals and Scale
' back to XAxis and YAxis, handling X fully before Y. AutoInterval picks a grid step for a span,
' and AutoValue snaps a bound down to a power of ten for logarithmic axes. Each method catches its
' own errors, shows them in a message box and returns a fallback instead of throwing.
Imports System
Imports System.Diagnostics
Imports System.Windows

Partial Public Class ChartSeries
	Inherits ChartSeriesReference

	''' <summary>
	''' Expects the data bounds and ChartArea.r to be set first. It updates both the axes and the
	''' series' own XMin/XMax/YMin/YMax to the padded limits.
	''' </summary>
	Public Sub Scale()
		Try
			' The width and height of this rectangle become the pixel extents that the final scale
			' divisions use.
			r = ChartArea.r

			If ChartArea.HasData = False Then
				Exit Sub
			End If

			Debug.WriteLine(ChartArea.Area & " - " & Series)

			' Logarithmic axes use decade grids and need positive limits, because log10 is
			' undefined at zero or below. Example: XMin=3 and XMax=450 give
			' MinValue=AutoValue(3)=1 and MaxValue=AutoValue(450)*10=1000, which is three decades,
			' so XScale=r.Width/3.
			If XAxis.IsLogarithmic Then
				' A zoom overlay forces the automatic range even when AutoScale is off.
				If XAxis.AutoScale Or OverlayTool = Chart.OverlayToolType.Zoom Then
					XAxis.MajorGridInterval = 10
					XAxis.MinorGridInterval = 1
					If XMin <= 0 Then
						XMin = 0.0001
						XAxis.MinValue = 0.0001
					Else
						XAxis.MinValue = AutoValue(XMin)
					End If
					If XMax <= 0 Then
						XMax = 0.001
						XAxis.MaxValue = 0.001
					Else
						XAxis.MaxValue = AutoValue(XMax) * 10
					End If

					XScale = r.Width / (Chart.log10(XAxis.MaxValue) - Chart.log10(XAxis.MinValue))

					XAxis.Scale = XScale
				Else
					' Fixed log axis: the user limits are kept, and only non-positive limits and a
					' sub-decade interval are replaced.
					If XAxis.MajorGridInterval <= 1 Then
						XAxis.MajorGridInterval = 10
						XAxis.MinorGridInterval = 1
					End If

					If XAxis.MinValue <= 0 Then
						XMin = 0.0001
						XAxis.MinValue = 0.0001
					End If
					If XAxis.MaxValue <= 0 Then
						XMax = 0.001
						XAxis.MaxValue = 0.001
					End If

					XScale = r.Width / (Chart.log10(XAxis.MaxValue) - Chart.log10(XAxis.MinValue))

					XAxis.Scale = XScale
				End If
			Else
				' A zero or negative interval would break the line-count loops below, so automatic
				' scaling takes over.
				If XAxis.MajorGridInterval <= 0 Then XAxis.AutoScale = True
				If XAxis.AutoScale Then
					If XAxis.IsDateTime Then
						' Date spans are in days. A fifth of the span is rounded up and then
						' snapped to calendar-like steps. Example: a 600-day span gives 120,
						' AutoInterval turns that into 200, and the 165–250 band maps it to 180.
						XAxis.MajorGridInterval = AutoInterval(XAxis.IsDateTime, (XMax - XMin) / 5)

						If XAxis.MajorGridInterval > 20 AndAlso XAxis.MajorGridInterval <= 45 Then
							XAxis.MajorGridInterval = 30
						ElseIf XAxis.MajorGridInterval > 45 AndAlso XAxis.MajorGridInterval <= 75 Then
							XAxis.MajorGridInterval = 60
						ElseIf XAxis.MajorGridInterval > 75 AndAlso XAxis.MajorGridInterval <= 105 Then
							XAxis.MajorGridInterval = 90
						ElseIf XAxis.MajorGridInterval > 105 AndAlso XAxis.MajorGridInterval <= 135 Then
							XAxis.MajorGridInterval = 120
						ElseIf XAxis.MajorGridInterval > 135 AndAlso XAxis.MajorGridInterval <= 165 Then
							XAxis.MajorGridInterval = 150
						ElseIf XAxis.MajorGridInterval > 165 AndAlso XAxis.MajorGridInterval <= 250 Then
							XAxis.MajorGridInterval = 180
						ElseIf XAxis.MajorGridInterval > 250 AndAlso XAxis.MajorGridInterval <= 550 Then
							XAxis.MajorGridInterval = 365
						ElseIf XAxis.MajorGridInterval > 550 Then
							' Beyond 550 days the step rounds to whole years. For 700:
							' Int(1.92+1)=2, so the step is 730.
							XAxis.MajorGridInterval = Int(XAxis.MajorGridInterval / 365 + 1) * 365
						End If
						XAxis.MinorGridInterval = XAxis.MajorGridInterval / 4
					Else
						XAxis.MajorGridInterval = AutoInterval(XAxis.IsDateTime, (XMax - XMin) / 5)
						XAxis.MinorGridInterval = XAxis.MajorGridInterval / 5
					End If
				End If
				If XAxis.MajorGridInterval <= 0 Then XAxis.MajorGridInterval = 1
				If XAxis.AutoScale Then
					' Keeps the axis at 50 major lines or fewer. A span of 1000 with a step of 1
					' grows to 10, then to 100, and stops at 10 lines.
					While (XMax - XMin) / XAxis.MajorGridInterval > 50
						XAxis.MajorGridInterval = XAxis.MajorGridInterval * 10
					End While
					If XAxis.MinorGridInterval <= 0 Then XAxis.MinorGridInterval = XAxis.MajorGridInterval / 5

					' Only bounds inside this window go through Date.FromOADate and get calendar
					' alignment. Bounds outside it use plain multiples.
					If XAxis.IsDateTime AndAlso XMin > -36522 AndAlso XMin < 73051 AndAlso XMax > -36522 AndAlso XMax < 73051 Then

						Dim XMin1 = Date.FromOADate(XMin)
						Dim XMax1 = Date.FromOADate(XMax)

						' Daily or finer steps cover whole days. For example, 45000.3 to 45002.7
						' becomes 45000 to 45003.
						If XAxis.MajorGridInterval <= 1 Then
							XMin = Int(XMin)
							XMax = Int(XMax) + 1
						ElseIf XAxis.MajorGridInterval < 30 Then
							XMin = Int(XMin)
							Dim pc As Integer = Int((XMax - XMin) / XAxis.MajorGridInterval + 1)
							XMax = XMin + pc * XAxis.MajorGridInterval
						ElseIf XAxis.MajorGridInterval = 365 Then
							XMin = DateSerial(XMin1.Year, 1, 1).ToOADate
							XMax = DateSerial(XMax1.Year + 1, 1, 1).ToOADate
						ElseIf XAxis.MajorGridInterval > 365 Then
							XMin = Int(XMin / XAxis.MajorGridInterval) * XAxis.MajorGridInterval

							XMin1 = Date.FromOADate(XMin)
							XMin = DateSerial(XMin1.Year, 1, 1).ToOADate
							XMax = XMin + Int((XMax - XMin) / XAxis.MajorGridInterval + 1) * XAxis.MajorGridInterval

							XMax1 = Date.FromOADate(XMax)
							XMax = DateSerial(XMax1.Year + 1, 1, 1).ToOADate
						ElseIf XAxis.MajorGridInterval = 30 Then
							XMin = DateSerial(XMin1.Year, XMin1.Month, 1).ToOADate
							XMax = DateAdd(DateInterval.Month, 1, DateSerial(XMax1.Year, XMax1.Month, 1)).ToOADate
						ElseIf XAxis.MajorGridInterval = 90 Then
							If XMin1.Month < 4 Then
								XMin = DateSerial(XMin1.Year, 1, 1).ToOADate
							ElseIf XMin1.Month < 7 Then
								XMin = DateSerial(XMin1.Year, 4, 1).ToOADate
							ElseIf XMin1.Month < 10 Then
								XMin = DateSerial(XMin1.Year, 7, 1).ToOADate
							Else
								XMin = DateSerial(XMin1.Year, 10, 1).ToOADate
							End If

							If XMax1.Month < 4 Then
								XMax = DateSerial(XMax1.Year, 4, 1).ToOADate
							ElseIf XMax1.Month < 7 Then
								XMax = DateSerial(XMax1.Year, 7, 1).ToOADate
							ElseIf XMax1.Month < 10 Then
								XMax = DateSerial(XMax1.Year, 10, 1).ToOADate
							Else
								XMax = DateSerial(XMax1.Year + 1, 1, 1).ToOADate
							End If
						ElseIf XAxis.MajorGridInterval = 180 Then
							If XMin1.Month < 7 Then
								XMin = DateSerial(XMin1.Year, 1, 1).ToOADate
							Else
								XMin = DateSerial(XMin1.Year, 7, 1).ToOADate
							End If

							If XMax1.Month > 6 Then
								XMax = DateSerial(XMax1.Year + 1, 1, 1).ToOADate
							Else
								XMax = DateSerial(XMax1.Year, 7, 1).ToOADate
							End If
						ElseIf XAxis.MajorGridInterval > 30 Then
							Dim p0 As Integer = Int(XAxis.MajorGridInterval / 30)
							XMin = DateSerial(XMin1.Year, XMin1.Month, 1).ToOADate

							XMin1 = Date.FromOADate(XMin)
							Dim p1 As Integer = Int((XMax - XMin) / XAxis.MajorGridInterval + 1)
							XMax1 = DateAdd(DateInterval.Month, p0 * p1, XMin1)
							XMax = XMax1.ToOADate
						End If
					Else
						' Non-date axes floor the minimum and take the next multiple strictly
						' above the maximum. With step 10, 3.2..47 becomes 0..50, and a maximum of
						' exactly 50 becomes 60.
						XMin = Int(XMin / XAxis.MajorGridInterval) * XAxis.MajorGridInterval
						XMax = Int(XMax / XAxis.MajorGridInterval + 1) * XAxis.MajorGridInterval
					End If

					XAxis.MinValue = XMin
					XAxis.MaxValue = XMax
				Else
					' Fixed linear axis: the user limits stand and only the step is coarsened.
					XMin = XAxis.MinValue
					XMax = XAxis.MaxValue

					While (XMax - XMin) / XAxis.MajorGridInterval > 50
						XAxis.MajorGridInterval = XAxis.MajorGridInterval * 10
					End While
					If XAxis.MinorGridInterval <= 0 Then XAxis.MinorGridInterval = XAxis.MajorGridInterval / 5
				End If

				' Pixels per data unit, used to map values onto the plot width.
				XScale = r.Width / (XMax - XMin)

				XAxis.Scale = XScale
			End If

			' Same handling as the logarithmic X axis, except that only AutoScale triggers the
			' automatic range.
			If YAxis.IsLogarithmic Then
				If YAxis.AutoScale Then
					YAxis.MajorGridInterval = 10
					YAxis.MinorGridInterval = 1
					If YMin <= 0 Then
						YMin = 0.0001
						YAxis.MinValue = 0.0001
					Else
						YAxis.MinValue = AutoValue(YMin)
					End If
					If YMax <= 0 Then
						YMax = 0.001
						YAxis.MaxValue = 0.001
					Else
						YAxis.MaxValue = AutoValue(YMax) * 10
					End If
				Else
					If YAxis.MajorGridInterval <= 1 Then
						YAxis.MajorGridInterval = 10
						YAxis.MinorGridInterval = 1
					End If

					If YAxis.MinValue <= 0 Then
						YMin = 0.0001
						YAxis.MinValue = 0.0001
					End If
					If YAxis.MaxValue <= 0 Then
						YMax = 0.001
						YAxis.MaxValue = 0.001
					End If
				End If

				YScale = r.Height / (Chart.log10(YAxis.MaxValue) - Chart.log10(YAxis.MinValue))
				YAxis.Scale = YScale
			Else
				If YAxis.MajorGridInterval <= 0 Then
					YAxis.AutoScale = True
				End If
				' AlignYAxes recomputes the step even when this axis is fixed.
				If YAxis.AutoScale OrElse ChartArea.AlignYAxes Then
					YAxis.MajorGridInterval = AutoInterval(YAxis.IsDateTime, (YMax - YMin) / 5)
					YAxis.MinorGridInterval = YAxis.MajorGridInterval / 5
				End If
				If YAxis.MajorGridInterval <= 0 Then YAxis.MajorGridInterval = 1
				If YAxis.AutoScale OrElse ChartArea.AlignYAxes Then
					' Keeps the Y axis at 100 major lines or fewer by doubling the step.
					While (YMax - YMin) / YAxis.MajorGridInterval > 100
						YAxis.MajorGridInterval = YAxis.MajorGridInterval * 2
					End While
					If YAxis.MinorGridInterval <= 0 Then YAxis.MinorGridInterval = YAxis.MajorGridInterval / 5
					YMin = Int(YMin / YAxis.MajorGridInterval) * YAxis.MajorGridInterval
					YAxis.MinValue = YMin
					If ChartArea.DisplayLimits Then
						' Subtracting 0.00001 stops a maximum that sits on a gridline from gaining
						' an extra step. With DisplayLimits, +1.7 adds headroom. YMax=50 with step
						' 10 gives 50 normally but 60 here.
						YMax = Int((YMax - 0.00001) / YAxis.MajorGridInterval + 1.7) * YAxis.MajorGridInterval
					Else
						YMax = Int((YMax - 0.00001) / YAxis.MajorGridInterval + 1) * YAxis.MajorGridInterval
					End If
					YAxis.MaxValue = YMax
				Else
					' Centres a fixed count of steps on the data midpoint. YMin=12, YMax=38, step
					' 10, count 4: CInt(2.5)=2 by banker's rounding, so p0=20, p1=p2=2, and the
					' range becomes 0..40. An odd count of 5 gives p1=2 and p2=3.
					If YAxis.MajorGridCount > 0 Then
						Dim p0 As Double = CInt((YMax + YMin) / 2 / YAxis.MajorGridInterval) * YAxis.MajorGridInterval
						Dim p1 As Integer = Math.Round(YAxis.MajorGridCount / 2)
						Dim p2 As Integer = Math.Round(YAxis.MajorGridCount - p1)
						YMin = p0 - YAxis.MajorGridInterval * p1
						YAxis.MinValue = YMin
						YMax = p0 + YAxis.MajorGridInterval * p2
						YAxis.MaxValue = YMax
					Else
						YMin = YAxis.MinValue
						YMax = YAxis.MaxValue

						While (YMax - YMin) / YAxis.MajorGridInterval > 100
							YAxis.MajorGridInterval = YAxis.MajorGridInterval * 2
						End While
						If YAxis.MinorGridInterval <= 0 Then YAxis.MinorGridInterval = YAxis.MajorGridInterval / 5
					End If
				End If

				YScale = r.Height / (YMax - YMin)
				YAxis.Scale = YScale
			End If
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Dates become OLE Automation day numbers and ignore Factor. Other values are multiplied by
	''' Factor through late binding, and a non-numeric value ends in the message box and 0.
	''' </summary>
	Public Function GetValue(ByVal v As Object, ByVal Factor As Double) As Double
		Try
			If TypeOf v Is Date Then
				Return CDate(v).ToOADate
			Else
				Return v * Factor
			End If
		Catch ex As Exception
			MsgBox(ex.ToString)
			Return 0
		End Try
	End Function

	''' <summary>
	''' A negative span returns 1. Date spans round up to the next multiple of the power of ten
	''' below them, so 37 becomes 40 and 0 becomes 1e-8. Plain spans snap to a 1, 2.5, 5, 10 ladder,
	''' so 23 becomes 25 and 9 becomes 10. Values past the last threshold come back unchanged.
	''' </summary>
	Public Function AutoInterval(IsDateTime As Boolean, ByVal v As Double) As Double
		Try
			If v < 0 Then
				Return 1
			End If
			If IsDateTime Then
				If v < 0.0000001 Then
					v = (Int(v / 0.00000001) + 1) * 0.00000001
				ElseIf v < 0.000001 Then
					v = (Int(v / 0.0000001) + 1) * 0.0000001
				ElseIf v < 0.00001 Then
					v = (Int(v / 0.000001) + 1) * 0.000001
				ElseIf v < 0.0001 Then
					v = (Int(v / 0.00001) + 1) * 0.00001
				ElseIf v < 0.001 Then
					v = (Int(v / 0.0001) + 1) * 0.0001
				ElseIf v < 0.01 Then
					v = (Int(v / 0.001) + 1) * 0.001
				ElseIf v < 0.1 Then
					v = (Int(v / 0.01) + 1) * 0.01
				ElseIf v < 1 Then
					v = (Int(v / 0.1) + 1) * 0.1
				ElseIf v < 10 Then
					v = (Int(v / 1) + 1) * 1
				ElseIf v < 100 Then
					v = (Int(v / 10) + 1) * 10
				ElseIf v < 1000 Then
					v = (Int(v / 100) + 1) * 100
				ElseIf v < 10000 Then
					v = (Int(v / 1000) + 1) * 1000
				ElseIf v < 100000 Then
					v = (Int(v / 10000) + 1) * 10000
				ElseIf v < 1000000 Then
					v = (Int(v / 100000) + 1) * 100000
				End If
			Else
				If v < 0.00000004 Then
					v = 0.000000025
				ElseIf v < 0.00000008 Then
					v = 0.00000005
				ElseIf v < 0.00000012 Then
					v = 0.0000001
				ElseIf v < 0.0000004 Then
					v = 0.00000025
				ElseIf v < 0.0000008 Then
					v = 0.0000005
				ElseIf v < 0.0000012 Then
					v = 0.000001
				ElseIf v < 0.000004 Then
					v = 0.0000025
				ElseIf v < 0.000008 Then
					v = 0.000005
				ElseIf v < 0.000012 Then
					v = 0.00001
				ElseIf v < 0.00004 Then
					v = 0.000025
				ElseIf v < 0.00008 Then
					v = 0.00005
				ElseIf v < 0.00012 Then
					v = 0.0001
				ElseIf v < 0.0004 Then
					v = 0.00025
				ElseIf v < 0.0008 Then
					v = 0.0005
				ElseIf v < 0.0012 Then
					v = 0.001
				ElseIf v < 0.004 Then
					v = 0.0025
				ElseIf v < 0.008 Then
					v = 0.005
				ElseIf v < 0.012 Then
					v = 0.01
				ElseIf v < 0.04 Then
					v = 0.025
				ElseIf v < 0.08 Then
					v = 0.05
				ElseIf v < 0.12 Then
					v = 0.1
				ElseIf v < 0.4 Then
					v = 0.25
				ElseIf v < 0.8 Then
					v = 0.5
				ElseIf v < 1.2 Then
					v = 1
				ElseIf v < 4 Then
					v = 2.5
				ElseIf v < 8 Then
					v = 5
				ElseIf v < 12 Then
					v = 10
				ElseIf v < 40 Then
					v = 25
				ElseIf v < 80 Then
					v = 50
				ElseIf v < 120 Then
					v = 100
				ElseIf v < 400 Then
					v = 250
				ElseIf v < 800 Then
					v = 500
				ElseIf v < 1200 Then
					v = 1000
				ElseIf v < 4000 Then
					v = 2500
				ElseIf v < 8000 Then
					v = 5000
				ElseIf v < 12000 Then
					v = 10000
				ElseIf v < 40000 Then
					v = 25000
				ElseIf v < 80000 Then
					v = 50000
				ElseIf v < 120000 Then
					v = 100000
				ElseIf v < 400000 Then
					v = 250000
				ElseIf v < 800000 Then
					v = 500000
				ElseIf v < 1200000 Then
					v = 1000000
				End If
			End If

			Return v

		Catch ex As Exception
			MsgBox(ex.ToString)
			Return 1
		End Try
	End Function

	''' <summary>
	''' Floors to a power of ten, so 450 becomes 100. Anything below 1e-6, including zero and
	''' negatives, becomes 1e-7. Values of 1e6 or more pass through unchanged.
	''' </summary>
	Public Function AutoValue(ByVal v As Double) As Double
		'-----------------------------------------------------------------------------------
		' Purpose:	Convert value to power of 10
		'-----------------------------------------------------------------------------------
		Try
			If v < 0.000001 Then
				v = 0.0000001
			ElseIf v < 0.00001 Then
				v = 0.000001
			ElseIf v < 0.0001 Then
				v = 0.00001
			ElseIf v < 0.001 Then
				v = 0.0001
			ElseIf v < 0.01 Then
				v = 0.001
			ElseIf v < 0.1 Then
				v = 0.01
			ElseIf v < 1 Then
				v = 0.1
			ElseIf v < 10 Then
				v = 1
			ElseIf v < 100 Then
				v = 10
			ElseIf v < 1000 Then
				v = 100
			ElseIf v < 10000 Then
				v = 1000
			ElseIf v < 100000 Then
				v = 10000
			ElseIf v < 1000000 Then
				v = 100000
			End If
			Return v
		Catch ex As Exception
			MsgBox(ex.ToString)
			Return 1
		End Try
	End Function

End Class
