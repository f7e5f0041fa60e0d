' LegendItem holds the look of one legend entry, a symbol plus its text, and draws it onto either
' a GDI+ Graphics or a Telerik fixed-document editor. Each Draw overload first draws the symbol
' chosen by ShapeType, with Space and Caption items drawing none, then writes the text to the
' right of the symbol, or at x for captions. Both overloads take x and y by reference and move y
' down for each text line, so the caller can see where the entry ended. The GDI+ path scales every
' offset by Legend.ImageScale and wraps long text, while the PDF path uses fixed offsets. Option
' Compare Text makes the = and <> string tests here, including those in FindByText and FindByKey,
' ignore case.
Option Compare Text

Imports System
Imports System.Drawing
Imports Telerik.Windows.Documents
Imports Telerik.Windows.Documents.Fixed.Model.Editing
Imports Telerik.Windows.Documents.Fixed.Model.Data
Imports Telerik.Windows.Documents.Fixed.Model
Imports Telerik.Windows.Documents.Fixed.Model.ColorSpaces
Imports MarkerUtilities
Imports Utilities
Public Class LegendItem

  Public Property Sequence As Integer
  Public Property Key As String
  Public Property Text As String
  Public Property TextFont As Drawing.Font
  Public Property TextForeColor As Drawing.Color
  Public Property TextBackColor As Drawing.Color
  Public Property ShapeType As Legend.ShapeType
  Public Property Marker As String
  Public Property PointColor As Drawing.Color
  Public Property PointSize As Single
  Public Property LineColor As Drawing.Color
  Public Property LineWidth As Single
  Public Property FillColor As Drawing.Color
  Public Property EnableOutline As Boolean
  Public Property OutlineColor As Drawing.Color
  Public Property OutlineWidth As Single
  Public Property Type As Legend.LegendItemType
  Public Property Caption As String
  ''' <summary>
  ''' Owning legend; Draw reads its ImageScale and r.Width, so it must be set before Draw is called,
  ''' which the parameterless constructor does not do.
  ''' </summary>
  Public Legend As Legend

  ''' <summary>
  ''' Defaults to an 8 point regular Verdana font so text can be measured without further setup.
  ''' </summary>
  Public Sub New()

    Sequence = 0
    TextFont = New Drawing.Font("Verdana", 8, Drawing.FontStyle.Regular)

  End Sub

  Public Sub New(Legend As Legend)

    Try

      Me.Legend = Legend
      Sequence = 0
      TextFont = New Drawing.Font("Verdana", 8, Drawing.FontStyle.Regular)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' This overload leaves TextFont unset; both Draw overloads create the default Verdana font on
  ''' first use if Text is not empty.
  ''' </summary>
  Public Sub New(Legend As Legend, Type As Legend.LegendItemType)

    Try

      Me.Legend = Legend
      Sequence = 0
      Me.Type = Type

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' y is the vertical centre of the symbol on entry; on exit it holds the centre of the last text
  ''' line drawn, because it is passed by reference.
  ''' </summary>
  Public Sub Draw(g As Drawing.Graphics, ByRef x As Single, ByRef y As Single)

    Try

      Dim PointColor As New SolidBrush(Me.PointColor)
      Dim LinePen As New Pen(Me.LineColor, Me.LineWidth * Legend.ImageScale)
      ' The outline pen is thinner than the line pen: its width is OutlineWidth times ImageScale
      ' times 0.35.
      Dim OutlinePen As New Pen(Me.OutlineColor, Me.OutlineWidth * Legend.ImageScale * 0.35)
      If Type = Legend.LegendItemType.Space Then
      ElseIf Type = Legend.LegendItemType.Caption Then
      ElseIf ShapeType = Legend.ShapeType.Marker Then
        Dim MarkerPt As PointF
        ' The marker is centred 5 units right of x, the middle of the 10 unit symbol slot that
        ' Line and Shape also use.
        MarkerPt.X = x + 5 * Legend.ImageScale
        MarkerPt.Y = y
        Dim Marker As New MarkerUtilities.Marker(g, MarkerPt, Me.Marker, Me.PointColor, Me.PointSize, Me.FillColor, Me.EnableOutline, Me.OutlineColor, Me.OutlineWidth)
      ElseIf ShapeType = Legend.ShapeType.Line Then
        Dim Pts(1) As PointF
        Pts(0).X = x
        Pts(0).Y = y
        Pts(1).X = x + 10 * Legend.ImageScale
        Pts(1).Y = y
        ' A polygon of two points is drawn as a single segment from x to x plus 10 scaled units.
        g.DrawPolygon(LinePen, Pts)
      ElseIf ShapeType = Legend.ShapeType.LineAndMarker Then
        Dim Pts(1) As PointF
        ' The line runs from 1 to 9 scaled units so the markers drawn at both ends stay inside the
        ' 10 unit slot.
        Pts(0).X = x + 1 * Legend.ImageScale
        Pts(0).Y = y
        Pts(1).X = x + 9 * Legend.ImageScale
        Pts(1).Y = y
        g.DrawPolygon(LinePen, Pts)
        Dim Marker As New MarkerUtilities.Marker(g, Pts(0), Me.Marker, Me.PointColor, Me.PointSize, Me.FillColor, Me.EnableOutline, Me.OutlineColor, Me.OutlineWidth)
        Marker = New MarkerUtilities.Marker(g, Pts(1), Me.Marker, Me.PointColor, Me.PointSize, Me.FillColor, Me.EnableOutline, Me.OutlineColor, Me.OutlineWidth)
      ElseIf ShapeType = Legend.ShapeType.Shape Then
        Dim r As New Rectangle()
        r.X = CInt(x)
        ' The 10 by 3 unit box is centred on y; with ImageScale 2 and y 40 it spans y 37 to 43 and
        ' is 20 pixels wide.
        r.Y = CInt(y - 1.5 * Legend.ImageScale)
        r.Width = CInt(10 * Legend.ImageScale)
        r.Height = CInt(3 * Legend.ImageScale)
        g.FillRectangle(New SolidBrush(Me.FillColor), r)
        If Me.EnableOutline Then g.DrawRectangle(OutlinePen, r)
      End If

      'draw item text
      If Me.Text <> "" Then
        If IsNothing(Me.TextFont) Then Me.TextFont = New Drawing.Font("Verdana", 8, Drawing.FontStyle.Regular)
        Dim line As String
        Dim nextLine As String
        Dim dummyLine As String
        Dim i As Integer
        Dim StartPos As Integer
        Dim FoundPos As Boolean
        Dim s As SizeF = New SizeF()
        s = g.MeasureString(Me.Text, Me.TextFont)
        Dim MaxLineWidth As Single
        ' Captions have no symbol, so they get the full legend width; other items lose 10 scaled
        ' units for the symbol.
        If Type = Legend.LegendItemType.Caption Then
          MaxLineWidth = Legend.r.Width
        Else
          MaxLineWidth = Legend.r.Width - 10 * Legend.ImageScale
        End If

        ' Loop and display all lines
        line = Me.Text
        ' Stepping back 4 units here cancels the first 4 unit step in the loop, so the first line
        ' sits on the entry's y and each later line is 4 scaled units lower, e.g. 50, 54, 58 at
        ' scale 1.
        y = y - 4 * Legend.ImageScale
        Do While line <> ""
          ' Get line of text to print and print
          dummyLine = line
          nextLine = ""
          s = g.MeasureString(dummyLine, Me.TextFont)
          StartPos = line.Length - 1
          ' While the candidate line is too wide, scan backwards for a break character and cut
          ' just after it, so the break character stays at the end of the first part; StartPos
          ' moves below that break so the next pass finds an earlier one.
          Do While s.Width > MaxLineWidth
            ' Break at last blank, comma or semicolon
            FoundPos = False
            For i = StartPos To 1 Step -1
              ' Mid is 1-based, so i runs over character positions 1 to Length minus 1 of the
              ' remaining text.
              If InStr(" ,;:/-", Mid(line, i, 1), CompareMethod.Text) > 0 Then
                dummyLine = Mid(line, 1, i)
                ' The rest of the text after the break becomes the next line; e.g. "Total flow
                ' rate" that is too wide first splits into "Total flow " and "rate".
                nextLine = Mid(line, i + 1)
                StartPos = i - 1
                FoundPos = True
                Exit For
              End If
            Next i
            s = g.MeasureString(dummyLine, Me.TextFont)
            If FoundPos = False Then
              ' With no break left, the line is drawn even if wider than MaxLineWidth.
              Exit Do 'can't find a good place to break string, so go with it.
            End If
          Loop

          ' Draw string
          y = y + 4 * Legend.ImageScale
          If Type = Legend.LegendItemType.Caption Then
            ' Subtracting half the measured height centres each line vertically on y; captions
            ' start 1 scaled unit left of x, other text 14 scaled units right of x, past the
            ' symbol.
            g.DrawString(dummyLine, _
                         Me.TextFont, _
                         New SolidBrush(Me.TextForeColor), _
                         x - 1 * Legend.ImageScale, _
                         y - (s.Height * 0.5))
          Else
            g.DrawString(dummyLine, _
                         Me.TextFont, _
                         New SolidBrush(Me.TextForeColor), _
                         x + 14 * Legend.ImageScale, _
                         y - (s.Height * 0.5))
          End If

          line = nextLine
        Loop
      End If

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Same layout as the GDI+ overload, but offsets are not multiplied by ImageScale, and colours
  ''' and widths go through the editor's graphic properties, which stay set after this call.
  ''' </summary>
  Public Sub Draw(PDFEditor As FixedContentEditor,
                  ByRef x As Single, ByRef y As Single)

    Try

      If Type = Legend.LegendItemType.Space Then
      ElseIf Type = Legend.LegendItemType.Caption Then
      ElseIf ShapeType = Legend.ShapeType.Marker Then
        Dim MarkerPt As PointF
        MarkerPt.X = x + 5
        MarkerPt.Y = y
        Dim Marker As New MarkerUtilities.Marker(PDFEditor, MarkerPt, Me.Marker, Me.PointColor, Me.PointSize, Me.FillColor, Me.EnableOutline, Me.OutlineColor, Me.OutlineWidth)
      ElseIf ShapeType = Legend.ShapeType.Line Then
        Dim Pts(1) As PointF
        Pts(0).X = x
        Pts(0).Y = y
        Pts(1).X = x + 10
        Pts(1).Y = y
        PDFEditor.GraphicProperties.IsStroked = True
        PDFEditor.GraphicProperties.IsFilled = False
        ' The stroke colour keeps the alpha channel; the fill colours for Shape below use only
        ' RGB.
        PDFEditor.GraphicProperties.StrokeColor = New RgbColor(Me.LineColor.A, Me.LineColor.R, Me.LineColor.G, Me.LineColor.B)
        PDFEditor.GraphicProperties.StrokeThickness = Me.LineWidth * 0.75
        PDFEditor.DrawLine(New Windows.Point(Pts(0).X, Pts(0).Y), New Windows.Point(Pts(1).X, Pts(1).Y))
      ElseIf ShapeType = Legend.ShapeType.LineAndMarker Then
        Dim Pts(1) As PointF
        Pts(0).X = x + 1
        Pts(0).Y = y
        Pts(1).X = x + 9
        Pts(1).Y = y
        PDFEditor.GraphicProperties.IsStroked = True
        PDFEditor.GraphicProperties.IsFilled = False
        PDFEditor.GraphicProperties.StrokeColor = New RgbColor(Me.LineColor.A, Me.LineColor.R, Me.LineColor.G, Me.LineColor.B)
        PDFEditor.GraphicProperties.StrokeThickness = Me.LineWidth * 0.75
        PDFEditor.DrawLine(New Windows.Point(Pts(0).X, Pts(0).Y), New Windows.Point(Pts(1).X, Pts(1).Y))
        Dim Marker As New MarkerUtilities.Marker(PDFEditor, Pts(0), Me.Marker, Me.PointColor, Me.PointSize, Me.FillColor, Me.EnableOutline, Me.OutlineColor, Me.OutlineWidth)
        Marker = New MarkerUtilities.Marker(PDFEditor, Pts(1), Me.Marker, Me.PointColor, Me.PointSize, Me.FillColor, Me.EnableOutline, Me.OutlineColor, Me.OutlineWidth)
      ElseIf ShapeType = Legend.ShapeType.Shape Then
        Dim r As New Windows.Rect()
        r.X = x
        r.Y = y - 1.5
        r.Width = 10
        r.Height = 3
        PDFEditor.GraphicProperties.IsFilled = True
        PDFEditor.GraphicProperties.FillColor = New RgbColor(Me.FillColor.R, Me.FillColor.G, Me.FillColor.B)
        If Me.EnableOutline Then
          PDFEditor.GraphicProperties.IsStroked = True
          PDFEditor.GraphicProperties.StrokeColor = New RgbColor(Me.OutlineColor.R, Me.OutlineColor.G, Me.OutlineColor.B)
          PDFEditor.GraphicProperties.StrokeThickness = Me.OutlineWidth * 0.75
        Else
          PDFEditor.GraphicProperties.IsStroked = False
        End If
        PDFEditor.DrawRectangle(r)
      End If

      'draw item text
      If Me.Text <> "" Then
        If IsNothing(Me.TextFont) Then Me.TextFont = New Drawing.Font("Verdana", 8, Drawing.FontStyle.Regular)
        Dim line As String
        Dim nextLine As String

        Dim Size As Windows.Size

        Dim Block As New Telerik.Windows.Documents.Fixed.Model.Editing.Block()

        Dim Font As Telerik.Windows.Documents.Fixed.Model.Fonts.FontBase = Nothing

        Dim FontStyle As Windows.FontStyle = Windows.FontStyles.Normal

        Dim FontWeight As Windows.FontWeight = Windows.FontWeights.Normal

        If Me.TextFont.Italic Then

          FontStyle = Windows.FontStyles.Italic

        End If

        If Me.TextFont.Bold Then

          FontWeight = Windows.FontWeights.Bold

        End If

        ' On failure TryCreateFont leaves Font as Nothing, and that value is then given to both
        ' the block and the editor.
        Fixed.Model.Fonts.FontsRepository.TryCreateFont(New System.Windows.Media.FontFamily(Me.TextFont.FontFamily.Name), FontStyle, FontWeight, Font)

        Block.TextProperties.Font = Font
        ' The font size is converted with a factor of 25.4 over 96; an 8 point font gives about
        ' 2.12.
        Block.TextProperties.FontSize = Me.TextFont.Size * 25.4 / 96

        Block.InsertText(Me.Text)

        ' The whole text is measured once; its height is used to centre every line drawn below.
        Size = Block.Measure()


        PDFEditor.GraphicProperties.FillColor = New RgbColor(Me.TextForeColor.A, Me.TextForeColor.R, Me.TextForeColor.G, Me.TextForeColor.B)
        PDFEditor.TextProperties.Font = Font
        PDFEditor.TextProperties.FontSize = Me.TextFont.Size * 25.4 / 96

        Dim MaxLineWidth As Single
        If Type = Legend.LegendItemType.Caption Then
          MaxLineWidth = Legend.r.Width
        Else
          MaxLineWidth = Legend.r.Width - 20 * Legend.ImageScale
        End If

        ' Loop and display all lines
        line = Me.Text
        y = y - 4
        Dim xTmp As Single
        Dim yTmp As Single
        ' nextLine is only ever reset to empty, so this loop runs once and draws all of Text as a
        ' single line.
        Do While line <> ""
          ' Get line of text to print and print
          nextLine = ""
          y = y + 4

          If Type = Legend.LegendItemType.Caption Then

            xTmp = x - 1

            yTmp = y - (Size.Height * 0.5)

          Else

            xTmp = x + 14

            yTmp = y - (Size.Height * 0.5)

          End If

          ' Matrix is a structure, so m is a copy; translating it and assigning a new position
          ' moves the text origin to the line's spot.
          Dim m As Windows.Media.Matrix = PDFEditor.Position.Matrix

          m.TranslatePrepend(xTmp, yTmp)

          PDFEditor.Position = New MatrixPosition(m)

          PDFEditor.DrawText(Me.Text)

          ' Prepending the opposite translation returns the editor to its earlier position, so the
          ' next item is placed from the same origin.
          m.TranslatePrepend(-1 * xTmp, -1 * yTmp)
          PDFEditor.Position = New MatrixPosition(m)

          line = nextLine
        Loop
      End If


    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Makes a shallow copy: the new item shares the same Font object and Legend; on error it shows a
  ''' message and returns Nothing.
  ''' </summary>
  Public Function Copy() As LegendItem

    Dim Section As String = ""

    Try

      Dim item As New LegendItem()
      item.Sequence = Sequence
      item.Key = Key
      item.Text = Text
      item.TextFont = TextFont
      item.TextForeColor = TextForeColor
      item.TextBackColor = TextBackColor
      item.ShapeType = ShapeType
      item.Marker = Marker
      item.PointColor = PointColor
      item.PointSize = PointSize
      item.LineColor = LineColor
      item.LineWidth = LineWidth
      item.FillColor = FillColor
      item.EnableOutline = EnableOutline
      item.OutlineColor = OutlineColor
      item.OutlineWidth = OutlineWidth
      item.Legend = Legend

      Return item

    Catch ex As Exception
      MsgBox(ex.ToString)
      Return Nothing
    End Try

  End Function

  ''' <summary>
  ''' Builds a predicate for list searches such as List.Find; because of Option Compare Text, "Flow"
  ''' matches an item whose Text is "FLOW".
  ''' </summary>
  Public Shared Function FindByText(ByVal Text As String) As Predicate(Of LegendItem)

    Return Function(LegendItem2 As LegendItem) _
           Text = LegendItem2.Text

  End Function

  ''' <summary>
  ''' Same as FindByText but matches on Key, also ignoring case.
  ''' </summary>
  Public Shared Function FindByKey(ByVal Key As String) As Predicate(Of LegendItem)

    Return Function(LegendItem2 As LegendItem) _
           Key = LegendItem2.Key

  End Function

End Class
