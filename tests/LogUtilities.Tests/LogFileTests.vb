' Tests that LogFile writes an HTML log named after the data file and placed in the work folder.
' The tests cover escaping of text and special characters, table output, and grouping of row
' errors under one heading per message. Each test instance creates its own temporary folder in the
' constructor, and Dispose deletes it with its contents.
Imports System.IO
Imports LogUtilities
Imports Xunit

''' <summary>
''' LogFile names its file the Windows way (folder\name_Log.htm); MONO_IOMAP (test.runsettings)
''' maps the backslashes here.
''' </summary>
Public Class LogFileTests
    Implements IDisposable

    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "LogFileTests_" & Guid.NewGuid().ToString("N"))
    Private ReadOnly WinDir As String

    Public Sub New()
        Directory.CreateDirectory(Dir)
        ' The same folder with backslashes, which is the form of the names LogFile returns.
        WinDir = Dir.Replace("/", "\")
    End Sub

    <Fact>
    Public Sub LogIsWrittenBesideTheDataFile()
        Dim log As New LogFile(WinDir & "\boreholes.csv")
        Assert.True(log.FileOpenOk)
        Assert.Equal(WinDir & "\boreholes_Log.htm", log.Name)

        log.AddHeader("Import")
        log.AddMessage("Rows read", "", "12")
        log.AddErrorMessage("Bad <depth>")
        log.AddErrorMessage("")
        Dim t As New DataTable
        t.Columns.Add("Id", GetType(Integer))
        t.Columns.Add("Name", GetType(String))
        t.Rows.Add(1, "Ø1")
        t.Rows.Add(2, DBNull.Value)
        log.AddTableMessage(t)
        log.Close()

        Assert.Equal(4, log.MsgCount)
        Dim html As String = File.ReadAllText(Path.Combine(Dir, "boreholes_Log.htm"))
        Assert.Contains("<H4>Import</H4>", html)
        Assert.Contains("Rows read   12", html)
        ' Angle brackets in a message are escaped, so the message stays text and is not read as
        ' markup.
        Assert.Contains("<p class=""clsError"">" & Environment.NewLine & "Bad &lt;depth&gt;", html)
        ' A non-ASCII letter such as Ø is written as its numeric character entity.
        Assert.Contains("<td>1</td>" & Environment.NewLine & "  <td>&#216;1</td>", html)
        ' A DBNull cell is written as a dash.
        Assert.Contains("<td>1</td>" & Environment.NewLine & "  <td>2</td>" & Environment.NewLine & "  <td>-</td>", html)
        Assert.EndsWith("</HTML>" & Environment.NewLine, html)
    End Sub

    <Fact>
    Public Sub NameFollowsTheWorkFolderAndKeepsLogNames()
        Assert.Equal(WinDir & "\data_Log.htm", LogFile.GetName("data.csv", WinDir))
        ' A name that already ends in _log.htm, whatever its case, is kept as given and not moved
        ' into the work folder.
        Assert.Equal("C:\x\Import_log.htm", LogFile.GetName("C:\x\Import_log.htm", WinDir))
    End Sub

    <Fact>
    Public Sub RowErrorsUnderTheSameMessageShareOneHeading()
        ' With a bare file name, the log goes into the work folder as rows_Log.htm.
        Dim log As New LogFile("rows.txt", WinDir)
        Dim t As New DataTable
        t.Columns.Add("A")
        t.Columns.Add("B")
        t.Columns.Add("FRefX")
        t.Rows.Add("a1", "b1", "f1")
        t.Rows.Add("a2", "b2", "f2")
        log.AddRowErrorMessage("Missing depth", t.Rows(0), 1)
        log.AddRowErrorMessage("missing DEPTH", t.Rows(1), 1)
        log.AddRowErrorMessage("Bad date", t.Rows(1), 1)
        log.Close()

        Dim html As String = File.ReadAllText(Path.Combine(Dir, "rows_Log.htm"))
        ' Messages are matched without regard to case, so "missing DEPTH" falls under the "Missing
        ' depth" heading and its own text never appears.
        Assert.Equal(1, CountOf(html, "Missing depth"))
        Assert.Equal(0, CountOf(html, "missing DEPTH"))
        Assert.Equal(1, CountOf(html, "Bad date"))
        ' Past nColumns only FRef columns are shown; the others keep their tab.
        Assert.Contains("a1" & vbTab & vbTab & "f1", html)
    End Sub

    Private Shared Function CountOf(text As String, part As String) As Integer
        ' Counts occurrences by removing them all and dividing the lost length by the part's
        ' length. For example, "abab" with "ab" gives (4 - 0) \ 2 = 2.
        Return (text.Length - text.Replace(part, "").Length) \ part.Length
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Dir, True)
    End Sub

End Class
