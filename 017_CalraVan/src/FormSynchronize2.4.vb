' Keeps the label headers lined up with the split container's third and fourth panels as the form
' resizes, and runs a search from the search button.
Option Strict Off

Imports Telerik.WinControls.UI
Imports DBUtilities
Imports Newtonsoft.Json
Imports SharpMap

Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    Private Sub FormMerge_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            lblDB1A.Width = CType(RadSplitContainer.SplitPanels(2), SplitPanel).Left - 10

            ' Spans the third and fourth panels together; for example, panels 200 and 150 wide
            ' give a 350-wide label.
            lblDB1A.Width = CType(RadSplitContainer.SplitPanels(2), SplitPanel).Width + CType(RadSplitContainer.SplitPanels(3), SplitPanel).Width

            ' Adds the container's Left because the panel's Left is measured from the container,
            ' not from the form.
            lblDB2A.Left = RadSplitContainer.Left + CType(RadSplitContainer.SplitPanels(2), SplitPanel).Left

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bSearch_Click(sender As Object, e As EventArgs) Handles bSearch.Click
        Search(False)

    End Sub

End Class
