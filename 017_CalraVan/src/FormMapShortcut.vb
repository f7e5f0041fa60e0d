Imports Telerik.WinControls.UI
Imports MapUtilities2
''' <summary>
''' Shortcut editor of a map: the shortcut selected in the map tree in a property grid; a changed
''' value is saved and the map tree reloaded.
''' </summary>
Public Class FormMapShortcut
    Inherits RadForm

    Private FormMap As FormMap
    Private MapShortcut As MapShortcut

    Private WithEvents ShortcutGrid As New RadPropertyGrid With {.Dock = DockStyle.Fill}

    Sub New(ByVal FormMap As FormMap)
        Try
            Me.FormMap = FormMap
            Controls.Add(ShortcutGrid)
            Me.Text = If(GlobalSettings.sys.Setup = "DK", "Genvej", "Shortcut")
            MapShortcut = TryCast(FormMap.MapTreeView.SelectedNode.Tag, MapShortcut)
            ShortcutGrid.SelectedObject = MapShortcut
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub ShortcutGrid_ValueChanged(sender As Object, e As EventArgs) Handles ShortcutGrid.ValueChanged
        Try
            MapShortcut.Save()
            FormMap.LoadMapTree()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
