' Holds a drawing's footer: a symbol, a continuation text, a page-number text and a logo. Each
' part is built from its own columns of one data row. Save writes the parts back into every
' drFooter row of the drawing. Svg renders them into two static SVG groups and repeats the page
' texts for each page. Each method catches its exceptions and shows them in a message box instead
' of throwing.
Option Compare Text

Imports DBUtilities
Imports System.Data
Imports Utilities.Strings
Imports System.Xml
Imports System.Drawing
Imports DrawUtilities2.Draw

Public Class DrawFooter

  Public Symbol As DrawSym
  Public Continuation As DrawTxt
  Public PageText As DrawTxt
  Public Logo As DrawLogo
  Public CADLayer As String
  Public Visible As Boolean
  Public Active As Boolean

  Public Draw As Draw

  ''' <summary>
  ''' Each part reads its own named columns from FRow; CADLayer and Visible are not set here, so the
  ''' layer passed in Svg depends on what nz gives for an unset CADLayer.
  ''' </summary>
  Public Sub New(ByVal Draw As Draw, ByVal FRow As DataRow)
    Try

      Me.Draw = Draw

      Symbol = New DrawSym(Draw, FRow, "Symbol")
      Continuation = New DrawTxt(Draw, FRow, "Continuation", 0)
      PageText = New DrawTxt(Draw, FRow, "PageText", 0)
      Logo = New DrawLogo(Draw, FRow, "Logo", 0)
      Active = nz(FRow("Active"), False)

    Catch ex As Exception : MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub Save()
    Try

      Dim ErrorMessage As String = ""
      ' The DrawingId is wrapped in double quotes inside the SQL text; every matching row receives
      ' the same values, and with no match the loop writes nothing before the table is saved.
      Dim sqlRec As String = "Select * from drFooter where DrawingId = " & Chr(34) & Draw.DrawingId.ToString & Chr(34)
      Dim aTable As New dbTable(Draw.ConnectDraw, sqlRec, "drFooter", True, False, ErrorMessage)
      Dim aDatatable As DataTable = aTable.DataTable

      Dim aDataRow As DataRow
      For Each aDataRow In aDatatable.Rows

        Symbol.Save(aDataRow)
        Continuation.Save(aDataRow)
        PageText.Save(aDataRow)
        Logo.Save(aDataRow)
        aDataRow("Active") = Active

      Next

      aTable.Save(ErrorMessage)

    Catch ex As Exception : MsgBox(ex.ToString)
    End Try
  End Sub

  Public Sub Svg()
    Try

      AddComment(Draw.Doc, Draw.StaticElement2, "Footer")
      ' The symbol, page texts and logo go into the group under StaticElement1, while the
      ' continuation text goes into the group under StaticElement2.
      Dim PElement1 As XmlElement = NewG(Draw.Doc, Draw.StaticElement1, "Footer", "Footer", , , nz(CADLayer, "Footer"))
      Dim PElement2 As XmlElement = NewG(Draw.Doc, Draw.StaticElement2, "Footer", "Footer", , , nz(CADLayer, "Footer"))

      NewUse(Draw.Doc, PElement1, Draw.DRawFrame.InnerFrame.Translate1(Symbol.Anchor, Symbol.p), Symbol.Symbol)

      ' Runs Pages - 1 times, so the last page gets no continuation text; with 3 pages it is drawn
      ' twice, both times at the same translated anchor.
      If Continuation.Text <> "" Then
        For i As Integer = 1 To Draw.Pages - 1
          NewText(Draw.Doc, PElement2, "Page" & i, "", "", Draw.DRawFrame.InnerFrame.Translate1(Continuation.Anchor, Continuation.p), Continuation.TextFormat(), Continuation.DrawStyle.Style)
        Next
      End If

      If PageText.Anchor <> 0 AndAlso (PageText.Text <> "" OrElse PageText.Mask <> "") Then
        For i As Integer = 1 To Draw.Pages
          ' TextFormat fills TextFormatted with page i and the page count, so it has to run before
          ' the NewText call that reads it; with 3 pages it runs for 1, 2 and 3.
          PageText.TextFormat("Page", i, "Pages", Draw.Pages)
          NewText(Draw.Doc, PElement1, "Page" & i, "", "", Transform(Draw.DRawFrame.InnerFrame.Translate1(PageText.Anchor, PageText.p), PageText.Angle), PageText.TextFormatted, PageText.DrawStyle.Style)
        Next
      End If


      If Logo.Display Then
        Dim PointF As New PointF
        PointF.X = Logo.p.X
        PointF.Y = Logo.p.Y
        NewImage(Draw.Doc, PElement1, "", "Logo", Transform(Draw.DRawFrame.InnerFrame.Translate1(Logo.Anchor, PointF), Logo.Angle), Logo.Width, Logo.Height, "data:image/png;base64;" & Draw.LogoImage)
      End If

    Catch ex As Exception : MsgBox(ex.ToString)
    End Try
  End Sub


End Class
