' Edits a chart series' categories in a grid built in code. The grid is bound to a BindingList
' that wraps the series' ChartCategories list. Save writes each category back, saves the series
' and redraws the owning chart. Close only closes the window, so edits not yet saved are not
' written.
Imports Telerik.WinControls.UI
Imports ChartUtilities2
''' <summary>
''' Category editor of a chart series: the series' categories in a grid; Save writes them and
''' redraws the chart.
''' </summary>
Public Class FormChartCategories
    Inherits RadForm

    Private FormChart As FormChart
    Private ChartSeries As ChartSeries

    Private CategoryGrid As New RadGridView With {.Dock = DockStyle.Fill}
    Private WithEvents bSave As New RadButton With {.Text = "Save", .Dock = DockStyle.Left, .Width = 110}
    Private WithEvents bExit As New RadButton With {.Text = "Close", .Dock = DockStyle.Right, .Width = 110}

    Sub New(ByVal FormChart As FormChart, ByVal ChartSeries As ChartSeries)
        Try
            Me.FormChart = FormChart
            Me.ChartSeries = ChartSeries
            Dim ButtonPanel As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
            ButtonPanel.Controls.AddRange(New Control() {bSave, bExit})
            Controls.AddRange(New Control() {CategoryGrid, ButtonPanel})
            ' Other setups keep the English button texts given in the declarations.
            If GlobalSettings.sys.Setup = "DK" Then
                Me.Text = "Kategorier"
                bSave.Text = "Gem"
                bExit.Text = "Luk"
            Else
                Me.Text = "Categories"
            End If
            CategoryGrid.DataSource = New System.ComponentModel.BindingList(Of ChartCategory)(ChartSeries.ChartCategories)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bSave_Click(sender As Object, e As EventArgs) Handles bSave.Click
        Try
            ' Each category's UpdateRow runs before the series is saved. The chart is redrawn
            ' last, once everything is written.
            For Each ChartCategory As ChartCategory In ChartSeries.ChartCategories
                ChartCategory.UpdateRow()
            Next
            ChartSeries.Save()
            FormChart.RefreshDesign()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        Close()
    End Sub

End Class
