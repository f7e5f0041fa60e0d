' Writes small SEG-Y files byte by byte, then checks that SegY reads their headers and traces and
' that Save cuts them by an X/Y window. Each test works in its own temporary folder, made in the
' constructor and deleted with its contents in Dispose, so the fixed names line.sgy and cut.sgy
' never clash. WriteSegY builds every input from a list of X values, and the Save tests read their
' output back through SegY itself.
Imports System.IO
Imports System.Text
Imports SegYUtilities
Imports Xunit

Public Class SegYTests
    Implements IDisposable

    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "SegYTests_" & Guid.NewGuid().ToString("N"))
    Private Const Samples As Integer = 4

    Public Sub New()
        Directory.CreateDirectory(Dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Dir, True)
    End Sub

    ''' <summary>
    ''' Reverses BitConverter's bytes so the most significant comes first, then keeps the last n.
    ''' For 1000 and n = 2 that gives 0x03, 0xE8.
    ''' </summary>
    Private Shared Function BigEndian(v As Integer, n As Integer) As Byte()
        Dim b = BitConverter.GetBytes(v)
        Array.Reverse(b)
        Return b.Skip(4 - n).ToArray()
    End Function

    ''' <summary>
    ''' EBCDIC text header, binary header (4 samples of 2-byte integers), then one trace per X
    ''' (Y = 2 * X), samples X*10+0..3 in the byte order the part reads them.
    ''' </summary>
    Private Function WriteSegY(ParamArray xs() As Integer) As String
        Dim file As String = Path.Combine(Dir, "line.sgy")
        Dim ebcdic = Encoding.GetEncoding(37)
        ' The file holds 40 lines of 80 characters (3200 bytes) and a 400-byte binary header. Each
        ' trace then has a 240-byte header and Samples two-byte values, so three traces take 3600
        ' + 3 * 248 bytes.
        Using w As New BinaryWriter(IO.File.Create(file))
            For i = 1 To 40
                w.Write(ebcdic.GetBytes(("C" & i.ToString().PadLeft(2) & " LINE 7").PadRight(80)))
            Next
            Dim h2(399) As Byte
            ' Offsets 4, 16, 20 and 24 are read back as H02, H06, SampleCount and SampleFormat,
            ' and the test expects the 3 at offset 24 to read as TwosComplementInteger2.
            BigEndian(7, 4).CopyTo(h2, 4)
            BigEndian(1000, 2).CopyTo(h2, 16)
            BigEndian(Samples, 2).CopyTo(h2, 20)
            BigEndian(3, 2).CopyTo(h2, 24)
            w.Write(h2)
            For t = 0 To xs.Length - 1
                Dim th(239) As Byte
                ' Trace header: sequence number at 0 (T01), X at 72 (T22), Y at 76 (T23).
                BigEndian(t + 1, 4).CopyTo(th, 0)
                BigEndian(xs(t), 4).CopyTo(th, 72)
                BigEndian(2 * xs(t), 4).CopyTo(th, 76)
                w.Write(th)
                For s = 0 To Samples - 1
                    ' Unlike the big-endian headers, these shorts go out little-endian, as
                    ' BinaryWriter writes them.
                    w.Write(CShort(xs(t) * 10 + s))
                Next
            Next
        End Using
        Return file
    End Function

    <Fact>
    Public Sub SegYFileIsRead()
        Dim sgy As New SegY(WriteSegY(100, 101, 102))
        Assert.Equal(40, sgy.Header1s.Count)
        Assert.Equal("C 1 LINE 7", sgy.Header1s(0).HLine.TrimEnd())
        Assert.Equal("C40 LINE 7", sgy.Header1s(39).HLine.TrimEnd())
        Assert.Equal(7, sgy.Header2.H02)
        Assert.Equal(1000, sgy.Header2.H06)
        Assert.Equal(Samples, sgy.Header2.SampleCount)
        Assert.Equal(SegY.SampleFormat.TwosComplementInteger2, sgy.Header2.SampleFormat)
        Assert.Empty(sgy.Header3s)
        Assert.Equal(3, sgy.TraceHeaders.Count)
        Dim third = sgy.TraceHeaders(2)
        Assert.Equal({3, 102, 204}, {third.T01, third.T22, third.T23})
        Assert.Equal(New Short() {1020, 1021, 1022, 1023}, third.Traces.Take(Samples).ToArray())
    End Sub

    <Fact>
    Public Sub SaveKeepsTheTracesInsideTheWindow()
        ' X 500 lies beyond XMax 200, so only the first three traces are kept. Their steps are
        ' small against DMax 50, so no second file is started.
        Dim source As String = WriteSegY(100, 101, 102, 500)
        Dim sgy As New SegY(source)
        sgy.XMin = 0 : sgy.XMax = 200 : sgy.YMin = 0 : sgy.YMax = 1000 : sgy.DMax = 50
        sgy.Save(Path.Combine(Dir, "cut"), "sgy", False)

        Dim traceBytes = 240 + 2 * Samples
        Dim cut = IO.File.ReadAllBytes(Path.Combine(Dir, "cut.sgy"))
        ' The output is 3600 header bytes plus three 248-byte traces, and it matches the start of
        ' the source byte for byte.
        Assert.Equal(3600 + 3 * traceBytes, cut.Length)
        Assert.Equal(IO.File.ReadAllBytes(source).Take(3600 + 3 * traceBytes), cut)
        Assert.False(IO.File.Exists(Path.Combine(Dir, "cut_2.sgy")))
    End Sub

    <Fact>
    Public Sub SaveStartsANewFileAfterAJumpBeyondDMax()
        ' Steps of 1 in X keep traces 100 to 103 together. The jump to 140 (Y 206 to 280) exceeds
        ' DMax 10 in both X and Y, so that trace goes to cut_2.sgy.
        Dim sgy As New SegY(WriteSegY(100, 101, 102, 103, 140))
        sgy.XMin = 0 : sgy.XMax = 1000 : sgy.YMin = 0 : sgy.YMax = 1000 : sgy.DMax = 10
        sgy.Save(Path.Combine(Dir, "cut"), "sgy", False)

        Dim traceBytes = 240 + 2 * Samples
        Assert.Equal(3600 + 4 * traceBytes, New FileInfo(Path.Combine(Dir, "cut.sgy")).Length)
        Dim part2 As New SegY(Path.Combine(Dir, "cut_2.sgy"))
        Assert.Equal(1, part2.TraceHeaders.Count)
        Assert.Equal(140, part2.TraceHeaders(0).T22)
    End Sub

    <Fact>
    Public Sub InterpolateFillsExcludedTracesBetweenKeptOnes()
        ' Both traces at X 900 fall outside XMax 200. With interpolation on, they stay in the
        ' output with positions taken between the kept neighbours, giving X 100, 115, 130, 130 and
        ' Y twice those.
        Dim sgy As New SegY(WriteSegY(100, 900, 900, 130))
        sgy.XMin = 0 : sgy.XMax = 200 : sgy.YMin = 0 : sgy.YMax = 1000 : sgy.DMax = 1000
        sgy.Save(Path.Combine(Dir, "cut"), "sgy", True)

        Dim cut As New SegY(Path.Combine(Dir, "cut.sgy"))
        Assert.Equal({100, 115, 130, 130}, cut.TraceHeaders.Select(Function(t) t.T22).ToArray())
        Assert.Equal({200, 230, 260, 260}, cut.TraceHeaders.Select(Function(t) t.T23).ToArray())
    End Sub
End Class
