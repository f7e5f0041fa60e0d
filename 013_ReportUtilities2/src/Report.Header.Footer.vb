' Maps a report's footer and header settings between a row of the report data set and typed
' properties, and draws them into the report's flow document. ReportFooter and ReportHeader follow
' the same path: one constructor creates a new row (load fallbacks, assign ids, write back, add to
' the table), the other wraps an existing row through Load. UpdateRow copies the properties back
' into the row, and Save runs UpdateRow before saving the whole data set. Add builds a header or
' footer on the first section as a table whose cells are filled through the report's shared
' DocumentEditor, so that editor's cursor position is state carried between the inserts. Errors in
' most members are shown in a message box rather than raised, while Save lets them propagate.
Option Compare Text

Imports System.Data.SqlClient
Imports System.IO
Imports Telerik.Windows.Documents
Imports Telerik.Windows.Documents.Flow.Model
Imports Telerik.Windows.Documents.Flow.Model.Styles

Imports DBUtilities
Imports LogUtilities
Imports SystemUtilities2
Imports Utilities
Imports WindowsBase


' class ReportFooter
Public Class ReportFooter

    ''' <summary>
    ''' The properties below only read and write these fields, so setting either has the same
    ''' effect; neither touches DataRow until UpdateRow runs.
    ''' </summary>
    Public _ReportId As Guid
    Public _FooterId As Guid
    Public _FooterText As String
    Public _FooterStyleId As Guid
    Public _PageText As String
    Public _PageStyleId As Guid
    ''' <summary>
    ''' -999 is the fallback Load and UpdateRow use for both logo sizes when Strings.nz or
    ''' Strings.nulv falls back.
    ''' </summary>
    Public _LogoWidth As Single
    Public _LogoHeight As Single
    Public _LogoDisplay As Boolean
    ''' <summary>
    ''' Load falls back to False for LogoDisplay and Active.
    ''' </summary>
    Public _Active As Boolean

    Public Property ReportId() As Guid
        Get
            Return Me._ReportId
        End Get
        Set(ByVal value As Guid)
            Me._ReportId = value
        End Set
    End Property
    Public Property FooterId() As Guid
        Get
            Return Me._FooterId
        End Get
        Set(ByVal value As Guid)
            Me._FooterId = value
        End Set
    End Property
    Public Property FooterText() As String
        Get
            Return Me._FooterText
        End Get
        Set(ByVal value As String)
            Me._FooterText = value
        End Set
    End Property
    Public Property FooterStyleId() As Guid
        Get
            Return Me._FooterStyleId
        End Get
        Set(ByVal value As Guid)
            Me._FooterStyleId = value
        End Set
    End Property
    Public Property PageText() As String
        Get
            Return Me._PageText
        End Get
        Set(ByVal value As String)
            Me._PageText = value
        End Set
    End Property
    Public Property PageStyleId() As Guid
        Get
            Return Me._PageStyleId
        End Get
        Set(ByVal value As Guid)
            Me._PageStyleId = value
        End Set
    End Property
    Public Property LogoWidth() As Single
        Get
            Return Me._LogoWidth
        End Get
        Set(ByVal value As Single)
            Me._LogoWidth = value
        End Set
    End Property
    Public Property LogoHeight() As Single
        Get
            Return Me._LogoHeight
        End Get
        Set(ByVal value As Single)
            Me._LogoHeight = value
        End Set
    End Property
    Public Property LogoDisplay() As Boolean
        Get
            Return Me._LogoDisplay
        End Get
        Set(ByVal value As Boolean)
            Me._LogoDisplay = value
        End Set
    End Property
    Public Property Active() As Boolean
        Get
            Return Me._Active
        End Get
        Set(ByVal value As Boolean)
            Me._Active = value
        End Set
    End Property

    ''' <summary>
    ''' Report supplies the data set, the report id, the document, the DocumentEditor and the style
    ''' lookup. DataRow is the row this object reads from and writes to, and each Load call replaces
    ''' it.
    ''' </summary>
    Public Report As Report
    Public DataRow As DataRow

    ' new
    Public Sub New()

    End Sub

    ' new
    Public Sub New(ByVal Report As Report)

        ' Order matters: Load on the fresh row gives every property its fallback, the ids are then
        ' overwritten, UpdateRow writes everything into the row, and only then is the row added to
        ' ReportFooterTab, so it enters the table with its ids already set.
        Try

            ' class
            Me.Report = Report

            ' data
            Me.DataRow = Me.Report.ReportDataSet.ReportFooterTab.NewRow

            ' load
            Me.Load(Me.DataRow)

            ' identifiers
            Me.ReportId = Me.Report.ReportId
            ' Each constructed footer gets a new random id, so two footers for the same report
            ' stay distinct.
            Me.FooterId = Guid.NewGuid

            ' update
            Me.UpdateRow()

            ' add
            Me.Report.ReportDataSet.ReportFooterTab.Rows.Add(Me.DataRow)

        Catch ex As System.Exception

            ' A failure here is shown and swallowed, leaving the object partly set up and the row
            ' possibly not in the table.
            MsgBox(ex.ToString)

        End Try

    End Sub

    ' new
    Public Sub New(ByVal Report As Report,
                   ByVal DataRow As DataRow)

        ' Wraps a row that already exists: nothing is added to the table and no ids are generated.
        Try

            ' class
            Me.Report = Report

            ' load
            Me.Load(DataRow)

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ' methods

    ' load
    Public Sub Load(ByVal DataRow As DataRow)

        ' The row reference is stored first, so a later UpdateRow or Delete acts on this row even
        ' if a read below fails.
        Try

            ' data
            Me.DataRow = DataRow

            ' identifiers
            Me.ReportId = Strings.nz(DataRow.Item("ReportId"), Guid.Empty)
            ' Each column is read through Strings.nz with a typed fallback: Guid.Empty for ids,
            ' empty text for strings, -999 for sizes and False for flags.
            Me.FooterId = Strings.nz(DataRow.Item("FooterId"), Guid.Empty)

            ' settings
            Me.FooterText = Strings.nz(DataRow.Item("FooterText"), "")
            Me.FooterStyleId = Strings.nz(DataRow.Item("FooterStyleId"), Guid.Empty)
            Me.PageText = Strings.nz(DataRow.Item("PageText"), "")
            Me.PageStyleId = Strings.nz(DataRow.Item("PageStyleId"), Guid.Empty)
            Me.LogoWidth = Strings.nz(DataRow.Item("LogoWidth"), -999)
            Me.LogoHeight = Strings.nz(DataRow.Item("LogoHeight"), -999)
            Me.LogoDisplay = Strings.nz(DataRow.Item("LogoDisplay"), False)
            Me.Active = Strings.nz(DataRow.Item("Active"), False)

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ' update
    Public Sub UpdateRow()

        ' Inverse of Load: writes each property back to the column Load read, through Strings.nulv
        ' with the same fallbacks. DataRow must already be set by a constructor or Load, or the
        ' first assignment fails and the error is shown.
        Try

            ' identifiers
            Me.DataRow.Item("ReportId") = Strings.nulv(Me.ReportId, Guid.Empty)
            Me.DataRow.Item("FooterId") = Strings.nulv(Me.FooterId, Guid.Empty)

            ' settings
            Me.DataRow.Item("FooterText") = Strings.nulv(Me.FooterText, "")
            Me.DataRow.Item("FooterStyleId") = Strings.nulv(Me.FooterStyleId, Guid.Empty)
            Me.DataRow.Item("PageText") = Strings.nulv(Me.PageText, "")
            Me.DataRow.Item("PageStyleId") = Strings.nulv(Me.PageStyleId, Guid.Empty)
            Me.DataRow.Item("LogoWidth") = Strings.nulv(Me.LogoWidth, -999)
            Me.DataRow.Item("LogoHeight") = Strings.nulv(Me.LogoHeight, -999)
            ' The two Boolean flags are written as they stand, without nulv.
            Me.DataRow.Item("LogoDisplay") = Me.LogoDisplay
            Me.DataRow.Item("Active") = Me.Active

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' DataRow.Delete marks the row deleted in its table, or removes it outright if it was only
    ''' added and never accepted; errors such as an unset DataRow are shown rather than raised.
    ''' </summary>
    Public Sub Delete()

        ' try
        Try

            ' row
            DataRow.Delete()

        Catch ex As System.Exception

            ' message
            MsgBox(ex.ToString)

        End Try

    End Sub

    ' save
    Public Sub Save()

        ' update
        Me.UpdateRow()

        ' save
        Me.Report.ReportDataSet.Save()

    End Sub

    ''' <summary>
    ''' Builds the footer on the first section of Report.Document: an empty right-aligned paragraph,
    ''' then a table into which the code adds a row, each optional text getting its own cell. Text
    ''' is placed by moving the shared DocumentEditor to a new paragraph and inserting there, so the
    ''' insert order below decides what lands in which cell.
    ''' </summary>
    Public Sub Add()

        Try

            ' add footer
            Dim ReportHeader As Telerik.Windows.Documents.Flow.Model.Footer = Me.Report.Document.Sections.First.Footers.Add

            ' This paragraph stays empty and comes before the table in the footer's blocks.
            Dim ReportHeaderPar As Telerik.Windows.Documents.Flow.Model.Paragraph = ReportHeader.Blocks.AddParagraph
            ReportHeaderPar.TextAlignment = Alignment.Right

            ' The table is constructed as 1 by 3, and the cells filled below are added to the row
            ' that AddTableRow appends.
            Dim ReportTable = New Telerik.Windows.Documents.Flow.Model.Table(Me.Report.Document, 1, 3)
            ReportHeader.Blocks.Add(ReportTable)
            Dim ReportHeaderTableRow = ReportTable.Rows.AddTableRow()

            ' Example: non-empty FooterText with a style id that GetStyle resolves gives a 33%
            ' left-aligned cell holding that text. Empty text, or a lookup whose Style is Nothing,
            ' adds no cell, and the spacer cell becomes the first in the row.
            If Strings.nz(Me.FooterText, "") <> "" Then

                ' footer first column
                If Me.Report.GetStyle(Me.FooterStyleId).Style IsNot Nothing Then

                    Dim FooterTableCell = ReportHeaderTableRow.Cells.AddTableCell
                    ' Each cell asks for a third of the width, so three cells request 99% between
                    ' them.
                    FooterTableCell.PreferredWidth = New TableWidthUnit(TableWidthUnitType.Percent, 33)
                    Dim FooterPar As Telerik.Windows.Documents.Flow.Model.Paragraph = FooterTableCell.Blocks.AddParagraph
                    FooterPar.TextAlignment = Alignment.Left
                    ' Removes space above the text paragraph.
                    FooterPar.Properties.SpacingBefore.LocalValue = 0
                    ' The editor must sit at the new paragraph before InsertText, otherwise the
                    ' run lands wherever the cursor was last left.
                    Me.Report.DocumentEditor.MoveToParagraphStart(FooterPar)
                    ' run
                    Me.Report.DocumentEditor.InsertText(Me.FooterText).StyleId = Me.Report.GetStyle(Me.FooterStyleId).Style

                End If

            End If

            ' footer empty column
            Dim FooterTableCell2 = ReportHeaderTableRow.Cells.AddTableCell
            ' Added in every case, between the two optional cells, so the page text takes the
            ' right-hand column whenever footer text is also present.
            FooterTableCell2.PreferredWidth = New TableWidthUnit(TableWidthUnitType.Percent, 33)

            ' The page cell holds the page text, then a space, then a PAGE field, all in the page
            ' style.
            If Strings.nz(Me.PageText, "") <> "" Then

                ' footer page column
                If Me.Report.GetStyle(Me.PageStyleId).Style IsNot Nothing Then

                    Dim FooterTableCell = ReportHeaderTableRow.Cells.AddTableCell
                    FooterTableCell.PreferredWidth = New TableWidthUnit(TableWidthUnitType.Percent, 33)
                    Dim FooterPar As Telerik.Windows.Documents.Flow.Model.Paragraph = FooterTableCell.Blocks.AddParagraph
                    FooterPar.TextAlignment = Alignment.Right
                    ' Unlike the text cell, this paragraph zeroes the space after it, not before.
                    FooterPar.Properties.SpacingAfter.LocalValue = 0
                    Me.Report.DocumentEditor.MoveToParagraphStart(FooterPar)
                    ' run
                    Me.Report.DocumentEditor.InsertText(Me.PageText).StyleId = Me.Report.GetStyle(Me.PageStyleId).Style

                    ' page
                    Me.Report.DocumentEditor.CharacterFormatting.StyleId = Me.Report.GetStyle(Me.PageStyleId).Style
                    ' The page style set on the editor just above also covers the field inserted
                    ' next, which is given no StyleId of its own.
                    Me.Report.DocumentEditor.InsertText(" ").StyleId = Me.Report.GetStyle(Me.PageStyleId).Style
                    ' "1" is the field's stored result; a viewer that updates fields replaces it
                    ' with the current page number.
                    Me.Report.DocumentEditor.InsertField("PAGE", "1")

                End If

            End If

        Catch ex As System.Exception

            ' A failure partway leaves the footer holding whatever blocks and cells were already
            ' added.
            MsgBox(ex.ToString)

        End Try

    End Sub

End Class

' class ReportHeader
Public Class ReportHeader

    ''' <summary>
    ''' Same fields, fallbacks and property pattern as ReportFooter, with HeaderId, HeaderText and
    ''' HeaderStyleId in place of the footer ones.
    ''' </summary>
    Public _ReportId As Guid
    Public _HeaderId As Guid
    Public _HeaderText As String
    Public _HeaderStyleId As Guid
    Public _PageText As String
    Public _PageStyleId As Guid
    Public _LogoWidth As Single
    Public _LogoHeight As Single
    Public _LogoDisplay As Boolean
    Public _Active As Boolean

    Public Property ReportId() As Guid
        Get
            Return Me._ReportId
        End Get
        Set(ByVal value As Guid)
            Me._ReportId = value
        End Set
    End Property
    Public Property HeaderId() As Guid
        Get
            Return Me._HeaderId
        End Get
        Set(ByVal value As Guid)
            Me._HeaderId = value
        End Set
    End Property
    Public Property HeaderText() As String
        Get
            Return Me._HeaderText
        End Get
        Set(ByVal value As String)
            Me._HeaderText = value
        End Set
    End Property
    Public Property HeaderStyleId() As Guid
        Get
            Return Me._HeaderStyleId
        End Get
        Set(ByVal value As Guid)
            Me._HeaderStyleId = value
        End Set
    End Property
    Public Property PageText() As String
        Get
            Return Me._PageText
        End Get
        Set(ByVal value As String)
            Me._PageText = value
        End Set
    End Property
    Public Property PageStyleId() As Guid
        Get
            Return Me._PageStyleId
        End Get
        Set(ByVal value As Guid)
            Me._PageStyleId = value
        End Set
    End Property
    Public Property LogoWidth() As Single
        Get
            Return Me._LogoWidth
        End Get
        Set(ByVal value As Single)
            Me._LogoWidth = value
        End Set
    End Property
    Public Property LogoHeight() As Single
        Get
            Return Me._LogoHeight
        End Get
        Set(ByVal value As Single)
            Me._LogoHeight = value
        End Set
    End Property
    Public Property LogoDisplay() As Boolean
        Get
            Return Me._LogoDisplay
        End Get
        Set(ByVal value As Boolean)
            Me._LogoDisplay = value
        End Set
    End Property
    Public Property Active() As Boolean
        Get
            Return Me._Active
        End Get
        Set(ByVal value As Boolean)
            Me._Active = value
        End Set
    End Property

    ''' <summary>
    ''' Same roles as in ReportFooter: Report gives access to data and document, and DataRow is the
    ''' row bound by Load.
    ''' </summary>
    Public Report As Report
    Public DataRow As DataRow

    ' new
    Public Sub New()

    End Sub

    ' new
    Public Sub New(ByVal Report As Report)

        ' Same order as the footer constructor: fallbacks, ids, write back, then add the row to
        ' ReportHeaderTab.
        Try

            ' class
            Me.Report = Report

            ' data
            Me.DataRow = Me.Report.ReportDataSet.ReportHeaderTab.NewRow

            ' load
            Me.Load(Me.DataRow)

            ' identifiers
            Me.ReportId = Me.Report.ReportId
            ' A fresh id for each newly constructed header.
            Me.HeaderId = Guid.NewGuid

            ' update
            Me.UpdateRow()

            ' add
            Me.Report.ReportDataSet.ReportHeaderTab.Rows.Add(Me.DataRow)

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ' new
    Public Sub New(ByVal Report As Report,
                   ByVal DataRow As DataRow)

        ' Binds an existing ReportHeaderTab row without adding or re-identifying it.
        Try

            ' class
            Me.Report = Report

            ' load
            Me.Load(DataRow)

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ' methods

    ' load
    Public Sub Load(ByVal DataRow As DataRow)

        ' The row is kept before reading, so a partial read still leaves UpdateRow and Delete
        ' bound to it.
        Try

            ' data
            Me.DataRow = DataRow

            ' identifiers
            Me.ReportId = Strings.nz(DataRow.Item("ReportId"), Guid.Empty)
            Me.HeaderId = Strings.nz(DataRow.Item("HeaderId"), Guid.Empty)

            ' settings
            Me.HeaderText = Strings.nz(DataRow.Item("HeaderText"), "")
            Me.HeaderStyleId = Strings.nz(DataRow.Item("HeaderStyleId"), Guid.Empty)
            Me.PageText = Strings.nz(DataRow.Item("PageText"), "")
            Me.PageStyleId = Strings.nz(DataRow.Item("PageStyleId"), Guid.Empty)
            Me.LogoWidth = Strings.nz(DataRow.Item("LogoWidth"), -999)
            Me.LogoHeight = Strings.nz(DataRow.Item("LogoHeight"), -999)
            Me.LogoDisplay = Strings.nz(DataRow.Item("LogoDisplay"), False)
            Me.Active = Strings.nz(DataRow.Item("Active"), False)

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ' update
    Public Sub UpdateRow()

        ' Writes the properties back to the columns Load read, with the same fallbacks; DataRow
        ' must already be bound.
        Try

            ' identifiers
            Me.DataRow.Item("ReportId") = Strings.nulv(Me.ReportId, Guid.Empty)
            Me.DataRow.Item("HeaderId") = Strings.nulv(Me.HeaderId, Guid.Empty)

            ' settings
            Me.DataRow.Item("HeaderText") = Strings.nulv(Me.HeaderText, "")
            Me.DataRow.Item("HeaderStyleId") = Strings.nulv(Me.HeaderStyleId, Guid.Empty)
            Me.DataRow.Item("PageText") = Strings.nulv(Me.PageText, "")
            Me.DataRow.Item("PageStyleId") = Strings.nulv(Me.PageStyleId, Guid.Empty)
            Me.DataRow.Item("LogoWidth") = Strings.nulv(Me.LogoWidth, -999)
            Me.DataRow.Item("LogoHeight") = Strings.nulv(Me.LogoHeight, -999)
            Me.DataRow.Item("LogoDisplay") = Me.LogoDisplay
            Me.DataRow.Item("Active") = Me.Active

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Marks or removes the bound row in its table; errors are shown, not raised.
    ''' </summary>
    Public Sub Delete()

        ' try
        Try

            ' row
            DataRow.Delete()

        Catch ex As System.Exception

            ' message
            MsgBox(ex.ToString)

        End Try

    End Sub

    ' save
    Public Sub Save()

        ' update
        Me.UpdateRow()

        ' save
        Me.Report.ReportDataSet.Save()

    End Sub

    ''' <summary>
    ''' Builds the header the way ReportFooter.Add builds the footer, with two differences: there is
    ''' no spacer cell, so the page cell directly follows the text cell, and a logo image is
    ''' inserted inline after the cells. The page cell holds only the page text, with no PAGE field.
    ''' </summary>
    Public Sub Add()

        Try

            ' add header
            Dim ReportHeader As Telerik.Windows.Documents.Flow.Model.Header = Me.Report.Document.Sections.First.Headers.Add

            Dim ReportHeaderPar As Telerik.Windows.Documents.Flow.Model.Paragraph = ReportHeader.Blocks.AddParagraph
            ReportHeaderPar.TextAlignment = Alignment.Right

            Dim ReportTable = New Telerik.Windows.Documents.Flow.Model.Table(Me.Report.Document, 1, 3)
            ReportHeader.Blocks.Add(ReportTable)
            Dim ReportHeaderTableRow = ReportTable.Rows.AddTableRow()

            If Strings.nz(Me.HeaderText, "") <> "" Then

                ' header first column
                If Me.Report.GetStyle(Me.HeaderStyleId).Style IsNot Nothing Then

                    Dim HeaderTableCell = ReportHeaderTableRow.Cells.AddTableCell
                    HeaderTableCell.PreferredWidth = New TableWidthUnit(TableWidthUnitType.Percent, 33)
                    Dim HeaderPar As Telerik.Windows.Documents.Flow.Model.Paragraph = HeaderTableCell.Blocks.AddParagraph
                    HeaderPar.TextAlignment = Alignment.Left
                    HeaderPar.Properties.SpacingBefore.LocalValue = 0
                    Me.Report.DocumentEditor.MoveToParagraphStart(HeaderPar)
                    ' run
                    Me.Report.DocumentEditor.InsertText(Strings.nz(Me.HeaderText, "")).StyleId = Me.Report.GetStyle(Me.HeaderStyleId).Style

                End If

            End If

            ' Example: with both texts set and both styles resolved, the row gets two 33% cells,
            ' text on the left and page text on the right. With only PageText set, its cell is the
            ' first in the row.
            If Strings.nz(Me.PageText, "") <> "" Then

                ' header page column
                If Me.Report.GetStyle(Me.PageStyleId).Style IsNot Nothing Then

                    Dim HeaderTableCell = ReportHeaderTableRow.Cells.AddTableCell
                    HeaderTableCell.PreferredWidth = New TableWidthUnit(TableWidthUnitType.Percent, 33)
                    Dim HeaderPar As Telerik.Windows.Documents.Flow.Model.Paragraph = HeaderTableCell.Blocks.AddParagraph
                    HeaderPar.TextAlignment = Alignment.Right
                    HeaderPar.Properties.SpacingAfter.LocalValue = 0
                    Me.Report.DocumentEditor.MoveToParagraphStart(HeaderPar)
                    ' run
                    Me.Report.DocumentEditor.InsertText(Me.PageText).StyleId = Me.Report.GetStyle(Me.PageStyleId).Style

                End If

            End If

            ' The image is re-encoded as PNG into memory and inserted at a fixed 128 by 26 size at
            ' the editor's current position, so where it lands depends on which of the inserts
            ' above ran.
            Using ImageStream As New System.IO.MemoryStream

                ' A missing or unreadable file raises here and is caught below, so the header
                ' keeps any cells already added but gets no logo.
                Dim ImageLogo As System.Drawing.Image = System.Drawing.Image.FromFile("C:\CalraVan\Images\dravazalogo.png")
                ImageLogo.Save(ImageStream, System.Drawing.Imaging.ImageFormat.Png)
                Me.Report.DocumentEditor.InsertImageInline(ImageStream, "png", New System.Windows.Size(128, 26))

            End Using

        Catch ex As System.Exception

            ' Any failure, including the logo load, is shown and the header is left as built so
            ' far.
            MsgBox(ex.ToString)

        End Try

    End Sub

End Class
