Partial Class FormGSearch
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Telerik Designer
    'It can be modified using the Telerik Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGSearch))
        Me.PointTypeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblPointType = New Telerik.WinControls.UI.RadLabel()
        Me.cPointType = New Telerik.WinControls.UI.RadCheckBox()
        Me.ExportList = New Telerik.WinControls.UI.RadDropDownList()
        Me.RegionList = New Telerik.WinControls.UI.RadDropDownList()
        Me.MunicipalityList = New Telerik.WinControls.UI.RadDropDownList()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.PointList = New Telerik.WinControls.UI.RadDropDownList()
        Me.IntakeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.MaxRowsList = New Telerik.WinControls.UI.RadDropDownList()
        Me.cRegion = New Telerik.WinControls.UI.RadCheckBox()
        Me.cMunicipality = New Telerik.WinControls.UI.RadCheckBox()
        Me.cProject = New Telerik.WinControls.UI.RadCheckBox()
        Me.cPoint = New Telerik.WinControls.UI.RadCheckBox()
        Me.SelectionList = New Telerik.WinControls.UI.RadDropDownList()
        Me.GroupList = New Telerik.WinControls.UI.RadDropDownList()
        Me.UnitList = New Telerik.WinControls.UI.RadDropDownList()
        Me.Parameters = New Telerik.WinControls.UI.RadTextBox()
        Me.cIntake = New Telerik.WinControls.UI.RadCheckBox()
        Me.cSelection = New Telerik.WinControls.UI.RadCheckBox()
        Me.cActive = New Telerik.WinControls.UI.RadCheckBox()
        Me.cPurpose = New Telerik.WinControls.UI.RadCheckBox()
        Me.StartDate = New Telerik.WinControls.UI.RadDateTimePicker()
        Me.EndDate = New Telerik.WinControls.UI.RadDateTimePicker()
        Me.cStartDate = New Telerik.WinControls.UI.RadCheckBox()
        Me.cEndDate = New Telerik.WinControls.UI.RadCheckBox()
        Me.cParameter = New Telerik.WinControls.UI.RadCheckBox()
        Me.cParameters = New Telerik.WinControls.UI.RadCheckBox()
        Me.cGroup = New Telerik.WinControls.UI.RadCheckBox()
        Me.cUnit = New Telerik.WinControls.UI.RadCheckBox()
        Me.cCriteria = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblExport = New Telerik.WinControls.UI.RadLabel()
        Me.lblRegion = New Telerik.WinControls.UI.RadLabel()
        Me.lblMunicipality = New Telerik.WinControls.UI.RadLabel()
        Me.lblProject = New Telerik.WinControls.UI.RadLabel()
        Me.lblPoint = New Telerik.WinControls.UI.RadLabel()
        Me.lblIntake = New Telerik.WinControls.UI.RadLabel()
        Me.lblSelection = New Telerik.WinControls.UI.RadLabel()
        Me.lblActive = New Telerik.WinControls.UI.RadLabel()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.bExecute = New Telerik.WinControls.UI.RadButton()
        Me.bSQL = New Telerik.WinControls.UI.RadButton()
        Me.lblPurpose = New Telerik.WinControls.UI.RadLabel()
        Me.lblStartDate = New Telerik.WinControls.UI.RadLabel()
        Me.lblEndDate = New Telerik.WinControls.UI.RadLabel()
        Me.lblParameter = New Telerik.WinControls.UI.RadLabel()
        Me.lblParameters = New Telerik.WinControls.UI.RadLabel()
        Me.lblGroup = New Telerik.WinControls.UI.RadLabel()
        Me.lblUnit = New Telerik.WinControls.UI.RadLabel()
        Me.lblCriteria = New Telerik.WinControls.UI.RadLabel()
        Me.lblExcludeAttribute = New Telerik.WinControls.UI.RadLabel()
        Me.lblMaxRows = New Telerik.WinControls.UI.RadLabel()
        Me.PurposeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.cExcludeAttribute = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblMedium = New Telerik.WinControls.UI.RadLabel()
        Me.cMedium = New Telerik.WinControls.UI.RadCheckBox()
        Me.MediumList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblCoordinateBoundaries = New Telerik.WinControls.UI.RadLabel()
        Me.cCoordinateBoundaries = New Telerik.WinControls.UI.RadCheckBox()
        Me.CoordinateBoundaries = New Telerik.WinControls.UI.RadTextBox()
        Me.bGetCoord = New Telerik.WinControls.UI.RadButton()
        Me.Criteria = New Telerik.WinControls.UI.RadTextBox()
        Me.ParameterList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bRefresh = New Telerik.WinControls.UI.RadButton()
        Me.lblProjectPhase = New Telerik.WinControls.UI.RadLabel()
        Me.cProjectPhase = New Telerik.WinControls.UI.RadCheckBox()
        Me.ProjectPhaseList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblAquifer = New Telerik.WinControls.UI.RadLabel()
        Me.cAquifer = New Telerik.WinControls.UI.RadCheckBox()
        Me.AquiferList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bClear = New Telerik.WinControls.UI.RadButton()
        Me.lblAttribute = New Telerik.WinControls.UI.RadLabel()
        Me.cAttribute = New Telerik.WinControls.UI.RadCheckBox()
        Me.AttributeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bClearMinusParameters = New Telerik.WinControls.UI.RadButton()
        Me.lblMinusGroup = New Telerik.WinControls.UI.RadLabel()
        Me.lblMinusParameters = New Telerik.WinControls.UI.RadLabel()
        Me.cMinusGroup = New Telerik.WinControls.UI.RadCheckBox()
        Me.cMinusParameters = New Telerik.WinControls.UI.RadCheckBox()
        Me.MinusParameters = New Telerik.WinControls.UI.RadTextBox()
        Me.MinusGroupList = New Telerik.WinControls.UI.RadDropDownList()
        Me.ParameterList2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.cCoordinates = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblCoordinates = New Telerik.WinControls.UI.RadLabel()
        Me.CoordinatesList = New Telerik.WinControls.UI.RadDropDownList()
        CType(Me.PointTypeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPointType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cPointType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExportList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MunicipalityList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntakeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxRowsList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cRegion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cMunicipality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Parameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cIntake, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cPurpose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cParameter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cCriteria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblExport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRegion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMunicipality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIntake, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExecute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSQL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPurpose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblParameter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCriteria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblExcludeAttribute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMaxRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PurposeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cExcludeAttribute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMedium, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cMedium, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MediumList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblCoordinateBoundaries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cCoordinateBoundaries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoordinateBoundaries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bGetCoord, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Criteria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ParameterList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProjectPhase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cProjectPhase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectPhaseList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAquifer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cAquifer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AquiferList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bClear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAttribute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cAttribute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AttributeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bClearMinusParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMinusGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMinusParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cMinusGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cMinusParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinusParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MinusGroupList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ParameterList2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cCoordinates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCoordinates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoordinatesList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PointTypeList
        '
        Me.PointTypeList.AutoCompleteDisplayMember = Nothing
        Me.PointTypeList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PointTypeList.AutoCompleteValueMember = Nothing
        Me.PointTypeList.DropDownHeight = 150
        Me.PointTypeList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointTypeList.Location = New System.Drawing.Point(170, 225)
        Me.PointTypeList.Name = "PointTypeList"
        '
        '
        '
        Me.PointTypeList.RootElement.UseDefaultDisabledPaint = True
        Me.PointTypeList.Size = New System.Drawing.Size(268, 20)
        Me.PointTypeList.TabIndex = 434
        '
        'lblPointType
        '
        Me.lblPointType.Location = New System.Drawing.Point(21, 225)
        Me.lblPointType.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPointType.Name = "lblPointType"
        Me.lblPointType.Size = New System.Drawing.Size(62, 18)
        Me.lblPointType.TabIndex = 435
        Me.lblPointType.Text = "Point Type:"
        '
        'cPointType
        '
        Me.cPointType.Location = New System.Drawing.Point(149, 226)
        Me.cPointType.Name = "cPointType"
        Me.cPointType.Size = New System.Drawing.Size(15, 15)
        Me.cPointType.TabIndex = 436
        '
        'ExportList
        '
        Me.ExportList.AutoCompleteDisplayMember = Nothing
        Me.ExportList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ExportList.AutoCompleteValueMember = Nothing
        Me.ExportList.DropDownHeight = 150
        Me.ExportList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ExportList.Location = New System.Drawing.Point(170, 41)
        Me.ExportList.Name = "ExportList"
        '
        '
        '
        Me.ExportList.RootElement.UseDefaultDisabledPaint = True
        Me.ExportList.Size = New System.Drawing.Size(268, 20)
        Me.ExportList.TabIndex = 437
        '
        'RegionList
        '
        Me.RegionList.AutoCompleteDisplayMember = Nothing
        Me.RegionList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RegionList.AutoCompleteValueMember = Nothing
        Me.RegionList.DropDownHeight = 150
        Me.RegionList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.RegionList.Location = New System.Drawing.Point(170, 93)
        Me.RegionList.Name = "RegionList"
        '
        '
        '
        Me.RegionList.RootElement.UseDefaultDisabledPaint = True
        Me.RegionList.Size = New System.Drawing.Size(268, 20)
        Me.RegionList.TabIndex = 439
        '
        'MunicipalityList
        '
        Me.MunicipalityList.AutoCompleteDisplayMember = Nothing
        Me.MunicipalityList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MunicipalityList.AutoCompleteValueMember = Nothing
        Me.MunicipalityList.DropDownHeight = 150
        Me.MunicipalityList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.MunicipalityList.Location = New System.Drawing.Point(170, 120)
        Me.MunicipalityList.Name = "MunicipalityList"
        '
        '
        '
        Me.MunicipalityList.RootElement.UseDefaultDisabledPaint = True
        Me.MunicipalityList.Size = New System.Drawing.Size(268, 20)
        Me.MunicipalityList.TabIndex = 440
        '
        'ProjectList
        '
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownHeight = 150
        Me.ProjectList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ProjectList.Location = New System.Drawing.Point(170, 147)
        Me.ProjectList.Name = "ProjectList"
        '
        '
        '
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(268, 20)
        Me.ProjectList.TabIndex = 441
        '
        'PointList
        '
        Me.PointList.AutoCompleteDisplayMember = Nothing
        Me.PointList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PointList.AutoCompleteValueMember = Nothing
        Me.PointList.DropDownHeight = 150
        Me.PointList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointList.Location = New System.Drawing.Point(170, 199)
        Me.PointList.Name = "PointList"
        '
        '
        '
        Me.PointList.RootElement.UseDefaultDisabledPaint = True
        Me.PointList.Size = New System.Drawing.Size(268, 20)
        Me.PointList.TabIndex = 442
        '
        'IntakeList
        '
        Me.IntakeList.AutoCompleteDisplayMember = Nothing
        Me.IntakeList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.IntakeList.AutoCompleteValueMember = Nothing
        Me.IntakeList.DropDownHeight = 150
        Me.IntakeList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.IntakeList.Location = New System.Drawing.Point(170, 329)
        Me.IntakeList.Name = "IntakeList"
        '
        '
        '
        Me.IntakeList.RootElement.UseDefaultDisabledPaint = True
        Me.IntakeList.Size = New System.Drawing.Size(268, 20)
        Me.IntakeList.TabIndex = 443
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(21, 14)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 444
        Me.lblDB.Text = "Database:"
        '
        'DBList
        '
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownHeight = 150
        Me.DBList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.DBList.Location = New System.Drawing.Point(170, 15)
        Me.DBList.Name = "DBList"
        '
        '
        '
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(268, 20)
        Me.DBList.TabIndex = 445
        '
        'MaxRowsList
        '
        Me.MaxRowsList.AutoCompleteDisplayMember = Nothing
        Me.MaxRowsList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MaxRowsList.AutoCompleteValueMember = Nothing
        Me.MaxRowsList.DropDownHeight = 150
        Me.MaxRowsList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.MaxRowsList.Location = New System.Drawing.Point(170, 67)
        Me.MaxRowsList.Name = "MaxRowsList"
        '
        '
        '
        Me.MaxRowsList.RootElement.UseDefaultDisabledPaint = True
        Me.MaxRowsList.Size = New System.Drawing.Size(268, 20)
        Me.MaxRowsList.TabIndex = 446
        '
        'cRegion
        '
        Me.cRegion.Location = New System.Drawing.Point(149, 93)
        Me.cRegion.Name = "cRegion"
        Me.cRegion.Size = New System.Drawing.Size(15, 15)
        Me.cRegion.TabIndex = 447
        '
        'cMunicipality
        '
        Me.cMunicipality.Location = New System.Drawing.Point(149, 120)
        Me.cMunicipality.Name = "cMunicipality"
        Me.cMunicipality.Size = New System.Drawing.Size(15, 15)
        Me.cMunicipality.TabIndex = 448
        '
        'cProject
        '
        Me.cProject.Location = New System.Drawing.Point(149, 147)
        Me.cProject.Name = "cProject"
        Me.cProject.Size = New System.Drawing.Size(15, 15)
        Me.cProject.TabIndex = 449
        '
        'cPoint
        '
        Me.cPoint.Location = New System.Drawing.Point(149, 199)
        Me.cPoint.Name = "cPoint"
        Me.cPoint.Size = New System.Drawing.Size(15, 15)
        Me.cPoint.TabIndex = 450
        '
        'SelectionList
        '
        Me.SelectionList.AutoCompleteDisplayMember = Nothing
        Me.SelectionList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SelectionList.AutoCompleteValueMember = Nothing
        Me.SelectionList.DropDownHeight = 150
        Me.SelectionList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.SelectionList.Location = New System.Drawing.Point(170, 303)
        Me.SelectionList.Name = "SelectionList"
        '
        '
        '
        Me.SelectionList.RootElement.UseDefaultDisabledPaint = True
        Me.SelectionList.Size = New System.Drawing.Size(268, 20)
        Me.SelectionList.TabIndex = 451
        '
        'GroupList
        '
        Me.GroupList.AutoCompleteDisplayMember = Nothing
        Me.GroupList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.GroupList.AutoCompleteValueMember = Nothing
        Me.GroupList.DropDownHeight = 150
        Me.GroupList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.GroupList.Location = New System.Drawing.Point(170, 571)
        Me.GroupList.Name = "GroupList"
        '
        '
        '
        Me.GroupList.RootElement.UseDefaultDisabledPaint = True
        Me.GroupList.Size = New System.Drawing.Size(268, 20)
        Me.GroupList.TabIndex = 457
        '
        'UnitList
        '
        Me.UnitList.AutoCompleteDisplayMember = Nothing
        Me.UnitList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.UnitList.AutoCompleteValueMember = Nothing
        Me.UnitList.DropDownHeight = 150
        Me.UnitList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.UnitList.Location = New System.Drawing.Point(170, 695)
        Me.UnitList.Name = "UnitList"
        '
        '
        '
        Me.UnitList.RootElement.UseDefaultDisabledPaint = True
        Me.UnitList.Size = New System.Drawing.Size(268, 20)
        Me.UnitList.TabIndex = 458
        '
        'Parameters
        '
        Me.Parameters.Location = New System.Drawing.Point(170, 597)
        Me.Parameters.Name = "Parameters"
        '
        '
        '
        Me.Parameters.RootElement.UseDefaultDisabledPaint = True
        Me.Parameters.Size = New System.Drawing.Size(193, 20)
        Me.Parameters.TabIndex = 460
        '
        'cIntake
        '
        Me.cIntake.Location = New System.Drawing.Point(149, 329)
        Me.cIntake.Name = "cIntake"
        Me.cIntake.Size = New System.Drawing.Size(15, 15)
        Me.cIntake.TabIndex = 463
        '
        'cSelection
        '
        Me.cSelection.Location = New System.Drawing.Point(149, 303)
        Me.cSelection.Name = "cSelection"
        Me.cSelection.Size = New System.Drawing.Size(15, 15)
        Me.cSelection.TabIndex = 464
        '
        'cActive
        '
        Me.cActive.Location = New System.Drawing.Point(149, 381)
        Me.cActive.Name = "cActive"
        Me.cActive.Size = New System.Drawing.Size(15, 15)
        Me.cActive.TabIndex = 465
        '
        'cPurpose
        '
        Me.cPurpose.Location = New System.Drawing.Point(149, 431)
        Me.cPurpose.Name = "cPurpose"
        Me.cPurpose.Size = New System.Drawing.Size(15, 15)
        Me.cPurpose.TabIndex = 468
        '
        'StartDate
        '
        Me.StartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDate.Location = New System.Drawing.Point(170, 457)
        Me.StartDate.Name = "StartDate"
        '
        '
        '
        Me.StartDate.RootElement.UseDefaultDisabledPaint = True
        Me.StartDate.Size = New System.Drawing.Size(137, 20)
        Me.StartDate.TabIndex = 470
        Me.StartDate.TabStop = False
        Me.StartDate.Text = "01-10-2014"
        Me.StartDate.Value = New Date(2014, 10, 1, 16, 29, 47, 77)
        '
        'EndDate
        '
        Me.EndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDate.Location = New System.Drawing.Point(170, 484)
        Me.EndDate.Name = "EndDate"
        '
        '
        '
        Me.EndDate.RootElement.UseDefaultDisabledPaint = True
        Me.EndDate.Size = New System.Drawing.Size(137, 20)
        Me.EndDate.TabIndex = 471
        Me.EndDate.TabStop = False
        Me.EndDate.Text = "01-10-2014"
        Me.EndDate.Value = New Date(2014, 10, 1, 16, 29, 47, 77)
        '
        'cStartDate
        '
        Me.cStartDate.Location = New System.Drawing.Point(149, 457)
        Me.cStartDate.Name = "cStartDate"
        Me.cStartDate.Size = New System.Drawing.Size(15, 15)
        Me.cStartDate.TabIndex = 472
        '
        'cEndDate
        '
        Me.cEndDate.Location = New System.Drawing.Point(149, 484)
        Me.cEndDate.Name = "cEndDate"
        Me.cEndDate.Size = New System.Drawing.Size(15, 15)
        Me.cEndDate.TabIndex = 473
        '
        'cParameter
        '
        Me.cParameter.Location = New System.Drawing.Point(149, 519)
        Me.cParameter.Name = "cParameter"
        Me.cParameter.Size = New System.Drawing.Size(15, 15)
        Me.cParameter.TabIndex = 474
        '
        'cParameters
        '
        Me.cParameters.Location = New System.Drawing.Point(149, 597)
        Me.cParameters.Name = "cParameters"
        Me.cParameters.Size = New System.Drawing.Size(15, 15)
        Me.cParameters.TabIndex = 475
        '
        'cGroup
        '
        Me.cGroup.Location = New System.Drawing.Point(149, 572)
        Me.cGroup.Name = "cGroup"
        Me.cGroup.Size = New System.Drawing.Size(15, 15)
        Me.cGroup.TabIndex = 476
        '
        'cUnit
        '
        Me.cUnit.Location = New System.Drawing.Point(149, 695)
        Me.cUnit.Name = "cUnit"
        Me.cUnit.Size = New System.Drawing.Size(15, 15)
        Me.cUnit.TabIndex = 477
        '
        'cCriteria
        '
        Me.cCriteria.Location = New System.Drawing.Point(149, 769)
        Me.cCriteria.Name = "cCriteria"
        Me.cCriteria.Size = New System.Drawing.Size(15, 15)
        Me.cCriteria.TabIndex = 478
        '
        'lblExport
        '
        Me.lblExport.Location = New System.Drawing.Point(21, 41)
        Me.lblExport.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblExport.Name = "lblExport"
        Me.lblExport.Size = New System.Drawing.Size(41, 18)
        Me.lblExport.TabIndex = 479
        Me.lblExport.Text = "Export:"
        '
        'lblRegion
        '
        Me.lblRegion.Location = New System.Drawing.Point(21, 93)
        Me.lblRegion.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(44, 18)
        Me.lblRegion.TabIndex = 481
        Me.lblRegion.Text = "Region:"
        '
        'lblMunicipality
        '
        Me.lblMunicipality.Location = New System.Drawing.Point(21, 120)
        Me.lblMunicipality.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblMunicipality.Name = "lblMunicipality"
        Me.lblMunicipality.Size = New System.Drawing.Size(70, 18)
        Me.lblMunicipality.TabIndex = 482
        Me.lblMunicipality.Text = "Municipality:"
        '
        'lblProject
        '
        Me.lblProject.Location = New System.Drawing.Point(21, 147)
        Me.lblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(43, 18)
        Me.lblProject.TabIndex = 483
        Me.lblProject.Text = "Project:"
        '
        'lblPoint
        '
        Me.lblPoint.Location = New System.Drawing.Point(21, 196)
        Me.lblPoint.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPoint.Name = "lblPoint"
        Me.lblPoint.Size = New System.Drawing.Size(35, 18)
        Me.lblPoint.TabIndex = 484
        Me.lblPoint.Text = "Point:"
        '
        'lblIntake
        '
        Me.lblIntake.Location = New System.Drawing.Point(21, 329)
        Me.lblIntake.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIntake.Name = "lblIntake"
        Me.lblIntake.Size = New System.Drawing.Size(39, 18)
        Me.lblIntake.TabIndex = 485
        Me.lblIntake.Text = "Intake:"
        '
        'lblSelection
        '
        Me.lblSelection.Location = New System.Drawing.Point(21, 303)
        Me.lblSelection.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblSelection.Name = "lblSelection"
        Me.lblSelection.Size = New System.Drawing.Size(54, 18)
        Me.lblSelection.TabIndex = 486
        Me.lblSelection.Text = "Selection:"
        '
        'lblActive
        '
        Me.lblActive.Location = New System.Drawing.Point(21, 381)
        Me.lblActive.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblActive.Name = "lblActive"
        Me.lblActive.Size = New System.Drawing.Size(42, 18)
        Me.lblActive.TabIndex = 487
        Me.lblActive.Text = "Active?"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(368, 806)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 488
        Me.bExit.Text = "Exit"
        '
        'bExecute
        '
        Me.bExecute.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExecute.Location = New System.Drawing.Point(299, 806)
        Me.bExecute.Name = "bExecute"
        Me.bExecute.Size = New System.Drawing.Size(63, 24)
        Me.bExecute.TabIndex = 489
        Me.bExecute.Text = "Execute"
        '
        'bSQL
        '
        Me.bSQL.Location = New System.Drawing.Point(21, 806)
        Me.bSQL.Name = "bSQL"
        Me.bSQL.Size = New System.Drawing.Size(56, 24)
        Me.bSQL.TabIndex = 490
        Me.bSQL.Text = "SQL"
        '
        'lblPurpose
        '
        Me.lblPurpose.Location = New System.Drawing.Point(21, 431)
        Me.lblPurpose.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPurpose.Name = "lblPurpose"
        Me.lblPurpose.Size = New System.Drawing.Size(49, 18)
        Me.lblPurpose.TabIndex = 491
        Me.lblPurpose.Text = "Purpose:"
        '
        'lblStartDate
        '
        Me.lblStartDate.Location = New System.Drawing.Point(21, 458)
        Me.lblStartDate.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(59, 18)
        Me.lblStartDate.TabIndex = 492
        Me.lblStartDate.Text = "Start Date:"
        '
        'lblEndDate
        '
        Me.lblEndDate.Location = New System.Drawing.Point(21, 485)
        Me.lblEndDate.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(54, 18)
        Me.lblEndDate.TabIndex = 493
        Me.lblEndDate.Text = "End Date:"
        '
        'lblParameter
        '
        Me.lblParameter.Location = New System.Drawing.Point(21, 519)
        Me.lblParameter.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblParameter.Name = "lblParameter"
        Me.lblParameter.Size = New System.Drawing.Size(60, 18)
        Me.lblParameter.TabIndex = 494
        Me.lblParameter.Text = "Parameter:"
        '
        'lblParameters
        '
        Me.lblParameters.Location = New System.Drawing.Point(21, 598)
        Me.lblParameters.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblParameters.Name = "lblParameters"
        Me.lblParameters.Size = New System.Drawing.Size(102, 18)
        Me.lblParameters.TabIndex = 495
        Me.lblParameters.Text = "(+) Parameters List:"
        '
        'lblGroup
        '
        Me.lblGroup.Location = New System.Drawing.Point(21, 571)
        Me.lblGroup.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(101, 18)
        Me.lblGroup.TabIndex = 496
        Me.lblGroup.Text = "(+) Analysis Group:"
        '
        'lblUnit
        '
        Me.lblUnit.Location = New System.Drawing.Point(21, 695)
        Me.lblUnit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(29, 18)
        Me.lblUnit.TabIndex = 497
        Me.lblUnit.Text = "Unit:"
        '
        'lblCriteria
        '
        Me.lblCriteria.Location = New System.Drawing.Point(21, 769)
        Me.lblCriteria.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblCriteria.Name = "lblCriteria"
        Me.lblCriteria.Size = New System.Drawing.Size(45, 18)
        Me.lblCriteria.TabIndex = 498
        Me.lblCriteria.Text = "Criteria:"
        '
        'lblExcludeAttribute
        '
        Me.lblExcludeAttribute.Location = New System.Drawing.Point(21, 742)
        Me.lblExcludeAttribute.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblExcludeAttribute.Name = "lblExcludeAttribute"
        Me.lblExcludeAttribute.Size = New System.Drawing.Size(102, 18)
        Me.lblExcludeAttribute.TabIndex = 499
        Me.lblExcludeAttribute.Text = "Exclude Attributes?"
        '
        'lblMaxRows
        '
        Me.lblMaxRows.Location = New System.Drawing.Point(21, 67)
        Me.lblMaxRows.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblMaxRows.Name = "lblMaxRows"
        Me.lblMaxRows.Size = New System.Drawing.Size(62, 18)
        Me.lblMaxRows.TabIndex = 502
        Me.lblMaxRows.Text = "Max. Rows:"
        '
        'PurposeList
        '
        Me.PurposeList.AutoCompleteDisplayMember = Nothing
        Me.PurposeList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PurposeList.AutoCompleteValueMember = Nothing
        Me.PurposeList.DropDownHeight = 150
        Me.PurposeList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PurposeList.Location = New System.Drawing.Point(170, 431)
        Me.PurposeList.Name = "PurposeList"
        '
        '
        '
        Me.PurposeList.RootElement.UseDefaultDisabledPaint = True
        Me.PurposeList.Size = New System.Drawing.Size(268, 20)
        Me.PurposeList.TabIndex = 503
        '
        'cExcludeAttribute
        '
        Me.cExcludeAttribute.Location = New System.Drawing.Point(149, 742)
        Me.cExcludeAttribute.Name = "cExcludeAttribute"
        Me.cExcludeAttribute.Size = New System.Drawing.Size(15, 15)
        Me.cExcludeAttribute.TabIndex = 504
        '
        'lblMedium
        '
        Me.lblMedium.Location = New System.Drawing.Point(21, 405)
        Me.lblMedium.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblMedium.Name = "lblMedium"
        Me.lblMedium.Size = New System.Drawing.Size(50, 18)
        Me.lblMedium.TabIndex = 507
        Me.lblMedium.Text = "Medium:"
        '
        'cMedium
        '
        Me.cMedium.Location = New System.Drawing.Point(149, 405)
        Me.cMedium.Name = "cMedium"
        Me.cMedium.Size = New System.Drawing.Size(15, 15)
        Me.cMedium.TabIndex = 506
        '
        'MediumList
        '
        Me.MediumList.AutoCompleteDisplayMember = Nothing
        Me.MediumList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MediumList.AutoCompleteValueMember = Nothing
        Me.MediumList.DropDownHeight = 150
        Me.MediumList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.MediumList.Location = New System.Drawing.Point(170, 405)
        Me.MediumList.Name = "MediumList"
        '
        '
        '
        Me.MediumList.RootElement.UseDefaultDisabledPaint = True
        Me.MediumList.Size = New System.Drawing.Size(268, 20)
        Me.MediumList.TabIndex = 505
        '
        'LblCoordinateBoundaries
        '
        Me.LblCoordinateBoundaries.Location = New System.Drawing.Point(21, 278)
        Me.LblCoordinateBoundaries.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblCoordinateBoundaries.Name = "LblCoordinateBoundaries"
        Me.LblCoordinateBoundaries.Size = New System.Drawing.Size(101, 18)
        Me.LblCoordinateBoundaries.TabIndex = 510
        Me.LblCoordinateBoundaries.Text = "Coord. Boundaries:"
        '
        'cCoordinateBoundaries
        '
        Me.cCoordinateBoundaries.Location = New System.Drawing.Point(149, 277)
        Me.cCoordinateBoundaries.Name = "cCoordinateBoundaries"
        Me.cCoordinateBoundaries.Size = New System.Drawing.Size(15, 15)
        Me.cCoordinateBoundaries.TabIndex = 509
        '
        'CoordinateBoundaries
        '
        Me.CoordinateBoundaries.Location = New System.Drawing.Point(170, 277)
        Me.CoordinateBoundaries.Name = "CoordinateBoundaries"
        '
        '
        '
        Me.CoordinateBoundaries.RootElement.UseDefaultDisabledPaint = True
        Me.CoordinateBoundaries.Size = New System.Drawing.Size(193, 20)
        Me.CoordinateBoundaries.TabIndex = 508
        '
        'bGetCoord
        '
        Me.bGetCoord.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bGetCoord.Location = New System.Drawing.Point(368, 277)
        Me.bGetCoord.Name = "bGetCoord"
        Me.bGetCoord.Size = New System.Drawing.Size(69, 20)
        Me.bGetCoord.TabIndex = 511
        Me.bGetCoord.Text = "From Map"
        '
        'Criteria
        '
        Me.Criteria.Location = New System.Drawing.Point(170, 769)
        Me.Criteria.Name = "Criteria"
        '
        '
        '
        Me.Criteria.RootElement.UseDefaultDisabledPaint = True
        Me.Criteria.Size = New System.Drawing.Size(268, 20)
        Me.Criteria.TabIndex = 512
        '
        'ParameterList
        '
        Me.ParameterList.AutoCompleteDisplayMember = Nothing
        Me.ParameterList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ParameterList.AutoCompleteValueMember = Nothing
        Me.ParameterList.DropDownHeight = 150
        Me.ParameterList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ParameterList.Location = New System.Drawing.Point(170, 519)
        Me.ParameterList.Name = "ParameterList"
        '
        '
        '
        Me.ParameterList.RootElement.UseDefaultDisabledPaint = True
        Me.ParameterList.Size = New System.Drawing.Size(268, 20)
        Me.ParameterList.TabIndex = 456
        '
        'bRefresh
        '
        Me.bRefresh.Location = New System.Drawing.Point(93, 806)
        Me.bRefresh.Name = "bRefresh"
        Me.bRefresh.Size = New System.Drawing.Size(100, 24)
        Me.bRefresh.TabIndex = 513
        Me.bRefresh.Text = "Refresh Codes"
        '
        'lblProjectPhase
        '
        Me.lblProjectPhase.Location = New System.Drawing.Point(21, 173)
        Me.lblProjectPhase.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProjectPhase.Name = "lblProjectPhase"
        Me.lblProjectPhase.Size = New System.Drawing.Size(76, 18)
        Me.lblProjectPhase.TabIndex = 516
        Me.lblProjectPhase.Text = "Project Phase:"
        '
        'cProjectPhase
        '
        Me.cProjectPhase.Location = New System.Drawing.Point(149, 173)
        Me.cProjectPhase.Name = "cProjectPhase"
        Me.cProjectPhase.Size = New System.Drawing.Size(15, 15)
        Me.cProjectPhase.TabIndex = 515
        '
        'ProjectPhaseList
        '
        Me.ProjectPhaseList.AutoCompleteDisplayMember = Nothing
        Me.ProjectPhaseList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProjectPhaseList.AutoCompleteValueMember = Nothing
        Me.ProjectPhaseList.DropDownHeight = 150
        Me.ProjectPhaseList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ProjectPhaseList.Location = New System.Drawing.Point(170, 173)
        Me.ProjectPhaseList.Name = "ProjectPhaseList"
        '
        '
        '
        Me.ProjectPhaseList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectPhaseList.Size = New System.Drawing.Size(268, 20)
        Me.ProjectPhaseList.TabIndex = 514
        '
        'lblAquifer
        '
        Me.lblAquifer.Location = New System.Drawing.Point(21, 355)
        Me.lblAquifer.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblAquifer.Name = "lblAquifer"
        Me.lblAquifer.Size = New System.Drawing.Size(45, 18)
        Me.lblAquifer.TabIndex = 519
        Me.lblAquifer.Text = "Aquifer:"
        '
        'cAquifer
        '
        Me.cAquifer.Location = New System.Drawing.Point(149, 355)
        Me.cAquifer.Name = "cAquifer"
        Me.cAquifer.Size = New System.Drawing.Size(15, 15)
        Me.cAquifer.TabIndex = 518
        '
        'AquiferList
        '
        Me.AquiferList.AutoCompleteDisplayMember = Nothing
        Me.AquiferList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AquiferList.AutoCompleteValueMember = Nothing
        Me.AquiferList.DropDownHeight = 150
        Me.AquiferList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.AquiferList.Location = New System.Drawing.Point(170, 355)
        Me.AquiferList.Name = "AquiferList"
        '
        '
        '
        Me.AquiferList.RootElement.UseDefaultDisabledPaint = True
        Me.AquiferList.Size = New System.Drawing.Size(268, 20)
        Me.AquiferList.TabIndex = 517
        '
        'bClear
        '
        Me.bClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bClear.Location = New System.Drawing.Point(368, 597)
        Me.bClear.Name = "bClear"
        Me.bClear.Size = New System.Drawing.Size(69, 20)
        Me.bClear.TabIndex = 520
        Me.bClear.Text = "Clear"
        '
        'lblAttribute
        '
        Me.lblAttribute.Location = New System.Drawing.Point(21, 721)
        Me.lblAttribute.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblAttribute.Name = "lblAttribute"
        Me.lblAttribute.Size = New System.Drawing.Size(53, 18)
        Me.lblAttribute.TabIndex = 523
        Me.lblAttribute.Text = "Attribute:"
        '
        'cAttribute
        '
        Me.cAttribute.Location = New System.Drawing.Point(149, 721)
        Me.cAttribute.Name = "cAttribute"
        Me.cAttribute.Size = New System.Drawing.Size(15, 15)
        Me.cAttribute.TabIndex = 522
        '
        'AttributeList
        '
        Me.AttributeList.AutoCompleteDisplayMember = Nothing
        Me.AttributeList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AttributeList.AutoCompleteValueMember = Nothing
        Me.AttributeList.DropDownHeight = 150
        Me.AttributeList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.AttributeList.Location = New System.Drawing.Point(170, 721)
        Me.AttributeList.Name = "AttributeList"
        '
        '
        '
        Me.AttributeList.RootElement.UseDefaultDisabledPaint = True
        Me.AttributeList.Size = New System.Drawing.Size(268, 20)
        Me.AttributeList.TabIndex = 521
        '
        'bClearMinusParameters
        '
        Me.bClearMinusParameters.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bClearMinusParameters.Location = New System.Drawing.Point(368, 659)
        Me.bClearMinusParameters.Name = "bClearMinusParameters"
        Me.bClearMinusParameters.Size = New System.Drawing.Size(69, 20)
        Me.bClearMinusParameters.TabIndex = 530
        Me.bClearMinusParameters.Text = "Clear"
        '
        'lblMinusGroup
        '
        Me.lblMinusGroup.Location = New System.Drawing.Point(21, 633)
        Me.lblMinusGroup.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblMinusGroup.Name = "lblMinusGroup"
        Me.lblMinusGroup.Size = New System.Drawing.Size(98, 18)
        Me.lblMinusGroup.TabIndex = 529
        Me.lblMinusGroup.Text = "(-) Analysis Group:"
        '
        'lblMinusParameters
        '
        Me.lblMinusParameters.Location = New System.Drawing.Point(21, 660)
        Me.lblMinusParameters.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblMinusParameters.Name = "lblMinusParameters"
        Me.lblMinusParameters.Size = New System.Drawing.Size(99, 18)
        Me.lblMinusParameters.TabIndex = 528
        Me.lblMinusParameters.Text = "(-) Parameters List:"
        '
        'cMinusGroup
        '
        Me.cMinusGroup.Location = New System.Drawing.Point(149, 634)
        Me.cMinusGroup.Name = "cMinusGroup"
        Me.cMinusGroup.Size = New System.Drawing.Size(15, 15)
        Me.cMinusGroup.TabIndex = 527
        '
        'cMinusParameters
        '
        Me.cMinusParameters.Location = New System.Drawing.Point(149, 659)
        Me.cMinusParameters.Name = "cMinusParameters"
        Me.cMinusParameters.Size = New System.Drawing.Size(15, 15)
        Me.cMinusParameters.TabIndex = 526
        '
        'MinusParameters
        '
        Me.MinusParameters.Location = New System.Drawing.Point(170, 659)
        Me.MinusParameters.Name = "MinusParameters"
        '
        '
        '
        Me.MinusParameters.RootElement.UseDefaultDisabledPaint = True
        Me.MinusParameters.Size = New System.Drawing.Size(193, 20)
        Me.MinusParameters.TabIndex = 525
        '
        'MinusGroupList
        '
        Me.MinusGroupList.AutoCompleteDisplayMember = Nothing
        Me.MinusGroupList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MinusGroupList.AutoCompleteValueMember = Nothing
        Me.MinusGroupList.DropDownHeight = 150
        Me.MinusGroupList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.MinusGroupList.Location = New System.Drawing.Point(170, 633)
        Me.MinusGroupList.Name = "MinusGroupList"
        '
        '
        '
        Me.MinusGroupList.RootElement.UseDefaultDisabledPaint = True
        Me.MinusGroupList.Size = New System.Drawing.Size(268, 20)
        Me.MinusGroupList.TabIndex = 524
        '
        'ParameterList2
        '
        Me.ParameterList2.AutoCompleteDisplayMember = Nothing
        Me.ParameterList2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ParameterList2.AutoCompleteValueMember = Nothing
        Me.ParameterList2.DropDownHeight = 150
        Me.ParameterList2.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ParameterList2.Location = New System.Drawing.Point(170, 545)
        Me.ParameterList2.Name = "ParameterList2"
        '
        '
        '
        Me.ParameterList2.RootElement.UseDefaultDisabledPaint = True
        Me.ParameterList2.Size = New System.Drawing.Size(268, 20)
        Me.ParameterList2.TabIndex = 531
        '
        'cCoordinates
        '
        Me.cCoordinates.Location = New System.Drawing.Point(149, 252)
        Me.cCoordinates.Name = "cCoordinates"
        Me.cCoordinates.Size = New System.Drawing.Size(15, 15)
        Me.cCoordinates.TabIndex = 534
        '
        'lblCoordinates
        '
        Me.lblCoordinates.Location = New System.Drawing.Point(21, 251)
        Me.lblCoordinates.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblCoordinates.Name = "lblCoordinates"
        Me.lblCoordinates.Size = New System.Drawing.Size(69, 18)
        Me.lblCoordinates.TabIndex = 533
        Me.lblCoordinates.Text = "Coordinates:"
        '
        'CoordinatesList
        '
        Me.CoordinatesList.AutoCompleteDisplayMember = Nothing
        Me.CoordinatesList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CoordinatesList.AutoCompleteValueMember = Nothing
        Me.CoordinatesList.DropDownHeight = 150
        Me.CoordinatesList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.CoordinatesList.Location = New System.Drawing.Point(170, 251)
        Me.CoordinatesList.Name = "CoordinatesList"
        '
        '
        '
        Me.CoordinatesList.RootElement.UseDefaultDisabledPaint = True
        Me.CoordinatesList.Size = New System.Drawing.Size(268, 20)
        Me.CoordinatesList.TabIndex = 532
        '
        'FormGSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(451, 987)
        Me.Controls.Add(Me.cCoordinates)
        Me.Controls.Add(Me.lblCoordinates)
        Me.Controls.Add(Me.CoordinatesList)
        Me.Controls.Add(Me.ParameterList2)
        Me.Controls.Add(Me.bClearMinusParameters)
        Me.Controls.Add(Me.lblMinusGroup)
        Me.Controls.Add(Me.lblMinusParameters)
        Me.Controls.Add(Me.cMinusGroup)
        Me.Controls.Add(Me.cMinusParameters)
        Me.Controls.Add(Me.MinusParameters)
        Me.Controls.Add(Me.MinusGroupList)
        Me.Controls.Add(Me.lblAttribute)
        Me.Controls.Add(Me.cAttribute)
        Me.Controls.Add(Me.AttributeList)
        Me.Controls.Add(Me.bClear)
        Me.Controls.Add(Me.lblAquifer)
        Me.Controls.Add(Me.cAquifer)
        Me.Controls.Add(Me.AquiferList)
        Me.Controls.Add(Me.lblProjectPhase)
        Me.Controls.Add(Me.cProjectPhase)
        Me.Controls.Add(Me.ProjectPhaseList)
        Me.Controls.Add(Me.bRefresh)
        Me.Controls.Add(Me.Criteria)
        Me.Controls.Add(Me.bGetCoord)
        Me.Controls.Add(Me.LblCoordinateBoundaries)
        Me.Controls.Add(Me.cCoordinateBoundaries)
        Me.Controls.Add(Me.CoordinateBoundaries)
        Me.Controls.Add(Me.lblMedium)
        Me.Controls.Add(Me.cMedium)
        Me.Controls.Add(Me.MediumList)
        Me.Controls.Add(Me.cExcludeAttribute)
        Me.Controls.Add(Me.PurposeList)
        Me.Controls.Add(Me.lblMaxRows)
        Me.Controls.Add(Me.lblExcludeAttribute)
        Me.Controls.Add(Me.lblCriteria)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lblParameters)
        Me.Controls.Add(Me.lblParameter)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.lblPurpose)
        Me.Controls.Add(Me.bSQL)
        Me.Controls.Add(Me.bExecute)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.lblActive)
        Me.Controls.Add(Me.lblSelection)
        Me.Controls.Add(Me.lblIntake)
        Me.Controls.Add(Me.lblPoint)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.lblMunicipality)
        Me.Controls.Add(Me.lblRegion)
        Me.Controls.Add(Me.lblExport)
        Me.Controls.Add(Me.cCriteria)
        Me.Controls.Add(Me.cUnit)
        Me.Controls.Add(Me.cGroup)
        Me.Controls.Add(Me.cParameters)
        Me.Controls.Add(Me.cParameter)
        Me.Controls.Add(Me.cEndDate)
        Me.Controls.Add(Me.cStartDate)
        Me.Controls.Add(Me.EndDate)
        Me.Controls.Add(Me.StartDate)
        Me.Controls.Add(Me.cPurpose)
        Me.Controls.Add(Me.cActive)
        Me.Controls.Add(Me.cSelection)
        Me.Controls.Add(Me.cIntake)
        Me.Controls.Add(Me.Parameters)
        Me.Controls.Add(Me.UnitList)
        Me.Controls.Add(Me.GroupList)
        Me.Controls.Add(Me.ParameterList)
        Me.Controls.Add(Me.SelectionList)
        Me.Controls.Add(Me.cPoint)
        Me.Controls.Add(Me.cProject)
        Me.Controls.Add(Me.cMunicipality)
        Me.Controls.Add(Me.cRegion)
        Me.Controls.Add(Me.MaxRowsList)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.IntakeList)
        Me.Controls.Add(Me.PointList)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.MunicipalityList)
        Me.Controls.Add(Me.RegionList)
        Me.Controls.Add(Me.ExportList)
        Me.Controls.Add(Me.cPointType)
        Me.Controls.Add(Me.lblPointType)
        Me.Controls.Add(Me.PointTypeList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormGSearch"
        Me.Text = "FormASearch"
        CType(Me.PointTypeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPointType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cPointType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExportList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MunicipalityList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntakeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxRowsList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cRegion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Parameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cIntake, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cPurpose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cParameter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cParameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cCriteria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblExport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRegion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIntake, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExecute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSQL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPurpose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblParameter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblParameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCriteria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblExcludeAttribute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMaxRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PurposeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cExcludeAttribute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMedium, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cMedium, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MediumList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblCoordinateBoundaries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cCoordinateBoundaries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoordinateBoundaries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bGetCoord, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Criteria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ParameterList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProjectPhase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cProjectPhase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectPhaseList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAquifer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cAquifer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AquiferList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bClear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAttribute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cAttribute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AttributeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bClearMinusParameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMinusGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMinusParameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cMinusGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cMinusParameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinusParameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MinusGroupList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ParameterList2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cCoordinates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCoordinates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoordinatesList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
