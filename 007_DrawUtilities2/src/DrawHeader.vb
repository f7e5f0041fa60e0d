' Loads a drawing's header from one header row: a symbol, continuation text, page text and a logo,
' each read under its own column prefix. Save writes the header back to the drHeader rows of the
' current drawing. Svg emits the header into the SVG document. It puts the symbol and page text in
' a group under StaticElement1, and the continuation text in a group under StaticElement2. Both
' groups take their layer from CADLayer through nz, with "Header" as the fallback. Option Compare
' Text makes the string comparisons here case-insensitive.
Option Compare Text
Imports System.Xml
Imports Utilities.Strings

Imports DBUtilities

Public Class DrawHeader
    Public Symbol As DrawSym
    Public Continuation, PageText As DrawTxt
    Public Logo As DrawLogo
    Public CADLayer As String
    Public Visible, Active As Boolean

    Public Draw As Draw
    ''' <summary>
    ''' Active is read straight from the row, outside any Try, so HRow must have an Active column or
    ''' the constructor throws.
    ''' </summary>
    Public Sub New(Draw As Draw, HRow As DataRow)
        Me.Draw = Draw
        Me.Symbol = New DrawSym(Draw, HRow, "Symbol")
        Me.Continuation = New DrawTxt(Draw, HRow, "Continuation", 0)
        Me.PageText = New DrawTxt(Draw, HRow, "PageText", 0)
        Me.Logo = New DrawLogo(Draw, HRow, "Logo", 0)
        Me.Active = nz(HRow("Active"), False)
    End Sub

    Public Sub Save()
        Dim Msg As String = ""
        Dim DBTable As dbTable
        Dim DataTable As DataTable

        Try
            ' Every row selected for the current DrawingId receives the same values, and the table
            ' is then written back in a single Save call.
            DBTable = New dbTable(Draw.ConnectDraw, "Select * From drHeader where DrawingId = """ & Draw.DrawingId.ToString & """", "drHeader", True, False, Msg, Nothing)
            DataTable = DBTable.DataTable
            For Each Row As DataRow In DataTable.Rows
                Me.Symbol.Save(Row)
                Me.Continuation.Save(Row)
                Me.PageText.Save(Row)
                Me.Logo.Save(Row)
                Row("Active") = Me.Active
            Next
            DBTable.Save(Msg)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Svg()
        Dim Symbol As DrawSym = Me.Symbol
        Dim Continuation As DrawTxt = Me.Continuation
        Dim PageText As DrawTxt = Me.PageText
        Dim G, Gt As XmlElement
        Dim Use As XmlElement
        Dim Text As XmlElement
        Try
            Draw.AddComment(Draw.Doc, Draw.StaticElement2, "Header")
            G = Draw.NewG(Draw.Doc, Draw.StaticElement1, "Header", "Header", "", "", nz(CADLayer, "Header"), "", "")
            Gt = Draw.NewG(Draw.Doc, Draw.StaticElement2, "Header", "Header", "", "", nz(CADLayer, "Header"), "", "")
            ' The symbol is placed by offsetting its point from the chosen anchor of the inner
            ' frame.
            Use = Draw.NewUse(Draw.Doc, G, Draw.DRawFrame.InnerFrame.Translate(Symbol.Anchor, Symbol.p), Symbol.Symbol)
            If Continuation.Text <> "" Then
                ' Continuation text goes on every page but the first; with a single page, this
                ' loop does not run.
                For Page = 2 To Draw.Pages
                    Text = Draw.NewText(Draw.Doc, Gt, "Page" & Page, "", "", Draw.DRawFrame.InnerFrame.Translate1(Continuation.Anchor, Continuation.p), Continuation.TextFormat(Nothing), Continuation.DrawStyle.Style)
                Next
            End If
            If Me.PageText.Text <> "" Or Me.PageText.Mask <> "" Then
                For Page = 1 To Draw.Pages
                    ' Fills the page text with the current page number and the page count. It must
                    ' run before NewText, which reads the result through TextFormatted.
                    Me.PageText.TextFormat("Page", Page, "Pages", Draw.Pages, "", "", "", "", "", "")
                    Text = Draw.NewText(Draw.Doc, G, "Page" & Page, "", "", Draw.DRawFrame.InnerFrame.Translate1(PageText.Anchor, PageText.p), PageText.TextFormatted, PageText.DrawStyle.Style)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
