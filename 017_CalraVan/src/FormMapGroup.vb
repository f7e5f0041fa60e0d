Imports Telerik.WinControls.UI
Imports SystemUtilities2
Imports MapUtilities2
''' <summary>
''' Group editor of a map: the group in a property grid; a changed value is saved, and the map
''' tree and the map are redrawn.
''' </summary>
Public Class FormMapGroup
    Inherits RadForm

    Private Sys As sysDefinition
    Private FormMap As FormMap
    Private MapGroup As MapGroup

    Private WithEvents GroupGrid As New RadPropertyGrid With {.Dock = DockStyle.Fill}

    Sub New(ByVal Sys As sysDefinition, ByVal FormMap As FormMap, ByVal MapGroup As MapGroup)
        Try
            Me.Sys = Sys
            Me.FormMap = FormMap
            Me.MapGroup = MapGroup
            Controls.Add(GroupGrid)
            Me.Text = If(Sys.Setup = "DK", "Gruppe", "Group")
            GroupGrid.SelectedObject = MapGroup
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub GroupGrid_ValueChanged(sender As Object, e As EventArgs) Handles GroupGrid.ValueChanged
        Try
            MapGroup.Save()
            FormMap.LoadMapTree()
            FormMap.RefreshMap()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
