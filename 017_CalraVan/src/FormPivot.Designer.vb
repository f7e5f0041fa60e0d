<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPivot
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPivot))
        Dim RadPrintWatermark2 As Telerik.WinControls.UI.RadPrintWatermark = New Telerik.WinControls.UI.RadPrintWatermark()
        Me.RadDock = New Telerik.WinControls.UI.Docking.RadDock()
        Me.PivotWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadPivot = New Telerik.WinControls.UI.RadPivotGrid()
        Me.FormPivotMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefreshDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.LayoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FastLayoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorLayoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PdfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTabStrip1 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ToolTabStrip9 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.DetailWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadPivotFieldList = New Telerik.WinControls.UI.RadPivotFieldList()
        Me.DocumentContainer1 = New Telerik.WinControls.UI.Docking.DocumentContainer()
        Me.radPrintDocument = New Telerik.WinControls.UI.RadPrintDocument()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadDock.SuspendLayout()
        Me.PivotWindow.SuspendLayout()
        CType(Me.RadPivot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FormPivotMenuStrip.SuspendLayout()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip1.SuspendLayout()
        CType(Me.ToolTabStrip9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip9.SuspendLayout()
        Me.DetailWindow.SuspendLayout()
        CType(Me.DocumentContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadDock
        '
        Me.RadDock.ActiveWindow = Me.PivotWindow
        Me.RadDock.Controls.Add(Me.ToolTabStrip1)
        Me.RadDock.Controls.Add(Me.ToolTabStrip9)
        Me.RadDock.Controls.Add(Me.DocumentContainer1)
        Me.RadDock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadDock.IsCleanUpTarget = True
        Me.RadDock.Location = New System.Drawing.Point(0, 0)
        Me.RadDock.MainDocumentContainer = Me.DocumentContainer1
        Me.RadDock.MainDocumentContainerVisible = False
        Me.RadDock.Name = "RadDock"
        '
        '
        '
        Me.RadDock.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadDock.Size = New System.Drawing.Size(699, 494)
        Me.RadDock.TabIndex = 9
        Me.RadDock.TabStop = False
        '
        'PivotWindow
        '
        Me.PivotWindow.BackColor = System.Drawing.Color.LightGray
        Me.PivotWindow.Caption = Nothing
        Me.PivotWindow.Controls.Add(Me.RadPivot)
        Me.PivotWindow.DefaultFloatingSize = New System.Drawing.Size(800, 400)
        Me.PivotWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PivotWindow.Location = New System.Drawing.Point(1, 2)
        Me.PivotWindow.Margin = New System.Windows.Forms.Padding(0)
        Me.PivotWindow.Name = "PivotWindow"
        Me.PivotWindow.PreviousDockState = CType(0, Telerik.WinControls.UI.Docking.DockState)
        Me.PivotWindow.Size = New System.Drawing.Size(435, 480)
        Me.PivotWindow.Text = "DG"
        Me.PivotWindow.ToolCaptionButtons = CType(0, Telerik.WinControls.UI.Docking.ToolStripCaptionButtons)
        '
        'RadPivot
        '
        Me.RadPivot.ContextMenuStrip = Me.FormPivotMenuStrip
        Me.RadPivot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPivot.Location = New System.Drawing.Point(0, 0)
        Me.RadPivot.Name = "RadPivot"
        Me.RadPivot.Size = New System.Drawing.Size(435, 480)
        Me.RadPivot.TabIndex = 0
        Me.RadPivot.Text = "RadPivot"
        '
        'FormPivotMenuStrip
        '
        Me.FormPivotMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SearchToolStripMenuItem, Me.ToolStripSeparator4, Me.RefreshDataToolStripMenuItem, Me.ToolStripSeparator1, Me.LayoutToolStripMenuItem, Me.ToolStripSeparator8, Me.ExportToolStripMenuItem, Me.ToolStripSeparator7, Me.PrintToolStripMenuItem})
        Me.FormPivotMenuStrip.Name = "FormDataMenuStrip"
        Me.FormPivotMenuStrip.Size = New System.Drawing.Size(141, 138)
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Image = CType(resources.GetObject("SearchToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.SearchToolStripMenuItem.Text = "Search"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(137, 6)
        '
        'RefreshDataToolStripMenuItem
        '
        Me.RefreshDataToolStripMenuItem.Image = CType(resources.GetObject("RefreshDataToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RefreshDataToolStripMenuItem.Name = "RefreshDataToolStripMenuItem"
        Me.RefreshDataToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.RefreshDataToolStripMenuItem.Text = "Refresh Data"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(137, 6)
        '
        'LayoutToolStripMenuItem
        '
        Me.LayoutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FastLayoutToolStripMenuItem, Me.ColorLayoutToolStripMenuItem})
        Me.LayoutToolStripMenuItem.Name = "LayoutToolStripMenuItem"
        Me.LayoutToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.LayoutToolStripMenuItem.Text = "Layout"
        '
        'FastLayoutToolStripMenuItem
        '
        Me.FastLayoutToolStripMenuItem.Name = "FastLayoutToolStripMenuItem"
        Me.FastLayoutToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.FastLayoutToolStripMenuItem.Text = "Fast Layout"
        '
        'ColorLayoutToolStripMenuItem
        '
        Me.ColorLayoutToolStripMenuItem.Name = "ColorLayoutToolStripMenuItem"
        Me.ColorLayoutToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.ColorLayoutToolStripMenuItem.Text = "Color Layout"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(137, 6)
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExcelToolStripMenuItem, Me.PdfToolStripMenuItem})
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.ExportToolStripMenuItem.Text = "Export"
        '
        'ExcelToolStripMenuItem
        '
        Me.ExcelToolStripMenuItem.Image = CType(resources.GetObject("ExcelToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExcelToolStripMenuItem.Name = "ExcelToolStripMenuItem"
        Me.ExcelToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.ExcelToolStripMenuItem.Text = "Excel"
        '
        'PdfToolStripMenuItem
        '
        Me.PdfToolStripMenuItem.Image = CType(resources.GetObject("PdfToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PdfToolStripMenuItem.Name = "PdfToolStripMenuItem"
        Me.PdfToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.PdfToolStripMenuItem.Text = "Pdf"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(137, 6)
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintToolStripMenuItem1, Me.PrintPreviewToolStripMenuItem, Me.PrintSettingsToolStripMenuItem})
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'PrintToolStripMenuItem1
        '
        Me.PrintToolStripMenuItem1.Image = CType(resources.GetObject("PrintToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItem1.Name = "PrintToolStripMenuItem1"
        Me.PrintToolStripMenuItem1.Size = New System.Drawing.Size(144, 22)
        Me.PrintToolStripMenuItem1.Text = "Print"
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Image = CType(resources.GetObject("PrintPreviewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.PrintPreviewToolStripMenuItem.Text = "Print Preview"
        '
        'PrintSettingsToolStripMenuItem
        '
        Me.PrintSettingsToolStripMenuItem.Image = CType(resources.GetObject("PrintSettingsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintSettingsToolStripMenuItem.Name = "PrintSettingsToolStripMenuItem"
        Me.PrintSettingsToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.PrintSettingsToolStripMenuItem.Text = "Print Settings"
        '
        'ToolTabStrip1
        '
        Me.ToolTabStrip1.BackColor = System.Drawing.Color.Transparent
        Me.ToolTabStrip1.CanUpdateChildIndex = True
        Me.ToolTabStrip1.CaptionVisible = False
        Me.ToolTabStrip1.Controls.Add(Me.PivotWindow)
        Me.ToolTabStrip1.Location = New System.Drawing.Point(5, 5)
        Me.ToolTabStrip1.Name = "ToolTabStrip1"
        '
        '
        '
        Me.ToolTabStrip1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip1.SelectedIndex = 0
        Me.ToolTabStrip1.Size = New System.Drawing.Size(437, 484)
        Me.ToolTabStrip1.SizeInfo.AbsoluteSize = New System.Drawing.Size(516, 200)
        Me.ToolTabStrip1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.1374269!, 0.0!)
        Me.ToolTabStrip1.SizeInfo.SplitterCorrection = New System.Drawing.Size(493, 0)
        Me.ToolTabStrip1.TabIndex = 15
        Me.ToolTabStrip1.TabStop = False
        Me.ToolTabStrip1.TabStripVisible = False
        '
        'ToolTabStrip9
        '
        Me.ToolTabStrip9.AllowDrop = True
        Me.ToolTabStrip9.AutoHidePosition = Telerik.WinControls.UI.Docking.AutoHidePosition.Right
        Me.ToolTabStrip9.CanUpdateChildIndex = True
        Me.ToolTabStrip9.Controls.Add(Me.DetailWindow)
        Me.ToolTabStrip9.Location = New System.Drawing.Point(446, 5)
        Me.ToolTabStrip9.Name = "ToolTabStrip9"
        '
        '
        '
        Me.ToolTabStrip9.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip9.SelectedIndex = 0
        Me.ToolTabStrip9.Size = New System.Drawing.Size(248, 484)
        Me.ToolTabStrip9.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1374269!, 0.2707424!)
        Me.ToolTabStrip9.SizeInfo.SplitterCorrection = New System.Drawing.Size(40, 131)
        Me.ToolTabStrip9.TabIndex = 14
        Me.ToolTabStrip9.TabStop = False
        '
        'DetailWindow
        '
        Me.DetailWindow.Caption = ""
        Me.DetailWindow.Controls.Add(Me.RadPivotFieldList)
        Me.DetailWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailWindow.Location = New System.Drawing.Point(1, 24)
        Me.DetailWindow.Name = "DetailWindow"
        Me.DetailWindow.PreviousDockState = CType(0, Telerik.WinControls.UI.Docking.DockState)
        Me.DetailWindow.Size = New System.Drawing.Size(246, 458)
        Me.DetailWindow.Text = "Details"
        Me.DetailWindow.ToolCaptionButtons = CType(4, Telerik.WinControls.UI.Docking.ToolStripCaptionButtons)
        '
        'RadPivotFieldList
        '
        Me.RadPivotFieldList.AssociatedPivotGrid = Me.RadPivot
        Me.RadPivotFieldList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPivotFieldList.Location = New System.Drawing.Point(0, 0)
        Me.RadPivotFieldList.MinimumSize = New System.Drawing.Size(225, 305)
        Me.RadPivotFieldList.Name = "RadPivotFieldList"
        Me.RadPivotFieldList.Size = New System.Drawing.Size(246, 458)
        Me.RadPivotFieldList.TabIndex = 2
        '
        'DocumentContainer1
        '
        Me.DocumentContainer1.Collapsed = True
        Me.DocumentContainer1.Name = "DocumentContainer1"
        '
        '
        '
        Me.DocumentContainer1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.DocumentContainer1.SizeInfo.SizeMode = Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Fill
        Me.DocumentContainer1.TabIndex = 16
        '
        'radPrintDocument
        '
        Me.radPrintDocument.FooterFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radPrintDocument.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        RadPrintWatermark2.Pages = Nothing
        RadPrintWatermark2.Text = Nothing
        Me.radPrintDocument.Watermark = RadPrintWatermark2
        '
        'FormPivot
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(699, 494)
        Me.Controls.Add(Me.RadDock)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormPivot"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormPivot"
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadDock.ResumeLayout(False)
        Me.PivotWindow.ResumeLayout(False)
        CType(Me.RadPivot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FormPivotMenuStrip.ResumeLayout(False)
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip1.ResumeLayout(False)
        CType(Me.ToolTabStrip9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip9.ResumeLayout(False)
        Me.DetailWindow.ResumeLayout(False)
        CType(Me.DocumentContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RadDock As Telerik.WinControls.UI.Docking.RadDock
    Friend WithEvents DocumentContainer1 As Telerik.WinControls.UI.Docking.DocumentContainer
    Private WithEvents DetailWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents RadPivotFieldList As Telerik.WinControls.UI.RadPivotFieldList
    Friend WithEvents ToolTabStrip1 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Private WithEvents PivotWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents RadPivot As Telerik.WinControls.UI.RadPivotGrid
    Friend WithEvents ToolTabStrip9 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents radPrintDocument As Telerik.WinControls.UI.RadPrintDocument
    Friend WithEvents SaveFileDialog As SaveFileDialog
    Friend WithEvents FormPivotMenuStrip As ContextMenuStrip
    Friend WithEvents SearchToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents RefreshDataToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents ExportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExcelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PdfToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents PrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents PrintPreviewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintSettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents LayoutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FastLayoutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ColorLayoutToolStripMenuItem As ToolStripMenuItem
End Class
