Partial Class FormImportExport
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents ImportTreeWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents ImportTreeView As Telerik.WinControls.UI.RadTreeView
    Private WithEvents InWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents DataMapperWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents OutWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents ParameterWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents StatusWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents EditorWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents DetailWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents LogWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Public WithEvents RadTextBox As Telerik.WinControls.UI.RadTextBox
    Public WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Public WithEvents RadGridDataMapper As Telerik.WinControls.UI.RadGridView
    Public WithEvents RadGridStatus As Telerik.WinControls.UI.RadGridView
End Class
