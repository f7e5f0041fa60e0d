Partial Class FormData
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents RadDock As Telerik.WinControls.UI.Docking.RadDock
    Private WithEvents DGWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents DetailWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents PropertyGridValues As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents RadGrid As Telerik.WinControls.UI.RadGridView
    Private WithEvents EditorWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ToolTabStrip1 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Private WithEvents ColumnWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents ImageWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ToolTabStrip3 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents ToolTabStrip5 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents ToolTabStrip4 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents RadTextBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ToolTabStrip6 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents ToolTabStrip7 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents ToolTabStrip8 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Private WithEvents ToolWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ToolTabStrip9 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents DocumentContainer As Telerik.WinControls.UI.Docking.DocumentContainer
    Friend WithEvents ToolTabStrip2 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents radPrintDocument As Telerik.WinControls.UI.RadPrintDocument
    Friend WithEvents RadGridMeta As Telerik.WinControls.UI.RadGridView
    Friend WithEvents ToolTabStrip10 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents ToolTabStrip12 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents FormDataMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyAppendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LayoutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DrawToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
End Class
