Partial Class FormJupiterAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblMunicipality = New Telerik.WinControls.UI.RadLabel()
        Me.MunicipalitiesList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblCompanyType = New Telerik.WinControls.UI.RadLabel()
        Me.CompanyTypesList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bLoadPlanning = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.LblYear1 = New Telerik.WinControls.UI.RadLabel()
        Me.Year1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblYear2 = New Telerik.WinControls.UI.RadLabel()
        Me.Year2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.JDBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblJDB = New Telerik.WinControls.UI.RadLabel()
        Me.ADBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblADB = New Telerik.WinControls.UI.RadLabel()
        Me.bLoadSamples1 = New Telerik.WinControls.UI.RadButton()
        Me.bLoadGroups = New Telerik.WinControls.UI.RadButton()
        Me.bLoadSamples2 = New Telerik.WinControls.UI.RadButton()
        Me.bUpdatePeriods = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateSamples = New Telerik.WinControls.UI.RadButton()
        Me.lblIncludeMeasuringStations = New Telerik.WinControls.UI.RadLabel()
        Me.IncludeMeasuringStations = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblPeriodTypes = New Telerik.WinControls.UI.RadLabel()
        Me.PeriodTypesList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bCreateAnalysisGroup = New Telerik.WinControls.UI.RadButton()
        Me.bCopyAnalysisGroup = New Telerik.WinControls.UI.RadButton()
        CType(Me.LblMunicipality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MunicipalitiesList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblCompanyType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyTypesList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bLoadPlanning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblYear1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Year1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblYear2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Year2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JDBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblJDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ADBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblADB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bLoadSamples1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bLoadGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bLoadSamples2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdatePeriods, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateSamples, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIncludeMeasuringStations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IncludeMeasuringStations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPeriodTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PeriodTypesList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCreateAnalysisGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCopyAnalysisGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblMunicipality
        '
        Me.LblMunicipality.Location = New System.Drawing.Point(9, 64)
        Me.LblMunicipality.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblMunicipality.Name = "LblMunicipality"
        Me.LblMunicipality.Size = New System.Drawing.Size(60, 18)
        Me.LblMunicipality.TabIndex = 488
        Me.LblMunicipality.Text = "Kommune:"
        '
        'MunicipalitiesList
        '
        Me.MunicipalitiesList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MunicipalitiesList.AutoCompleteDisplayMember = Nothing
        Me.MunicipalitiesList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.MunicipalitiesList.AutoCompleteValueMember = Nothing
        Me.MunicipalitiesList.DropDownHeight = 300
        Me.MunicipalitiesList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.MunicipalitiesList.Location = New System.Drawing.Point(169, 64)
        Me.MunicipalitiesList.Name = "MunicipalitiesList"
        Me.MunicipalitiesList.RootElement.UseDefaultDisabledPaint = True
        Me.MunicipalitiesList.Size = New System.Drawing.Size(316, 20)
        Me.MunicipalitiesList.TabIndex = 484
        '
        'LblCompanyType
        '
        Me.LblCompanyType.Location = New System.Drawing.Point(9, 90)
        Me.LblCompanyType.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblCompanyType.Name = "LblCompanyType"
        Me.LblCompanyType.Size = New System.Drawing.Size(95, 18)
        Me.LblCompanyType.TabIndex = 529
        Me.LblCompanyType.Text = "Virksomhedstype:"
        '
        'CompanyTypesList
        '
        Me.CompanyTypesList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CompanyTypesList.AutoCompleteDisplayMember = Nothing
        Me.CompanyTypesList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CompanyTypesList.AutoCompleteValueMember = Nothing
        Me.CompanyTypesList.DropDownHeight = 300
        Me.CompanyTypesList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.CompanyTypesList.Location = New System.Drawing.Point(169, 90)
        Me.CompanyTypesList.Name = "CompanyTypesList"
        Me.CompanyTypesList.RootElement.UseDefaultDisabledPaint = True
        Me.CompanyTypesList.Size = New System.Drawing.Size(316, 20)
        Me.CompanyTypesList.TabIndex = 527
        '
        'bLoadPlanning
        '
        Me.bLoadPlanning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bLoadPlanning.Location = New System.Drawing.Point(294, 194)
        Me.bLoadPlanning.Name = "bLoadPlanning"
        Me.bLoadPlanning.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.bLoadPlanning.Size = New System.Drawing.Size(191, 24)
        Me.bLoadPlanning.TabIndex = 542
        Me.bLoadPlanning.Text = "1. Indlæs Planlægning"
        Me.bLoadPlanning.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(294, 451)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(191, 24)
        Me.bExit.TabIndex = 541
        Me.bExit.Text = "Exit"
        '
        'LblYear1
        '
        Me.LblYear1.Location = New System.Drawing.Point(9, 116)
        Me.LblYear1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblYear1.Name = "LblYear1"
        Me.LblYear1.Size = New System.Drawing.Size(46, 18)
        Me.LblYear1.TabIndex = 545
        Me.LblYear1.Text = "Start År:"
        '
        'Year1
        '
        Me.Year1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Year1.AutoCompleteDisplayMember = Nothing
        Me.Year1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Year1.AutoCompleteValueMember = Nothing
        Me.Year1.DropDownHeight = 300
        Me.Year1.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.Year1.Location = New System.Drawing.Point(169, 116)
        Me.Year1.Name = "Year1"
        Me.Year1.RootElement.UseDefaultDisabledPaint = True
        Me.Year1.Size = New System.Drawing.Size(316, 20)
        Me.Year1.TabIndex = 544
        '
        'LblYear2
        '
        Me.LblYear2.Location = New System.Drawing.Point(9, 142)
        Me.LblYear2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblYear2.Name = "LblYear2"
        Me.LblYear2.Size = New System.Drawing.Size(42, 18)
        Me.LblYear2.TabIndex = 547
        Me.LblYear2.Text = "Slut År:"
        '
        'Year2
        '
        Me.Year2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Year2.AutoCompleteDisplayMember = Nothing
        Me.Year2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Year2.AutoCompleteValueMember = Nothing
        Me.Year2.DropDownHeight = 300
        Me.Year2.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.Year2.Location = New System.Drawing.Point(169, 142)
        Me.Year2.Name = "Year2"
        Me.Year2.RootElement.UseDefaultDisabledPaint = True
        Me.Year2.Size = New System.Drawing.Size(316, 20)
        Me.Year2.TabIndex = 546
        '
        'JDBList
        '
        Me.JDBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JDBList.AutoCompleteDisplayMember = Nothing
        Me.JDBList.AutoCompleteValueMember = Nothing
        Me.JDBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.JDBList.Location = New System.Drawing.Point(169, 12)
        Me.JDBList.Name = "JDBList"
        Me.JDBList.RootElement.UseDefaultDisabledPaint = True
        Me.JDBList.Size = New System.Drawing.Size(316, 20)
        Me.JDBList.TabIndex = 549
        '
        'LblJDB
        '
        Me.LblJDB.Location = New System.Drawing.Point(9, 12)
        Me.LblJDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblJDB.Name = "LblJDB"
        Me.LblJDB.Size = New System.Drawing.Size(92, 18)
        Me.LblJDB.TabIndex = 548
        Me.LblJDB.Text = "Jupiter Database:"
        '
        'ADBList
        '
        Me.ADBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ADBList.AutoCompleteDisplayMember = Nothing
        Me.ADBList.AutoCompleteValueMember = Nothing
        Me.ADBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ADBList.Location = New System.Drawing.Point(169, 38)
        Me.ADBList.Name = "ADBList"
        Me.ADBList.RootElement.UseDefaultDisabledPaint = True
        Me.ADBList.Size = New System.Drawing.Size(316, 20)
        Me.ADBList.TabIndex = 551
        '
        'LblADB
        '
        Me.LblADB.Location = New System.Drawing.Point(9, 38)
        Me.LblADB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblADB.Name = "LblADB"
        Me.LblADB.Size = New System.Drawing.Size(102, 18)
        Me.LblADB.TabIndex = 550
        Me.LblADB.Text = "Planning Database:"
        '
        'bLoadSamples1
        '
        Me.bLoadSamples1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bLoadSamples1.Location = New System.Drawing.Point(294, 224)
        Me.bLoadSamples1.Name = "bLoadSamples1"
        Me.bLoadSamples1.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.bLoadSamples1.Size = New System.Drawing.Size(191, 24)
        Me.bLoadSamples1.TabIndex = 552
        Me.bLoadSamples1.Text = "2. Indlæs Vandprøver - Alle"
        Me.bLoadSamples1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bLoadGroups
        '
        Me.bLoadGroups.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bLoadGroups.Enabled = False
        Me.bLoadGroups.Location = New System.Drawing.Point(294, 314)
        Me.bLoadGroups.Name = "bLoadGroups"
        Me.bLoadGroups.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.bLoadGroups.Size = New System.Drawing.Size(191, 24)
        Me.bLoadGroups.TabIndex = 557
        Me.bLoadGroups.Text = "5. Opret Standard Program"
        Me.bLoadGroups.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bLoadSamples2
        '
        Me.bLoadSamples2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bLoadSamples2.Location = New System.Drawing.Point(294, 254)
        Me.bLoadSamples2.Name = "bLoadSamples2"
        Me.bLoadSamples2.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.bLoadSamples2.Size = New System.Drawing.Size(191, 24)
        Me.bLoadSamples2.TabIndex = 567
        Me.bLoadSamples2.Text = "3. Indlæs Vandprøver - Nye"
        Me.bLoadSamples2.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bUpdatePeriods
        '
        Me.bUpdatePeriods.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdatePeriods.Location = New System.Drawing.Point(294, 344)
        Me.bUpdatePeriods.Name = "bUpdatePeriods"
        Me.bUpdatePeriods.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.bUpdatePeriods.Size = New System.Drawing.Size(191, 24)
        Me.bUpdatePeriods.TabIndex = 568
        Me.bUpdatePeriods.Text = "6. Opdater Perioder"
        Me.bUpdatePeriods.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bUpdateSamples
        '
        Me.bUpdateSamples.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateSamples.Location = New System.Drawing.Point(294, 284)
        Me.bUpdateSamples.Name = "bUpdateSamples"
        Me.bUpdateSamples.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.bUpdateSamples.Size = New System.Drawing.Size(191, 24)
        Me.bUpdateSamples.TabIndex = 569
        Me.bUpdateSamples.Text = "4. Opdater Vandprøver"
        Me.bUpdateSamples.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIncludeMeasuringStations
        '
        Me.lblIncludeMeasuringStations.Location = New System.Drawing.Point(9, 194)
        Me.lblIncludeMeasuringStations.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIncludeMeasuringStations.Name = "lblIncludeMeasuringStations"
        Me.lblIncludeMeasuringStations.Size = New System.Drawing.Size(122, 18)
        Me.lblIncludeMeasuringStations.TabIndex = 571
        Me.lblIncludeMeasuringStations.Text = "Medtag Målestationer?"
        '
        'IncludeMeasuringStations
        '
        Me.IncludeMeasuringStations.Location = New System.Drawing.Point(169, 194)
        Me.IncludeMeasuringStations.Name = "IncludeMeasuringStations"
        Me.IncludeMeasuringStations.Size = New System.Drawing.Size(15, 15)
        Me.IncludeMeasuringStations.TabIndex = 570
        '
        'LblPeriodTypes
        '
        Me.LblPeriodTypes.Location = New System.Drawing.Point(9, 168)
        Me.LblPeriodTypes.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblPeriodTypes.Name = "LblPeriodTypes"
        Me.LblPeriodTypes.Size = New System.Drawing.Size(51, 18)
        Me.LblPeriodTypes.TabIndex = 573
        Me.LblPeriodTypes.Text = "Perioder:"
        '
        'PeriodTypesList
        '
        Me.PeriodTypesList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PeriodTypesList.AutoCompleteDisplayMember = Nothing
        Me.PeriodTypesList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.PeriodTypesList.AutoCompleteValueMember = Nothing
        Me.PeriodTypesList.DropDownHeight = 300
        Me.PeriodTypesList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PeriodTypesList.Location = New System.Drawing.Point(169, 168)
        Me.PeriodTypesList.Name = "PeriodTypesList"
        Me.PeriodTypesList.RootElement.UseDefaultDisabledPaint = True
        Me.PeriodTypesList.Size = New System.Drawing.Size(316, 20)
        Me.PeriodTypesList.TabIndex = 572
        '
        'bCreateAnalysisGroup
        '
        Me.bCreateAnalysisGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCreateAnalysisGroup.Location = New System.Drawing.Point(294, 374)
        Me.bCreateAnalysisGroup.Name = "bCreateAnalysisGroup"
        Me.bCreateAnalysisGroup.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.bCreateAnalysisGroup.Size = New System.Drawing.Size(191, 24)
        Me.bCreateAnalysisGroup.TabIndex = 574
        Me.bCreateAnalysisGroup.Text = "7. Opret Analysegruppe"
        Me.bCreateAnalysisGroup.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bCopyAnalysisGroup
        '
        Me.bCopyAnalysisGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCopyAnalysisGroup.Location = New System.Drawing.Point(294, 404)
        Me.bCopyAnalysisGroup.Name = "bCopyAnalysisGroup"
        Me.bCopyAnalysisGroup.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.bCopyAnalysisGroup.Size = New System.Drawing.Size(191, 24)
        Me.bCopyAnalysisGroup.TabIndex = 575
        Me.bCopyAnalysisGroup.Text = "8. Kopier Analysegruppe"
        Me.bCopyAnalysisGroup.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FormJupiterAnalysisPlanning
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(497, 502)
        Me.Controls.Add(Me.bCopyAnalysisGroup)
        Me.Controls.Add(Me.bCreateAnalysisGroup)
        Me.Controls.Add(Me.LblPeriodTypes)
        Me.Controls.Add(Me.PeriodTypesList)
        Me.Controls.Add(Me.lblIncludeMeasuringStations)
        Me.Controls.Add(Me.IncludeMeasuringStations)
        Me.Controls.Add(Me.bUpdateSamples)
        Me.Controls.Add(Me.bUpdatePeriods)
        Me.Controls.Add(Me.bLoadSamples2)
        Me.Controls.Add(Me.bLoadGroups)
        Me.Controls.Add(Me.bLoadSamples1)
        Me.Controls.Add(Me.ADBList)
        Me.Controls.Add(Me.LblADB)
        Me.Controls.Add(Me.JDBList)
        Me.Controls.Add(Me.LblJDB)
        Me.Controls.Add(Me.LblYear2)
        Me.Controls.Add(Me.Year2)
        Me.Controls.Add(Me.LblYear1)
        Me.Controls.Add(Me.Year1)
        Me.Controls.Add(Me.bLoadPlanning)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.LblCompanyType)
        Me.Controls.Add(Me.CompanyTypesList)
        Me.Controls.Add(Me.LblMunicipality)
        Me.Controls.Add(Me.MunicipalitiesList)
        Me.Name = "FormJupiterAnalysisPlanning"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Jupiter - Analyseplanlægning"
        CType(Me.LblMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MunicipalitiesList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblCompanyType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyTypesList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bLoadPlanning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblYear1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Year1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblYear2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Year2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JDBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblJDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ADBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblADB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bLoadSamples1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bLoadGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bLoadSamples2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdatePeriods, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateSamples, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIncludeMeasuringStations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IncludeMeasuringStations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPeriodTypes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PeriodTypesList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCreateAnalysisGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCopyAnalysisGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
