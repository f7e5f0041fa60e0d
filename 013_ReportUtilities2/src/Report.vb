' Loads a report definition row, with its headers, footers, blocks, tables, page sizes and styles,
' from a ReportDataSet on the system connection, and writes it back through UpdateRow and Save.
' Generation runs SQLSelect on the data connection to get the main table RTab. For every main row
' it walks the active blocks and their active tables in Sequence order, and each table loads its
' data and adds itself to a Telerik flow document (ExecuteDocument) or to a new worksheet
' (ExecuteSpreadsheet). The constructor or Load must run before generation, and generation must
' run before SaveAsPdf, SaveAsDocx or SaveAsXlsx, which export the Document or Workbook that
' generation leaves in fields. Errors are caught and shown in a message box rather than thrown,
' and Option Compare Text makes string equality tests such as the Setup check ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Windows
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Telerik.Windows.Documents.Common.FormatProviders
Imports Telerik.Windows.Documents.Core.Data
Imports Telerik.Windows.Documents.Flow.FormatProviders.Docx
Imports Telerik.Windows.Documents.Flow.FormatProviders.Pdf
Imports Telerik.Windows.Documents.Flow.Model
Imports Telerik.Windows.Documents.Flow.Model.Editing
Imports Telerik.Windows.Documents.Flow.Model.Lists
Imports Telerik.Windows.Documents.Flow.Model.Styles
Imports Telerik.Windows.Documents.Model
Imports Telerik.Windows.Documents.Primitives
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Telerik.Windows.Documents.Spreadsheet.Model.Shapes
Imports Telerik.Windows.Documents.Spreadsheet.PropertySystem
Imports Telerik.Windows.Media.Imaging
Imports Utilities

Public Class Report
    ''' ***************************************************************************************
    ''' Description: Class to Contain Reports
    ''' 
    ''' Revisions:
    ''' Date     Description
    ''' 1/10/22  Removed System Network name as this is now in ConnectSystem;(System name)
    ''' ***************************************************************************************
    Public Sys As sysDefinition
    ''' <summary>
    ''' ConnectSystem is the connection string for the tables that hold report definitions, taken
    ''' from Sys. ConnectData is the connection string of the chosen DB, used to run SQLSelect and
    ''' to resolve parameter placeholders.
    ''' </summary>
    Public ConnectSystem As String
    Public ConnectData As String
    Public DBFormats As List(Of DBFormat)
    Public DB As DB
    Public DBList As List(Of DB)
    Public _DBFormat As String           'Database Format Name
    Public _ReportId As Guid
    Public _Sequence As Integer
    Public _ReportName As String
    Public _ReportTitle As String
    Public _FileMask As String
    Public _Setup As String
    Public _SQLSelect As String          'SQL SELECT
    Public _SectionTitle As String
    Public _DisplayHeader As Boolean
    Public _DisplaySectionNumbers As Boolean
    Public _DisplayToc As Boolean
    Public _PageSizeId As Guid
    Public _TitleStyleId As Guid
    Public _SectionTitleStyleId As Guid
    Public _BodyStyleId As Guid
    Public _DisplayParameters As Boolean
    Public _ParameterStyleId As Guid
    Public _Locked As Boolean
    ''' <summary>
    ''' Late-bound object. When it is not Nothing, the execute methods call ProgressBegin,
    ''' ProgressIncrement, Abort and ProgressEnd on it, so any form passed in must expose those
    ''' members.
    ''' </summary>
    Public ParentForm
    ''' <summary>
    ''' Load fills this with nine metaParameter entries built from the report row, and UpdateRow
    ''' writes them back into that same row.
    ''' </summary>
    Public Parameters As New List(Of metaParameter)
    Public MetaDB As metaDB
    Public ReportDataSet As ReportDataSet
    ''' <summary>
    ''' The report definition row set by Load. UpdateRow writes the properties into it and Delete
    ''' marks it, so both need Load to have run first.
    ''' </summary>
    Public DataRow As DataRow
    Public ReportFooters As New List(Of ReportFooter)
    Public ReportHeaders As New List(Of ReportHeader)
    Public ReportBlocks As New List(Of ReportBlock)
    ''' <summary>
    ''' Holds only the active tables of all blocks, gathered by Load. The execute methods do not use
    ''' this list; they walk each block's own ReportTables and check Active themselves.
    ''' </summary>
    Public ReportTables As New List(Of ReportTable)
    Public ReportPageSize As ReportPageSize
    Public ReportPageSizes As New List(Of ReportPageSize)
    Public ReportStyles As New List(Of ReportStyle)
    ''' <summary>
    ''' Main result table built by the execute methods. Each of its rows produces one pass over the
    ''' block structure, and Filename() reads placeholder values from its first row.
    ''' </summary>
    Public RTab As DataTable
    Public ReportSection As String
    Private xReportHeader As New StringBuilder
    Private ReportTOC As New StringBuilder
    Private ReportBody As New StringBuilder
    Public MaxTOCLevel As Integer = 5
    Public DisplayPrintButton As Boolean = False
    ''' <summary>
    ''' DBFormat Name
    ''' </summary>
    ''' <returns></returns>
    Public Property DBFormat As String
        Get
            ' The properties in this region only get and set their public underscore fields, with
            ' no checks, so writing either the property or the field has the same effect.
            Return _DBFormat
        End Get
        Set(ByVal value As String)
            _DBFormat = value
        End Set
    End Property
    ''' <summary>
    ''' ReportId
    ''' </summary>
    ''' <returns></returns>
    Public Property ReportId As Guid
        Get
            Return _ReportId
        End Get
        Set(ByVal value As Guid)
            _ReportId = value
        End Set
    End Property
    ''' <summary>
    ''' Report Sequence Number
    ''' </summary>
    ''' <returns></returns>
    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal value As Integer)
            _Sequence = value
        End Set
    End Property
    ''' <summary>
    ''' ReportName
    ''' </summary>
    ''' <returns></returns>
    Public Property ReportName As String
        Get
            Return _ReportName
        End Get
        Set(ByVal value As String)
            _ReportName = value
        End Set
    End Property
    ''' <summary>
    ''' Report Title
    ''' </summary>
    ''' <returns></returns>
    Public Property ReportTitle As String
        Get
            Return _ReportTitle
        End Get
        Set(ByVal value As String)
            _ReportTitle = value
        End Set
    End Property

    ''' <summary>
    ''' Report File Mask
    ''' </summary>
    ''' <returns></returns>
    Public Property FileMask As String
        Get
            Return _FileMask
        End Get
        Set(ByVal value As String)
            _FileMask = value
        End Set
    End Property

    ''' <summary>
    ''' Stored with the report row and read by TextSetup, which returns text unchanged while Setup
    ''' is empty.
    ''' </summary>
    Public Property Setup As String
        Get
            Return _Setup
        End Get
        Set(ByVal value As String)
            _Setup = value
        End Set
    End Property
    ''' <summary>
    ''' SQL Select Statement used to select Main table
    ''' </summary>
    ''' <returns></returns>
    Public Property SQLSelect As String
        Get
            Return _SQLSelect
        End Get
        Set(ByVal value As String)
            _SQLSelect = value
        End Set
    End Property
    ''' <summary>
    ''' Section Title
    ''' </summary>
    ''' <returns></returns>
    Public Property SectionTitle As String
        Get
            Return _SectionTitle
        End Get
        Set(ByVal value As String)
            _SectionTitle = value
        End Set
    End Property
    ''' <summary>
    ''' Display Header Flag
    ''' </summary>
    ''' <returns></returns>
    Public Property DisplayHeader As Boolean
        Get
            Return _DisplayHeader
        End Get
        Set(ByVal value As Boolean)
            _DisplayHeader = value
        End Set
    End Property
    ''' <summary>
    ''' Display Section Numbers Flag
    ''' </summary>
    ''' <returns></returns>    
    Public Property DisplaySectionNumbers As Boolean
        Get
            Return _DisplaySectionNumbers
        End Get
        Set(ByVal value As Boolean)
            _DisplaySectionNumbers = value
        End Set
    End Property
    ''' <summary>
    ''' Display TOC Flag
    ''' </summary>
    ''' <returns></returns>
    Public Property DisplayToc As Boolean
        Get
            Return _DisplayToc
        End Get
        Set(ByVal value As Boolean)
            _DisplayToc = value
        End Set
    End Property
    ''' <summary>
    ''' Page Size Id
    ''' </summary>
    ''' <returns></returns>
    Public Property PageSizeId As Guid
        Get
            Return _PageSizeId
        End Get
        Set(ByVal value As Guid)
            _PageSizeId = value
        End Set
    End Property
    ''' <summary>
    ''' Title Style Id
    ''' </summary>
    ''' <returns></returns>
    Public Property TitleStyleId As Guid
        Get
            Return _TitleStyleId
        End Get
        Set(ByVal value As Guid)
            _TitleStyleId = value
        End Set
    End Property
    ''' <summary>
    ''' Section Title Style Id
    ''' </summary>
    ''' <returns></returns>
    Public Property SectionTitleStyleId As Guid
        Get
            Return _SectionTitleStyleId
        End Get
        Set(ByVal value As Guid)
            _SectionTitleStyleId = value
        End Set
    End Property
    ''' <summary>
    ''' Body Style Id
    ''' </summary>
    ''' <returns></returns>
    Public Property BodyStyleId As Guid
        Get
            Return _BodyStyleId
        End Get
        Set(ByVal value As Guid)
            _BodyStyleId = value
        End Set
    End Property
    ''' <summary>
    ''' Display Parameters Flag
    ''' </summary>
    ''' <returns></returns>
    Public Property DisplayParameters As Boolean
        Get
            Return _DisplayParameters
        End Get
        Set(ByVal value As Boolean)
            _DisplayParameters = value
        End Set
    End Property
    ''' <summary>
    ''' Parameter Style Id
    ''' </summary>
    ''' <returns></returns>
    Public Property ParameterStyleId As Guid
        Get
            Return _ParameterStyleId
        End Get
        Set(ByVal value As Guid)
            _ParameterStyleId = value
        End Set
    End Property
    ''' <summary>
    ''' Locked is read in Load and written back in UpdateRow; nothing else in this class consults
    ''' it.
    ''' </summary>
    Public Property Locked As Boolean
        Get
            Return _Locked
        End Get
        Set(ByVal value As Boolean)
            _Locked = value
        End Set
    End Property
    ''' <summary>
    ''' Create a Report
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Create a Report
    ''' </summary>
    Public Sub New(Sys As sysDefinition, ParentForm As Object, DB As DB, DBList As List(Of DB), ReportId As Guid)
        ' Everything runs in one Try, so a failure at any step shows the exception and leaves the
        ' later fields unset. For example, a DB of Nothing fails at the DBFormat line, and
        ' ReportDataSet then stays Nothing.
        Try
            Me.Sys = Sys
            Me.ParentForm = ParentForm
            ' DBFormat comes from the DB's format object, so DB and DB.DBFormat must both be set.
            DBFormat = DB.DBFormat.DBFormat
            Me.DB = DB
            ConnectData = DB.Connect
            Me.DBList = DBList
            MetaDB = DB.DBFormat.MetaDB
            ' The format's own MetaDB is reused when present; otherwise a new metaDB is built from
            ' the system connection and the format name.
            If IsNothing(MetaDB) Then MetaDB = New metaDB(Sys.ConnectSystem, DBFormat)

            ConnectSystem = Sys.ConnectSystem  'Connect to Database Format System Tables
            Me.ReportId = ReportId
            ' Report definitions are read through the system connection, not the data connection,
            ' keyed by ReportId.
            ReportDataSet = New ReportDataSet(ConnectSystem, Me.ReportId, Nothing)
            ' With no matching definition row, Load is skipped, so DataRow stays Nothing and the
            ' child lists stay empty.
            If ReportDataSet.ReportsTab.Rows.Count > 0 Then Load(ReportDataSet.ReportsTab.Rows.Item(0))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Update the Row/Column data before saving
    ''' </summary>
    Public Sub UpdateRow()
        ' Copies every property into its column of DataRow. Some column names differ from the
        ' property names (ReportName goes to Report, ReportTitle to Title). Load reads the same
        ' columns, so the two methods must be changed together.
        Try
            DataRow.Item("DBFormat") = nulv(DBFormat, "")
            DataRow.Item("ReportId") = nulv(ReportId, Guid.Empty)
            ' Mirrors the -999 fallback that Load uses when Sequence is null, so a round trip
            ' keeps the same value.
            DataRow.Item("Sequence") = nulv(Sequence, -999)
            DataRow.Item("Report") = nulv(ReportName, "")
            DataRow.Item("Title") = nulv(ReportTitle, "")
            DataRow.Item("FileMask") = nulv(FileMask, "")
            DataRow.Item("Setup") = nulv(Setup, "")
            DataRow.Item("SQLSelect") = nulv(SQLSelect, "")
            DataRow.Item("SectionTitle") = nulv(SectionTitle, "")
            DataRow.Item("DisplayHeader") = DisplayHeader
            DataRow.Item("DisplaySectionNumbers") = DisplaySectionNumbers
            DataRow.Item("DisplayToc") = DisplayToc
            DataRow.Item("PageSizeId") = nulv(PageSizeId, Guid.Empty)
            DataRow.Item("TitleStyleId") = nulv(TitleStyleId, Guid.Empty)
            DataRow.Item("SectionTitleStyleId") = nulv(SectionTitleStyleId, Guid.Empty)
            DataRow.Item("BodyStyleId") = nulv(BodyStyleId, Guid.Empty)
            DataRow.Item("DisplayParameters") = DisplayParameters
            DataRow.Item("ParameterStyleId") = nulv(ParameterStyleId, Guid.Empty)
            DataRow.Item("Locked") = Locked

            'Save Parameters
            For Each MP In Parameters
                ' Each parameter writes its own columns into the same report row, so parameter
                ' edits are saved together with the report fields.
                MP.Update(DataRow)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Delete the Data Row
    ''' </summary>
    Public Sub Delete()
        Try
            ' ADO.NET marks an already stored row as Deleted, and it leaves the database only when
            ' the data set is saved; a row that was added but never saved is removed at once.
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Save Changes
    ''' </summary>
    Public Sub Save()
        ' UpdateRow must come first so the row holds the current property values when
        ' ReportDataSet.Save writes the data set. A failure inside UpdateRow is shown, but Save
        ' still runs.
        UpdateRow()
        ReportDataSet.Save()
    End Sub

    ''' <summary>
    ''' Load the Row Data into the Class
    ''' </summary>
    ''' <param name="DataRow">DataRow Containing Data</param>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            ' Load replaces all state derived from the row. Each list is cleared before refilling,
            ' so Load can be called again on another row without leaving stale entries.
            Me.DataRow = DataRow
            DBFormat = nz(DataRow.Item("DBFormat"), "")
            ' The second argument of each nz call is the value used when the column is null: empty
            ' text, Guid.Empty, False or -999.
            ReportId = nz(DataRow.Item("ReportId"), Guid.Empty)
            Sequence = nz(DataRow.Item("Sequence"), -999)
            ReportName = nz(DataRow.Item("Report"), "")
            ReportTitle = nz(DataRow.Item("Title"), "")
            FileMask = nz(DataRow.Item("FileMask"), "")
            Setup = nz(DataRow.Item("Setup"), "")
            SQLSelect = nz(DataRow.Item("SQLSelect"), "")
            SectionTitle = nz(DataRow.Item("SectionTitle"), "")
            DisplayHeader = nz(DataRow.Item("DisplayHeader"), False)
            DisplaySectionNumbers = nz(DataRow.Item("DisplaySectionNumbers"), False)
            DisplayToc = nz(DataRow.Item("DisplayToc"), False)
            PageSizeId = nz(DataRow.Item("PageSizeId"), Guid.Empty)
            TitleStyleId = nz(DataRow.Item("TitleStyleId"), Guid.Empty)
            SectionTitleStyleId = nz(DataRow.Item("SectionTitleStyleId"), Guid.Empty)
            BodyStyleId = nz(DataRow.Item("BodyStyleId"), Guid.Empty)
            DisplayParameters = nz(DataRow.Item("DisplayParameters"), False)
            ParameterStyleId = nz(DataRow.Item("ParameterStyleId"), Guid.Empty)
            Locked = nz(DataRow.Item("Locked"), False)

            'Load Parameters
            Parameters.Clear()
            ' Exactly nine parameters, numbered 1 to 9, are created from the report row whether or
            ' not they are defined; AddParameters later skips those whose Parameter name is empty.
            For I = 1 To 9  'Number of Parameters
                Parameters.Add(New metaParameter(DataRow, I))
            Next

            'Load Report Final Sections
            ReportFooters.Clear()
            ' Child rows come through the ReportFooters relation, which the data set must define.
            ' GetChildRows throws for an unknown relation name, and the rest of Load is then
            ' skipped.
            For Each DR As DataRow In DataRow.GetChildRows("ReportFooters")
                ReportFooters.Add(New ReportFooter(Me, DR))
            Next
            ' A default footer is created when none is stored, and headers get the same treatment
            ' below, so after a successful Load both lists hold at least one entry.
            If ReportFooters.Count = 0 Then ReportFooters.Add(New ReportFooter(Me))
            ReportHeaders.Clear()
            For Each DR As DataRow In DataRow.GetChildRows("ReportHeaders")
                ReportHeaders.Add(New ReportHeader(Me, DR))
            Next
            If ReportHeaders.Count = 0 Then ReportHeaders.Add(New ReportHeader(Me))

            'Load Report Blocks
            ReportBlocks.Clear()
            ReportTables.Clear()
            ' Each ReportBlock brings its own ReportTables list, and the active entries are copied
            ' into the class-level ReportTables.
            For Each DR As DataRow In DataRow.GetChildRows("ReportBlocks")
                Dim RB = New ReportBlock(Me, DR)
                ReportBlocks.Add(RB)

                'Collect the active Report Tables of the Block
                For Each RT In RB.ReportTables
                    If RT.Active Then ReportTables.Add(RT)
                Next
            Next

            'Load Page Size
            ReportPageSizes.Clear()
            ' Page sizes and styles are taken from every row of their tables in the data set, not
            ' from child rows of this report, so ids may refer to any entry loaded there.
            For Each DR As DataRow In ReportDataSet.ReportPageSizesTab.Rows
                ReportPageSizes.Add(New ReportPageSize(Me, DR))
            Next

            'Load Styles
            ReportStyles.Clear()
            For Each DR As DataRow In ReportDataSet.ReportStylesTab.Rows
                ReportStyles.Add(New ReportStyle(Me, DR))
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Load the Parameters from the Current Table Row
    ''' </summary>
    ''' <param name="DRow">Current Row</param>
    Public Sub LoadParameters(ByVal DRow As DataRow)
        ' Sets a starting value for each parameter before GetValue receives the current row. The
        ' Year test runs first, so a parameter named, say, YearStartDate gets the year even in a
        ' Planning report.
        Try
            For Each MP In Parameters
                ' InStr with CompareMethod.Text matches anywhere in the name and ignores case, so
                ' Year, FiscalYear and yearTo all match, whatever the report name.
                If InStr(MP.Parameter, "Year", CompareMethod.Text) > 0 Then
                    MP.Value = Now.Year
                ElseIf InStr(ReportName, "Planning", CompareMethod.Text) AndAlso
                        (InStr(MP.Parameter, "StartDate", CompareMethod.Text) > 0 OrElse InStr(MP.Parameter, "Date1", CompareMethod.Text) > 0) Then
                    ' In reports whose name contains Planning, start-date parameters (StartDate or
                    ' Date1 in the name) get the first day of the current month.
                    MP.Value = DateSerial(Now.Year, Now.Month, 1)
                ElseIf InStr(ReportName, "Planning", CompareMethod.Text) AndAlso
                   (InStr(MP.Parameter, "EndDate", CompareMethod.Text) > 0 OrElse InStr(MP.Parameter, "Date2", CompareMethod.Text) > 0) Then
                    ' The first of this month plus one month, minus one day, gives the last day of
                    ' the current month: 28 or 29 in February, 31 in a 31-day month.
                    MP.Value = DateSerial(Now.Year, Now.Month, 1).AddMonths(1).AddDays(-1)
                Else
                    MP.Value = MP.DefaultValue
                End If

                ' GetValue always runs after the starting value is assigned, with the row passed
                ' in.
                MP.GetValue(DRow)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Structure ContentDef
        Dim Level As String
        Dim Title As String
    End Structure

    ''' <summary>
    ''' Values are explicit and leave gaps (0 to 2, then 10, 12 and 14), so any integer converted to
    ''' this type must use these exact numbers. ColumnType below likewise jumps from 1 to 10.
    ''' </summary>
    Public Enum TableType
        Horizontal = 0
        Vertical = 1
        Pivot = 2
        Chart = 10
        Map = 12
        Drawing = 14
    End Enum
    Public Enum ColumnType
        ValueColumn = 0
        BreakColumn = 1
        PivotRowHeaderColumn = 10
        PivotHeaderColumn = 11
        PivotValueColumn = 12
    End Enum
    ''' <summary>
    ''' Shared by all three save methods; each assigns a new FileStream to it and closes it after
    ''' the export.
    ''' </summary>
    Private fs As FileStream
    Private s As StreamWriter
    Private ColumnCount As Integer
    Private Content As ContentDef()
    Public Document As RadFlowDocument
    ''' <summary>
    ''' One editor serves the whole document, and every insert lands where the last
    ''' MoveToParagraphStart put it. Character formatting set on the editor also carries over to
    ''' later inserts until it is reset.
    ''' </summary>
    Public DocumentEditor As RadFlowDocumentEditor
    Public DocumentFormatProvider As IFormatProvider
    ''' <summary>
    ''' The first section, holding the cover title, the database and date lines and the parameter
    ''' table; table sections are added after it.
    ''' </summary>
    Public DocumentSection As Section
    Public DocumentList As List
    Public Workbook As Workbook
    ''' <summary>
    ''' Always produces the flow document; spreadsheet output needs ExecuteSpreadsheet to be called
    ''' directly.
    ''' </summary>
    Public Sub Execute(ParentForm)
        ExecuteDocument(ParentForm)
    End Sub
    ''' <summary>
    ''' Builds a fresh RadFlowDocument in this order: the cover section, then headers and footers,
    ''' then the main query, then one or more sections per main row holding each active table. The
    ''' local Msg carries query and table messages, and a query message stops generation before any
    ''' table is added.
    ''' </summary>
    Public Sub ExecuteDocument(ParentForm)
        Dim RTitle As String = ""
        Dim STitle As String = ""
        Dim RRow As DataRow
        Dim Msg As String = ""
        Dim ItemCount As Integer
        Dim SectionCount As Integer
        Dim TSection As Section
        Dim I As Integer
        Dim RParagraph As Paragraph
        Try
            Me.ParentForm = ParentForm

            ' A new document and editor are made on each run, so repeated calls do not append to
            ' an earlier report.
            Document = New RadFlowDocument
            DocumentEditor = New RadFlowDocumentEditor(Document)
            ' The list and the styles are registered before any section, so the style ids assigned
            ' below and by the tables can refer to them.
            AddList()
            AddStyles()

            DocumentSection = New Section(Document)
            ' Without a page size, the section is A4 portrait with a margin of 96 on every side.
            ' Telerik flow documents measure in device-independent pixels, 96 to the inch.
            If PageSizeId = Guid.Empty Then
                DocumentSection.PageSize = PaperTypeConverter.ToSize(PaperTypes.A4)
                DocumentSection.PageOrientation = PageOrientation.Portrait
                DocumentSection.PageMargins = New Padding(96, 96, 96, 96)
            Else
                ' PageSizeId must match an entry in ReportPageSizes. If it does not,
                ' ReportPageSize is Nothing, the next line throws, and the catch below ends
                ' generation.
                ReportPageSize = ReportPageSizes.Find(ReportPageSize.FindByPageSizeId(PageSizeId))
                Dim PSize = PaperTypeConverter.ToSize(ReportPageSize.PageSize)
                If ReportPageSize.Orientation = PageOrientation.Portrait Then
                    DocumentSection.PageSize = PSize
                    ' Stored margins are multiplied by 3.781 before use, so a stored margin of 20
                    ' becomes 75.62.
                    DocumentSection.PageMargins = New Padding(ReportPageSize.LeftMargin * 3.781, ReportPageSize.TopMargin * 3.781, ReportPageSize.RightMargin * 3.781, ReportPageSize.BottomMargin * 3.781)
                Else
                    ' Landscape swaps the width and height of the paper size.
                    DocumentSection.PageSize = New Size(PSize.Height, PSize.Width)
                    ' Margins turn with the page. Padding takes left, top, right, bottom, so the
                    ' stored top margin becomes the left one, right becomes top, bottom becomes
                    ' right and left becomes bottom.
                    DocumentSection.PageMargins = New Padding(ReportPageSize.TopMargin * 3.781, ReportPageSize.RightMargin * 3.781, ReportPageSize.BottomMargin * 3.781, ReportPageSize.LeftMargin * 3.781)
                End If
            End If
            Document.Sections.Add(DocumentSection)

            'Add Cover Page
            RParagraph = DocumentSection.Blocks.AddParagraph()

            'Add Report Header
            For Each RH In ReportHeaders
                If RH.Active Then RH.Add()
            Next

            'Add Report Footer
            For Each RF In ReportFooters
                If RF.Active Then RF.Add()
            Next

            'Load Main Table
            Select Case SQLSelect
                Case ""
                    RTab = New DataTable
                    RTab.Columns.Add("Dummy")
                    dbMisc.AddDataRow(RTab, DBNull.Value, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Case Else
                    ' Substitution works on a copy, so SQLSelect keeps its placeholders for the
                    ' next run.
                    Dim SelectStatement = SQLSelect
                    metaMisc.ParameterSubstitute(ConnectData, SelectStatement, Parameters, False)
                    Dim DTB As New dbTable(ConnectData, SelectStatement, "", True, False, Msg, Nothing)
                    RTab = DTB.DataTable
            End Select

            ' A non-empty Msg after dbTable is shown and generation stops; the Finally block still
            ' runs.
            If Msg <> "" Then
                MsgBox(Msg)
                Exit Sub
            End If

            'Add Main Section Title
            If ReportTitle <> "" Then
                ' Title text goes through TextSetup, then parameter placeholders, then column
                ' placeholders from the first main row only. With several main rows, later rows
                ' never affect the title.
                RTitle = TextSetup(ReportTitle)
                metaMisc.ParameterSubstitute(ConnectData, RTitle, Parameters, False)
                If RTab.Rows.Count > 0 Then
                    RRow = RTab.Rows.Item(0)
                    For I = 0 To RTab.Columns.Count - 1
                        ' There are four placeholder forms per column. Plain &Name also matches
                        ' the start of a longer name: with columns Year and YearEnd in that order,
                        ' &YearEnd would become the Year value followed by End, which the
                        ' bracketed &[YearEnd] avoids.
                        Strings.change(RTitle, "&[" & RTab.Columns(I).ColumnName & "]", nz(RRow.Item(I), "").ToString)
                        Strings.change(RTitle, "&" & RTab.Columns(I).ColumnName, nz(RRow.Item(I), "").ToString)
                        Strings.change(RTitle, "@[" & RTab.Columns(I).ColumnName & "]", nz(RRow.Item(I), "").ToString)
                        Strings.change(RTitle, "@" & RTab.Columns(I).ColumnName, nz(RRow.Item(I), "").ToString)
                    Next
                End If
                RParagraph = DocumentSection.Blocks.AddParagraph()
                DocumentEditor.MoveToParagraphStart(RParagraph)
                Dim RTitles() As String = RTitle.Split(vbCrLf)

                For Each TTitle In RTitles
                    ' A piece gets text only if it is neither empty nor a lone line feed, but
                    ' every piece is followed by a line break, so blank lines in the title remain
                    ' as spacing.
                    If TTitle <> "" AndAlso TTitle <> vbLf Then DocumentEditor.InsertText(TTitle).StyleId = GetStyle(TitleStyleId).Style
                    DocumentEditor.InsertBreak(BreakType.LineBreak)
                Next

                ' Six line breaks give vertical space between the title and the database and date
                ' lines.
                DocumentEditor.InsertBreak(BreakType.LineBreak)
                DocumentEditor.InsertBreak(BreakType.LineBreak)
                DocumentEditor.InsertBreak(BreakType.LineBreak)
                DocumentEditor.InsertBreak(BreakType.LineBreak)
                DocumentEditor.InsertBreak(BreakType.LineBreak)
                DocumentEditor.InsertBreak(BreakType.LineBreak)

                'Add DataBase and Report Date
                DocumentEditor.InsertText("Database: " & DB.DBShort).StyleId = GetStyle(BodyStyleId).Style
                DocumentEditor.InsertBreak(BreakType.LineBreak)
                DocumentEditor.InsertText("Dato: " & Now.ToString("yyyy.MM.dd HH:mm")).StyleId = GetStyle(BodyStyleId).Style

                DocumentEditor.InsertBreak(BreakType.LineBreak)
                DocumentEditor.InsertBreak(BreakType.LineBreak)
                DocumentEditor.InsertBreak(BreakType.LineBreak)
                ' After a successful Load, Parameters holds nine entries, so DisplayParameters is
                ' what decides here; empty entries are dropped inside AddParameters.
                If DisplayParameters AndAlso Parameters.Count > 0 Then
                    ' Option Compare Text makes this test ignore case, so a Setup of dk also
                    ' selects the Parametre: heading.
                    If Sys.Setup = "DK" Then
                        DocumentEditor.InsertText("Parametre:").StyleId = GetStyle(SectionTitleStyleId).Style
                    Else
                        DocumentEditor.InsertText("Parameters:").StyleId = GetStyle(SectionTitleStyleId).Style
                    End If
                    AddParameters()
                End If
            End If

            'Initiate Progress Meter
            Dim CurrentSequence As Integer
            ' TableCount counts the active tables once, while the loop below increments progress
            ' once per active table for every main row. With several main rows, the increments
            ' therefore exceed that maximum.
            If Not IsNothing(ParentForm) Then ParentForm.ProgressBegin(ReportName, 0, TableCount())


            SectionCount = 0
            CurrentSequence = 0
            ItemCount = 0
            'Repeat the table structure in Document
            For Each RRow In RTab.Rows
                ItemCount += 1
                CurrentSequence = 0
                If SectionTitle <> "" Then
                    STitle = SectionTitle
                    STitle = metaMisc.Substitute(STitle, RRow, False, "Is Null")
                End If

                TSection = Nothing
                ' Resetting SectionCount for each main row makes the first table added for that
                ' row open a new section.
                SectionCount = 0
                For Each RB In ReportBlocks.OrderBy(Function(ReportBlock) ReportBlock.Sequence)
                    If RB.Active Then
                        For Each RT In RB.ReportTables.OrderBy(Function(ReportTable) ReportTable.Sequence)
                            If RT.Active Then

                                Debug.WriteLine(RT.TableName)

                                If Not IsNothing(ParentForm) Then
                                    ParentForm.ProgressIncrement("Adding: " & RT.TableName)
                                    ' Exit For leaves only the current block's table loop, and the
                                    ' block and row loops keep going. While Abort stays set, each
                                    ' later block stops at its first active table after one more
                                    ' ProgressIncrement.
                                    If ParentForm.Abort Then Exit For
                                End If

                                ' LoadData fills RT.DTab for this main row and can return text
                                ' through Msg.
                                RT.LoadData(RRow, Msg)

                                'Show any Messages
                                If Msg <> "" Then
                                    RParagraph = DocumentSection.Blocks.AddParagraph()
                                    DocumentEditor.MoveToParagraphStart(RParagraph)
                                    DocumentEditor.InsertText(RT.TableName).StyleId = GetStyle(BodyStyleId).Style
                                    DocumentEditor.InsertText(vbCrLf)

                                    'Add TextList
                                    I = 0
                                    ' Line feeds are replaced by CRLF, then only the first 500
                                    ' characters are split into lines and written.
                                    For Each TL In Mid(Msg.Replace(vbLf, vbCrLf), 1, 500).Split(vbCrLf)
                                        DocumentEditor.InsertText(TL).StyleId = GetStyle(BodyStyleId).Style
                                        I += 1
                                    Next
                                End If

                                If InStr(RT.TableName, "Kontrol:", CompareMethod.Text) > 0 Then I = 0

                                'Create Table Document from Datatable in RT
                                If IsNothing(RT.DTab) Then Continue For
                                ' Tables with no data table are skipped, and so are empty ones
                                ' when Shrink is set. A skipped table never opens a section, so
                                ' SectionCount counts only tables actually added.
                                If RT.Shrink And RT.DTab.Rows.Count = 0 Then Continue For

                                'Add a Section Break if needed
                                If RT.NewPage Or SectionCount = 0 Then
                                    TSection = New Section(Document)
                                    TSection.Properties.StyleId = GetStyle(BodyStyleId).Style
                                    ' A table without its own page size copies the first section's
                                    ' size, orientation and margins. Otherwise its page size entry
                                    ' is applied with the same margin scaling and rotation as the
                                    ' first section.
                                    If RT.PageSizeId = Guid.Empty Then
                                        TSection.PageSize = DocumentSection.PageSize
                                        TSection.PageOrientation = DocumentSection.PageOrientation
                                        TSection.PageMargins = DocumentSection.PageMargins
                                    Else
                                        ReportPageSize = ReportPageSizes.Find(ReportPageSize.FindByPageSizeId(RT.PageSizeId))
                                        Dim PSize = PaperTypeConverter.ToSize(ReportPageSize.PageSize)
                                        If ReportPageSize.Orientation = PageOrientation.Portrait Then
                                            TSection.PageSize = PSize
                                            TSection.PageMargins = New Padding(ReportPageSize.LeftMargin * 3.781, ReportPageSize.TopMargin * 3.781, ReportPageSize.RightMargin * 3.781, ReportPageSize.BottomMargin * 3.781)
                                        Else
                                            TSection.PageSize = New Size(PSize.Height, PSize.Width)
                                            TSection.PageMargins = New Padding(ReportPageSize.TopMargin * 3.781, ReportPageSize.RightMargin * 3.781, ReportPageSize.BottomMargin * 3.781, ReportPageSize.LeftMargin * 3.781)
                                        End If
                                        TSection.PageOrientation = ReportPageSize.Orientation
                                    End If

                                    ' The section title, built from the current main row, opens
                                    ' each new section.
                                    If STitle <> "" Then
                                        Dim TParagraph1 = TSection.Blocks.AddParagraph()
                                        DocumentEditor.MoveToParagraphStart(TParagraph1)
                                        DocumentEditor.InsertText(STitle).StyleId = GetStyle(SectionTitleStyleId).Style
                                    End If
                                    Document.Sections.Add(TSection)

                                End If
                                ' The table writes its content into TSection, which is either the
                                ' section just created or the one used by the previous table of
                                ' this row.
                                RT.Add(TSection)

                                SectionCount += 1
                            End If
                        Next
                        CurrentSequence += 1
                    End If
                Next
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs after success, after the early exit and after a caught error, so a non-Nothing
            ' ParentForm always receives ProgressEnd.
            If Not IsNothing(ParentForm) Then ParentForm.ProgressEnd()
        End Try
    End Sub
    ''' <summary>
    ''' Counterpart of ExecuteDocument that uses the same main query and the same walk over rows,
    ''' blocks and tables, but adds no cover, headers, footers or styles. Each added table gets its
    ''' own worksheet, so a run with several main rows adds one sheet per table per row.
    ''' </summary>
    Public Sub ExecuteSpreadsheet(ParentForm)
        Dim STitle As String = ""
        Dim RRow As DataRow
        Dim Msg As String = ""
        Dim TSheet As Telerik.Windows.Documents.Spreadsheet.Model.Worksheet
        Dim I As Integer
        Try
            Me.ParentForm = ParentForm
            Workbook = New Workbook

            'Load Main Table
            Select Case SQLSelect
                Case ""
                    RTab = New DataTable
                    RTab.Columns.Add("Dummy")
                    dbMisc.AddDataRow(RTab, DBNull.Value, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Case Else
                    Dim SelectStatement = SQLSelect
                    metaMisc.ParameterSubstitute(ConnectData, SelectStatement, Parameters, False)
                    Dim DTB As New dbTable(ConnectData, SelectStatement, "", True, False, Msg, Nothing)
                    RTab = DTB.DataTable
            End Select

            If Msg <> "" Then
                MsgBox(Msg)
                Exit Sub
            End If

            'Initiate Progress Meter
            If Not IsNothing(ParentForm) Then ParentForm.ProgressBegin(ReportName, 0, TableCount)

            'Repeat the table structure in Document
            For Each RRow In RTab.Rows
                If SectionTitle <> "" Then
                    STitle = SectionTitle
                    STitle = metaMisc.Substitute(STitle, RRow, False, "Is Null")
                End If

                For Each RB In ReportBlocks.OrderBy(Function(ReportBlock) ReportBlock.Sequence)
                    If RB.Active Then
                        For Each RT In RB.ReportTables.OrderBy(Function(ReportTable) ReportTable.Sequence)
                            If RT.Active Then
                                If Not IsNothing(ParentForm) Then
                                    ParentForm.ProgressIncrement("Adding: " & RT.TableName)
                                    If ParentForm.Abort Then Exit For
                                End If
                                RT.LoadData(RRow, Msg)
                                If IsNothing(RT.DTab) Then Continue For
                                ' Same skip rules as the document: no data table, or an empty one
                                ' with Shrink set.
                                If RT.Shrink And RT.DTab.Rows.Count = 0 Then Continue For

                                Workbook.Sheets.Add(SheetType.Worksheet)
                                TSheet = Workbook.Sheets.Last
                                Dim TSheetName As String = RT.TableName
                                Strings.change(TSheetName, ":", " ")
                                ' Colons have already become spaces. While the name is longer than
                                ' 30 and contains a hyphen, everything up to the first hyphen is
                                ' dropped and the rest trimmed. Summary - Customers - Outstanding
                                ' invoices (42) becomes Customers - Outstanding invoices (32),
                                ' then Outstanding invoices (20).
                                Do While TSheetName.Length > 30 And InStr(TSheetName, "-") > 0
                                    I = InStr(TSheetName, "-")
                                    If I > 0 Then TSheetName = Trim(Mid(TSheetName, I + 1))
                                Loop
                                ' Whatever is still longer than 30 characters is cut to 30.
                                TSheet.Name = Mid(TSheetName, 1, 30)
                                RT.Add(TSheet)
                            End If
                        Next
                    End If
                Next
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If Not IsNothing(ParentForm) Then ParentForm.ProgressEnd()
        End Try
    End Sub
    ''' <summary>
    ''' Estimate the Number of Tables in Report as a convenient measure
    ''' </summary>
    Public Function TableCount() As Integer
        ' Counts the active tables in active blocks, the same ones both execute methods visit for
        ' one main row; the execute methods use it as the progress maximum.
        Dim TC = 0
        For Each RB In ReportBlocks.OrderBy(Function(ReportBlock) ReportBlock.Sequence)
            If RB.Active Then
                For Each RT In RB.ReportTables.OrderBy(Function(ReportTable) ReportTable.Sequence)
                    If RT.Active Then TC += 1
                Next
            End If
        Next
        Return TC
    End Function
    ''' <summary>
    ''' Form FileName from SQL Cursor
    ''' </summary>
    ''' <returns>DateTime.ToString(FileMask)</returns>
    Public Function Filename() As String
        ' Column placeholders take values from the first row of RTab when a run has produced one;
        ' parameters are substituted next, and characters unsuitable in file names are handled
        ' last. Before any execute method runs, RTab is Nothing and only parameters are
        ' substituted.
        Try
            Filename = FileMask
            If Not IsNothing(RTab) Then
                If RTab.Rows.Count > 0 Then
                    Dim R = RTab.Rows(0)
                    For I = 0 To RTab.Columns.Count - 1
                        Strings.change(Filename, "&[" & RTab.Columns(I).ColumnName & "]", nz(R.Item(I), "").ToString)
                        Strings.change(Filename, "&" & RTab.Columns(I).ColumnName, CStr(nz(R.Item(I), "").ToString))
                        Strings.change(Filename, "@[" & RTab.Columns(I).ColumnName & "]", nz(R.Item(I), "").ToString)
                        Strings.change(Filename, "@" & RTab.Columns(I).ColumnName, CStr(nz(R.Item(I), "").ToString))
                    Next
                End If
            End If
            metaMisc.ParameterSubstitute(ConnectData, Filename, Parameters, False)
            ' Dots become x and question marks q, while colons, slashes, backslashes and any
            ' leftover & or @ are removed. FileMask Sales_&Region with Region North gives
            ' Sales_North, an unmatched &Other ends as Other, and v1.2 becomes v1x2.
            change(Filename, ".", "x")
            change(Filename, ":", "")
            change(Filename, "/", "")
            change(Filename, "\", "")
            change(Filename, "?", "q")
            change(Filename, "&", "")
            change(Filename, "@", "")

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On error, the message is shown and the function returns Nothing.
            Filename = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Form FileName from SQL Cursor from Supplied Row (for Multple Report Applications)
    ''' </summary>
    ''' <param name="RRow">External Row</param>
    ''' <returns></returns>
    Public Function Filename(RRow As DataRow) As String
        Try
            Filename = FileMask
            ' Unlike the other Filename overload, this one returns FileMask unchanged when RRow is
            ' Nothing, and it never replaces or removes characters after substitution.
            If IsNothing(RRow) Then Exit Function
            Dim DTab = RRow.Table
            For I = 0 To DTab.Columns.Count - 1
                Strings.change(Filename, "&[" & DTab.Columns(I).ColumnName & "]", nz(RRow.Item(I), "").ToString)
                Strings.change(Filename, "&" & DTab.Columns(I).ColumnName, CStr(nz(RRow.Item(I), "").ToString))
                Strings.change(Filename, "@[" & DTab.Columns(I).ColumnName & "]", nz(RRow.Item(I), "").ToString)
                Strings.change(Filename, "@" & DTab.Columns(I).ColumnName, CStr(nz(RRow.Item(I), "").ToString))
            Next
            metaMisc.ParameterSubstitute(ConnectData, Filename, Parameters, False)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Filename = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Use the Setup structure in Report Record
    ''' </summary>
    ''' <returns></returns>
    Public Function TextSetup(Text As String) As String
        ' With an empty Setup the text is returned as given; otherwise the text and Setup go to
        ' GetPropertyvalue, with the text passed again as the last argument.
        If Setup = "" Then Return Text
        Return GetPropertyvalue(Text, Setup, Text)
    End Function

#Region "Document"

    Public Sub AddList()
        Try
            ' Must run after Document is created. It registers one list on the document and keeps
            ' it in DocumentList.
            DocumentList = New List()
            Document.Lists.Add(DocumentList)

            ' Levels 0 to 2 number decimally, starting at 1.
            DocumentList.Levels(0).StartIndex = 1
            DocumentList.Levels(0).NumberingStyle = NumberingStyle.Decimal

            DocumentList.Levels(1).StartIndex = 1
            DocumentList.Levels(1).NumberingStyle = NumberingStyle.Decimal

            DocumentList.Levels(2).StartIndex = 1
            DocumentList.Levels(2).NumberingStyle = NumberingStyle.Decimal

            ' Level 3 shows no number and indents by 48; level 4 uses o as its bullet text with
            ' the same indent.
            DocumentList.Levels(3).NumberingStyle = NumberingStyle.None
            DocumentList.Levels(3).NumberTextFormat = ""
            DocumentList.Levels(3).ParagraphProperties.LeftIndent.LocalValue = 48

            DocumentList.Levels(4).NumberingStyle = NumberingStyle.Bullet
            DocumentList.Levels(4).NumberTextFormat = "o"
            DocumentList.Levels(4).ParagraphProperties.LeftIndent.LocalValue = 48

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    '''Add the Styles from ReportStyles
    ''' </summary>
    Public Sub AddStyles()
        ' Turns each ReportStyle into a Telerik style stored in the document's repository under
        ' RS.Style. GetStyle(...).Style is later assigned as StyleId, so text is tied to these
        ' styles by that name.
        Try
            For Each RS In ReportStyles
                Dim ReportStyle = New Style(RS.Style, RS.StyleType)
                ReportStyle.CharacterProperties.FontSize.LocalValue = CDbl(RS.FontSize)
                ReportStyle.CharacterProperties.FontFamily.LocalValue = New ThemableFontFamily(RS.FontFamily)
                ' The colour is rebuilt from the ARGB parts of the stored System.Drawing colour.
                ReportStyle.CharacterProperties.ForegroundColor.LocalValue = ThemableColor.FromArgb(RS.FontForegroundColor.A, RS.FontForegroundColor.R, RS.FontForegroundColor.G, RS.FontForegroundColor.B)


                If RS.FontWeightBold Then
                    ReportStyle.CharacterProperties.FontWeight.LocalValue = FontWeights.Bold
                Else
                    ReportStyle.CharacterProperties.FontWeight.LocalValue = FontWeights.Normal
                End If
                If RS.FontStyleItalic Then
                    ReportStyle.CharacterProperties.FontStyle.LocalValue = FontStyles.Italic
                Else
                    ReportStyle.CharacterProperties.FontStyle.LocalValue = FontStyles.Normal
                End If

                ' Only table styles get outer and cell borders, the wrap setting and a fixed cell
                ' padding of 2, 1, 2, 1.
                If RS.StyleType = StyleType.Table Then
                    Dim tableBorder As Border = New Border(RS.TableBorderThickness, BorderStyle.[Single], ThemableColor.FromArgb(RS.TableBorderColor.A, RS.TableBorderColor.R, RS.TableBorderColor.G, RS.TableBorderColor.B))
                    ReportStyle.TableProperties.Borders.LocalValue = New TableBorders(tableBorder)
                    Dim tableCellBorder As Border = New Border(RS.TableCellBorderThickness, BorderStyle.[Single], ThemableColor.FromArgb(RS.TableCellBorderColor.A, RS.TableCellBorderColor.R, RS.TableCellBorderColor.G, RS.TableCellBorderColor.B))
                    ReportStyle.TableCellProperties.Borders.LocalValue = New TableCellBorders(tableCellBorder)
                    ReportStyle.TableCellProperties.CanWrapContent.LocalValue = RS.TableCellWrap
                    ReportStyle.TableProperties.TableCellPadding.LocalValue = New Padding(2, 1, 2, 1)
                End If

                Document.StyleRepository.Add(ReportStyle)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Get the Style from the ReportStyles List
    ''' </summary>
    ''' <param name="StyleId"></param>
    ''' <returns></returns>
    Public Function GetStyle(StyleId As Guid) As ReportStyle
        ' Finds the style through the predicate from ReportStyle.FindByStyleId. An unknown id
        ' yields a new default ReportStyle instead of Nothing, so callers can read .Style without
        ' a null check.
        Dim ReportStyle As ReportStyle = ReportStyles.Find(ReportStyle.FindByStyleId(StyleId))
        If IsNothing(ReportStyle) Then
            Return New ReportStyle
        End If
        Return ReportStyle
    End Function
    Public Sub xAddStyles()
        Try
            ' Builds a fixed set of named Verdana paragraph styles and one table style with fixed
            ' ARGB colours, independent of ReportStyles; ExecuteDocument calls AddStyles instead.
            Dim ReportTitleStyle = New Style("ReportTitleStyle", StyleType.Paragraph)
            ReportTitleStyle.CharacterProperties.FontSize.LocalValue = CDec(40)
            ReportTitleStyle.CharacterProperties.FontFamily.LocalValue = New ThemableFontFamily("Verdana")

            ReportTitleStyle.CharacterProperties.ForegroundColor.LocalValue = ThemableColor.FromArgb(255, 0, 157, 234)
            ReportTitleStyle.CharacterProperties.FontWeight.LocalValue = FontWeights.Bold
            Document.StyleRepository.Add(ReportTitleStyle)

            Dim SectionTitleStyle = New Style("SectionTitleStyle", StyleType.Paragraph)
            SectionTitleStyle.CharacterProperties.FontSize.LocalValue = CDec(13)
            SectionTitleStyle.CharacterProperties.FontFamily.LocalValue = New ThemableFontFamily("Verdana")
            SectionTitleStyle.CharacterProperties.ForegroundColor.LocalValue = ThemableColor.FromArgb(255, 0, 157, 234)
            SectionTitleStyle.CharacterProperties.FontWeight.LocalValue = FontWeights.Bold
            SectionTitleStyle.CharacterProperties.FontStyle.LocalValue = FontStyles.Italic
            Document.StyleRepository.Add(SectionTitleStyle)

            Dim TableTitleStyle = New Style("TableTitleStyle", StyleType.Paragraph)
            TableTitleStyle.CharacterProperties.FontSize.LocalValue = CDec(11)
            TableTitleStyle.CharacterProperties.FontFamily.LocalValue = New ThemableFontFamily("Verdana")
            TableTitleStyle.CharacterProperties.ForegroundColor.LocalValue = ThemableColor.FromArgb(255, 0, 157, 234)
            TableTitleStyle.CharacterProperties.FontWeight.LocalValue = FontWeights.Bold
            Document.StyleRepository.Add(TableTitleStyle)

            Dim CaptionStyle = New Style("CaptionStyle", StyleType.Paragraph)
            CaptionStyle.CharacterProperties.FontSize.LocalValue = CDec(9)
            CaptionStyle.CharacterProperties.FontFamily.LocalValue = New ThemableFontFamily("Verdana")
            CaptionStyle.CharacterProperties.ForegroundColor.LocalValue = ThemableColor.FromArgb(255, 0, 157, 234)
            CaptionStyle.CharacterProperties.FontWeight.LocalValue = FontWeights.Bold
            Document.StyleRepository.Add(CaptionStyle)

            Dim ValueStyle = New Style("ValueStyle", StyleType.Paragraph)
            ValueStyle.CharacterProperties.FontSize.LocalValue = CDec(9)
            ValueStyle.CharacterProperties.FontFamily.LocalValue = New ThemableFontFamily("Verdana")
            ValueStyle.CharacterProperties.ForegroundColor.LocalValue = ThemableColor.FromArgb(255, 0, 157, 234)
            Document.StyleRepository.Add(ValueStyle)

            Dim FooterStyle = New Style("FooterStyle", StyleType.Paragraph)
            FooterStyle.CharacterProperties.FontSize.LocalValue = CDec(11)
            FooterStyle.CharacterProperties.FontFamily.LocalValue = New ThemableFontFamily("Verdana")
            FooterStyle.CharacterProperties.ForegroundColor.LocalValue = ThemableColor.FromArgb(255, 0, 157, 234)
            FooterStyle.CharacterProperties.FontWeight.LocalValue = FontWeights.Normal
            Document.StyleRepository.Add(FooterStyle)

            Dim HeaderStyle = New Style("HeaderStyle", StyleType.Paragraph)
            HeaderStyle.CharacterProperties.FontSize.LocalValue = CDec(11)
            HeaderStyle.CharacterProperties.FontFamily.LocalValue = New ThemableFontFamily("Verdana")
            HeaderStyle.CharacterProperties.ForegroundColor.LocalValue = ThemableColor.FromArgb(255, 0, 157, 234)
            HeaderStyle.CharacterProperties.FontWeight.LocalValue = FontWeights.Normal
            Document.StyleRepository.Add(HeaderStyle)

            Dim TableStyle = New Style("TableStyle", StyleType.Table)
            TableStyle.CharacterProperties.FontSize.LocalValue = CDec(9)
            TableStyle.CharacterProperties.FontFamily.LocalValue = New ThemableFontFamily("Verdana")
            TableStyle.CharacterProperties.ForegroundColor.LocalValue = ThemableColor.FromArgb(255, 0, 157, 234)
            TableStyle.CharacterProperties.FontWeight.LocalValue = FontWeights.Normal

            ' Table style settings: outer border thickness 2, cell borders thickness 1, no
            ' wrapping and cell padding 10.
            Dim tableBorder As Border = New Border(2, BorderStyle.[Single], ThemableColor.FromArgb(255, 255, 0, 0))
            TableStyle.TableProperties.Borders.LocalValue = New TableBorders(tableBorder)
            Dim tableCellBorder As Border = New Border(1, BorderStyle.[Single], ThemableColor.FromArgb(255, 0, 157, 234))
            TableStyle.TableCellProperties.Borders.LocalValue = New TableCellBorders(tableCellBorder)
            TableStyle.TableCellProperties.CanWrapContent.LocalValue = False
            TableStyle.TableCellProperties.Padding.LocalValue = New Padding(10)
            Document.StyleRepository.Add(TableStyle)


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Add Parameters from Report
    ''' </summary>
    Public Sub AddParameters()
        Try
            ' Builds a three-column table in the parameter style and adds it to the first section,
            ' after the cover text.
            Dim xTable = New Table(Document)
            Dim RStyle = GetStyle(ParameterStyleId)
            xTable.StyleId = RStyle.Style
            For I = 0 To Parameters.Count - 1
                ' A parameter with an empty name gets no row, but numbering follows list position,
                ' so if only parameters 1 and 3 are named the rows read 1. and 3.
                If Parameters.Item(I).Parameter <> "" Then
                    Dim TRow As New Telerik.Windows.Documents.Flow.Model.TableRow(Document)
                    ' Fixed widths of 20, 100 and 250 are used for the number, caption and value
                    ' cells.
                    AddCell(TRow, CStr(I + 1) & ".", Alignment.Right, 20, RStyle.Style, RStyle.FontForegroundColor)
                    ' The caption falls back through nz to the parameter name, and a colon is
                    ' appended.
                    AddCell(TRow, CStr(nz(Parameters.Item(I).Caption, Parameters.Item(I).Parameter) & ":"), Alignment.Left, 100, RStyle.Style, RStyle.FontForegroundColor)
                    ' The value cell shows Text, falling back through nz to Value converted to a
                    ' string.
                    AddCell(TRow, CStr(nz(Parameters.Item(I).Text, nz(Parameters.Item(I).Value, "").ToString)), Alignment.Left, 250, RStyle.Style, RStyle.FontForegroundColor)
                    'Add row to the table
                    xTable.Rows.Add(TRow)
                End If
            Next
            DocumentSection.Blocks.Add(xTable)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Add a Cell to the Document
    ''' </summary>
    ''' <param name="TableRow">TableRow to add Cell</param>
    ''' <param name="CellValue">Cell Text Value</param>
    ''' <param name="Alignment">Alignment</param>
    ''' <param name="Width">Cell Width</param>
    ''' <param name="StyleId">Style Name</param>
    ''' <param name="ForegroundColor">ForegroundColor for Text</param>
    Private Sub AddCell(ByVal TableRow As TableRow, CellValue As String, Alignment As Alignment, Width As Double, StyleId As String, ForegroundColor As Drawing.Color)
        Try
            ' Creates one cell in TableRow and writes CellValue into it through the shared editor,
            ' resetting the editor colour afterwards.
            Dim TableCell = New TableCell(Document)
            TableCell.VerticalAlignment = VerticalAlignment.Top
            TableCell.Padding = New Padding(1, 0, 1, 0)
            ' A Width of 0 or less leaves the cell without a preferred width.
            If Width > 0 Then TableCell.PreferredWidth = New TableWidthUnit(TableWidthUnitType.Fixed, Width)
            TableRow.Cells.Add(TableCell)
            Dim TParagraph = TableCell.Blocks.AddParagraph()
            TParagraph.TextAlignment = Alignment
            TParagraph.Properties.SpacingAfter.LocalValue = CDec(0)
            DocumentEditor.MoveToParagraphStart(TParagraph)
            ' An empty System.Drawing.Color has the Name 0, so the colour is applied only when one
            ' was set.
            If ForegroundColor.Name <> "0" Then DocumentEditor.CharacterFormatting.ForegroundColor.LocalValue = ThemableColor.FromArgb(ForegroundColor.A, ForegroundColor.R, ForegroundColor.G, ForegroundColor.B)
            If CellValue = "" Then
                ' Empty text is written as a single space, so the cell still receives a run in
                ' StyleId.
                DocumentEditor.InsertText(" ").StyleId = StyleId
            Else
                Dim xCount As Integer = 0
                ' Text is cut to 500 characters and split on CR. Each piece after the first is
                ' preceded by a line break and has stray CR and LF removed, so A CRLF B becomes A,
                ' a break, then B.
                For Each TValue In Mid(CellValue, 1, 500).Split(vbCr)
                    If xCount > 0 Then DocumentEditor.InsertBreak(BreakType.LineBreak)
                    Strings.change(TValue, vbCrLf, "")
                    Strings.change(TValue, vbCr, "")
                    Strings.change(TValue, vbLf, "")
                    If TValue <> "" Then DocumentEditor.InsertText(TValue).StyleId = StyleId
                    xCount += 1
                Next
            End If
            ' Clears the colour on the shared editor so it does not carry into later inserts.
            DocumentEditor.CharacterFormatting.ForegroundColor.LocalValue = Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Save the Document to PDF
    ''' </summary>
    ''' <param name="PDFFilename">PDFPath +Filename</param>
    Public Sub SaveAsPdf(PDFFilename As String)
        Try
            If IsNothing(Document) Then
                MsgBox("No Document to Save")
                Exit Sub
            End If

            ' Any existing file is deleted before a new stream is created at that path.
            If System.IO.File.Exists(PDFFilename) Then System.IO.File.Delete(PDFFilename)
            Dim PDFFormatProvider As IFormatProvider(Of RadFlowDocument) = New PdfFormatProvider()
            ' Export writes the whole document to the stream, which is closed after Export
            ' returns.
            fs = New FileStream(PDFFilename, FileMode.Create, FileAccess.Write)
            PDFFormatProvider.Export(Document, fs)
            fs.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Save the Document to Word DocX
    ''' </summary>
    ''' <param name="DocxFilename">DocxPath +Filename</param>
    Public Sub SaveAsDocx(DocxFilename As String)
        Try
            If IsNothing(Document) Then
                MsgBox("No Document to Save")
                Exit Sub
            End If
            If System.IO.File.Exists(DocxFilename) Then System.IO.File.Delete(DocxFilename)
            Dim DocxFormatProvider As IFormatProvider(Of RadFlowDocument) = New DocxFormatProvider()
            fs = New FileStream(DocxFilename, FileMode.Create, FileAccess.Write)
            DocxFormatProvider.Export(Document, fs)
            fs.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Save the Spreadsheet into XlsX
    ''' </summary>
    ''' <param name="XlsxFilename">XlsX File</param>
    Public Sub SaveAsXlsx(XlsxFilename As String)
        Try
            If System.IO.File.Exists(XlsxFilename) Then System.IO.File.Delete(XlsxFilename)
            ' The xlsx provider is registered before it is looked up by name. Workbook must
            ' already have been built by ExecuteSpreadsheet.
            WorkbookFormatProvidersManager.RegisterFormatProvider(New XlsxFormatProvider())

            Dim Provider As IWorkbookFormatProvider = WorkbookFormatProvidersManager.GetProviderByName("XlsxFormatProvider")
            fs = New FileStream(XlsxFilename, FileMode.Create, FileAccess.Write)
            Provider.Export(Workbook, fs)
            fs.Close()

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub
#End Region

End Class
