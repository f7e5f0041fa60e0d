Option Compare Text

Imports DBUtilities
Imports Utilities
Imports SystemUtilities2

Public Class ImportSegY

  ''' <summary>
  ''' Text lines plus binary header fields. HLine and ELine hold 80-character lines.
  ''' </summary>
  Public Structure tHeader

    Public HLine() As String      '   0 Header
    Public H01 As Integer         '   1 Job identification number
    Public H02 As Integer         '   2 Line number. For 3-D poststack data, this field should be used for the In-line number
    Public H03 As Integer         '   3 Reel number
    Public H04 As Short           '   4 Number of data traces per record
    Public H05 As Short           '   5 *Number of auxiliary trace per record
    Public H06 As Short           '   6 Sample interval in microseconds (µs) for this reel. /** Same for all traces in reel */
    Public H07 As Short           '   7 Sample interval in microseconds (µs) of the original field recording /** Same for all traces in reel */
    Public H08 As Short           '   8 Number of samples per data trace for this reel. /** Same for all traces in reel */
    Public H09 As Short           '   9 Number of samples per data trace for the original field recording. /** Same for all traces in reel */
    Public H10 As Short           ';10 Data sample format code:
    Public H11 As Short           ';11 CDP fold – expected number of data traces per CDP ensemble (Mandatory for CDP-sorted data.)
    Public H12 As Short           ';12 Trace sorting code (i.e. type of ensemble) (Not to be confused with Trace Identification Code in Bytes 5 – 6 of the Trace Header.):
    Public H13 As Short           ';13 *Vertical sum code:
    Public H14 As Short           ';14 Sweep frequency at start in Hertz (Hz).
    Public H15 As Short           ';15 Sweep frequency at end in Hertz (Hz).
    Public H16 As Short           ';16 Sweep length in milliseconds (ms)
    Public H17 As Short           ';17 Sweep type code
    Public H18 As Short           ';18 Trace number of sweep channel
    Public H19 As Short           ';19 *Sweep trace taper length in milliseconds at start /** Not recommended */
    Public H20 As Short           ';20 *Sweep trace taper length in milliseconds at end /** Not recommended */
    Public H21 As Short           ';21 Taper type
    Public H22 As Short           ';22 *Correlated data traces
    Public H23 As Short           ';23 *Binary gain recovered
    Public H24 As Short           ';24 *Amplitude recovery method
    Public H25 As Short           ';25 Measurement System (1 = Meters, 2 = Feet)
    Public H26 As Short           ';26 *Impulse signal polarity
    Public H27 As Short           ';27 *Vibratory polarity code:
    Public H28 As String          ';28 Unassigned (Byte 3241 – 3500)
    Public H29 As Short           ';29 SEG Y Revision Number (This is a 16-bit value. This is not the Reel Number).
    Public H30 As Short           ';30 Fixed length trace flag
    Public H31 As Short           ';31 Number of 3200-byte, Extended Textual File Header records following the Binary Header.
    Public H32 As String          ';32 Unassigned (Byte 3503 – 3600)
    Public ELine() As String      '   0 Header Extended

  End Structure

  ''' <summary>
  ''' One trace's 240-byte header. The numbers in the comments are field numbers, not byte offsets.
  ''' </summary>
  Public Structure tTraceHeader

    Public T01 As Integer      ';01 Trace sequence number within line
    Public T02 As Integer      ';02 Trace sequence number within reel
    Public T03 As Integer      ';03 Original Field record number
    Public T04 As Integer      ';04 Trace number within the original field record
    Public T05 As Integer      ';05 Energy source point number
    Public T06 As Integer      ';06 Ensemble Number (e.g. CDP, CMP, CRP, etc.)
    Public T07 As Short        ';07 Trace identification code
    Public T08 As Short        ';08 Number of vertically summed traces yielding this trace.
    Public T09 As Short        ';09 Number of horizontally stacked traces yielding this trace.
    Public T10 As Short        ';10 Data Use
    Public T11 As Short        ';11 Distance from source point to receiver group.
    Public T12 As Integer      ';12 Receiver group elevation from sea level (above sea level is positive)
    Public T13 As Integer      ';13 Surface elevation at source.
    Public T14 As Integer      ';14 Source depth below surface (a positive number).
    Public T15 As Integer      ';15 Datum elevation at receiver group.
    Public T16 As Integer      ';16 Datum elevation at source.
    Public T17 As Integer      ';17 Water depth at source.
    Public T18 As Integer      ';18 *Water depth at group.
    Public T19 As Integer      ';19 Scalar to be applied to all elevations and depths specified in Bytes 41 – 68 to give the real value.
    Public T20 As Short        ';20 Scalar to be applied to all coordinates specified in Bytes 73 - 88 to give the real value.
    Public T21 As Short        ';21 Coordinate units code:
    Public T22 As Integer      ';22 X source coordinate
    Public T23 As Integer      ';23 Y source coordinate
    Public T24 As Integer      ';24 X group coordinate
    Public T25 As Integer      ';25 Y group coordinate
    Public T26 As Short        ';26 *Number of samples in this trace
    Public T27 As Short        ';27 *Sample interval for this trace
    Public T28 As Short        ';28 *Gain type of field instruments code:
    Public T29 As Short        ';29 *Instrument gain constant (dB)
    Public T30 As Short        ';30 *in dB
    Public T31 As Short        ';31 *Low cut frequency
    Public T32 As Short        ';32 *High cut frequency
    Public T33 As Short        ';33 *Low cut slope (dB/octave)
    Public T34 As Short        ';34 *High cut slope
    Public T35 As Short        ';35 Year data recorded
    Public T36 As Short        ';36 Day of year (Julian day)
    Public T37 As Short        ';37 Hour of day (24-hour clock)
    Public T38 As Short        ';38 Minute of hour
    Public T39 As Short        ';39 Second of minute
    Public T40 As Short        ';40 Time basis code
    Public T41 As Short        ';41 Trace weighting factor
    Public T42 As Short        ';42 Geophone group number of roll switch position one.
    Public T43 As Short        ';43 Geophone group number of trace one within original field record.
    Public T44 As Short        ';44 Geophone group number of last trace within original field record.
    Public T45 As Short        ';45 Gap size (total number of groups dropped)
    Public T46 As Short        ';46 Over travel associated with taper at beginning or end of line
    Public T47 As Short        ';47 X coordinate of ensemble (CDP, CMP or CRP) position of this trace
    Public T48 As Short        ';48 Y coordinate of ensemble (CDP, CMP or CRP) position of this trace
    Public T49 As Short        ';49 For 3-D poststack data, this field should be used for the in-line number. If one in-line per SEG Y file is being recorded, this value should be the same for all traces in the file and the same value will be recorded in Bytes 221 – 224 in the Binary File Header.
    Public T50 As Short        ';50 For 3-D poststack data, this field should be used for the cross-line number. This will typically be the same value as the ensemble (CDP...) number in Bytes 21 – 24, but this does not have to be the case.
    Public T51 As Short        ';51 Shotpoint number - This is probably only going to apply to 2-D data.
    Public T52 As Short        ';52 Scalar to be applied to the shotpoint number in Bytes 197 – 200 to give the real value.
    Public T53 As Short        ';53 Trace value measurement unit: (Used to specify the unit used for the values in the traces e.g. microvolts. To be consistent with the other values in the Trace Header, this field does not follow the convention in Bytes 3255 – 3256 of the Binary File Header)
    Public T54 As Short        ';54 Transduction Constant (The multiplicative constant used to convert the Trace values to the Transduction Units. It is a four-byte (32-bit) byte, two’s complement integer. The two-byte mantissa integer is specified in Bytes 203 – 216 and the two-byte exponent is specified in Bytes 217 – 218)
    Public T55 As Short        ';55 Transduction Units
    Public T56 As Short        ';56 Device/Trace Identifier
    Public T57 As Short        ';57 Scalar to be applied to times specified in Bytes 181 – 196, Bytes 255 – 256, Bytes 259 – 260 and Bytes 263 – 264 to give the true time value in milliseconds (ms). Scalar = 1, +10, +100, +1000, or +10,000. If positive, scalar is used as a multiplier, if negative as a divisor. If Bytes 181 – 196 specify true times to 0.001 s, this field would be set to -100.
    Public T58 As Short        ';58 Scalar to be applied to all coordinates specified in Bytes 181 – 216 to give the true value. Scalar = 1, +10, +100, +1000, or +10,000. If positive, scalar is used as a multiplier, if negative as a divisor.
    Public T59 As Short        ';59 Source Type/Orientation
    Public T60 As Short        ';60 *Source Energy Direction with respect to the source orientation.
    Public T61 As Short        ';61 Source Measurement
    Public T62 As Short        ';62 Source Measurement Unit
    Public T63 As Short        ';63 Source Location Type
    Public T64 As Short        ';64 Source Location Orientation
    Public T65 As Short        ';65 Scalar to be applied to all source locations specified in Bytes 217 – 232 to give the real value in Source Measurement Units (Bytes 3281 – 3282) or Source Measurement Unit (Bytes 3289 – 3290). If positive, scalar is used as a multiplier, if negative as a divisor.
    Public T66 As Short        ';66 Source Location-X
    Public T67 As Short        ';67 Source Location-Y
    Public T68 As Short        ';68 Source Location-Z
    Public T69 As Short        ';69 Source Direction-l
    Public T70 As Short        ';70 Source Direction-m
    Public T71 As Short        ';71 Source Direction-n
    Public T72 As Integer      ';72 Time Basis Resolution Constant (The Time basis resolution is 1/(Time Basis Resolution Constant * 10^-6) Hz
    Public T73 As Integer      ';73 Number of bytes in this trace (tr). This value does not include the 240 bytes of header. It does not include blanks or zeros at the end of the trace.
    Public T74 As Integer      ';74 *Sub-weighting factor
    Public T75 As Integer      ';75 Geophone group number of first trace (of this trace’s specific trace type) within the original field record.
    Public T76 As Integer      ';76 Geophone group number of last trace (of this trace’s specific trace type) within the original field record.
    Public T77 As Short        ';77 Gap size. Total number of groups dropped of this trace’s specific trace type.
    Public T78 As Short        ';78 Over travel taper code. Over travel taper flag for last shot feature (P.S.)
    Public T79 As Integer      ';79 X Coordinate of ensemble position of this trace’s specific trace type.
    Public T80 As Short        ';80 Y Coordinate of ensemble position of this trace’s specific trace type.
    Public T81 As Short        ';81 The Inline Number for this trace’s specific trace type (or the value of the next available Byte if the previous 4 Bytes have already been allocated).
    Public T82 As Short        ';82 The Crossline Number for this ensemble (that matches the ensemble number on the Trace Header and the Ensemble Number in Bytes 21-24 of the Trace Header if that value varies over the data set) for this trace’s specific trace type (or the next available Byte if the previous 4 Bytes have already been allocated).
    Public T83 As Short        ';83 The Shotpoint Number for this trace’s specific trace type (or the next available Byte if the previous 4 Bytes have already been allocated).
    Public T84 As Integer      ';84 The scalar to be applied to the shotpoint number in the Shotpoint Number for this trace’s specific trace type (or the next available Byte if the previous 4 Bytes have already been allocated). Scalar is +1, +10, +100, +1,000 or +10,000. If positive it is a multiplier, if negative it is a divisor.
    Public T85 As Integer      ';85 The Trace Unit is used to specify the unit used for the values in this trace’s specific trace type.
    Public T86 As Short        ';86 The Transduction Constant Mantissa is the actual constant used when the transduction constants are unusual when you cannot use the power of 10 provided. Either this field is used or the Transduction Constant value and Transduction Constant Exponent.
    Public T87 As Integer      ';87 The Transduction Constant Exponent is the power of 10 component of the constant used when the transduction constants are unusual when you cannot use the power of 10 provided. Either this field is used or the Transduction Constant value and Transduction Constant Mantissa.

  End Structure

  ''' <summary>
  ''' Values are the data sample format codes read from H10.
  ''' </summary>
  Public Enum SampleFormat
    None = 0
    IbmFloatingPoint4 = 1
    TwosComplementInteger4 = 2
    TwosComplementInteger2 = 3
    FixedPointWithGain4 = 4
    IeeeFloatingPoint4 = 5
    Unused1 = 6
    Unused2 = 7
    TwosComplementInteger1 = 8
  End Enum

  ''' <summary>
  ''' Holds the Header1, Header2, Header3 and Traces tables, in that order, filled by the
  ''' constructor.
  ''' </summary>
  Public DSet As New DataSet

  Public Filename As String
  Public FilenameOut As String
  Public Header As tHeader
  ''' <summary>
  ''' Reused for every trace. After construction it holds the last trace header read.
  ''' </summary>
  Public TraceHeader As tTraceHeader

  ''' <summary>
  ''' Does all the work on construction: it loads the headers and traces into DSet, adjusts the
  ''' coordinates and writes the revised copy.
  ''' </summary>
  Public Sub New(Filename As String)

    ' The input is opened before the Try block, so a missing or locked file throws to the caller
    ' instead of showing the message box.
    Dim bin As System.IO.BinaryReader = New System.IO.BinaryReader(System.IO.File.Open(Filename, IO.FileMode.Open))
    Dim BHead1(3200) As Byte
    Dim BHead2(400) As Byte
    Dim BHead3(3200) As Byte
    Dim BTrace(240) As Byte

    Dim DTab1 As New DataTable("Header1")
    DTab1.Columns.Add("Line", GetType(String))
    DSet.Tables.Add(DTab1)

    Dim DTab2 As New DataTable("Header2")
    DTab2.Columns.Add("H01", GetType(Integer))
    DTab2.Columns.Add("H02", GetType(Integer))
    DTab2.Columns.Add("H03", GetType(Integer))
    DTab2.Columns.Add("H04", GetType(Short))
    DTab2.Columns.Add("H05", GetType(Short))
    DTab2.Columns.Add("H06", GetType(Short))
    DTab2.Columns.Add("H07", GetType(Short))
    DTab2.Columns.Add("H08", GetType(Short))
    DTab2.Columns.Add("H09", GetType(Short))
    DTab2.Columns.Add("H10", GetType(Short))
    DTab2.Columns.Add("H11", GetType(Short))
    DTab2.Columns.Add("H12", GetType(Short))
    DTab2.Columns.Add("H13", GetType(Short))
    DTab2.Columns.Add("H14", GetType(Short))
    DTab2.Columns.Add("H15", GetType(Short))
    DTab2.Columns.Add("H16", GetType(Short))
    DTab2.Columns.Add("H17", GetType(Short))
    DTab2.Columns.Add("H18", GetType(Short))
    DTab2.Columns.Add("H19", GetType(Short))
    DTab2.Columns.Add("H20", GetType(Short))
    DTab2.Columns.Add("H21", GetType(Short))
    DTab2.Columns.Add("H22", GetType(Short))
    DTab2.Columns.Add("H23", GetType(Short))
    DTab2.Columns.Add("H24", GetType(Short))
    DTab2.Columns.Add("H25", GetType(Short))
    DTab2.Columns.Add("H26", GetType(Short))
    DTab2.Columns.Add("H27", GetType(Short))
    DTab2.Columns.Add("H28", GetType(String))
    DTab2.Columns.Add("H29", GetType(Short))
    DTab2.Columns.Add("H30", GetType(Short))
    DTab2.Columns.Add("H31", GetType(Short))
    DTab2.Columns.Add("H32", GetType(String))
    DSet.Tables.Add(DTab2)

    Dim DTab3 As New DataTable("Header3")
    DTab3.Columns.Add("Line", GetType(String))
    DSet.Tables.Add(DTab3)

    Dim TTab As New DataTable("Traces")
    TTab.Columns.Add("T01", GetType(Integer))
    TTab.Columns.Add("T02", GetType(Integer))
    TTab.Columns.Add("T03", GetType(Integer))
    TTab.Columns.Add("T04", GetType(Integer))
    TTab.Columns.Add("T05", GetType(Integer))
    TTab.Columns.Add("T06", GetType(Integer))
    TTab.Columns.Add("T07", GetType(Short))
    TTab.Columns.Add("T08", GetType(Short))
    TTab.Columns.Add("T09", GetType(Short))
    TTab.Columns.Add("T10", GetType(Short))
    TTab.Columns.Add("T11", GetType(Short))
    TTab.Columns.Add("T12", GetType(Integer))
    TTab.Columns.Add("T13", GetType(Integer))
    TTab.Columns.Add("T14", GetType(Integer))
    TTab.Columns.Add("T15", GetType(Integer))
    TTab.Columns.Add("T16", GetType(Integer))
    TTab.Columns.Add("T17", GetType(Integer))
    TTab.Columns.Add("T18", GetType(Integer))
    TTab.Columns.Add("T19", GetType(Integer))
    TTab.Columns.Add("T20", GetType(Short))
    TTab.Columns.Add("T21", GetType(Short))
    TTab.Columns.Add("T22", GetType(Integer))
    TTab.Columns.Add("T23", GetType(Integer))
    TTab.Columns.Add("T24", GetType(Integer))
    TTab.Columns.Add("T25", GetType(Integer))
    TTab.Columns.Add("T26", GetType(Short))
    TTab.Columns.Add("T27", GetType(Short))
    TTab.Columns.Add("T28", GetType(Short))
    TTab.Columns.Add("T29", GetType(Short))
    TTab.Columns.Add("T30", GetType(Short))
    TTab.Columns.Add("T31", GetType(Short))
    TTab.Columns.Add("T32", GetType(Short))
    TTab.Columns.Add("T33", GetType(Short))
    TTab.Columns.Add("T34", GetType(Short))
    TTab.Columns.Add("T35", GetType(Short))
    TTab.Columns.Add("T36", GetType(Short))
    TTab.Columns.Add("T37", GetType(Short))
    TTab.Columns.Add("T38", GetType(Short))
    TTab.Columns.Add("T39", GetType(Short))
    TTab.Columns.Add("T40", GetType(Short))
    TTab.Columns.Add("T41", GetType(Short))
    TTab.Columns.Add("T42", GetType(Short))
    TTab.Columns.Add("T43", GetType(Short))
    TTab.Columns.Add("T44", GetType(Short))
    TTab.Columns.Add("T45", GetType(Short))
    TTab.Columns.Add("T46", GetType(Short))
    TTab.Columns.Add("T47", GetType(Short))
    TTab.Columns.Add("T48", GetType(Short))
    TTab.Columns.Add("T49", GetType(Short))
    TTab.Columns.Add("T50", GetType(Short))
    TTab.Columns.Add("T51", GetType(Short))
    TTab.Columns.Add("T52", GetType(Short))
    TTab.Columns.Add("T53", GetType(Short))
    TTab.Columns.Add("T54", GetType(Short))
    TTab.Columns.Add("T55", GetType(Short))
    TTab.Columns.Add("T56", GetType(Short))
    TTab.Columns.Add("T57", GetType(Short))
    TTab.Columns.Add("T58", GetType(Short))
    TTab.Columns.Add("T59", GetType(Short))
    TTab.Columns.Add("T60", GetType(Short))
    TTab.Columns.Add("T61", GetType(Short))
    TTab.Columns.Add("T62", GetType(Short))
    TTab.Columns.Add("T63", GetType(Short))
    TTab.Columns.Add("T64", GetType(Short))
    TTab.Columns.Add("T65", GetType(Short))
    TTab.Columns.Add("T66", GetType(Short))
    TTab.Columns.Add("T67", GetType(Short))
    TTab.Columns.Add("T68", GetType(Short))
    TTab.Columns.Add("T69", GetType(Short))
    TTab.Columns.Add("T70", GetType(Short))
    TTab.Columns.Add("T71", GetType(Short))
    TTab.Columns.Add("T72", GetType(Integer))
    TTab.Columns.Add("T73", GetType(Integer))
    TTab.Columns.Add("T74", GetType(Integer))
    TTab.Columns.Add("T75", GetType(Integer))
    TTab.Columns.Add("T76", GetType(Integer))
    TTab.Columns.Add("T77", GetType(Short))
    TTab.Columns.Add("T78", GetType(Short))
    TTab.Columns.Add("T79", GetType(Integer))
    TTab.Columns.Add("T80", GetType(Short))
    TTab.Columns.Add("T81", GetType(Short))
    TTab.Columns.Add("T82", GetType(Short))
    TTab.Columns.Add("T83", GetType(Short))
    TTab.Columns.Add("T84", GetType(Integer))
    TTab.Columns.Add("T85", GetType(Integer))
    TTab.Columns.Add("T86", GetType(Short))
    TTab.Columns.Add("T87", GetType(Integer))
    DSet.Tables.Add(TTab)

    Dim DTabD As New DataTable("Data")
    Dim Line As Integer
    Dim Temp As String = ""
    ' Code page 37 is an EBCDIC encoding with one byte per character, so each 80-byte record
    ' decodes to exactly 80 characters.
    Dim ASCIIEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(37)

    Try

      ' HLine(40) gives 41 slots. Only 0 to 39 are filled, so slot 40 stays Nothing.
      ReDim Header.HLine(40)

      ' File Header
      For Line = 0 To 39
        ' 40 records of 80 bytes make the 3200-byte text header. The order matters because the
        ' binary header follows at byte 3200.
        Header.HLine(Line) = ASCIIEncoding.GetString(bin.ReadBytes(80))
        DBUtilities.dbMisc.AddDataRow(DTab1, Header.HLine(Line))
      Next
      ' Binary Header
      BHead2 = bin.ReadBytes(400)
      GetHeader2(BHead2)
      With DTab2
        Dim NewRow As DataRow = DTab2.NewRow
        NewRow("H01") = Header.H01
        NewRow("H02") = Header.H02
        NewRow("H03") = Header.H03
        NewRow("H04") = Header.H04
        NewRow("H05") = Header.H05
        NewRow("H06") = Header.H06
        NewRow("H07") = Header.H07
        NewRow("H08") = Header.H08
        NewRow("H09") = Header.H09
        NewRow("H10") = Header.H10
        NewRow("H11") = Header.H11
        NewRow("H12") = Header.H12
        NewRow("H13") = Header.H13
        NewRow("H14") = Header.H14
        NewRow("H15") = Header.H15
        NewRow("H16") = Header.H16
        NewRow("H17") = Header.H17
        NewRow("H18") = Header.H18
        NewRow("H19") = Header.H19
        NewRow("H20") = Header.H20
        NewRow("H21") = Header.H21
        NewRow("H22") = Header.H22
        NewRow("H23") = Header.H23
        NewRow("H24") = Header.H24
        NewRow("H25") = Header.H25
        NewRow("H26") = Header.H26
        NewRow("H27") = Header.H27
        NewRow("H28") = Header.H28
        NewRow("H29") = Header.H29
        NewRow("H30") = Header.H30
        NewRow("H31") = Header.H31
        NewRow("H32") = Header.H32
        DTab2.Rows.Add(NewRow)
      End With

      ' Extended File Header
      If Header.H31 > 0 Then
        ' As with HLine, slot 40 of ELine stays Nothing.
        ReDim Header.ELine(40)
        For Line = 0 To 39
          Header.ELine(Line) = ASCIIEncoding.GetString(bin.ReadBytes(80))
          DBUtilities.dbMisc.AddDataRow(DTab3, Header.ELine(Line))
        Next
      End If
      ' Every trace is read with the sample count and format from the binary header. The per-trace
      ' count in T26 is not consulted.
      Dim SamplesPerTrace As Integer = Header.H08
      ' The cast does not validate the code. Values outside the enum reach the Case Else in
      ' ReadTrace.
      Dim SampleFormatCode As SampleFormat = CType(Header.H10, SampleFormat)
      Dim TotalTraces As Integer
      ' Each pass must consume one 240-byte trace header plus its samples, so the next header
      ' starts where the previous samples end.
      Do While bin.PeekChar > -1
        BTrace = bin.ReadBytes(240)
        GetTraceHeader(BTrace)
        ' Rows are appended in file order. TraceAdjust depends on this order.
        ReadTraceHeaderRow(TTab, TraceHeader)
        TotalTraces = TraceHeader.T74
        Dim TraceTest As Integer = TraceHeader.T75
        ' The returned samples are discarded, but the call is still needed: it moves the reader
        ' past this trace's samples. Bytes read per trace are SampleCount times the sample size,
        ' e.g. 1500 samples of format 3 take 3000 bytes.
        ReadTrace(bin, SampleFormatCode, SamplesPerTrace)
      Loop
      ' Runs only after every trace row is loaded, because each group is adjusted only when the
      ' following row with a different T22 is seen.
      TraceAdjust(TTab)

      Dim x As Integer
      ' The output goes next to the input, with _REVISED added before the extension.
      FilenameOut = Utilities.Strings.FindPath(Filename) + "\" + Utilities.Strings.FindName(Filename) + "_REVISED." + Utilities.Strings.FindExtension(Filename)

      ' FileMode.Create overwrites any existing revised file.
      Dim stream As IO.BinaryWriter = New System.IO.BinaryWriter(System.IO.File.Open(FilenameOut, IO.FileMode.Create))


      ' Only the 40 text lines and the binary header are written. No extended header and no traces
      ' go to the output.
      For x = 0 To 39
        Dim xx As Byte() = New Byte(80) {}
        xx = ASCIIEncoding.GetBytes(Header.HLine(x))
        stream.Write(xx)
      Next
      ' BHead2 is written back byte for byte as read, so edits to Header or to the Header2 table
      ' do not reach the output file.
      stream.Write(BHead2)

      stream.Close()

    Catch ex As Exception
      ' Errors are reported and swallowed. The object is still constructed, with tables filled
      ' only up to the failure.
      MsgBox(ex.ToString)
    Finally
      ' The input reader is closed on every path once the Try block is entered.
      bin.Close()
    End Try
  End Sub

  ''' <summary>
  ''' Fills Header from the 400-byte binary header block. H28 and H32 are not set here.
  ''' </summary>
  Public Sub GetHeader2(Block As Byte())
    With Header
      .H01 = BitConverter.ToInt32(Block, 1)
      .H02 = BitConverter.ToInt32(Block, 5)
      .H03 = BitConverter.ToInt32(Block, 9)
      .H04 = BitConverter.ToInt16(Block, 13)
      .H05 = BitConverter.ToInt16(Block, 15)
      .H06 = BitConverter.ToInt16(Block, 17)
      .H07 = BitConverter.ToInt16(Block, 19)
      .H08 = BitConverter.ToInt16(Block, 21)
      .H09 = BitConverter.ToInt16(Block, 23)
      .H10 = BitConverter.ToInt16(Block, 25)
      .H11 = BitConverter.ToInt16(Block, 27)
      .H12 = BitConverter.ToInt16(Block, 29)
      .H13 = BitConverter.ToInt16(Block, 31)
      .H14 = BitConverter.ToInt16(Block, 33)
      .H15 = BitConverter.ToInt16(Block, 35)
      .H16 = BitConverter.ToInt16(Block, 37)
      .H17 = BitConverter.ToInt16(Block, 39)
      .H18 = BitConverter.ToInt16(Block, 41)
      .H19 = BitConverter.ToInt16(Block, 43)
      .H20 = BitConverter.ToInt16(Block, 45)
      .H21 = BitConverter.ToInt16(Block, 47)
      .H22 = BitConverter.ToInt16(Block, 49)
      .H23 = BitConverter.ToInt16(Block, 51)
      .H24 = BitConverter.ToInt16(Block, 53)
      .H25 = BitConverter.ToInt16(Block, 55)
      .H26 = BitConverter.ToInt16(Block, 57)
      .H27 = BitConverter.ToInt16(Block, 59)
      ' H29 to H31 come from offsets 301 to 305. The range in between is skipped.
      .H29 = BitConverter.ToInt16(Block, 301)
      .H30 = BitConverter.ToInt16(Block, 303)
      .H31 = BitConverter.ToInt16(Block, 305)
    End With
  End Sub

  Public Sub GetHeader3(Block As Byte())

  End Sub

  ''' <summary>
  ''' Overwrites the shared TraceHeader field. The last read ends at byte 236 of Block, so a block
  ''' shorter than 237 bytes makes BitConverter throw.
  ''' </summary>
  Public Sub GetTraceHeader(Block As Byte())

    With TraceHeader
      .T01 = BitConverter.ToInt32(Block, 1)
      .T02 = BitConverter.ToInt32(Block, 5)
      .T03 = BitConverter.ToInt32(Block, 11)
      .T04 = BitConverter.ToInt32(Block, 13)
      .T05 = BitConverter.ToInt32(Block, 17)
      .T06 = BitConverter.ToInt32(Block, 21)
      .T07 = BitConverter.ToInt16(Block, 25)
      .T08 = BitConverter.ToInt16(Block, 29)
      .T09 = BitConverter.ToInt16(Block, 31)
      .T10 = BitConverter.ToInt16(Block, 33)
      .T11 = BitConverter.ToInt16(Block, 35)
      .T12 = BitConverter.ToInt32(Block, 37)
      .T13 = BitConverter.ToInt32(Block, 41)
      .T14 = BitConverter.ToInt32(Block, 45)
      .T15 = BitConverter.ToInt32(Block, 49)
      .T16 = BitConverter.ToInt32(Block, 53)
      .T17 = BitConverter.ToInt32(Block, 57)
      .T18 = BitConverter.ToInt32(Block, 61)
      .T19 = BitConverter.ToInt32(Block, 65)
      .T20 = BitConverter.ToInt16(Block, 69)
      .T21 = BitConverter.ToInt16(Block, 71)
      .T22 = BitConverter.ToInt32(Block, 73)
      .T23 = BitConverter.ToInt32(Block, 77)
      .T24 = BitConverter.ToInt32(Block, 81)
      .T25 = BitConverter.ToInt32(Block, 85)
      .T26 = BitConverter.ToInt16(Block, 89)
      .T27 = BitConverter.ToInt16(Block, 91)
      .T28 = BitConverter.ToInt16(Block, 93)
      .T29 = BitConverter.ToInt16(Block, 95)
      .T30 = BitConverter.ToInt16(Block, 97)
      .T31 = BitConverter.ToInt16(Block, 99)
      .T32 = BitConverter.ToInt16(Block, 101)
      .T33 = BitConverter.ToInt16(Block, 103)
      .T34 = BitConverter.ToInt16(Block, 105)
      .T35 = BitConverter.ToInt16(Block, 107)
      .T36 = BitConverter.ToInt16(Block, 109)
      .T37 = BitConverter.ToInt16(Block, 111)
      .T38 = BitConverter.ToInt16(Block, 113)
      .T39 = BitConverter.ToInt16(Block, 115)
      .T40 = BitConverter.ToInt16(Block, 117)
      .T41 = BitConverter.ToInt16(Block, 119)
      .T42 = BitConverter.ToInt16(Block, 121)
      .T43 = BitConverter.ToInt16(Block, 123)
      .T44 = BitConverter.ToInt16(Block, 125)
      .T45 = BitConverter.ToInt16(Block, 127)
      .T46 = BitConverter.ToInt16(Block, 129)
      .T47 = BitConverter.ToInt16(Block, 131)
      .T48 = BitConverter.ToInt16(Block, 133)
      .T49 = BitConverter.ToInt16(Block, 135)
      .T50 = BitConverter.ToInt16(Block, 137)
      .T51 = BitConverter.ToInt16(Block, 139)
      .T52 = BitConverter.ToInt16(Block, 141)
      .T53 = BitConverter.ToInt16(Block, 143)
      .T54 = BitConverter.ToInt16(Block, 145)
      .T55 = BitConverter.ToInt16(Block, 147)
      .T56 = BitConverter.ToInt16(Block, 149)
      .T57 = BitConverter.ToInt16(Block, 151)
      .T58 = BitConverter.ToInt16(Block, 153)
      .T59 = BitConverter.ToInt16(Block, 155)
      .T60 = BitConverter.ToInt16(Block, 157)
      .T61 = BitConverter.ToInt16(Block, 159)
      .T62 = BitConverter.ToInt16(Block, 161)
      .T63 = BitConverter.ToInt16(Block, 163)
      .T64 = BitConverter.ToInt16(Block, 165)
      .T65 = BitConverter.ToInt16(Block, 167)
      .T66 = BitConverter.ToInt16(Block, 169)
      .T67 = BitConverter.ToInt16(Block, 171)
      .T68 = BitConverter.ToInt16(Block, 173)
      .T69 = BitConverter.ToInt16(Block, 175)
      .T70 = BitConverter.ToInt16(Block, 177)
      .T71 = BitConverter.ToInt16(Block, 179)
      .T72 = BitConverter.ToInt32(Block, 181)
      .T73 = BitConverter.ToInt32(Block, 185)
      .T74 = BitConverter.ToInt32(Block, 189)
      .T75 = BitConverter.ToInt32(Block, 193)
      .T76 = BitConverter.ToInt32(Block, 197)
      .T77 = BitConverter.ToInt16(Block, 201)
      .T78 = BitConverter.ToInt16(Block, 203)
      .T79 = BitConverter.ToInt32(Block, 205)
      .T80 = BitConverter.ToInt16(Block, 211)
      .T81 = BitConverter.ToInt16(Block, 213)
      .T82 = BitConverter.ToInt16(Block, 215)
      .T83 = BitConverter.ToInt16(Block, 217)
      .T84 = BitConverter.ToInt32(Block, 219)
      .T85 = BitConverter.ToInt32(Block, 225)
      .T86 = BitConverter.ToInt16(Block, 231)
      .T87 = BitConverter.ToInt32(Block, 233)

    End With

  End Sub

  ''' <summary>
  ''' The TraceHeader parameter hides the class field. As a structure passed ByVal it is a copy, so
  ''' later reads into the field do not change it.
  ''' </summary>
  Public Sub ReadTraceHeaderRow(TTab As DataTable, TraceHeader As tTraceHeader)

    Dim NewRow As DataRow = TTab.NewRow
    NewRow.Item("T01") = TraceHeader.T01
    NewRow.Item("T02") = TraceHeader.T02
    NewRow.Item("T03") = TraceHeader.T03
    NewRow.Item("T04") = TraceHeader.T04
    NewRow.Item("T05") = TraceHeader.T05
    NewRow.Item("T06") = TraceHeader.T06
    NewRow.Item("T07") = TraceHeader.T07
    NewRow.Item("T08") = TraceHeader.T08
    NewRow.Item("T09") = TraceHeader.T09
    NewRow.Item("T10") = TraceHeader.T10
    NewRow.Item("T11") = TraceHeader.T11
    NewRow.Item("T12") = TraceHeader.T12
    NewRow.Item("T13") = TraceHeader.T13
    NewRow.Item("T14") = TraceHeader.T14
    NewRow.Item("T15") = TraceHeader.T15
    NewRow.Item("T16") = TraceHeader.T16
    NewRow.Item("T17") = TraceHeader.T17
    NewRow.Item("T18") = TraceHeader.T18
    NewRow.Item("T19") = TraceHeader.T19
    NewRow.Item("T20") = TraceHeader.T20
    NewRow.Item("T21") = TraceHeader.T21
    NewRow.Item("T22") = TraceHeader.T22
    NewRow.Item("T23") = TraceHeader.T23
    NewRow.Item("T24") = TraceHeader.T24
    NewRow.Item("T25") = TraceHeader.T25
    NewRow.Item("T26") = TraceHeader.T26
    NewRow.Item("T27") = TraceHeader.T27
    NewRow.Item("T28") = TraceHeader.T28
    NewRow.Item("T29") = TraceHeader.T29
    NewRow.Item("T30") = TraceHeader.T30
    NewRow.Item("T31") = TraceHeader.T31
    NewRow.Item("T32") = TraceHeader.T32
    NewRow.Item("T33") = TraceHeader.T33
    NewRow.Item("T34") = TraceHeader.T34
    NewRow.Item("T35") = TraceHeader.T35
    NewRow.Item("T36") = TraceHeader.T36
    NewRow.Item("T37") = TraceHeader.T37
    NewRow.Item("T38") = TraceHeader.T38
    NewRow.Item("T39") = TraceHeader.T39
    NewRow.Item("T40") = TraceHeader.T40
    NewRow.Item("T41") = TraceHeader.T41
    NewRow.Item("T42") = TraceHeader.T42
    NewRow.Item("T43") = TraceHeader.T43
    NewRow.Item("T44") = TraceHeader.T44
    NewRow.Item("T45") = TraceHeader.T45
    NewRow.Item("T46") = TraceHeader.T46
    NewRow.Item("T47") = TraceHeader.T47
    NewRow.Item("T48") = TraceHeader.T48
    NewRow.Item("T49") = TraceHeader.T49
    NewRow.Item("T50") = TraceHeader.T50
    NewRow.Item("T51") = TraceHeader.T51
    NewRow.Item("T52") = TraceHeader.T52
    NewRow.Item("T53") = TraceHeader.T53
    NewRow.Item("T54") = TraceHeader.T54
    NewRow.Item("T55") = TraceHeader.T55
    NewRow.Item("T56") = TraceHeader.T56
    NewRow.Item("T57") = TraceHeader.T57
    NewRow.Item("T58") = TraceHeader.T58
    NewRow.Item("T59") = TraceHeader.T59
    NewRow.Item("T60") = TraceHeader.T60
    NewRow.Item("T61") = TraceHeader.T61
    NewRow.Item("T62") = TraceHeader.T62
    NewRow.Item("T63") = TraceHeader.T63
    NewRow.Item("T64") = TraceHeader.T64
    NewRow.Item("T65") = TraceHeader.T65
    NewRow.Item("T66") = TraceHeader.T66
    NewRow.Item("T67") = TraceHeader.T67
    NewRow.Item("T68") = TraceHeader.T68
    NewRow.Item("T69") = TraceHeader.T69
    NewRow.Item("T70") = TraceHeader.T70
    NewRow.Item("T71") = TraceHeader.T71
    NewRow.Item("T72") = TraceHeader.T72
    NewRow.Item("T73") = TraceHeader.T73
    NewRow.Item("T74") = TraceHeader.T74
    NewRow.Item("T75") = TraceHeader.T75
    NewRow.Item("T76") = TraceHeader.T76
    NewRow.Item("T77") = TraceHeader.T77
    NewRow.Item("T78") = TraceHeader.T78
    NewRow.Item("T79") = TraceHeader.T79
    NewRow.Item("T80") = TraceHeader.T80
    NewRow.Item("T81") = TraceHeader.T81
    NewRow.Item("T82") = TraceHeader.T82
    NewRow.Item("T83") = TraceHeader.T83
    NewRow.Item("T84") = TraceHeader.T84
    NewRow.Item("T85") = TraceHeader.T85
    NewRow.Item("T86") = TraceHeader.T86
    NewRow.Item("T87") = TraceHeader.T87
    TTab.Rows.Add(NewRow)

  End Sub

  ''' <summary>
  ''' Reads SampleCount samples of the given format and leaves the reader just after them. Data has
  ''' SampleCount + 1 elements, so the last one always stays 0.
  ''' </summary>
  Public Function ReadTrace(Reader As System.IO.BinaryReader, SampleFormat As SampleFormat, SampleCount As Integer) As System.Collections.IList

    Dim Data(SampleCount) As Single
    Try

      For index As Integer = 0 To SampleCount - 1
        Select Case SampleFormat
          Case ImportSegY.SampleFormat.IbmFloatingPoint4
            ' Formats 1 and 5 both take 4 bytes per sample through ReadSingle.
            Data(index) = Reader.ReadSingle()
          Case ImportSegY.SampleFormat.IeeeFloatingPoint4
            Data(index) = Reader.ReadSingle()
          Case ImportSegY.SampleFormat.TwosComplementInteger1
            Data(index) = Reader.ReadSByte()
          Case ImportSegY.SampleFormat.TwosComplementInteger2
            Data(index) = Reader.ReadInt16()
          Case ImportSegY.SampleFormat.TwosComplementInteger4
            Data(index) = Reader.ReadInt32()
          ' Formats None, 4, 6 and 7 read no bytes here, and the message is shown once for every
          ' sample.
          Case Else
            MsgBox(String.Format("Unsupported sample format: {0}", SampleFormat))
        End Select

      Next

      Return Data
    Catch ex As Exception
      MsgBox(ex.ToString)
      ' Any read error, including running out of bytes mid-trace, is reported and yields Nothing.
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' Groups consecutive rows that share the same T22 value. When T22 changes, T22 to T25 of every
  ''' row in the group are spread linearly from the group's first row toward the row that changed.
  ''' The last group in the table is never adjusted.
  ''' </summary>
  Public Sub TraceAdjust(TTab As DataTable)

    Dim TList As New List(Of DataRow)
    Dim NewRow As DataRow
    Dim ItemRow As DataRow
    Dim RowCount As Integer

    Try
      ' Rearrange the Traces for X or Y

      For Each TraceRow As Object In TTab.Rows
        ' The first row only starts a group.
        If TList.Count > 0 Then
          NewRow = TList.Item(0)
          If TraceRow("T22") <> NewRow("T22") Then
            For RowCount = 0 To TList.Count - 1
              ItemRow = TList.Item(RowCount)
              ' Row k of n gets first + (next - first) / n * k. For example, 4 rows at 1000
              ' followed by a row at 1400 become 1000, 1100, 1200, 1300. The first row of a group
              ' always keeps its value.
              ItemRow.Item("T22") = NewRow("T22") + (((TraceRow("T22") - NewRow("T22")) / TList.Count) * RowCount)
              ' T23 to T25 follow the same group boundaries, which are set by T22 alone. A change
              ' in Y with no change in X does not end a group.
              ItemRow.Item("T23") = NewRow("T23") + (((TraceRow("T23") - NewRow("T23")) / TList.Count) * RowCount)
              ItemRow.Item("T24") = NewRow("T24") + (((TraceRow("T24") - NewRow("T24")) / TList.Count) * RowCount)
              ItemRow.Item("T25") = NewRow("T25") + (((TraceRow("T25") - NewRow("T25")) / TList.Count) * RowCount)
            Next
            ' The row that changed T22 is added next and becomes the first row of the new group.
            TList.Clear()
          End If
        End If
        TList.Add(TraceRow)
      Next


    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

End Class
