' Writes property-grid values back into a chart page-size object, picks custom item elements for
' the grid, and blocks in-place editing of selected items. The two grid handlers test the same
' list of item names. Those SQL and mask items get custom element types when they are created, and
' the grid's own editor is cancelled for them when their description is "CancelEdit". Option
' Compare Text makes every one of those name comparisons case-insensitive.
Option Compare Text


Imports Telerik.Data.Core.Fields
Imports Telerik.Examples.WinControls.Common
Imports Telerik.Examples.WinControls.Editors.CustomEditingControls.PropertyGridCustomControls
Imports Telerik.Reporting
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.ElementTree
Imports Telerik.WinControls.NativeControls.Cursors
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI.Export
Imports Telerik.WinControls.UI.PropertyGridEditors
Imports Telerik.WinForms.Documents.Common.FormatProviders.Pdf.Streaming.Tokens
Imports DBUtilities
Imports ReportUtilities2.HTMLEditor
Imports ChartUtilities2
Imports ChartUtilities2.Chart
Imports System.ComponentModel
Imports Telerik.Charting
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.UI.Localization

Partial Public Class FormChart
    Inherits Telerik.WinControls.UI.RadForm

    'Property Grid

    Private Sub GetChartPageSizePropertyStore(ps As RadPropertyStore, ChartPageSize As ChartPageSize)
        Dim xx As String = ""
        Try
            ' Each value is read by key from the store. A missing key or an incompatible value
            ' throws, the message box shows the error, and Save is skipped.
            ChartPageSize.PageSizeId = ps("PageSizeId").Value
            ChartPageSize.PageSize = ps("PageSize").Value
            ChartPageSize.PageWidth = ps("PageWidth").Value
            ChartPageSize.PageHeight = ps("PageHeight").Value
            ChartPageSize.Margin = ps("Margin").Value
            ChartPageSize.MarginChart = ps("MarginChart").Value
            ChartPageSize.DisplayLogo = ps("DisplayLogo").Value
            ChartPageSize.LogoAnchor = ps("LogoAnchor").Value
            ChartPageSize.LogoX = ps("LogoX").Value
            ChartPageSize.LogoY = ps("LogoY").Value
            ChartPageSize.LogoAngle = ps("LogoAngle").Value
            ChartPageSize.LogoWidth = ps("LogoWidth").Value
            ChartPageSize.LogoHeight = ps("LogoHeight").Value
            ' Save runs only after all thirteen properties have been assigned, so a failed read
            ' never persists a partly updated page size.
            ChartPageSize.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub PropertyGrid_CreateItemElement(sender As Object, e As CreatePropertyGridItemElementEventArgs) Handles PropertyGrid.CreateItemElement
        Try
            If e.Item.Name = "SQL" Then
                e.ItemElementType = GetType(PropertyGridItemElementSQL)
                ' The SQL element receives the form itself through the item's Tag.
                e.Item.Tag = Me
            ElseIf e.Item.Name = "BreakMaskA" Or e.Item.Name = "BreakMaskB" _
                Or e.Item.Name = "CategoryMask" _
                Or e.Item.Name = "LabelMask" _
                Or e.Item.Name = "LegendAMask" Or e.Item.Name = "LegendBMask" Or e.Item.Name = "CategoryLegendMask" Or e.Item.Name = "ColumnsList" _
                Or e.Item.Name = "LowerLimitLabelMask" Or e.Item.Name = "UpperLimitLabelMask" Then
                e.ItemElementType = GetType(PropertyGridItemElementMaskSelector)
                ' Mask elements receive the tag of the selected tree node. With no node selected
                ' this throws, the empty Catch swallows it, and the default element stays.
                e.Item.Tag = ChartTreeView.SelectedNode.Tag
            ElseIf e.Item.GetType() Is GetType(PropertyGridItem) Then
                Dim pgt As PropertyGridItem = TryCast(e.Item, PropertyGridItem)
                Select Case pgt.PropertyType.Name
                    ' Boolean items keep the grid's default element.
                    Case "Boolean"
                    Case Else
                        e.ItemElementType = GetType(StandardItem)
                End Select
            Else
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PropertyGrid_Editing(sender As Object, e As PropertyGridItemEditingEventArgs) Handles PropertyGrid.Editing
        ' Items whose description is not "CancelEdit" edit normally. For matching SQL and mask
        ' items the edit is cancelled, leaving them to their custom elements.
        If e.Item.Description = "CancelEdit" Then
            If e.Item.Name = "SQL" Then
                e.Cancel = True
            ElseIf e.Item.Name = "BreakMaskA" Or e.Item.Name = "BreakMaskB" _
                Or e.Item.Name = "CategoryMask" _
                Or e.Item.Name = "LabelMask" _
                Or e.Item.Name = "LegendAMask" Or e.Item.Name = "LegendBMask" Or e.Item.Name = "CategoryLegendMask" Or e.Item.Name = "ColumnsList" _
                Or e.Item.Name = "LowerLimitLabelMask" Or e.Item.Name = "UpperLimitLabelMask" Then
                e.Cancel = True
            End If
        End If
    End Sub

End Class
