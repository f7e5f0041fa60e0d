Partial Class FormReport
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormReport))
        Dim TableViewDefinition2 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim TableViewDefinition3 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim TableViewDefinition4 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Me.RadDock = New Telerik.WinControls.UI.Docking.RadDock()
        Me.ColumnsWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadGridColumns = New Telerik.WinControls.UI.RadGridView()
        Me.ToolTabStrip3 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ReportTreeWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ReportTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.ReportTreeContextMenu = New Telerik.WinControls.UI.RadContextMenu(Me.components)
        Me.ReportTreeAddItemMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ReportTreeCopyItemMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ReportTreeDeleteItemMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.SeparatorItem1 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.ReportTreeRefreshMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolTabStrip1 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ReportWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadRichTextEditor = New Telerik.WinControls.UI.RadRichTextEditor()
        Me.DataWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadGridData = New Telerik.WinControls.UI.RadGridView()
        Me.StylesWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadGridStyles = New Telerik.WinControls.UI.RadGridView()
        Me.PageSizesWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadGridPageSizes = New Telerik.WinControls.UI.RadGridView()
        Me.ParameterWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.Filename = New Telerik.WinControls.UI.RadTextBox()
        Me.lParameters = New System.Windows.Forms.Label()
        Me.DBName = New System.Windows.Forms.ComboBox()
        Me.lFilename = New System.Windows.Forms.Label()
        Me.lDBName = New System.Windows.Forms.Label()
        Me.bFind = New System.Windows.Forms.Button()
        Me.DocumentContainer1 = New Telerik.WinControls.UI.Docking.DocumentContainer()
        Me.RadSplitContainer1 = New Telerik.WinControls.UI.RadSplitContainer()
        Me.ToolTabStrip4 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.DetailWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.PropertyGrid = New Telerik.WinControls.UI.RadPropertyGrid()
        Me.ToolTabStrip2 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.EditorWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadDock.SuspendLayout()
        Me.ColumnsWindow.SuspendLayout()
        CType(Me.RadGridColumns, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridColumns.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip3.SuspendLayout()
        Me.ReportTreeWindow.SuspendLayout()
        CType(Me.ReportTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip1.SuspendLayout()
        Me.ReportWindow.SuspendLayout()
        CType(Me.RadRichTextEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataWindow.SuspendLayout()
        CType(Me.RadGridData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridData.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StylesWindow.SuspendLayout()
        CType(Me.RadGridStyles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridStyles.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PageSizesWindow.SuspendLayout()
        CType(Me.RadGridPageSizes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridPageSizes.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ParameterWindow.SuspendLayout()
        CType(Me.Filename, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.RadDock.ActiveWindow = Me.ParameterWindow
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
        Me.RadDock.Padding = New System.Windows.Forms.Padding(4)
        '
        '
        '
        Me.RadDock.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadDock.Size = New System.Drawing.Size(920, 598)
        Me.RadDock.SplitterWidth = 3
        Me.RadDock.TabIndex = 7
        Me.RadDock.TabStop = False
        '
        'ColumnsWindow
        '
        Me.ColumnsWindow.Caption = Nothing
        Me.ColumnsWindow.Controls.Add(Me.RadGridColumns)
        Me.ColumnsWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColumnsWindow.Location = New System.Drawing.Point(1, 22)
        Me.ColumnsWindow.Name = "ColumnsWindow"
        Me.ColumnsWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ColumnsWindow.Size = New System.Drawing.Size(608, 542)
        Me.ColumnsWindow.Text = "Columns"
        Me.ColumnsWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'RadGridColumns
        '
        Me.RadGridColumns.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGridColumns.Location = New System.Drawing.Point(0, 0)
        '
        'RadGridColumns
        '
        Me.RadGridColumns.MasterTemplate.MultiSelect = True
        Me.RadGridColumns.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.RadGridColumns.Name = "RadGridColumns"
        Me.RadGridColumns.Size = New System.Drawing.Size(608, 542)
        Me.RadGridColumns.TabIndex = 2
        '
        'ToolTabStrip3
        '
        Me.ToolTabStrip3.CanUpdateChildIndex = True
        Me.ToolTabStrip3.Controls.Add(Me.ReportTreeWindow)
        Me.ToolTabStrip3.Location = New System.Drawing.Point(4, 4)
        Me.ToolTabStrip3.Name = "ToolTabStrip3"
        '
        '
        '
        Me.ToolTabStrip3.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip3.SelectedIndex = 0
        Me.ToolTabStrip3.Size = New System.Drawing.Size(139, 590)
        Me.ToolTabStrip3.SizeInfo.AbsoluteSize = New System.Drawing.Size(200, 437)
        Me.ToolTabStrip3.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1797459!, 0.0!)
        Me.ToolTabStrip3.SizeInfo.SplitterCorrection = New System.Drawing.Size(-100, 237)
        Me.ToolTabStrip3.TabIndex = 13
        Me.ToolTabStrip3.TabStop = False
        '
        'ReportTreeWindow
        '
        Me.ReportTreeWindow.Caption = Nothing
        Me.ReportTreeWindow.Controls.Add(Me.ReportTreeView)
        Me.ReportTreeWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.ReportTreeWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportTreeWindow.Location = New System.Drawing.Point(1, 22)
        Me.ReportTreeWindow.Name = "ReportTreeWindow"
        Me.ReportTreeWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ReportTreeWindow.Size = New System.Drawing.Size(137, 566)
        Me.ReportTreeWindow.Text = "Report Tree"
        Me.ReportTreeWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'ReportTreeView
        '
        Me.ReportTreeView.AllowDragDrop = True
        Me.ReportTreeView.AllowDrop = True
        Me.ReportTreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ReportTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReportTreeView.Location = New System.Drawing.Point(0, 0)
        Me.ReportTreeView.Name = "ReportTreeView"
        Me.ReportTreeView.RadContextMenu = Me.ReportTreeContextMenu
        Me.ReportTreeView.Size = New System.Drawing.Size(137, 566)
        Me.ReportTreeView.SpacingBetweenNodes = -1
        Me.ReportTreeView.TabIndex = 1
        '
        'ReportTreeContextMenu
        '
        Me.ReportTreeContextMenu.Items.AddRange(New Telerik.WinControls.RadItem() {Me.ReportTreeAddItemMenuItem, Me.ReportTreeCopyItemMenuItem, Me.ReportTreeDeleteItemMenuItem, Me.SeparatorItem1, Me.ReportTreeRefreshMenuItem})
        '
        'ReportTreeAddItemMenuItem
        '
        Me.ReportTreeAddItemMenuItem.Image = CType(resources.GetObject("ReportTreeAddItemMenuItem.Image"), System.Drawing.Image)
        Me.ReportTreeAddItemMenuItem.Name = "ReportTreeAddItemMenuItem"
        Me.ReportTreeAddItemMenuItem.Text = "Add Item"
        '
        'ReportTreeCopyItemMenuItem
        '
        Me.ReportTreeCopyItemMenuItem.Image = CType(resources.GetObject("ReportTreeCopyItemMenuItem.Image"), System.Drawing.Image)
        Me.ReportTreeCopyItemMenuItem.Name = "ReportTreeCopyItemMenuItem"
        Me.ReportTreeCopyItemMenuItem.Text = "Copy Item"
        '
        'ReportTreeDeleteItemMenuItem
        '
        Me.ReportTreeDeleteItemMenuItem.Image = CType(resources.GetObject("ReportTreeDeleteItemMenuItem.Image"), System.Drawing.Image)
        Me.ReportTreeDeleteItemMenuItem.Name = "ReportTreeDeleteItemMenuItem"
        Me.ReportTreeDeleteItemMenuItem.Text = "Delete Item"
        '
        'SeparatorItem1
        '
        Me.SeparatorItem1.Name = "SeparatorItem1"
        Me.SeparatorItem1.Text = "RadMenuSeparatorItem1"
        Me.SeparatorItem1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ReportTreeRefreshMenuItem
        '
        Me.ReportTreeRefreshMenuItem.Image = CType(resources.GetObject("ReportTreeRefreshMenuItem.Image"), System.Drawing.Image)
        Me.ReportTreeRefreshMenuItem.Name = "ReportTreeRefreshMenuItem"
        Me.ReportTreeRefreshMenuItem.Text = "Refresh DesignTree"
        '
        'ToolTabStrip1
        '
        Me.ToolTabStrip1.CanUpdateChildIndex = True
        Me.ToolTabStrip1.Controls.Add(Me.ReportWindow)
        Me.ToolTabStrip1.Controls.Add(Me.DataWindow)
        Me.ToolTabStrip1.Controls.Add(Me.ColumnsWindow)
        Me.ToolTabStrip1.Controls.Add(Me.StylesWindow)
        Me.ToolTabStrip1.Controls.Add(Me.PageSizesWindow)
        Me.ToolTabStrip1.Controls.Add(Me.ParameterWindow)
        Me.ToolTabStrip1.Location = New System.Drawing.Point(146, 4)
        Me.ToolTabStrip1.Name = "ToolTabStrip1"
        '
        '
        '
        Me.ToolTabStrip1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip1.SelectedIndex = 5
        Me.ToolTabStrip1.Size = New System.Drawing.Size(610, 590)
        Me.ToolTabStrip1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.3404334!, 0.0!)
        Me.ToolTabStrip1.SizeInfo.SplitterCorrection = New System.Drawing.Size(320, 0)
        Me.ToolTabStrip1.TabIndex = 13
        Me.ToolTabStrip1.TabStop = False
        '
        'ReportWindow
        '
        Me.ReportWindow.Caption = Nothing
        Me.ReportWindow.Controls.Add(Me.RadRichTextEditor)
        Me.ReportWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.ReportWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportWindow.Location = New System.Drawing.Point(1, 22)
        Me.ReportWindow.Name = "ReportWindow"
        Me.ReportWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ReportWindow.Size = New System.Drawing.Size(608, 542)
        Me.ReportWindow.Text = "Report"
        Me.ReportWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'RadRichTextEditor
        '
        Me.RadRichTextEditor.BorderColor = System.Drawing.Color.FromArgb(CType(CType(156, Byte), Integer), CType(CType(189, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.RadRichTextEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadRichTextEditor.Location = New System.Drawing.Point(0, 0)
        Me.RadRichTextEditor.Name = "RadRichTextEditor"
        Me.RadRichTextEditor.SelectionFill = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(78, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RadRichTextEditor.Size = New System.Drawing.Size(608, 542)
        Me.RadRichTextEditor.TabIndex = 6
        '
        'DataWindow
        '
        Me.DataWindow.Caption = Nothing
        Me.DataWindow.Controls.Add(Me.RadGridData)
        Me.DataWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataWindow.Location = New System.Drawing.Point(1, 24)
        Me.DataWindow.Name = "DataWindow"
        Me.DataWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DataWindow.Size = New System.Drawing.Size(459, 519)
        Me.DataWindow.Text = "Data"
        Me.DataWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'RadGridData
        '
        Me.RadGridData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGridData.Location = New System.Drawing.Point(0, 0)
        '
        'RadGridData
        '
        Me.RadGridData.MasterTemplate.ViewDefinition = TableViewDefinition2
        Me.RadGridData.Name = "RadGridData"
        Me.RadGridData.Size = New System.Drawing.Size(459, 519)
        Me.RadGridData.TabIndex = 2
        '
        'StylesWindow
        '
        Me.StylesWindow.Caption = Nothing
        Me.StylesWindow.Controls.Add(Me.RadGridStyles)
        Me.StylesWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StylesWindow.Location = New System.Drawing.Point(1, 24)
        Me.StylesWindow.Name = "StylesWindow"
        Me.StylesWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.StylesWindow.Size = New System.Drawing.Size(608, 540)
        Me.StylesWindow.Text = "Styles"
        Me.StylesWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'RadGridStyles
        '
        Me.RadGridStyles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGridStyles.Location = New System.Drawing.Point(0, 0)
        '
        'RadGridStyles
        '
        Me.RadGridStyles.MasterTemplate.MultiSelect = True
        Me.RadGridStyles.MasterTemplate.ViewDefinition = TableViewDefinition3
        Me.RadGridStyles.Name = "RadGridStyles"
        Me.RadGridStyles.Size = New System.Drawing.Size(608, 540)
        Me.RadGridStyles.TabIndex = 2
        '
        'PageSizesWindow
        '
        Me.PageSizesWindow.Caption = Nothing
        Me.PageSizesWindow.Controls.Add(Me.RadGridPageSizes)
        Me.PageSizesWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PageSizesWindow.Location = New System.Drawing.Point(1, 24)
        Me.PageSizesWindow.Name = "PageSizesWindow"
        Me.PageSizesWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.PageSizesWindow.Size = New System.Drawing.Size(608, 540)
        Me.PageSizesWindow.Text = "PageSizes"
        Me.PageSizesWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'RadGridPageSizes
        '
        Me.RadGridPageSizes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGridPageSizes.Location = New System.Drawing.Point(0, 0)
        '
        'RadGridPageSizes
        '
        Me.RadGridPageSizes.MasterTemplate.MultiSelect = True
        Me.RadGridPageSizes.MasterTemplate.ViewDefinition = TableViewDefinition4
        Me.RadGridPageSizes.Name = "RadGridPageSizes"
        Me.RadGridPageSizes.Size = New System.Drawing.Size(608, 540)
        Me.RadGridPageSizes.TabIndex = 2
        '
        'ParameterWindow
        '
        Me.ParameterWindow.Caption = Nothing
        Me.ParameterWindow.Controls.Add(Me.Filename)
        Me.ParameterWindow.Controls.Add(Me.lParameters)
        Me.ParameterWindow.Controls.Add(Me.DBName)
        Me.ParameterWindow.Controls.Add(Me.lFilename)
        Me.ParameterWindow.Controls.Add(Me.lDBName)
        Me.ParameterWindow.Controls.Add(Me.bFind)
        Me.ParameterWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParameterWindow.Location = New System.Drawing.Point(1, 22)
        Me.ParameterWindow.Name = "ParameterWindow"
        Me.ParameterWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ParameterWindow.Size = New System.Drawing.Size(608, 542)
        Me.ParameterWindow.Text = "Parameters"
        Me.ParameterWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'Filename
        '
        Me.Filename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Filename.Location = New System.Drawing.Point(233, 50)
        Me.Filename.Name = "Filename"
        '
        '
        '
        Me.Filename.RootElement.UseDefaultDisabledPaint = True
        Me.Filename.Size = New System.Drawing.Size(335, 20)
        Me.Filename.TabIndex = 462
        '
        'lParameters
        '
        Me.lParameters.Location = New System.Drawing.Point(11, 97)
        Me.lParameters.Name = "lParameters"
        Me.lParameters.Size = New System.Drawing.Size(73, 20)
        Me.lParameters.TabIndex = 66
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
        Me.DBName.Location = New System.Drawing.Point(233, 23)
        Me.DBName.MaxDropDownItems = 24
        Me.DBName.Name = "DBName"
        Me.DBName.Size = New System.Drawing.Size(335, 21)
        Me.DBName.Sorted = True
        Me.DBName.TabIndex = 57
        '
        'lFilename
        '
        Me.lFilename.Location = New System.Drawing.Point(11, 52)
        Me.lFilename.Name = "lFilename"
        Me.lFilename.Size = New System.Drawing.Size(88, 16)
        Me.lFilename.TabIndex = 65
        Me.lFilename.Text = "Filename:"
        '
        'lDBName
        '
        Me.lDBName.Location = New System.Drawing.Point(11, 28)
        Me.lDBName.Name = "lDBName"
        Me.lDBName.Size = New System.Drawing.Size(88, 16)
        Me.lDBName.TabIndex = 64
        Me.lDBName.Text = "Database:"
        '
        'bFind
        '
        Me.bFind.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFind.Location = New System.Drawing.Point(580, 50)
        Me.bFind.Name = "bFind"
        Me.bFind.Size = New System.Drawing.Size(22, 20)
        Me.bFind.TabIndex = 63
        Me.bFind.Text = ".."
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
        Me.RadSplitContainer1.Location = New System.Drawing.Point(759, 4)
        Me.RadSplitContainer1.Name = "RadSplitContainer1"
        Me.RadSplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RadSplitContainer1.Padding = New System.Windows.Forms.Padding(5)
        '
        '
        '
        Me.RadSplitContainer1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadSplitContainer1.Size = New System.Drawing.Size(157, 590)
        Me.RadSplitContainer1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1606876!, 0.0!)
        Me.RadSplitContainer1.SizeInfo.SplitterCorrection = New System.Drawing.Size(-116, 0)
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
        Me.ToolTabStrip4.Size = New System.Drawing.Size(157, 445)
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
        Me.DetailWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailWindow.Location = New System.Drawing.Point(1, 22)
        Me.DetailWindow.Name = "DetailWindow"
        Me.DetailWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DetailWindow.Size = New System.Drawing.Size(155, 421)
        Me.DetailWindow.Text = "Details"
        Me.DetailWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'PropertyGrid
        '
        Me.PropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid.HelpBarHeight = 40.0!
        Me.PropertyGrid.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid.Name = "PropertyGrid"
        Me.PropertyGrid.Size = New System.Drawing.Size(155, 421)
        Me.PropertyGrid.TabIndex = 0
        '
        'ToolTabStrip2
        '
        Me.ToolTabStrip2.CanUpdateChildIndex = True
        Me.ToolTabStrip2.Controls.Add(Me.EditorWindow)
        Me.ToolTabStrip2.Location = New System.Drawing.Point(0, 448)
        Me.ToolTabStrip2.Name = "ToolTabStrip2"
        '
        '
        '
        Me.ToolTabStrip2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip2.SelectedIndex = 0
        Me.ToolTabStrip2.Size = New System.Drawing.Size(157, 142)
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
        Me.EditorWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditorWindow.Location = New System.Drawing.Point(1, 22)
        Me.EditorWindow.Name = "EditorWindow"
        Me.EditorWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.EditorWindow.Size = New System.Drawing.Size(155, 118)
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
        Me.RadTextBox.Size = New System.Drawing.Size(155, 118)
        Me.RadTextBox.TabIndex = 3
        Me.RadTextBox.TabStop = False
        '
        'SaveFileDialog
        '
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'FormReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(920, 598)
        Me.Controls.Add(Me.RadDock)
        Me.Name = "FormReport"
        '
        '
        '
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormReports"
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadDock.ResumeLayout(False)
        Me.ColumnsWindow.ResumeLayout(False)
        CType(Me.RadGridColumns.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridColumns, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip3.ResumeLayout(False)
        Me.ReportTreeWindow.ResumeLayout(False)
        CType(Me.ReportTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip1.ResumeLayout(False)
        Me.ReportWindow.ResumeLayout(False)
        CType(Me.RadRichTextEditor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataWindow.ResumeLayout(False)
        CType(Me.RadGridData.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StylesWindow.ResumeLayout(False)
        CType(Me.RadGridStyles.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridStyles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PageSizesWindow.ResumeLayout(False)
        CType(Me.RadGridPageSizes.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridPageSizes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ParameterWindow.ResumeLayout(False)
        Me.ParameterWindow.PerformLayout()
        CType(Me.Filename, System.ComponentModel.ISupportInitialize).EndInit()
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
