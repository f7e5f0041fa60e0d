' Designer-side declarations for a Telerik RadForm that holds a docking layout, several grids, a
' property grid, a rich text editor, file dialogs and a context menu, plus public fields for the
' form's working state. Dispose releases the designer's component container before handing off to
' the base form.
Imports MetaDataUtilities2
Imports ReportUtilities2
Imports SystemUtilities2

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FormReport
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the container throws.
        Try
            ' The container is released only on explicit disposal (disposing True), and only when
            ' it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs on every path, so the base RadForm always releases its own resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles on these fields bind to the controls' events.
    ''' </summary>
    Friend WithEvents RadDock As Telerik.WinControls.UI.Docking.RadDock
    Friend WithEvents DocumentContainer1 As Telerik.WinControls.UI.Docking.DocumentContainer
    Friend WithEvents ToolTabStrip3 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents ToolTabStrip1 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents ToolTabStrip4 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents PropertyGrid As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents RadSplitContainer1 As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents ToolTabStrip2 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents RadGridData As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadGridColumns As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadRichTextEditor As Telerik.WinControls.UI.RadRichTextEditor
    Friend WithEvents lParameters As System.Windows.Forms.Label
    Friend WithEvents DBName As System.Windows.Forms.ComboBox
    Friend WithEvents lFilename As System.Windows.Forms.Label
    Friend WithEvents lDBName As System.Windows.Forms.Label
    Friend WithEvents bFind As System.Windows.Forms.Button
    Friend WithEvents Filename As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents RadGridPageSizes As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadGridStyles As Telerik.WinControls.UI.RadGridView
    Friend WithEvents ReportTreeContextMenu As Telerik.WinControls.UI.RadContextMenu
    Friend WithEvents ReportTreeAddItemMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ReportTreeCopyItemMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ReportTreeDeleteItemMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents SeparatorItem1 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents ReportTreeRefreshMenuItem As Telerik.WinControls.UI.RadMenuItem

    ''' <summary>
    ''' Dim at class level makes this field Private, unlike the Public fields below it.
    ''' </summary>
    Dim Sys As sysDefinition
    Public DB As DB
    Public ConnectData As String
    Public xxxFilename As String
    Public Report As Report
    Public FormParameters As FormParameters
    Public MetaDB As metaDB
    Public DRow As DataRow
    ''' <summary>
    ''' Private Integer, so it starts at zero until other code in the class updates it.
    ''' </summary>
    Private GridGroupsExpandedCount As Integer
End Class
