Partial Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents RadDock As Telerik.WinControls.UI.Docking.RadDock
    Private WithEvents DocumentTreeWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents DocumentTreeView As Telerik.WinControls.UI.RadTreeView
    Private WithEvents DrawingWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ToolTabStrip4 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Private WithEvents DetailWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents PropertyGrid As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents ToolTabStrip2 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents ToolTabStrip3 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents DocumentContainer1 As Telerik.WinControls.UI.Docking.DocumentContainer
    Private WithEvents LegendWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Public WithEvents PDraw As System.Windows.Forms.PictureBox


    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ContextMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintPreviewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents DesignTreeWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents DesignTreeView As Telerik.WinControls.UI.RadTreeView
    Private WithEvents EditorWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Public WithEvents RadTextBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents RadSplitContainer1 As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents ToolTabStrip1 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Private WithEvents DataWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents RadGridData As Telerik.WinControls.UI.RadGridView
    Private WithEvents ParameterWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents StandardViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesignToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
