' Tests write a small dBase III file byte by byte into a directory of their own and read it with
' clsDbfFile, both fully and header only. They then build another file through AddField, AddRecord
' and WriteToFile and read it back. Dispose deletes the directory and everything in it.
Imports System.IO
Imports System.Text
Imports DbfFile
Imports Xunit

Public Class DbfFileTests
    Implements IDisposable

    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "DbfTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>A dBase III file as other programs write it: fields NAME C(8) and DEPTH N(6,2).</summary>
    Private Function WriteDbf() As String
        Dim file As String = Path.Combine(Dir, "wells.dbf")
        Using w As New BinaryWriter(IO.File.Create(file))
            Dim fields = {("NAME", "C"c, 8), ("DEPTH", "N"c, 6)}
            ' Writes version byte 3 and three last-update bytes, which the reader returns as
            ' LastUpdated.
            w.Write(CByte(3)) : w.Write(New Byte() {124, 3, 15})
            ' Record count 2, then header length 32 + 32 × 2 + 1 = 97 and record length 1 + 8 + 6
            ' = 15, that is, a deletion flag plus the two fields.
            w.Write(2I)
            w.Write(CShort(32 + 32 * fields.Length + 1))
            w.Write(CShort(1 + 8 + 6))
            w.Write(New Byte(19) {})
            ' Each 32-byte descriptor holds an 11-byte zero-padded name, the type, 4 reserved
            ' bytes, the length, the decimal count (2 for N) and 14 reserved bytes.
            For Each f In fields
                Dim name(10) As Byte
                Encoding.ASCII.GetBytes(f.Item1).CopyTo(name, 0)
                w.Write(name)
                w.Write(CByte(AscW(f.Item2)))
                w.Write(New Byte(3) {})
                w.Write(CByte(f.Item3))
                w.Write(CByte(If(f.Item2 = "N"c, 2, 0)))
                w.Write(New Byte(13) {})
            Next
            ' 13 ends the descriptors. Each record below is 15 bytes starting with a blank
            ' deletion flag, and 26 marks the end of the file.
            w.Write(CByte(13))
            w.Write(Encoding.ASCII.GetBytes(" B-101    12.50"))
            w.Write(Encoding.ASCII.GetBytes(" B-7       3.25"))
            w.Write(CByte(26))
        End Using
        Return file
    End Function

    <Fact>
    Public Sub DbfIsRead()
        Dim dbf As New clsDbfFile
        dbf.Init(WriteDbf(), clsDbfFile.eOpenMode.GetData)
        Assert.Equal(2, dbf.FieldCount())
        Assert.Equal(2, dbf.RecCount())
        Assert.Equal("NAME", dbf.FieldName(1))
        Assert.Equal("DEPTH", dbf.FieldName(2))
        Assert.Equal("N", dbf.get_FieldType(2))
        Assert.Equal(6, dbf.FieldLength(2))
        Assert.Equal("01240315", dbf.LastUpdated)
        ' GetValue takes the record and then the field, and keeps the padding: record 2's DEPTH is
        ' "  3.25".
        Assert.Equal("  3.25", dbf.GetValue(2, 2))
        Assert.Equal("B-101   ", dbf.GetValue(1, 1))
        ' The data line holds the fields separated by a tab, after one leading character that
        ' Substring(1) drops.
        Assert.Equal("B-7     " & vbTab & "  3.25", dbf.get_DataLine(2).Substring(1))
        dbf.Dispose()
    End Sub

    <Fact>
    Public Sub HeaderOnlyReadsFieldsAndNoRows()
        Dim dbf As New clsDbfFile
        dbf.Init(WriteDbf(), clsDbfFile.eOpenMode.HeaderOnly)
        Assert.Equal(2, dbf.FieldCount())
        Assert.Equal("DEPTH", dbf.FieldName(2))
        ' Out-of-range record or field numbers give Nothing.
        Assert.Null(dbf.GetValue(3, 1))
        Assert.Null(dbf.FieldName(3))
    End Sub

    <Fact>
    Public Sub TableIsWrittenAsGISUtilitiesDoesAndReadBack()
        Dim file As String = Path.Combine(Dir, "layer.Dbf")
        Dim dbf As New clsDbfFile
        dbf.Init(file, clsDbfFile.eOpenMode.eOpenReadWrite)
        Assert.True(dbf.AddField("ID", "N", 10, 0))
        Assert.True(dbf.AddField("LABEL", "C", 50, 0))
        Assert.True(dbf.AddField("OK", "L", 0, 0))
        ' The memo type M is refused, which leaves three fields.
        Assert.False(dbf.AddField("BLOB", "M", 10, 0))
        Assert.Equal(3, dbf.FieldCount())
        ' Each record array has one leading element before the field values, so three fields need
        ' four elements. The three-element record below is refused, and only two records are
        ' written.
        Dim row1 = {"", "0000000001", "Well" & vbCrLf & "A", "T"}
        Assert.True(dbf.AddRecord(row1))
        Assert.False(dbf.AddRecord({"", "0000000002", "B"}))
        Assert.True(dbf.AddRecord({"", "0000000003", "C", "F"}))
        dbf.WriteToFile()
        dbf.Dispose()

        ' No temporary file is left beside the table.
        Assert.False(IO.File.Exists(file & "_TmpTab"))
        Dim rd As New clsDbfFile
        rd.Init(file, clsDbfFile.eOpenMode.GetData)
        Assert.Equal(2, rd.RecCount())
        Assert.Equal("LABEL", rd.FieldName(2))
        ' The logical field is stored with length 1, even though 0 was given.
        Assert.Equal({10, 50, 1}, {rd.FieldLength(1), rd.FieldLength(2), rd.FieldLength(3)})
        ' The line break in the label comes back as one space.
        Assert.Equal("Well A", rd.GetValue(1, 2).TrimEnd())
        Assert.Equal("0000000003", rd.GetValue(2, 1))
        Assert.Equal("F", rd.GetValue(2, 3))
        rd.Dispose()
        ' Header 32, three descriptors of 32, terminator 1, two records of 1 + 10 + 50 + 1 = 62,
        ' and the end byte 1.
        Assert.Equal(32 + 3 * 32 + 1 + 2 * 62 + 1, New FileInfo(file).Length)
    End Sub
End Class
