Imports Telerik.WinControls.UI
Imports ChartUtilities2
''' <summary>
''' Axis editor of a chart series: the X and the Y axis of the series in a property grid each. A
''' changed value is saved with the series and the chart is redrawn.
''' </summary>
Public Class FormChartAxis
    Inherits RadForm

    Private FormChart As FormChart
    Private ChartSeries As ChartSeries

    Private WithEvents XAxisGrid As New RadPropertyGrid With {.Dock = DockStyle.Fill}
    Private WithEvents YAxisGrid As New RadPropertyGrid With {.Dock = DockStyle.Fill}

    Sub New(ByVal FormChart As FormChart, ByVal ChartSeries As ChartSeries)
        Try
            Me.FormChart = FormChart
            Me.ChartSeries = ChartSeries
            Dim Split As New SplitContainer With {.Dock = DockStyle.Fill, .Orientation = Orientation.Horizontal}
            Split.Panel1.Controls.Add(XAxisGrid)
            Split.Panel1.Controls.Add(New RadLabel With {.Text = "X", .Dock = DockStyle.Top})
            Split.Panel2.Controls.Add(YAxisGrid)
            Split.Panel2.Controls.Add(New RadLabel With {.Text = "Y", .Dock = DockStyle.Top})
            Controls.Add(Split)
            Me.Text = If(GlobalSettings.sys.Setup = "DK", "Akser", "Axes")
            XAxisGrid.SelectedObject = ChartSeries.XAxis
            YAxisGrid.SelectedObject = ChartSeries.YAxis
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub AxisGrid_ValueChanged(sender As Object, e As EventArgs) Handles XAxisGrid.ValueChanged, YAxisGrid.ValueChanged
        Try
            ChartSeries.Save()
            FormChart.RefreshDesign()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
