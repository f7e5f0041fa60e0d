' Writes one small sample file per import format into a private temp folder, runs it through that
' format's reader, and checks the resulting tables or object cell by cell. Most readers are built
' directly on the file; the SEG-Y and AGS tests go through Import, setting DBFormat1 before
' LoadData. xUnit makes a new instance for each test, so every test gets its own folder, and the
' constructor's Watch call empties the shared Shown list first. Dispose removes the folder
' afterwards. Each test ends by asserting that no message box appeared while its reader ran,
' because the readers report their errors in message boxes.
Imports System.IO
Imports System.Text
Imports ImportUtilities2
Imports MetaDataUtilities2
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Xunit

''' <summary>
''' One small file a format family, written here and read through the reader that
''' Import.LoadData picks for that format.
''' </summary>
Public Class FormatTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID suffix gives each test instance its own folder, so fixed names such as samples.csv
    ''' never clash between tests or between runs.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "ImportFormatTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Dir)
        ' Watch must run before any reader is built, since it empties Shown; a box left over from
        ' an earlier test would otherwise fail this test's last assertion.
        MessageBoxes.Watch()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The delete is recursive because every test leaves at least the file it wrote in the
        ' folder.
        Directory.Delete(Dir, True)
    End Sub

    Private Function WriteFile(Name As String, ParamArray Lines As String()) As String
        Dim FileName As String = Path.Combine(Dir, Name)
        ' Lines are joined with CRLF, and the last line gets no line break, so each reader also
        ' meets a final line without a terminator.
        File.WriteAllText(FileName, String.Join(vbCrLf, Lines), Encoding.Default)
        Return FileName
    End Function

    <Fact>
    Public Sub CsvFileIsReadWithItsHeaderAndDelimiter()
        ' The file is split on ';' although the constructor is given ','. The empty second line
        ' yields no row, and the short last line B2;3 leaves Note unset, which is checked below as
        ' DBNull.
        Dim FileName = WriteFile("samples.csv", "BoreholeNo;Depth;Note", "", "B1;1,5;clay", "B2;3")
        Dim Table As DataTable = New ImportCSV(FileName, ",", "", True).DSet.Tables("Data")
        Assert.Equal({"BoreholeNo", "Depth", "Note"}, Table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal(2, Table.Rows.Count)
        ' Depth comes back as the text 1,5, not as a number, so these cells are kept as strings.
        Assert.Equal("1,5", Table.Rows(0)("Depth"))
        Assert.Equal("clay", Table.Rows(0)("Note"))
        Assert.True(IsDBNull(Table.Rows(1)("Note")))
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub GefAndCptTextSoundingsAreRead()
        ' GEF header lines start with '#' and the data follows #EOH=. X and Y come from the second
        ' and third values of #XYId, and Z from the second value of #ZId; the leading 31000 is not
        ' used as a coordinate.
        Dim Gef = New ImportGEF(WriteFile("cpt.gef",
            "#GEFID= 1, 1, 0", "#COLUMN= 2", "#COLUMNINFO= 1, m, penetration length, 1", "#COLUMNINFO= 2, MPa, cone resistance, 2",
            "#TestId= CPT01", "#XYId= 31000, 155000.5, 463000.25", "#ZId= 31000, 1.5", "#StartDate= 2020, 5, 17", "#EOH=",
            "0.02 1.5", "0.04  2.25")).DSet
        Dim Point As DataRow = Gef.Tables("Point").Rows(0)
        Assert.Equal("CPT01", Point("TestId"))
        Assert.Equal(155000.5, Point("X"))
        Assert.Equal(463000.25, Point("Y"))
        Assert.Equal(1.5, Point("Z"))
        Assert.Equal(New Date(2020, 5, 17), Point("StartDate"))
        Dim Data As DataTable = Gef.Tables("Data")
        Assert.Equal(2, Data.Rows.Count)
        ' The double space in the second data line still gives exactly two columns, so that row's
        ' Col2 is 2.25.
        Assert.Equal(2.25, Data.Rows(1)("Col2"))

        ' The tab-separated text puts the Project and Test lines between '%' and '#'. They come
        ' back as columns of one Header row, so Test holds CPT02. The Depth and qc line after '#'
        ' names the Data columns.
        Dim Txt = New ImportCPTTxt1(WriteFile("cpt.txt", "%", "Project" & vbTab & "P1", "Test" & vbTab & "CPT02", "#", "Depth" & vbTab & "qc",
                                             "0,10" & vbTab & "1,5", "0,20" & vbTab & "2,5")).DSet
        Assert.Equal("CPT02", Txt.Tables("Header").Rows(0)("Test"))
        Assert.Equal(2, Txt.Tables("Data").Rows.Count)
        ' 0,20 is read with a comma as the decimal separator and comes back as the number 0.2.
        Assert.Equal(0.2, Txt.Tables("Data").Rows(1)("Depth"))
        Assert.Equal(2.5, Txt.Tables("Data").Rows(1)("qc"))
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub LasCurvesBecomeDataColumnsAndTheNullValueStaysEmpty()
        ' The ~Well section has no NULL entry, yet -999.25 is still treated as the null value, as
        ' asserted below. The mnemonic before each curve's dot (Depth, GR) names a Data column,
        ' and the text after the dot (M, API) becomes its Unit.
        Dim DSet = New ImportLAS(WriteFile("well.las",
            "~Version Information", "VERS.   2.0 : CWLS LOG ASCII STANDARD",
            "~Well Information", "WELL.   B1 : WELL",
            "~Curve Information", "Depth.M   : Depth", "GR.API   : Gamma",
            "~A", "1.0 50.5", "1.5 -999.25")).DSet
        Dim Data As DataTable = DSet.Tables("Data")
        Assert.True(Data.Columns.Contains("Depth"))
        Assert.True(Data.Columns.Contains("GR"))
        Assert.Equal(2, Data.Rows.Count)
        ' Curve values are stored as Single, hence the F literals; a Double 50.5 would not be
        ' Equal to the boxed Single.
        Assert.Equal(50.5F, Data.Rows(0)("GR"))
        Assert.Equal(1.5F, Data.Rows(1)("Depth"))
        ' The Values table lists each curve value against its depth; the null value gives none.
        Assert.Equal(1, DSet.Tables("Values").Rows.Count)
        Assert.True(IsDBNull(Data.Rows(1)("GR")))
        ' Row 1 is GR, the second curve in ~Curve Information, and GR.API gives it the unit API.
        Assert.Equal("API", DSet.Tables("Curve").Rows(1)("Unit"))
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub LandXmlAlignmentAndKmlPlacemarksAreRead()
        ' One Alignment holds a single Line. Its desc attribute becomes the Desc column, and the
        ' Line element becomes one CoordGeom row whose Segment column holds the element name.
        Dim Land = New ImportLandXML(WriteFile("road.xml",
            "<?xml version=""1.0""?>",
            "<LandXML xmlns=""http://www.landxml.org/schema/LandXML-1.2"">",
            "<Alignments><Alignment name=""A1"" desc=""Road"" length=""100""><CoordGeom>",
            "<Line length=""100""><Start>1000.0 2000.0</Start><End>1100.0 2000.0</End></Line>",
            "</CoordGeom></Alignment></Alignments></LandXML>")).DSet
        Assert.Equal("Road", Land.Tables("Alignments").Rows(0)("Desc"))
        Dim Segment As DataRow = Land.Tables("CoordGeom").Rows(0)
        Assert.Equal("Line", Segment("Segment"))
        Assert.Equal(100.0, Segment("Length"))
        ' X2 is the first number of End, and Length comes from the Line's own length attribute.
        Assert.Equal(1100.0, Segment("X2"))

        ' KML writes coordinates as longitude, latitude, altitude, so 12.5 must come back as
        ' Longitude and 55.75 as Latitude. The Folder's name, Wells, names the table.
        Dim Kml = New ImportKML(WriteFile("points.kml",
            "<?xml version=""1.0""?>",
            "<kml xmlns=""http://www.opengis.net/kml/2.2""><Document><Folder><name>Wells</name>",
            "<Placemark><name>B1</name><Point><coordinates>12.5,55.75,0</coordinates></Point>",
            "<ExtendedData><SimpleData name=""Depth"">12</SimpleData></ExtendedData></Placemark>",
            "</Folder></Document></kml>")).DSet
        Dim Well As DataRow = Kml.Tables("Wells").Rows(0)
        Assert.Equal("B1", Well("Name"))
        Assert.Equal(55.75, CDbl(Well("Latitude")))
        Assert.Equal(12.5, CDbl(Well("Longitude")))
        ' SimpleData values are kept as text, so Depth is the string 12, not a number.
        Assert.Equal("12", Well("Depth"))
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    ''' <summary>
    ''' Returns v as its lowest n bytes, most significant first, which is the big-endian order SEG-Y
    ''' uses. On a little-endian machine, for v=1000 and n=2, GetBytes gives E8 03 00 00; reversing
    ''' it gives 00 00 03 E8, and Skip(2) leaves 03 E8.
    ''' </summary>
    Private Shared Function BigEndian(v As Integer, n As Integer) As Byte()
        Dim b = BitConverter.GetBytes(v)
        Array.Reverse(b)
        Return b.Skip(4 - n).ToArray()
    End Function

    <Fact>
    Public Sub SegYFileIsLoadedAsTheImportSource()
        ' The SEG-Y file is built by hand: a 3200-byte text header, a 400-byte binary header, then
        ' three traces, each a 240-byte header followed by four two-byte samples.
        Dim FileName As String = Path.Combine(Dir, "line.sgy")
        Using w As New BinaryWriter(File.Create(FileName))
            For i = 1 To 40
                w.Write(Encoding.GetEncoding(37).GetBytes(("C" & i.ToString().PadLeft(2) & " LINE 7").PadRight(80)))
            Next
            Dim h2(399) As Byte
            BigEndian(7, 4).CopyTo(h2, 4)
            BigEndian(1000, 2).CopyTo(h2, 16)
            ' Offset 20 of the binary header holds the number of samples per trace, 4, which the
            ' reader returns as Header2.SampleCount.
            BigEndian(4, 2).CopyTo(h2, 20)
            ' Format code 3 marks two-byte integer samples, which matches the two-byte writes in
            ' the sample loop below.
            BigEndian(3, 2).CopyTo(h2, 24)
            w.Write(h2)
            For t = 0 To 2
                Dim th(239) As Byte
                ' Offset 0 holds the trace number counted from 1 (T01), and offsets 72 and 76 hold
                ' 100+t and 200+2t (T22, T23). The third trace, t=2, therefore gives 3, 102 and
                ' 204, as asserted.
                BigEndian(t + 1, 4).CopyTo(th, 0)
                BigEndian(100 + t, 4).CopyTo(th, 72)
                BigEndian(200 + 2 * t, 4).CopyTo(th, 76)
                w.Write(th)
                For s = 0 To 3
                    ' Each sample is t*10+s+1, so the third trace holds 21 to 24; only the headers
                    ' are asserted.
                    w.Write(BigEndian(t * 10 + s + 1, 2))
                Next
            Next
        End Using
        ' Here the reader is reached through Import: DBFormat1 is set after construction and
        ' before LoadData, and LoadData leaves the parsed SegY in Object1.
        Dim Import As New Import(New SystemUtilities2.sysDefinition, New List(Of DBFormat), FileName, Import.ImportType.SegYImport, Nothing)
        Import.DBFormat1 = Import.FileFormat.SegYFile
        Import.LoadData()
        Dim SegY = Assert.IsType(Of SegYUtilities.SegY)(Import.Object1)
        Assert.Equal(4, SegY.Header2.SampleCount)
        Assert.Equal(3, SegY.TraceHeaders.Count)
        Assert.Equal({3, 102, 204}, {SegY.TraceHeaders(2).T01, SegY.TraceHeaders(2).T22, SegY.TraceHeaders(2).T23})
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub AgsGroupsBecomeTables()
        ' In the AGS layout, each GROUP line opens a table named after the group and HEADING names
        ' its columns. UNIT and TYPE give no rows, as LOCA's count of 2 shows, and each DATA line
        ' becomes one row.
        Dim FileName = WriteFile("site.ags",
            """GROUP"",""PROJ""", """HEADING"",""PROJ_ID"",""PROJ_NAME""", """UNIT"","""",""""", """TYPE"",""ID"",""X""",
            """DATA"",""P1"",""Harbour, east""", "",
            """GROUP"",""LOCA""", """HEADING"",""LOCA_ID"",""LOCA_NATE""", """UNIT"","""",""m""", """TYPE"",""ID"",""2DP""",
            """DATA"",""B1"",""1000.50""", """DATA"",""B2"",""1001.25""")
        Dim Import As New Import(New SystemUtilities2.sysDefinition, New List(Of DBFormat), FileName, Import.ImportType.AGSImport, Nothing)
        Import.DBFormat1 = Import.FileFormat.AgsFile40
        Import.LoadData()
        ' The quoted value Harbour, east stays a single field despite its comma.
        Assert.Equal("Harbour, east", Import.DSet1.Tables("PROJ").Rows(0)("PROJ_NAME"))
        Dim Loca As DataTable = Import.DSet1.Tables("LOCA")
        Assert.Equal(2, Loca.Rows.Count)
        ' The 2DP TYPE does not turn values into numbers, so LOCA_NATE comes back as the text
        ' 1001.25.
        Assert.Equal("1001.25", Loca.Rows(1)("LOCA_NATE"))
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub StancodeFileGivesTheSampleItsPointAndMeasurements()
        ' The observationFacilityId P100;B7;2;1.5;2.5 is split on ';', and its first three parts
        ' become ProjectNo, PointNo and IntakeNo. The one measurement and the one analysis become
        ' child rows of the sample through the Measurements and Analyses relations.
        Dim FileName = WriteFile("sample.json",
            "{""SubmitSampleRequest"": {""sampleId"": ""0b6f2a8e-4c1d-4e55-9a51-3f1c2d7e8a90"", ""observationFacilityId"": ""P100;B7;2;1.5;2.5"",",
            """location"": """", ""purpose"": 1, ""type"": 2, ""matrix"": 8, ""label"": ""L1"",",
            """sampling"": {""sampler"": {""company"": ""Lab A"", ""person"": ""KM""}, ""method"": 4, ""equipment"": 1, ""remarks"": """",",
            """samplingStarted"": ""2021-03-04T10:00:00"", ""samplingEnded"": ""2021-03-04T10:30:00""},",
            """measurements"": [{""parameter"": 1176, ""unit"": 60, ""method"": 1, ""attribute"": 0, ""value"": 7.25, ""time"": ""2021-03-04T10:05:00"", ""performer"": ""KM""}],",
            """observations"": []},",
            """SubmitLaboratoryTestRequest"": {""reference"": ""R-1"", ""applicant"": {""company"": ""C"", ""person"": ""P""},",
            """laboratory"": {""company"": ""Lab A"", ""person"": ""Q""}, ""registered"": ""2021-03-05T08:00:00"", ""finished"": ""2021-03-08T08:00:00"",",
            """remarks"": """", ""appendix"": """",",
            """analyses"": [{""parameter"": 1551, ""fraction"": 0, ""unit"": 5, ""method"": 2, ""attribute"": 0, ""value"": 0.5, ""laboratory"": ""Lab A"", ""time"": ""2021-03-06T08:00:00""}]}}")
        Dim DSet = New ImportStancodeData(FileName).DSet
        Dim Sample As DataRow = DSet.Tables("SampleRequests").Rows(0)
        Assert.Equal("P100", Sample("ProjectNo"))
        Assert.Equal("B7", Sample("PointNo"))
        Assert.Equal("2", Sample("IntakeNo"))
        Assert.Equal(1, Sample.GetChildRows("Measurements").Length)
        Assert.Equal(1, Sample.GetChildRows("Analyses").Length)
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub ExcelWorkbookIsReadThroughTheSpreadsheetPath()
        Dim Book As New Workbook
        Dim Sheet As Worksheet = Book.Worksheets.Add()
        Sheet.Name = "Samples"
        Sheet.Cells(0, 0).SetValue("BoreholeNo")
        Sheet.Cells(0, 1).SetValue("Depth")
        Sheet.Cells(1, 0).SetValue("B1")
        Sheet.Cells(1, 1).SetValue(1.5)
        ' Row index 2 is left blank, so B2 follows an empty row; the test checks only that B2 is
        ' in the last row read, whether or not the blank row is kept.
        Sheet.Cells(3, 0).SetValue("B2")
        Dim FileName As String = Path.Combine(Dir, "samples.xlsx")
        Using fs = File.Create(FileName)
            ' Call New … Export runs the method on a new provider without keeping it in a
            ' variable.
            Call New XlsxFormatProvider().Export(Book, fs)
        End Using

        Dim Excel As New ImportExcel2(New metaDB With {.DBFormat = "Boreholes"}, FileName, True)
        Dim Table As DataTable = Excel.DSet.Tables("Samples")
        Assert.Equal({"BoreholeNo", "Depth"}, Table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal("B1", Table.Rows(0)("BoreholeNo").ToString())
        ' Depth goes through ToString and CDbl, so the check holds whether the cell comes back as
        ' a number or as text.
        Assert.Equal(1.5, CDbl(Table.Rows(0)("Depth").ToString()))
        Assert.Equal("B2", Table.Rows(Table.Rows.Count - 1)("BoreholeNo").ToString())
        Assert.Empty(MessageBoxes.Shown)
    End Sub

End Class
