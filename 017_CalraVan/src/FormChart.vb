' Partial RadForm class whose Dispose releases the designer's component container before the base
' form, and whose public fields carry the connection, metadata, chart, tree-node and row context
' for a chart form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormChart
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Only a managed dispose touches the container, and the Nothing check covers a form
            ' whose designer created no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally, the base dispose still runs if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' None of these public fields has an initializer, so each stays Nothing until assigned.
    ''' </summary>
    Public Sys As SystemUtilities2.sysDefinition
    Public ConnectData As String
    Public DB As MetaDataUtilities2.DB
    Public MetaDB As MetaDataUtilities2.metaDB
    Public MetaFormRelation As MetaDataUtilities2.metaFormRelation
    Public TNode As Telerik.WinControls.UI.RadTreeNode

    Public ChartId As Guid
    Public Chart As ChartUtilities2.Chart
    Public CurrentChartArea As ChartUtilities2.ChartArea
    Public CurrentChartSeries As ChartUtilities2.ChartSeries
    Public Setup As String

    Public FormPage As FormPage3
    Public FormParameters As FormParameters

    Public ParentRow As DataRow
    Public DRow As DataRow

    ''' <summary>
    ''' Starts at zero, like any uninitialized Integer field.
    ''' </summary>
    Private GridGroupsExpandedCount As Integer

    Private CurrentObject As Object
    Private Image As System.Drawing.Image
End Class
