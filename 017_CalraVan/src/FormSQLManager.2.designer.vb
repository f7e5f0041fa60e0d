Partial Public Class FormSQLManager
Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents RadDock As Telerik.WinControls.UI.Docking.RadDock
    Friend WithEvents DocumentContainer As Telerik.WinControls.UI.Docking.DocumentContainer

    Private WithEvents DatabaseTreeWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ToolTabStrip2 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Private WithEvents SQLWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents MessageWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ToolTabStrip3 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents RadSplitContainer1 As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents ToolTabStrip1 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Public WithEvents SQLTextBox As Telerik.WinControls.UI.RadTextBox
    Public WithEvents MessageTextBox As Telerik.WinControls.UI.RadTextBox

    Private WithEvents DatabaseTreeView As Telerik.WinControls.UI.RadTreeView
    Private WithEvents SQLGridWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents SQLGrid As Telerik.WinControls.UI.RadGridView
    Friend WithEvents PropertyGrid As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents ToolTabStrip4 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Private WithEvents JoinWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents splitPanel1_Renamed As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents JoinPropertyGrid As Telerik.WinControls.UI.RadPropertyGrid
    Private WithEvents Splitter2 As Telerik.WinControls.UI.RadSplitContainer
    Private WithEvents RadSplitContainer2 As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents SplitPanel2 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents SplitPanel1 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents splitPanel2_Renamed As Telerik.WinControls.UI.SplitPanel
    Private WithEvents JoinTreeView As Telerik.WinControls.UI.RadTreeView
    Private WithEvents TableWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents TableGrid As Telerik.WinControls.UI.RadGridView
    Private WithEvents ConstraintsWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ConstraintsGrid As Telerik.WinControls.UI.RadGridView
    Private WithEvents SearchBox As Telerik.WinControls.UI.RadTextBox
    Private WithEvents ParameterWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ContextMenuTable As Telerik.WinControls.UI.RadContextMenu
    Friend WithEvents ReloadTableItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuSeparatorItem1 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents SQLScriptTableItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents CREATETableItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ALTERTableItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents DROPTableItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ContextMenuView As Telerik.WinControls.UI.RadContextMenu
    Friend WithEvents NewViewItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents EditViewItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents UpdateViewItem As Telerik.WinControls.UI.RadMenuItem
End Class
