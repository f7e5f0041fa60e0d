''' <summary>
''' Holds one 80-byte text line read from the shared SegY reader and decoded with its Encoding.
''' Write encodes ELine and sends it to the shared writer, so both calls depend on the stream's
''' current position.
''' </summary>
Public Class Header3
   ' HEADER 3
   Public _ELine As String
   Public Property ELine As String
      Get
         Return _ELine
      End Get
      Set(value As String)
         _ELine = value
      End Set
   End Property
   Public SegY As SegY
   Public Sub New(ByVal SegY As SegY)
      Me.SegY = SegY
      ' On a read failure the message is shown and ELine stays Nothing.
      Try
         ELine = SegY.Encoding.GetString(SegY.Reader.ReadBytes(80))
      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub
#Region "Write"
   Public Sub write()
      Try
         Dim Block(80) As Byte
         Block = SegY.Encoding.GetBytes(ELine)
         SegY.Writer.Write(Block)
      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub
#End Region
End Class
