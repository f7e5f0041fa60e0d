' Tracks unsaved edits on the slot 09 to 12 planning controls and saves them before the user moves
' to another point or intake. Each change handler sets IsDirty only when bLoading is False, so
' values pushed into controls during a load don't count as edits. The two SelectedIndexChanging
' handlers then read IsDirty and call bSavePoint_Click before the selection moves.
Imports System.Data.SqlClient
Imports DBUtilities
Imports CalraVan.Database
Imports ImportUtilities2
Imports LogUtilities
Imports MarkerUtilities
Imports PivotUtilities.PivotClass
Imports PointUtilities
Imports SQLUtilities
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports ReportUtilities2
Imports TelerikExport

Partial Public Class FormAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

#Region "PlanningGroups"

    ''' <summary>
    ''' Like the other PlannedParameters handlers here, this has no Handles clause, so it runs only
    ''' if it is wired up with AddHandler.
    ''' </summary>
    Private Sub PlannedParameters09_SelectedValueChanged(sender As Object, e As EventArgs)
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub WaterSounding09_CheckStateChanged(sender As Object, e As EventArgs) Handles WaterSounding09.CheckStateChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub PlannedGroups10_SelectedValueChanged(sender As Object, e As EventArgs) Handles PlannedGroups10.SelectedValueChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub PlannedParameters10_SelectedValueChanged(sender As Object, e As EventArgs)
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub WaterSounding10_CheckStateChanged(sender As Object, e As EventArgs) Handles WaterSounding10.CheckStateChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub PlannedGroups11_SelectedValueChanged(sender As Object, e As EventArgs) Handles PlannedGroups11.SelectedValueChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub PlannedParameters11_SelectedValueChanged(sender As Object, e As EventArgs)
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub WaterSounding11_CheckStateChanged(sender As Object, e As EventArgs) Handles WaterSounding11.CheckStateChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub PlannedGroups12_SelectedValueChanged(sender As Object, e As EventArgs) Handles PlannedGroups12.SelectedValueChanged
        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub PlannedParameters12_SelectedValueChanged(sender As Object, e As EventArgs)

        If bLoading = False Then IsDirty = True
    End Sub

    Private Sub WaterSounding12_CheckStateChanged(sender As Object, e As EventArgs) Handles WaterSounding12.CheckStateChanged
        If bLoading = False Then IsDirty = True
    End Sub

    ''' <summary>
    ''' Fires before the index changes, so the save here stores the record that is still selected,
    ''' not the one being moved to.
    ''' </summary>
    Private Sub PointList_SelectedIndexChanging(sender As Object, e As PositionChangingCancelEventArgs) Handles PointList.SelectedIndexChanging
        If bLoading = False Then
            If IsDirty = True Then
                ' Passes Nothing for sender and e, so bSavePoint_Click must not depend on either,
                ' and this handler leaves e.Cancel unset.
                bSavePoint_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same save-before-move rule as PointList, applied when the intake selection changes.
    ''' </summary>
    Private Sub IntakeList_SelectedIndexChanging(sender As Object, e As PositionChangingCancelEventArgs) Handles IntakeList.SelectedIndexChanging
        If bLoading = False Then
            If IsDirty = True Then
                bSavePoint_Click(Nothing, Nothing)
            End If
        End If
    End Sub

#End Region 'PlanningGroups

End Class
