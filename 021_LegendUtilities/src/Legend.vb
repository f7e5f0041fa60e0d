Option Compare Text

Imports System.Drawing
Imports Telerik.Windows.Documents.Fixed.Model.Editing

''' <summary>
''' A legend: its items in the order they are added, drawn one under the other inside r, on a
''' Graphics surface or into a PDF page. Each item reads ImageScale and r while it draws.
''' </summary>
Public Class Legend

  ''' <summary>
  ''' The symbol drawn beside an item's text. Charts name a marker Scatter and a line with markers
  ''' ScatterLine, maps name them Point and Rectangle: those names share the values that
  ''' LegendItem.Draw reads.
  ''' </summary>
  Public Enum ShapeType
    Undefined = 0
    Marker = 1
    Scatter = 1
    Point = 1
    Line = 2
    LineAndMarker = 3
    ScatterLine = 3
    Shape = 4
    Rectangle = 4
  End Enum

  ''' <summary>
  ''' Item is a symbol with its text. Space and Caption draw no symbol, a Caption's text takes the
  ''' legend's full width.
  ''' </summary>
  Public Enum LegendItemType
    Item = 0
    TextTitle = 1
    SeriesEnd = 2
    Space = 3
    Caption = 4
  End Enum

  Public LegendItems As New List(Of LegendItem)

  ''' <summary>
  ''' Pixels per millimetre on a Graphics surface; 1 in a PDF page, whose units are millimetres.
  ''' </summary>
  Public ImageScale As Single

  ''' <summary>
  ''' The area the legend is drawn in, set by Draw.
  ''' </summary>
  Public r As Windows.Rect

  Public Sub Add(LegendItem As LegendItem)

    LegendItems.Add(LegendItem)

  End Sub

  ''' <summary>
  ''' Draws the items from the top of r down, one row of 5 mm each (plus the extra lines of a
  ''' wrapped text).
  ''' </summary>
  Public Sub Draw(g As Graphics, r As Windows.Rect)

    Try

      Me.r = r
      ImageScale = g.DpiX / 25.4
      Dim x As Single = r.X
      Dim y As Single = r.Y + 2.5 * ImageScale
      For Each LegendItem As LegendItem In LegendItems
        LegendItem.Draw(g, x, y)
        y += 5 * ImageScale
      Next

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  Public Sub Draw(PDFEditor As FixedContentEditor, r As Windows.Rect)

    Try

      Me.r = r
      ImageScale = 1
      Dim x As Single = r.X
      Dim y As Single = r.Y + 2.5
      For Each LegendItem As LegendItem In LegendItems
        LegendItem.Draw(PDFEditor, x, y)
        y += 5
      Next

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

End Class
