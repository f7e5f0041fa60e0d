Partial Class FormMap
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMap))
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Me.RadDock = New Telerik.WinControls.UI.Docking.RadDock()
        Me.MapOverviewWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.MapOverViewBox = New SharpMap.Forms.MapBox()
        Me.MapMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.StandardViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesignViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomAreaMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomInMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomOutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomSelectedMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomLayerMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomExtentMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveExtentMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PanMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.InfoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoPointMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoAreaMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectPointMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAreaMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectPolygonMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectLayerMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearSelectionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyCurrentPositionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddShortcutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddSectionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddPointMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddAreaMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddAlignmentMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefreshMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshDataMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintPreviewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RadSplitContainer2 = New Telerik.WinControls.UI.RadSplitContainer()
        Me.ToolTabStrip8 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ToolTabStrip4 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.MapTreeWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.MapTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.LayerContextMenu = New Telerik.WinControls.UI.RadContextMenu(Me.components)
        Me.ItemsContextMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.AddItemContextMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.CopyItemContextMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.DeleteItemContextMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuSeparatorItem5 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.GroupEditMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.CategoriesContextMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuSeparatorItem3 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.ShortcutsContextMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.AddShortcutContextMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.EditShortcutContextMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.DeleteShortcutContextMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuSeparatorItem4 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.LayerZoomContextMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuSeparatorItem2 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.LayerSelectContextMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuSeparatorItem1 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.LayerSaveAsContextMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.MapListWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.MapListGrid = New Telerik.WinControls.UI.RadGridView()
        Me.LegendWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.PLegend = New System.Windows.Forms.PictureBox()
        Me.ToolTabStrip2 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.MapWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.MapBox = New SharpMap.Forms.MapBox()
        Me.ParameterWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ToolTabStrip3 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.DetailWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.PropertyGrid = New Telerik.WinControls.UI.RadPropertyGrid()
        Me.EditorWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.DocumentContainer = New Telerik.WinControls.UI.Docking.DocumentContainer()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTabStrip5 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ToolTabStrip1 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument()
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadDock.SuspendLayout()
        Me.MapOverviewWindow.SuspendLayout()
        Me.MapMenuStrip.SuspendLayout()
        CType(Me.RadSplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadSplitContainer2.SuspendLayout()
        CType(Me.ToolTabStrip8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip8.SuspendLayout()
        CType(Me.ToolTabStrip4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip4.SuspendLayout()
        Me.MapTreeWindow.SuspendLayout()
        CType(Me.MapTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MapListWindow.SuspendLayout()
        CType(Me.MapListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MapListGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LegendWindow.SuspendLayout()
        CType(Me.PLegend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip2.SuspendLayout()
        Me.MapWindow.SuspendLayout()
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip3.SuspendLayout()
        Me.DetailWindow.SuspendLayout()
        CType(Me.PropertyGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EditorWindow.SuspendLayout()
        CType(Me.RadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadDock
        '
        Me.RadDock.ActiveWindow = Me.DetailWindow
        Me.RadDock.Controls.Add(Me.RadSplitContainer2)
        Me.RadDock.Controls.Add(Me.ToolTabStrip2)
        Me.RadDock.Controls.Add(Me.ToolTabStrip3)
        Me.RadDock.Controls.Add(Me.DocumentContainer)
        Me.RadDock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadDock.IsCleanUpTarget = True
        Me.RadDock.Location = New System.Drawing.Point(0, 0)
        Me.RadDock.MainDocumentContainer = Me.DocumentContainer
        Me.RadDock.MainDocumentContainerVisible = False
        Me.RadDock.Name = "RadDock"
        '
        '
        '
        Me.RadDock.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadDock.Size = New System.Drawing.Size(1004, 538)
        Me.RadDock.TabIndex = 0
        Me.RadDock.TabStop = False
        '
        'MapOverviewWindow
        '
        Me.MapOverviewWindow.Caption = Nothing
        Me.MapOverviewWindow.Controls.Add(Me.MapOverViewBox)
        Me.MapOverviewWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MapOverviewWindow.Location = New System.Drawing.Point(1, 24)
        Me.MapOverviewWindow.Name = "MapOverviewWindow"
        Me.MapOverviewWindow.PreviousDockState = CType(0, Telerik.WinControls.UI.Docking.DockState)
        Me.MapOverviewWindow.Size = New System.Drawing.Size(231, 103)
        Me.MapOverviewWindow.Text = "Overview"
        '
        'MapOverViewBox
        '
        Me.MapOverViewBox.ActiveTool = CType(9, SharpMap.Forms.MapBox.Tools)
        Me.MapOverViewBox.BackColor = System.Drawing.Color.White
        Me.MapOverViewBox.ContextMenuStrip = Me.MapMenuStrip
        Me.MapOverViewBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.MapOverViewBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MapOverViewBox.FineZoomFactor = 10.0R
        Me.MapOverViewBox.Location = New System.Drawing.Point(0, 0)
        Me.MapOverViewBox.MapQueryMode = CType(0, SharpMap.Forms.MapBox.MapQueryType)
        Me.MapOverViewBox.Name = "MapOverViewBox"
        Me.MapOverViewBox.QueryGrowFactor = 5.0!
        Me.MapOverViewBox.QueryLayerIndex = 0
        Me.MapOverViewBox.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.MapOverViewBox.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.MapOverViewBox.ShowProgressUpdate = False
        Me.MapOverViewBox.Size = New System.Drawing.Size(231, 103)
        Me.MapOverViewBox.TabIndex = 8
        Me.MapOverViewBox.Text = "MapBox1"
        Me.MapOverViewBox.WheelZoomMagnitude = -2.0R
        '
        'MapMenuStrip
        '
        Me.MapMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StandardViewMenuItem, Me.DataViewMenuItem, Me.DesignViewMenuItem, Me.ToolStripSeparator8, Me.ZoomMenuItem, Me.ToolStripSeparator2, Me.PanMenuItem, Me.ToolStripSeparator10, Me.InfoMenuItem, Me.SelectMenuItem, Me.ToolStripSeparator4, Me.CopyMenuItem, Me.CopyCurrentPositionMenuItem, Me.ToolStripSeparator7, Me.AddMenuItem, Me.ToolStripSeparator12, Me.RefreshMenuItem, Me.RefreshDataMenuItem, Me.ToolStripSeparator14, Me.PrintPreviewMenuItem, Me.PrintMenuItem})
        Me.MapMenuStrip.Name = "ContextMenuStrip"
        Me.MapMenuStrip.Size = New System.Drawing.Size(192, 354)
        '
        'StandardViewMenuItem
        '
        Me.StandardViewMenuItem.Image = CType(resources.GetObject("StandardViewMenuItem.Image"), System.Drawing.Image)
        Me.StandardViewMenuItem.Name = "StandardViewMenuItem"
        Me.StandardViewMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.StandardViewMenuItem.Text = "Standard View"
        '
        'DataViewMenuItem
        '
        Me.DataViewMenuItem.Image = CType(resources.GetObject("DataViewMenuItem.Image"), System.Drawing.Image)
        Me.DataViewMenuItem.Name = "DataViewMenuItem"
        Me.DataViewMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.DataViewMenuItem.Text = "Data View"
        '
        'DesignViewMenuItem
        '
        Me.DesignViewMenuItem.Image = CType(resources.GetObject("DesignViewMenuItem.Image"), System.Drawing.Image)
        Me.DesignViewMenuItem.Name = "DesignViewMenuItem"
        Me.DesignViewMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.DesignViewMenuItem.Text = "Design View"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(188, 6)
        '
        'ZoomMenuItem
        '
        Me.ZoomMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomAreaMenuItem, Me.ZoomInMenuItem, Me.ZoomOutMenuItem, Me.ToolStripSeparator1, Me.ZoomSelectedMenuItem, Me.ZoomLayerMenuItem, Me.ZoomExtentMenuItem, Me.SaveExtentMenuItem})
        Me.ZoomMenuItem.Name = "ZoomMenuItem"
        Me.ZoomMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ZoomMenuItem.Text = "Zoom"
        '
        'ZoomAreaMenuItem
        '
        Me.ZoomAreaMenuItem.Image = CType(resources.GetObject("ZoomAreaMenuItem.Image"), System.Drawing.Image)
        Me.ZoomAreaMenuItem.Name = "ZoomAreaMenuItem"
        Me.ZoomAreaMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ZoomAreaMenuItem.Text = "Zoom Area"
        '
        'ZoomInMenuItem
        '
        Me.ZoomInMenuItem.Image = CType(resources.GetObject("ZoomInMenuItem.Image"), System.Drawing.Image)
        Me.ZoomInMenuItem.Name = "ZoomInMenuItem"
        Me.ZoomInMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ZoomInMenuItem.Text = "Zoom In"
        '
        'ZoomOutMenuItem
        '
        Me.ZoomOutMenuItem.Image = CType(resources.GetObject("ZoomOutMenuItem.Image"), System.Drawing.Image)
        Me.ZoomOutMenuItem.Name = "ZoomOutMenuItem"
        Me.ZoomOutMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ZoomOutMenuItem.Text = "Zoom Out"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(150, 6)
        '
        'ZoomSelectedMenuItem
        '
        Me.ZoomSelectedMenuItem.Image = CType(resources.GetObject("ZoomSelectedMenuItem.Image"), System.Drawing.Image)
        Me.ZoomSelectedMenuItem.Name = "ZoomSelectedMenuItem"
        Me.ZoomSelectedMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ZoomSelectedMenuItem.Text = "Zoom Selected"
        Me.ZoomSelectedMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ZoomLayerMenuItem
        '
        Me.ZoomLayerMenuItem.Image = CType(resources.GetObject("ZoomLayerMenuItem.Image"), System.Drawing.Image)
        Me.ZoomLayerMenuItem.Name = "ZoomLayerMenuItem"
        Me.ZoomLayerMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ZoomLayerMenuItem.Text = "Zoom Layer"
        '
        'ZoomExtentMenuItem
        '
        Me.ZoomExtentMenuItem.Image = CType(resources.GetObject("ZoomExtentMenuItem.Image"), System.Drawing.Image)
        Me.ZoomExtentMenuItem.Name = "ZoomExtentMenuItem"
        Me.ZoomExtentMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ZoomExtentMenuItem.Text = "Zoom Extent"
        '
        'SaveExtentMenuItem
        '
        Me.SaveExtentMenuItem.Image = CType(resources.GetObject("SaveExtentMenuItem.Image"), System.Drawing.Image)
        Me.SaveExtentMenuItem.Name = "SaveExtentMenuItem"
        Me.SaveExtentMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.SaveExtentMenuItem.Text = "Save Extent"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(188, 6)
        '
        'PanMenuItem
        '
        Me.PanMenuItem.Image = CType(resources.GetObject("PanMenuItem.Image"), System.Drawing.Image)
        Me.PanMenuItem.Name = "PanMenuItem"
        Me.PanMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.PanMenuItem.Text = "Pan"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(188, 6)
        '
        'InfoMenuItem
        '
        Me.InfoMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InfoPointMenuItem, Me.InfoAreaMenuItem})
        Me.InfoMenuItem.Name = "InfoMenuItem"
        Me.InfoMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.InfoMenuItem.Text = "Info"
        '
        'InfoPointMenuItem
        '
        Me.InfoPointMenuItem.Image = CType(resources.GetObject("InfoPointMenuItem.Image"), System.Drawing.Image)
        Me.InfoPointMenuItem.Name = "InfoPointMenuItem"
        Me.InfoPointMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.InfoPointMenuItem.Text = "Info Point"
        '
        'InfoAreaMenuItem
        '
        Me.InfoAreaMenuItem.Image = CType(resources.GetObject("InfoAreaMenuItem.Image"), System.Drawing.Image)
        Me.InfoAreaMenuItem.Name = "InfoAreaMenuItem"
        Me.InfoAreaMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.InfoAreaMenuItem.Text = "Info Area"
        '
        'SelectMenuItem
        '
        Me.SelectMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectPointMenuItem, Me.SelectAreaMenuItem, Me.SelectPolygonMenuItem, Me.SelectLayerMenuItem, Me.ToolStripSeparator5, Me.ClearSelectionMenuItem})
        Me.SelectMenuItem.Name = "SelectMenuItem"
        Me.SelectMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.SelectMenuItem.Text = "Select"
        '
        'SelectPointMenuItem
        '
        Me.SelectPointMenuItem.Image = CType(resources.GetObject("SelectPointMenuItem.Image"), System.Drawing.Image)
        Me.SelectPointMenuItem.Name = "SelectPointMenuItem"
        Me.SelectPointMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SelectPointMenuItem.Text = "Select Point"
        '
        'SelectAreaMenuItem
        '
        Me.SelectAreaMenuItem.Image = CType(resources.GetObject("SelectAreaMenuItem.Image"), System.Drawing.Image)
        Me.SelectAreaMenuItem.Name = "SelectAreaMenuItem"
        Me.SelectAreaMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SelectAreaMenuItem.Text = "Select Area"
        '
        'SelectPolygonMenuItem
        '
        Me.SelectPolygonMenuItem.Image = CType(resources.GetObject("SelectPolygonMenuItem.Image"), System.Drawing.Image)
        Me.SelectPolygonMenuItem.Name = "SelectPolygonMenuItem"
        Me.SelectPolygonMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SelectPolygonMenuItem.Text = "Select Polygon"
        '
        'SelectLayerMenuItem
        '
        Me.SelectLayerMenuItem.Image = CType(resources.GetObject("SelectLayerMenuItem.Image"), System.Drawing.Image)
        Me.SelectLayerMenuItem.Name = "SelectLayerMenuItem"
        Me.SelectLayerMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SelectLayerMenuItem.Text = "Select Layer"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(149, 6)
        '
        'ClearSelectionMenuItem
        '
        Me.ClearSelectionMenuItem.Image = CType(resources.GetObject("ClearSelectionMenuItem.Image"), System.Drawing.Image)
        Me.ClearSelectionMenuItem.Name = "ClearSelectionMenuItem"
        Me.ClearSelectionMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ClearSelectionMenuItem.Text = "Clear Selection"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(188, 6)
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Image = CType(resources.GetObject("CopyMenuItem.Image"), System.Drawing.Image)
        Me.CopyMenuItem.Name = "CopyMenuItem"
        Me.CopyMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.CopyMenuItem.Text = "Copy Image"
        '
        'CopyCurrentPositionMenuItem
        '
        Me.CopyCurrentPositionMenuItem.Image = CType(resources.GetObject("CopyCurrentPositionMenuItem.Image"), System.Drawing.Image)
        Me.CopyCurrentPositionMenuItem.Name = "CopyCurrentPositionMenuItem"
        Me.CopyCurrentPositionMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.CopyCurrentPositionMenuItem.Text = "Copy Current Position"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(188, 6)
        '
        'AddMenuItem
        '
        Me.AddMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddShortcutMenuItem, Me.ToolStripSeparator3, Me.AddSectionMenuItem, Me.AddPointMenuItem, Me.AddAreaMenuItem, Me.AddAlignmentMenuItem})
        Me.AddMenuItem.Name = "AddMenuItem"
        Me.AddMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.AddMenuItem.Text = "Add"
        '
        'AddShortcutMenuItem
        '
        Me.AddShortcutMenuItem.Image = CType(resources.GetObject("AddShortcutMenuItem.Image"), System.Drawing.Image)
        Me.AddShortcutMenuItem.Name = "AddShortcutMenuItem"
        Me.AddShortcutMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.AddShortcutMenuItem.Text = "Shortcut"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(127, 6)
        '
        'AddSectionMenuItem
        '
        Me.AddSectionMenuItem.Image = CType(resources.GetObject("AddSectionMenuItem.Image"), System.Drawing.Image)
        Me.AddSectionMenuItem.Name = "AddSectionMenuItem"
        Me.AddSectionMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.AddSectionMenuItem.Text = "Section"
        '
        'AddPointMenuItem
        '
        Me.AddPointMenuItem.Image = CType(resources.GetObject("AddPointMenuItem.Image"), System.Drawing.Image)
        Me.AddPointMenuItem.Name = "AddPointMenuItem"
        Me.AddPointMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.AddPointMenuItem.Text = "Point"
        '
        'AddAreaMenuItem
        '
        Me.AddAreaMenuItem.Image = CType(resources.GetObject("AddAreaMenuItem.Image"), System.Drawing.Image)
        Me.AddAreaMenuItem.Name = "AddAreaMenuItem"
        Me.AddAreaMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.AddAreaMenuItem.Text = "Area"
        '
        'AddAlignmentMenuItem
        '
        Me.AddAlignmentMenuItem.Image = CType(resources.GetObject("AddAlignmentMenuItem.Image"), System.Drawing.Image)
        Me.AddAlignmentMenuItem.Name = "AddAlignmentMenuItem"
        Me.AddAlignmentMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.AddAlignmentMenuItem.Text = "Alignment"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(188, 6)
        '
        'RefreshMenuItem
        '
        Me.RefreshMenuItem.Image = CType(resources.GetObject("RefreshMenuItem.Image"), System.Drawing.Image)
        Me.RefreshMenuItem.Name = "RefreshMenuItem"
        Me.RefreshMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.RefreshMenuItem.Text = "Refresh Design"
        '
        'RefreshDataMenuItem
        '
        Me.RefreshDataMenuItem.Image = CType(resources.GetObject("RefreshDataMenuItem.Image"), System.Drawing.Image)
        Me.RefreshDataMenuItem.Name = "RefreshDataMenuItem"
        Me.RefreshDataMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.RefreshDataMenuItem.Text = "Refresh Data"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(188, 6)
        '
        'PrintPreviewMenuItem
        '
        Me.PrintPreviewMenuItem.Image = CType(resources.GetObject("PrintPreviewMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewMenuItem.Name = "PrintPreviewMenuItem"
        Me.PrintPreviewMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.PrintPreviewMenuItem.Text = "Print Preview"
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Image = CType(resources.GetObject("PrintMenuItem.Image"), System.Drawing.Image)
        Me.PrintMenuItem.Name = "PrintMenuItem"
        Me.PrintMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.PrintMenuItem.Text = "Print"
        '
        'RadSplitContainer2
        '
        Me.RadSplitContainer2.Controls.Add(Me.ToolTabStrip8)
        Me.RadSplitContainer2.Controls.Add(Me.ToolTabStrip4)
        Me.RadSplitContainer2.IsCleanUpTarget = True
        Me.RadSplitContainer2.Location = New System.Drawing.Point(5, 5)
        Me.RadSplitContainer2.Name = "RadSplitContainer2"
        Me.RadSplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RadSplitContainer2.Padding = New System.Windows.Forms.Padding(5)
        '
        '
        '
        Me.RadSplitContainer2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadSplitContainer2.Size = New System.Drawing.Size(233, 528)
        Me.RadSplitContainer2.SizeInfo.AbsoluteSize = New System.Drawing.Size(233, 437)
        Me.RadSplitContainer2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.09626438!, 0!)
        Me.RadSplitContainer2.SizeInfo.SplitterCorrection = New System.Drawing.Size(-56, 237)
        Me.RadSplitContainer2.TabIndex = 16
        Me.RadSplitContainer2.TabStop = False
        '
        'ToolTabStrip8
        '
        Me.ToolTabStrip8.CanUpdateChildIndex = True
        Me.ToolTabStrip8.Controls.Add(Me.MapOverviewWindow)
        Me.ToolTabStrip8.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip8.Name = "ToolTabStrip8"
        '
        '
        '
        Me.ToolTabStrip8.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip8.SelectedIndex = 0
        Me.ToolTabStrip8.Size = New System.Drawing.Size(233, 129)
        Me.ToolTabStrip8.SizeInfo.AbsoluteSize = New System.Drawing.Size(548, 200)
        Me.ToolTabStrip8.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.139727!, -0.2538168!)
        Me.ToolTabStrip8.SizeInfo.SplitterCorrection = New System.Drawing.Size(11, -130)
        Me.ToolTabStrip8.TabIndex = 13
        Me.ToolTabStrip8.TabStop = False
        '
        'ToolTabStrip4
        '
        Me.ToolTabStrip4.CanUpdateChildIndex = True
        Me.ToolTabStrip4.Controls.Add(Me.MapTreeWindow)
        Me.ToolTabStrip4.Controls.Add(Me.MapListWindow)
        Me.ToolTabStrip4.Controls.Add(Me.LegendWindow)
        Me.ToolTabStrip4.Location = New System.Drawing.Point(0, 133)
        Me.ToolTabStrip4.Name = "ToolTabStrip4"
        '
        '
        '
        Me.ToolTabStrip4.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip4.SelectedIndex = 2
        Me.ToolTabStrip4.Size = New System.Drawing.Size(233, 395)
        Me.ToolTabStrip4.SizeInfo.AbsoluteSize = New System.Drawing.Size(233, 437)
        Me.ToolTabStrip4.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.09626438!, 0.2538168!)
        Me.ToolTabStrip4.SizeInfo.SplitterCorrection = New System.Drawing.Size(-56, 367)
        Me.ToolTabStrip4.TabIndex = 10
        Me.ToolTabStrip4.TabStop = False
        '
        'MapTreeWindow
        '
        Me.MapTreeWindow.AutoScroll = True
        Me.MapTreeWindow.Caption = Nothing
        Me.MapTreeWindow.Controls.Add(Me.MapTreeView)
        Me.MapTreeWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MapTreeWindow.Location = New System.Drawing.Point(1, 24)
        Me.MapTreeWindow.Name = "MapTreeWindow"
        Me.MapTreeWindow.PreviousDockState = CType(0, Telerik.WinControls.UI.Docking.DockState)
        Me.MapTreeWindow.Size = New System.Drawing.Size(231, 369)
        Me.MapTreeWindow.Text = "Map Tree"
        '
        'MapTreeView
        '
        Me.MapTreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.MapTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MapTreeView.Location = New System.Drawing.Point(0, 0)
        Me.MapTreeView.Name = "MapTreeView"
        Me.MapTreeView.RadContextMenu = Me.LayerContextMenu
        Me.MapTreeView.Size = New System.Drawing.Size(231, 369)
        Me.MapTreeView.SpacingBetweenNodes = -1
        Me.MapTreeView.TabIndex = 0
        '
        'LayerContextMenu
        '
        Me.LayerContextMenu.Items.AddRange(New Telerik.WinControls.RadItem() {Me.ItemsContextMenuItem, Me.RadMenuSeparatorItem5, Me.GroupEditMenuItem, Me.CategoriesContextMenuItem, Me.RadMenuSeparatorItem3, Me.ShortcutsContextMenuItem, Me.RadMenuSeparatorItem4, Me.LayerZoomContextMenuItem, Me.RadMenuSeparatorItem2, Me.LayerSelectContextMenuItem, Me.RadMenuSeparatorItem1, Me.LayerSaveAsContextMenuItem})
        '
        'ItemsContextMenuItem
        '
        Me.ItemsContextMenuItem.Image = CType(resources.GetObject("ItemsContextMenuItem.Image"), System.Drawing.Image)
        Me.ItemsContextMenuItem.Items.AddRange(New Telerik.WinControls.RadItem() {Me.AddItemContextMenuItem, Me.CopyItemContextMenuItem, Me.DeleteItemContextMenuItem})
        Me.ItemsContextMenuItem.Name = "ItemsContextMenuItem"
        Me.ItemsContextMenuItem.Text = "Items"
        Me.ItemsContextMenuItem.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddItemContextMenuItem
        '
        Me.AddItemContextMenuItem.Image = CType(resources.GetObject("AddItemContextMenuItem.Image"), System.Drawing.Image)
        Me.AddItemContextMenuItem.Name = "AddItemContextMenuItem"
        Me.AddItemContextMenuItem.Text = "Add"
        '
        'CopyItemContextMenuItem
        '
        Me.CopyItemContextMenuItem.Image = CType(resources.GetObject("CopyItemContextMenuItem.Image"), System.Drawing.Image)
        Me.CopyItemContextMenuItem.Name = "CopyItemContextMenuItem"
        Me.CopyItemContextMenuItem.Text = "Copy"
        '
        'DeleteItemContextMenuItem
        '
        Me.DeleteItemContextMenuItem.Image = CType(resources.GetObject("DeleteItemContextMenuItem.Image"), System.Drawing.Image)
        Me.DeleteItemContextMenuItem.Name = "DeleteItemContextMenuItem"
        Me.DeleteItemContextMenuItem.Text = "Delete"
        '
        'RadMenuSeparatorItem5
        '
        Me.RadMenuSeparatorItem5.Name = "RadMenuSeparatorItem5"
        Me.RadMenuSeparatorItem5.Text = "RadMenuSeparatorItem5"
        Me.RadMenuSeparatorItem5.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupEditMenuItem
        '
        Me.GroupEditMenuItem.AccessibleDescription = "MapGroup Edit"
        Me.GroupEditMenuItem.AccessibleName = "MapGroup Edit"
        Me.GroupEditMenuItem.Image = CType(resources.GetObject("GroupEditMenuItem.Image"), System.Drawing.Image)
        Me.GroupEditMenuItem.Name = "GroupEditMenuItem"
        Me.GroupEditMenuItem.Text = "Group Edit"
        Me.GroupEditMenuItem.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CategoriesContextMenuItem
        '
        Me.CategoriesContextMenuItem.Image = CType(resources.GetObject("CategoriesContextMenuItem.Image"), System.Drawing.Image)
        Me.CategoriesContextMenuItem.Name = "CategoriesContextMenuItem"
        Me.CategoriesContextMenuItem.Text = "Categories"
        Me.CategoriesContextMenuItem.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadMenuSeparatorItem3
        '
        Me.RadMenuSeparatorItem3.Name = "RadMenuSeparatorItem3"
        Me.RadMenuSeparatorItem3.Text = "RadMenuSeparatorItem3"
        Me.RadMenuSeparatorItem3.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ShortcutsContextMenuItem
        '
        Me.ShortcutsContextMenuItem.AccessibleDescription = "RadMenuItem1"
        Me.ShortcutsContextMenuItem.AccessibleName = "RadMenuItem1"
        Me.ShortcutsContextMenuItem.Image = CType(resources.GetObject("ShortcutsContextMenuItem.Image"), System.Drawing.Image)
        Me.ShortcutsContextMenuItem.Items.AddRange(New Telerik.WinControls.RadItem() {Me.AddShortcutContextMenuItem, Me.EditShortcutContextMenuItem, Me.DeleteShortcutContextMenuItem})
        Me.ShortcutsContextMenuItem.Name = "ShortcutsContextMenuItem"
        Me.ShortcutsContextMenuItem.Text = "Shortcuts"
        Me.ShortcutsContextMenuItem.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AddShortcutContextMenuItem
        '
        Me.AddShortcutContextMenuItem.AccessibleDescription = "AddShortcutMenuItem"
        Me.AddShortcutContextMenuItem.AccessibleName = "AddShortcutMenuItem"
        Me.AddShortcutContextMenuItem.Image = CType(resources.GetObject("AddShortcutContextMenuItem.Image"), System.Drawing.Image)
        Me.AddShortcutContextMenuItem.Name = "AddShortcutContextMenuItem"
        Me.AddShortcutContextMenuItem.Text = "Add Shortcut"
        Me.AddShortcutContextMenuItem.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EditShortcutContextMenuItem
        '
        Me.EditShortcutContextMenuItem.Image = CType(resources.GetObject("EditShortcutContextMenuItem.Image"), System.Drawing.Image)
        Me.EditShortcutContextMenuItem.Name = "EditShortcutContextMenuItem"
        Me.EditShortcutContextMenuItem.Text = "Edit Shortcut"
        Me.EditShortcutContextMenuItem.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DeleteShortcutContextMenuItem
        '
        Me.DeleteShortcutContextMenuItem.Image = CType(resources.GetObject("DeleteShortcutContextMenuItem.Image"), System.Drawing.Image)
        Me.DeleteShortcutContextMenuItem.Name = "DeleteShortcutContextMenuItem"
        Me.DeleteShortcutContextMenuItem.Text = "Delete Shortcut"
        '
        'RadMenuSeparatorItem4
        '
        Me.RadMenuSeparatorItem4.Name = "RadMenuSeparatorItem4"
        Me.RadMenuSeparatorItem4.Text = "RadMenuSeparatorItem4"
        Me.RadMenuSeparatorItem4.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LayerZoomContextMenuItem
        '
        Me.LayerZoomContextMenuItem.Image = CType(resources.GetObject("LayerZoomContextMenuItem.Image"), System.Drawing.Image)
        Me.LayerZoomContextMenuItem.Name = "LayerZoomContextMenuItem"
        Me.LayerZoomContextMenuItem.Text = "Zoom Extent"
        Me.LayerZoomContextMenuItem.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadMenuSeparatorItem2
        '
        Me.RadMenuSeparatorItem2.Name = "RadMenuSeparatorItem2"
        Me.RadMenuSeparatorItem2.Text = "RadMenuSeparatorItem2"
        Me.RadMenuSeparatorItem2.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LayerSelectContextMenuItem
        '
        Me.LayerSelectContextMenuItem.Image = CType(resources.GetObject("LayerSelectContextMenuItem.Image"), System.Drawing.Image)
        Me.LayerSelectContextMenuItem.Name = "LayerSelectContextMenuItem"
        Me.LayerSelectContextMenuItem.Text = "Select Layer"
        Me.LayerSelectContextMenuItem.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RadMenuSeparatorItem1
        '
        Me.RadMenuSeparatorItem1.Name = "RadMenuSeparatorItem1"
        Me.RadMenuSeparatorItem1.Text = "RadMenuSeparatorItem1"
        Me.RadMenuSeparatorItem1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LayerSaveAsContextMenuItem
        '
        Me.LayerSaveAsContextMenuItem.Image = CType(resources.GetObject("LayerSaveAsContextMenuItem.Image"), System.Drawing.Image)
        Me.LayerSaveAsContextMenuItem.Name = "LayerSaveAsContextMenuItem"
        Me.LayerSaveAsContextMenuItem.Text = "Save As"
        Me.LayerSaveAsContextMenuItem.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MapListWindow
        '
        Me.MapListWindow.Caption = Nothing
        Me.MapListWindow.Controls.Add(Me.MapListGrid)
        Me.MapListWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MapListWindow.Location = New System.Drawing.Point(1, 24)
        Me.MapListWindow.Name = "MapListWindow"
        Me.MapListWindow.PreviousDockState = CType(0, Telerik.WinControls.UI.Docking.DockState)
        Me.MapListWindow.Size = New System.Drawing.Size(231, 345)
        Me.MapListWindow.Text = "Map List"
        '
        'MapListGrid
        '
        Me.MapListGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MapListGrid.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.MapListGrid.MasterTemplate.MultiSelect = True
        Me.MapListGrid.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.MapListGrid.Name = "MapListGrid"
        Me.MapListGrid.Size = New System.Drawing.Size(231, 345)
        Me.MapListGrid.TabIndex = 3
        '
        'LegendWindow
        '
        Me.LegendWindow.Caption = Nothing
        Me.LegendWindow.Controls.Add(Me.PLegend)
        Me.LegendWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LegendWindow.Location = New System.Drawing.Point(1, 24)
        Me.LegendWindow.Name = "LegendWindow"
        Me.LegendWindow.PreviousDockState = CType(0, Telerik.WinControls.UI.Docking.DockState)
        Me.LegendWindow.Size = New System.Drawing.Size(231, 345)
        Me.LegendWindow.Text = "Legend"
        '
        'PLegend
        '
        Me.PLegend.BackColor = System.Drawing.Color.White
        Me.PLegend.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PLegend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PLegend.Location = New System.Drawing.Point(0, 0)
        Me.PLegend.Margin = New System.Windows.Forms.Padding(0)
        Me.PLegend.Name = "PLegend"
        Me.PLegend.Size = New System.Drawing.Size(231, 345)
        Me.PLegend.TabIndex = 7
        Me.PLegend.TabStop = False
        '
        'ToolTabStrip2
        '
        Me.ToolTabStrip2.CanUpdateChildIndex = True
        Me.ToolTabStrip2.CaptionVisible = False
        Me.ToolTabStrip2.Controls.Add(Me.MapWindow)
        Me.ToolTabStrip2.Controls.Add(Me.ParameterWindow)
        Me.ToolTabStrip2.Location = New System.Drawing.Point(242, 5)
        Me.ToolTabStrip2.Name = "ToolTabStrip2"
        '
        '
        '
        Me.ToolTabStrip2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip2.SelectedIndex = 0
        Me.ToolTabStrip2.Size = New System.Drawing.Size(396, 528)
        Me.ToolTabStrip2.SizeInfo.AbsoluteSize = New System.Drawing.Size(548, 347)
        Me.ToolTabStrip2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.139727!, 0.0!)
        Me.ToolTabStrip2.SizeInfo.SizeMode = Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Fill
        Me.ToolTabStrip2.SizeInfo.SplitterCorrection = New System.Drawing.Size(11, -64)
        Me.ToolTabStrip2.TabIndex = 11
        Me.ToolTabStrip2.TabStop = False
        '
        'MapWindow
        '
        Me.MapWindow.Caption = Nothing
        Me.MapWindow.Controls.Add(Me.MapBox)
        Me.MapWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MapWindow.Location = New System.Drawing.Point(1, 2)
        Me.MapWindow.Name = "MapWindow"
        Me.MapWindow.PreviousDockState = CType(0, Telerik.WinControls.UI.Docking.DockState)
        Me.MapWindow.Size = New System.Drawing.Size(394, 500)
        Me.MapWindow.Text = "Horizontal Map"
        Me.MapWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'MapBox
        '
        Me.MapBox.ActiveTool = CType(9, SharpMap.Forms.MapBox.Tools)
        Me.MapBox.BackColor = System.Drawing.Color.White
        Me.MapBox.ContextMenuStrip = Me.MapMenuStrip
        Me.MapBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.MapBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MapBox.FineZoomFactor = 10.0R
        Me.MapBox.Location = New System.Drawing.Point(0, 0)
        Me.MapBox.MapQueryMode = CType(0, SharpMap.Forms.MapBox.MapQueryType)
        Me.MapBox.Name = "MapBox"
        Me.MapBox.QueryGrowFactor = 5.0!
        Me.MapBox.QueryLayerIndex = 0
        Me.MapBox.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.MapBox.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.MapBox.ShowProgressUpdate = False
        Me.MapBox.Size = New System.Drawing.Size(394, 500)
        Me.MapBox.TabIndex = 7
        Me.MapBox.Text = "MapBox"
        Me.MapBox.WheelZoomMagnitude = -2.0R
        '
        'ParameterWindow
        '
        Me.ParameterWindow.Caption = Nothing
        Me.ParameterWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParameterWindow.Location = New System.Drawing.Point(1, 2)
        Me.ParameterWindow.Name = "ParameterWindow"
        Me.ParameterWindow.PreviousDockState = CType(0, Telerik.WinControls.UI.Docking.DockState)
        Me.ParameterWindow.Size = New System.Drawing.Size(394, 500)
        Me.ParameterWindow.Text = "Parameters"
        Me.ParameterWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'ToolTabStrip3
        '
        Me.ToolTabStrip3.CanUpdateChildIndex = True
        Me.ToolTabStrip3.Controls.Add(Me.DetailWindow)
        Me.ToolTabStrip3.Controls.Add(Me.EditorWindow)
        Me.ToolTabStrip3.Location = New System.Drawing.Point(642, 5)
        Me.ToolTabStrip3.Name = "ToolTabStrip3"
        '
        '
        '
        Me.ToolTabStrip3.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip3.SelectedIndex = 0
        Me.ToolTabStrip3.Size = New System.Drawing.Size(357, 528)
        Me.ToolTabStrip3.SizeInfo.AbsoluteSize = New System.Drawing.Size(357, 200)
        Me.ToolTabStrip3.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.04346266!, 0.1653465!)
        Me.ToolTabStrip3.SizeInfo.SplitterCorrection = New System.Drawing.Size(193, 91)
        Me.ToolTabStrip3.TabIndex = 13
        Me.ToolTabStrip3.TabStop = False
        '
        'DetailWindow
        '
        Me.DetailWindow.Caption = Nothing
        Me.DetailWindow.Controls.Add(Me.PropertyGrid)
        Me.DetailWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.DetailWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailWindow.Location = New System.Drawing.Point(1, 24)
        Me.DetailWindow.Name = "DetailWindow"
        Me.DetailWindow.PreviousDockState = CType(0, Telerik.WinControls.UI.Docking.DockState)
        Me.DetailWindow.Size = New System.Drawing.Size(355, 478)
        Me.DetailWindow.Text = "Details"
        '
        'PropertyGrid
        '
        Me.PropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid.Name = "PropertyGrid"
        Me.PropertyGrid.Size = New System.Drawing.Size(355, 478)
        Me.PropertyGrid.TabIndex = 0
        '
        'EditorWindow
        '
        Me.EditorWindow.Caption = Nothing
        Me.EditorWindow.Controls.Add(Me.RadTextBox)
        Me.EditorWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.EditorWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditorWindow.Location = New System.Drawing.Point(1, 22)
        Me.EditorWindow.Name = "EditorWindow"
        Me.EditorWindow.PreviousDockState = CType(0, Telerik.WinControls.UI.Docking.DockState)
        Me.EditorWindow.Size = New System.Drawing.Size(355, 480)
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
        Me.RadTextBox.Size = New System.Drawing.Size(355, 480)
        Me.RadTextBox.TabIndex = 3
        Me.RadTextBox.TabStop = False
        '
        'DocumentContainer
        '
        Me.DocumentContainer.Collapsed = True
        Me.DocumentContainer.Name = "DocumentContainer"
        '
        '
        '
        Me.DocumentContainer.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.DocumentContainer.SizeInfo.SizeMode = Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Fill
        Me.DocumentContainer.TabIndex = 14
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'ToolTabStrip5
        '
        Me.ToolTabStrip5.CanUpdateChildIndex = True
        Me.ToolTabStrip5.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip5.Name = "ToolTabStrip5"
        '
        '
        '
        Me.ToolTabStrip5.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.ToolTabStrip5.SelectedIndex = 0
        Me.ToolTabStrip5.Size = New System.Drawing.Size(200, 200)
        Me.ToolTabStrip5.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.04346266!, -0.1653465!)
        Me.ToolTabStrip5.SizeInfo.SplitterCorrection = New System.Drawing.Size(36, 133)
        Me.ToolTabStrip5.TabIndex = 0
        Me.ToolTabStrip5.TabStop = False
        '
        'ToolTabStrip1
        '
        Me.ToolTabStrip1.CanUpdateChildIndex = True
        Me.ToolTabStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip1.Name = "ToolTabStrip1"
        '
        '
        '
        Me.ToolTabStrip1.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.ToolTabStrip1.SelectedIndex = 0
        Me.ToolTabStrip1.Size = New System.Drawing.Size(200, 200)
        Me.ToolTabStrip1.SizeInfo.AbsoluteSize = New System.Drawing.Size(548, 200)
        Me.ToolTabStrip1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.139727!, 0!)
        Me.ToolTabStrip1.SizeInfo.SplitterCorrection = New System.Drawing.Size(11, 0)
        Me.ToolTabStrip1.TabIndex = 0
        Me.ToolTabStrip1.TabStop = False
        '
        'PrintDialog
        '
        Me.PrintDialog.UseEXDialog = True
        '
        'FormMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1004, 538)
        Me.Controls.Add(Me.RadDock)
        Me.Name = "FormMap"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormMap"
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadDock.ResumeLayout(False)
        Me.MapOverviewWindow.ResumeLayout(False)
        Me.MapMenuStrip.ResumeLayout(False)
        CType(Me.RadSplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadSplitContainer2.ResumeLayout(False)
        CType(Me.ToolTabStrip8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip8.ResumeLayout(False)
        CType(Me.ToolTabStrip4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip4.ResumeLayout(False)
        Me.MapTreeWindow.ResumeLayout(False)
        CType(Me.MapTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MapListWindow.ResumeLayout(False)
        CType(Me.MapListGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MapListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LegendWindow.ResumeLayout(False)
        CType(Me.PLegend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip2.ResumeLayout(False)
        Me.MapWindow.ResumeLayout(False)
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip3.ResumeLayout(False)
        Me.DetailWindow.ResumeLayout(False)
        CType(Me.PropertyGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EditorWindow.ResumeLayout(False)
        CType(Me.RadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentContainer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
