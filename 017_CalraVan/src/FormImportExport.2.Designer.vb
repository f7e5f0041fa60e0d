Partial Class FormImportExport
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim TableViewDefinition2 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim TableViewDefinition3 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim TableViewDefinition4 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormImportExport))
        Me.RadDock = New Telerik.WinControls.UI.Docking.RadDock()
        Me.ParameterWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.DBType2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBType1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBName2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBName1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.lDBName = New System.Windows.Forms.Label()
        Me.lParameters = New System.Windows.Forms.Label()
        Me.lTo = New System.Windows.Forms.Label()
        Me.bFindDB1 = New System.Windows.Forms.Button()
        Me.lFrom = New System.Windows.Forms.Label()
        Me.bFindDB2 = New System.Windows.Forms.Button()
        Me.lDBType = New System.Windows.Forms.Label()
        Me.ToolTabStrip4 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ImportTreeWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ImportTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.ImportTreeViewContextMenu = New Telerik.WinControls.UI.RadContextMenu(Me.components)
        Me.ImportTreeAddItemMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportTreeCopyItemMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportTreeDeleteItemMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.SeparatorItem1 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.ImportTreeRefreshMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolTabStrip2 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.StatusWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadGridStatus = New Telerik.WinControls.UI.RadGridView()
        Me.InWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadGridInput = New Telerik.WinControls.UI.RadGridView()
        Me.OutWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadGridOutput = New Telerik.WinControls.UI.RadGridView()
        Me.DataMapperWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadGridDataMapper = New Telerik.WinControls.UI.RadGridView()
        Me.LogWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.WebBrowser = New System.Windows.Forms.WebBrowser()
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
        Me.bExecute = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.ImportContextMenu = New Telerik.WinControls.UI.RadContextMenu(Me.components)
        Me.ImportExecuteMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuSeparatorItem1 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.ImportViewContextMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportStandardViewMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportDesignViewMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportDataMapperMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportLoadColumnsMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportDeleteColumnMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportUpdateColumnsMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportRefreshMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportRefreshAllMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportRefreshDefinitionMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportSelectMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportSelectAllMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportDeselectAllMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportSelectMarkedMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ImportDeselectMarkedMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadContextMenuManager1 = New Telerik.WinControls.UI.RadContextMenuManager()
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadDock.SuspendLayout()
        Me.ParameterWindow.SuspendLayout()
        CType(Me.DBType2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBType1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBName2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip4.SuspendLayout()
        Me.ImportTreeWindow.SuspendLayout()
        CType(Me.ImportTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip2.SuspendLayout()
        Me.StatusWindow.SuspendLayout()
        CType(Me.RadGridStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridStatus.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InWindow.SuspendLayout()
        CType(Me.RadGridInput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridInput.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OutWindow.SuspendLayout()
        CType(Me.RadGridOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridOutput.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DataMapperWindow.SuspendLayout()
        CType(Me.RadGridDataMapper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridDataMapper.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LogWindow.SuspendLayout()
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
        CType(Me.bExecute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadDock
        '
        Me.RadDock.ActiveWindow = Me.StatusWindow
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
        Me.RadDock.Size = New System.Drawing.Size(1030, 636)
        Me.RadDock.TabIndex = 0
        Me.RadDock.TabStop = False
        '
        'ParameterWindow
        '
        Me.ParameterWindow.Caption = Nothing
        Me.ParameterWindow.Controls.Add(Me.DBType2)
        Me.ParameterWindow.Controls.Add(Me.DBType1)
        Me.ParameterWindow.Controls.Add(Me.DBName2)
        Me.ParameterWindow.Controls.Add(Me.DBName1)
        Me.ParameterWindow.Controls.Add(Me.lDBName)
        Me.ParameterWindow.Controls.Add(Me.lParameters)
        Me.ParameterWindow.Controls.Add(Me.lTo)
        Me.ParameterWindow.Controls.Add(Me.bFindDB1)
        Me.ParameterWindow.Controls.Add(Me.lFrom)
        Me.ParameterWindow.Controls.Add(Me.bFindDB2)
        Me.ParameterWindow.Controls.Add(Me.lDBType)
        Me.ParameterWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParameterWindow.Location = New System.Drawing.Point(1, 22)
        Me.ParameterWindow.Name = "ParameterWindow"
        '
        '
        '
        Me.ParameterWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.RadContextMenuManager1.SetRadContextMenu(Me.ParameterWindow, Me.ImportContextMenu)
        Me.ParameterWindow.Size = New System.Drawing.Size(552, 578)
        Me.ParameterWindow.Text = "Parameters"
        Me.ParameterWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'DBType2
        '
        Me.DBType2.AutoCompleteDisplayMember = Nothing
        Me.DBType2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBType2.AutoCompleteValueMember = Nothing
        Me.DBType2.DropDownAnimationEnabled = True
        Me.DBType2.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBType2.Location = New System.Drawing.Point(105, 60)
        Me.DBType2.Name = "DBType2"
        '
        '
        '
        Me.DBType2.RootElement.UseDefaultDisabledPaint = True
        Me.DBType2.Size = New System.Drawing.Size(122, 20)
        Me.DBType2.TabIndex = 449
        '
        'DBType1
        '
        Me.DBType1.AutoCompleteDisplayMember = Nothing
        Me.DBType1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBType1.AutoCompleteValueMember = Nothing
        Me.DBType1.DropDownAnimationEnabled = True
        Me.DBType1.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBType1.Location = New System.Drawing.Point(105, 35)
        Me.DBType1.Name = "DBType1"
        '
        '
        '
        Me.DBType1.RootElement.UseDefaultDisabledPaint = True
        Me.DBType1.Size = New System.Drawing.Size(122, 20)
        Me.DBType1.TabIndex = 448
        '
        'DBName2
        '
        Me.DBName2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBName2.AutoCompleteDisplayMember = Nothing
        Me.DBName2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBName2.AutoCompleteValueMember = Nothing
        Me.DBName2.DropDownAnimationEnabled = True
        Me.DBName2.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBName2.Location = New System.Drawing.Point(233, 60)
        Me.DBName2.Name = "DBName2"
        '
        '
        '
        Me.DBName2.RootElement.UseDefaultDisabledPaint = True
        Me.DBName2.Size = New System.Drawing.Size(273, 20)
        Me.DBName2.TabIndex = 447
        '
        'DBName1
        '
        Me.DBName1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBName1.AutoCompleteDisplayMember = Nothing
        Me.DBName1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBName1.AutoCompleteValueMember = Nothing
        Me.DBName1.DropDownAnimationEnabled = True
        Me.DBName1.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBName1.Location = New System.Drawing.Point(233, 35)
        Me.DBName1.Name = "DBName1"
        '
        '
        '
        Me.DBName1.RootElement.UseDefaultDisabledPaint = True
        Me.DBName1.Size = New System.Drawing.Size(273, 20)
        Me.DBName1.TabIndex = 446
        '
        'lDBName
        '
        Me.lDBName.Location = New System.Drawing.Point(235, 11)
        Me.lDBName.Name = "lDBName"
        Me.lDBName.Size = New System.Drawing.Size(139, 16)
        Me.lDBName.TabIndex = 45
        Me.lDBName.Text = "Database Name:"
        '
        'lParameters
        '
        Me.lParameters.Location = New System.Drawing.Point(10, 93)
        Me.lParameters.Name = "lParameters"
        Me.lParameters.Size = New System.Drawing.Size(73, 20)
        Me.lParameters.TabIndex = 55
        Me.lParameters.Text = "Parameters:"
        '
        'lTo
        '
        Me.lTo.Location = New System.Drawing.Point(10, 63)
        Me.lTo.Name = "lTo"
        Me.lTo.Size = New System.Drawing.Size(88, 16)
        Me.lTo.TabIndex = 51
        Me.lTo.Text = "To Database:"
        '
        'bFindDB1
        '
        Me.bFindDB1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindDB1.Location = New System.Drawing.Point(512, 35)
        Me.bFindDB1.Name = "bFindDB1"
        Me.bFindDB1.Size = New System.Drawing.Size(22, 20)
        Me.bFindDB1.TabIndex = 46
        Me.bFindDB1.Text = ".."
        '
        'lFrom
        '
        Me.lFrom.Location = New System.Drawing.Point(10, 39)
        Me.lFrom.Name = "lFrom"
        Me.lFrom.Size = New System.Drawing.Size(88, 16)
        Me.lFrom.TabIndex = 50
        Me.lFrom.Text = "From Database:"
        '
        'bFindDB2
        '
        Me.bFindDB2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindDB2.Location = New System.Drawing.Point(512, 59)
        Me.bFindDB2.Name = "bFindDB2"
        Me.bFindDB2.Size = New System.Drawing.Size(22, 20)
        Me.bFindDB2.TabIndex = 49
        Me.bFindDB2.Text = ".."
        '
        'lDBType
        '
        Me.lDBType.Location = New System.Drawing.Point(107, 11)
        Me.lDBType.Name = "lDBType"
        Me.lDBType.Size = New System.Drawing.Size(96, 16)
        Me.lDBType.TabIndex = 44
        Me.lDBType.Text = "Database Type"
        '
        'ToolTabStrip4
        '
        Me.ToolTabStrip4.CanUpdateChildIndex = True
        Me.ToolTabStrip4.Controls.Add(Me.ImportTreeWindow)
        Me.ToolTabStrip4.Location = New System.Drawing.Point(5, 5)
        Me.ToolTabStrip4.Name = "ToolTabStrip4"
        '
        '
        '
        Me.ToolTabStrip4.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip4.SelectedIndex = 0
        Me.ToolTabStrip4.Size = New System.Drawing.Size(184, 626)
        Me.ToolTabStrip4.SizeInfo.AbsoluteSize = New System.Drawing.Size(200, 437)
        Me.ToolTabStrip4.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1512177!, 0.0!)
        Me.ToolTabStrip4.SizeInfo.SplitterCorrection = New System.Drawing.Size(-139, 237)
        Me.ToolTabStrip4.TabIndex = 10
        Me.ToolTabStrip4.TabStop = False
        '
        'ImportTreeWindow
        '
        Me.ImportTreeWindow.Caption = Nothing
        Me.ImportTreeWindow.Controls.Add(Me.ImportTreeView)
        Me.ImportTreeWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.None
        Me.ImportTreeWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImportTreeWindow.Location = New System.Drawing.Point(1, 24)
        Me.ImportTreeWindow.Name = "ImportTreeWindow"
        '
        '
        '
        Me.ImportTreeWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ImportTreeWindow.Size = New System.Drawing.Size(182, 600)
        Me.ImportTreeWindow.Text = "Import Tree"
        '
        'ImportTreeView
        '
        Me.ImportTreeView.CheckBoxes = True
        Me.ImportTreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ImportTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ImportTreeView.Location = New System.Drawing.Point(0, 0)
        Me.ImportTreeView.Name = "ImportTreeView"
        Me.ImportTreeView.RadContextMenu = Me.ImportTreeViewContextMenu
        Me.ImportTreeView.Size = New System.Drawing.Size(182, 600)
        Me.ImportTreeView.SpacingBetweenNodes = -1
        Me.ImportTreeView.TabIndex = 0
        '
        'ImportTreeViewContextMenu
        '
        Me.ImportTreeViewContextMenu.Items.AddRange(New Telerik.WinControls.RadItem() {Me.ImportTreeAddItemMenuItem, Me.ImportTreeCopyItemMenuItem, Me.ImportTreeDeleteItemMenuItem, Me.SeparatorItem1, Me.ImportTreeRefreshMenuItem})
        '
        'ImportTreeAddItemMenuItem
        '
        Me.ImportTreeAddItemMenuItem.Image = CType(resources.GetObject("ImportTreeAddItemMenuItem.Image"), System.Drawing.Image)
        Me.ImportTreeAddItemMenuItem.Name = "ImportTreeAddItemMenuItem"
        Me.ImportTreeAddItemMenuItem.Text = "Add Item"
        '
        'ImportTreeCopyItemMenuItem
        '
        Me.ImportTreeCopyItemMenuItem.Image = CType(resources.GetObject("ImportTreeCopyItemMenuItem.Image"), System.Drawing.Image)
        Me.ImportTreeCopyItemMenuItem.Name = "ImportTreeCopyItemMenuItem"
        Me.ImportTreeCopyItemMenuItem.Text = "Copy Item"
        '
        'ImportTreeDeleteItemMenuItem
        '
        Me.ImportTreeDeleteItemMenuItem.Image = CType(resources.GetObject("ImportTreeDeleteItemMenuItem.Image"), System.Drawing.Image)
        Me.ImportTreeDeleteItemMenuItem.Name = "ImportTreeDeleteItemMenuItem"
        Me.ImportTreeDeleteItemMenuItem.Text = "Delete Item"
        '
        'SeparatorItem1
        '
        Me.SeparatorItem1.Name = "SeparatorItem1"
        Me.SeparatorItem1.Text = ""
        Me.SeparatorItem1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImportTreeRefreshMenuItem
        '
        Me.ImportTreeRefreshMenuItem.Image = CType(resources.GetObject("ImportTreeRefreshMenuItem.Image"), System.Drawing.Image)
        Me.ImportTreeRefreshMenuItem.Name = "ImportTreeRefreshMenuItem"
        Me.ImportTreeRefreshMenuItem.Text = "Refresh"
        '
        'ToolTabStrip2
        '
        Me.ToolTabStrip2.CanUpdateChildIndex = True
        Me.ToolTabStrip2.Controls.Add(Me.StatusWindow)
        Me.ToolTabStrip2.Controls.Add(Me.InWindow)
        Me.ToolTabStrip2.Controls.Add(Me.OutWindow)
        Me.ToolTabStrip2.Controls.Add(Me.DataMapperWindow)
        Me.ToolTabStrip2.Controls.Add(Me.ParameterWindow)
        Me.ToolTabStrip2.Controls.Add(Me.LogWindow)
        Me.ToolTabStrip2.Location = New System.Drawing.Point(193, 5)
        Me.ToolTabStrip2.Name = "ToolTabStrip2"
        '
        '
        '
        Me.ToolTabStrip2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip2.SelectedIndex = 0
        Me.ToolTabStrip2.Size = New System.Drawing.Size(554, 626)
        Me.ToolTabStrip2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.214104!, 0.0!)
        Me.ToolTabStrip2.SizeInfo.SplitterCorrection = New System.Drawing.Size(217, 0)
        Me.ToolTabStrip2.TabIndex = 11
        Me.ToolTabStrip2.TabStop = False
        '
        'StatusWindow
        '
        Me.StatusWindow.AutoScroll = True
        Me.StatusWindow.Caption = Nothing
        Me.StatusWindow.Controls.Add(Me.RadGridStatus)
        Me.StatusWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusWindow.Location = New System.Drawing.Point(1, 22)
        Me.StatusWindow.Name = "StatusWindow"
        '
        '
        '
        Me.StatusWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.RadContextMenuManager1.SetRadContextMenu(Me.StatusWindow, Me.ImportContextMenu)
        Me.StatusWindow.Size = New System.Drawing.Size(552, 578)
        Me.StatusWindow.Text = "Status"
        Me.StatusWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'RadGridStatus
        '
        Me.RadGridStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGridStatus.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.RadGridStatus.MasterTemplate.MultiSelect = True
        Me.RadGridStatus.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.RadGridStatus.Name = "RadGridStatus"
        Me.RadContextMenuManager1.SetRadContextMenu(Me.RadGridStatus, Me.ImportContextMenu)
        Me.RadGridStatus.Size = New System.Drawing.Size(552, 578)
        Me.RadGridStatus.TabIndex = 2
        '
        'InWindow
        '
        Me.InWindow.Caption = Nothing
        Me.InWindow.Controls.Add(Me.RadGridInput)
        Me.InWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InWindow.Location = New System.Drawing.Point(1, 24)
        Me.InWindow.Name = "InWindow"
        '
        '
        '
        Me.InWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.RadContextMenuManager1.SetRadContextMenu(Me.InWindow, Me.ImportContextMenu)
        Me.InWindow.Size = New System.Drawing.Size(543, 479)
        Me.InWindow.Text = "Input"
        '
        'RadGridInput
        '
        Me.RadGridInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGridInput.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.RadGridInput.MasterTemplate.ViewDefinition = TableViewDefinition2
        Me.RadGridInput.Name = "RadGridInput"
        Me.RadGridInput.Size = New System.Drawing.Size(543, 479)
        Me.RadGridInput.TabIndex = 2
        '
        'OutWindow
        '
        Me.OutWindow.Caption = Nothing
        Me.OutWindow.Controls.Add(Me.RadGridOutput)
        Me.OutWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OutWindow.Location = New System.Drawing.Point(1, 24)
        Me.OutWindow.Name = "OutWindow"
        '
        '
        '
        Me.OutWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.RadContextMenuManager1.SetRadContextMenu(Me.OutWindow, Me.ImportContextMenu)
        Me.OutWindow.Size = New System.Drawing.Size(549, 489)
        Me.OutWindow.Text = "Output"
        '
        'RadGridOutput
        '
        Me.RadGridOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGridOutput.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.RadGridOutput.MasterTemplate.MultiSelect = True
        Me.RadGridOutput.MasterTemplate.ViewDefinition = TableViewDefinition3
        Me.RadGridOutput.Name = "RadGridOutput"
        Me.RadGridOutput.Size = New System.Drawing.Size(549, 489)
        Me.RadGridOutput.TabIndex = 2
        '
        'DataMapperWindow
        '
        Me.DataMapperWindow.Caption = Nothing
        Me.DataMapperWindow.Controls.Add(Me.RadGridDataMapper)
        Me.DataMapperWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataMapperWindow.Location = New System.Drawing.Point(1, 24)
        Me.DataMapperWindow.Name = "DataMapperWindow"
        '
        '
        '
        Me.DataMapperWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.RadContextMenuManager1.SetRadContextMenu(Me.DataMapperWindow, Me.ImportContextMenu)
        Me.DataMapperWindow.Size = New System.Drawing.Size(552, 576)
        Me.DataMapperWindow.Text = "Data Mapper"
        '
        'RadGridDataMapper
        '
        Me.RadGridDataMapper.AllowDrop = True
        Me.RadGridDataMapper.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGridDataMapper.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.RadGridDataMapper.MasterTemplate.AllowColumnReorder = False
        Me.RadGridDataMapper.MasterTemplate.MultiSelect = True
        Me.RadGridDataMapper.MasterTemplate.ViewDefinition = TableViewDefinition4
        Me.RadGridDataMapper.Name = "RadGridDataMapper"
        Me.RadGridDataMapper.Size = New System.Drawing.Size(552, 576)
        Me.RadGridDataMapper.TabIndex = 3
        '
        'LogWindow
        '
        Me.LogWindow.Caption = Nothing
        Me.LogWindow.Controls.Add(Me.WebBrowser)
        Me.LogWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LogWindow.Location = New System.Drawing.Point(1, 22)
        Me.LogWindow.Name = "LogWindow"
        '
        '
        '
        Me.LogWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.LogWindow.Size = New System.Drawing.Size(543, 518)
        Me.LogWindow.Text = "Log"
        Me.LogWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'WebBrowser
        '
        Me.WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(543, 518)
        Me.WebBrowser.TabIndex = 0
        '
        'RadSplitContainer1
        '
        Me.RadSplitContainer1.Controls.Add(Me.ToolTabStrip3)
        Me.RadSplitContainer1.Controls.Add(Me.ToolTabStrip1)
        Me.RadSplitContainer1.IsCleanUpTarget = True
        Me.RadSplitContainer1.Location = New System.Drawing.Point(751, 5)
        Me.RadSplitContainer1.Name = "RadSplitContainer1"
        Me.RadSplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RadSplitContainer1.Padding = New System.Windows.Forms.Padding(5)
        '
        '
        '
        Me.RadSplitContainer1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadSplitContainer1.Size = New System.Drawing.Size(274, 626)
        Me.RadSplitContainer1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.06288624!, 0.2074074!)
        Me.RadSplitContainer1.SizeInfo.SplitterCorrection = New System.Drawing.Size(-1, 112)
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
        Me.ToolTabStrip3.Size = New System.Drawing.Size(274, 440)
        Me.ToolTabStrip3.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.04336642!, 0.2074074!)
        Me.ToolTabStrip3.SizeInfo.SplitterCorrection = New System.Drawing.Size(36, 112)
        Me.ToolTabStrip3.TabIndex = 13
        Me.ToolTabStrip3.TabStop = False
        '
        'DetailWindow
        '
        Me.DetailWindow.Caption = Nothing
        Me.DetailWindow.Controls.Add(Me.PropertyGrid)
        Me.DetailWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.DetailWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailWindow.Location = New System.Drawing.Point(1, 24)
        Me.DetailWindow.Name = "DetailWindow"
        '
        '
        '
        Me.DetailWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DetailWindow.Size = New System.Drawing.Size(272, 414)
        Me.DetailWindow.Text = "Details"
        '
        'PropertyGrid
        '
        Me.PropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid.EnableFiltering = False
        Me.PropertyGrid.EnableSorting = False
        Me.PropertyGrid.HelpBarHeight = 40.0!
        Me.PropertyGrid.ItemHeight = 20
        Me.PropertyGrid.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid.Name = "PropertyGrid"
        Me.PropertyGrid.Size = New System.Drawing.Size(272, 414)
        Me.PropertyGrid.TabIndex = 0
        '
        'ToolTabStrip1
        '
        Me.ToolTabStrip1.CanUpdateChildIndex = True
        Me.ToolTabStrip1.Controls.Add(Me.EditorWindow)
        Me.ToolTabStrip1.Location = New System.Drawing.Point(0, 444)
        Me.ToolTabStrip1.Name = "ToolTabStrip1"
        '
        '
        '
        Me.ToolTabStrip1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip1.SelectedIndex = 0
        Me.ToolTabStrip1.Size = New System.Drawing.Size(274, 182)
        Me.ToolTabStrip1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.04336642!, 0.2074074!)
        Me.ToolTabStrip1.SizeInfo.SplitterCorrection = New System.Drawing.Size(36, 112)
        Me.ToolTabStrip1.TabIndex = 14
        Me.ToolTabStrip1.TabStop = False
        '
        'EditorWindow
        '
        Me.EditorWindow.Caption = Nothing
        Me.EditorWindow.Controls.Add(Me.RadTextBox)
        Me.EditorWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.EditorWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditorWindow.Location = New System.Drawing.Point(1, 24)
        Me.EditorWindow.Name = "EditorWindow"
        '
        '
        '
        Me.EditorWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.EditorWindow.Size = New System.Drawing.Size(272, 156)
        Me.EditorWindow.Text = "Editor"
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
        Me.RadTextBox.Size = New System.Drawing.Size(272, 156)
        Me.RadTextBox.TabIndex = 3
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
        'bExecute
        '
        Me.bExecute.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExecute.Location = New System.Drawing.Point(864, 545)
        Me.bExecute.Name = "bExecute"
        Me.bExecute.Size = New System.Drawing.Size(63, 24)
        Me.bExecute.TabIndex = 491
        Me.bExecute.Text = "Execute"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(933, 545)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 490
        Me.bExit.Text = "Exit"
        '
        'ImportContextMenu
        '
        Me.ImportContextMenu.Items.AddRange(New Telerik.WinControls.RadItem() {Me.ImportExecuteMenuItem, Me.RadMenuSeparatorItem1, Me.ImportViewContextMenuItem, Me.ImportDataMapperMenuItem, Me.ImportRefreshMenuItem, Me.ImportSelectMenuItem})
        '
        'ImportExecuteMenuItem
        '
        Me.ImportExecuteMenuItem.AccessibleDescription = "RadMenuItem1"
        Me.ImportExecuteMenuItem.AccessibleName = "RadMenuItem1"
        Me.ImportExecuteMenuItem.Image = CType(resources.GetObject("ImportExecuteMenuItem.Image"), System.Drawing.Image)
        Me.ImportExecuteMenuItem.Name = "ImportExecuteMenuItem"
        Me.ImportExecuteMenuItem.Text = "Execute"
        '
        'RadMenuSeparatorItem1
        '
        Me.RadMenuSeparatorItem1.Name = "RadMenuSeparatorItem1"
        Me.RadMenuSeparatorItem1.Text = "RadMenuSeparatorItem1"
        Me.RadMenuSeparatorItem1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImportViewContextMenuItem
        '
        Me.ImportViewContextMenuItem.Items.AddRange(New Telerik.WinControls.RadItem() {Me.ImportStandardViewMenuItem, Me.ImportDesignViewMenuItem})
        Me.ImportViewContextMenuItem.Name = "ImportViewContextMenuItem"
        Me.ImportViewContextMenuItem.Text = "View"
        '
        'ImportStandardViewMenuItem
        '
        Me.ImportStandardViewMenuItem.Image = CType(resources.GetObject("ImportStandardViewMenuItem.Image"), System.Drawing.Image)
        Me.ImportStandardViewMenuItem.Name = "ImportStandardViewMenuItem"
        Me.ImportStandardViewMenuItem.Text = "Standard View"
        '
        'ImportDesignViewMenuItem
        '
        Me.ImportDesignViewMenuItem.Image = CType(resources.GetObject("ImportDesignViewMenuItem.Image"), System.Drawing.Image)
        Me.ImportDesignViewMenuItem.Name = "ImportDesignViewMenuItem"
        Me.ImportDesignViewMenuItem.Text = "Design View"
        '
        'ImportDataMapperMenuItem
        '
        Me.ImportDataMapperMenuItem.Items.AddRange(New Telerik.WinControls.RadItem() {Me.ImportLoadColumnsMenuItem, Me.ImportDeleteColumnMenuItem, Me.ImportUpdateColumnsMenuItem})
        Me.ImportDataMapperMenuItem.Name = "ImportDataMapperMenuItem"
        Me.ImportDataMapperMenuItem.Text = "Data Mapper"
        '
        'ImportLoadColumnsMenuItem
        '
        Me.ImportLoadColumnsMenuItem.Image = CType(resources.GetObject("ImportLoadColumnsMenuItem.Image"), System.Drawing.Image)
        Me.ImportLoadColumnsMenuItem.Name = "ImportLoadColumnsMenuItem"
        Me.ImportLoadColumnsMenuItem.Text = "Load Columns"
        '
        'ImportDeleteColumnMenuItem
        '
        Me.ImportDeleteColumnMenuItem.Image = CType(resources.GetObject("ImportDeleteColumnMenuItem.Image"), System.Drawing.Image)
        Me.ImportDeleteColumnMenuItem.Name = "ImportDeleteColumnMenuItem"
        Me.ImportDeleteColumnMenuItem.Text = "Delete Column"
        '
        'ImportUpdateColumnsMenuItem
        '
        Me.ImportUpdateColumnsMenuItem.Image = CType(resources.GetObject("ImportUpdateColumnsMenuItem.Image"), System.Drawing.Image)
        Me.ImportUpdateColumnsMenuItem.Name = "ImportUpdateColumnsMenuItem"
        Me.ImportUpdateColumnsMenuItem.Text = "Update"
        '
        'ImportRefreshMenuItem
        '
        Me.ImportRefreshMenuItem.Items.AddRange(New Telerik.WinControls.RadItem() {Me.ImportRefreshAllMenuItem, Me.ImportRefreshDefinitionMenuItem})
        Me.ImportRefreshMenuItem.Name = "ImportRefreshMenuItem"
        Me.ImportRefreshMenuItem.Text = "Refresh"
        '
        'ImportRefreshAllMenuItem
        '
        Me.ImportRefreshAllMenuItem.Image = CType(resources.GetObject("ImportRefreshAllMenuItem.Image"), System.Drawing.Image)
        Me.ImportRefreshAllMenuItem.Name = "ImportRefreshAllMenuItem"
        Me.ImportRefreshAllMenuItem.Text = "Refresh All"
        '
        'ImportRefreshDefinitionMenuItem
        '
        Me.ImportRefreshDefinitionMenuItem.Image = CType(resources.GetObject("ImportRefreshDefinitionMenuItem.Image"), System.Drawing.Image)
        Me.ImportRefreshDefinitionMenuItem.Name = "ImportRefreshDefinitionMenuItem"
        Me.ImportRefreshDefinitionMenuItem.Text = "Refresh Definition"
        '
        'ImportSelectMenuItem
        '
        Me.ImportSelectMenuItem.Items.AddRange(New Telerik.WinControls.RadItem() {Me.ImportSelectAllMenuItem, Me.ImportDeselectAllMenuItem, Me.ImportSelectMarkedMenuItem, Me.ImportDeselectMarkedMenuItem})
        Me.ImportSelectMenuItem.Name = "ImportSelectMenuItem"
        Me.ImportSelectMenuItem.Text = "Select"
        '
        'ImportSelectAllMenuItem
        '
        Me.ImportSelectAllMenuItem.Image = CType(resources.GetObject("ImportSelectAllMenuItem.Image"), System.Drawing.Image)
        Me.ImportSelectAllMenuItem.Name = "ImportSelectAllMenuItem"
        Me.ImportSelectAllMenuItem.Text = "Select All"
        '
        'ImportDeselectAllMenuItem
        '
        Me.ImportDeselectAllMenuItem.Image = CType(resources.GetObject("ImportDeselectAllMenuItem.Image"), System.Drawing.Image)
        Me.ImportDeselectAllMenuItem.Name = "ImportDeselectAllMenuItem"
        Me.ImportDeselectAllMenuItem.Text = "Deselect All"
        '
        'ImportSelectMarkedMenuItem
        '
        Me.ImportSelectMarkedMenuItem.Image = CType(resources.GetObject("ImportSelectMarkedMenuItem.Image"), System.Drawing.Image)
        Me.ImportSelectMarkedMenuItem.Name = "ImportSelectMarkedMenuItem"
        Me.ImportSelectMarkedMenuItem.Text = "Select Marked"
        '
        'ImportDeselectMarkedMenuItem
        '
        Me.ImportDeselectMarkedMenuItem.Image = CType(resources.GetObject("ImportDeselectMarkedMenuItem.Image"), System.Drawing.Image)
        Me.ImportDeselectMarkedMenuItem.Name = "ImportDeselectMarkedMenuItem"
        Me.ImportDeselectMarkedMenuItem.Text = "Deselect Marked"
        '
        'FormImportExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1030, 636)
        Me.Controls.Add(Me.RadDock)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.bExecute)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormImportExport"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormImportExport"
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadDock.ResumeLayout(False)
        Me.ParameterWindow.ResumeLayout(False)
        Me.ParameterWindow.PerformLayout()
        CType(Me.DBType2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBType1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBName2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip4.ResumeLayout(False)
        Me.ImportTreeWindow.ResumeLayout(False)
        CType(Me.ImportTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip2.ResumeLayout(False)
        Me.StatusWindow.ResumeLayout(False)
        CType(Me.RadGridStatus.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InWindow.ResumeLayout(False)
        CType(Me.RadGridInput.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OutWindow.ResumeLayout(False)
        CType(Me.RadGridOutput.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridOutput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DataMapperWindow.ResumeLayout(False)
        CType(Me.RadGridDataMapper.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridDataMapper, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LogWindow.ResumeLayout(False)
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
        CType(Me.bExecute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
