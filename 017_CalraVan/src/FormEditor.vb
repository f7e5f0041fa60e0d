''' <summary>
''' Form class whose Load handler is empty, so loading runs no extra setup.
''' </summary>
Public Class FormEditor

    Private Sub FormEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
