''' <summary>
''' Message form whose constructor sets the caption and message text, ignoring any setup error.
''' </summary>
Public Class FormMessage
    Public Title As String
    Public MessageNo As String
    Public Sub New(Title As String, Message As String)
        Try
            InitializeComponent()
            Me.Text = Title
            Me.Message.Text = Message
        Catch Ex As Exception
        End Try
    End Sub
End Class
