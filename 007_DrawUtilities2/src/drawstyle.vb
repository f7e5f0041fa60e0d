' Holds a drawing style as a property string (names such as stroke, fill, font-size) plus fields
' parsed from it. Constructors get the string either directly or by looking up a StyleId row in a
' DataTable, then call Split to fill the fields, using defaults for missing properties. The
' setters rewrite properties inside Style through Utilities.Strings.SetPropertyvalue and do not
' call Split, so fields such as Stroke or Fill keep their earlier parsed values. Errors are shown
' in a message box instead of being thrown.
Option Compare Text

Public Class DrawStyle
	Public StyleId As Integer
	Public Style As String
	Public Stroke As String
	Public Strokewidth As String
	Public StrokeDashArray As String
	Public Fill As String
	Public Pattern As String
	Public Opacity As String
	Public FontSize As String
	Public FontSizeValue As Single
	Public FontFamily As String
	Public FontStyle As String

	Public TextAnchor As String
	Public Baseline As String
	Public BaselineShift As String
	Public BaselineShiftValue As Single
	Public Visibility As String
	Public Align As Draw.Align

	Sub New()
	End Sub

	Sub New(StylesTab As DataTable, StyleId As Integer)
		Me.New(StylesTab, StyleId, "", "")
	End Sub

	''' <summary>
	''' The Static locals are shared by every DrawStyle, so a repeated StyleId reuses the last
	''' string without querying the table, even when a different table is passed. Because
	''' non-positive IDs are tested first, the initial Laststyleid of 0 never hits this cache.
	''' </summary>
	Sub New(Stylestab As DataTable, StyleId As Integer, clss As Object, nvls As Object)
		Static Laststyleid As Integer
		Static Laststyle As String
		Try
			Me.StyleId = StyleId
			If Not StyleId > 0 Then
				' Any non-positive ID takes the fallback nvls, converted to String on assignment.
				Me.Style = nvls
				clss = ""
			ElseIf StyleId = Laststyleid Then
				Me.Style = Laststyle
			ElseIf IsNothing(Stylestab) Then
				Me.Style = nvls
				clss = ""
			ElseIf StyleId > 0 Then
				' Builds a filter such as "StyleId = 7" and takes the Style and Name columns of
				' the first matching row.
				Dim result As DataRow() = Stylestab.Select("StyleId = " & StyleId)
				If result.Length > 0 Then
					Me.Style = result(0)("Style")
					clss = result(0)("Name")
				Else
					Me.Style = nvls
					clss = ""
				End If
			Else
				Me.Style = nvls
				clss = ""
			End If
			' The cache is updated even when the fallback was used, so a later call with the same
			' ID gets that fallback string.
			Laststyleid = StyleId
			Laststyle = Me.Style
			' An empty style skips parsing, leaving the string fields Nothing and FontSizeValue 0.
			If (Not Style = "") Then
				Split()
			End If
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	Sub New(Style As String)
		Try
			' -1 marks a style given directly rather than looked up by ID.
			StyleId = -1
			Me.Style = Style
			If (Not Me.Style = "") Then
				Me.Split()
			End If
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	Public Sub SetAlign(Align As Draw.Align)
		Try
			Me.Align = Align

			' Horizontal part: None and the Left values map to start, the Center values to middle,
			' and the Right values to end.
			If Me.Align = Draw.Align.None Or Me.Align = Draw.Align.BottomLeft _
				Or Me.Align = Draw.Align.MiddleLeft Or Me.Align = Draw.Align.TopLeft Then
				Style = Utilities.Strings.SetPropertyvalue(Style, "text-anchor", "start")
			ElseIf Me.Align = Draw.Align.BottomCenter Or Me.Align = Draw.Align.MiddleCenter _
				Or Me.Align = Draw.Align.TopCenter Then
				Style = Utilities.Strings.SetPropertyvalue(Style, "text-anchor", "middle")
			ElseIf Me.Align = Draw.Align.BottomRight Or Me.Align = Draw.Align.MiddleRight _
				Or Me.Align = Draw.Align.TopRight Then
				Style = Utilities.Strings.SetPropertyvalue(Style, "text-anchor", "end")
			End If

			' Vertical part: Bottom gives baseline-shift 10% with value 0.1, None and Middle give
			' 0%, and Top gives -100% while BaselineShiftValue is stored as a positive 1.
			If Me.Align = Draw.Align.BottomCenter Or Me.Align = Draw.Align.BottomRight _
				Or Me.Align = Draw.Align.BottomLeft Then
				BaselineShiftValue = 0.1
				Style = Utilities.Strings.SetPropertyvalue(Style, "baseline-shift", "10%")
			ElseIf Me.Align = Draw.Align.None Or Me.Align = Draw.Align.MiddleCenter _
				Or Me.Align = Draw.Align.MiddleLeft Or Me.Align = Draw.Align.MiddleRight Then
				BaselineShiftValue = 0
				Style = Utilities.Strings.SetPropertyvalue(Style, "baseline-shift", "0%")
			ElseIf Me.Align = Draw.Align.TopCenter Or Me.Align = Draw.Align.TopLeft _
				Or Me.Align = Draw.Align.TopRight Then
				BaselineShiftValue = 1
				Style = Utilities.Strings.SetPropertyvalue(Style, "baseline-shift", "-100%")
			End If

		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	Sub SetStrokeColor(Color As System.Drawing.Color)
		Try
			' Alpha is ignored; Color.Red becomes "rgb(255,0,0)".
			Style = Utilities.Strings.SetPropertyvalue(Style, "stroke", "rgb(" & Color.R.ToString() & "," & Color.G.ToString() & "," & Color.B.ToString() & ")")
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	Sub SetFillColor(Color As System.Drawing.Color)
		Try
			Style = Utilities.Strings.SetPropertyvalue(Style, "fill", "rgb(" & Color.R.ToString() & "," & Color.G.ToString() & "," & Color.B.ToString() & ")")
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	Sub SetFillOpacity(Opacity As Single)
		Try
			Dim op As String = Opacity.ToString()
			' Under cultures with a decimal comma, ToString gives "0,5", so a comma is replaced
			' with a point.
			Utilities.Strings.change(op, ",", ".")
			Style = Utilities.Strings.SetPropertyvalue(Style, "fill-opacity", op)
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Sets stroke and fill to the same colour.
	''' </summary>
	Public Sub SetColor(Color As System.Drawing.Color)
		Try
			Style = Utilities.Strings.SetPropertyvalue(Style, "stroke", "rgb(" & Color.R.ToString() & "," & Color.G.ToString() & "," & Color.B.ToString() & ")")
			Style = Utilities.Strings.SetPropertyvalue(Style, "fill", "rgb(" & Color.R.ToString() & "," & Color.G.ToString() & "," & Color.B.ToString() & ")")
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	Sub Split()
		Try
			Me.Stroke = Utilities.Strings.GetPropertyvalue(Style, "stroke", "black")
			Me.Strokewidth = Utilities.Strings.GetPropertyvalue(Style, "stroke-width", "0.1")
			Me.StrokeDashArray = Utilities.Strings.GetPropertyvalue(Style, "stroke-dasharray", "")
			Me.Fill = Utilities.Strings.GetPropertyvalue(Style, "fill", "black")
			Me.Opacity = Utilities.Strings.GetPropertyvalue(Style, "opacity", "")
			Me.FontSize = Utilities.Strings.GetPropertyvalue(Style, "font-size", "10px")
			' "12px" gives 12, while a value such as "12pt" is not numeric after removing px, so
			' it falls back to 10.
			If IsNumeric(Me.FontSize.Replace("px", "")) Then
				Me.FontSizeValue = Val(Me.FontSize.Replace("px", ""))
			Else : Me.FontSizeValue = 10
			End If
			Me.FontFamily = Utilities.Strings.GetPropertyvalue(Style, "font-family", "Verdana")
			Me.FontStyle = Utilities.Strings.GetPropertyvalue(Style, "font-style", "Normal")
			' Pattern, Baseline and BaselineShift are not read from the string here.
			Me.TextAnchor = Utilities.Strings.GetPropertyvalue(Style, "text-anchor", "0.1")
			Me.Visibility = Utilities.Strings.GetPropertyvalue(Style, "visibility", "visible")
		Catch ex As Exception
			MsgBox(ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Copies every field one by one into a new instance created with the empty constructor. On
	''' failure it returns Nothing.
	''' </summary>
	Public Function Clone() As DrawStyle
		Try
			Clone = New DrawStyle()
			Clone.StyleId = StyleId
			Clone.Style = Style
			Clone.Stroke = Stroke
			Clone.Strokewidth = Strokewidth
			Clone.StrokeDashArray = StrokeDashArray
			Clone.Fill = Fill
			Clone.Pattern = Pattern
			Clone.Opacity = Opacity
			Clone.FontSize = FontSize
			Clone.FontSizeValue = FontSizeValue
			Clone.FontFamily = FontFamily
			Clone.FontStyle = FontStyle
			Clone.TextAnchor = TextAnchor
			Clone.Baseline = Baseline
			Clone.BaselineShift = BaselineShift
			Clone.BaselineShiftValue = BaselineShiftValue
			Clone.Visibility = Visibility
			Clone.Align = Align
		Catch ex As Exception
			MsgBox(ex.Message)
			Clone = Nothing
		End Try
	End Function
End Class
