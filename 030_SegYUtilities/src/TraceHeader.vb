''' <summary>
''' Reads one trace record from the shared reader of a SegY object and can write it back through
''' that object's writer. The constructor takes a 240-byte header block and unpacks it into the
''' numbered T properties with GetTraceHeader. It then reads Header2.SampleCount samples into
''' Traces, using the encoding named by Header2.SampleFormat. Write reverses this by calling
''' WriteTraceHeader and then writing each sample in the same format, so the field and sample order
''' must stay the same in both paths. Both paths depend on the SegY stream being at the start of a
''' trace. On success, each path leaves the stream just past that trace.
''' </summary>
Public Class TraceHeader
    ''' <summary>
    ''' This is the owning file object, and it supplies the Reader, Writer, byte conversion helpers
    ''' and Header2 used by the methods here.
    ''' </summary>
    Public SegY As SegY
    ''' <summary>
    ''' It is set from SegY.Header2 in the constructor, and its SampleCount sets the number of
    ''' samples in both sample loops.
    ''' </summary>
    Public Header2 As Header2
    ''' <summary>
    ''' The T properties hold header fields in stream order. Integer ones come from 4-byte slots and
    ''' Short ones from 2-byte slots, which is why the offsets in GetTraceHeader step by 4 or by 2.
    ''' </summary>
    Public Property T01 As Integer
    Public Property T02 As Integer
    Public Property T03 As Integer
    Public Property T04 As Integer
    Public Property T05 As Integer
    Public Property T06 As Integer
    Public Property T07 As Integer
    Public Property T08 As Short
    Public Property T09 As Short
    Public Property T10 As Short
    Public Property T11 As Short
    Public Property T12 As Integer
    Public Property T13 As Integer
    Public Property T14 As Integer
    Public Property T15 As Integer
    Public Property T16 As Integer
    Public Property T17 As Integer
    Public Property T18 As Integer
    Public Property T19 As Integer
    Public Property T20 As Short
    Public Property T21 As Short
    Public Property T22 As Integer
    Public Property T23 As Integer
    Public Property T24 As Integer
    Public Property T25 As Integer
    Public Property T26 As Short
    Public Property T27 As Short
    Public Property T28 As Short
    Public Property T29 As Short
    Public Property T30 As Short
    Public Property T31 As Short
    Public Property T32 As Short
    Public Property T33 As Short
    Public Property T34 As Short
    Public Property T35 As Short
    Public Property T36 As Short
    Public Property T37 As Short
    Public Property T38 As Short
    Public Property T39 As Short
    Public Property T40 As Short
    Public Property T41 As Short
    Public Property T42 As Short
    Public Property T43 As Short
    Public Property T44 As Short
    Public Property T45 As Short
    Public Property T46 As Short
    Public Property T47 As Short
    Public Property T48 As Short
    Public Property T49 As Short
    Public Property T50 As Short
    Public Property T51 As Short
    Public Property T52 As Short
    Public Property T53 As Short
    Public Property T54 As Short
    Public Property T55 As Short
    Public Property T56 As Short
    Public Property T57 As Short
    Public Property T58 As Short
    Public Property T59 As Short
    Public Property T60 As Short
    Public Property T61 As Short
    Public Property T62 As Short
    Public Property T63 As Short
    Public Property T64 As Short
    Public Property T65 As Short
    Public Property T66 As Short
    Public Property T67 As Short
    Public Property T68 As Short
    Public Property T69 As Short
    Public Property T70 As Short
    Public Property T71 As Short
    Public Property T72 As Integer
    Public Property T73 As Integer
    Public Property T74 As Integer
    Public Property T75 As Integer
    Public Property T76 As Integer
    Public Property T77 As Short
    Public Property T78 As Short
    Public Property T79A As Integer
    Public Property T79B As Short
    Public Property T80 As Short
    Public Property T81 As Short
    Public Property T82 As Short
    Public Property T83 As Short
    Public Property T84A As Short
    Public Property T84B As Integer
    Public Property T85A As Integer
    Public Property T85B As Short
    Public Property T86 As Short
    Public Property T87A As Integer
    Public Property T87B As Integer
    Public Property Exclude As Boolean
    ''' <summary>
    ''' Samples are held as Short whatever the file format, so float and 32-bit samples are
    ''' converted when read and widened again when written.
    ''' </summary>
    Public Traces() As Short

    ''' <summary>
    ''' The header and samples are read at once, so the SegY reader must be at the start of a trace
    ''' header when this is called.
    ''' </summary>
    Public Sub New(ByVal SegY As SegY)
        ' This array is replaced by the one ReadBytes returns, so its declared size does not
        ' decide how many bytes are read.
        Dim xBlock(240) As Byte

        Try
            '
            'New TraceHeader with associated Traces
            '
            Me.SegY = SegY
            ' It is cached here because both this constructor and Write take SampleCount from this
            ' field.
            Me.Header2 = SegY.Header2
            '
            'Reads 1 header and associated Traces
            '
            xBlock = SegY.Reader.ReadBytes(240)

            ' The fields are decoded before any sample is read. By this point the reader has
            ' already moved past the 240 header bytes.
            GetTraceHeader(xBlock)
            '
            'Read Trace Values
            '
            ReDim Traces(0 To Header2.SampleCount)
            '
            For Index As Integer = 0 To Header2.SampleCount - 1
                ' The format is checked for each sample. Each case reads one value of its format's
                ' width (4 bytes for the float and 32-bit cases, 2 for 16-bit, 1 for 8-bit), which
                ' moves the stream to the next sample.
                Select Case SegY.Header2.SampleFormat
                    ' Both floating-point cases read and convert in the same way.
                    Case SegYUtilities.SegY.SampleFormat.IbmFloatingPoint4
                        ' CShort rounds to the nearest integer with ties to even, so 2.5 becomes 2
                        ' and 3.5 becomes 4. A value outside -32768..32767 throws, and the Catch
                        ' below ends reading.
                        Traces(Index) = CShort(SegY.Reader.ReadSingle())
                    Case SegYUtilities.SegY.SampleFormat.IeeeFloatingPoint4
                        Traces(Index) = CShort(SegY.Reader.ReadSingle)
                    Case SegYUtilities.SegY.SampleFormat.TwosComplementInteger1
                        ' SByte widens to Short without loss, so values from -128 to 127 are kept
                        ' exactly.
                        Traces(Index) = SegY.Reader.ReadSByte()
                    Case SegYUtilities.SegY.SampleFormat.TwosComplementInteger2
                        ' No conversion is needed here because the stored type is already Short.
                        Traces(Index) = SegY.Reader.ReadInt16
                    Case SegYUtilities.SegY.SampleFormat.TwosComplementInteger4
                        ' A value outside the Short range, for example 70000, raises
                        ' OverflowException. The Catch then exits early, and later samples stay at
                        ' zero.
                        Traces(Index) = CShort(SegY.Reader.ReadInt32())
                    Case Else
                        ' Nothing is read in this case, so the stream does not move and the
                        ' message appears once for each sample.
                        MsgBox(String.Format("Unsupported sample format: {0}", SegY.Header2.SampleFormat))
                End Select
            Next
        Catch ex As System.Exception
            ' After any read or conversion failure the object is only partly filled. Fields and
            ' samples set before the error keep their values, the rest stay at their defaults, and
            ' the caller is not told.
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The trace is written in the order the constructor reads it: header fields first, then
    ''' SampleCount samples. The writer must already be where this trace belongs.
    ''' </summary>
    Public Sub Write()
        Try
            ' The header is written first so the samples follow it directly in the output stream.
            WriteTraceHeader()
            '
            For indexSample As Integer = 0 To Header2.SampleCount - 1
                ' The cast in each case chooses the Write overload, and that overload sets how
                ' many bytes each sample takes.
                Select Case SegY.Header2.SampleFormat
                    Case SegYUtilities.SegY.SampleFormat.IbmFloatingPoint4
                        ' A Short converts to Single exactly, so a sample read as 3 is written as
                        ' 3.0.
                        SegY.Writer.Write(CSng(Traces(indexSample)))
                    Case SegYUtilities.SegY.SampleFormat.IeeeFloatingPoint4
                        SegY.Writer.Write(CSng(Traces(indexSample)))
                    Case SegYUtilities.SegY.SampleFormat.TwosComplementInteger1
                        ' CSByte throws for a sample outside -128..127, for example 200. The Catch
                        ' then ends the write with only part of the trace output.
                        SegY.Writer.Write(CSByte(Traces(indexSample)))
                    Case SegYUtilities.SegY.SampleFormat.TwosComplementInteger2
                        SegY.Writer.Write(Traces(indexSample))
                    Case SegYUtilities.SegY.SampleFormat.TwosComplementInteger4
                        ' Widening to Integer is exact, so each sample becomes a 4-byte value
                        ' holding the Short.
                        SegY.Writer.Write(CInt(Traces(indexSample)))
                End Select
            Next
        Catch ex As Exception
            ' The error is shown to the user and not rethrown. The caller carries on with the
            ' stream left wherever writing stopped.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Block is the header just read. Each field's offset is the previous offset plus the previous
    ''' field's width: T01 is at 1 and T02 at 5 for 4-byte fields, then T08 is at 29 and T09 at 31
    ''' for 2-byte ones.
    ''' </summary>
    Public Sub GetTraceHeader(ByVal Block() As Byte)
        T01 = SegY.ToInt32(Block, 1)
        T02 = SegY.ToInt32(Block, 5)
        T03 = SegY.ToInt32(Block, 9)
        T04 = SegY.ToInt32(Block, 13)
        T05 = SegY.ToInt32(Block, 17)
        T06 = SegY.ToInt32(Block, 21)
        T07 = SegY.ToInt32(Block, 25)
        T08 = SegY.ToInt16(Block, 29)
        T09 = SegY.ToInt16(Block, 31)
        T10 = SegY.ToInt16(Block, 33)
        T11 = SegY.ToInt16(Block, 35)
        T12 = SegY.ToInt32(Block, 37)
        T13 = SegY.ToInt32(Block, 41)
        T14 = SegY.ToInt32(Block, 45)
        T15 = SegY.ToInt32(Block, 49)
        T16 = SegY.ToInt32(Block, 53)
        T17 = SegY.ToInt32(Block, 57)
        T18 = SegY.ToInt32(Block, 61)
        T19 = SegY.ToInt32(Block, 65)
        ' The width drops back to 2 bytes here: T19 takes 4 bytes from 65, so T20 starts at 69 and
        ' T21 at 71.
        T20 = SegY.ToInt16(Block, 69)
        T21 = SegY.ToInt16(Block, 71)
        T22 = SegY.ToInt32(Block, 73)
        T23 = SegY.ToInt32(Block, 77)
        T24 = SegY.ToInt32(Block, 81)
        T25 = SegY.ToInt32(Block, 85)
        T26 = SegY.ToInt16(Block, 89)
        T27 = SegY.ToInt16(Block, 91)
        T28 = SegY.ToInt16(Block, 93)
        T29 = SegY.ToInt16(Block, 95)
        T30 = SegY.ToInt16(Block, 97)
        T31 = SegY.ToInt16(Block, 99)
        T32 = SegY.ToInt16(Block, 101)
        T33 = SegY.ToInt16(Block, 103)
        T34 = SegY.ToInt16(Block, 105)
        T35 = SegY.ToInt16(Block, 107)
        T36 = SegY.ToInt16(Block, 109)
        T37 = SegY.ToInt16(Block, 111)
        T38 = SegY.ToInt16(Block, 113)
        T39 = SegY.ToInt16(Block, 115)
        T40 = SegY.ToInt16(Block, 117)
        T41 = SegY.ToInt16(Block, 119)
        T42 = SegY.ToInt16(Block, 121)
        T43 = SegY.ToInt16(Block, 123)
        T44 = SegY.ToInt16(Block, 125)
        T45 = SegY.ToInt16(Block, 127)
        T46 = SegY.ToInt16(Block, 129)
        T47 = SegY.ToInt16(Block, 131)
        T48 = SegY.ToInt16(Block, 133)
        T49 = SegY.ToInt16(Block, 135)
        T50 = SegY.ToInt16(Block, 137)
        T51 = SegY.ToInt16(Block, 139)
        T52 = SegY.ToInt16(Block, 141)
        T53 = SegY.ToInt16(Block, 143)
        T54 = SegY.ToInt16(Block, 145)
        T55 = SegY.ToInt16(Block, 147)
        T56 = SegY.ToInt16(Block, 149)
        T57 = SegY.ToInt16(Block, 151)
        T58 = SegY.ToInt16(Block, 153)
        T59 = SegY.ToInt16(Block, 155)
        T60 = SegY.ToInt16(Block, 157)
        T61 = SegY.ToInt16(Block, 159)
        T62 = SegY.ToInt16(Block, 161)
        T63 = SegY.ToInt16(Block, 163)
        T64 = SegY.ToInt16(Block, 165)
        T65 = SegY.ToInt16(Block, 167)
        T66 = SegY.ToInt16(Block, 169)
        T67 = SegY.ToInt16(Block, 171)
        T68 = SegY.ToInt16(Block, 173)
        T69 = SegY.ToInt16(Block, 175)
        T70 = SegY.ToInt16(Block, 177)
        T71 = SegY.ToInt16(Block, 179)
        ' The width goes back to 4 bytes here: T71 takes 2 bytes at 179, so T72 starts at 181.
        T72 = SegY.ToInt32(Block, 181)
        T73 = SegY.ToInt32(Block, 185)
        T74 = SegY.ToInt32(Block, 189)
        T75 = SegY.ToInt32(Block, 193)
        T76 = SegY.ToInt32(Block, 197)
        T77 = SegY.ToInt16(Block, 201)
        T78 = SegY.ToInt16(Block, 203)
        ' This split field pairs a 4-byte part at 205 with a 2-byte part at 209, so T79B ends at
        ' 210 and T80 starts at 211.
        T79A = SegY.ToInt32(Block, 205)
        T79B = SegY.ToInt16(Block, 209)
        T80 = SegY.ToInt16(Block, 211)
        T81 = SegY.ToInt16(Block, 213)
        T82 = SegY.ToInt16(Block, 215)
        T83 = SegY.ToInt16(Block, 217)
        ' The order is reversed here: a 2-byte T84A at 219, then a 4-byte T84B at 221 and T85A at
        ' 225.
        T84A = SegY.ToInt16(Block, 219)
        T84B = SegY.ToInt32(Block, 221)
        T85A = SegY.ToInt32(Block, 225)
        T85B = SegY.ToInt16(Block, 229)
        ' T86 covers bytes 231 and 232 and is the last field decoded from the block.
        T86 = SegY.ToInt16(Block, 231)
    End Sub
    ''' <summary>
    ''' The fields are written in the same sequence GetTraceHeader reads them, and each value is
    ''' converted by SegY.ToBytes before it is written. Moving a line here shifts every later field
    ''' in the output.
    ''' </summary>
    Public Sub WriteTraceHeader()
        SegY.Writer.Write(SegY.ToBytes(T01))
        SegY.Writer.Write(SegY.ToBytes(T02))
        SegY.Writer.Write(SegY.ToBytes(T03))
        SegY.Writer.Write(SegY.ToBytes(T04))
        SegY.Writer.Write(SegY.ToBytes(T05))
        SegY.Writer.Write(SegY.ToBytes(T06))
        SegY.Writer.Write(SegY.ToBytes(T07))
        SegY.Writer.Write(SegY.ToBytes(T08))
        SegY.Writer.Write(SegY.ToBytes(T09))
        SegY.Writer.Write(SegY.ToBytes(T10))
        SegY.Writer.Write(SegY.ToBytes(T11))
        SegY.Writer.Write(SegY.ToBytes(T12))
        SegY.Writer.Write(SegY.ToBytes(T13))
        SegY.Writer.Write(SegY.ToBytes(T14))
        SegY.Writer.Write(SegY.ToBytes(T15))
        SegY.Writer.Write(SegY.ToBytes(T16))
        SegY.Writer.Write(SegY.ToBytes(T17))
        SegY.Writer.Write(SegY.ToBytes(T18))
        SegY.Writer.Write(SegY.ToBytes(T19))
        SegY.Writer.Write(SegY.ToBytes(T20))
        SegY.Writer.Write(SegY.ToBytes(T21))
        SegY.Writer.Write(SegY.ToBytes(T22))
        SegY.Writer.Write(SegY.ToBytes(T23))
        SegY.Writer.Write(SegY.ToBytes(T24))
        SegY.Writer.Write(SegY.ToBytes(T25))
        SegY.Writer.Write(SegY.ToBytes(T26))
        SegY.Writer.Write(SegY.ToBytes(T27))
        SegY.Writer.Write(SegY.ToBytes(T28))
        SegY.Writer.Write(SegY.ToBytes(T29))
        SegY.Writer.Write(SegY.ToBytes(T30))
        SegY.Writer.Write(SegY.ToBytes(T31))
        SegY.Writer.Write(SegY.ToBytes(T32))
        SegY.Writer.Write(SegY.ToBytes(T33))
        SegY.Writer.Write(SegY.ToBytes(T34))
        SegY.Writer.Write(SegY.ToBytes(T35))
        SegY.Writer.Write(SegY.ToBytes(T36))
        SegY.Writer.Write(SegY.ToBytes(T37))
        SegY.Writer.Write(SegY.ToBytes(T38))
        SegY.Writer.Write(SegY.ToBytes(T39))
        SegY.Writer.Write(SegY.ToBytes(T40))
        SegY.Writer.Write(SegY.ToBytes(T41))
        SegY.Writer.Write(SegY.ToBytes(T42))
        SegY.Writer.Write(SegY.ToBytes(T43))
        SegY.Writer.Write(SegY.ToBytes(T44))
        SegY.Writer.Write(SegY.ToBytes(T45))
        SegY.Writer.Write(SegY.ToBytes(T46))
        SegY.Writer.Write(SegY.ToBytes(T47))
        SegY.Writer.Write(SegY.ToBytes(T48))
        SegY.Writer.Write(SegY.ToBytes(T49))
        SegY.Writer.Write(SegY.ToBytes(T50))
        SegY.Writer.Write(SegY.ToBytes(T51))
        SegY.Writer.Write(SegY.ToBytes(T52))
        SegY.Writer.Write(SegY.ToBytes(T53))
        SegY.Writer.Write(SegY.ToBytes(T54))
        SegY.Writer.Write(SegY.ToBytes(T55))
        SegY.Writer.Write(SegY.ToBytes(T56))
        SegY.Writer.Write(SegY.ToBytes(T57))
        SegY.Writer.Write(SegY.ToBytes(T58))
        SegY.Writer.Write(SegY.ToBytes(T59))
        SegY.Writer.Write(SegY.ToBytes(T60))
        SegY.Writer.Write(SegY.ToBytes(T61))
        SegY.Writer.Write(SegY.ToBytes(T62))
        SegY.Writer.Write(SegY.ToBytes(T63))
        SegY.Writer.Write(SegY.ToBytes(T64))
        SegY.Writer.Write(SegY.ToBytes(T65))
        SegY.Writer.Write(SegY.ToBytes(T66))
        SegY.Writer.Write(SegY.ToBytes(T67))
        SegY.Writer.Write(SegY.ToBytes(T68))
        SegY.Writer.Write(SegY.ToBytes(T69))
        SegY.Writer.Write(SegY.ToBytes(T70))
        SegY.Writer.Write(SegY.ToBytes(T71))
        SegY.Writer.Write(SegY.ToBytes(T72))
        SegY.Writer.Write(SegY.ToBytes(T73))
        SegY.Writer.Write(SegY.ToBytes(T74))
        SegY.Writer.Write(SegY.ToBytes(T75))
        SegY.Writer.Write(SegY.ToBytes(T76))
        SegY.Writer.Write(SegY.ToBytes(T77))
        SegY.Writer.Write(SegY.ToBytes(T78))
        SegY.Writer.Write(SegY.ToBytes(T79A))
        SegY.Writer.Write(SegY.ToBytes(T79B))
        SegY.Writer.Write(SegY.ToBytes(T80))
        SegY.Writer.Write(SegY.ToBytes(T81))
        SegY.Writer.Write(SegY.ToBytes(T82))
        SegY.Writer.Write(SegY.ToBytes(T83))
        SegY.Writer.Write(SegY.ToBytes(T84A))
        SegY.Writer.Write(SegY.ToBytes(T84B))
        SegY.Writer.Write(SegY.ToBytes(T85A))
        SegY.Writer.Write(SegY.ToBytes(T85B))
        SegY.Writer.Write(SegY.ToBytes(T86))
        ' T87A and T87B end the record, and their values are whatever is held in those properties
        ' at this point.
        SegY.Writer.Write(SegY.ToBytes(T87A))
        SegY.Writer.Write(SegY.ToBytes(T87B))
    End Sub
End Class
