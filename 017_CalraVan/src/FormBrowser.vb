Option Compare Text

''' <summary>
''' Shows a file (a text or web page the sniffer sent here) or, when Filename is empty, the address
''' Url, in a browser window.
''' </summary>
Public Class FormBrowser
    Public Filename As String
    Public Url As String

    Public Sub New(ByVal Filename As String, ByVal Url As String)
        Try
            InitializeComponent()

            TopLevel = False
            FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Me.Filename = Filename
            Me.Url = Url
            If Filename <> "" Then
                Text = Utilities.Strings.FindName(Filename)
                WebBrowser.Navigate(New Uri(System.IO.Path.GetFullPath(Filename)))
            ElseIf Url <> "" Then
                Text = Url
                WebBrowser.Navigate(Url)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
