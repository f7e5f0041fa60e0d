<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMBuilder
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents RadDock As Telerik.WinControls.UI.Docking.RadDock
    Friend WithEvents RadGridData As Telerik.WinControls.UI.RadGridView
    Friend WithEvents ToolTabStrip4 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents ToolTabStrip2 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents RadSplitContainer1 As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents ToolTabStrip3 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents PropertyGrid As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents ToolTabStrip1 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents DocumentContainer2 As Telerik.WinControls.UI.Docking.DocumentContainer
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents MaterialWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ListView As Telerik.WinControls.UI.RadListView
    Friend WithEvents ToolTabStrip6 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents LayerSearchBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DesignSearchBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DesignTreeViewContextMenu As Telerik.WinControls.UI.RadContextMenu
    Friend WithEvents DesignTreeAddItemMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents DesignTreeCopyItemMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents DesignTreeDeleteItemMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents SeparatorItem1 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents DesignTreeLoadItemMenuItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ModelMenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ModelViewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataViewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesignViewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZoomMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomWindowMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomInMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomSelectedMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InfoMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RotateMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CenterMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ProjectionMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenderMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerspectiveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParallelMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenderedMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FlatMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Rotate30MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewportLayout1 As MBuilderUtilities.xModel

End Class
