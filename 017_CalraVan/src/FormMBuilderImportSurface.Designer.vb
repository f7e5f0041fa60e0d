Partial Class FormMBuilderImportSurface
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.LblSurface = New Telerik.WinControls.UI.RadLabel()
        Me.SurfaceList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblDB = New Telerik.WinControls.UI.RadLabel()
        Me.LblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bImport = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.bGetFile = New Telerik.WinControls.UI.RadButton()
        Me.ImportFile = New Telerik.WinControls.UI.RadTextBox()
        Me.LblImportFile = New Telerik.WinControls.UI.RadLabel()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.LblAccuracy = New Telerik.WinControls.UI.RadLabel()
        Me.Accuracy = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblCellWidthMax = New Telerik.WinControls.UI.RadLabel()
        Me.CellWidthMax = New Telerik.WinControls.UI.RadDropDownList()
        Me.Station2 = New Telerik.WinControls.UI.RadTextBox()
        Me.Station1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Y2 = New Telerik.WinControls.UI.RadTextBox()
        Me.X2 = New Telerik.WinControls.UI.RadTextBox()
        Me.Y1 = New Telerik.WinControls.UI.RadTextBox()
        Me.X1 = New Telerik.WinControls.UI.RadTextBox()
        Me.LblAlignment = New Telerik.WinControls.UI.RadLabel()
        Me.AlignmentList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblSearchDistance = New Telerik.WinControls.UI.RadLabel()
        Me.DistanceList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblSurfacePointSearchMethod = New Telerik.WinControls.UI.RadLabel()
        Me.SearchModeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblArea = New Telerik.WinControls.UI.RadLabel()
        Me.AreaList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblModel = New Telerik.WinControls.UI.RadLabel()
        Me.ModelList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bRefresh = New Telerik.WinControls.UI.RadButton()
        Me.bCopyFromArea = New Telerik.WinControls.UI.RadButton()
        Me.bCopyFromModel = New Telerik.WinControls.UI.RadButton()
        Me.BlockList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblBlock = New Telerik.WinControls.UI.RadLabel()
        Me.bCopyFromBlock = New Telerik.WinControls.UI.RadButton()
        Me.LblCellWidthMin = New Telerik.WinControls.UI.RadLabel()
        Me.CellWidthMin = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblDataSource = New Telerik.WinControls.UI.RadLabel()
        Me.DataSourceList = New Telerik.WinControls.UI.RadDropDownList()
        Me.Filter = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblFilter = New Telerik.WinControls.UI.RadLabel()
        Me.bDelete = New Telerik.WinControls.UI.RadButton()
        Me.bNew = New Telerik.WinControls.UI.RadButton()
        Me.LblOverwrite = New Telerik.WinControls.UI.RadLabel()
        Me.Overwrite = New Telerik.WinControls.UI.RadCheckBox()
        Me.Values = New Telerik.WinControls.UI.RadTextBox()
        Me.LblValues = New Telerik.WinControls.UI.RadLabel()
        Me.LblStation1 = New Telerik.WinControls.UI.RadLabel()
        Me.LblStation2 = New Telerik.WinControls.UI.RadLabel()
        Me.LblX1 = New Telerik.WinControls.UI.RadLabel()
        Me.LblY1 = New Telerik.WinControls.UI.RadLabel()
        Me.LblY2 = New Telerik.WinControls.UI.RadLabel()
        Me.LblX2 = New Telerik.WinControls.UI.RadLabel()
        Me.bUpdate = New Telerik.WinControls.UI.RadButton()
        Me.LblSection = New Telerik.WinControls.UI.RadLabel()
        Me.SectionList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblFileType = New Telerik.WinControls.UI.RadLabel()
        Me.FileTypeList = New Telerik.WinControls.UI.RadDropDownList()
        CType(Me.LblSurface, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SurfaceList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bGetFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblImportFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAccuracy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Accuracy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblCellWidthMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CellWidthMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Station2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Station1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAlignment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlignmentList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSearchDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DistanceList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSurfacePointSearchMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchModeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AreaList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ModelList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCopyFromArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCopyFromModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BlockList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblBlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCopyFromBlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblCellWidthMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CellWidthMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDataSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSourceList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Filter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblOverwrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Overwrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Values, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblValues, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblStation1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblStation2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblY1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblY2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblX2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFileType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileTypeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblSurface
        '
        Me.LblSurface.Location = New System.Drawing.Point(12, 64)
        Me.LblSurface.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblSurface.Name = "LblSurface"
        Me.LblSurface.Size = New System.Drawing.Size(45, 18)
        Me.LblSurface.TabIndex = 662
        Me.LblSurface.Text = "Surface:"
        '
        'SurfaceList
        '
        Me.SurfaceList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurfaceList.AutoCompleteDisplayMember = Nothing
        Me.SurfaceList.AutoCompleteValueMember = Nothing
        Me.SurfaceList.DropDownAnimationEnabled = True
        Me.SurfaceList.DropDownHeight = 200
        Me.SurfaceList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.SurfaceList.Location = New System.Drawing.Point(176, 64)
        Me.SurfaceList.Name = "SurfaceList"
        Me.SurfaceList.RootElement.UseDefaultDisabledPaint = True
        Me.SurfaceList.Size = New System.Drawing.Size(326, 20)
        Me.SurfaceList.TabIndex = 661
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownAnimationEnabled = True
        Me.DBList.DropDownHeight = 200
        Me.DBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBList.Location = New System.Drawing.Point(176, 12)
        Me.DBList.Name = "DBList"
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(326, 20)
        Me.DBList.TabIndex = 660
        '
        'LblDB
        '
        Me.LblDB.Location = New System.Drawing.Point(12, 12)
        Me.LblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDB.Name = "LblDB"
        Me.LblDB.Size = New System.Drawing.Size(55, 18)
        Me.LblDB.TabIndex = 659
        Me.LblDB.Text = "Database:"
        '
        'LblProject
        '
        Me.LblProject.Location = New System.Drawing.Point(12, 38)
        Me.LblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblProject.Name = "LblProject"
        Me.LblProject.Size = New System.Drawing.Size(43, 18)
        Me.LblProject.TabIndex = 658
        Me.LblProject.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownAnimationEnabled = True
        Me.ProjectList.DropDownHeight = 200
        Me.ProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ProjectList.Location = New System.Drawing.Point(176, 38)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(326, 20)
        Me.ProjectList.TabIndex = 657
        '
        'bImport
        '
        Me.bImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bImport.Location = New System.Drawing.Point(356, 641)
        Me.bImport.Name = "bImport"
        Me.bImport.Size = New System.Drawing.Size(70, 24)
        Me.bImport.TabIndex = 656
        Me.bImport.Text = "Import"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(432, 641)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(70, 24)
        Me.bExit.TabIndex = 655
        Me.bExit.Text = "Exit"
        '
        'bGetFile
        '
        Me.bGetFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bGetFile.Location = New System.Drawing.Point(482, 116)
        Me.bGetFile.Name = "bGetFile"
        Me.bGetFile.Size = New System.Drawing.Size(20, 20)
        Me.bGetFile.TabIndex = 667
        Me.bGetFile.Text = ". ."
        '
        'ImportFile
        '
        Me.ImportFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImportFile.Location = New System.Drawing.Point(176, 116)
        Me.ImportFile.Name = "ImportFile"
        Me.ImportFile.RootElement.UseDefaultDisabledPaint = True
        Me.ImportFile.Size = New System.Drawing.Size(300, 20)
        Me.ImportFile.TabIndex = 666
        '
        'LblImportFile
        '
        Me.LblImportFile.Location = New System.Drawing.Point(12, 116)
        Me.LblImportFile.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblImportFile.Name = "LblImportFile"
        Me.LblImportFile.Size = New System.Drawing.Size(63, 18)
        Me.LblImportFile.TabIndex = 668
        Me.LblImportFile.Text = "Import File:"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'LblAccuracy
        '
        Me.LblAccuracy.Location = New System.Drawing.Point(12, 579)
        Me.LblAccuracy.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblAccuracy.Name = "LblAccuracy"
        Me.LblAccuracy.Size = New System.Drawing.Size(73, 18)
        Me.LblAccuracy.TabIndex = 672
        Me.LblAccuracy.Text = "Accuracy [m]:"
        '
        'Accuracy
        '
        Me.Accuracy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Accuracy.AutoCompleteDisplayMember = Nothing
        Me.Accuracy.AutoCompleteValueMember = Nothing
        Me.Accuracy.DropDownAnimationEnabled = True
        Me.Accuracy.DropDownHeight = 200
        Me.Accuracy.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.Accuracy.Location = New System.Drawing.Point(176, 579)
        Me.Accuracy.Name = "Accuracy"
        Me.Accuracy.RootElement.UseDefaultDisabledPaint = True
        Me.Accuracy.Size = New System.Drawing.Size(326, 20)
        Me.Accuracy.TabIndex = 671
        '
        'LblCellWidthMax
        '
        Me.LblCellWidthMax.Location = New System.Drawing.Point(12, 553)
        Me.LblCellWidthMax.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblCellWidthMax.Name = "LblCellWidthMax"
        Me.LblCellWidthMax.Size = New System.Drawing.Size(114, 18)
        Me.LblCellWidthMax.TabIndex = 670
        Me.LblCellWidthMax.Text = "Cell Width - Max. [m]:"
        '
        'CellWidthMax
        '
        Me.CellWidthMax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CellWidthMax.AutoCompleteDisplayMember = Nothing
        Me.CellWidthMax.AutoCompleteValueMember = Nothing
        Me.CellWidthMax.DropDownAnimationEnabled = True
        Me.CellWidthMax.DropDownHeight = 200
        Me.CellWidthMax.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.CellWidthMax.Location = New System.Drawing.Point(176, 553)
        Me.CellWidthMax.Name = "CellWidthMax"
        Me.CellWidthMax.RootElement.UseDefaultDisabledPaint = True
        Me.CellWidthMax.Size = New System.Drawing.Size(326, 20)
        Me.CellWidthMax.TabIndex = 669
        '
        'Station2
        '
        Me.Station2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Station2.Location = New System.Drawing.Point(176, 272)
        Me.Station2.Name = "Station2"
        Me.Station2.RootElement.UseDefaultDisabledPaint = True
        Me.Station2.Size = New System.Drawing.Size(326, 20)
        Me.Station2.TabIndex = 688
        '
        'Station1
        '
        Me.Station1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Station1.Location = New System.Drawing.Point(176, 246)
        Me.Station1.Name = "Station1"
        Me.Station1.RootElement.UseDefaultDisabledPaint = True
        Me.Station1.Size = New System.Drawing.Size(326, 20)
        Me.Station1.TabIndex = 686
        '
        'Y2
        '
        Me.Y2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Y2.Location = New System.Drawing.Point(176, 480)
        Me.Y2.Name = "Y2"
        Me.Y2.RootElement.UseDefaultDisabledPaint = True
        Me.Y2.Size = New System.Drawing.Size(167, 20)
        Me.Y2.TabIndex = 684
        '
        'X2
        '
        Me.X2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.X2.Location = New System.Drawing.Point(176, 454)
        Me.X2.Name = "X2"
        Me.X2.RootElement.UseDefaultDisabledPaint = True
        Me.X2.Size = New System.Drawing.Size(167, 20)
        Me.X2.TabIndex = 682
        '
        'Y1
        '
        Me.Y1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Y1.Location = New System.Drawing.Point(176, 428)
        Me.Y1.Name = "Y1"
        Me.Y1.RootElement.UseDefaultDisabledPaint = True
        Me.Y1.Size = New System.Drawing.Size(167, 20)
        Me.Y1.TabIndex = 680
        '
        'X1
        '
        Me.X1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.X1.Location = New System.Drawing.Point(176, 402)
        Me.X1.Name = "X1"
        Me.X1.RootElement.UseDefaultDisabledPaint = True
        Me.X1.Size = New System.Drawing.Size(167, 20)
        Me.X1.TabIndex = 678
        '
        'LblAlignment
        '
        Me.LblAlignment.Location = New System.Drawing.Point(12, 194)
        Me.LblAlignment.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblAlignment.Name = "LblAlignment"
        Me.LblAlignment.Size = New System.Drawing.Size(60, 18)
        Me.LblAlignment.TabIndex = 676
        Me.LblAlignment.Text = "Alignment:"
        '
        'AlignmentList
        '
        Me.AlignmentList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlignmentList.AutoCompleteDisplayMember = Nothing
        Me.AlignmentList.AutoCompleteValueMember = Nothing
        Me.AlignmentList.DropDownAnimationEnabled = True
        Me.AlignmentList.DropDownHeight = 200
        Me.AlignmentList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.AlignmentList.Location = New System.Drawing.Point(176, 194)
        Me.AlignmentList.Name = "AlignmentList"
        Me.AlignmentList.RootElement.UseDefaultDisabledPaint = True
        Me.AlignmentList.Size = New System.Drawing.Size(326, 20)
        Me.AlignmentList.TabIndex = 675
        '
        'LblSearchDistance
        '
        Me.LblSearchDistance.Location = New System.Drawing.Point(12, 298)
        Me.LblSearchDistance.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblSearchDistance.Name = "LblSearchDistance"
        Me.LblSearchDistance.Size = New System.Drawing.Size(107, 18)
        Me.LblSearchDistance.TabIndex = 674
        Me.LblSearchDistance.Text = "Search Distance [m]:"
        '
        'DistanceList
        '
        Me.DistanceList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DistanceList.AutoCompleteDisplayMember = Nothing
        Me.DistanceList.AutoCompleteValueMember = Nothing
        Me.DistanceList.DropDownAnimationEnabled = True
        Me.DistanceList.DropDownHeight = 200
        Me.DistanceList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DistanceList.Location = New System.Drawing.Point(176, 298)
        Me.DistanceList.Name = "DistanceList"
        Me.DistanceList.RootElement.UseDefaultDisabledPaint = True
        Me.DistanceList.Size = New System.Drawing.Size(326, 20)
        Me.DistanceList.TabIndex = 673
        '
        'LblSurfacePointSearchMethod
        '
        Me.LblSurfacePointSearchMethod.Location = New System.Drawing.Point(12, 168)
        Me.LblSurfacePointSearchMethod.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblSurfacePointSearchMethod.Name = "LblSurfacePointSearchMethod"
        Me.LblSurfacePointSearchMethod.Size = New System.Drawing.Size(74, 18)
        Me.LblSurfacePointSearchMethod.TabIndex = 690
        Me.LblSurfacePointSearchMethod.Text = "Search Mode:"
        '
        'SearchModeList
        '
        Me.SearchModeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchModeList.AutoCompleteDisplayMember = Nothing
        Me.SearchModeList.AutoCompleteValueMember = Nothing
        Me.SearchModeList.DropDownAnimationEnabled = True
        Me.SearchModeList.DropDownHeight = 200
        Me.SearchModeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.SearchModeList.Location = New System.Drawing.Point(176, 168)
        Me.SearchModeList.Name = "SearchModeList"
        Me.SearchModeList.RootElement.UseDefaultDisabledPaint = True
        Me.SearchModeList.Size = New System.Drawing.Size(326, 20)
        Me.SearchModeList.TabIndex = 689
        '
        'LblArea
        '
        Me.LblArea.Location = New System.Drawing.Point(12, 324)
        Me.LblArea.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblArea.Name = "LblArea"
        Me.LblArea.Size = New System.Drawing.Size(32, 18)
        Me.LblArea.TabIndex = 692
        Me.LblArea.Text = "Area:"
        '
        'AreaList
        '
        Me.AreaList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AreaList.AutoCompleteDisplayMember = Nothing
        Me.AreaList.AutoCompleteValueMember = Nothing
        Me.AreaList.DropDownAnimationEnabled = True
        Me.AreaList.DropDownHeight = 200
        Me.AreaList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.AreaList.Location = New System.Drawing.Point(176, 324)
        Me.AreaList.Name = "AreaList"
        Me.AreaList.RootElement.UseDefaultDisabledPaint = True
        Me.AreaList.Size = New System.Drawing.Size(326, 20)
        Me.AreaList.TabIndex = 691
        '
        'LblModel
        '
        Me.LblModel.Location = New System.Drawing.Point(12, 350)
        Me.LblModel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblModel.Name = "LblModel"
        Me.LblModel.Size = New System.Drawing.Size(41, 18)
        Me.LblModel.TabIndex = 694
        Me.LblModel.Text = "Model:"
        '
        'ModelList
        '
        Me.ModelList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ModelList.AutoCompleteDisplayMember = Nothing
        Me.ModelList.AutoCompleteValueMember = Nothing
        Me.ModelList.DropDownAnimationEnabled = True
        Me.ModelList.DropDownHeight = 200
        Me.ModelList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ModelList.Location = New System.Drawing.Point(176, 350)
        Me.ModelList.Name = "ModelList"
        Me.ModelList.RootElement.UseDefaultDisabledPaint = True
        Me.ModelList.Size = New System.Drawing.Size(326, 20)
        Me.ModelList.TabIndex = 693
        '
        'bRefresh
        '
        Me.bRefresh.Location = New System.Drawing.Point(176, 641)
        Me.bRefresh.Name = "bRefresh"
        Me.bRefresh.Size = New System.Drawing.Size(70, 24)
        Me.bRefresh.TabIndex = 695
        Me.bRefresh.Text = "Refresh"
        '
        'bCopyFromArea
        '
        Me.bCopyFromArea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCopyFromArea.Location = New System.Drawing.Point(356, 402)
        Me.bCopyFromArea.Name = "bCopyFromArea"
        Me.bCopyFromArea.Size = New System.Drawing.Size(146, 24)
        Me.bCopyFromArea.TabIndex = 696
        Me.bCopyFromArea.Text = "Copy From Area"
        '
        'bCopyFromModel
        '
        Me.bCopyFromModel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCopyFromModel.Location = New System.Drawing.Point(356, 432)
        Me.bCopyFromModel.Name = "bCopyFromModel"
        Me.bCopyFromModel.Size = New System.Drawing.Size(146, 24)
        Me.bCopyFromModel.TabIndex = 657
        Me.bCopyFromModel.Text = "Copy From Model"
        '
        'BlockList
        '
        Me.BlockList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlockList.AutoCompleteDisplayMember = Nothing
        Me.BlockList.AutoCompleteValueMember = Nothing
        Me.BlockList.DropDownAnimationEnabled = True
        Me.BlockList.DropDownHeight = 200
        Me.BlockList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.BlockList.Location = New System.Drawing.Point(176, 376)
        Me.BlockList.Name = "BlockList"
        Me.BlockList.RootElement.UseDefaultDisabledPaint = True
        Me.BlockList.Size = New System.Drawing.Size(326, 20)
        Me.BlockList.TabIndex = 697
        '
        'LblBlock
        '
        Me.LblBlock.Location = New System.Drawing.Point(12, 376)
        Me.LblBlock.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblBlock.Name = "LblBlock"
        Me.LblBlock.Size = New System.Drawing.Size(35, 18)
        Me.LblBlock.TabIndex = 698
        Me.LblBlock.Text = "Block:"
        '
        'bCopyFromBlock
        '
        Me.bCopyFromBlock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCopyFromBlock.Location = New System.Drawing.Point(356, 462)
        Me.bCopyFromBlock.Name = "bCopyFromBlock"
        Me.bCopyFromBlock.Size = New System.Drawing.Size(146, 24)
        Me.bCopyFromBlock.TabIndex = 699
        Me.bCopyFromBlock.Text = "Copy From Block"
        '
        'LblCellWidthMin
        '
        Me.LblCellWidthMin.Location = New System.Drawing.Point(12, 527)
        Me.LblCellWidthMin.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblCellWidthMin.Name = "LblCellWidthMin"
        Me.LblCellWidthMin.Size = New System.Drawing.Size(113, 18)
        Me.LblCellWidthMin.TabIndex = 701
        Me.LblCellWidthMin.Text = "Cell Width - Min. [m]:"
        '
        'CellWidthMin
        '
        Me.CellWidthMin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CellWidthMin.AutoCompleteDisplayMember = Nothing
        Me.CellWidthMin.AutoCompleteValueMember = Nothing
        Me.CellWidthMin.DropDownAnimationEnabled = True
        Me.CellWidthMin.DropDownHeight = 200
        Me.CellWidthMin.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.CellWidthMin.Location = New System.Drawing.Point(176, 527)
        Me.CellWidthMin.Name = "CellWidthMin"
        Me.CellWidthMin.RootElement.UseDefaultDisabledPaint = True
        Me.CellWidthMin.Size = New System.Drawing.Size(326, 20)
        Me.CellWidthMin.TabIndex = 700
        '
        'LblDataSource
        '
        Me.LblDataSource.Location = New System.Drawing.Point(12, 90)
        Me.LblDataSource.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDataSource.Name = "LblDataSource"
        Me.LblDataSource.Size = New System.Drawing.Size(66, 18)
        Me.LblDataSource.TabIndex = 703
        Me.LblDataSource.Text = "DataSource:"
        '
        'DataSourceList
        '
        Me.DataSourceList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataSourceList.AutoCompleteDisplayMember = Nothing
        Me.DataSourceList.AutoCompleteValueMember = Nothing
        Me.DataSourceList.DropDownAnimationEnabled = True
        Me.DataSourceList.DropDownHeight = 200
        Me.DataSourceList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DataSourceList.Location = New System.Drawing.Point(176, 90)
        Me.DataSourceList.Name = "DataSourceList"
        Me.DataSourceList.RootElement.UseDefaultDisabledPaint = True
        Me.DataSourceList.Size = New System.Drawing.Size(326, 20)
        Me.DataSourceList.TabIndex = 702
        '
        'Filter
        '
        Me.Filter.Location = New System.Drawing.Point(176, 506)
        Me.Filter.Name = "Filter"
        Me.Filter.Size = New System.Drawing.Size(15, 15)
        Me.Filter.TabIndex = 704
        '
        'LblFilter
        '
        Me.LblFilter.Location = New System.Drawing.Point(12, 506)
        Me.LblFilter.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblFilter.Name = "LblFilter"
        Me.LblFilter.Size = New System.Drawing.Size(36, 18)
        Me.LblFilter.TabIndex = 705
        Me.LblFilter.Text = "Filter?"
        '
        'bDelete
        '
        Me.bDelete.Location = New System.Drawing.Point(87, 641)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(69, 24)
        Me.bDelete.TabIndex = 707
        Me.bDelete.Text = "Delete"
        '
        'bNew
        '
        Me.bNew.Location = New System.Drawing.Point(12, 641)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(69, 24)
        Me.bNew.TabIndex = 706
        Me.bNew.Text = "New"
        '
        'LblOverwrite
        '
        Me.LblOverwrite.Location = New System.Drawing.Point(12, 605)
        Me.LblOverwrite.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblOverwrite.Name = "LblOverwrite"
        Me.LblOverwrite.Size = New System.Drawing.Size(60, 18)
        Me.LblOverwrite.TabIndex = 709
        Me.LblOverwrite.Text = "Overwrite?"
        '
        'Overwrite
        '
        Me.Overwrite.Location = New System.Drawing.Point(176, 605)
        Me.Overwrite.Name = "Overwrite"
        Me.Overwrite.Size = New System.Drawing.Size(15, 15)
        Me.Overwrite.TabIndex = 708
        '
        'Values
        '
        Me.Values.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Values.Location = New System.Drawing.Point(432, 605)
        Me.Values.Name = "Values"
        Me.Values.RootElement.UseDefaultDisabledPaint = True
        Me.Values.Size = New System.Drawing.Size(70, 20)
        Me.Values.TabIndex = 711
        '
        'LblValues
        '
        Me.LblValues.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblValues.Location = New System.Drawing.Point(356, 606)
        Me.LblValues.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblValues.Name = "LblValues"
        Me.LblValues.Size = New System.Drawing.Size(41, 18)
        Me.LblValues.TabIndex = 712
        Me.LblValues.Text = "Values:"
        '
        'LblStation1
        '
        Me.LblStation1.Location = New System.Drawing.Point(12, 248)
        Me.LblStation1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblStation1.Name = "LblStation1"
        Me.LblStation1.Size = New System.Drawing.Size(53, 18)
        Me.LblStation1.TabIndex = 713
        Me.LblStation1.Text = "Station 1:"
        '
        'LblStation2
        '
        Me.LblStation2.Location = New System.Drawing.Point(12, 274)
        Me.LblStation2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblStation2.Name = "LblStation2"
        Me.LblStation2.Size = New System.Drawing.Size(53, 18)
        Me.LblStation2.TabIndex = 714
        Me.LblStation2.Text = "Station 2:"
        '
        'LblX1
        '
        Me.LblX1.Location = New System.Drawing.Point(12, 405)
        Me.LblX1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblX1.Name = "LblX1"
        Me.LblX1.Size = New System.Drawing.Size(21, 18)
        Me.LblX1.TabIndex = 715
        Me.LblX1.Text = "X1:"
        '
        'LblY1
        '
        Me.LblY1.Location = New System.Drawing.Point(12, 430)
        Me.LblY1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblY1.Name = "LblY1"
        Me.LblY1.Size = New System.Drawing.Size(21, 18)
        Me.LblY1.TabIndex = 716
        Me.LblY1.Text = "Y1:"
        '
        'LblY2
        '
        Me.LblY2.Location = New System.Drawing.Point(12, 481)
        Me.LblY2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblY2.Name = "LblY2"
        Me.LblY2.Size = New System.Drawing.Size(21, 18)
        Me.LblY2.TabIndex = 718
        Me.LblY2.Text = "Y2:"
        '
        'LblX2
        '
        Me.LblX2.Location = New System.Drawing.Point(12, 455)
        Me.LblX2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblX2.Name = "LblX2"
        Me.LblX2.Size = New System.Drawing.Size(21, 18)
        Me.LblX2.TabIndex = 717
        Me.LblX2.Text = "X2:"
        '
        'bUpdate
        '
        Me.bUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdate.Location = New System.Drawing.Point(280, 641)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(70, 24)
        Me.bUpdate.TabIndex = 719
        Me.bUpdate.Text = "Update"
        '
        'LblSection
        '
        Me.LblSection.Location = New System.Drawing.Point(12, 220)
        Me.LblSection.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblSection.Name = "LblSection"
        Me.LblSection.Size = New System.Drawing.Size(45, 18)
        Me.LblSection.TabIndex = 721
        Me.LblSection.Text = "Section:"
        '
        'SectionList
        '
        Me.SectionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SectionList.AutoCompleteDisplayMember = Nothing
        Me.SectionList.AutoCompleteValueMember = Nothing
        Me.SectionList.DropDownAnimationEnabled = True
        Me.SectionList.DropDownHeight = 200
        Me.SectionList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.SectionList.Location = New System.Drawing.Point(176, 220)
        Me.SectionList.Name = "SectionList"
        Me.SectionList.RootElement.UseDefaultDisabledPaint = True
        Me.SectionList.Size = New System.Drawing.Size(326, 20)
        Me.SectionList.TabIndex = 720
        '
        'LblFileType
        '
        Me.LblFileType.Location = New System.Drawing.Point(12, 142)
        Me.LblFileType.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblFileType.Name = "LblFileType"
        Me.LblFileType.Size = New System.Drawing.Size(53, 18)
        Me.LblFileType.TabIndex = 723
        Me.LblFileType.Text = "File Type:"
        '
        'FileTypeList
        '
        Me.FileTypeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FileTypeList.AutoCompleteDisplayMember = Nothing
        Me.FileTypeList.AutoCompleteValueMember = Nothing
        Me.FileTypeList.DropDownAnimationEnabled = True
        Me.FileTypeList.DropDownHeight = 200
        Me.FileTypeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.FileTypeList.Location = New System.Drawing.Point(176, 142)
        Me.FileTypeList.Name = "FileTypeList"
        Me.FileTypeList.RootElement.UseDefaultDisabledPaint = True
        Me.FileTypeList.Size = New System.Drawing.Size(326, 20)
        Me.FileTypeList.TabIndex = 722
        '
        'FormMBuilderImportSurface
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(514, 673)
        Me.Controls.Add(Me.LblFileType)
        Me.Controls.Add(Me.FileTypeList)
        Me.Controls.Add(Me.LblSection)
        Me.Controls.Add(Me.SectionList)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.LblY2)
        Me.Controls.Add(Me.LblX2)
        Me.Controls.Add(Me.LblY1)
        Me.Controls.Add(Me.LblX1)
        Me.Controls.Add(Me.LblStation2)
        Me.Controls.Add(Me.LblStation1)
        Me.Controls.Add(Me.LblValues)
        Me.Controls.Add(Me.Values)
        Me.Controls.Add(Me.LblOverwrite)
        Me.Controls.Add(Me.Overwrite)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.bNew)
        Me.Controls.Add(Me.LblFilter)
        Me.Controls.Add(Me.Filter)
        Me.Controls.Add(Me.LblDataSource)
        Me.Controls.Add(Me.DataSourceList)
        Me.Controls.Add(Me.LblCellWidthMin)
        Me.Controls.Add(Me.CellWidthMin)
        Me.Controls.Add(Me.bCopyFromBlock)
        Me.Controls.Add(Me.LblBlock)
        Me.Controls.Add(Me.BlockList)
        Me.Controls.Add(Me.bCopyFromModel)
        Me.Controls.Add(Me.bCopyFromArea)
        Me.Controls.Add(Me.bRefresh)
        Me.Controls.Add(Me.LblModel)
        Me.Controls.Add(Me.ModelList)
        Me.Controls.Add(Me.LblArea)
        Me.Controls.Add(Me.AreaList)
        Me.Controls.Add(Me.LblSurfacePointSearchMethod)
        Me.Controls.Add(Me.SearchModeList)
        Me.Controls.Add(Me.Station2)
        Me.Controls.Add(Me.Station1)
        Me.Controls.Add(Me.Y2)
        Me.Controls.Add(Me.X2)
        Me.Controls.Add(Me.Y1)
        Me.Controls.Add(Me.X1)
        Me.Controls.Add(Me.LblAlignment)
        Me.Controls.Add(Me.AlignmentList)
        Me.Controls.Add(Me.LblSearchDistance)
        Me.Controls.Add(Me.DistanceList)
        Me.Controls.Add(Me.LblAccuracy)
        Me.Controls.Add(Me.Accuracy)
        Me.Controls.Add(Me.LblCellWidthMax)
        Me.Controls.Add(Me.CellWidthMax)
        Me.Controls.Add(Me.LblImportFile)
        Me.Controls.Add(Me.bGetFile)
        Me.Controls.Add(Me.ImportFile)
        Me.Controls.Add(Me.LblSurface)
        Me.Controls.Add(Me.SurfaceList)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.LblDB)
        Me.Controls.Add(Me.LblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.bImport)
        Me.Controls.Add(Me.bExit)
        Me.Name = "FormMBuilderImportSurface"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormMBuilderImportSurface"
        CType(Me.LblSurface, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SurfaceList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bGetFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblImportFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAccuracy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Accuracy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblCellWidthMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CellWidthMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Station2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Station1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAlignment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlignmentList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSearchDistance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DistanceList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSurfacePointSearchMethod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchModeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AreaList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ModelList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCopyFromArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCopyFromModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BlockList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblBlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCopyFromBlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblCellWidthMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CellWidthMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDataSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSourceList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Filter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblOverwrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Overwrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Values, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblValues, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblStation1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblStation2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblY2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblX2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFileType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileTypeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
