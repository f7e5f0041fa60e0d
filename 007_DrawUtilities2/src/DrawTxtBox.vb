' Builds the labelled box attached to a DrawCurve. SetSize measures up to six text lines into r0.
' Locate centres the box r on the point dp. SVG writes a line from the curve point p to the box,
' then the box outline and the texts, into an SVG element. The calls belong in that order, since
' SVG reads r and Locate reads r0.
Option Compare Text
Imports System.Drawing
Imports Utilities.Lines

Public Class DrawTxtBox
	''' <summary>
	''' p is where the connecting line starts; dp is the box centre, which the constructor sets
	''' equal to p.
	''' </summary>
	Public p As PointF
	Public dp As PointF
	''' <summary>
	''' r0 holds only the measured size; r is the placed box that SVG draws.
	''' </summary>
	Public r0 As RectangleF
	Public r As RectangleF
	Public Draw As Draw
	Public DrawArea As DrawArea
	Public DRawCurve As DrawCurve

	Public Text1 As String
	Public Text2 As String
	Public Text3 As String
	Public Text4 As String
	Public Text5 As String
	Public Text6 As String

	Public Sub New()
	End Sub
	Public Sub New(ByVal DRawCurve As DrawCurve, ByVal p As PointF)
		Try
			Me.DRawCurve = DRawCurve
			DrawArea = DRawCurve.DrawArea
			Draw = DrawArea.Draw
			Me.p = p
			dp = p

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	Public Sub SVG(ByRef SElement As Xml.XmlElement)
		Try
			Dim d2 As Single
			Dim d1 As Single
			Dim d3 As Single
			Dim s As String
			Dim DrawTxt As DrawTxt
			d1 = DistanceBetweenPoints(p.X, p.Y, dp.X, dp.Y)
			' Tests the top, right, bottom and left edges in that order and ends the line at the
			' first crossing that lies nearer to p than dp does, so the line stops at the box
			' border; if no edge qualifies, the line runs all the way to dp.
			If LCross(p.X, p.Y, dp.X, dp.Y, r.Left, r.Y, r.Right, r.Y, d2, d3) AndAlso
			   DistanceBetweenPoints(p.X, p.Y, d2, d3) < d1 Then
				Draw.NewLine(Draw.Doc, SElement, p.X, p.Y, d2, d3, New DrawStyle(Draw.StylesTab, DRawCurve.StyleId, "", "stroke:black;stroke-width:0.1;fill:none").Style)
			ElseIf LCross(p.X, p.Y, dp.X, dp.Y, r.Right, r.Y, r.Right, r.Y + r.Height, d2, d3) AndAlso
				   DistanceBetweenPoints(p.X, p.Y, d2, d3) < d1 Then
				Draw.NewLine(Draw.Doc, SElement, p.X, p.Y, d2, d3, New DrawStyle(Draw.StylesTab, DRawCurve.StyleId, "", "stroke:black;stroke-width:0.1;fill:none").Style)
			ElseIf LCross(p.X, p.Y, dp.X, dp.Y, r.Right, r.Y + r.Height, r.Left, r.Y + r.Height, d2, d3) AndAlso
				   DistanceBetweenPoints(p.X, p.Y, d2, d3) < d1 Then
				Draw.NewLine(Draw.Doc, SElement, p.X, p.Y, d2, d3, New DrawStyle(Draw.StylesTab, DRawCurve.StyleId, "", "stroke:black;stroke-width:0.1;fill:none").Style)

			ElseIf LCross(p.X, p.Y, dp.X, dp.Y, r.Left, r.Y + r.Height, r.Left, r.Y, d2, d3) AndAlso
				   DistanceBetweenPoints(p.X, p.Y, d2, d3) < d1 Then
				Draw.NewLine(Draw.Doc, SElement, p.X, p.Y, d2, d3, New DrawStyle(Draw.StylesTab, DRawCurve.StyleId, "", "stroke:black;stroke-width:0.1;fill:none").Style)

			Else
				Draw.NewLine(Draw.Doc, SElement, p.X, p.Y, dp.X, dp.Y, New DrawStyle(Draw.StylesTab, DRawCurve.StyleId, "", "stroke:black;stroke-width:0.1;fill:none").Style)
			End If


			Draw.NewRect(Draw.Doc, SElement, r.X, r.Y + r.Height, r.Width, r.Height, "", New DrawStyle(Draw.StylesTab, DRawCurve.StyleId, "", "stroke:black;stroke-width:0.1;fill:none").Style)

			' Each text position is resolved against this rectangle through its DrawTxt anchor
			' before Draw.Transform is applied.
			Dim rec = New DrawRect(Draw, r.X, r.Y, r.Right, r.Y + r.Height, 0)


			For i As Integer = 1 To 6
				If i = 1 Then s = Text1 : DrawTxt = DRawCurve.Text1
				If i = 2 Then s = Text2 : DrawTxt = DRawCurve.Text2
				If i = 3 Then s = Text3 : DrawTxt = DRawCurve.Text3
				If i = 4 Then s = Text4 : DrawTxt = DRawCurve.Text4
				If i = 5 Then s = Text5 : DrawTxt = DRawCurve.Text5
				If i = 6 Then s = Text6 : DrawTxt = DRawCurve.Text6

				If s <> "" Then
					Draw.NewText(Draw.Doc, SElement, Draw.Transform(rec.Translate(DrawTxt.Anchor, DrawTxt.p)), s, DrawTxt.DrawStyle.Style)

				End If
			Next
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	Public Sub SetSize()
		Try
			Dim fit As Boolean = True
			Dim w, h, t, b As Single
			Dim Text As String
			Dim DrawTxt As DrawTxt
			Dim size As RectangleF
			w = 0 : h = 0 : t = 0 : b = 0
			For i = 1 To 6
				If i = 1 Then Text = Text1 : DrawTxt = DRawCurve.Text1
				If i = 2 Then Text = Text2 : DrawTxt = DRawCurve.Text2
				If i = 3 Then Text = Text3 : DrawTxt = DRawCurve.Text3
				If i = 4 Then Text = Text4 : DrawTxt = DRawCurve.Text4
				If i = 5 Then Text = Text5 : DrawTxt = DRawCurve.Text5
				If i = 6 Then Text = Text6 : DrawTxt = DRawCurve.Text6
				' Lines with anchor 0 or with empty text do not count toward the size.
				If DrawTxt.Anchor <> 0 AndAlso Text <> "" Then
					size = DrawTxt.Extent(DrawTxt.p, Text)
					size.Width = size.Width + 0.5
					If size.Width > w Then w = size.Width
					If size.Top < t Then t = size.Top
					If size.Bottom > b Then b = size.Bottom


				End If
			Next
			' The fixed width and fixed height settings on the curve override the measured values
			' independently of each other.
			If DRawCurve.TextBoxFixedWidth Then w = DRawCurve.TextBoxWidth
			If DRawCurve.TextBoxFixedHeight Then
				h = DRawCurve.TextBoxHeight
			Else
				' t and b start at 0, so the height always spans the zero line; tops of -4 and -3
				' with bottoms of 1 and 2 give h = 2 - (-4) + 0.5 = 6.5.
				h = b - t + 0.5
			End If
			r0.Width = w
			r0.Height = h
			r = r0
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Centres r on dp; for dp (50, 20) and r0 of 12.5 by 6.5, this gives r.X = 43.75 and r.Y =
	''' 16.75.
	''' </summary>
	Public Sub Locate()
		r.X = dp.X - r0.Width / 2
		r.Y = dp.Y - r0.Height / 2
		r.Width = r0.Width
		r.Height = r0.Height
	End Sub

End Class
