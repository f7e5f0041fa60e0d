' Shows a point's planned analysis groups and water sounding for one intake and month by ticking
' the items of that month's check list. GetAnalysisGroups in the other part of the form does the
' reverse, using the same match on intake and planned date.
Imports PointUtilities
Imports Telerik.WinControls.UI

Partial Public Class FormAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

    '------------------------------------------------------------------------------------------------------------
    'Put the point's planned analysis groups and water sounding for one intake and month into a month's controls
    '------------------------------------------------------------------------------------------------------------

    Private Sub PutAnalysisGroups(Point As PointUtilities.Point, IntakeNo As Integer, PlannedDate As Date, Items As IEnumerable, ByRef WaterSounding As Boolean)

        Try

            Dim AnalysisPlanning As AnalysisPlanning = Nothing
            ' The match needs both the intake number and the exact planned date. With no point or
            ' no match, every item is unticked and WaterSounding becomes False, so ticks from the
            ' point shown before never remain.
            If Not IsNothing(Point) Then AnalysisPlanning = Point.AnalysisPlannings.Find(Function(AP) AP.IntakeNo = IntakeNo AndAlso AP.PlannedDate = PlannedDate)

            For Each Item As RadCheckedListDataItem In Items
                ' Item.Value holds the group id; Equals compares the boxed value with the group's
                ' Guid by value.
                Item.Checked = Not IsNothing(AnalysisPlanning) AndAlso AnalysisPlanning.AnalysisPlanningGroups.Exists(Function(G) G.GroupId.Equals(Item.Value))
            Next

            WaterSounding = Not IsNothing(AnalysisPlanning) AndAlso AnalysisPlanning.WaterSoundingPlanned

        Catch ex As Exception

        End Try

    End Sub

End Class
