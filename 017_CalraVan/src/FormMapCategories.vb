' Edits a map layer's categories in a grid bound to the layer's own category list. Save calls Save
' on each category in that list and then has the owning FormMap redraw. The constructor must
' receive both the FormMap and the layer, because both handlers use them.
Imports Telerik.WinControls.UI
Imports MapUtilities2
''' <summary>
''' Category editor of a map layer: the layer's categories in a grid; Save writes them and redraws
''' the map.
''' </summary>
Public Class FormMapCategories
    Inherits RadForm

    Private FormMap As FormMap
    Private MapLayer As MapLayer

    Private CategoryGrid As New RadGridView With {.Dock = DockStyle.Fill}
    Private WithEvents bSave As New RadButton With {.Text = "Save", .Dock = DockStyle.Left, .Width = 110}
    Private WithEvents bExit As New RadButton With {.Text = "Close", .Dock = DockStyle.Right, .Width = 110}

    Sub New(ByVal FormMap As FormMap, ByVal MapLayer As MapLayer)
        Try
            Me.FormMap = FormMap
            Me.MapLayer = MapLayer
            Dim ButtonPanel As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
            ButtonPanel.Controls.AddRange(New Control() {bSave, bExit})
            Controls.AddRange(New Control() {CategoryGrid, ButtonPanel})
            If GlobalSettings.sys.Setup = "DK" Then
                Me.Text = "Kategorier"
                bSave.Text = "Gem"
                bExit.Text = "Luk"
            Else
                Me.Text = "Categories"
            End If
            ' A BindingList built from an IList wraps that list rather than copying it, so edits
            ' in the grid change the same category objects that Save later iterates.
            CategoryGrid.DataSource = New System.ComponentModel.BindingList(Of MapCategory)(MapLayer.MapCategories)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bSave_Click(sender As Object, e As EventArgs) Handles bSave.Click
        Try
            ' Every category is saved, edited or not; an exception on one stops the loop, so the
            ' categories after it stay unsaved and the map is not refreshed.
            For Each MapCategory As MapCategory In MapLayer.MapCategories
                MapCategory.Save()
            Next
            FormMap.RefreshMap()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        Close()
    End Sub

End Class
