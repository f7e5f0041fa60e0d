Partial Class FormAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.LblSelection = New Telerik.WinControls.UI.RadLabel()
        Me.LblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.SelectionList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblYear = New Telerik.WinControls.UI.RadLabel()
        Me.YearList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblPoints = New Telerik.WinControls.UI.RadLabel()
        Me.PointList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bImportFromProject = New Telerik.WinControls.UI.RadButton()
        Me.bImportFromSelection = New Telerik.WinControls.UI.RadButton()
        Me.PlannedGroups01 = New Telerik.WinControls.UI.RadCheckedDropDownList()
        Me.LblJanuary = New Telerik.WinControls.UI.RadLabel()
        Me.PlannedGroups02 = New Telerik.WinControls.UI.RadCheckedDropDownList()
        Me.PlannedGroups03 = New Telerik.WinControls.UI.RadCheckedDropDownList()
        Me.PlannedGroups04 = New Telerik.WinControls.UI.RadCheckedDropDownList()
        Me.PlannedGroups05 = New Telerik.WinControls.UI.RadCheckedDropDownList()
        Me.PlannedGroups06 = New Telerik.WinControls.UI.RadCheckedDropDownList()
        Me.PlannedGroups07 = New Telerik.WinControls.UI.RadCheckedDropDownList()
        Me.PlannedGroups08 = New Telerik.WinControls.UI.RadCheckedDropDownList()
        Me.PlannedGroups09 = New Telerik.WinControls.UI.RadCheckedDropDownList()
        Me.PlannedGroups10 = New Telerik.WinControls.UI.RadCheckedDropDownList()
        Me.PlannedGroups12 = New Telerik.WinControls.UI.RadCheckedDropDownList()
        Me.bSavePoint = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateAnalysisPlanning = New Telerik.WinControls.UI.RadButton()
        Me.LblFebruary = New Telerik.WinControls.UI.RadLabel()
        Me.LblMarch = New Telerik.WinControls.UI.RadLabel()
        Me.LblApril = New Telerik.WinControls.UI.RadLabel()
        Me.LblMay = New Telerik.WinControls.UI.RadLabel()
        Me.LblJune = New Telerik.WinControls.UI.RadLabel()
        Me.LblJuly = New Telerik.WinControls.UI.RadLabel()
        Me.LblAugust = New Telerik.WinControls.UI.RadLabel()
        Me.LblSeptember = New Telerik.WinControls.UI.RadLabel()
        Me.LblOctober = New Telerik.WinControls.UI.RadLabel()
        Me.LblNovember = New Telerik.WinControls.UI.RadLabel()
        Me.LblDecember = New Telerik.WinControls.UI.RadLabel()
        Me.LblIntakes = New Telerik.WinControls.UI.RadLabel()
        Me.IntakeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblPlannedSamples = New Telerik.WinControls.UI.RadLabel()
        Me.PlannedSamples = New Telerik.WinControls.UI.RadDropDownList()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.Planned01 = New Telerik.WinControls.UI.RadCheckBox()
        Me.Planned02 = New Telerik.WinControls.UI.RadCheckBox()
        Me.Planned03 = New Telerik.WinControls.UI.RadCheckBox()
        Me.Planned04 = New Telerik.WinControls.UI.RadCheckBox()
        Me.Planned05 = New Telerik.WinControls.UI.RadCheckBox()
        Me.Planned06 = New Telerik.WinControls.UI.RadCheckBox()
        Me.Planned07 = New Telerik.WinControls.UI.RadCheckBox()
        Me.Planned08 = New Telerik.WinControls.UI.RadCheckBox()
        Me.Planned09 = New Telerik.WinControls.UI.RadCheckBox()
        Me.Planned10 = New Telerik.WinControls.UI.RadCheckBox()
        Me.Planned11 = New Telerik.WinControls.UI.RadCheckBox()
        Me.Planned12 = New Telerik.WinControls.UI.RadCheckBox()
        Me.bCopyFromPreviousYear = New Telerik.WinControls.UI.RadButton()
        Me.bClearItem = New Telerik.WinControls.UI.RadButton()
        Me.bCopyPointToAll = New Telerik.WinControls.UI.RadButton()
        Me.WaterSounding01 = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblWaterSounding01 = New Telerik.WinControls.UI.RadLabel()
        Me.WaterSounding02 = New Telerik.WinControls.UI.RadCheckBox()
        Me.WaterSounding03 = New Telerik.WinControls.UI.RadCheckBox()
        Me.WaterSounding04 = New Telerik.WinControls.UI.RadCheckBox()
        Me.WaterSounding05 = New Telerik.WinControls.UI.RadCheckBox()
        Me.WaterSounding06 = New Telerik.WinControls.UI.RadCheckBox()
        Me.WaterSounding07 = New Telerik.WinControls.UI.RadCheckBox()
        Me.WaterSounding08 = New Telerik.WinControls.UI.RadCheckBox()
        Me.WaterSounding09 = New Telerik.WinControls.UI.RadCheckBox()
        Me.WaterSounding10 = New Telerik.WinControls.UI.RadCheckBox()
        Me.WaterSounding11 = New Telerik.WinControls.UI.RadCheckBox()
        Me.WaterSounding12 = New Telerik.WinControls.UI.RadCheckBox()
        Me.bDeleteAllItems = New Telerik.WinControls.UI.RadButton()
        Me.bDeleteItem = New Telerik.WinControls.UI.RadButton()
        Me.bImportAmberValues = New Telerik.WinControls.UI.RadButton()
        Me.bInitializeAmberValues = New Telerik.WinControls.UI.RadButton()
        Me.PlannedGroups11 = New Telerik.WinControls.UI.RadCheckedDropDownList()
        Me.bImportFromPoint = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateAll = New Telerik.WinControls.UI.RadButton()
        CType(Me.LblSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YearList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bImportFromProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bImportFromSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlannedGroups01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblJanuary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlannedGroups02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlannedGroups03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlannedGroups04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlannedGroups05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlannedGroups06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlannedGroups07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlannedGroups08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlannedGroups09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlannedGroups10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlannedGroups12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSavePoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateAnalysisPlanning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFebruary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblMarch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblApril, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblMay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblJune, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblJuly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAugust, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSeptember, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblOctober, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblNovember, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDecember, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblIntakes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntakeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPlannedSamples, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlannedSamples, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Planned01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Planned02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Planned03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Planned04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Planned05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Planned06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Planned07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Planned08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Planned09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Planned10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Planned11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Planned12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCopyFromPreviousYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bClearItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCopyPointToAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WaterSounding01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblWaterSounding01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WaterSounding02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WaterSounding03, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WaterSounding04, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WaterSounding05, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WaterSounding06, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WaterSounding07, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WaterSounding08, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WaterSounding09, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WaterSounding10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WaterSounding11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WaterSounding12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDeleteAllItems, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDeleteItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bImportAmberValues, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bInitializeAmberValues, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlannedGroups11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bImportFromPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblSelection
        '
        Me.LblSelection.Location = New System.Drawing.Point(14, 41)
        Me.LblSelection.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSelection.Name = "LblSelection"
        Me.LblSelection.Size = New System.Drawing.Size(54, 18)
        Me.LblSelection.TabIndex = 504
        Me.LblSelection.Text = "Selection:"
        '
        'LblProject
        '
        Me.LblProject.Location = New System.Drawing.Point(14, 13)
        Me.LblProject.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblProject.Name = "LblProject"
        Me.LblProject.Size = New System.Drawing.Size(43, 18)
        Me.LblProject.TabIndex = 503
        Me.LblProject.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownAnimationEnabled = True
        Me.ProjectList.DropDownHeight = 250
        Me.ProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ProjectList.Location = New System.Drawing.Point(157, 13)
        Me.ProjectList.Margin = New System.Windows.Forms.Padding(4)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(250, 20)
        Me.ProjectList.TabIndex = 502
        '
        'SelectionList
        '
        Me.SelectionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectionList.AutoCompleteDisplayMember = Nothing
        Me.SelectionList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.SelectionList.AutoCompleteValueMember = Nothing
        Me.SelectionList.DropDownAnimationEnabled = True
        Me.SelectionList.DropDownHeight = 250
        Me.SelectionList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.SelectionList.Location = New System.Drawing.Point(157, 41)
        Me.SelectionList.Margin = New System.Windows.Forms.Padding(4)
        Me.SelectionList.Name = "SelectionList"
        Me.SelectionList.RootElement.UseDefaultDisabledPaint = True
        Me.SelectionList.Size = New System.Drawing.Size(250, 20)
        Me.SelectionList.TabIndex = 501
        '
        'LblYear
        '
        Me.LblYear.Location = New System.Drawing.Point(14, 69)
        Me.LblYear.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblYear.Name = "LblYear"
        Me.LblYear.Size = New System.Drawing.Size(31, 18)
        Me.LblYear.TabIndex = 506
        Me.LblYear.Text = "Year:"
        '
        'YearList
        '
        Me.YearList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.YearList.AutoCompleteDisplayMember = Nothing
        Me.YearList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.YearList.AutoCompleteValueMember = Nothing
        Me.YearList.DropDownAnimationEnabled = True
        Me.YearList.DropDownHeight = 250
        Me.YearList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.YearList.Location = New System.Drawing.Point(157, 69)
        Me.YearList.Margin = New System.Windows.Forms.Padding(4)
        Me.YearList.Name = "YearList"
        Me.YearList.RootElement.UseDefaultDisabledPaint = True
        Me.YearList.Size = New System.Drawing.Size(250, 20)
        Me.YearList.TabIndex = 505
        '
        'LblPoints
        '
        Me.LblPoints.Location = New System.Drawing.Point(14, 97)
        Me.LblPoints.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblPoints.Name = "LblPoints"
        Me.LblPoints.Size = New System.Drawing.Size(39, 18)
        Me.LblPoints.TabIndex = 508
        Me.LblPoints.Text = "Points:"
        '
        'PointList
        '
        Me.PointList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointList.AutoCompleteDisplayMember = Nothing
        Me.PointList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.PointList.AutoCompleteValueMember = Nothing
        Me.PointList.DropDownAnimationEnabled = True
        Me.PointList.DropDownHeight = 250
        Me.PointList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PointList.Location = New System.Drawing.Point(157, 97)
        Me.PointList.Margin = New System.Windows.Forms.Padding(4)
        Me.PointList.Name = "PointList"
        Me.PointList.RootElement.UseDefaultDisabledPaint = True
        Me.PointList.Size = New System.Drawing.Size(250, 20)
        Me.PointList.TabIndex = 507
        '
        'bImportFromProject
        '
        Me.bImportFromProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bImportFromProject.Location = New System.Drawing.Point(428, 13)
        Me.bImportFromProject.Margin = New System.Windows.Forms.Padding(4)
        Me.bImportFromProject.Name = "bImportFromProject"
        Me.bImportFromProject.Size = New System.Drawing.Size(162, 24)
        Me.bImportFromProject.TabIndex = 509
        Me.bImportFromProject.Text = "Import from project"
        '
        'bImportFromSelection
        '
        Me.bImportFromSelection.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bImportFromSelection.Location = New System.Drawing.Point(428, 45)
        Me.bImportFromSelection.Margin = New System.Windows.Forms.Padding(4)
        Me.bImportFromSelection.Name = "bImportFromSelection"
        Me.bImportFromSelection.Size = New System.Drawing.Size(162, 24)
        Me.bImportFromSelection.TabIndex = 510
        Me.bImportFromSelection.Text = "Import from Selection"
        '
        'PlannedGroups01
        '
        Me.PlannedGroups01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlannedGroups01.DropDownAnimationEnabled = True
        Me.PlannedGroups01.DropDownHeight = 250
        Me.PlannedGroups01.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PlannedGroups01.Location = New System.Drawing.Point(157, 227)
        Me.PlannedGroups01.Name = "PlannedGroups01"
        Me.PlannedGroups01.NullText = "Select Analysis Groups"
        Me.PlannedGroups01.Size = New System.Drawing.Size(579, 20)
        Me.PlannedGroups01.TabIndex = 512
        '
        'LblJanuary
        '
        Me.LblJanuary.Location = New System.Drawing.Point(14, 227)
        Me.LblJanuary.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblJanuary.Name = "LblJanuary"
        Me.LblJanuary.Size = New System.Drawing.Size(46, 18)
        Me.LblJanuary.TabIndex = 513
        Me.LblJanuary.Text = "January:"
        '
        'PlannedGroups02
        '
        Me.PlannedGroups02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlannedGroups02.DropDownAnimationEnabled = True
        Me.PlannedGroups02.DropDownHeight = 250
        Me.PlannedGroups02.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PlannedGroups02.Location = New System.Drawing.Point(157, 258)
        Me.PlannedGroups02.Name = "PlannedGroups02"
        Me.PlannedGroups02.NullText = "Select Analysis Groups"
        Me.PlannedGroups02.Size = New System.Drawing.Size(579, 20)
        Me.PlannedGroups02.TabIndex = 514
        '
        'PlannedGroups03
        '
        Me.PlannedGroups03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlannedGroups03.DropDownAnimationEnabled = True
        Me.PlannedGroups03.DropDownHeight = 250
        Me.PlannedGroups03.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PlannedGroups03.Location = New System.Drawing.Point(157, 286)
        Me.PlannedGroups03.Name = "PlannedGroups03"
        Me.PlannedGroups03.NullText = "Select Analysis Groups"
        Me.PlannedGroups03.Size = New System.Drawing.Size(579, 20)
        Me.PlannedGroups03.TabIndex = 515
        '
        'PlannedGroups04
        '
        Me.PlannedGroups04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlannedGroups04.DropDownAnimationEnabled = True
        Me.PlannedGroups04.DropDownHeight = 250
        Me.PlannedGroups04.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PlannedGroups04.Location = New System.Drawing.Point(157, 312)
        Me.PlannedGroups04.Name = "PlannedGroups04"
        Me.PlannedGroups04.NullText = "Select Analysis Groups"
        Me.PlannedGroups04.Size = New System.Drawing.Size(579, 20)
        Me.PlannedGroups04.TabIndex = 516
        '
        'PlannedGroups05
        '
        Me.PlannedGroups05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlannedGroups05.DropDownAnimationEnabled = True
        Me.PlannedGroups05.DropDownHeight = 250
        Me.PlannedGroups05.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PlannedGroups05.Location = New System.Drawing.Point(157, 338)
        Me.PlannedGroups05.Name = "PlannedGroups05"
        Me.PlannedGroups05.NullText = "Select Analysis Groups"
        Me.PlannedGroups05.Size = New System.Drawing.Size(579, 20)
        Me.PlannedGroups05.TabIndex = 517
        '
        'PlannedGroups06
        '
        Me.PlannedGroups06.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlannedGroups06.DropDownAnimationEnabled = True
        Me.PlannedGroups06.DropDownHeight = 250
        Me.PlannedGroups06.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PlannedGroups06.Location = New System.Drawing.Point(157, 364)
        Me.PlannedGroups06.Name = "PlannedGroups06"
        Me.PlannedGroups06.NullText = "Select Analysis Groups"
        Me.PlannedGroups06.Size = New System.Drawing.Size(579, 20)
        Me.PlannedGroups06.TabIndex = 518
        '
        'PlannedGroups07
        '
        Me.PlannedGroups07.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlannedGroups07.DropDownAnimationEnabled = True
        Me.PlannedGroups07.DropDownHeight = 250
        Me.PlannedGroups07.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PlannedGroups07.Location = New System.Drawing.Point(157, 390)
        Me.PlannedGroups07.Name = "PlannedGroups07"
        Me.PlannedGroups07.NullText = "Select Analysis Groups"
        Me.PlannedGroups07.Size = New System.Drawing.Size(579, 20)
        Me.PlannedGroups07.TabIndex = 519
        '
        'PlannedGroups08
        '
        Me.PlannedGroups08.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlannedGroups08.DropDownAnimationEnabled = True
        Me.PlannedGroups08.DropDownHeight = 250
        Me.PlannedGroups08.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PlannedGroups08.Location = New System.Drawing.Point(157, 416)
        Me.PlannedGroups08.Name = "PlannedGroups08"
        Me.PlannedGroups08.NullText = "Select Analysis Groups"
        Me.PlannedGroups08.Size = New System.Drawing.Size(579, 20)
        Me.PlannedGroups08.TabIndex = 520
        '
        'PlannedGroups09
        '
        Me.PlannedGroups09.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlannedGroups09.DropDownAnimationEnabled = True
        Me.PlannedGroups09.DropDownHeight = 250
        Me.PlannedGroups09.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PlannedGroups09.Location = New System.Drawing.Point(157, 442)
        Me.PlannedGroups09.Name = "PlannedGroups09"
        Me.PlannedGroups09.NullText = "Select Analysis Groups"
        Me.PlannedGroups09.Size = New System.Drawing.Size(579, 20)
        Me.PlannedGroups09.TabIndex = 521
        '
        'PlannedGroups10
        '
        Me.PlannedGroups10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlannedGroups10.DropDownAnimationEnabled = True
        Me.PlannedGroups10.DropDownHeight = 250
        Me.PlannedGroups10.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PlannedGroups10.Location = New System.Drawing.Point(157, 468)
        Me.PlannedGroups10.Name = "PlannedGroups10"
        Me.PlannedGroups10.NullText = "Select Analysis Groups"
        Me.PlannedGroups10.Size = New System.Drawing.Size(579, 20)
        Me.PlannedGroups10.TabIndex = 522
        '
        'PlannedGroups12
        '
        Me.PlannedGroups12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlannedGroups12.DropDownAnimationEnabled = True
        Me.PlannedGroups12.DropDownHeight = 250
        Me.PlannedGroups12.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PlannedGroups12.Location = New System.Drawing.Point(157, 520)
        Me.PlannedGroups12.Name = "PlannedGroups12"
        Me.PlannedGroups12.NullText = "Select Analysis Groups"
        Me.PlannedGroups12.Size = New System.Drawing.Size(579, 20)
        Me.PlannedGroups12.TabIndex = 524
        '
        'bSavePoint
        '
        Me.bSavePoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSavePoint.Location = New System.Drawing.Point(428, 141)
        Me.bSavePoint.Margin = New System.Windows.Forms.Padding(4)
        Me.bSavePoint.Name = "bSavePoint"
        Me.bSavePoint.Size = New System.Drawing.Size(162, 24)
        Me.bSavePoint.TabIndex = 525
        Me.bSavePoint.Text = "Save Point"
        '
        'bUpdateAnalysisPlanning
        '
        Me.bUpdateAnalysisPlanning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateAnalysisPlanning.Location = New System.Drawing.Point(598, 141)
        Me.bUpdateAnalysisPlanning.Margin = New System.Windows.Forms.Padding(4)
        Me.bUpdateAnalysisPlanning.Name = "bUpdateAnalysisPlanning"
        Me.bUpdateAnalysisPlanning.Size = New System.Drawing.Size(162, 24)
        Me.bUpdateAnalysisPlanning.TabIndex = 527
        Me.bUpdateAnalysisPlanning.Text = "Update Planning"
        '
        'LblFebruary
        '
        Me.LblFebruary.Location = New System.Drawing.Point(14, 258)
        Me.LblFebruary.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblFebruary.Name = "LblFebruary"
        Me.LblFebruary.Size = New System.Drawing.Size(52, 18)
        Me.LblFebruary.TabIndex = 528
        Me.LblFebruary.Text = "February:"
        '
        'LblMarch
        '
        Me.LblMarch.Location = New System.Drawing.Point(14, 286)
        Me.LblMarch.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblMarch.Name = "LblMarch"
        Me.LblMarch.Size = New System.Drawing.Size(40, 18)
        Me.LblMarch.TabIndex = 529
        Me.LblMarch.Text = "March:"
        '
        'LblApril
        '
        Me.LblApril.Location = New System.Drawing.Point(14, 312)
        Me.LblApril.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblApril.Name = "LblApril"
        Me.LblApril.Size = New System.Drawing.Size(32, 18)
        Me.LblApril.TabIndex = 530
        Me.LblApril.Text = "April:"
        '
        'LblMay
        '
        Me.LblMay.Location = New System.Drawing.Point(14, 338)
        Me.LblMay.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblMay.Name = "LblMay"
        Me.LblMay.Size = New System.Drawing.Size(30, 18)
        Me.LblMay.TabIndex = 531
        Me.LblMay.Text = "May:"
        '
        'LblJune
        '
        Me.LblJune.Location = New System.Drawing.Point(14, 364)
        Me.LblJune.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblJune.Name = "LblJune"
        Me.LblJune.Size = New System.Drawing.Size(31, 18)
        Me.LblJune.TabIndex = 532
        Me.LblJune.Text = "June:"
        '
        'LblJuly
        '
        Me.LblJuly.Location = New System.Drawing.Point(14, 390)
        Me.LblJuly.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblJuly.Name = "LblJuly"
        Me.LblJuly.Size = New System.Drawing.Size(27, 18)
        Me.LblJuly.TabIndex = 533
        Me.LblJuly.Text = "July:"
        '
        'LblAugust
        '
        Me.LblAugust.Location = New System.Drawing.Point(14, 416)
        Me.LblAugust.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblAugust.Name = "LblAugust"
        Me.LblAugust.Size = New System.Drawing.Size(44, 18)
        Me.LblAugust.TabIndex = 534
        Me.LblAugust.Text = "August:"
        '
        'LblSeptember
        '
        Me.LblSeptember.Location = New System.Drawing.Point(14, 442)
        Me.LblSeptember.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblSeptember.Name = "LblSeptember"
        Me.LblSeptember.Size = New System.Drawing.Size(63, 18)
        Me.LblSeptember.TabIndex = 535
        Me.LblSeptember.Text = "September:"
        '
        'LblOctober
        '
        Me.LblOctober.Location = New System.Drawing.Point(14, 468)
        Me.LblOctober.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblOctober.Name = "LblOctober"
        Me.LblOctober.Size = New System.Drawing.Size(49, 18)
        Me.LblOctober.TabIndex = 536
        Me.LblOctober.Text = "October:"
        '
        'LblNovember
        '
        Me.LblNovember.Location = New System.Drawing.Point(14, 494)
        Me.LblNovember.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblNovember.Name = "LblNovember"
        Me.LblNovember.Size = New System.Drawing.Size(61, 18)
        Me.LblNovember.TabIndex = 537
        Me.LblNovember.Text = "November:"
        '
        'LblDecember
        '
        Me.LblDecember.Location = New System.Drawing.Point(14, 520)
        Me.LblDecember.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblDecember.Name = "LblDecember"
        Me.LblDecember.Size = New System.Drawing.Size(60, 18)
        Me.LblDecember.TabIndex = 538
        Me.LblDecember.Text = "December:"
        '
        'LblIntakes
        '
        Me.LblIntakes.Location = New System.Drawing.Point(14, 125)
        Me.LblIntakes.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblIntakes.Name = "LblIntakes"
        Me.LblIntakes.Size = New System.Drawing.Size(44, 18)
        Me.LblIntakes.TabIndex = 540
        Me.LblIntakes.Text = "Intakes:"
        '
        'IntakeList
        '
        Me.IntakeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IntakeList.AutoCompleteDisplayMember = Nothing
        Me.IntakeList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.IntakeList.AutoCompleteValueMember = Nothing
        Me.IntakeList.DropDownAnimationEnabled = True
        Me.IntakeList.DropDownHeight = 250
        Me.IntakeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.IntakeList.Location = New System.Drawing.Point(157, 125)
        Me.IntakeList.Margin = New System.Windows.Forms.Padding(4)
        Me.IntakeList.Name = "IntakeList"
        Me.IntakeList.RootElement.UseDefaultDisabledPaint = True
        Me.IntakeList.Size = New System.Drawing.Size(250, 20)
        Me.IntakeList.TabIndex = 539
        '
        'LblPlannedSamples
        '
        Me.LblPlannedSamples.Location = New System.Drawing.Point(14, 153)
        Me.LblPlannedSamples.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblPlannedSamples.Name = "LblPlannedSamples"
        Me.LblPlannedSamples.Size = New System.Drawing.Size(94, 18)
        Me.LblPlannedSamples.TabIndex = 542
        Me.LblPlannedSamples.Text = "Planned Samples:"
        '
        'PlannedSamples
        '
        Me.PlannedSamples.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlannedSamples.AutoCompleteDisplayMember = Nothing
        Me.PlannedSamples.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.PlannedSamples.AutoCompleteValueMember = Nothing
        Me.PlannedSamples.DropDownAnimationEnabled = True
        Me.PlannedSamples.DropDownHeight = 100
        Me.PlannedSamples.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PlannedSamples.Location = New System.Drawing.Point(157, 153)
        Me.PlannedSamples.Margin = New System.Windows.Forms.Padding(4)
        Me.PlannedSamples.Name = "PlannedSamples"
        Me.PlannedSamples.RootElement.UseDefaultDisabledPaint = True
        Me.PlannedSamples.Size = New System.Drawing.Size(250, 20)
        Me.PlannedSamples.TabIndex = 541
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(598, 568)
        Me.bExit.Margin = New System.Windows.Forms.Padding(4)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(162, 24)
        Me.bExit.TabIndex = 543
        Me.bExit.Text = "Exit"
        '
        'Planned01
        '
        Me.Planned01.Location = New System.Drawing.Point(136, 227)
        Me.Planned01.Name = "Planned01"
        Me.Planned01.Size = New System.Drawing.Size(15, 15)
        Me.Planned01.TabIndex = 544
        '
        'Planned02
        '
        Me.Planned02.Location = New System.Drawing.Point(136, 258)
        Me.Planned02.Name = "Planned02"
        Me.Planned02.Size = New System.Drawing.Size(15, 15)
        Me.Planned02.TabIndex = 545
        '
        'Planned03
        '
        Me.Planned03.Location = New System.Drawing.Point(136, 286)
        Me.Planned03.Name = "Planned03"
        Me.Planned03.Size = New System.Drawing.Size(15, 15)
        Me.Planned03.TabIndex = 546
        '
        'Planned04
        '
        Me.Planned04.Location = New System.Drawing.Point(136, 312)
        Me.Planned04.Name = "Planned04"
        Me.Planned04.Size = New System.Drawing.Size(15, 15)
        Me.Planned04.TabIndex = 547
        '
        'Planned05
        '
        Me.Planned05.Location = New System.Drawing.Point(136, 338)
        Me.Planned05.Name = "Planned05"
        Me.Planned05.Size = New System.Drawing.Size(15, 15)
        Me.Planned05.TabIndex = 548
        '
        'Planned06
        '
        Me.Planned06.Location = New System.Drawing.Point(136, 366)
        Me.Planned06.Name = "Planned06"
        Me.Planned06.Size = New System.Drawing.Size(15, 15)
        Me.Planned06.TabIndex = 549
        '
        'Planned07
        '
        Me.Planned07.Location = New System.Drawing.Point(136, 390)
        Me.Planned07.Name = "Planned07"
        Me.Planned07.Size = New System.Drawing.Size(15, 15)
        Me.Planned07.TabIndex = 550
        '
        'Planned08
        '
        Me.Planned08.Location = New System.Drawing.Point(136, 416)
        Me.Planned08.Name = "Planned08"
        Me.Planned08.Size = New System.Drawing.Size(15, 15)
        Me.Planned08.TabIndex = 551
        '
        'Planned09
        '
        Me.Planned09.Location = New System.Drawing.Point(136, 442)
        Me.Planned09.Name = "Planned09"
        Me.Planned09.Size = New System.Drawing.Size(15, 15)
        Me.Planned09.TabIndex = 552
        '
        'Planned10
        '
        Me.Planned10.Location = New System.Drawing.Point(136, 468)
        Me.Planned10.Name = "Planned10"
        Me.Planned10.Size = New System.Drawing.Size(15, 15)
        Me.Planned10.TabIndex = 553
        '
        'Planned11
        '
        Me.Planned11.Location = New System.Drawing.Point(136, 494)
        Me.Planned11.Name = "Planned11"
        Me.Planned11.Size = New System.Drawing.Size(15, 15)
        Me.Planned11.TabIndex = 554
        '
        'Planned12
        '
        Me.Planned12.Location = New System.Drawing.Point(136, 520)
        Me.Planned12.Name = "Planned12"
        Me.Planned12.Size = New System.Drawing.Size(15, 15)
        Me.Planned12.TabIndex = 555
        '
        'bCopyFromPreviousYear
        '
        Me.bCopyFromPreviousYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCopyFromPreviousYear.Location = New System.Drawing.Point(428, 77)
        Me.bCopyFromPreviousYear.Margin = New System.Windows.Forms.Padding(4)
        Me.bCopyFromPreviousYear.Name = "bCopyFromPreviousYear"
        Me.bCopyFromPreviousYear.Size = New System.Drawing.Size(162, 24)
        Me.bCopyFromPreviousYear.TabIndex = 556
        Me.bCopyFromPreviousYear.Text = "Copy From Previous Year"
        '
        'bClearItem
        '
        Me.bClearItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bClearItem.Location = New System.Drawing.Point(598, 77)
        Me.bClearItem.Margin = New System.Windows.Forms.Padding(4)
        Me.bClearItem.Name = "bClearItem"
        Me.bClearItem.Size = New System.Drawing.Size(162, 24)
        Me.bClearItem.TabIndex = 557
        Me.bClearItem.Text = "Clear Item"
        '
        'bCopyPointToAll
        '
        Me.bCopyPointToAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCopyPointToAll.Location = New System.Drawing.Point(428, 109)
        Me.bCopyPointToAll.Margin = New System.Windows.Forms.Padding(4)
        Me.bCopyPointToAll.Name = "bCopyPointToAll"
        Me.bCopyPointToAll.Size = New System.Drawing.Size(162, 24)
        Me.bCopyPointToAll.TabIndex = 558
        Me.bCopyPointToAll.Text = "Copy Point to All"
        '
        'WaterSounding01
        '
        Me.WaterSounding01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WaterSounding01.Location = New System.Drawing.Point(742, 227)
        Me.WaterSounding01.Name = "WaterSounding01"
        Me.WaterSounding01.Size = New System.Drawing.Size(15, 15)
        Me.WaterSounding01.TabIndex = 560
        '
        'LblWaterSounding01
        '
        Me.LblWaterSounding01.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LblWaterSounding01.AutoSize = False
        Me.LblWaterSounding01.Location = New System.Drawing.Point(667, 206)
        Me.LblWaterSounding01.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LblWaterSounding01.Name = "LblWaterSounding01"
        Me.LblWaterSounding01.Size = New System.Drawing.Size(92, 18)
        Me.LblWaterSounding01.TabIndex = 561
        Me.LblWaterSounding01.Text = "Water Sounding?"
        Me.LblWaterSounding01.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        '
        'WaterSounding02
        '
        Me.WaterSounding02.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WaterSounding02.Location = New System.Drawing.Point(742, 258)
        Me.WaterSounding02.Name = "WaterSounding02"
        Me.WaterSounding02.Size = New System.Drawing.Size(15, 15)
        Me.WaterSounding02.TabIndex = 563
        '
        'WaterSounding03
        '
        Me.WaterSounding03.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WaterSounding03.Location = New System.Drawing.Point(742, 286)
        Me.WaterSounding03.Name = "WaterSounding03"
        Me.WaterSounding03.Size = New System.Drawing.Size(15, 15)
        Me.WaterSounding03.TabIndex = 566
        '
        'WaterSounding04
        '
        Me.WaterSounding04.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WaterSounding04.Location = New System.Drawing.Point(742, 312)
        Me.WaterSounding04.Name = "WaterSounding04"
        Me.WaterSounding04.Size = New System.Drawing.Size(15, 15)
        Me.WaterSounding04.TabIndex = 569
        '
        'WaterSounding05
        '
        Me.WaterSounding05.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WaterSounding05.Location = New System.Drawing.Point(742, 338)
        Me.WaterSounding05.Name = "WaterSounding05"
        Me.WaterSounding05.Size = New System.Drawing.Size(15, 15)
        Me.WaterSounding05.TabIndex = 572
        '
        'WaterSounding06
        '
        Me.WaterSounding06.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WaterSounding06.Location = New System.Drawing.Point(742, 364)
        Me.WaterSounding06.Name = "WaterSounding06"
        Me.WaterSounding06.Size = New System.Drawing.Size(15, 15)
        Me.WaterSounding06.TabIndex = 575
        '
        'WaterSounding07
        '
        Me.WaterSounding07.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WaterSounding07.Location = New System.Drawing.Point(742, 390)
        Me.WaterSounding07.Name = "WaterSounding07"
        Me.WaterSounding07.Size = New System.Drawing.Size(15, 15)
        Me.WaterSounding07.TabIndex = 578
        '
        'WaterSounding08
        '
        Me.WaterSounding08.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WaterSounding08.Location = New System.Drawing.Point(742, 416)
        Me.WaterSounding08.Name = "WaterSounding08"
        Me.WaterSounding08.Size = New System.Drawing.Size(15, 15)
        Me.WaterSounding08.TabIndex = 581
        '
        'WaterSounding09
        '
        Me.WaterSounding09.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WaterSounding09.Location = New System.Drawing.Point(742, 442)
        Me.WaterSounding09.Name = "WaterSounding09"
        Me.WaterSounding09.Size = New System.Drawing.Size(15, 15)
        Me.WaterSounding09.TabIndex = 584
        '
        'WaterSounding10
        '
        Me.WaterSounding10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WaterSounding10.Location = New System.Drawing.Point(742, 468)
        Me.WaterSounding10.Name = "WaterSounding10"
        Me.WaterSounding10.Size = New System.Drawing.Size(15, 15)
        Me.WaterSounding10.TabIndex = 587
        '
        'WaterSounding11
        '
        Me.WaterSounding11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WaterSounding11.Location = New System.Drawing.Point(742, 494)
        Me.WaterSounding11.Name = "WaterSounding11"
        Me.WaterSounding11.Size = New System.Drawing.Size(15, 15)
        Me.WaterSounding11.TabIndex = 590
        '
        'WaterSounding12
        '
        Me.WaterSounding12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WaterSounding12.Location = New System.Drawing.Point(742, 520)
        Me.WaterSounding12.Name = "WaterSounding12"
        Me.WaterSounding12.Size = New System.Drawing.Size(15, 15)
        Me.WaterSounding12.TabIndex = 593
        '
        'bDeleteAllItems
        '
        Me.bDeleteAllItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDeleteAllItems.Location = New System.Drawing.Point(598, 13)
        Me.bDeleteAllItems.Margin = New System.Windows.Forms.Padding(4)
        Me.bDeleteAllItems.Name = "bDeleteAllItems"
        Me.bDeleteAllItems.Size = New System.Drawing.Size(162, 24)
        Me.bDeleteAllItems.TabIndex = 595
        Me.bDeleteAllItems.Text = "Delete All Items"
        '
        'bDeleteItem
        '
        Me.bDeleteItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDeleteItem.Location = New System.Drawing.Point(598, 45)
        Me.bDeleteItem.Margin = New System.Windows.Forms.Padding(4)
        Me.bDeleteItem.Name = "bDeleteItem"
        Me.bDeleteItem.Size = New System.Drawing.Size(162, 24)
        Me.bDeleteItem.TabIndex = 596
        Me.bDeleteItem.Text = "Delete Item"
        '
        'bImportAmberValues
        '
        Me.bImportAmberValues.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bImportAmberValues.Location = New System.Drawing.Point(598, 109)
        Me.bImportAmberValues.Margin = New System.Windows.Forms.Padding(4)
        Me.bImportAmberValues.Name = "bImportAmberValues"
        Me.bImportAmberValues.Size = New System.Drawing.Size(162, 24)
        Me.bImportAmberValues.TabIndex = 597
        Me.bImportAmberValues.Text = "Import Amber Values"
        '
        'bInitializeAmberValues
        '
        Me.bInitializeAmberValues.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bInitializeAmberValues.Location = New System.Drawing.Point(598, 173)
        Me.bInitializeAmberValues.Margin = New System.Windows.Forms.Padding(4)
        Me.bInitializeAmberValues.Name = "bInitializeAmberValues"
        Me.bInitializeAmberValues.Size = New System.Drawing.Size(162, 24)
        Me.bInitializeAmberValues.TabIndex = 598
        Me.bInitializeAmberValues.Text = "Initialize Amber Values"
        Me.bInitializeAmberValues.Visible = False
        '
        'PlannedGroups11
        '
        Me.PlannedGroups11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlannedGroups11.DropDownAnimationEnabled = True
        Me.PlannedGroups11.DropDownHeight = 250
        Me.PlannedGroups11.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PlannedGroups11.Location = New System.Drawing.Point(157, 494)
        Me.PlannedGroups11.Name = "PlannedGroups11"
        Me.PlannedGroups11.NullText = "Select Analysis Groups"
        Me.PlannedGroups11.Size = New System.Drawing.Size(579, 20)
        Me.PlannedGroups11.TabIndex = 599
        '
        'bImportFromPoint
        '
        Me.bImportFromPoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bImportFromPoint.Location = New System.Drawing.Point(428, 173)
        Me.bImportFromPoint.Margin = New System.Windows.Forms.Padding(4)
        Me.bImportFromPoint.Name = "bImportFromPoint"
        Me.bImportFromPoint.Size = New System.Drawing.Size(162, 24)
        Me.bImportFromPoint.TabIndex = 600
        Me.bImportFromPoint.Text = "Import from Point"
        Me.bImportFromPoint.Visible = False
        '
        'bUpdateAll
        '
        Me.bUpdateAll.Location = New System.Drawing.Point(157, 568)
        Me.bUpdateAll.Margin = New System.Windows.Forms.Padding(4)
        Me.bUpdateAll.Name = "bUpdateAll"
        Me.bUpdateAll.Size = New System.Drawing.Size(162, 24)
        Me.bUpdateAll.TabIndex = 601
        Me.bUpdateAll.Text = "Update All"
        '
        'FormAnalysisPlanning
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(772, 619)
        Me.Controls.Add(Me.bUpdateAll)
        Me.Controls.Add(Me.bImportFromPoint)
        Me.Controls.Add(Me.PlannedGroups11)
        Me.Controls.Add(Me.bInitializeAmberValues)
        Me.Controls.Add(Me.bImportAmberValues)
        Me.Controls.Add(Me.bDeleteItem)
        Me.Controls.Add(Me.bDeleteAllItems)
        Me.Controls.Add(Me.WaterSounding12)
        Me.Controls.Add(Me.WaterSounding11)
        Me.Controls.Add(Me.WaterSounding10)
        Me.Controls.Add(Me.WaterSounding09)
        Me.Controls.Add(Me.WaterSounding08)
        Me.Controls.Add(Me.WaterSounding07)
        Me.Controls.Add(Me.WaterSounding06)
        Me.Controls.Add(Me.WaterSounding05)
        Me.Controls.Add(Me.WaterSounding04)
        Me.Controls.Add(Me.WaterSounding03)
        Me.Controls.Add(Me.WaterSounding02)
        Me.Controls.Add(Me.LblWaterSounding01)
        Me.Controls.Add(Me.WaterSounding01)
        Me.Controls.Add(Me.bCopyPointToAll)
        Me.Controls.Add(Me.bClearItem)
        Me.Controls.Add(Me.bCopyFromPreviousYear)
        Me.Controls.Add(Me.Planned12)
        Me.Controls.Add(Me.Planned11)
        Me.Controls.Add(Me.Planned10)
        Me.Controls.Add(Me.Planned09)
        Me.Controls.Add(Me.Planned08)
        Me.Controls.Add(Me.Planned07)
        Me.Controls.Add(Me.Planned06)
        Me.Controls.Add(Me.Planned05)
        Me.Controls.Add(Me.Planned04)
        Me.Controls.Add(Me.Planned03)
        Me.Controls.Add(Me.Planned02)
        Me.Controls.Add(Me.Planned01)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.LblPlannedSamples)
        Me.Controls.Add(Me.PlannedSamples)
        Me.Controls.Add(Me.LblIntakes)
        Me.Controls.Add(Me.IntakeList)
        Me.Controls.Add(Me.LblDecember)
        Me.Controls.Add(Me.LblNovember)
        Me.Controls.Add(Me.LblOctober)
        Me.Controls.Add(Me.LblSeptember)
        Me.Controls.Add(Me.LblAugust)
        Me.Controls.Add(Me.LblJuly)
        Me.Controls.Add(Me.LblJune)
        Me.Controls.Add(Me.LblMay)
        Me.Controls.Add(Me.LblApril)
        Me.Controls.Add(Me.LblMarch)
        Me.Controls.Add(Me.LblFebruary)
        Me.Controls.Add(Me.bUpdateAnalysisPlanning)
        Me.Controls.Add(Me.bSavePoint)
        Me.Controls.Add(Me.PlannedGroups12)
        Me.Controls.Add(Me.PlannedGroups10)
        Me.Controls.Add(Me.PlannedGroups09)
        Me.Controls.Add(Me.PlannedGroups08)
        Me.Controls.Add(Me.PlannedGroups07)
        Me.Controls.Add(Me.PlannedGroups06)
        Me.Controls.Add(Me.PlannedGroups05)
        Me.Controls.Add(Me.PlannedGroups04)
        Me.Controls.Add(Me.PlannedGroups03)
        Me.Controls.Add(Me.PlannedGroups02)
        Me.Controls.Add(Me.LblJanuary)
        Me.Controls.Add(Me.PlannedGroups01)
        Me.Controls.Add(Me.bImportFromSelection)
        Me.Controls.Add(Me.bImportFromProject)
        Me.Controls.Add(Me.LblPoints)
        Me.Controls.Add(Me.PointList)
        Me.Controls.Add(Me.LblYear)
        Me.Controls.Add(Me.YearList)
        Me.Controls.Add(Me.LblSelection)
        Me.Controls.Add(Me.LblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.SelectionList)
        Me.Name = "FormAnalysisPlanning"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormPlanning"
        CType(Me.LblSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YearList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPoints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bImportFromProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bImportFromSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlannedGroups01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblJanuary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlannedGroups02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlannedGroups03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlannedGroups04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlannedGroups05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlannedGroups06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlannedGroups07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlannedGroups08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlannedGroups09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlannedGroups10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlannedGroups12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSavePoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateAnalysisPlanning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFebruary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblMarch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblApril, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblMay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblJune, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblJuly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAugust, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSeptember, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblOctober, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblNovember, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDecember, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblIntakes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntakeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPlannedSamples, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlannedSamples, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Planned01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Planned02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Planned03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Planned04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Planned05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Planned06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Planned07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Planned08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Planned09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Planned10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Planned11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Planned12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCopyFromPreviousYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bClearItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCopyPointToAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WaterSounding01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblWaterSounding01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WaterSounding02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WaterSounding03, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WaterSounding04, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WaterSounding05, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WaterSounding06, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WaterSounding07, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WaterSounding08, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WaterSounding09, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WaterSounding10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WaterSounding11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WaterSounding12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDeleteAllItems, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDeleteItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bImportAmberValues, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bInitializeAmberValues, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlannedGroups11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bImportFromPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
