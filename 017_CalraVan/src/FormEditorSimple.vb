' Copies the text box contents into a caller-supplied property store item when OK is clicked, and
' closes on Cancel.
Imports Utilities.DB.Types
Imports Telerik.WinControls.UI

Public Class FormEditorSimple
    Public RadPropertyStore As RadPropertyStore
    Public PropertyStoreItem As PropertyStoreItem


    Private Sub bOK_Click(sender As Object, e As EventArgs) Handles bOK.Click
        ' The caller must assign PropertyStoreItem before OK is clicked.
        PropertyStoreItem.Value = RadTextBox.Text
    End Sub

    Private Sub bCancel_Click(sender As Object, e As EventArgs) Handles bCancel.Click

        Me.Close()

    End Sub
End Class
