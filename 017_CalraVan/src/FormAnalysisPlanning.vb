' Defines the designer-managed half of a Telerik form class: it declares the form's controls
' (numbered Planned and WaterSounding check boxes, action buttons and a checked drop-down list),
' along with fields for the database handle, the point data set and the current project, point,
' intake and planning year. It also overrides Dispose, so that the designer's component container
' is released before the base form cleans up.
Imports MetaDataUtilities2
Imports PointUtilities

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FormAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets these controls' events be bound to handlers through Handles clauses;
    ''' reassigning a field moves that binding to the new control.
    ''' </summary>
    Friend WithEvents Planned08 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Planned09 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Planned10 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Planned11 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Planned12 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents bCopyFromPreviousYear As Telerik.WinControls.UI.RadButton
    Friend WithEvents bClearItem As Telerik.WinControls.UI.RadButton
    Friend WithEvents bCopyPointToAll As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' Twelve WaterSounding check boxes, numbered 01 to 12, share the single LblWaterSounding01
    ''' label.
    ''' </summary>
    Friend WithEvents WaterSounding01 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblWaterSounding01 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents WaterSounding02 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents WaterSounding03 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents WaterSounding04 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents WaterSounding05 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents WaterSounding06 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents WaterSounding07 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents WaterSounding08 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents WaterSounding09 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents WaterSounding10 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents WaterSounding11 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents WaterSounding12 As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents bDeleteAllItems As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDeleteItem As Telerik.WinControls.UI.RadButton
    Friend WithEvents bImportAmberValues As Telerik.WinControls.UI.RadButton
    Friend WithEvents bInitializeAmberValues As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' A checked drop-down list allows several entries to be ticked at once, unlike the
    ''' single-state check boxes above.
    ''' </summary>
    Friend WithEvents PlannedGroups11 As Telerik.WinControls.UI.RadCheckedDropDownList
    Friend WithEvents bImportFromPoint As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateAll As Telerik.WinControls.UI.RadButton

    ''' <summary>
    ''' Public fields can be set by whatever creates the form before it is shown; the Dim fields
    ''' below are private to the class.
    ''' </summary>
    Public FormData As FormData
    Dim DB As MetaDataUtilities2.DB

    Dim ConnectData As String

    Dim PointDataSet As PointUtilities.PointDataSet

    Public ProjectId As Guid
    Public PlanningYear As Integer

    Public AnalysisPlanningYear As PointUtilities.AnalysisPlanningYear
    Public PL As PointUtilities.ProjectList
    Public Project As PointUtilities.Project
    Public Point As PointUtilities.Point
    Public PointId As Guid

    Public Intake As PointUtilities.Intake

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone; the Finally block still runs the base Dispose if components.Dispose
            ' throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
