Partial Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PrintDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents SinglePageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MultiPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshDataToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TreeViewContextMenu As Telerik.WinControls.UI.RadContextMenu
    Friend WithEvents DesignTreeAddItemMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents DesignTreeCopyItemMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents DesignTreeDeleteItemMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents SeparatorItem1 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents DesignTreeRefreshMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ExportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SVGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PdfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PngToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NavigateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FirstPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreviousPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LastPageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomAreaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomInToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FitListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FitWidthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FitHeightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents DocumentSearchBox As Telerik.WinControls.UI.RadTextBox
    Private WithEvents DesignSearchBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents TexturesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CadBlocksToolStripMenuItem As ToolStripMenuItem

    Public Event MyEvent As MyEventEventHandler
End Class
