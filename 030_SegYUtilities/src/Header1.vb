''' <summary>
''' Holds one 80-byte text line of the file header. The constructor reads the next 80 bytes from the
''' shared SegY reader and decodes them with its Encoding, and write encodes HLine and sends it to
''' the shared writer.
''' </summary>
Public Class Header1
   ' HEADER 1
   Public _Rownum As Integer
   Public _HLine As String
   Public Property HLine As String
      Get
         Return _HLine
      End Get
      Set(value As String)
         _HLine = value
      End Set
   End Property
   Public SegY As SegY
#Region "Read"
   Sub New(ByVal SegY As SegY)
      Me.SegY = SegY
      Try
         HLine = SegY.Encoding.GetString(SegY.Reader.ReadBytes(80))
      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub
#End Region
#Region "Write"
   Public Sub write()
      Try
         Dim Block(80) As Byte
         ' GetBytes replaces the 81-element array, so the number of bytes written is that of the
         ' encoded HLine.
         Block = SegY.Encoding.GetBytes(HLine)
         SegY.Writer.Write(Block)
      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub
#End Region
End Class
