<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormImportExport
    Inherits Telerik.WinControls.UI.RadForm

    'Formen overskriver Dispose for at rense komponentlisten.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Krævet af Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents RadDock As Telerik.WinControls.UI.Docking.RadDock
    Friend WithEvents ToolTabStrip4 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents ToolTabStrip3 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTabStrip2 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents DocumentContainer1 As Telerik.WinControls.UI.Docking.DocumentContainer
    Friend WithEvents RadGridOutput As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadGridInput As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RadSplitContainer1 As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents PropertyGrid As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents ToolTabStrip1 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents WebBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents lTo As Label
    Friend WithEvents lFrom As Label
    Friend WithEvents bFindDB2 As Button
    Friend WithEvents bFindDB1 As Button
    Friend WithEvents lDBName As Label
    Friend WithEvents lDBType As Label
    Friend WithEvents lParameters As Label
    Friend WithEvents ImportTreeViewContextMenu As Telerik.WinControls.UI.RadContextMenu
    Friend WithEvents ImportTreeAddItemMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportTreeCopyItemMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportTreeDeleteItemMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents SeparatorItem1 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents ImportTreeRefreshMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents bExecute As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents ImportContextMenu As Telerik.WinControls.UI.RadContextMenu
    Friend WithEvents ImportViewContextMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportStandardViewMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportDesignViewMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportDataMapperMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportLoadColumnsMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportDeleteColumnMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportUpdateColumnsMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportRefreshMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportRefreshAllMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportRefreshDefinitionMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportSelectMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportSelectAllMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportDeselectAllMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportSelectMarkedMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportDeselectMarkedMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ImportExecuteMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadContextMenuManager1 As Telerik.WinControls.UI.RadContextMenuManager
    Friend WithEvents RadMenuSeparatorItem1 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents DBType1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBName2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBName1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBType2 As Telerik.WinControls.UI.RadDropDownList
End Class
