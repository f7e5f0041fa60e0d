Partial Class FormDraw
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormDraw))
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Me.RadDock = New Telerik.WinControls.UI.Docking.RadDock()
        Me.DesignTreeWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.DesignSearchBox = New Telerik.WinControls.UI.RadTextBox()
        Me.DesignTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.TreeViewContextMenu = New Telerik.WinControls.UI.RadContextMenu(Me.components)
        Me.DesignTreeAddItemMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.DesignTreeCopyItemMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.DesignTreeDeleteItemMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.SeparatorItem1 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.DesignTreeRefreshMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolTabStrip4 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.DocumentTreeWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.DocumentSearchBox = New Telerik.WinControls.UI.RadTextBox()
        Me.DocumentTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.ToolTabStrip2 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.DrawingWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.PDraw = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.StandardViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesignToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.SinglePageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MultiPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.NavigateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirstPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PreviousPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LastPageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomAreaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.FitListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FitWidthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FitHeightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.InfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PdfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CadBlocksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SVGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PngToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.TexturesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadGridData = New Telerik.WinControls.UI.RadGridView()
        Me.LegendWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ParameterWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadSplitContainer1 = New Telerik.WinControls.UI.RadSplitContainer()
        Me.ToolTabStrip3 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.DetailWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.PropertyGrid = New Telerik.WinControls.UI.RadPropertyGrid()
        Me.ToolTabStrip1 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.EditorWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.DocumentContainer1 = New Telerik.WinControls.UI.Docking.DocumentContainer()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument()
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadDock.SuspendLayout()
        Me.DesignTreeWindow.SuspendLayout()
        CType(Me.DesignSearchBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DesignTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip4.SuspendLayout()
        Me.DocumentTreeWindow.SuspendLayout()
        CType(Me.DocumentSearchBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip2.SuspendLayout()
        Me.DrawingWindow.SuspendLayout()
        CType(Me.PDraw, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip.SuspendLayout()
        Me.DataWindow.SuspendLayout()
        CType(Me.RadGridData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridData.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadSplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadSplitContainer1.SuspendLayout()
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip3.SuspendLayout()
        Me.DetailWindow.SuspendLayout()
        CType(Me.PropertyGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip1.SuspendLayout()
        Me.EditorWindow.SuspendLayout()
        CType(Me.RadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadDock
        '
        Me.RadDock.ActiveWindow = Me.DrawingWindow
        Me.RadDock.Controls.Add(Me.ToolTabStrip4)
        Me.RadDock.Controls.Add(Me.ToolTabStrip2)
        Me.RadDock.Controls.Add(Me.RadSplitContainer1)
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
        Me.RadDock.Size = New System.Drawing.Size(888, 567)
        Me.RadDock.TabIndex = 0
        Me.RadDock.TabStop = False
        '
        'DesignTreeWindow
        '
        Me.DesignTreeWindow.Caption = Nothing
        Me.DesignTreeWindow.Controls.Add(Me.DesignSearchBox)
        Me.DesignTreeWindow.Controls.Add(Me.DesignTreeView)
        Me.DesignTreeWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.DesignTreeWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DesignTreeWindow.Location = New System.Drawing.Point(1, 22)
        Me.DesignTreeWindow.Name = "DesignTreeWindow"
        Me.DesignTreeWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DesignTreeWindow.Size = New System.Drawing.Size(204, 509)
        Me.DesignTreeWindow.Text = "Design Tree"
        Me.DesignTreeWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'DesignSearchBox
        '
        Me.DesignSearchBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesignSearchBox.Location = New System.Drawing.Point(0, 0)
        Me.DesignSearchBox.Name = "DesignSearchBox"
        Me.DesignSearchBox.NullText = "Type here to filter"
        Me.DesignSearchBox.Size = New System.Drawing.Size(202, 20)
        Me.DesignSearchBox.TabIndex = 2
        Me.DesignSearchBox.TabStop = False
        '
        'DesignTreeView
        '
        Me.DesignTreeView.AllowDragDrop = True
        Me.DesignTreeView.AllowDrop = True
        Me.DesignTreeView.AllowRemove = True
        Me.DesignTreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DesignTreeView.Location = New System.Drawing.Point(0, 20)
        Me.DesignTreeView.Name = "DesignTreeView"
        Me.DesignTreeView.RadContextMenu = Me.TreeViewContextMenu
        Me.DesignTreeView.Size = New System.Drawing.Size(202, 461)
        Me.DesignTreeView.SpacingBetweenNodes = -1
        Me.DesignTreeView.TabIndex = 0
        '
        'TreeViewContextMenu
        '
        Me.TreeViewContextMenu.Items.AddRange(New Telerik.WinControls.RadItem() {Me.DesignTreeAddItemMenuItem, Me.DesignTreeCopyItemMenuItem, Me.DesignTreeDeleteItemMenuItem, Me.SeparatorItem1, Me.DesignTreeRefreshMenuItem})
        '
        'DesignTreeAddItemMenuItem
        '
        Me.DesignTreeAddItemMenuItem.Image = CType(resources.GetObject("DesignTreeAddItemMenuItem.Image"), System.Drawing.Image)
        Me.DesignTreeAddItemMenuItem.Name = "DesignTreeAddItemMenuItem"
        Me.DesignTreeAddItemMenuItem.Text = "Add Item"
        '
        'DesignTreeCopyItemMenuItem
        '
        Me.DesignTreeCopyItemMenuItem.Image = CType(resources.GetObject("DesignTreeCopyItemMenuItem.Image"), System.Drawing.Image)
        Me.DesignTreeCopyItemMenuItem.Name = "DesignTreeCopyItemMenuItem"
        Me.DesignTreeCopyItemMenuItem.Text = "Copy Item"
        '
        'DesignTreeDeleteItemMenuItem
        '
        Me.DesignTreeDeleteItemMenuItem.Image = CType(resources.GetObject("DesignTreeDeleteItemMenuItem.Image"), System.Drawing.Image)
        Me.DesignTreeDeleteItemMenuItem.Name = "DesignTreeDeleteItemMenuItem"
        Me.DesignTreeDeleteItemMenuItem.Text = "Delete Item"
        '
        'SeparatorItem1
        '
        Me.SeparatorItem1.Name = "SeparatorItem1"
        Me.SeparatorItem1.Text = "RadMenuSeparatorItem1"
        Me.SeparatorItem1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DesignTreeRefreshMenuItem
        '
        Me.DesignTreeRefreshMenuItem.Image = CType(resources.GetObject("DesignTreeRefreshMenuItem.Image"), System.Drawing.Image)
        Me.DesignTreeRefreshMenuItem.Name = "DesignTreeRefreshMenuItem"
        Me.DesignTreeRefreshMenuItem.Text = "Refresh DesignTree"
        '
        'ToolTabStrip4
        '
        Me.ToolTabStrip4.CanUpdateChildIndex = True
        Me.ToolTabStrip4.Controls.Add(Me.DesignTreeWindow)
        Me.ToolTabStrip4.Controls.Add(Me.DocumentTreeWindow)
        Me.ToolTabStrip4.Location = New System.Drawing.Point(5, 5)
        Me.ToolTabStrip4.Margin = New System.Windows.Forms.Padding(3)
        Me.ToolTabStrip4.Name = "ToolTabStrip4"
        '
        '
        '
        Me.ToolTabStrip4.RootElement.MaxSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip4.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip4.SelectedIndex = 0
        Me.ToolTabStrip4.Size = New System.Drawing.Size(206, 557)
        Me.ToolTabStrip4.SizeInfo.AbsoluteSize = New System.Drawing.Size(200, 437)
        Me.ToolTabStrip4.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.09626438!, 0!)
        Me.ToolTabStrip4.SizeInfo.SplitterCorrection = New System.Drawing.Size(-89, 237)
        Me.ToolTabStrip4.TabIndex = 10
        Me.ToolTabStrip4.TabStop = False
        '
        'DocumentTreeWindow
        '
        Me.DocumentTreeWindow.Caption = Nothing
        Me.DocumentTreeWindow.Controls.Add(Me.DocumentSearchBox)
        Me.DocumentTreeWindow.Controls.Add(Me.DocumentTreeView)
        Me.DocumentTreeWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.DocumentTreeWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DocumentTreeWindow.Location = New System.Drawing.Point(1, 22)
        Me.DocumentTreeWindow.Name = "DocumentTreeWindow"
        Me.DocumentTreeWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DocumentTreeWindow.Size = New System.Drawing.Size(202, 479)
        Me.DocumentTreeWindow.Text = "Document Tree"
        Me.DocumentTreeWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'DocumentSearchBox
        '
        Me.DocumentSearchBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DocumentSearchBox.Location = New System.Drawing.Point(0, 0)
        Me.DocumentSearchBox.Name = "DocumentSearchBox"
        Me.DocumentSearchBox.NullText = "Type here to filter"
        Me.DocumentSearchBox.Size = New System.Drawing.Size(202, 0)
        Me.DocumentSearchBox.TabIndex = 2
        Me.DocumentSearchBox.TabStop = False
        '
        'DocumentTreeView
        '
        Me.DocumentTreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DocumentTreeView.Location = New System.Drawing.Point(0, 20)
        Me.DocumentTreeView.Name = "DocumentTreeView"
        Me.DocumentTreeView.Size = New System.Drawing.Size(202, 462)
        Me.DocumentTreeView.SpacingBetweenNodes = -1
        Me.DocumentTreeView.TabIndex = 0
        '
        'ToolTabStrip2
        '
        Me.ToolTabStrip2.CanUpdateChildIndex = True
        Me.ToolTabStrip2.CaptionVisible = False
        Me.ToolTabStrip2.Controls.Add(Me.DrawingWindow)
        Me.ToolTabStrip2.Controls.Add(Me.DataWindow)
        Me.ToolTabStrip2.Controls.Add(Me.LegendWindow)
        Me.ToolTabStrip2.Controls.Add(Me.ParameterWindow)
        Me.ToolTabStrip2.Location = New System.Drawing.Point(215, 5)
        Me.ToolTabStrip2.Margin = New System.Windows.Forms.Padding(3)
        Me.ToolTabStrip2.Name = "ToolTabStrip2"
        '
        '
        '
        Me.ToolTabStrip2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip2.SelectedIndex = 0
        Me.ToolTabStrip2.Size = New System.Drawing.Size(412, 557)
        Me.ToolTabStrip2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.139727!, 0!)
        Me.ToolTabStrip2.SizeInfo.SplitterCorrection = New System.Drawing.Size(130, 0)
        Me.ToolTabStrip2.TabIndex = 11
        Me.ToolTabStrip2.TabStop = False
        '
        'DrawingWindow
        '
        Me.DrawingWindow.Caption = Nothing
        Me.DrawingWindow.Controls.Add(Me.PDraw)
        Me.DrawingWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.DrawingWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DrawingWindow.Location = New System.Drawing.Point(1, 2)
        Me.DrawingWindow.Name = "DrawingWindow"
        Me.DrawingWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DrawingWindow.Size = New System.Drawing.Size(410, 529)
        Me.DrawingWindow.Text = "Drawing"
        Me.DrawingWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'PDraw
        '
        Me.PDraw.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PDraw.BackColor = System.Drawing.Color.White
        Me.PDraw.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PDraw.ContextMenuStrip = Me.ContextMenuStrip
        Me.PDraw.Location = New System.Drawing.Point(31, 129)
        Me.PDraw.Margin = New System.Windows.Forms.Padding(0)
        Me.PDraw.Name = "PDraw"
        Me.PDraw.Size = New System.Drawing.Size(255, 349)
        Me.PDraw.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PDraw.TabIndex = 5
        Me.PDraw.TabStop = False
        '
        'ContextMenuStrip
        '
        Me.ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StandardViewToolStripMenuItem, Me.DataViewToolStripMenuItem, Me.DesignToolStripMenuItem, Me.ToolStripSeparator9, Me.SinglePageToolStripMenuItem, Me.MultiPageToolStripMenuItem, Me.ToolStripSeparator8, Me.NavigateToolStripMenuItem, Me.ToolStripSeparator7, Me.ZoomToolStripMenuItem, Me.PanToolStripMenuItem, Me.ToolStripSeparator6, Me.FitListToolStripMenuItem, Me.ToolStripSeparator5, Me.InfoToolStripMenuItem, Me.ToolStripSeparator4, Me.RefreshToolStripMenuItem, Me.RefreshDataToolStripMenuItem, Me.RefreshAllToolStripMenuItem, Me.ToolStripSeparator3, Me.CopyToolStripMenuItem, Me.ToolStripSeparator2, Me.PrintToolStripMenuItem, Me.PrintPreviewToolStripMenuItem, Me.ToolStripSeparator1, Me.ExportToolStripMenuItem})
        Me.ContextMenuStrip.Name = "ContextMenuStrip"
        Me.ContextMenuStrip.Size = New System.Drawing.Size(164, 432)
        '
        'StandardViewToolStripMenuItem
        '
        Me.StandardViewToolStripMenuItem.Image = CType(resources.GetObject("StandardViewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StandardViewToolStripMenuItem.Name = "StandardViewToolStripMenuItem"
        Me.StandardViewToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.StandardViewToolStripMenuItem.Text = "Standard View"
        '
        'DataViewToolStripMenuItem
        '
        Me.DataViewToolStripMenuItem.Image = CType(resources.GetObject("DataViewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DataViewToolStripMenuItem.Name = "DataViewToolStripMenuItem"
        Me.DataViewToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.DataViewToolStripMenuItem.Text = "Data View"
        '
        'DesignToolStripMenuItem
        '
        Me.DesignToolStripMenuItem.Image = CType(resources.GetObject("DesignToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DesignToolStripMenuItem.Name = "DesignToolStripMenuItem"
        Me.DesignToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.DesignToolStripMenuItem.Text = "Design View"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(160, 6)
        '
        'SinglePageToolStripMenuItem
        '
        Me.SinglePageToolStripMenuItem.Name = "SinglePageToolStripMenuItem"
        Me.SinglePageToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.SinglePageToolStripMenuItem.Text = "Single Page View"
        '
        'MultiPageToolStripMenuItem
        '
        Me.MultiPageToolStripMenuItem.Name = "MultiPageToolStripMenuItem"
        Me.MultiPageToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.MultiPageToolStripMenuItem.Text = "Multi Page View"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(160, 6)
        '
        'NavigateToolStripMenuItem
        '
        Me.NavigateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FirstPageToolStripMenuItem, Me.PreviousPageToolStripMenuItem, Me.NextPageToolStripMenuItem, Me.LastPageToolStripMenuItem})
        Me.NavigateToolStripMenuItem.Name = "NavigateToolStripMenuItem"
        Me.NavigateToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.NavigateToolStripMenuItem.Text = "Navigate ..."
        '
        'FirstPageToolStripMenuItem
        '
        Me.FirstPageToolStripMenuItem.Image = CType(resources.GetObject("FirstPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FirstPageToolStripMenuItem.Name = "FirstPageToolStripMenuItem"
        Me.FirstPageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.FirstPageToolStripMenuItem.Text = "First Page"
        '
        'PreviousPageToolStripMenuItem
        '
        Me.PreviousPageToolStripMenuItem.Image = CType(resources.GetObject("PreviousPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PreviousPageToolStripMenuItem.Name = "PreviousPageToolStripMenuItem"
        Me.PreviousPageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PreviousPageToolStripMenuItem.Text = "Previous Page"
        '
        'NextPageToolStripMenuItem
        '
        Me.NextPageToolStripMenuItem.Image = CType(resources.GetObject("NextPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NextPageToolStripMenuItem.Name = "NextPageToolStripMenuItem"
        Me.NextPageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.NextPageToolStripMenuItem.Text = "Next Page"
        '
        'LastPageToolStripMenuItem
        '
        Me.LastPageToolStripMenuItem.Image = CType(resources.GetObject("LastPageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LastPageToolStripMenuItem.Name = "LastPageToolStripMenuItem"
        Me.LastPageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.LastPageToolStripMenuItem.Text = "Last Page"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(160, 6)
        '
        'ZoomToolStripMenuItem
        '
        Me.ZoomToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomAreaToolStripMenuItem, Me.ZoomInToolStripMenuItem, Me.ZoomOutToolStripMenuItem})
        Me.ZoomToolStripMenuItem.Name = "ZoomToolStripMenuItem"
        Me.ZoomToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.ZoomToolStripMenuItem.Text = "Zoom ..."
        '
        'ZoomAreaToolStripMenuItem
        '
        Me.ZoomAreaToolStripMenuItem.Image = CType(resources.GetObject("ZoomAreaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ZoomAreaToolStripMenuItem.Name = "ZoomAreaToolStripMenuItem"
        Me.ZoomAreaToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ZoomAreaToolStripMenuItem.Text = "Zoom Area"
        '
        'ZoomInToolStripMenuItem
        '
        Me.ZoomInToolStripMenuItem.Image = CType(resources.GetObject("ZoomInToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ZoomInToolStripMenuItem.Name = "ZoomInToolStripMenuItem"
        Me.ZoomInToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ZoomInToolStripMenuItem.Text = "Zoom In"
        '
        'ZoomOutToolStripMenuItem
        '
        Me.ZoomOutToolStripMenuItem.Image = CType(resources.GetObject("ZoomOutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ZoomOutToolStripMenuItem.Name = "ZoomOutToolStripMenuItem"
        Me.ZoomOutToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ZoomOutToolStripMenuItem.Text = "Zoom Out"
        '
        'PanToolStripMenuItem
        '
        Me.PanToolStripMenuItem.Image = CType(resources.GetObject("PanToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PanToolStripMenuItem.Name = "PanToolStripMenuItem"
        Me.PanToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.PanToolStripMenuItem.Text = "Pan"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(160, 6)
        '
        'FitListToolStripMenuItem
        '
        Me.FitListToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FitToolStripMenuItem, Me.FitWidthToolStripMenuItem, Me.FitHeightToolStripMenuItem})
        Me.FitListToolStripMenuItem.Name = "FitListToolStripMenuItem"
        Me.FitListToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.FitListToolStripMenuItem.Text = "Fit ..."
        '
        'FitToolStripMenuItem
        '
        Me.FitToolStripMenuItem.Image = CType(resources.GetObject("FitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FitToolStripMenuItem.Name = "FitToolStripMenuItem"
        Me.FitToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.FitToolStripMenuItem.Text = "Fit"
        '
        'FitWidthToolStripMenuItem
        '
        Me.FitWidthToolStripMenuItem.Image = CType(resources.GetObject("FitWidthToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FitWidthToolStripMenuItem.Name = "FitWidthToolStripMenuItem"
        Me.FitWidthToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.FitWidthToolStripMenuItem.Text = "Fit Width"
        '
        'FitHeightToolStripMenuItem
        '
        Me.FitHeightToolStripMenuItem.Image = CType(resources.GetObject("FitHeightToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FitHeightToolStripMenuItem.Name = "FitHeightToolStripMenuItem"
        Me.FitHeightToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.FitHeightToolStripMenuItem.Text = "Fit Height"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(160, 6)
        '
        'InfoToolStripMenuItem
        '
        Me.InfoToolStripMenuItem.Image = CType(resources.GetObject("InfoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InfoToolStripMenuItem.Name = "InfoToolStripMenuItem"
        Me.InfoToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.InfoToolStripMenuItem.Text = "Info"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(160, 6)
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Image = CType(resources.GetObject("RefreshToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh Design"
        '
        'RefreshDataToolStripMenuItem
        '
        Me.RefreshDataToolStripMenuItem.Image = CType(resources.GetObject("RefreshDataToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RefreshDataToolStripMenuItem.Name = "RefreshDataToolStripMenuItem"
        Me.RefreshDataToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.RefreshDataToolStripMenuItem.Text = "Refresh Data"
        '
        'RefreshAllToolStripMenuItem
        '
        Me.RefreshAllToolStripMenuItem.Image = CType(resources.GetObject("RefreshAllToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RefreshAllToolStripMenuItem.Name = "RefreshAllToolStripMenuItem"
        Me.RefreshAllToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.RefreshAllToolStripMenuItem.Text = "Refresh All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(160, 6)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(160, 6)
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.Image = CType(resources.GetObject("PrintToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Image = CType(resources.GetObject("PrintPreviewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.PrintPreviewToolStripMenuItem.Text = "Print Preview"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(160, 6)
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PdfToolStripMenuItem, Me.CadToolStripMenuItem, Me.CadBlocksToolStripMenuItem, Me.SVGToolStripMenuItem, Me.PngToolStripMenuItem, Me.ToolStripSeparator10, Me.TexturesToolStripMenuItem})
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(163, 22)
        Me.ExportToolStripMenuItem.Text = "Export"
        '
        'PdfToolStripMenuItem
        '
        Me.PdfToolStripMenuItem.Image = CType(resources.GetObject("PdfToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PdfToolStripMenuItem.Name = "PdfToolStripMenuItem"
        Me.PdfToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.PdfToolStripMenuItem.Text = "Pdf"
        '
        'CadToolStripMenuItem
        '
        Me.CadToolStripMenuItem.Image = CType(resources.GetObject("CadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CadToolStripMenuItem.Name = "CadToolStripMenuItem"
        Me.CadToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.CadToolStripMenuItem.Text = "CAD"
        '
        'CadBlocksToolStripMenuItem
        '
        Me.CadBlocksToolStripMenuItem.Image = CType(resources.GetObject("CadBlocksToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CadBlocksToolStripMenuItem.Name = "CadBlocksToolStripMenuItem"
        Me.CadBlocksToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.CadBlocksToolStripMenuItem.Text = "CAD Blocks"
        '
        'SVGToolStripMenuItem
        '
        Me.SVGToolStripMenuItem.Image = CType(resources.GetObject("SVGToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SVGToolStripMenuItem.Name = "SVGToolStripMenuItem"
        Me.SVGToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.SVGToolStripMenuItem.Text = "Svg"
        '
        'PngToolStripMenuItem
        '
        Me.PngToolStripMenuItem.Image = CType(resources.GetObject("PngToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PngToolStripMenuItem.Name = "PngToolStripMenuItem"
        Me.PngToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.PngToolStripMenuItem.Text = "Png"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(132, 6)
        '
        'TexturesToolStripMenuItem
        '
        Me.TexturesToolStripMenuItem.Name = "TexturesToolStripMenuItem"
        Me.TexturesToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.TexturesToolStripMenuItem.Text = "Textures"
        '
        'DataWindow
        '
        Me.DataWindow.Caption = Nothing
        Me.DataWindow.Controls.Add(Me.RadGridData)
        Me.DataWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.DataWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataWindow.Location = New System.Drawing.Point(1, 2)
        Me.DataWindow.Name = "DataWindow"
        Me.DataWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DataWindow.Size = New System.Drawing.Size(410, 529)
        Me.DataWindow.Text = "Data"
        Me.DataWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'RadGridData
        '
        Me.RadGridData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGridData.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.RadGridData.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.RadGridData.MasterTemplate.AllowColumnReorder = False
        Me.RadGridData.MasterTemplate.MultiSelect = True
        Me.RadGridData.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.RadGridData.Name = "RadGridData"
        Me.RadGridData.Size = New System.Drawing.Size(410, 529)
        Me.RadGridData.TabIndex = 2
        '
        'LegendWindow
        '
        Me.LegendWindow.Caption = Nothing
        Me.LegendWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LegendWindow.Location = New System.Drawing.Point(1, 2)
        Me.LegendWindow.Name = "LegendWindow"
        Me.LegendWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.LegendWindow.Size = New System.Drawing.Size(406, 499)
        Me.LegendWindow.Text = "Legend"
        Me.LegendWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'ParameterWindow
        '
        Me.ParameterWindow.Caption = Nothing
        Me.ParameterWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParameterWindow.Location = New System.Drawing.Point(1, 2)
        Me.ParameterWindow.Name = "ParameterWindow"
        Me.ParameterWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ParameterWindow.Size = New System.Drawing.Size(406, 499)
        Me.ParameterWindow.Text = "Parameters"
        Me.ParameterWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'RadSplitContainer1
        '
        Me.RadSplitContainer1.Controls.Add(Me.ToolTabStrip3)
        Me.RadSplitContainer1.Controls.Add(Me.ToolTabStrip1)
        Me.RadSplitContainer1.IsCleanUpTarget = True
        Me.RadSplitContainer1.Location = New System.Drawing.Point(631, 5)
        Me.RadSplitContainer1.Name = "RadSplitContainer1"
        Me.RadSplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RadSplitContainer1.Padding = New System.Windows.Forms.Padding(5)
        '
        '
        '
        Me.RadSplitContainer1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadSplitContainer1.Size = New System.Drawing.Size(252, 557)
        Me.RadSplitContainer1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.04346266!, 0.2074074!)
        Me.RadSplitContainer1.SizeInfo.SplitterCorrection = New System.Drawing.Size(36, 112)
        Me.RadSplitContainer1.TabIndex = 15
        Me.RadSplitContainer1.TabStop = False
        '
        'ToolTabStrip3
        '
        Me.ToolTabStrip3.CanUpdateChildIndex = True
        Me.ToolTabStrip3.Controls.Add(Me.DetailWindow)
        Me.ToolTabStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip3.Name = "ToolTabStrip3"
        '
        '
        '
        Me.ToolTabStrip3.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip3.SelectedIndex = 0
        Me.ToolTabStrip3.Size = New System.Drawing.Size(252, 391)
        Me.ToolTabStrip3.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.04346266!, 0.2074689!)
        Me.ToolTabStrip3.SizeInfo.SplitterCorrection = New System.Drawing.Size(36, 125)
        Me.ToolTabStrip3.TabIndex = 13
        Me.ToolTabStrip3.TabStop = False
        '
        'DetailWindow
        '
        Me.DetailWindow.Caption = Nothing
        Me.DetailWindow.Controls.Add(Me.PropertyGrid)
        Me.DetailWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.DetailWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailWindow.Location = New System.Drawing.Point(1, 22)
        Me.DetailWindow.Name = "DetailWindow"
        Me.DetailWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DetailWindow.Size = New System.Drawing.Size(250, 367)
        Me.DetailWindow.Text = "Details"
        Me.DetailWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'PropertyGrid
        '
        Me.PropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid.EnableFiltering = False
        Me.PropertyGrid.EnableSorting = False
        Me.PropertyGrid.HelpBarHeight = 40!
        Me.PropertyGrid.ItemHeight = 20
        Me.PropertyGrid.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid.Name = "PropertyGrid"
        Me.PropertyGrid.Size = New System.Drawing.Size(250, 367)
        Me.PropertyGrid.TabIndex = 0
        '
        'ToolTabStrip1
        '
        Me.ToolTabStrip1.CanUpdateChildIndex = True
        Me.ToolTabStrip1.Controls.Add(Me.EditorWindow)
        Me.ToolTabStrip1.Location = New System.Drawing.Point(0, 395)
        Me.ToolTabStrip1.Name = "ToolTabStrip1"
        '
        '
        '
        Me.ToolTabStrip1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip1.SelectedIndex = 0
        Me.ToolTabStrip1.Size = New System.Drawing.Size(252, 162)
        Me.ToolTabStrip1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.04346266!, -0.2074689!)
        Me.ToolTabStrip1.SizeInfo.SplitterCorrection = New System.Drawing.Size(36, 99)
        Me.ToolTabStrip1.TabIndex = 14
        Me.ToolTabStrip1.TabStop = False
        '
        'EditorWindow
        '
        Me.EditorWindow.Caption = Nothing
        Me.EditorWindow.Controls.Add(Me.RadTextBox)
        Me.EditorWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.EditorWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditorWindow.Location = New System.Drawing.Point(1, 22)
        Me.EditorWindow.Name = "EditorWindow"
        Me.EditorWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.EditorWindow.Size = New System.Drawing.Size(250, 138)
        Me.EditorWindow.Text = "Editor"
        Me.EditorWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'RadTextBox
        '
        Me.RadTextBox.AutoSize = False
        Me.RadTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadTextBox.ForeColor = System.Drawing.Color.Black
        Me.RadTextBox.Location = New System.Drawing.Point(0, 0)
        Me.RadTextBox.Multiline = True
        Me.RadTextBox.Name = "RadTextBox"
        Me.RadTextBox.NullText = "Type here..."
        Me.RadTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.RadTextBox.Size = New System.Drawing.Size(250, 138)
        Me.RadTextBox.TabIndex = 2
        Me.RadTextBox.TabStop = False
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
        Me.DocumentContainer1.TabIndex = 14
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'PrintDialog
        '
        Me.PrintDialog.UseEXDialog = True
        '
        'FormDraw
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(888, 567)
        Me.Controls.Add(Me.RadDock)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormDraw"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormDraw"
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadDock.ResumeLayout(False)
        Me.DesignTreeWindow.ResumeLayout(False)
        Me.DesignTreeWindow.PerformLayout()
        CType(Me.DesignSearchBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DesignTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip4.ResumeLayout(False)
        Me.DocumentTreeWindow.ResumeLayout(False)
        Me.DocumentTreeWindow.PerformLayout()
        CType(Me.DocumentSearchBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip2.ResumeLayout(False)
        Me.DrawingWindow.ResumeLayout(False)
        CType(Me.PDraw, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip.ResumeLayout(False)
        Me.DataWindow.ResumeLayout(False)
        CType(Me.RadGridData.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadSplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadSplitContainer1.ResumeLayout(False)
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip3.ResumeLayout(False)
        Me.DetailWindow.ResumeLayout(False)
        CType(Me.PropertyGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip1.ResumeLayout(False)
        Me.EditorWindow.ResumeLayout(False)
        CType(Me.RadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
