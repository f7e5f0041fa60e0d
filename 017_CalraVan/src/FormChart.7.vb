' Copies a chart area's settings from a Telerik property store back onto a ChartArea object and
' then persists it. Each property store entry is looked up by the same name as the ChartArea
' property it fills. Any error is shown to the user instead of being passed to the caller.
Imports System.Drawing.Printing
Imports ChartUtilities2
Imports DBUtilities
Imports GISUtilities2
Imports LogUtilities
Imports MetaDataUtilities2
Imports QuickImportUtilities
Imports ReportUtilities2
Imports System.Data.SqlClient
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports CalraVan.GeoGISApplication
Imports CalraVan.Utilities
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports MBuilderUtilities
Imports Telerik.WinControls

Partial Public Class FormChart
    Inherits RadForm

    ''' <summary>
    ''' Reads each named entry's Value from ps into the matching ChartArea property, then saves.
    ''' Keys in ps must match these property names exactly.
    ''' </summary>
    Public Sub GetChartAreaPropertyStore(
            ps As RadPropertyStore,
            ChartArea As ChartArea)

        Try

            ' Assignments run top to bottom, so if one throws, the earlier properties stay changed
            ' on the in-memory object while the later ones and the save are skipped.
            ChartArea.AreaId =
                ps("AreaId").Value
            ChartArea.Area =
                ps("Area").Value
            ChartArea.Sequence =
                ps("Sequence").Value
            ChartArea.Description =
                ps("Description").Value
            ChartArea.Title =
                ps("Title").Value
            ChartArea.TitleFont =
                ps("TitleFont").Value
            ChartArea.TitleForeColor =
                ps("TitleForeColor").Value
            ChartArea.DisplayTitle =
                ps("DisplayTitle").Value
            ChartArea.AutoTitle =
                ps("AutoTitle").Value
            ChartArea.PrimaryAxisDirection =
                ps("PrimaryAxisDirection").Value
            ChartArea.AlignXAxes =
                ps("AlignXAxes").Value
            ChartArea.AlignYAxes =
                ps("AlignYAxes").Value
            ChartArea.FillColor =
                ps("FillColor").Value
            ChartArea.EnableOutline =
                ps("EnableOutline").Value
            ChartArea.OutlineColor =
                ps("OutlineColor").Value
            ChartArea.OutlineWidth =
                ps("OutlineWidth").Value
            ChartArea.DisplayData =
                ps("DisplayData").Value
            ChartArea.DisplayLegend =
                ps("DisplayLegend").Value
            ChartArea.DisplayLabels =
                ps("DisplayLabels").Value
            ChartArea.DisplayLimits =
                ps("DisplayLimits").Value
            ChartArea.Visible =
                ps("Visible").Value

            ' Reached only if every assignment above succeeded.
            ChartArea.Save()

        Catch ex As Exception

            ' The full exception text is shown and not rethrown, so the caller cannot tell that
            ' the save failed.
            MsgBox(ex.ToString)

        End Try

    End Sub

End Class
