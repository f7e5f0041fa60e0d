Partial Class FormChart
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormChart))
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Me.RadDock = New Telerik.WinControls.UI.Docking.RadDock()
        Me.ChartTreeWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ChartTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.TreeViewContextMenu = New Telerik.WinControls.UI.RadContextMenu(Me.components)
        Me.AddMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.CopyMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.DeleteMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolTabStrip3 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ToolTabStrip1 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ChartWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.PChart = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.StandardViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesignMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddToCombiMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.CategoriesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AxisSettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SplitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoSplitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitInSeriesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitInAreasMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatisticsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NormalDistributionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinearRegressionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MovingAverageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaxIncrementMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.NoStatisticsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisplayMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayDataMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayLegendsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayLabelsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayLimitsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisplayTitleMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayShapesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomOutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FitAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PreviousPageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextPageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyImageMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PdfWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadPdfViewer = New Telerik.WinControls.UI.RadPdfViewer()
        Me.RadPdfViewerNavigator = New Telerik.WinControls.UI.RadPdfViewerNavigator()
        Me.DataWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadGridData = New Telerik.WinControls.UI.RadGridView()
        Me.ParameterWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.DocumentContainer1 = New Telerik.WinControls.UI.Docking.DocumentContainer()
        Me.RadSplitContainer1 = New Telerik.WinControls.UI.RadSplitContainer()
        Me.ToolTabStrip4 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.DetailWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.PropertyGrid = New Telerik.WinControls.UI.RadPropertyGrid()
        Me.ToolTabStrip2 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.EditorWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.PrintDocument = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.lParameters = New System.Windows.Forms.Label()
        Me.DBName = New System.Windows.Forms.ComboBox()
        Me.lDBName = New System.Windows.Forms.Label()
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadDock.SuspendLayout()
        Me.ChartTreeWindow.SuspendLayout()
        CType(Me.ChartTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip3.SuspendLayout()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip1.SuspendLayout()
        Me.ChartWindow.SuspendLayout()
        CType(Me.PChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip.SuspendLayout()
        Me.PdfWindow.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.RadPdfViewer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPdfViewerNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataWindow.SuspendLayout()
        CType(Me.RadGridData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridData.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ParameterWindow.SuspendLayout()
        CType(Me.DocumentContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadSplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadSplitContainer1.SuspendLayout()
        CType(Me.ToolTabStrip4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip4.SuspendLayout()
        Me.DetailWindow.SuspendLayout()
        CType(Me.PropertyGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip2.SuspendLayout()
        Me.EditorWindow.SuspendLayout()
        CType(Me.RadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadDock
        '
        Me.RadDock.ActiveWindow = Me.DetailWindow
        Me.RadDock.Controls.Add(Me.ToolTabStrip3)
        Me.RadDock.Controls.Add(Me.ToolTabStrip1)
        Me.RadDock.Controls.Add(Me.DocumentContainer1)
        Me.RadDock.Controls.Add(Me.RadSplitContainer1)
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
        Me.RadDock.Size = New System.Drawing.Size(1088, 463)
        Me.RadDock.SplitterWidth = 3
        Me.RadDock.TabIndex = 7
        Me.RadDock.TabStop = False
        '
        'ChartTreeWindow
        '
        Me.ChartTreeWindow.Caption = Nothing
        Me.ChartTreeWindow.Controls.Add(Me.ChartTreeView)
        Me.ChartTreeWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.ChartTreeWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChartTreeWindow.Location = New System.Drawing.Point(1, 22)
        Me.ChartTreeWindow.Name = "ChartTreeWindow"
        Me.ChartTreeWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ChartTreeWindow.Size = New System.Drawing.Size(155, 429)
        Me.ChartTreeWindow.Text = "Chart Tree"
        Me.ChartTreeWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'ChartTreeView
        '
        Me.ChartTreeView.AllowDragDrop = True
        Me.ChartTreeView.AllowDrop = True
        Me.ChartTreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ChartTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartTreeView.Location = New System.Drawing.Point(0, 0)
        Me.ChartTreeView.Name = "ChartTreeView"
        Me.ChartTreeView.RadContextMenu = Me.TreeViewContextMenu
        Me.ChartTreeView.Size = New System.Drawing.Size(155, 429)
        Me.ChartTreeView.SpacingBetweenNodes = -1
        Me.ChartTreeView.TabIndex = 1
        '
        'TreeViewContextMenu
        '
        Me.TreeViewContextMenu.Items.AddRange(New Telerik.WinControls.RadItem() {Me.AddMenuItem, Me.CopyMenuItem, Me.DeleteMenuItem})
        '
        'AddMenuItem
        '
        Me.AddMenuItem.Image = CType(resources.GetObject("AddMenuItem.Image"), System.Drawing.Image)
        Me.AddMenuItem.Name = "AddMenuItem"
        Me.AddMenuItem.Tag = Nothing
        Me.AddMenuItem.Text = "Add Item"
        '
        'CopyMenuItem
        '
        Me.CopyMenuItem.Image = CType(resources.GetObject("CopyMenuItem.Image"), System.Drawing.Image)
        Me.CopyMenuItem.Name = "CopyMenuItem"
        Me.CopyMenuItem.Tag = Nothing
        Me.CopyMenuItem.Text = "Copy Item"
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.Image = CType(resources.GetObject("DeleteMenuItem.Image"), System.Drawing.Image)
        Me.DeleteMenuItem.Name = "DeleteMenuItem"
        Me.DeleteMenuItem.Tag = Nothing
        Me.DeleteMenuItem.Text = "Delete Item"
        '
        'ToolTabStrip3
        '
        Me.ToolTabStrip3.CanUpdateChildIndex = True
        Me.ToolTabStrip3.Controls.Add(Me.ChartTreeWindow)
        Me.ToolTabStrip3.Location = New System.Drawing.Point(5, 5)
        Me.ToolTabStrip3.Name = "ToolTabStrip3"
        '
        '
        '
        Me.ToolTabStrip3.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip3.SelectedIndex = 0
        Me.ToolTabStrip3.Size = New System.Drawing.Size(157, 453)
        Me.ToolTabStrip3.SizeInfo.AbsoluteSize = New System.Drawing.Size(200, 437)
        Me.ToolTabStrip3.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1866319!, 0.0!)
        Me.ToolTabStrip3.SizeInfo.SplitterCorrection = New System.Drawing.Size(-127, 237)
        Me.ToolTabStrip3.TabIndex = 13
        Me.ToolTabStrip3.TabStop = False
        '
        'ToolTabStrip1
        '
        Me.ToolTabStrip1.CanUpdateChildIndex = True
        Me.ToolTabStrip1.CaptionVisible = False
        Me.ToolTabStrip1.Controls.Add(Me.ChartWindow)
        Me.ToolTabStrip1.Controls.Add(Me.PdfWindow)
        Me.ToolTabStrip1.Controls.Add(Me.DataWindow)
        Me.ToolTabStrip1.Controls.Add(Me.ParameterWindow)
        Me.ToolTabStrip1.Location = New System.Drawing.Point(165, 5)
        Me.ToolTabStrip1.Name = "ToolTabStrip1"
        '
        '
        '
        Me.ToolTabStrip1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip1.SelectedIndex = 3
        Me.ToolTabStrip1.Size = New System.Drawing.Size(700, 453)
        Me.ToolTabStrip1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.3194444!, 0.0!)
        Me.ToolTabStrip1.SizeInfo.SplitterCorrection = New System.Drawing.Size(335, 0)
        Me.ToolTabStrip1.TabIndex = 13
        Me.ToolTabStrip1.TabStop = False
        '
        'ChartWindow
        '
        Me.ChartWindow.Caption = Nothing
        Me.ChartWindow.Controls.Add(Me.PChart)
        Me.ChartWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.ChartWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChartWindow.Location = New System.Drawing.Point(1, 2)
        Me.ChartWindow.Name = "ChartWindow"
        Me.ChartWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ChartWindow.Size = New System.Drawing.Size(425, 395)
        Me.ChartWindow.Text = "Chart"
        Me.ChartWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'PChart
        '
        Me.PChart.BackColor = System.Drawing.Color.White
        Me.PChart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PChart.ContextMenuStrip = Me.ContextMenuStrip
        Me.PChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PChart.Location = New System.Drawing.Point(0, 0)
        Me.PChart.Margin = New System.Windows.Forms.Padding(0)
        Me.PChart.Name = "PChart"
        Me.PChart.Size = New System.Drawing.Size(425, 395)
        Me.PChart.TabIndex = 6
        Me.PChart.TabStop = False
        '
        'ContextMenuStrip
        '
        Me.ContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StandardViewMenuItem, Me.DataViewMenuItem, Me.DesignMenuItem, Me.ToolStripSeparator12, Me.AddToCombiMenuItem, Me.ToolStripSeparator5, Me.SaveMenuItem, Me.RefreshMenuItem, Me.RefreshAllMenuItem, Me.ToolStripSeparator7, Me.CategoriesMenuItem, Me.AxisSettingsMenuItem, Me.ToolStripSeparator6, Me.SplitMenuItem, Me.ToolStripSeparator4, Me.StatisticsMenuItem, Me.ToolStripSeparator10, Me.DisplayMenuItem, Me.ToolStripSeparator3, Me.ZoomMenuItem, Me.ZoomOutMenuItem, Me.FitAllMenuItem, Me.ToolStripSeparator1, Me.PreviousPageMenuItem, Me.NextPageMenuItem, Me.ToolStripSeparator9, Me.CopyImageMenuItem, Me.ToolStripSeparator2, Me.PrintMenuItem, Me.PrintPreviewMenuItem})
        Me.ContextMenuStrip.Name = "ContextMenuStrip"
        Me.ContextMenuStrip.Size = New System.Drawing.Size(200, 504)
        '
        'StandardViewMenuItem
        '
        Me.StandardViewMenuItem.Image = CType(resources.GetObject("StandardViewMenuItem.Image"), System.Drawing.Image)
        Me.StandardViewMenuItem.Name = "StandardViewMenuItem"
        Me.StandardViewMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.StandardViewMenuItem.Text = "Standard View"
        '
        'DataViewMenuItem
        '
        Me.DataViewMenuItem.Image = CType(resources.GetObject("DataViewMenuItem.Image"), System.Drawing.Image)
        Me.DataViewMenuItem.Name = "DataViewMenuItem"
        Me.DataViewMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.DataViewMenuItem.Text = "Data View"
        '
        'DesignMenuItem
        '
        Me.DesignMenuItem.Image = CType(resources.GetObject("DesignMenuItem.Image"), System.Drawing.Image)
        Me.DesignMenuItem.Name = "DesignMenuItem"
        Me.DesignMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.DesignMenuItem.Text = "Design View"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(196, 6)
        '
        'AddToCombiMenuItem
        '
        Me.AddToCombiMenuItem.Image = CType(resources.GetObject("AddToCombiMenuItem.Image"), System.Drawing.Image)
        Me.AddToCombiMenuItem.Name = "AddToCombiMenuItem"
        Me.AddToCombiMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.AddToCombiMenuItem.Text = "Tilføj Graf til Dashboard"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(196, 6)
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.Image = CType(resources.GetObject("SaveMenuItem.Image"), System.Drawing.Image)
        Me.SaveMenuItem.Name = "SaveMenuItem"
        Me.SaveMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.SaveMenuItem.Text = "Save"
        '
        'RefreshMenuItem
        '
        Me.RefreshMenuItem.Image = CType(resources.GetObject("RefreshMenuItem.Image"), System.Drawing.Image)
        Me.RefreshMenuItem.Name = "RefreshMenuItem"
        Me.RefreshMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.RefreshMenuItem.Text = "Refresh Design"
        '
        'RefreshAllMenuItem
        '
        Me.RefreshAllMenuItem.Image = CType(resources.GetObject("RefreshAllMenuItem.Image"), System.Drawing.Image)
        Me.RefreshAllMenuItem.Name = "RefreshAllMenuItem"
        Me.RefreshAllMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.RefreshAllMenuItem.Text = "Refresh All"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(196, 6)
        '
        'CategoriesMenuItem
        '
        Me.CategoriesMenuItem.Image = CType(resources.GetObject("CategoriesMenuItem.Image"), System.Drawing.Image)
        Me.CategoriesMenuItem.Name = "CategoriesMenuItem"
        Me.CategoriesMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.CategoriesMenuItem.Text = "Categories"
        '
        'AxisSettingsMenuItem
        '
        Me.AxisSettingsMenuItem.Name = "AxisSettingsMenuItem"
        Me.AxisSettingsMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.AxisSettingsMenuItem.Text = "Axis Settings"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(196, 6)
        '
        'SplitMenuItem
        '
        Me.SplitMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NoSplitMenuItem, Me.SplitInSeriesMenuItem, Me.SplitInAreasMenuItem})
        Me.SplitMenuItem.Name = "SplitMenuItem"
        Me.SplitMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.SplitMenuItem.Text = "Split"
        '
        'NoSplitMenuItem
        '
        Me.NoSplitMenuItem.Name = "NoSplitMenuItem"
        Me.NoSplitMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.NoSplitMenuItem.Text = "No Split"
        '
        'SplitInSeriesMenuItem
        '
        Me.SplitInSeriesMenuItem.Name = "SplitInSeriesMenuItem"
        Me.SplitInSeriesMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.SplitInSeriesMenuItem.Text = "Split In Series"
        '
        'SplitInAreasMenuItem
        '
        Me.SplitInAreasMenuItem.Name = "SplitInAreasMenuItem"
        Me.SplitInAreasMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.SplitInAreasMenuItem.Text = "Split In Areas"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(196, 6)
        '
        'StatisticsMenuItem
        '
        Me.StatisticsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NormalDistributionMenuItem, Me.LinearRegressionMenuItem, Me.MovingAverageMenuItem, Me.MaxIncrementMenuItem, Me.ToolStripSeparator8, Me.NoStatisticsMenuItem})
        Me.StatisticsMenuItem.Name = "StatisticsMenuItem"
        Me.StatisticsMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.StatisticsMenuItem.Text = "Statistics"
        '
        'NormalDistributionMenuItem
        '
        Me.NormalDistributionMenuItem.Name = "NormalDistributionMenuItem"
        Me.NormalDistributionMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.NormalDistributionMenuItem.Text = "Normal Distribution"
        '
        'LinearRegressionMenuItem
        '
        Me.LinearRegressionMenuItem.Name = "LinearRegressionMenuItem"
        Me.LinearRegressionMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.LinearRegressionMenuItem.Text = "Linear Regression"
        '
        'MovingAverageMenuItem
        '
        Me.MovingAverageMenuItem.Name = "MovingAverageMenuItem"
        Me.MovingAverageMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.MovingAverageMenuItem.Text = "Moving Average"
        '
        'MaxIncrementMenuItem
        '
        Me.MaxIncrementMenuItem.Name = "MaxIncrementMenuItem"
        Me.MaxIncrementMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.MaxIncrementMenuItem.Text = "Max. Increment"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(176, 6)
        '
        'NoStatisticsMenuItem
        '
        Me.NoStatisticsMenuItem.Name = "NoStatisticsMenuItem"
        Me.NoStatisticsMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.NoStatisticsMenuItem.Text = "No Statistics"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(196, 6)
        '
        'DisplayMenuItem
        '
        Me.DisplayMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DisplayDataMenuItem, Me.DisplayLegendsMenuItem, Me.DisplayLabelsMenuItem, Me.DisplayLimitsMenuItem, Me.ToolStripSeparator11, Me.DisplayTitleMenuItem, Me.DisplayShapesMenuItem})
        Me.DisplayMenuItem.Name = "DisplayMenuItem"
        Me.DisplayMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.DisplayMenuItem.Text = "Display"
        '
        'DisplayDataMenuItem
        '
        Me.DisplayDataMenuItem.Name = "DisplayDataMenuItem"
        Me.DisplayDataMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.DisplayDataMenuItem.Text = "Display Data"
        '
        'DisplayLegendsMenuItem
        '
        Me.DisplayLegendsMenuItem.Name = "DisplayLegendsMenuItem"
        Me.DisplayLegendsMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.DisplayLegendsMenuItem.Text = "Display Legends"
        '
        'DisplayLabelsMenuItem
        '
        Me.DisplayLabelsMenuItem.Name = "DisplayLabelsMenuItem"
        Me.DisplayLabelsMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.DisplayLabelsMenuItem.Text = "Display Labels"
        '
        'DisplayLimitsMenuItem
        '
        Me.DisplayLimitsMenuItem.Name = "DisplayLimitsMenuItem"
        Me.DisplayLimitsMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.DisplayLimitsMenuItem.Text = "Display Limits"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(156, 6)
        '
        'DisplayTitleMenuItem
        '
        Me.DisplayTitleMenuItem.Name = "DisplayTitleMenuItem"
        Me.DisplayTitleMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.DisplayTitleMenuItem.Text = "Display Title"
        '
        'DisplayShapesMenuItem
        '
        Me.DisplayShapesMenuItem.Name = "DisplayShapesMenuItem"
        Me.DisplayShapesMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.DisplayShapesMenuItem.Text = "Display Shapes"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(196, 6)
        '
        'ZoomMenuItem
        '
        Me.ZoomMenuItem.Image = CType(resources.GetObject("ZoomMenuItem.Image"), System.Drawing.Image)
        Me.ZoomMenuItem.Name = "ZoomMenuItem"
        Me.ZoomMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ZoomMenuItem.Text = "Zoom"
        '
        'ZoomOutMenuItem
        '
        Me.ZoomOutMenuItem.Name = "ZoomOutMenuItem"
        Me.ZoomOutMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ZoomOutMenuItem.Text = "Zoom Out"
        '
        'FitAllMenuItem
        '
        Me.FitAllMenuItem.Image = CType(resources.GetObject("FitAllMenuItem.Image"), System.Drawing.Image)
        Me.FitAllMenuItem.Name = "FitAllMenuItem"
        Me.FitAllMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.FitAllMenuItem.Text = "Fit All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(196, 6)
        '
        'PreviousPageMenuItem
        '
        Me.PreviousPageMenuItem.Name = "PreviousPageMenuItem"
        Me.PreviousPageMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.PreviousPageMenuItem.Text = "Previous Page"
        '
        'NextPageMenuItem
        '
        Me.NextPageMenuItem.Name = "NextPageMenuItem"
        Me.NextPageMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.NextPageMenuItem.Text = "Next Page"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(196, 6)
        '
        'CopyImageMenuItem
        '
        Me.CopyImageMenuItem.Image = CType(resources.GetObject("CopyImageMenuItem.Image"), System.Drawing.Image)
        Me.CopyImageMenuItem.Name = "CopyImageMenuItem"
        Me.CopyImageMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.CopyImageMenuItem.Text = "Copy"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(196, 6)
        '
        'PrintMenuItem
        '
        Me.PrintMenuItem.Image = CType(resources.GetObject("PrintMenuItem.Image"), System.Drawing.Image)
        Me.PrintMenuItem.Name = "PrintMenuItem"
        Me.PrintMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.PrintMenuItem.Text = "Print"
        '
        'PrintPreviewMenuItem
        '
        Me.PrintPreviewMenuItem.Image = CType(resources.GetObject("PrintPreviewMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewMenuItem.Name = "PrintPreviewMenuItem"
        Me.PrintPreviewMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.PrintPreviewMenuItem.Text = "Print Preview"
        '
        'PdfWindow
        '
        Me.PdfWindow.Caption = Nothing
        Me.PdfWindow.Controls.Add(Me.TableLayoutPanel1)
        Me.PdfWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PdfWindow.Location = New System.Drawing.Point(1, 2)
        Me.PdfWindow.Name = "PdfWindow"
        Me.PdfWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.PdfWindow.Size = New System.Drawing.Size(430, 425)
        Me.PdfWindow.Text = "PDF"
        Me.PdfWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.RadPdfViewer, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.RadPdfViewerNavigator, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(430, 425)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'RadPdfViewer
        '
        Me.RadPdfViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPdfViewer.EnableKeyMap = True
        Me.RadPdfViewer.Location = New System.Drawing.Point(0, 38)
        Me.RadPdfViewer.Margin = New System.Windows.Forms.Padding(0)
        Me.RadPdfViewer.Name = "RadPdfViewer"
        Me.RadPdfViewer.Size = New System.Drawing.Size(430, 387)
        Me.RadPdfViewer.TabIndex = 0
        Me.RadPdfViewer.ThumbnailsScaleFactor = 0.15!
        '
        'RadPdfViewerNavigator
        '
        Me.RadPdfViewerNavigator.AssociatedViewer = Me.RadPdfViewer
        Me.RadPdfViewerNavigator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPdfViewerNavigator.Location = New System.Drawing.Point(0, 0)
        Me.RadPdfViewerNavigator.Margin = New System.Windows.Forms.Padding(0)
        Me.RadPdfViewerNavigator.Name = "RadPdfViewerNavigator"
        Me.RadPdfViewerNavigator.Size = New System.Drawing.Size(430, 38)
        Me.RadPdfViewerNavigator.TabIndex = 1
        '
        'DataWindow
        '
        Me.DataWindow.Caption = Nothing
        Me.DataWindow.Controls.Add(Me.RadGridData)
        Me.DataWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataWindow.Location = New System.Drawing.Point(1, 2)
        Me.DataWindow.Name = "DataWindow"
        Me.DataWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DataWindow.Size = New System.Drawing.Size(425, 395)
        Me.DataWindow.Text = "Data"
        Me.DataWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'RadGridData
        '
        Me.RadGridData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGridData.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.RadGridData.MasterTemplate.MultiSelect = True
        Me.RadGridData.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.RadGridData.Name = "RadGridData"
        Me.RadGridData.Size = New System.Drawing.Size(425, 395)
        Me.RadGridData.TabIndex = 2
        '
        'ParameterWindow
        '
        Me.ParameterWindow.Caption = Nothing
        Me.ParameterWindow.Controls.Add(Me.lParameters)
        Me.ParameterWindow.Controls.Add(Me.DBName)
        Me.ParameterWindow.Controls.Add(Me.lDBName)
        Me.ParameterWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParameterWindow.Location = New System.Drawing.Point(1, 2)
        Me.ParameterWindow.Name = "ParameterWindow"
        Me.ParameterWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ParameterWindow.Size = New System.Drawing.Size(698, 425)
        Me.ParameterWindow.Text = "Parameters"
        Me.ParameterWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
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
        Me.DocumentContainer1.SplitterWidth = 3
        Me.DocumentContainer1.TabIndex = 14
        '
        'RadSplitContainer1
        '
        Me.RadSplitContainer1.Controls.Add(Me.ToolTabStrip4)
        Me.RadSplitContainer1.Controls.Add(Me.ToolTabStrip2)
        Me.RadSplitContainer1.IsCleanUpTarget = True
        Me.RadSplitContainer1.Location = New System.Drawing.Point(868, 5)
        Me.RadSplitContainer1.Name = "RadSplitContainer1"
        Me.RadSplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RadSplitContainer1.Padding = New System.Windows.Forms.Padding(5)
        '
        '
        '
        Me.RadSplitContainer1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadSplitContainer1.Size = New System.Drawing.Size(215, 453)
        Me.RadSplitContainer1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1328125!, 0.0!)
        Me.RadSplitContainer1.SizeInfo.SplitterCorrection = New System.Drawing.Size(-104, 0)
        Me.RadSplitContainer1.SplitterWidth = 3
        Me.RadSplitContainer1.TabIndex = 15
        Me.RadSplitContainer1.TabStop = False
        '
        'ToolTabStrip4
        '
        Me.ToolTabStrip4.CanUpdateChildIndex = True
        Me.ToolTabStrip4.Controls.Add(Me.DetailWindow)
        Me.ToolTabStrip4.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip4.Name = "ToolTabStrip4"
        '
        '
        '
        Me.ToolTabStrip4.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip4.SelectedIndex = 0
        Me.ToolTabStrip4.Size = New System.Drawing.Size(215, 341)
        Me.ToolTabStrip4.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.0006060706!, 0.2573771!)
        Me.ToolTabStrip4.SizeInfo.SplitterCorrection = New System.Drawing.Size(44, 157)
        Me.ToolTabStrip4.TabIndex = 15
        Me.ToolTabStrip4.TabStop = False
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
        Me.DetailWindow.Size = New System.Drawing.Size(213, 317)
        Me.DetailWindow.Text = "Details"
        Me.DetailWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'PropertyGrid
        '
        Me.PropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid.HelpBarHeight = 40.0!
        Me.PropertyGrid.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid.Name = "PropertyGrid"
        Me.PropertyGrid.Size = New System.Drawing.Size(213, 317)
        Me.PropertyGrid.TabIndex = 0
        '
        'ToolTabStrip2
        '
        Me.ToolTabStrip2.CanUpdateChildIndex = True
        Me.ToolTabStrip2.Controls.Add(Me.EditorWindow)
        Me.ToolTabStrip2.Location = New System.Drawing.Point(0, 344)
        Me.ToolTabStrip2.Name = "ToolTabStrip2"
        '
        '
        '
        Me.ToolTabStrip2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip2.SelectedIndex = 0
        Me.ToolTabStrip2.Size = New System.Drawing.Size(215, 109)
        Me.ToolTabStrip2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.0006060706!, -0.2573771!)
        Me.ToolTabStrip2.SizeInfo.SplitterCorrection = New System.Drawing.Size(44, -157)
        Me.ToolTabStrip2.TabIndex = 16
        Me.ToolTabStrip2.TabStop = False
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
        Me.EditorWindow.Size = New System.Drawing.Size(213, 85)
        Me.EditorWindow.Text = "Editor"
        Me.EditorWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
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
        Me.RadTextBox.Size = New System.Drawing.Size(213, 85)
        Me.RadTextBox.TabIndex = 3
        Me.RadTextBox.TabStop = False
        '
        'PrintDocument
        '
        '
        'PrintDialog
        '
        Me.PrintDialog.UseEXDialog = True
        '
        'lParameters
        '
        Me.lParameters.Location = New System.Drawing.Point(10, 54)
        Me.lParameters.Name = "lParameters"
        Me.lParameters.Size = New System.Drawing.Size(73, 20)
        Me.lParameters.TabIndex = 467
        Me.lParameters.Text = "Parameters:"
        '
        'DBName
        '
        Me.DBName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBName.DropDownWidth = 150
        Me.DBName.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.DBName.FormattingEnabled = True
        Me.DBName.ItemHeight = 13
        Me.DBName.Location = New System.Drawing.Point(232, 13)
        Me.DBName.MaxDropDownItems = 24
        Me.DBName.Name = "DBName"
        Me.DBName.Size = New System.Drawing.Size(426, 21)
        Me.DBName.Sorted = True
        Me.DBName.TabIndex = 463
        '
        'lDBName
        '
        Me.lDBName.Location = New System.Drawing.Point(10, 18)
        Me.lDBName.Name = "lDBName"
        Me.lDBName.Size = New System.Drawing.Size(88, 16)
        Me.lDBName.TabIndex = 465
        Me.lDBName.Text = "Database:"
        '
        'FormChart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1088, 463)
        Me.Controls.Add(Me.RadDock)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormChart"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormChart"
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadDock.ResumeLayout(False)
        Me.ChartTreeWindow.ResumeLayout(False)
        CType(Me.ChartTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip3.ResumeLayout(False)
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip1.ResumeLayout(False)
        Me.ChartWindow.ResumeLayout(False)
        CType(Me.PChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip.ResumeLayout(False)
        Me.PdfWindow.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.RadPdfViewer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPdfViewerNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataWindow.ResumeLayout(False)
        CType(Me.RadGridData.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ParameterWindow.ResumeLayout(False)
        CType(Me.DocumentContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadSplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadSplitContainer1.ResumeLayout(False)
        CType(Me.ToolTabStrip4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip4.ResumeLayout(False)
        Me.DetailWindow.ResumeLayout(False)
        CType(Me.PropertyGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip2.ResumeLayout(False)
        Me.EditorWindow.ResumeLayout(False)
        CType(Me.RadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
