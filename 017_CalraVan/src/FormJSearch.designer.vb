Partial Class FormJSearch
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormJSearch))
        Me.SampleSiteList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblSampleSite = New Telerik.WinControls.UI.RadLabel()
        Me.cSampleSite = New Telerik.WinControls.UI.RadCheckBox()
        Me.ExportList = New Telerik.WinControls.UI.RadDropDownList()
        Me.RegionList = New Telerik.WinControls.UI.RadDropDownList()
        Me.MunicipalityList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LocalityList = New Telerik.WinControls.UI.RadDropDownList()
        Me.BoreholeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.IntakeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.MaxRowsList = New Telerik.WinControls.UI.RadDropDownList()
        Me.cRegion = New Telerik.WinControls.UI.RadCheckBox()
        Me.cMunicipality = New Telerik.WinControls.UI.RadCheckBox()
        Me.cLocality = New Telerik.WinControls.UI.RadCheckBox()
        Me.cBorehole = New Telerik.WinControls.UI.RadCheckBox()
        Me.ActiveList = New Telerik.WinControls.UI.RadDropDownList()
        Me.CompoundNoList = New Telerik.WinControls.UI.RadDropDownList()
        Me.UnitList = New Telerik.WinControls.UI.RadDropDownList()
        Me.cIntake = New Telerik.WinControls.UI.RadCheckBox()
        Me.cActive = New Telerik.WinControls.UI.RadCheckBox()
        Me.cPurpose = New Telerik.WinControls.UI.RadCheckBox()
        Me.StartDate = New Telerik.WinControls.UI.RadDateTimePicker()
        Me.EndDate = New Telerik.WinControls.UI.RadDateTimePicker()
        Me.cStartDate = New Telerik.WinControls.UI.RadCheckBox()
        Me.cEndDate = New Telerik.WinControls.UI.RadCheckBox()
        Me.cCompoundNo = New Telerik.WinControls.UI.RadCheckBox()
        Me.cCompoundNos = New Telerik.WinControls.UI.RadCheckBox()
        Me.cUnit = New Telerik.WinControls.UI.RadCheckBox()
        Me.cCriteria = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblExport = New Telerik.WinControls.UI.RadLabel()
        Me.lblRegion = New Telerik.WinControls.UI.RadLabel()
        Me.lblMunicipality = New Telerik.WinControls.UI.RadLabel()
        Me.lblLocality = New Telerik.WinControls.UI.RadLabel()
        Me.lblBorehole = New Telerik.WinControls.UI.RadLabel()
        Me.lblIntake = New Telerik.WinControls.UI.RadLabel()
        Me.lblActive = New Telerik.WinControls.UI.RadLabel()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.bExecute = New Telerik.WinControls.UI.RadButton()
        Me.bSQL = New Telerik.WinControls.UI.RadButton()
        Me.lblPurpose = New Telerik.WinControls.UI.RadLabel()
        Me.lblStartDate = New Telerik.WinControls.UI.RadLabel()
        Me.lblEndDate = New Telerik.WinControls.UI.RadLabel()
        Me.lblCompoundNo = New Telerik.WinControls.UI.RadLabel()
        Me.lblCompoundNos = New Telerik.WinControls.UI.RadLabel()
        Me.lblUnit = New Telerik.WinControls.UI.RadLabel()
        Me.lblCriteria = New Telerik.WinControls.UI.RadLabel()
        Me.lblExcludeAttribute = New Telerik.WinControls.UI.RadLabel()
        Me.lblMaxRows = New Telerik.WinControls.UI.RadLabel()
        Me.PurposeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.cExcludeAttribute = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblCoordinateBoundaries = New Telerik.WinControls.UI.RadLabel()
        Me.cCoordinateBoundaries = New Telerik.WinControls.UI.RadCheckBox()
        Me.CoordinateBoundaries = New Telerik.WinControls.UI.RadTextBox()
        Me.bGetCoord = New Telerik.WinControls.UI.RadButton()
        Me.LblDRWPlant = New Telerik.WinControls.UI.RadLabel()
        Me.cDRWPlant = New Telerik.WinControls.UI.RadCheckBox()
        Me.DRWPlantList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblMeasuringstation = New Telerik.WinControls.UI.RadLabel()
        Me.cMeasuringstation = New Telerik.WinControls.UI.RadCheckBox()
        Me.MeasuringstationList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblProjectPhase = New Telerik.WinControls.UI.RadLabel()
        Me.cProjectPhase = New Telerik.WinControls.UI.RadCheckBox()
        Me.ProjectPhaseList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblCompanyType = New Telerik.WinControls.UI.RadLabel()
        Me.cCompanyType = New Telerik.WinControls.UI.RadCheckBox()
        Me.CompanyTypeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblBoreholes = New Telerik.WinControls.UI.RadLabel()
        Me.cBoreholes = New Telerik.WinControls.UI.RadCheckBox()
        Me.Boreholes = New Telerik.WinControls.UI.RadTextBox()
        Me.Criteria = New Telerik.WinControls.UI.RadTextBox()
        Me.ExtentList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblExtent = New Telerik.WinControls.UI.RadLabel()
        Me.cExtent = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblDRWPlants = New Telerik.WinControls.UI.RadLabel()
        Me.cDRWPlants = New Telerik.WinControls.UI.RadCheckBox()
        Me.DRWPlants = New Telerik.WinControls.UI.RadTextBox()
        Me.CompoundNoGroups = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblPurposes = New Telerik.WinControls.UI.RadLabel()
        Me.cPurposes = New Telerik.WinControls.UI.RadCheckBox()
        Me.Purposes = New Telerik.WinControls.UI.RadTextBox()
        Me.LblCompanyTypes = New Telerik.WinControls.UI.RadLabel()
        Me.cCompanyTypes = New Telerik.WinControls.UI.RadCheckBox()
        Me.CompanyTypes = New Telerik.WinControls.UI.RadTextBox()
        Me.lblIntakeUsages = New Telerik.WinControls.UI.RadLabel()
        Me.cIntakeUsages = New Telerik.WinControls.UI.RadCheckBox()
        Me.IntakeUsages = New Telerik.WinControls.UI.RadTextBox()
        Me.IntakeUsageList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblIntakeUsage = New Telerik.WinControls.UI.RadLabel()
        Me.cIntakeUsage = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblExtents = New Telerik.WinControls.UI.RadLabel()
        Me.cExtents = New Telerik.WinControls.UI.RadCheckBox()
        Me.Extents = New Telerik.WinControls.UI.RadTextBox()
        Me.cApprovedValues = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblApprovedValues = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.lblStatus = New Telerik.WinControls.UI.RadLabel()
        Me.cStatus = New Telerik.WinControls.UI.RadCheckBox()
        Me.StatusList = New Telerik.WinControls.UI.RadDropDownList()
        CType(Me.SampleSiteList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSampleSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cSampleSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExportList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MunicipalityList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocalityList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BoreholeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntakeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxRowsList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cRegion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cMunicipality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cLocality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cBorehole, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActiveList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompoundNoList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UnitList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cIntake, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cPurpose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cCompoundNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cCompoundNos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cCriteria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblExport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRegion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMunicipality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLocality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBorehole, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIntake, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExecute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSQL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPurpose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEndDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCompoundNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCompoundNos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCriteria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblExcludeAttribute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMaxRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PurposeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cExcludeAttribute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblCoordinateBoundaries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cCoordinateBoundaries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoordinateBoundaries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bGetCoord, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDRWPlant, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cDRWPlant, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DRWPlantList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblMeasuringstation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cMeasuringstation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MeasuringstationList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblProjectPhase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cProjectPhase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectPhaseList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblCompanyType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cCompanyType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyTypeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblBoreholes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cBoreholes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Boreholes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Criteria, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExtentList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblExtent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cExtent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDRWPlants, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cDRWPlants, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DRWPlants, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompoundNoGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPurposes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cPurposes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Purposes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblCompanyTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cCompanyTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIntakeUsages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cIntakeUsages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntakeUsages, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntakeUsageList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIntakeUsage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cIntakeUsage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblExtents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cExtents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Extents, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cApprovedValues, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblApprovedValues, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'SampleSiteList
        Me.SampleSiteList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SampleSiteList.AutoCompleteDisplayMember = Nothing
        Me.SampleSiteList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SampleSiteList.AutoCompleteValueMember = Nothing
        Me.SampleSiteList.DropDownAnimationEnabled = True
        Me.SampleSiteList.DropDownHeight = 300
        Me.SampleSiteList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.SampleSiteList.Location = New System.Drawing.Point(229, 460)
        Me.SampleSiteList.Name = "SampleSiteList"
        Me.SampleSiteList.RootElement.UseDefaultDisabledPaint = True
        Me.SampleSiteList.Size = New System.Drawing.Size(270, 20)
        Me.SampleSiteList.TabIndex = 434
        'lblSampleSite
        Me.lblSampleSite.Location = New System.Drawing.Point(21, 460)
        Me.lblSampleSite.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblSampleSite.Name = "lblSampleSite"
        Me.lblSampleSite.Size = New System.Drawing.Size(67, 18)
        Me.lblSampleSite.TabIndex = 435
        Me.lblSampleSite.Text = "Sample Site:"
        'cSampleSite
        Me.cSampleSite.Location = New System.Drawing.Point(208, 461)
        Me.cSampleSite.Name = "cSampleSite"
        Me.cSampleSite.Size = New System.Drawing.Size(15, 15)
        Me.cSampleSite.TabIndex = 436
        'ExportList
        Me.ExportList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExportList.AutoCompleteDisplayMember = Nothing
        Me.ExportList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ExportList.AutoCompleteValueMember = Nothing
        Me.ExportList.DropDownAnimationEnabled = True
        Me.ExportList.DropDownHeight = 300
        Me.ExportList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ExportList.Location = New System.Drawing.Point(229, 41)
        Me.ExportList.Name = "ExportList"
        Me.ExportList.RootElement.UseDefaultDisabledPaint = True
        Me.ExportList.Size = New System.Drawing.Size(270, 20)
        Me.ExportList.TabIndex = 437
        'RegionList
        Me.RegionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RegionList.AutoCompleteDisplayMember = Nothing
        Me.RegionList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RegionList.AutoCompleteValueMember = Nothing
        Me.RegionList.DropDownAnimationEnabled = True
        Me.RegionList.DropDownHeight = 300
        Me.RegionList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RegionList.Location = New System.Drawing.Point(229, 93)
        Me.RegionList.Name = "RegionList"
        Me.RegionList.RootElement.UseDefaultDisabledPaint = True
        Me.RegionList.Size = New System.Drawing.Size(270, 20)
        Me.RegionList.TabIndex = 439
        'MunicipalityList
        Me.MunicipalityList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MunicipalityList.AutoCompleteDisplayMember = Nothing
        Me.MunicipalityList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MunicipalityList.AutoCompleteValueMember = Nothing
        Me.MunicipalityList.DropDownAnimationEnabled = True
        Me.MunicipalityList.DropDownHeight = 300
        Me.MunicipalityList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.MunicipalityList.Location = New System.Drawing.Point(229, 120)
        Me.MunicipalityList.Name = "MunicipalityList"
        Me.MunicipalityList.RootElement.UseDefaultDisabledPaint = True
        Me.MunicipalityList.Size = New System.Drawing.Size(270, 20)
        Me.MunicipalityList.TabIndex = 440
        'LocalityList
        Me.LocalityList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LocalityList.AutoCompleteDisplayMember = Nothing
        Me.LocalityList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.LocalityList.AutoCompleteValueMember = Nothing
        Me.LocalityList.DropDownAnimationEnabled = True
        Me.LocalityList.DropDownHeight = 300
        Me.LocalityList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.LocalityList.Location = New System.Drawing.Point(229, 147)
        Me.LocalityList.Name = "LocalityList"
        Me.LocalityList.RootElement.UseDefaultDisabledPaint = True
        Me.LocalityList.Size = New System.Drawing.Size(270, 20)
        Me.LocalityList.TabIndex = 441
        'BoreholeList
        Me.BoreholeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoreholeList.AutoCompleteDisplayMember = Nothing
        Me.BoreholeList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.BoreholeList.AutoCompleteValueMember = Nothing
        Me.BoreholeList.DropDownAnimationEnabled = True
        Me.BoreholeList.DropDownHeight = 300
        Me.BoreholeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.BoreholeList.Location = New System.Drawing.Point(229, 330)
        Me.BoreholeList.Name = "BoreholeList"
        Me.BoreholeList.RootElement.UseDefaultDisabledPaint = True
        Me.BoreholeList.Size = New System.Drawing.Size(270, 20)
        Me.BoreholeList.TabIndex = 442
        'IntakeList
        Me.IntakeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IntakeList.AutoCompleteDisplayMember = Nothing
        Me.IntakeList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.IntakeList.AutoCompleteValueMember = Nothing
        Me.IntakeList.DropDownAnimationEnabled = True
        Me.IntakeList.DropDownHeight = 300
        Me.IntakeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.IntakeList.Location = New System.Drawing.Point(229, 382)
        Me.IntakeList.Name = "IntakeList"
        Me.IntakeList.RootElement.UseDefaultDisabledPaint = True
        Me.IntakeList.Size = New System.Drawing.Size(270, 20)
        Me.IntakeList.TabIndex = 443
        'lblDB
        Me.lblDB.Location = New System.Drawing.Point(21, 14)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 444
        Me.lblDB.Text = "Database:"
        'DBList
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownAnimationEnabled = True
        Me.DBList.DropDownHeight = 300
        Me.DBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBList.Location = New System.Drawing.Point(229, 15)
        Me.DBList.Name = "DBList"
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(270, 20)
        Me.DBList.TabIndex = 445
        'MaxRowsList
        Me.MaxRowsList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MaxRowsList.AutoCompleteDisplayMember = Nothing
        Me.MaxRowsList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MaxRowsList.AutoCompleteValueMember = Nothing
        Me.MaxRowsList.DropDownAnimationEnabled = True
        Me.MaxRowsList.DropDownHeight = 300
        Me.MaxRowsList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.MaxRowsList.Location = New System.Drawing.Point(229, 67)
        Me.MaxRowsList.Name = "MaxRowsList"
        Me.MaxRowsList.RootElement.UseDefaultDisabledPaint = True
        Me.MaxRowsList.Size = New System.Drawing.Size(270, 20)
        Me.MaxRowsList.TabIndex = 446
        'cRegion
        Me.cRegion.Location = New System.Drawing.Point(208, 93)
        Me.cRegion.Name = "cRegion"
        Me.cRegion.Size = New System.Drawing.Size(15, 15)
        Me.cRegion.TabIndex = 447
        'cMunicipality
        Me.cMunicipality.Location = New System.Drawing.Point(208, 120)
        Me.cMunicipality.Name = "cMunicipality"
        Me.cMunicipality.Size = New System.Drawing.Size(15, 15)
        Me.cMunicipality.TabIndex = 448
        'cLocality
        Me.cLocality.Location = New System.Drawing.Point(208, 147)
        Me.cLocality.Name = "cLocality"
        Me.cLocality.Size = New System.Drawing.Size(15, 15)
        Me.cLocality.TabIndex = 449
        'cBorehole
        Me.cBorehole.Location = New System.Drawing.Point(208, 330)
        Me.cBorehole.Name = "cBorehole"
        Me.cBorehole.Size = New System.Drawing.Size(15, 15)
        Me.cBorehole.TabIndex = 450
        'ActiveList
        Me.ActiveList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActiveList.AutoCompleteDisplayMember = Nothing
        Me.ActiveList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ActiveList.AutoCompleteValueMember = Nothing
        Me.ActiveList.DropDownAnimationEnabled = True
        Me.ActiveList.DropDownHeight = 300
        Me.ActiveList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ActiveList.Location = New System.Drawing.Point(229, 516)
        Me.ActiveList.Name = "ActiveList"
        Me.ActiveList.RootElement.UseDefaultDisabledPaint = True
        Me.ActiveList.Size = New System.Drawing.Size(270, 20)
        Me.ActiveList.TabIndex = 452
        'CompoundNoList
        Me.CompoundNoList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CompoundNoList.AutoCompleteDisplayMember = Nothing
        Me.CompoundNoList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CompoundNoList.AutoCompleteValueMember = Nothing
        Me.CompoundNoList.DropDownAnimationEnabled = True
        Me.CompoundNoList.DropDownHeight = 300
        Me.CompoundNoList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.CompoundNoList.Location = New System.Drawing.Point(229, 748)
        Me.CompoundNoList.Name = "CompoundNoList"
        Me.CompoundNoList.RootElement.UseDefaultDisabledPaint = True
        Me.CompoundNoList.Size = New System.Drawing.Size(270, 20)
        Me.CompoundNoList.TabIndex = 456
        'UnitList
        Me.UnitList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UnitList.AutoCompleteDisplayMember = Nothing
        Me.UnitList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.UnitList.AutoCompleteValueMember = Nothing
        Me.UnitList.DropDownAnimationEnabled = True
        Me.UnitList.DropDownHeight = 300
        Me.UnitList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.UnitList.Location = New System.Drawing.Point(229, 800)
        Me.UnitList.Name = "UnitList"
        Me.UnitList.RootElement.UseDefaultDisabledPaint = True
        Me.UnitList.Size = New System.Drawing.Size(270, 20)
        Me.UnitList.TabIndex = 458
        'cIntake
        Me.cIntake.Location = New System.Drawing.Point(208, 382)
        Me.cIntake.Name = "cIntake"
        Me.cIntake.Size = New System.Drawing.Size(15, 15)
        Me.cIntake.TabIndex = 463
        'cActive
        Me.cActive.Location = New System.Drawing.Point(208, 516)
        Me.cActive.Name = "cActive"
        Me.cActive.Size = New System.Drawing.Size(15, 15)
        Me.cActive.TabIndex = 465
        'cPurpose
        Me.cPurpose.Location = New System.Drawing.Point(208, 541)
        Me.cPurpose.Name = "cPurpose"
        Me.cPurpose.Size = New System.Drawing.Size(15, 15)
        Me.cPurpose.TabIndex = 468
        'StartDate
        Me.StartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDate.Location = New System.Drawing.Point(229, 645)
        Me.StartDate.Name = "StartDate"
        Me.StartDate.RootElement.UseDefaultDisabledPaint = True
        Me.StartDate.Size = New System.Drawing.Size(108, 20)
        Me.StartDate.TabIndex = 470
        Me.StartDate.TabStop = False
        Me.StartDate.Text = "01-10-2014"
        Me.StartDate.Value = New Date(2014, 10, 1, 16, 29, 47, 77)
        'EndDate
        Me.EndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDate.Location = New System.Drawing.Point(229, 672)
        Me.EndDate.Name = "EndDate"
        Me.EndDate.RootElement.UseDefaultDisabledPaint = True
        Me.EndDate.Size = New System.Drawing.Size(108, 20)
        Me.EndDate.TabIndex = 471
        Me.EndDate.TabStop = False
        Me.EndDate.Text = "01-10-2014"
        Me.EndDate.Value = New Date(2014, 10, 1, 16, 29, 47, 77)
        'cStartDate
        Me.cStartDate.Location = New System.Drawing.Point(208, 645)
        Me.cStartDate.Name = "cStartDate"
        Me.cStartDate.Size = New System.Drawing.Size(15, 15)
        Me.cStartDate.TabIndex = 472
        'cEndDate
        Me.cEndDate.Location = New System.Drawing.Point(208, 672)
        Me.cEndDate.Name = "cEndDate"
        Me.cEndDate.Size = New System.Drawing.Size(15, 15)
        Me.cEndDate.TabIndex = 473
        'cCompoundNo
        Me.cCompoundNo.Location = New System.Drawing.Point(208, 748)
        Me.cCompoundNo.Name = "cCompoundNo"
        Me.cCompoundNo.Size = New System.Drawing.Size(15, 15)
        Me.cCompoundNo.TabIndex = 474
        'cCompoundNos
        Me.cCompoundNos.Location = New System.Drawing.Point(208, 776)
        Me.cCompoundNos.Name = "cCompoundNos"
        Me.cCompoundNos.Size = New System.Drawing.Size(15, 15)
        Me.cCompoundNos.TabIndex = 475
        'cUnit
        Me.cUnit.Location = New System.Drawing.Point(208, 800)
        Me.cUnit.Name = "cUnit"
        Me.cUnit.Size = New System.Drawing.Size(15, 15)
        Me.cUnit.TabIndex = 477
        'cCriteria
        Me.cCriteria.Location = New System.Drawing.Point(208, 826)
        Me.cCriteria.Name = "cCriteria"
        Me.cCriteria.Size = New System.Drawing.Size(15, 15)
        Me.cCriteria.TabIndex = 478
        'lblExport
        Me.lblExport.Location = New System.Drawing.Point(21, 41)
        Me.lblExport.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblExport.Name = "lblExport"
        Me.lblExport.Size = New System.Drawing.Size(41, 18)
        Me.lblExport.TabIndex = 479
        Me.lblExport.Text = "Export:"
        'lblRegion
        Me.lblRegion.Location = New System.Drawing.Point(21, 93)
        Me.lblRegion.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(44, 18)
        Me.lblRegion.TabIndex = 481
        Me.lblRegion.Text = "Region:"
        'lblMunicipality
        Me.lblMunicipality.Location = New System.Drawing.Point(21, 120)
        Me.lblMunicipality.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblMunicipality.Name = "lblMunicipality"
        Me.lblMunicipality.Size = New System.Drawing.Size(70, 18)
        Me.lblMunicipality.TabIndex = 482
        Me.lblMunicipality.Text = "Municipality:"
        'lblLocality
        Me.lblLocality.Location = New System.Drawing.Point(21, 147)
        Me.lblLocality.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblLocality.Name = "lblLocality"
        Me.lblLocality.Size = New System.Drawing.Size(46, 18)
        Me.lblLocality.TabIndex = 483
        Me.lblLocality.Text = "Locality:"
        'lblBorehole
        Me.lblBorehole.Location = New System.Drawing.Point(21, 327)
        Me.lblBorehole.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblBorehole.Name = "lblBorehole"
        Me.lblBorehole.Size = New System.Drawing.Size(53, 18)
        Me.lblBorehole.TabIndex = 484
        Me.lblBorehole.Text = "Borehole:"
        'lblIntake
        Me.lblIntake.Location = New System.Drawing.Point(21, 382)
        Me.lblIntake.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIntake.Name = "lblIntake"
        Me.lblIntake.Size = New System.Drawing.Size(39, 18)
        Me.lblIntake.TabIndex = 485
        Me.lblIntake.Text = "Intake:"
        'lblActive
        Me.lblActive.Location = New System.Drawing.Point(21, 516)
        Me.lblActive.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblActive.Name = "lblActive"
        Me.lblActive.Size = New System.Drawing.Size(42, 18)
        Me.lblActive.TabIndex = 487
        Me.lblActive.Text = "Active?"
        'bExit
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(430, 878)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 488
        Me.bExit.Text = "Exit"
        'bExecute
        Me.bExecute.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExecute.Location = New System.Drawing.Point(356, 878)
        Me.bExecute.Name = "bExecute"
        Me.bExecute.Size = New System.Drawing.Size(63, 24)
        Me.bExecute.TabIndex = 489
        Me.bExecute.Text = "Execute"
        'bSQL
        Me.bSQL.Location = New System.Drawing.Point(229, 878)
        Me.bSQL.Name = "bSQL"
        Me.bSQL.Size = New System.Drawing.Size(56, 24)
        Me.bSQL.TabIndex = 490
        Me.bSQL.Text = "SQL"
        'lblPurpose
        Me.lblPurpose.Location = New System.Drawing.Point(21, 541)
        Me.lblPurpose.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPurpose.Name = "lblPurpose"
        Me.lblPurpose.Size = New System.Drawing.Size(49, 18)
        Me.lblPurpose.TabIndex = 491
        Me.lblPurpose.Text = "Purpose:"
        'lblStartDate
        Me.lblStartDate.Location = New System.Drawing.Point(21, 646)
        Me.lblStartDate.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(59, 18)
        Me.lblStartDate.TabIndex = 492
        Me.lblStartDate.Text = "Start Date:"
        'lblEndDate
        Me.lblEndDate.Location = New System.Drawing.Point(21, 673)
        Me.lblEndDate.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(54, 18)
        Me.lblEndDate.TabIndex = 493
        Me.lblEndDate.Text = "End Date:"
        'lblCompoundNo
        Me.lblCompoundNo.Location = New System.Drawing.Point(21, 748)
        Me.lblCompoundNo.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblCompoundNo.Name = "lblCompoundNo"
        Me.lblCompoundNo.Size = New System.Drawing.Size(60, 18)
        Me.lblCompoundNo.TabIndex = 494
        Me.lblCompoundNo.Text = "Parameter:"
        'lblCompoundNos
        Me.lblCompoundNos.Location = New System.Drawing.Point(21, 776)
        Me.lblCompoundNos.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblCompoundNos.Name = "lblCompoundNos"
        Me.lblCompoundNos.Size = New System.Drawing.Size(84, 18)
        Me.lblCompoundNos.TabIndex = 495
        Me.lblCompoundNos.Text = "Parameters List:"
        'lblUnit
        Me.lblUnit.Location = New System.Drawing.Point(21, 800)
        Me.lblUnit.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(29, 18)
        Me.lblUnit.TabIndex = 497
        Me.lblUnit.Text = "Unit:"
        'lblCriteria
        Me.lblCriteria.Location = New System.Drawing.Point(21, 826)
        Me.lblCriteria.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblCriteria.Name = "lblCriteria"
        Me.lblCriteria.Size = New System.Drawing.Size(45, 18)
        Me.lblCriteria.TabIndex = 498
        Me.lblCriteria.Text = "Criteria:"
        'lblExcludeAttribute
        Me.lblExcludeAttribute.Location = New System.Drawing.Point(21, 852)
        Me.lblExcludeAttribute.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblExcludeAttribute.MinimumSize = New System.Drawing.Size(90, 50)
        Me.lblExcludeAttribute.Name = "lblExcludeAttribute"
        Me.lblExcludeAttribute.RootElement.MinSize = New System.Drawing.Size(90, 50)
        Me.lblExcludeAttribute.Size = New System.Drawing.Size(162, 50)
        Me.lblExcludeAttribute.TabIndex = 499
        Me.lblExcludeAttribute.Text = "Exclude Values with Attributes?"
        Me.lblExcludeAttribute.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        'lblMaxRows
        Me.lblMaxRows.Location = New System.Drawing.Point(21, 67)
        Me.lblMaxRows.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblMaxRows.Name = "lblMaxRows"
        Me.lblMaxRows.Size = New System.Drawing.Size(62, 18)
        Me.lblMaxRows.TabIndex = 502
        Me.lblMaxRows.Text = "Max. Rows:"
        'PurposeList
        Me.PurposeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PurposeList.AutoCompleteDisplayMember = Nothing
        Me.PurposeList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PurposeList.AutoCompleteValueMember = Nothing
        Me.PurposeList.DropDownAnimationEnabled = True
        Me.PurposeList.DropDownHeight = 300
        Me.PurposeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PurposeList.Location = New System.Drawing.Point(229, 541)
        Me.PurposeList.Name = "PurposeList"
        Me.PurposeList.RootElement.UseDefaultDisabledPaint = True
        Me.PurposeList.Size = New System.Drawing.Size(270, 20)
        Me.PurposeList.TabIndex = 503
        'cExcludeAttribute
        Me.cExcludeAttribute.Location = New System.Drawing.Point(208, 852)
        Me.cExcludeAttribute.Name = "cExcludeAttribute"
        Me.cExcludeAttribute.Size = New System.Drawing.Size(15, 15)
        Me.cExcludeAttribute.TabIndex = 504
        'LblCoordinateBoundaries
        Me.LblCoordinateBoundaries.Location = New System.Drawing.Point(21, 489)
        Me.LblCoordinateBoundaries.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblCoordinateBoundaries.Name = "LblCoordinateBoundaries"
        Me.LblCoordinateBoundaries.Size = New System.Drawing.Size(101, 18)
        Me.LblCoordinateBoundaries.TabIndex = 510
        Me.LblCoordinateBoundaries.Text = "Coord. Boundaries:"
        'cCoordinateBoundaries
        Me.cCoordinateBoundaries.Location = New System.Drawing.Point(208, 488)
        Me.cCoordinateBoundaries.Name = "cCoordinateBoundaries"
        Me.cCoordinateBoundaries.Size = New System.Drawing.Size(15, 15)
        Me.cCoordinateBoundaries.TabIndex = 509
        'CoordinateBoundaries
        Me.CoordinateBoundaries.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CoordinateBoundaries.Location = New System.Drawing.Point(229, 488)
        Me.CoordinateBoundaries.Name = "CoordinateBoundaries"
        Me.CoordinateBoundaries.RootElement.UseDefaultDisabledPaint = True
        Me.CoordinateBoundaries.Size = New System.Drawing.Size(190, 20)
        Me.CoordinateBoundaries.TabIndex = 508
        'bGetCoord
        Me.bGetCoord.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bGetCoord.Location = New System.Drawing.Point(425, 488)
        Me.bGetCoord.Name = "bGetCoord"
        Me.bGetCoord.Size = New System.Drawing.Size(74, 20)
        Me.bGetCoord.TabIndex = 511
        Me.bGetCoord.Text = "From Map"
        'LblDRWPlant
        Me.LblDRWPlant.Location = New System.Drawing.Point(21, 251)
        Me.LblDRWPlant.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDRWPlant.Name = "LblDRWPlant"
        Me.LblDRWPlant.Size = New System.Drawing.Size(34, 18)
        Me.LblDRWPlant.TabIndex = 514
        Me.LblDRWPlant.Text = "Plant:"
        'cDRWPlant
        Me.cDRWPlant.Location = New System.Drawing.Point(208, 251)
        Me.cDRWPlant.Name = "cDRWPlant"
        Me.cDRWPlant.Size = New System.Drawing.Size(15, 15)
        Me.cDRWPlant.TabIndex = 513
        'DRWPlantList
        Me.DRWPlantList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DRWPlantList.AutoCompleteDisplayMember = Nothing
        Me.DRWPlantList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DRWPlantList.AutoCompleteValueMember = Nothing
        Me.DRWPlantList.DropDownAnimationEnabled = True
        Me.DRWPlantList.DropDownHeight = 300
        Me.DRWPlantList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DRWPlantList.Location = New System.Drawing.Point(229, 251)
        Me.DRWPlantList.Name = "DRWPlantList"
        Me.DRWPlantList.RootElement.UseDefaultDisabledPaint = True
        Me.DRWPlantList.Size = New System.Drawing.Size(270, 20)
        Me.DRWPlantList.TabIndex = 512
        'LblMeasuringstation
        Me.LblMeasuringstation.Location = New System.Drawing.Point(21, 303)
        Me.LblMeasuringstation.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblMeasuringstation.Name = "LblMeasuringstation"
        Me.LblMeasuringstation.Size = New System.Drawing.Size(96, 18)
        Me.LblMeasuringstation.TabIndex = 517
        Me.LblMeasuringstation.Text = "Measuringstation:"
        'cMeasuringstation
        Me.cMeasuringstation.Location = New System.Drawing.Point(208, 303)
        Me.cMeasuringstation.Name = "cMeasuringstation"
        Me.cMeasuringstation.Size = New System.Drawing.Size(15, 15)
        Me.cMeasuringstation.TabIndex = 516
        'MeasuringstationList
        Me.MeasuringstationList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MeasuringstationList.AutoCompleteDisplayMember = Nothing
        Me.MeasuringstationList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MeasuringstationList.AutoCompleteValueMember = Nothing
        Me.MeasuringstationList.DropDownAnimationEnabled = True
        Me.MeasuringstationList.DropDownHeight = 300
        Me.MeasuringstationList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.MeasuringstationList.Location = New System.Drawing.Point(229, 303)
        Me.MeasuringstationList.Name = "MeasuringstationList"
        Me.MeasuringstationList.RootElement.UseDefaultDisabledPaint = True
        Me.MeasuringstationList.Size = New System.Drawing.Size(270, 20)
        Me.MeasuringstationList.TabIndex = 515
        'LblProjectPhase
        Me.LblProjectPhase.Location = New System.Drawing.Point(21, 173)
        Me.LblProjectPhase.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblProjectPhase.Name = "LblProjectPhase"
        Me.LblProjectPhase.Size = New System.Drawing.Size(76, 18)
        Me.LblProjectPhase.TabIndex = 520
        Me.LblProjectPhase.Text = "Project Phase:"
        'cProjectPhase
        Me.cProjectPhase.Location = New System.Drawing.Point(208, 173)
        Me.cProjectPhase.Name = "cProjectPhase"
        Me.cProjectPhase.Size = New System.Drawing.Size(15, 15)
        Me.cProjectPhase.TabIndex = 519
        'ProjectPhaseList
        Me.ProjectPhaseList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectPhaseList.AutoCompleteDisplayMember = Nothing
        Me.ProjectPhaseList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProjectPhaseList.AutoCompleteValueMember = Nothing
        Me.ProjectPhaseList.DropDownAnimationEnabled = True
        Me.ProjectPhaseList.DropDownHeight = 300
        Me.ProjectPhaseList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ProjectPhaseList.Location = New System.Drawing.Point(229, 173)
        Me.ProjectPhaseList.Name = "ProjectPhaseList"
        Me.ProjectPhaseList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectPhaseList.Size = New System.Drawing.Size(270, 20)
        Me.ProjectPhaseList.TabIndex = 518
        'LblCompanyType
        Me.LblCompanyType.Location = New System.Drawing.Point(21, 199)
        Me.LblCompanyType.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblCompanyType.Name = "LblCompanyType"
        Me.LblCompanyType.Size = New System.Drawing.Size(83, 18)
        Me.LblCompanyType.TabIndex = 523
        Me.LblCompanyType.Text = "Company Type:"
        'cCompanyType
        Me.cCompanyType.Location = New System.Drawing.Point(208, 199)
        Me.cCompanyType.Name = "cCompanyType"
        Me.cCompanyType.Size = New System.Drawing.Size(15, 15)
        Me.cCompanyType.TabIndex = 522
        'CompanyTypeList
        Me.CompanyTypeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CompanyTypeList.AutoCompleteDisplayMember = Nothing
        Me.CompanyTypeList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CompanyTypeList.AutoCompleteValueMember = Nothing
        Me.CompanyTypeList.DropDownAnimationEnabled = True
        Me.CompanyTypeList.DropDownHeight = 300
        Me.CompanyTypeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.CompanyTypeList.Location = New System.Drawing.Point(229, 199)
        Me.CompanyTypeList.Name = "CompanyTypeList"
        Me.CompanyTypeList.RootElement.UseDefaultDisabledPaint = True
        Me.CompanyTypeList.Size = New System.Drawing.Size(270, 20)
        Me.CompanyTypeList.TabIndex = 521
        'LblBoreholes
        Me.LblBoreholes.Location = New System.Drawing.Point(21, 357)
        Me.LblBoreholes.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblBoreholes.Name = "LblBoreholes"
        Me.LblBoreholes.Size = New System.Drawing.Size(78, 18)
        Me.LblBoreholes.TabIndex = 526
        Me.LblBoreholes.Text = "Boreholes List:"
        'cBoreholes
        Me.cBoreholes.Location = New System.Drawing.Point(208, 356)
        Me.cBoreholes.Name = "cBoreholes"
        Me.cBoreholes.Size = New System.Drawing.Size(15, 15)
        Me.cBoreholes.TabIndex = 525
        'Boreholes
        Me.Boreholes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Boreholes.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.Boreholes.Location = New System.Drawing.Point(229, 356)
        Me.Boreholes.Name = "Boreholes"
        Me.Boreholes.RootElement.UseDefaultDisabledPaint = True
        Me.Boreholes.Size = New System.Drawing.Size(270, 20)
        Me.Boreholes.TabIndex = 524
        'Criteria
        Me.Criteria.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Criteria.Location = New System.Drawing.Point(229, 826)
        Me.Criteria.Name = "Criteria"
        Me.Criteria.RootElement.UseDefaultDisabledPaint = True
        Me.Criteria.Size = New System.Drawing.Size(270, 20)
        Me.Criteria.TabIndex = 527
        'ExtentList
        Me.ExtentList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExtentList.AutoCompleteDisplayMember = Nothing
        Me.ExtentList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ExtentList.AutoCompleteValueMember = Nothing
        Me.ExtentList.DropDownAnimationEnabled = True
        Me.ExtentList.DropDownHeight = 300
        Me.ExtentList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ExtentList.Location = New System.Drawing.Point(229, 593)
        Me.ExtentList.Name = "ExtentList"
        Me.ExtentList.RootElement.UseDefaultDisabledPaint = True
        Me.ExtentList.Size = New System.Drawing.Size(270, 20)
        Me.ExtentList.TabIndex = 530
        'lblExtent
        Me.lblExtent.Location = New System.Drawing.Point(21, 593)
        Me.lblExtent.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblExtent.Name = "lblExtent"
        Me.lblExtent.Size = New System.Drawing.Size(40, 18)
        Me.lblExtent.TabIndex = 529
        Me.lblExtent.Text = "Extent:"
        'cExtent
        Me.cExtent.Location = New System.Drawing.Point(208, 593)
        Me.cExtent.Name = "cExtent"
        Me.cExtent.Size = New System.Drawing.Size(15, 15)
        Me.cExtent.TabIndex = 528
        'lblDRWPlants
        Me.lblDRWPlants.Location = New System.Drawing.Point(21, 278)
        Me.lblDRWPlants.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDRWPlants.Name = "lblDRWPlants"
        Me.lblDRWPlants.Size = New System.Drawing.Size(54, 18)
        Me.lblDRWPlants.TabIndex = 533
        Me.lblDRWPlants.Text = "Plant List:"
        'cDRWPlants
        Me.cDRWPlants.Location = New System.Drawing.Point(208, 277)
        Me.cDRWPlants.Name = "cDRWPlants"
        Me.cDRWPlants.Size = New System.Drawing.Size(15, 15)
        Me.cDRWPlants.TabIndex = 532
        'DRWPlants
        Me.DRWPlants.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DRWPlants.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DRWPlants.Location = New System.Drawing.Point(229, 277)
        Me.DRWPlants.Name = "DRWPlants"
        Me.DRWPlants.RootElement.UseDefaultDisabledPaint = True
        Me.DRWPlants.Size = New System.Drawing.Size(270, 20)
        Me.DRWPlants.TabIndex = 531
        'CompoundNoGroups
        Me.CompoundNoGroups.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CompoundNoGroups.AutoCompleteDisplayMember = Nothing
        Me.CompoundNoGroups.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CompoundNoGroups.AutoCompleteValueMember = Nothing
        Me.CompoundNoGroups.DropDownAnimationEnabled = True
        Me.CompoundNoGroups.DropDownHeight = 300
        Me.CompoundNoGroups.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.CompoundNoGroups.Location = New System.Drawing.Point(229, 774)
        Me.CompoundNoGroups.Name = "CompoundNoGroups"
        Me.CompoundNoGroups.RootElement.UseDefaultDisabledPaint = True
        Me.CompoundNoGroups.Size = New System.Drawing.Size(270, 20)
        Me.CompoundNoGroups.TabIndex = 534
        'lblPurposes
        Me.lblPurposes.Location = New System.Drawing.Point(21, 568)
        Me.lblPurposes.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPurposes.Name = "lblPurposes"
        Me.lblPurposes.Size = New System.Drawing.Size(74, 18)
        Me.lblPurposes.TabIndex = 537
        Me.lblPurposes.Text = "Purposes List:"
        'cPurposes
        Me.cPurposes.Location = New System.Drawing.Point(208, 567)
        Me.cPurposes.Name = "cPurposes"
        Me.cPurposes.Size = New System.Drawing.Size(15, 15)
        Me.cPurposes.TabIndex = 536
        'Purposes
        Me.Purposes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Purposes.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.Purposes.Location = New System.Drawing.Point(229, 567)
        Me.Purposes.Name = "Purposes"
        Me.Purposes.RootElement.UseDefaultDisabledPaint = True
        Me.Purposes.Size = New System.Drawing.Size(270, 20)
        Me.Purposes.TabIndex = 535
        'LblCompanyTypes
        Me.LblCompanyTypes.Location = New System.Drawing.Point(21, 226)
        Me.LblCompanyTypes.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblCompanyTypes.Name = "LblCompanyTypes"
        Me.LblCompanyTypes.Size = New System.Drawing.Size(108, 18)
        Me.LblCompanyTypes.TabIndex = 540
        Me.LblCompanyTypes.Text = "Company Types List:"
        'cCompanyTypes
        Me.cCompanyTypes.Location = New System.Drawing.Point(208, 225)
        Me.cCompanyTypes.Name = "cCompanyTypes"
        Me.cCompanyTypes.Size = New System.Drawing.Size(15, 15)
        Me.cCompanyTypes.TabIndex = 539
        'CompanyTypes
        Me.CompanyTypes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CompanyTypes.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.CompanyTypes.Location = New System.Drawing.Point(229, 225)
        Me.CompanyTypes.Name = "CompanyTypes"
        Me.CompanyTypes.RootElement.UseDefaultDisabledPaint = True
        Me.CompanyTypes.Size = New System.Drawing.Size(270, 20)
        Me.CompanyTypes.TabIndex = 538
        'lblIntakeUsages
        Me.lblIntakeUsages.Location = New System.Drawing.Point(21, 435)
        Me.lblIntakeUsages.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIntakeUsages.Name = "lblIntakeUsages"
        Me.lblIntakeUsages.Size = New System.Drawing.Size(98, 18)
        Me.lblIntakeUsages.TabIndex = 549
        Me.lblIntakeUsages.Text = "Intake Usages List:"
        'cIntakeUsages
        Me.cIntakeUsages.Location = New System.Drawing.Point(208, 434)
        Me.cIntakeUsages.Name = "cIntakeUsages"
        Me.cIntakeUsages.Size = New System.Drawing.Size(15, 15)
        Me.cIntakeUsages.TabIndex = 548
        'IntakeUsages
        Me.IntakeUsages.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IntakeUsages.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.IntakeUsages.Location = New System.Drawing.Point(229, 434)
        Me.IntakeUsages.Name = "IntakeUsages"
        Me.IntakeUsages.RootElement.UseDefaultDisabledPaint = True
        Me.IntakeUsages.Size = New System.Drawing.Size(270, 20)
        Me.IntakeUsages.TabIndex = 547
        'IntakeUsageList
        Me.IntakeUsageList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IntakeUsageList.AutoCompleteDisplayMember = Nothing
        Me.IntakeUsageList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.IntakeUsageList.AutoCompleteValueMember = Nothing
        Me.IntakeUsageList.DropDownAnimationEnabled = True
        Me.IntakeUsageList.DropDownHeight = 300
        Me.IntakeUsageList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.IntakeUsageList.Location = New System.Drawing.Point(229, 408)
        Me.IntakeUsageList.Name = "IntakeUsageList"
        Me.IntakeUsageList.RootElement.UseDefaultDisabledPaint = True
        Me.IntakeUsageList.Size = New System.Drawing.Size(270, 20)
        Me.IntakeUsageList.TabIndex = 546
        'lblIntakeUsage
        Me.lblIntakeUsage.Location = New System.Drawing.Point(21, 408)
        Me.lblIntakeUsage.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIntakeUsage.Name = "lblIntakeUsage"
        Me.lblIntakeUsage.Size = New System.Drawing.Size(73, 18)
        Me.lblIntakeUsage.TabIndex = 545
        Me.lblIntakeUsage.Text = "Intake Usage:"
        'cIntakeUsage
        Me.cIntakeUsage.Location = New System.Drawing.Point(208, 408)
        Me.cIntakeUsage.Name = "cIntakeUsage"
        Me.cIntakeUsage.Size = New System.Drawing.Size(15, 15)
        Me.cIntakeUsage.TabIndex = 544
        'lblExtents
        Me.lblExtents.Location = New System.Drawing.Point(21, 620)
        Me.lblExtents.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblExtents.Name = "lblExtents"
        Me.lblExtents.Size = New System.Drawing.Size(64, 18)
        Me.lblExtents.TabIndex = 552
        Me.lblExtents.Text = "Extents List:"
        'cExtents
        Me.cExtents.Location = New System.Drawing.Point(208, 619)
        Me.cExtents.Name = "cExtents"
        Me.cExtents.Size = New System.Drawing.Size(15, 15)
        Me.cExtents.TabIndex = 551
        'Extents
        Me.Extents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Extents.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.Extents.Location = New System.Drawing.Point(229, 619)
        Me.Extents.Name = "Extents"
        Me.Extents.RootElement.UseDefaultDisabledPaint = True
        Me.Extents.Size = New System.Drawing.Size(270, 20)
        Me.Extents.TabIndex = 550
        'cApprovedValues
        Me.cApprovedValues.Location = New System.Drawing.Point(208, 699)
        Me.cApprovedValues.Name = "cApprovedValues"
        Me.cApprovedValues.Size = New System.Drawing.Size(15, 15)
        Me.cApprovedValues.TabIndex = 554
        'LblApprovedValues
        Me.LblApprovedValues.Location = New System.Drawing.Point(21, 699)
        Me.LblApprovedValues.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblApprovedValues.Name = "LblApprovedValues"
        Me.LblApprovedValues.Size = New System.Drawing.Size(123, 18)
        Me.LblApprovedValues.TabIndex = 555
        Me.LblApprovedValues.Text = "Approved Values Only?"
        'RadLabel1
        Me.RadLabel1.Location = New System.Drawing.Point(21, 902)
        Me.RadLabel1.Margin = New System.Windows.Forms.Padding(0)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(9, 18)
        Me.RadLabel1.TabIndex = 556
        Me.RadLabel1.Text = "."
        'lblStatus
        Me.lblStatus.Location = New System.Drawing.Point(21, 722)
        Me.lblStatus.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(39, 18)
        Me.lblStatus.TabIndex = 559
        Me.lblStatus.Text = "Status:"
        'cStatus
        Me.cStatus.Location = New System.Drawing.Point(208, 722)
        Me.cStatus.Name = "cStatus"
        Me.cStatus.Size = New System.Drawing.Size(15, 15)
        Me.cStatus.TabIndex = 558
        'StatusList
        Me.StatusList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StatusList.AutoCompleteDisplayMember = Nothing
        Me.StatusList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.StatusList.AutoCompleteValueMember = Nothing
        Me.StatusList.DropDownAnimationEnabled = True
        Me.StatusList.DropDownHeight = 300
        Me.StatusList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.StatusList.Location = New System.Drawing.Point(229, 722)
        Me.StatusList.Name = "StatusList"
        Me.StatusList.RootElement.UseDefaultDisabledPaint = True
        Me.StatusList.Size = New System.Drawing.Size(270, 20)
        Me.StatusList.TabIndex = 557
        'FormJSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(526, 947)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.cStatus)
        Me.Controls.Add(Me.StatusList)
        Me.Controls.Add(Me.RadLabel1)
        Me.Controls.Add(Me.LblApprovedValues)
        Me.Controls.Add(Me.cApprovedValues)
        Me.Controls.Add(Me.lblExtents)
        Me.Controls.Add(Me.cExtents)
        Me.Controls.Add(Me.Extents)
        Me.Controls.Add(Me.lblIntakeUsages)
        Me.Controls.Add(Me.cIntakeUsages)
        Me.Controls.Add(Me.IntakeUsages)
        Me.Controls.Add(Me.IntakeUsageList)
        Me.Controls.Add(Me.lblIntakeUsage)
        Me.Controls.Add(Me.cIntakeUsage)
        Me.Controls.Add(Me.LblCompanyTypes)
        Me.Controls.Add(Me.cCompanyTypes)
        Me.Controls.Add(Me.CompanyTypes)
        Me.Controls.Add(Me.lblPurposes)
        Me.Controls.Add(Me.cPurposes)
        Me.Controls.Add(Me.Purposes)
        Me.Controls.Add(Me.CompoundNoGroups)
        Me.Controls.Add(Me.lblDRWPlants)
        Me.Controls.Add(Me.cDRWPlants)
        Me.Controls.Add(Me.DRWPlants)
        Me.Controls.Add(Me.ExtentList)
        Me.Controls.Add(Me.lblExtent)
        Me.Controls.Add(Me.cExtent)
        Me.Controls.Add(Me.Criteria)
        Me.Controls.Add(Me.LblBoreholes)
        Me.Controls.Add(Me.cBoreholes)
        Me.Controls.Add(Me.Boreholes)
        Me.Controls.Add(Me.LblCompanyType)
        Me.Controls.Add(Me.cCompanyType)
        Me.Controls.Add(Me.CompanyTypeList)
        Me.Controls.Add(Me.LblProjectPhase)
        Me.Controls.Add(Me.cProjectPhase)
        Me.Controls.Add(Me.ProjectPhaseList)
        Me.Controls.Add(Me.LblMeasuringstation)
        Me.Controls.Add(Me.cMeasuringstation)
        Me.Controls.Add(Me.MeasuringstationList)
        Me.Controls.Add(Me.LblDRWPlant)
        Me.Controls.Add(Me.cDRWPlant)
        Me.Controls.Add(Me.DRWPlantList)
        Me.Controls.Add(Me.bGetCoord)
        Me.Controls.Add(Me.LblCoordinateBoundaries)
        Me.Controls.Add(Me.cCoordinateBoundaries)
        Me.Controls.Add(Me.CoordinateBoundaries)
        Me.Controls.Add(Me.cExcludeAttribute)
        Me.Controls.Add(Me.PurposeList)
        Me.Controls.Add(Me.lblMaxRows)
        Me.Controls.Add(Me.lblExcludeAttribute)
        Me.Controls.Add(Me.lblCriteria)
        Me.Controls.Add(Me.lblUnit)
        Me.Controls.Add(Me.lblCompoundNos)
        Me.Controls.Add(Me.lblCompoundNo)
        Me.Controls.Add(Me.lblEndDate)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.lblPurpose)
        Me.Controls.Add(Me.bSQL)
        Me.Controls.Add(Me.bExecute)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.lblActive)
        Me.Controls.Add(Me.lblIntake)
        Me.Controls.Add(Me.lblBorehole)
        Me.Controls.Add(Me.lblLocality)
        Me.Controls.Add(Me.lblMunicipality)
        Me.Controls.Add(Me.lblRegion)
        Me.Controls.Add(Me.lblExport)
        Me.Controls.Add(Me.cCriteria)
        Me.Controls.Add(Me.cUnit)
        Me.Controls.Add(Me.cCompoundNos)
        Me.Controls.Add(Me.cCompoundNo)
        Me.Controls.Add(Me.cEndDate)
        Me.Controls.Add(Me.cStartDate)
        Me.Controls.Add(Me.EndDate)
        Me.Controls.Add(Me.StartDate)
        Me.Controls.Add(Me.cPurpose)
        Me.Controls.Add(Me.cActive)
        Me.Controls.Add(Me.cIntake)
        Me.Controls.Add(Me.UnitList)
        Me.Controls.Add(Me.CompoundNoList)
        Me.Controls.Add(Me.ActiveList)
        Me.Controls.Add(Me.cBorehole)
        Me.Controls.Add(Me.cLocality)
        Me.Controls.Add(Me.cMunicipality)
        Me.Controls.Add(Me.cRegion)
        Me.Controls.Add(Me.MaxRowsList)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.IntakeList)
        Me.Controls.Add(Me.BoreholeList)
        Me.Controls.Add(Me.LocalityList)
        Me.Controls.Add(Me.MunicipalityList)
        Me.Controls.Add(Me.RegionList)
        Me.Controls.Add(Me.ExportList)
        Me.Controls.Add(Me.cSampleSite)
        Me.Controls.Add(Me.lblSampleSite)
        Me.Controls.Add(Me.SampleSiteList)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormJSearch"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormJSearch"
        CType(Me.SampleSiteList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSampleSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cSampleSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExportList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MunicipalityList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocalityList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BoreholeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntakeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxRowsList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cRegion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cLocality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cBorehole, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActiveList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompoundNoList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UnitList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cIntake, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cPurpose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cCompoundNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cCompoundNos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cCriteria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblExport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRegion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLocality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBorehole, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIntake, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExecute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSQL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPurpose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStartDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEndDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCompoundNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCompoundNos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCriteria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblExcludeAttribute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMaxRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PurposeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cExcludeAttribute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblCoordinateBoundaries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cCoordinateBoundaries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoordinateBoundaries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bGetCoord, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDRWPlant, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cDRWPlant, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DRWPlantList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblMeasuringstation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cMeasuringstation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MeasuringstationList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblProjectPhase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cProjectPhase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectPhaseList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblCompanyType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cCompanyType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyTypeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblBoreholes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cBoreholes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Boreholes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Criteria, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExtentList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblExtent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cExtent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDRWPlants, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cDRWPlants, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DRWPlants, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompoundNoGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPurposes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cPurposes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Purposes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblCompanyTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cCompanyTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIntakeUsages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cIntakeUsages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntakeUsages, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntakeUsageList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIntakeUsage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cIntakeUsage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblExtents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cExtents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Extents, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cApprovedValues, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblApprovedValues, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
