Partial Class FormMBuilderModel
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        DBList = New Telerik.WinControls.UI.RadDropDownList()
        lblDB = New Telerik.WinControls.UI.RadLabel()
        lblProjectList = New Telerik.WinControls.UI.RadLabel()
        ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        bGenerateCellLayers = New Telerik.WinControls.UI.RadButton()
        bExit = New Telerik.WinControls.UI.RadButton()
        TreeView = New Telerik.WinControls.UI.RadTreeView()
        bNew = New Telerik.WinControls.UI.RadButton()
        bUpdate = New Telerik.WinControls.UI.RadButton()
        bDelete = New Telerik.WinControls.UI.RadButton()
        bGetExtent = New Telerik.WinControls.UI.RadButton()
        PropertyGrid = New Telerik.WinControls.UI.RadPropertyGrid()
        bReadStrataFromPoints = New Telerik.WinControls.UI.RadButton()
        lblData = New Telerik.WinControls.UI.RadLabel()
        bCopySettings = New Telerik.WinControls.UI.RadButton()
        bLoadSettings = New Telerik.WinControls.UI.RadButton()
        bRefresh = New Telerik.WinControls.UI.RadButton()
        bGenerateCells = New Telerik.WinControls.UI.RadButton()
        bGenerateBlocks = New Telerik.WinControls.UI.RadButton()
        bWriteStrataToPointsUsingModelBlock = New Telerik.WinControls.UI.RadButton()
        RadSplitContainer1 = New Telerik.WinControls.UI.RadSplitContainer()
        SplitPanel1 = New Telerik.WinControls.UI.SplitPanel()
        SplitPanel2 = New Telerik.WinControls.UI.SplitPanel()
        InterpretationList = New Telerik.WinControls.UI.RadDropDownList()
        bWriteValuesToSection = New Telerik.WinControls.UI.RadButton()
        LblLoadStrata = New Telerik.WinControls.UI.RadLabel()
        LblSettings = New Telerik.WinControls.UI.RadLabel()
        LblSurfaceSections = New Telerik.WinControls.UI.RadLabel()
        LblModel = New Telerik.WinControls.UI.RadLabel()
        bClearStrata = New Telerik.WinControls.UI.RadButton()
        LblWriteStrata = New Telerik.WinControls.UI.RadLabel()
        bUpdateSelection = New Telerik.WinControls.UI.RadButton()
        bWriteModelValuesToSection = New Telerik.WinControls.UI.RadButton()
        LblModelList = New Telerik.WinControls.UI.RadLabel()
        ModelList = New Telerik.WinControls.UI.RadDropDownList()
        LblModelBlockList = New Telerik.WinControls.UI.RadLabel()
        ModelBlockList = New Telerik.WinControls.UI.RadDropDownList()
        LblAlignmentList = New Telerik.WinControls.UI.RadLabel()
        AlignmentList = New Telerik.WinControls.UI.RadDropDownList()
        LblSectionList = New Telerik.WinControls.UI.RadLabel()
        SectionList = New Telerik.WinControls.UI.RadDropDownList()
        LblModelBlock = New Telerik.WinControls.UI.RadLabel()
        bReadStrataFromPointsAllBlocks = New Telerik.WinControls.UI.RadButton()
        bGenerateCellLayersAllBlocks = New Telerik.WinControls.UI.RadButton()
        LblSelectionList = New Telerik.WinControls.UI.RadLabel()
        SelectionList = New Telerik.WinControls.UI.RadDropDownList()
        bWriteStrataToPointsUsingSelection = New Telerik.WinControls.UI.RadButton()
        LblSurfaceModels = New Telerik.WinControls.UI.RadLabel()
        bWriteValuesToModelLayers = New Telerik.WinControls.UI.RadButton()
        bClearCellLayers = New Telerik.WinControls.UI.RadButton()
        bWriteValuesToActiveSections = New Telerik.WinControls.UI.RadButton()
        CType(DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(lblProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bGenerateCellLayers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bGetExtent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PropertyGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bReadStrataFromPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(lblData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bCopySettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bLoadSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bGenerateCells, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bGenerateBlocks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bWriteStrataToPointsUsingModelBlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RadSplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        RadSplitContainer1.SuspendLayout()
        CType(SplitPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        SplitPanel1.SuspendLayout()
        CType(SplitPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        SplitPanel2.SuspendLayout()
        CType(InterpretationList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bWriteValuesToSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LblLoadStrata, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LblSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LblSurfaceSections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LblModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bClearStrata, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LblWriteStrata, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bUpdateSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bWriteModelValuesToSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LblModelList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ModelList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LblModelBlockList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ModelBlockList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LblAlignmentList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(AlignmentList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LblSectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LblModelBlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bReadStrataFromPointsAllBlocks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bGenerateCellLayersAllBlocks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LblSelectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SelectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bWriteStrataToPointsUsingSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(LblSurfaceModels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bWriteValuesToModelLayers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bClearCellLayers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bWriteValuesToActiveSections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' DBList
        ' 
        DBList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DBList.AutoCompleteDisplayMember = Nothing
        DBList.AutoCompleteValueMember = Nothing
        DBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        DBList.Location = New Point(82, 12)
        DBList.Name = "DBList"
        DBList.RootElement.UseDefaultDisabledPaint = True
        DBList.Size = New Size(1054, 20)
        DBList.TabIndex = 632
        ' 
        ' lblDB
        ' 
        lblDB.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        lblDB.Location = New Point(4, 12)
        lblDB.Margin = New Padding(3, 0, 3, 0)
        lblDB.Name = "lblDB"
        lblDB.Size = New Size(58, 18)
        lblDB.TabIndex = 631
        lblDB.Text = "Database:"
        ' 
        ' lblProjectList
        ' 
        lblProjectList.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        lblProjectList.Location = New Point(4, 38)
        lblProjectList.Margin = New Padding(3, 0, 3, 0)
        lblProjectList.Name = "lblProjectList"
        lblProjectList.Size = New Size(47, 18)
        lblProjectList.TabIndex = 630
        lblProjectList.Text = "Project:"
        ' 
        ' ProjectList
        ' 
        ProjectList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ProjectList.AutoCompleteDisplayMember = Nothing
        ProjectList.AutoCompleteValueMember = Nothing
        ProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        ProjectList.Location = New Point(82, 38)
        ProjectList.Name = "ProjectList"
        ProjectList.RootElement.UseDefaultDisabledPaint = True
        ProjectList.Size = New Size(1054, 20)
        ProjectList.TabIndex = 629
        ' 
        ' bGenerateCellLayers
        ' 
        bGenerateCellLayers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bGenerateCellLayers.Location = New Point(868, 915)
        bGenerateCellLayers.Name = "bGenerateCellLayers"
        bGenerateCellLayers.Padding = New Padding(3, 0, 0, 0)
        bGenerateCellLayers.Size = New Size(268, 24)
        bGenerateCellLayers.TabIndex = 656
        bGenerateCellLayers.Text = "Model Block - Generate Cell Layers"
        bGenerateCellLayers.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' bExit
        ' 
        bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bExit.Location = New Point(868, 1167)
        bExit.Name = "bExit"
        bExit.Size = New Size(268, 24)
        bExit.TabIndex = 655
        bExit.Text = "Exit"
        ' 
        ' TreeView
        ' 
        TreeView.Dock = DockStyle.Fill
        TreeView.Location = New Point(0, 0)
        TreeView.Margin = New Padding(4)
        TreeView.Name = "TreeView"
        TreeView.Size = New Size(385, 1094)
        TreeView.SpacingBetweenNodes = -1
        TreeView.TabIndex = 675
        ' 
        ' bNew
        ' 
        bNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bNew.Location = New Point(868, 1038)
        bNew.Name = "bNew"
        bNew.Size = New Size(268, 24)
        bNew.TabIndex = 676
        bNew.Text = "New"
        ' 
        ' bUpdate
        ' 
        bUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bUpdate.Location = New Point(868, 1068)
        bUpdate.Name = "bUpdate"
        bUpdate.Size = New Size(268, 24)
        bUpdate.TabIndex = 677
        bUpdate.Text = "Update"
        ' 
        ' bDelete
        ' 
        bDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bDelete.Location = New Point(868, 1098)
        bDelete.Name = "bDelete"
        bDelete.Size = New Size(268, 24)
        bDelete.TabIndex = 678
        bDelete.Text = "Delete"
        ' 
        ' bGetExtent
        ' 
        bGetExtent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bGetExtent.Location = New Point(868, 729)
        bGetExtent.Name = "bGetExtent"
        bGetExtent.Padding = New Padding(3, 0, 0, 0)
        bGetExtent.Size = New Size(268, 24)
        bGetExtent.TabIndex = 679
        bGetExtent.Text = "Model - Get Extent"
        bGetExtent.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' PropertyGrid
        ' 
        PropertyGrid.Dock = DockStyle.Fill
        PropertyGrid.HelpBarHeight = 40F
        PropertyGrid.Location = New Point(0, 0)
        PropertyGrid.Name = "PropertyGrid"
        PropertyGrid.Size = New Size(377, 1094)
        PropertyGrid.TabIndex = 680
        ' 
        ' bReadStrataFromPoints
        ' 
        bReadStrataFromPoints.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bReadStrataFromPoints.Location = New Point(868, 316)
        bReadStrataFromPoints.Name = "bReadStrataFromPoints"
        bReadStrataFromPoints.Padding = New Padding(3, 0, 0, 0)
        bReadStrataFromPoints.Size = New Size(268, 24)
        bReadStrataFromPoints.TabIndex = 681
        bReadStrataFromPoints.Text = "Surfaces - Read Strata From Points"
        bReadStrataFromPoints.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' lblData
        ' 
        lblData.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        lblData.Location = New Point(4, 199)
        lblData.Margin = New Padding(3, 0, 3, 0)
        lblData.Name = "lblData"
        lblData.Size = New Size(34, 18)
        lblData.TabIndex = 682
        lblData.Text = "Data:"
        ' 
        ' bCopySettings
        ' 
        bCopySettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bCopySettings.Location = New Point(868, 250)
        bCopySettings.Name = "bCopySettings"
        bCopySettings.Padding = New Padding(3, 0, 0, 0)
        bCopySettings.Size = New Size(268, 24)
        bCopySettings.TabIndex = 683
        bCopySettings.Text = "Surfaces - Copy Settings"
        bCopySettings.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' bLoadSettings
        ' 
        bLoadSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bLoadSettings.Location = New Point(868, 220)
        bLoadSettings.Name = "bLoadSettings"
        bLoadSettings.Padding = New Padding(3, 0, 0, 0)
        bLoadSettings.Size = New Size(268, 24)
        bLoadSettings.TabIndex = 684
        bLoadSettings.Text = "Surfaces - Load Settings"
        bLoadSettings.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' bRefresh
        ' 
        bRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bRefresh.Location = New Point(868, 1137)
        bRefresh.Name = "bRefresh"
        bRefresh.Size = New Size(268, 24)
        bRefresh.TabIndex = 685
        bRefresh.Text = "Refresh"
        ' 
        ' bGenerateCells
        ' 
        bGenerateCells.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bGenerateCells.Location = New Point(868, 885)
        bGenerateCells.Name = "bGenerateCells"
        bGenerateCells.Padding = New Padding(3, 0, 0, 0)
        bGenerateCells.Size = New Size(268, 24)
        bGenerateCells.TabIndex = 686
        bGenerateCells.Text = "Model Block- Generate Cell Layout"
        bGenerateCells.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' bGenerateBlocks
        ' 
        bGenerateBlocks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bGenerateBlocks.Location = New Point(868, 759)
        bGenerateBlocks.Name = "bGenerateBlocks"
        bGenerateBlocks.Padding = New Padding(3, 0, 0, 0)
        bGenerateBlocks.Size = New Size(268, 24)
        bGenerateBlocks.TabIndex = 687
        bGenerateBlocks.Text = "Model - Generate Blocks"
        bGenerateBlocks.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' bWriteStrataToPointsUsingModelBlock
        ' 
        bWriteStrataToPointsUsingModelBlock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bWriteStrataToPointsUsingModelBlock.Location = New Point(868, 469)
        bWriteStrataToPointsUsingModelBlock.Name = "bWriteStrataToPointsUsingModelBlock"
        bWriteStrataToPointsUsingModelBlock.Padding = New Padding(3, 0, 0, 0)
        bWriteStrataToPointsUsingModelBlock.Size = New Size(268, 24)
        bWriteStrataToPointsUsingModelBlock.TabIndex = 682
        bWriteStrataToPointsUsingModelBlock.Text = "Surfaces - Write Strata To Points Using Model Blocks"
        bWriteStrataToPointsUsingModelBlock.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' RadSplitContainer1
        ' 
        RadSplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        RadSplitContainer1.Controls.Add(SplitPanel1)
        RadSplitContainer1.Controls.Add(SplitPanel2)
        RadSplitContainer1.Location = New Point(82, 199)
        RadSplitContainer1.Name = "RadSplitContainer1"
        ' 
        ' 
        ' 
        RadSplitContainer1.RootElement.MinSize = New Size(25, 25)
        RadSplitContainer1.Size = New Size(766, 1094)
        RadSplitContainer1.TabIndex = 688
        RadSplitContainer1.TabStop = False
        ' 
        ' SplitPanel1
        ' 
        SplitPanel1.Controls.Add(TreeView)
        SplitPanel1.Location = New Point(0, 0)
        SplitPanel1.Name = "SplitPanel1"
        ' 
        ' 
        ' 
        SplitPanel1.RootElement.MinSize = New Size(25, 25)
        SplitPanel1.Size = New Size(385, 1094)
        SplitPanel1.SizeInfo.AutoSizeScale = New SizeF(0.004643977F, 0F)
        SplitPanel1.SizeInfo.SplitterCorrection = New Size(-37, 0)
        SplitPanel1.TabIndex = 0
        SplitPanel1.TabStop = False
        SplitPanel1.Text = "SplitPanel1"
        ' 
        ' SplitPanel2
        ' 
        SplitPanel2.Controls.Add(PropertyGrid)
        SplitPanel2.Location = New Point(389, 0)
        SplitPanel2.Name = "SplitPanel2"
        ' 
        ' 
        ' 
        SplitPanel2.RootElement.MinSize = New Size(25, 25)
        SplitPanel2.Size = New Size(377, 1094)
        SplitPanel2.SizeInfo.AutoSizeScale = New SizeF(-0.004643977F, 0F)
        SplitPanel2.SizeInfo.SplitterCorrection = New Size(37, 0)
        SplitPanel2.TabIndex = 1
        SplitPanel2.TabStop = False
        SplitPanel2.Text = "SplitPanel2"
        ' 
        ' InterpretationList
        ' 
        InterpretationList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        InterpretationList.AutoCompleteDisplayMember = Nothing
        InterpretationList.AutoCompleteValueMember = Nothing
        InterpretationList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        InterpretationList.Location = New Point(868, 443)
        InterpretationList.Name = "InterpretationList"
        InterpretationList.RootElement.UseDefaultDisabledPaint = True
        InterpretationList.Size = New Size(268, 20)
        InterpretationList.TabIndex = 571
        ' 
        ' bWriteValuesToSection
        ' 
        bWriteValuesToSection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bWriteValuesToSection.Location = New Point(868, 567)
        bWriteValuesToSection.Name = "bWriteValuesToSection"
        bWriteValuesToSection.Padding = New Padding(3, 0, 0, 0)
        bWriteValuesToSection.Size = New Size(268, 24)
        bWriteValuesToSection.TabIndex = 689
        bWriteValuesToSection.Text = "Surfaces - Write Values To Section"
        bWriteValuesToSection.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' LblLoadStrata
        ' 
        LblLoadStrata.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LblLoadStrata.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        LblLoadStrata.Location = New Point(868, 295)
        LblLoadStrata.Margin = New Padding(3, 0, 3, 0)
        LblLoadStrata.Name = "LblLoadStrata"
        LblLoadStrata.Size = New Size(193, 18)
        LblLoadStrata.TabIndex = 690
        LblLoadStrata.Text = "Surfaces - Load Strata From Points:"
        ' 
        ' LblSettings
        ' 
        LblSettings.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LblSettings.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        LblSettings.Location = New Point(868, 199)
        LblSettings.Margin = New Padding(3, 0, 3, 0)
        LblSettings.Name = "LblSettings"
        LblSettings.Size = New Size(108, 18)
        LblSettings.TabIndex = 691
        LblSettings.Text = "Surfaces - Settings:"
        ' 
        ' LblSurfaceSections
        ' 
        LblSurfaceSections.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LblSurfaceSections.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        LblSurfaceSections.Location = New Point(868, 546)
        LblSurfaceSections.Margin = New Padding(3, 0, 3, 0)
        LblSurfaceSections.Name = "LblSurfaceSections"
        LblSurfaceSections.Size = New Size(109, 18)
        LblSurfaceSections.TabIndex = 692
        LblSurfaceSections.Text = "Surfaces - Sections:"
        ' 
        ' LblModel
        ' 
        LblModel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LblModel.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        LblModel.Location = New Point(868, 708)
        LblModel.Margin = New Padding(3, 0, 3, 0)
        LblModel.Name = "LblModel"
        LblModel.Size = New Size(43, 18)
        LblModel.TabIndex = 693
        LblModel.Text = "Model:"
        ' 
        ' bClearStrata
        ' 
        bClearStrata.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bClearStrata.Location = New Point(868, 376)
        bClearStrata.Name = "bClearStrata"
        bClearStrata.Padding = New Padding(3, 0, 0, 0)
        bClearStrata.Size = New Size(268, 24)
        bClearStrata.TabIndex = 694
        bClearStrata.Text = "Surfaces - Clear Strata From Points"
        bClearStrata.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' LblWriteStrata
        ' 
        LblWriteStrata.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LblWriteStrata.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        LblWriteStrata.Location = New Point(868, 422)
        LblWriteStrata.Margin = New Padding(3, 0, 3, 0)
        LblWriteStrata.Name = "LblWriteStrata"
        LblWriteStrata.Size = New Size(215, 18)
        LblWriteStrata.TabIndex = 696
        LblWriteStrata.Text = "Surfaces - Write Strata - Interpretation:"
        ' 
        ' bUpdateSelection
        ' 
        bUpdateSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bUpdateSelection.Location = New Point(868, 855)
        bUpdateSelection.Name = "bUpdateSelection"
        bUpdateSelection.Padding = New Padding(3, 0, 0, 0)
        bUpdateSelection.Size = New Size(268, 24)
        bUpdateSelection.TabIndex = 697
        bUpdateSelection.Text = "Model Block - Update Selection"
        bUpdateSelection.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' bWriteModelValuesToSection
        ' 
        bWriteModelValuesToSection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bWriteModelValuesToSection.Location = New Point(868, 789)
        bWriteModelValuesToSection.Name = "bWriteModelValuesToSection"
        bWriteModelValuesToSection.Padding = New Padding(3, 0, 0, 0)
        bWriteModelValuesToSection.Size = New Size(268, 24)
        bWriteModelValuesToSection.TabIndex = 698
        bWriteModelValuesToSection.Text = "Model - Write Values To Section"
        bWriteModelValuesToSection.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' LblModelList
        ' 
        LblModelList.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        LblModelList.Location = New Point(4, 116)
        LblModelList.Margin = New Padding(3, 0, 3, 0)
        LblModelList.Name = "LblModelList"
        LblModelList.Size = New Size(43, 18)
        LblModelList.TabIndex = 700
        LblModelList.Text = "Model:"
        ' 
        ' ModelList
        ' 
        ModelList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ModelList.AutoCompleteDisplayMember = Nothing
        ModelList.AutoCompleteValueMember = Nothing
        ModelList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        ModelList.Location = New Point(82, 116)
        ModelList.Name = "ModelList"
        ModelList.RootElement.UseDefaultDisabledPaint = True
        ModelList.Size = New Size(1054, 20)
        ModelList.TabIndex = 699
        ' 
        ' LblModelBlockList
        ' 
        LblModelBlockList.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        LblModelBlockList.Location = New Point(4, 142)
        LblModelBlockList.Margin = New Padding(3, 0, 3, 0)
        LblModelBlockList.Name = "LblModelBlockList"
        LblModelBlockList.Size = New Size(46, 18)
        LblModelBlockList.TabIndex = 702
        LblModelBlockList.Text = "- Block:"
        ' 
        ' ModelBlockList
        ' 
        ModelBlockList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ModelBlockList.AutoCompleteDisplayMember = Nothing
        ModelBlockList.AutoCompleteValueMember = Nothing
        ModelBlockList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        ModelBlockList.Location = New Point(82, 142)
        ModelBlockList.Name = "ModelBlockList"
        ModelBlockList.RootElement.UseDefaultDisabledPaint = True
        ModelBlockList.Size = New Size(1054, 20)
        ModelBlockList.TabIndex = 701
        ' 
        ' LblAlignmentList
        ' 
        LblAlignmentList.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        LblAlignmentList.Location = New Point(4, 64)
        LblAlignmentList.Margin = New Padding(3, 0, 3, 0)
        LblAlignmentList.Name = "LblAlignmentList"
        LblAlignmentList.Size = New Size(65, 18)
        LblAlignmentList.TabIndex = 704
        LblAlignmentList.Text = "Alignment:"
        ' 
        ' AlignmentList
        ' 
        AlignmentList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        AlignmentList.AutoCompleteDisplayMember = Nothing
        AlignmentList.AutoCompleteValueMember = Nothing
        AlignmentList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        AlignmentList.Location = New Point(82, 64)
        AlignmentList.Name = "AlignmentList"
        AlignmentList.RootElement.UseDefaultDisabledPaint = True
        AlignmentList.Size = New Size(1054, 20)
        AlignmentList.TabIndex = 703
        ' 
        ' LblSectionList
        ' 
        LblSectionList.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        LblSectionList.Location = New Point(4, 90)
        LblSectionList.Margin = New Padding(3, 0, 3, 0)
        LblSectionList.Name = "LblSectionList"
        LblSectionList.Size = New Size(49, 18)
        LblSectionList.TabIndex = 706
        LblSectionList.Text = "Section:"
        ' 
        ' SectionList
        ' 
        SectionList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SectionList.AutoCompleteDisplayMember = Nothing
        SectionList.AutoCompleteValueMember = Nothing
        SectionList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        SectionList.Location = New Point(82, 90)
        SectionList.Name = "SectionList"
        SectionList.RootElement.UseDefaultDisabledPaint = True
        SectionList.Size = New Size(1054, 20)
        SectionList.TabIndex = 705
        ' 
        ' LblModelBlock
        ' 
        LblModelBlock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LblModelBlock.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        LblModelBlock.Location = New Point(868, 834)
        LblModelBlock.Margin = New Padding(3, 0, 3, 0)
        LblModelBlock.Name = "LblModelBlock"
        LblModelBlock.Size = New Size(76, 18)
        LblModelBlock.TabIndex = 707
        LblModelBlock.Text = "Model Block:"
        ' 
        ' bReadStrataFromPointsAllBlocks
        ' 
        bReadStrataFromPointsAllBlocks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bReadStrataFromPointsAllBlocks.Location = New Point(868, 346)
        bReadStrataFromPointsAllBlocks.Name = "bReadStrataFromPointsAllBlocks"
        bReadStrataFromPointsAllBlocks.Padding = New Padding(3, 0, 0, 0)
        bReadStrataFromPointsAllBlocks.Size = New Size(268, 24)
        bReadStrataFromPointsAllBlocks.TabIndex = 708
        bReadStrataFromPointsAllBlocks.Text = "Surfaces - Read Strata From Points - All Blocks"
        bReadStrataFromPointsAllBlocks.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' bGenerateCellLayersAllBlocks
        ' 
        bGenerateCellLayersAllBlocks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bGenerateCellLayersAllBlocks.Location = New Point(868, 945)
        bGenerateCellLayersAllBlocks.Name = "bGenerateCellLayersAllBlocks"
        bGenerateCellLayersAllBlocks.Padding = New Padding(3, 0, 0, 0)
        bGenerateCellLayersAllBlocks.Size = New Size(268, 24)
        bGenerateCellLayersAllBlocks.TabIndex = 709
        bGenerateCellLayersAllBlocks.Text = "Model Blocks - All - Generate Cell Layers"
        bGenerateCellLayersAllBlocks.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' LblSelectionList
        ' 
        LblSelectionList.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        LblSelectionList.Location = New Point(4, 168)
        LblSelectionList.Margin = New Padding(3, 0, 3, 0)
        LblSelectionList.Name = "LblSelectionList"
        LblSelectionList.Size = New Size(58, 18)
        LblSelectionList.TabIndex = 711
        LblSelectionList.Text = "Selection:"
        ' 
        ' SelectionList
        ' 
        SelectionList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        SelectionList.AutoCompleteDisplayMember = Nothing
        SelectionList.AutoCompleteValueMember = Nothing
        SelectionList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        SelectionList.Location = New Point(82, 168)
        SelectionList.Name = "SelectionList"
        SelectionList.RootElement.UseDefaultDisabledPaint = True
        SelectionList.Size = New Size(1054, 20)
        SelectionList.TabIndex = 710
        ' 
        ' bWriteStrataToPointsUsingSelection
        ' 
        bWriteStrataToPointsUsingSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bWriteStrataToPointsUsingSelection.Location = New Point(868, 499)
        bWriteStrataToPointsUsingSelection.Name = "bWriteStrataToPointsUsingSelection"
        bWriteStrataToPointsUsingSelection.Padding = New Padding(3, 0, 0, 0)
        bWriteStrataToPointsUsingSelection.Size = New Size(268, 24)
        bWriteStrataToPointsUsingSelection.TabIndex = 712
        bWriteStrataToPointsUsingSelection.Text = "Surfaces - Write Strata To Points Using Selection"
        bWriteStrataToPointsUsingSelection.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' LblSurfaceModels
        ' 
        LblSurfaceModels.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        LblSurfaceModels.Font = New Font("Segoe UI", 8.25F, FontStyle.Bold)
        LblSurfaceModels.Location = New Point(868, 640)
        LblSurfaceModels.Margin = New Padding(3, 0, 3, 0)
        LblSurfaceModels.Name = "LblSurfaceModels"
        LblSurfaceModels.Size = New Size(101, 18)
        LblSurfaceModels.TabIndex = 714
        LblSurfaceModels.Text = "Surfaces - Models"
        ' 
        ' bWriteValuesToModelLayers
        ' 
        bWriteValuesToModelLayers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bWriteValuesToModelLayers.Location = New Point(868, 661)
        bWriteValuesToModelLayers.Name = "bWriteValuesToModelLayers"
        bWriteValuesToModelLayers.Padding = New Padding(3, 0, 0, 0)
        bWriteValuesToModelLayers.Size = New Size(268, 24)
        bWriteValuesToModelLayers.TabIndex = 713
        bWriteValuesToModelLayers.Text = "Surfaces - Write Values To Model Layers"
        bWriteValuesToModelLayers.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' bClearCellLayers
        ' 
        bClearCellLayers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bClearCellLayers.Location = New Point(868, 975)
        bClearCellLayers.Name = "bClearCellLayers"
        bClearCellLayers.Padding = New Padding(3, 0, 0, 0)
        bClearCellLayers.Size = New Size(268, 24)
        bClearCellLayers.TabIndex = 715
        bClearCellLayers.Text = "Model Block - Clear Cell Layers"
        bClearCellLayers.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' bWriteValuesToActiveSections
        ' 
        bWriteValuesToActiveSections.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        bWriteValuesToActiveSections.Location = New Point(868, 597)
        bWriteValuesToActiveSections.Name = "bWriteValuesToActiveSections"
        bWriteValuesToActiveSections.Padding = New Padding(3, 0, 0, 0)
        bWriteValuesToActiveSections.Size = New Size(268, 24)
        bWriteValuesToActiveSections.TabIndex = 716
        bWriteValuesToActiveSections.Text = "Surfaces - Write Values To Active Sections"
        bWriteValuesToActiveSections.TextAlignment = ContentAlignment.MiddleLeft
        ' 
        ' FormMBuilderModel
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        AutoScroll = True
        ClientSize = New Size(1148, 1302)
        Controls.Add(bWriteValuesToActiveSections)
        Controls.Add(bClearCellLayers)
        Controls.Add(LblSurfaceModels)
        Controls.Add(bWriteValuesToModelLayers)
        Controls.Add(bWriteStrataToPointsUsingSelection)
        Controls.Add(LblSelectionList)
        Controls.Add(SelectionList)
        Controls.Add(bGenerateCellLayersAllBlocks)
        Controls.Add(bReadStrataFromPointsAllBlocks)
        Controls.Add(LblModelBlock)
        Controls.Add(LblSectionList)
        Controls.Add(SectionList)
        Controls.Add(LblAlignmentList)
        Controls.Add(AlignmentList)
        Controls.Add(LblModelBlockList)
        Controls.Add(ModelBlockList)
        Controls.Add(LblModelList)
        Controls.Add(ModelList)
        Controls.Add(bWriteModelValuesToSection)
        Controls.Add(bUpdateSelection)
        Controls.Add(LblWriteStrata)
        Controls.Add(bClearStrata)
        Controls.Add(LblModel)
        Controls.Add(LblSurfaceSections)
        Controls.Add(LblSettings)
        Controls.Add(LblLoadStrata)
        Controls.Add(bWriteValuesToSection)
        Controls.Add(InterpretationList)
        Controls.Add(RadSplitContainer1)
        Controls.Add(bWriteStrataToPointsUsingModelBlock)
        Controls.Add(bGenerateBlocks)
        Controls.Add(bGenerateCells)
        Controls.Add(bRefresh)
        Controls.Add(bLoadSettings)
        Controls.Add(bCopySettings)
        Controls.Add(lblData)
        Controls.Add(bReadStrataFromPoints)
        Controls.Add(bGetExtent)
        Controls.Add(bDelete)
        Controls.Add(bUpdate)
        Controls.Add(bNew)
        Controls.Add(bGenerateCellLayers)
        Controls.Add(bExit)
        Controls.Add(DBList)
        Controls.Add(lblDB)
        Controls.Add(lblProjectList)
        Controls.Add(ProjectList)
        Name = "FormMBuilderModel"
        ' 
        ' 
        ' 
        Text = "Model Builder"
        CType(DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(lblProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bGenerateCellLayers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bGetExtent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PropertyGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bReadStrataFromPoints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(lblData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bCopySettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bLoadSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bGenerateCells, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bGenerateBlocks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bWriteStrataToPointsUsingModelBlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RadSplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        RadSplitContainer1.ResumeLayout(False)
        CType(SplitPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        SplitPanel1.ResumeLayout(False)
        CType(SplitPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        SplitPanel2.ResumeLayout(False)
        CType(InterpretationList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bWriteValuesToSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LblLoadStrata, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LblSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LblSurfaceSections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LblModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bClearStrata, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LblWriteStrata, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bUpdateSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bWriteModelValuesToSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LblModelList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ModelList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LblModelBlockList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ModelBlockList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LblAlignmentList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(AlignmentList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LblSectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LblModelBlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bReadStrataFromPointsAllBlocks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bGenerateCellLayersAllBlocks, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LblSelectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SelectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bWriteStrataToPointsUsingSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(LblSurfaceModels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bWriteValuesToModelLayers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bClearCellLayers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bWriteValuesToActiveSections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
