' Reads and writes the 400-byte binary header block through the reader and writer of a shared SegY
' object. The constructor takes the next 400 bytes, and GetHeader2 splits them into fields at
' fixed positions using SegY's converters. SampleCount and SampleFormat are then copied from H08
' and H10. Write emits the same fields in the same order and fills the unparsed ranges with zero
' bytes or with the encoded H28 and H32 text. The stream must therefore already sit at this block
' before either call. Option Compare Text makes the string comparisons in Write case-insensitive.
Option Compare Text
Public Class Header2
   'HEADER 2
   Public _H01 As Integer         ' Job id number
   Public _H02 As Integer         ' Line number
   Public _H03 As Integer         ' Reel number
   Public _H04 As Int16           ' # of data tracks per record
   Public _H05 As Int16           ' # of aux. traces per record
   Public _H06 As Int16           ' Sample interval (micro seconds)
   Public _H07 As Int16           ' Sample interval field tape (same as above)
   Public _H08 As Int16           ' # of samples per data trace in this bin
   Public _H09 As Int16           ' # of samples per dattrace for field tape
   Public _H10 As Int16           ' Data sample format code
   Public _H11 As Int16           ' CDP fold expected per Cdp ensemble
   Public _H12 As Int16           ' Trace sorting code
   Public _H13 As Int16           ' Vertical sum code
   Public _H14 As Int16           ' Sweep Frequency Start
   Public _H15 As Int16           ' Sweep Frequency at End
   Public _H16 As Int16           ' Sweep Length (ms)
   Public _H17 As Int16           ' Sweep type code
   Public _H18 As Int16           ' Trace # of sweepchannel
   Public _H19 As Int16           ' Sweep trace taper start in ms
   Public _H20 As Int16           ' Sweep trace taper end in ms
   Public _H21 As Int16           ' Taper type
   Public _H22 As Int16           ' Correlated data traces
   Public _H23 As Int16           ' Binary gain recovered
   Public _H24 As Int16           ' Amplitude recorgy method
   Public _H25 As Int16           ' Measurement system
   Public _H26 As Int16           ' Impulse signal polarity
   Public _H27 As Int16           ' Polarity code
   ''' <summary>
   ''' GetHeader2 does not fill H28. Write sends it in place of the 240 bytes between positions 61
   ''' and 300, and sends zero bytes when it is empty.
   ''' </summary>
   Public _H28 As String          ' reserved locations
   Public _H29 As Int16           ' SEG Y Format Revision Number
   Public _H30 As Int16           ' Fixed Length Trace Flag
   Public _H31 As Int16           ' Number of 3200 Byte Extended Text Block
   ''' <summary>
   ''' H32 is likewise left unset by reading. Write sends it in place of the 94 bytes after H31,
   ''' which are positions 307 through 400.
   ''' </summary>
   Public _H32 As String          ' Reserved Locations
   Property H01 As Integer
      Get
         Return _H01
      End Get
      Set(value As Integer)
         _H01 = value
      End Set
   End Property
   Property H02 As Integer
      Get
         Return _H02
      End Get
      Set(value As Integer)
         _H02 = value
      End Set
   End Property
   Property H03 As Integer
      Get
         Return _H03
      End Get
      Set(value As Integer)
         _H03 = value
      End Set
   End Property
   Property H04 As Int16
      Get
         Return _H04
      End Get
      Set(value As Int16)
         _H04 = value
      End Set
   End Property
   Property H05 As Int16
      Get
         Return _H05
      End Get
      Set(value As Int16)
         _H05 = value
      End Set
   End Property
   Property H06 As Int16
      Get
         Return _H06
      End Get
      Set(value As Int16)
         _H06 = value
      End Set
   End Property
   Property H07 As Int16
      Get
         Return _H07
      End Get
      Set(value As Int16)
         _H07 = value
      End Set
   End Property
   Property H08 As Int16
      Get
         Return _H08
      End Get
      Set(value As Int16)
         _H08 = value
      End Set
   End Property
   Property H09 As Int16
      Get
         Return _H09
      End Get
      Set(value As Int16)
         _H09 = value
      End Set
   End Property
   Property H10 As Int16
      Get
         Return _H10
      End Get
      Set(value As Int16)
         _H10 = value
      End Set
   End Property
   Property H11 As Int16
      Get
         Return _H11
      End Get
      Set(value As Int16)
         _H11 = value
      End Set
   End Property
   Property H12 As Int16
      Get
         Return _H12
      End Get
      Set(value As Int16)
         _H12 = value
      End Set
   End Property
   Property H13 As Int16
      Get
         Return _H13
      End Get
      Set(value As Int16)
         _H13 = value
      End Set
   End Property
   Property H14 As Int16
      Get
         Return _H14
      End Get
      Set(value As Int16)
         _H14 = value
      End Set
   End Property
   Property H15 As Int16
      Get
         Return _H15
      End Get
      Set(value As Int16)
         _H15 = value
      End Set
   End Property
   Property H16 As Int16
      Get
         Return _H16
      End Get
      Set(value As Int16)
         _H16 = value
      End Set
   End Property
   Property H17 As Int16
      Get
         Return _H17
      End Get
      Set(value As Int16)
         _H17 = value
      End Set
   End Property
   Property H18 As Int16
      Get
         Return _H18
      End Get
      Set(value As Int16)
         _H18 = value
      End Set
   End Property
   Property H19 As Int16
      Get
         Return _H19
      End Get
      Set(value As Int16)
         _H19 = value
      End Set
   End Property
   Property H20 As Int16
      Get
         Return _H20
      End Get
      Set(value As Int16)
         _H20 = value
      End Set
   End Property
   Property H21 As Int16
      Get
         Return _H21
      End Get
      Set(value As Int16)
         _H21 = value
      End Set
   End Property
   Property H22 As Int16
      Get
         Return _H22
      End Get
      Set(value As Int16)
         _H22 = value
      End Set
   End Property
   Property H23 As Int16
      Get
         Return _H23
      End Get
      Set(value As Int16)
         _H23 = value
      End Set
   End Property
   Property H24 As Int16
      Get
         Return _H24
      End Get
      Set(value As Int16)
         _H24 = value
      End Set
   End Property
   Property H25 As Int16
      Get
         Return _H25
      End Get
      Set(value As Int16)
         _H25 = value
      End Set
   End Property
   Property H26 As Int16
      Get
         Return _H26
      End Get
      Set(value As Int16)
         _H26 = value
      End Set
   End Property
   Property H27 As Int16
      Get
         Return _H27
      End Get
      Set(value As Int16)
         _H27 = value
      End Set
   End Property
   Property H28 As String
      Get
         Return _H28
      End Get
      Set(value As String)
         _H28 = value
      End Set
   End Property
   Property H29 As Int16
      Get
         Return _H29
      End Get
      Set(value As Int16)
         _H29 = value
      End Set
   End Property
   Property H30 As Int16
      Get
         Return _H30
      End Get
      Set(value As Int16)
         _H30 = value
      End Set
   End Property
   Property H31 As Int16
      Get
         Return _H31
      End Get
      Set(value As Int16)
         _H31 = value
      End Set
   End Property
   Property H32 As String
      Get
         Return _H32
      End Get
      Set(value As String)
         _H32 = value
      End Set
   End Property
   ''' <summary>
   ''' Every method here uses this object's Reader, Writer, Encoding and byte converters, and its
   ''' stream position decides which bytes are read or written.
   ''' </summary>
   Public SegY As SegY
   ''' <summary>
   ''' SampleCount is copied from H08 only at construction, so later changes to H08 do not update
   ''' it.
   ''' </summary>
   Public SampleCount As Integer
   ''' <summary>
   ''' SampleFormat is also fixed at construction from H10.
   ''' </summary>
   Public SampleFormat As SegY.SampleFormat
#Region "Read"
   Sub New(ByVal SegY As SegY)
      Me.SegY = SegY
      ' The 401-element array is only a placeholder. ReadBytes returns a new array, which holds
      ' fewer than 400 bytes if the stream ends early.
      Dim Block(400) As Byte
      Dim Dummy As String = ""
      ' A failure, such as a short block that puts a position outside the array, is only shown in
      ' a message box. The object is still created, with the fields parsed so far set and the
      ' rest, along with SampleCount and SampleFormat, left at zero.
      Try
         Block = SegY.Reader.ReadBytes(400)
         GetHeader2(Block)
         SampleCount = H08
         ' CType to an enum accepts any Int16 value, so a code with no matching SampleFormat
         ' member passes through unchanged.
         SampleFormat = CType(H10, SegY.SampleFormat)
      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub
   ''' <summary>
   ''' The positions are counted as SegY.ToInt32 and ToInt16 take them. There are three 4-byte
   ''' integers at 1, 5 and 9, then 2-byte values every two positions from 13 to 59, then H29 to H31
   ''' at 301, 303 and 305. For example, H08 follows 12 bytes of integers and seven shorts, so it
   ''' sits at 1 + 12 + 8 = 21.
   ''' </summary>
   Public Sub GetHeader2(ByVal Block() As Byte)
      H01 = SegY.ToInt32(Block, 1)
      H02 = SegY.ToInt32(Block, 5)
      H03 = SegY.ToInt32(Block, 9)
      H04 = SegY.ToInt16(Block, 13)
      H05 = SegY.ToInt16(Block, 15)
      H06 = SegY.ToInt16(Block, 17)
      H07 = SegY.ToInt16(Block, 19)
      H08 = SegY.ToInt16(Block, 21)
      H09 = SegY.ToInt16(Block, 23)
      H10 = SegY.ToInt16(Block, 25)
      H11 = SegY.ToInt16(Block, 27)
      H12 = SegY.ToInt16(Block, 29)
      H13 = SegY.ToInt16(Block, 31)
      H14 = SegY.ToInt16(Block, 33)
      H15 = SegY.ToInt16(Block, 35)
      H16 = SegY.ToInt16(Block, 37)
      H17 = SegY.ToInt16(Block, 39)
      H18 = SegY.ToInt16(Block, 41)
      H19 = SegY.ToInt16(Block, 43)
      H20 = SegY.ToInt16(Block, 45)
      H21 = SegY.ToInt16(Block, 47)
      H22 = SegY.ToInt16(Block, 49)
      H23 = SegY.ToInt16(Block, 51)
      H24 = SegY.ToInt16(Block, 53)
      H25 = SegY.ToInt16(Block, 55)
      H26 = SegY.ToInt16(Block, 57)
      H27 = SegY.ToInt16(Block, 59)
      ' Positions 61 to 300 and 307 onward are skipped, so H28 and H32 keep whatever value they
      ' already had.
      H29 = SegY.ToInt16(Block, 301)
      H30 = SegY.ToInt16(Block, 303)
      H31 = SegY.ToInt16(Block, 305)
   End Sub
#End Region
#Region "Write"
   ''' <summary>
   ''' Fields are written in the same order and widths that GetHeader2 reads them. Byte order is
   ''' decided entirely by SegY.ToBytes.
   ''' </summary>
   Sub Write()
      Try
         SegY.Writer.Write(SegY.ToBytes(H01))
         SegY.Writer.Write(SegY.ToBytes(H02))
         SegY.Writer.Write(SegY.ToBytes(H03))
         SegY.Writer.Write(SegY.ToBytes(H04))
         SegY.Writer.Write(SegY.ToBytes(H05))
         SegY.Writer.Write(SegY.ToBytes(H06))
         SegY.Writer.Write(SegY.ToBytes(H07))
         SegY.Writer.Write(SegY.ToBytes(H08))
         SegY.Writer.Write(SegY.ToBytes(H09))
         SegY.Writer.Write(SegY.ToBytes(H10))
         SegY.Writer.Write(SegY.ToBytes(H11))
         SegY.Writer.Write(SegY.ToBytes(H12))
         SegY.Writer.Write(SegY.ToBytes(H13))
         SegY.Writer.Write(SegY.ToBytes(H14))
         SegY.Writer.Write(SegY.ToBytes(H15))
         SegY.Writer.Write(SegY.ToBytes(H16))
         SegY.Writer.Write(SegY.ToBytes(H17))
         SegY.Writer.Write(SegY.ToBytes(H18))
         SegY.Writer.Write(SegY.ToBytes(H19))
         SegY.Writer.Write(SegY.ToBytes(H20))
         SegY.Writer.Write(SegY.ToBytes(H21))
         SegY.Writer.Write(SegY.ToBytes(H22))
         SegY.Writer.Write(SegY.ToBytes(H23))
         SegY.Writer.Write(SegY.ToBytes(H24))
         SegY.Writer.Write(SegY.ToBytes(H25))
         SegY.Writer.Write(SegY.ToBytes(H26))
         SegY.Writer.Write(SegY.ToBytes(H27))
         ' Block1(239) holds 240 zero bytes. The earlier fields take 12 + 48 = 60 bytes, so this
         ' pad brings the count to 300 and H29 lands at position 301, as GetHeader2 expects. A
         ' non-empty H28 replaces the pad with its encoded bytes, and their length then decides
         ' where H29 falls.
         Dim Block1(239) As Byte
         ' A Nothing H28, as reading leaves it, compares equal to "" in VB, so the zero pad is
         ' written.
         If H28 <> "" Then
            Block1 = SegY.Encoding.GetBytes(H28)
         End If
         SegY.Writer.Write(Block1)
         SegY.Writer.Write(SegY.ToBytes(H29))
         SegY.Writer.Write(SegY.ToBytes(H30))
         SegY.Writer.Write(SegY.ToBytes(H31))
         ' Block2(93) holds 94 zero bytes, which takes the total from 306 to 400, the size the
         ' constructor reads.
         Dim Block2(93) As Byte
         If H32 <> "" Then
            Block2 = SegY.Encoding.GetBytes(H32)
         End If
         SegY.Writer.Write(Block2)
      Catch ex As Exception
         ' Errors are only shown, and whatever was already written stays in the stream.
         MsgBox(ex.ToString)
      End Try
   End Sub
#End Region
End Class
