Imports System.IO
Imports ClosedXML.Excel
Imports DBUtilities
Imports DocumentFormat.OpenXml.Packaging
Imports MetaDataUtilities2
Imports Xunit

''' <summary>
''' Reports as the program runs them (FormData): New Report(Sys, ParentForm, DB, DBList, ReportId)
''' reads the definition from the system database, then Execute / ExecuteSpreadsheet and SaveAs….
''' The definition tables and a small data table are made by the test on the running DBServer
''' stand-in (DBSERVER_URL, default http://127.0.0.1:5080/DBServer.asmx), in its GG20Sys
''' database, which here serves as both the system and the data database. Each test has its own
''' DBFormat, report, block, table and data table.
''' </summary>
Public Class ReportTests
    Implements IDisposable

    ''' <summary>The report definition tables, with the columns the report classes read.</summary>
        Private ReadOnly Connect As String
    Private ReadOnly Format As String = "F" & Guid.NewGuid().ToString("N")
    Private ReadOnly Data As String = "T" & Guid.NewGuid().ToString("N")
    Private ReadOnly ReportId As Guid = Guid.NewGuid()
    Private ReadOnly TableId As Guid = Guid.NewGuid()
    Private ReadOnly StyleId As Guid = Guid.NewGuid()
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "reports")).FullName

    Public Sub New()
        MessageBoxes.Watch()
        Dim Url As String = Environment.GetEnvironmentVariable("DBSERVER_URL")
        If String.IsNullOrEmpty(Url) Then Url = "http://127.0.0.1:5080/DBServer.asmx"
        Connect = "WS=""" & Url & """ DBShort=""GG20Sys"" Username=""test"" Password=""test"""
        Dim ErrMessage As String = ""
        dbExecuteSQL.ExecuteSQL(Connect, "CREATE TABLE [" & Data & "] (Name TEXT, Depth DOUBLE)", ErrMessage)
        Assert.Equal("", ErrMessage)

        Dim BlockId As Guid = Guid.NewGuid()
        Add("ReportStyles", "StyleId", StyleId, "Style", "Body" & StyleId.ToString("N"), "StyleType", 1, "FontFamily", "Arial", "FontSize", 10)
        Add("Reports", "ReportId", ReportId, "DBFormat", Format, "Report", "Depths", "Title", "Depth report", "FileMask", "Depths", "BodyStyleId", StyleId)
        Add("ReportBlocks", "BlockId", BlockId, "DBFormat", Format, "Sequence", 1, "BlockName", "Block")
        Add("ReportBlockReferences", "ReportBlockId", Guid.NewGuid(), "ReportId", ReportId, "BlockId", BlockId, "Active", True)
        Add("ReportTables", "TableId", TableId, "BlockId", BlockId, "TableName", "Boreholes", "Title", "Boreholes", "TableTypeId", CInt(ReportUtilities2.Report.TableType.Vertical),
            "SQLSelect", "SELECT Name, Depth FROM [" & Data & "] ORDER BY Name", "NoDataText", "No boreholes", "DisplayCaptions", True, "CaptionStyleId", StyleId, "ValueStyleId", StyleId)
        Add("ReportTableReferences", "ReportTableId", Guid.NewGuid(), "ReportId", ReportId, "TableId", TableId, "Sequence", 1, "Active", True)
        Add("ReportColumns", "ColumnId", Guid.NewGuid(), "TableId", TableId, "Sequence", 1, "ColumnName", "Name", "DataType", "String", "Caption", "Borehole", "Active", True)
        Add("ReportColumns", "ColumnId", Guid.NewGuid(), "TableId", TableId, "Sequence", 2, "ColumnName", "Depth", "DataType", "Double", "Caption", "Depth", "Active", True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        dbExecuteSQL.ExecuteSQL(Connect, "DROP TABLE [" & Data & "]", "")
    End Sub

    ''' <summary>A row written through the program's dbTable, as the report editor saves its rows.</summary>
    Private Sub Add(Table As String, ParamArray Values As Object())
        Dim ErrMessage As String = ""
        Dim DBT As New dbTable(Connect, "SELECT * FROM " & Table & " WHERE 1 = 0", Table, True, False, ErrMessage, Nothing)
        Assert.Equal("", ErrMessage)
        Dim Row As DataRow = DBT.DataTable.NewRow
        For i = 0 To Values.Length - 1 Step 2
            Row(CStr(Values(i))) = Values(i + 1)
        Next
        DBT.DataTable.Rows.Add(Row)
        Assert.True(DBT.Save(ErrMessage), ErrMessage)
    End Sub

    Private Sub AddBoreholes()
        Add(Data, "Name", "B2", "Depth", 7.25)
        Add(Data, "Name", "B1", "Depth", 12.5)
    End Sub

    ''' <summary>The report as FormData loads it for a grid row.</summary>
    Private Function LoadReport() As ReportUtilities2.Report
        Dim Sys As New SystemUtilities2.sysDefinition With {.ConnectSystem = Connect}
        Dim DBFormat As New DBFormat(Format) With {.MetaDB = New metaDB}
        Dim DB As New DB(DBFormat) With {.DBShort = "GG20Sys", .DBType = DB.DatabaseType.WebService, .DBConnect = Connect, .DBIdentityProvider = ""}
        Dim Report As New ReportUtilities2.Report(Sys, Nothing, DB, New List(Of DB) From {DB}, ReportId)
        Report.LoadParameters(Nothing)
        Return Report
    End Function

    ''' <summary>The report saved as DOCX and read back: its paragraphs' text and its tables' count.</summary>
    Private Function DocumentText(Report As ReportUtilities2.Report, ByRef Tables As Integer) As String
        Dim File As String = Path.Combine(Folder, Guid.NewGuid().ToString("N") & ".docx")
        Report.SaveAsDocx(File)
        Using Word = WordprocessingDocument.Open(File, False)
            Dim Body = Word.MainDocumentPart.Document.Body
            Tables = Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Table).Count
            Return String.Join(" ", Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Paragraph).Select(Function(p) p.InnerText))
        End Using
    End Function

    <Fact>
    Public Sub ReportRunsIntoAWorkbookWithCaptionsAndRows()
        AddBoreholes()
        Dim Report = LoadReport()
        Report.ExecuteSpreadsheet(Nothing)
        Dim File As String = Path.Combine(Folder, Guid.NewGuid().ToString("N") & ".xlsx")
        Report.SaveAsXlsx(File)

        Assert.True(MessageBoxes.Shown.Count = 0, String.Join(vbLf, MessageBoxes.Shown))
        Using Book As New XLWorkbook(File)
            Dim Sheet = Book.Worksheet("Boreholes")
            Assert.Equal("Borehole", Sheet.Cell(1, 1).GetString())
            Assert.Equal("Depth", Sheet.Cell(1, 2).GetString())
            Assert.Equal("B1", Sheet.Cell(2, 1).GetString())
            Assert.Equal("12.5", Sheet.Cell(2, 2).GetString())
            Assert.Equal("B2", Sheet.Cell(3, 1).GetString())
            Assert.Equal("7.25", Sheet.Cell(3, 2).GetString())
            Assert.True(Sheet.Cell(4, 1).IsEmpty())
        End Using
    End Sub

    <Fact>
    Public Sub ReportRunsIntoAWordDocumentWithTitleAndTable()
        AddBoreholes()
        Dim Report = LoadReport()
        Report.Execute(Nothing)
        Dim File As String = Path.Combine(Folder, Report.Filename & ".docx")
        Report.SaveAsDocx(File)

        Assert.True(MessageBoxes.Shown.Count = 0, String.Join(vbLf, MessageBoxes.Shown))
        Using Word = WordprocessingDocument.Open(File, False)
            Dim Body = Word.MainDocumentPart.Document.Body
            Assert.Contains("Depth report", Body.InnerText)
            Dim Table = Assert.Single(Body.Descendants(Of DocumentFormat.OpenXml.Wordprocessing.Table))
            Dim Rows = Table.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableRow).Select(Function(r) r.Elements(Of DocumentFormat.OpenXml.Wordprocessing.TableCell).Select(Function(c) c.InnerText.Trim).ToArray).ToList
            Assert.Equal({"Borehole", "Depth"}, Rows(0))
            Assert.Equal({"B1", "12.5"}, Rows(1))
            Assert.Equal({"B2", "7.25"}, Rows(2))
        End Using
    End Sub

    <Fact>
    Public Sub ReportRunsIntoAPdfWithTitleAndValues()
        AddBoreholes()
        Dim Report = LoadReport()
        Report.Execute(Nothing)
        Dim File As String = Path.Combine(Folder, Guid.NewGuid().ToString("N") & ".pdf")
        Report.SaveAsPdf(File)

        Assert.True(MessageBoxes.Shown.Count = 0, String.Join(vbLf, MessageBoxes.Shown))
        Dim Text As String = PdfPages.Text(File)
        Assert.Contains("Depth report", Text)
        ' pdftotext reads the table column by column: each caption over its values, in row order.
        Assert.Contains("Borehole" & vbLf & "B1" & vbLf & "B2", Text)
        Assert.Contains("Depth" & vbLf & "12.5" & vbLf & "7.25", Text)
    End Sub

    ''' <summary>
    ''' A list column whose row source SQL fails: the document names the table and the column with the
    ''' database's error, and the table is still written, the list column left blank.
    ''' </summary>
    <Fact>
    Public Sub AColumnWhoseRowSourceFailsIsReportedInTheDocument()
        AddBoreholes()
        Add("ReportColumns", "ColumnId", Guid.NewGuid(), "TableId", TableId, "Sequence", 3, "ColumnName", "Name", "DataType", "String", "Caption", "Kind",
            "RowSource", "SELECT Code, Text FROM NoSuchList", "ShowListValue", True, "Active", True)
        Dim Report = LoadReport()
        Report.Execute(Nothing)
        Dim Tables As Integer
        Dim Text As String = DocumentText(Report, Tables)

        Assert.True(MessageBoxes.Shown.Count = 0, String.Join(vbLf, MessageBoxes.Shown))
        Assert.Contains("Name:  ", Text)
        Assert.Contains("NoSuchList", Text)
        Assert.Equal(1, Tables)
        Assert.Contains("12.5", Text)
    End Sub

    ''' <summary>An empty table: the document shows its no-data text, the sheet stays empty.</summary>
    <Fact>
    Public Sub AnEmptyTableGivesTheNoDataTextAndAnEmptySheet()
        Dim Report = LoadReport()
        Report.Execute(Nothing)
        Dim Tables As Integer
        Dim Text As String = DocumentText(Report, Tables)
        Report.ExecuteSpreadsheet(Nothing)

        Assert.True(MessageBoxes.Shown.Count = 0, String.Join(vbLf, MessageBoxes.Shown))
        Assert.Contains("No boreholes", Text)
        Assert.Equal(0, Tables)
        Dim File As String = Path.Combine(Folder, Guid.NewGuid().ToString("N") & ".xlsx")
        Report.SaveAsXlsx(File)
        Using Book As New XLWorkbook(File)
            Assert.Null(Book.Worksheet("Boreholes").LastCellUsed())
        End Using
    End Sub

End Class
