' Writes a small CSV file and a small workbook into a temporary folder unique to each instance,
' imports each with ImportCSV or ImportExcel2, and checks the column names and cell values of the
' resulting DataSet tables. The folder is made in the constructor and deleted with its contents in
' Dispose. MessageBoxes.Watch resets the box list that each test checks at its end.
Imports System.IO
Imports System.Text
Imports MetaDataUtilities2
Imports QuickImportUtilities
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.Windows.Documents.Spreadsheet.Model
Imports Xunit

''' <summary>
''' The quick importer reads a delimited file or a workbook into tables of a DataSet.
''' </summary>
Public Class QuickImportTests
    Implements IDisposable

    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "QuickImportTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Folder)
        MessageBoxes.Watch()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub CsvFileBecomesTheDataTable()
        Dim FileName As String = Path.Combine(Folder, "wells.csv")
        ' The blank second line is skipped, giving two rows; the quoted "sand, wet" keeps its
        ' comma, and the short row B2 leaves Note as DBNull. Values stay text, so Depth is "12.5".
        File.WriteAllText(FileName, "BoreholeNo,Depth,Note" & vbCrLf & vbCrLf & "B1,12.5,""sand, wet""" & vbCrLf & "B2,3" & vbCrLf, Encoding.Default)

        Dim Table As DataTable = New ImportCSV(FileName, HeaderRow:=True).DSet.Tables("Data")

        Assert.Equal({"BoreholeNo", "Depth", "Note"}, Table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal(2, Table.Rows.Count)
        Assert.Equal("12.5", Table.Rows(0)("Depth"))
        Assert.Equal("sand, wet", Table.Rows(0)("Note"))
        Assert.True(IsDBNull(Table.Rows(1)("Note")))
        Assert.Empty(MessageBoxes.Shown)
    End Sub

    <Fact>
    Public Sub WorkbookSheetsBecomeTables()
        Dim Book As New Workbook
        Dim Sheet As Worksheet = Book.Worksheets.Add()
        Sheet.Name = "Wells"
        ' Column 1 gets no header and row 2 stays empty; the last row imported is still B2.
        Sheet.Cells(0, 0).SetValue("BoreholeNo")
        Sheet.Cells(0, 2).SetValue("Depth")
        Sheet.Cells(1, 0).SetValue("B1")
        Sheet.Cells(1, 2).SetValue(12.5)
        Sheet.Cells(3, 0).SetValue("B2")
        Dim FileName As String = Path.Combine(Folder, "wells.xlsx")
        Using fs = File.Create(FileName)
            Call New XlsxFormatProvider().Export(Book, fs)
        End Using

        Dim Excel As New ImportExcel2(New metaDB With {.DBFormat = "Boreholes"}, FileName)

        Dim Table As DataTable = Excel.DSet.Tables("Wells")
        ' An empty header cell is named by its column, counted from zero.
        Assert.Equal({"BoreholeNo", "F1", "Depth"}, Table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).Take(3).ToArray())
        Assert.Equal("B1", Table.Rows(0)("BoreholeNo").ToString())
        ' The cell is read through its text, then converted with CDbl.
        Assert.Equal(12.5, CDbl(Table.Rows(0)("Depth").ToString()))
        Assert.Equal("B2", Table.Rows(Table.Rows.Count - 1)("BoreholeNo").ToString())
        Assert.Empty(MessageBoxes.Shown)
    End Sub

End Class
