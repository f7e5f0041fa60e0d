Option Compare Text

Imports MetaDataUtilities2
Imports Utilities
Imports DBUtilities

Partial Public Class FormGSearch
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Opens the chosen export's form on a page, filtered by the search's WHERE text.
    ''' </summary>
    Private Sub bExecute_Click(sender As Object, e As EventArgs) Handles bExecute.Click
        Try
            SQL = WSQL()
            GlobalSettings.cFormMain.OpenPage(DB, PageId, CType(ExportList.SelectedValue, Guid), SQL, False, False)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' When docked, the form's parent is the host window, and closing it closes the form.
        If IsNothing(Parent) Then
            Close()
        Else
            CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub

End Class
