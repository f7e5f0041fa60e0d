<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormJupiterAddPlant
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblMunicipality = New Telerik.WinControls.UI.RadLabel()
        Me.MunicipalityList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblCompanyType = New Telerik.WinControls.UI.RadLabel()
        Me.CompanyTypeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblDRWPlantId = New Telerik.WinControls.UI.RadLabel()
        Me.LblPostalcodeList = New Telerik.WinControls.UI.RadLabel()
        Me.PostalcodeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.Plantaddress = New Telerik.WinControls.UI.RadTextBox()
        Me.LblPlantaddress = New Telerik.WinControls.UI.RadLabel()
        Me.Plantname = New Telerik.WinControls.UI.RadTextBox()
        Me.LblPlantname = New Telerik.WinControls.UI.RadLabel()
        Me.bUpdate = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.bNew = New Telerik.WinControls.UI.RadButton()
        Me.LblDRWFirmOwnerList = New Telerik.WinControls.UI.RadLabel()
        Me.DRWFirmOwnerList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblDRWFirmContactList = New Telerik.WinControls.UI.RadLabel()
        Me.DRWFirmContactList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblDRWFirmReportList = New Telerik.WinControls.UI.RadLabel()
        Me.DRWFirmReportList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblActive = New Telerik.WinControls.UI.RadLabel()
        Me.Active = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblDRWFirmFeeList = New Telerik.WinControls.UI.RadLabel()
        Me.DRWFirmFeeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.Remark = New Telerik.WinControls.UI.RadTextBox()
        Me.LblRemark = New Telerik.WinControls.UI.RadLabel()
        Me.DRWPlantId = New Telerik.WinControls.UI.RadTextBox()
        Me.bDelete = New Telerik.WinControls.UI.RadButton()
        Me.bRefresh = New Telerik.WinControls.UI.RadButton()
        Me.LblDRWFirmChairList = New Telerik.WinControls.UI.RadLabel()
        Me.DRWFirmChairList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblDataOwner = New Telerik.WinControls.UI.RadLabel()
        Me.DataOwnerList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DRWPlantGuid = New Telerik.WinControls.UI.RadTextBox()
        Me.LblDRWPlantGuid = New Telerik.WinControls.UI.RadLabel()
        Me.YUtm32Euref89 = New Telerik.WinControls.UI.RadTextBox()
        Me.LblYUtm32Euref89 = New Telerik.WinControls.UI.RadLabel()
        Me.XUtm32Euref89 = New Telerik.WinControls.UI.RadTextBox()
        Me.LblXUtm32Euref89 = New Telerik.WinControls.UI.RadLabel()
        CType(Me.LblMunicipality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MunicipalityList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblCompanyType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CompanyTypeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDRWPlantId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPostalcodeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PostalcodeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Plantaddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPlantaddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Plantname, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPlantname, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDRWFirmOwnerList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DRWFirmOwnerList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDRWFirmContactList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DRWFirmContactList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDRWFirmReportList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DRWFirmReportList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Active, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDRWFirmFeeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DRWFirmFeeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Remark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblRemark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DRWPlantId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDRWFirmChairList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DRWFirmChairList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDataOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataOwnerList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DRWPlantGuid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDRWPlantGuid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YUtm32Euref89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblYUtm32Euref89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XUtm32Euref89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblXUtm32Euref89, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblMunicipality
        '
        Me.LblMunicipality.Location = New System.Drawing.Point(9, 12)
        Me.LblMunicipality.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblMunicipality.Name = "LblMunicipality"
        Me.LblMunicipality.Size = New System.Drawing.Size(60, 18)
        Me.LblMunicipality.TabIndex = 488
        Me.LblMunicipality.Text = "Kommune:"
        '
        'MunicipalityList
        '
        Me.MunicipalityList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MunicipalityList.AutoCompleteDisplayMember = Nothing
        Me.MunicipalityList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.MunicipalityList.AutoCompleteValueMember = Nothing
        Me.MunicipalityList.DropDownAnimationEnabled = True
        Me.MunicipalityList.DropDownHeight = 300
        Me.MunicipalityList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.MunicipalityList.Location = New System.Drawing.Point(169, 12)
        Me.MunicipalityList.Name = "MunicipalityList"
        Me.MunicipalityList.RootElement.UseDefaultDisabledPaint = True
        Me.MunicipalityList.Size = New System.Drawing.Size(407, 20)
        Me.MunicipalityList.TabIndex = 484
        '
        'LblCompanyType
        '
        Me.LblCompanyType.Location = New System.Drawing.Point(9, 38)
        Me.LblCompanyType.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblCompanyType.Name = "LblCompanyType"
        Me.LblCompanyType.Size = New System.Drawing.Size(95, 18)
        Me.LblCompanyType.TabIndex = 529
        Me.LblCompanyType.Text = "Virksomhedstype:"
        '
        'CompanyTypeList
        '
        Me.CompanyTypeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CompanyTypeList.AutoCompleteDisplayMember = Nothing
        Me.CompanyTypeList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CompanyTypeList.AutoCompleteValueMember = Nothing
        Me.CompanyTypeList.DropDownAnimationEnabled = True
        Me.CompanyTypeList.DropDownHeight = 300
        Me.CompanyTypeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.CompanyTypeList.Location = New System.Drawing.Point(169, 38)
        Me.CompanyTypeList.Name = "CompanyTypeList"
        Me.CompanyTypeList.RootElement.UseDefaultDisabledPaint = True
        Me.CompanyTypeList.Size = New System.Drawing.Size(407, 20)
        Me.CompanyTypeList.TabIndex = 527
        '
        'LblDRWPlantId
        '
        Me.LblDRWPlantId.Location = New System.Drawing.Point(9, 64)
        Me.LblDRWPlantId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDRWPlantId.Name = "LblDRWPlantId"
        Me.LblDRWPlantId.Size = New System.Drawing.Size(62, 18)
        Me.LblDRWPlantId.TabIndex = 526
        Me.LblDRWPlantId.Text = "Anlæg - Id:"
        '
        'LblPostalcodeList
        '
        Me.LblPostalcodeList.Location = New System.Drawing.Point(9, 168)
        Me.LblPostalcodeList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblPostalcodeList.Name = "LblPostalcodeList"
        Me.LblPostalcodeList.Size = New System.Drawing.Size(43, 18)
        Me.LblPostalcodeList.TabIndex = 536
        Me.LblPostalcodeList.Text = "Postnr.:"
        '
        'PostalcodeList
        '
        Me.PostalcodeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PostalcodeList.AutoCompleteDisplayMember = Nothing
        Me.PostalcodeList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.PostalcodeList.AutoCompleteValueMember = Nothing
        Me.PostalcodeList.DropDownAnimationEnabled = True
        Me.PostalcodeList.DropDownHeight = 300
        Me.PostalcodeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PostalcodeList.Location = New System.Drawing.Point(169, 168)
        Me.PostalcodeList.Name = "PostalcodeList"
        Me.PostalcodeList.RootElement.UseDefaultDisabledPaint = True
        Me.PostalcodeList.Size = New System.Drawing.Size(407, 20)
        Me.PostalcodeList.TabIndex = 535
        '
        'Plantaddress
        '
        Me.Plantaddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Plantaddress.Location = New System.Drawing.Point(169, 142)
        Me.Plantaddress.Name = "Plantaddress"
        Me.Plantaddress.RootElement.UseDefaultDisabledPaint = True
        Me.Plantaddress.Size = New System.Drawing.Size(407, 20)
        Me.Plantaddress.TabIndex = 540
        '
        'LblPlantaddress
        '
        Me.LblPlantaddress.Location = New System.Drawing.Point(9, 142)
        Me.LblPlantaddress.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblPlantaddress.Name = "LblPlantaddress"
        Me.LblPlantaddress.Size = New System.Drawing.Size(84, 18)
        Me.LblPlantaddress.TabIndex = 539
        Me.LblPlantaddress.Text = "Anlægsadresse:"
        '
        'Plantname
        '
        Me.Plantname.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Plantname.Location = New System.Drawing.Point(169, 116)
        Me.Plantname.Name = "Plantname"
        Me.Plantname.RootElement.UseDefaultDisabledPaint = True
        Me.Plantname.Size = New System.Drawing.Size(407, 20)
        Me.Plantname.TabIndex = 538
        '
        'LblPlantname
        '
        Me.LblPlantname.Location = New System.Drawing.Point(9, 116)
        Me.LblPlantname.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblPlantname.Name = "LblPlantname"
        Me.LblPlantname.Size = New System.Drawing.Size(70, 18)
        Me.LblPlantname.TabIndex = 537
        Me.LblPlantname.Text = "Anlægsnavn:"
        '
        'bUpdate
        '
        Me.bUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdate.Location = New System.Drawing.Point(438, 575)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(63, 24)
        Me.bUpdate.TabIndex = 542
        Me.bUpdate.Text = "Opdater"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(507, 575)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 541
        Me.bExit.Text = "Exit"
        '
        'bNew
        '
        Me.bNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bNew.Location = New System.Drawing.Point(169, 575)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(63, 24)
        Me.bNew.TabIndex = 543
        Me.bNew.Text = "Ny"
        '
        'LblDRWFirmOwnerList
        '
        Me.LblDRWFirmOwnerList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblDRWFirmOwnerList.Location = New System.Drawing.Point(9, 385)
        Me.LblDRWFirmOwnerList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDRWFirmOwnerList.Name = "LblDRWFirmOwnerList"
        Me.LblDRWFirmOwnerList.Size = New System.Drawing.Size(97, 18)
        Me.LblDRWFirmOwnerList.TabIndex = 545
        Me.LblDRWFirmOwnerList.Text = "Virksomhed - Ejer:"
        '
        'DRWFirmOwnerList
        '
        Me.DRWFirmOwnerList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DRWFirmOwnerList.AutoCompleteDisplayMember = Nothing
        Me.DRWFirmOwnerList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.DRWFirmOwnerList.AutoCompleteValueMember = Nothing
        Me.DRWFirmOwnerList.DropDownAnimationEnabled = True
        Me.DRWFirmOwnerList.DropDownHeight = 300
        Me.DRWFirmOwnerList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DRWFirmOwnerList.Location = New System.Drawing.Point(169, 385)
        Me.DRWFirmOwnerList.Name = "DRWFirmOwnerList"
        Me.DRWFirmOwnerList.RootElement.UseDefaultDisabledPaint = True
        Me.DRWFirmOwnerList.Size = New System.Drawing.Size(407, 20)
        Me.DRWFirmOwnerList.TabIndex = 544
        '
        'LblDRWFirmContactList
        '
        Me.LblDRWFirmContactList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblDRWFirmContactList.Location = New System.Drawing.Point(9, 437)
        Me.LblDRWFirmContactList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDRWFirmContactList.Name = "LblDRWFirmContactList"
        Me.LblDRWFirmContactList.Size = New System.Drawing.Size(118, 18)
        Me.LblDRWFirmContactList.TabIndex = 547
        Me.LblDRWFirmContactList.Text = "Virksomhed - Kontakt:"
        '
        'DRWFirmContactList
        '
        Me.DRWFirmContactList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DRWFirmContactList.AutoCompleteDisplayMember = Nothing
        Me.DRWFirmContactList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.DRWFirmContactList.AutoCompleteValueMember = Nothing
        Me.DRWFirmContactList.DropDownAnimationEnabled = True
        Me.DRWFirmContactList.DropDownHeight = 300
        Me.DRWFirmContactList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DRWFirmContactList.Location = New System.Drawing.Point(169, 437)
        Me.DRWFirmContactList.Name = "DRWFirmContactList"
        Me.DRWFirmContactList.RootElement.UseDefaultDisabledPaint = True
        Me.DRWFirmContactList.Size = New System.Drawing.Size(407, 20)
        Me.DRWFirmContactList.TabIndex = 546
        '
        'LblDRWFirmReportList
        '
        Me.LblDRWFirmReportList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblDRWFirmReportList.Location = New System.Drawing.Point(9, 463)
        Me.LblDRWFirmReportList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDRWFirmReportList.Name = "LblDRWFirmReportList"
        Me.LblDRWFirmReportList.Size = New System.Drawing.Size(135, 18)
        Me.LblDRWFirmReportList.TabIndex = 549
        Me.LblDRWFirmReportList.Text = "Virksomhed - Indberetter:"
        '
        'DRWFirmReportList
        '
        Me.DRWFirmReportList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DRWFirmReportList.AutoCompleteDisplayMember = Nothing
        Me.DRWFirmReportList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.DRWFirmReportList.AutoCompleteValueMember = Nothing
        Me.DRWFirmReportList.DropDownAnimationEnabled = True
        Me.DRWFirmReportList.DropDownHeight = 300
        Me.DRWFirmReportList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DRWFirmReportList.Location = New System.Drawing.Point(169, 463)
        Me.DRWFirmReportList.Name = "DRWFirmReportList"
        Me.DRWFirmReportList.RootElement.UseDefaultDisabledPaint = True
        Me.DRWFirmReportList.Size = New System.Drawing.Size(407, 20)
        Me.DRWFirmReportList.TabIndex = 548
        '
        'LblActive
        '
        Me.LblActive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblActive.Location = New System.Drawing.Point(10, 512)
        Me.LblActive.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblActive.Name = "LblActive"
        Me.LblActive.Size = New System.Drawing.Size(36, 18)
        Me.LblActive.TabIndex = 587
        Me.LblActive.Text = "Aktiv?"
        '
        'Active
        '
        Me.Active.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Active.Location = New System.Drawing.Point(169, 515)
        Me.Active.Name = "Active"
        Me.Active.Size = New System.Drawing.Size(15, 15)
        Me.Active.TabIndex = 586
        '
        'LblDRWFirmFeeList
        '
        Me.LblDRWFirmFeeList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblDRWFirmFeeList.Location = New System.Drawing.Point(9, 489)
        Me.LblDRWFirmFeeList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDRWFirmFeeList.Name = "LblDRWFirmFeeList"
        Me.LblDRWFirmFeeList.Size = New System.Drawing.Size(109, 18)
        Me.LblDRWFirmFeeList.TabIndex = 589
        Me.LblDRWFirmFeeList.Text = "Virksomhed - Gebyr:"
        '
        'DRWFirmFeeList
        '
        Me.DRWFirmFeeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DRWFirmFeeList.AutoCompleteDisplayMember = Nothing
        Me.DRWFirmFeeList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.DRWFirmFeeList.AutoCompleteValueMember = Nothing
        Me.DRWFirmFeeList.DropDownAnimationEnabled = True
        Me.DRWFirmFeeList.DropDownHeight = 300
        Me.DRWFirmFeeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DRWFirmFeeList.Location = New System.Drawing.Point(169, 489)
        Me.DRWFirmFeeList.Name = "DRWFirmFeeList"
        Me.DRWFirmFeeList.RootElement.UseDefaultDisabledPaint = True
        Me.DRWFirmFeeList.Size = New System.Drawing.Size(407, 20)
        Me.DRWFirmFeeList.TabIndex = 588
        '
        'Remark
        '
        Me.Remark.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Remark.AutoSize = False
        Me.Remark.Location = New System.Drawing.Point(169, 247)
        Me.Remark.Multiline = True
        Me.Remark.Name = "Remark"
        Me.Remark.RootElement.UseDefaultDisabledPaint = True
        Me.Remark.Size = New System.Drawing.Size(407, 132)
        Me.Remark.TabIndex = 590
        '
        'LblRemark
        '
        Me.LblRemark.Location = New System.Drawing.Point(9, 247)
        Me.LblRemark.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblRemark.Name = "LblRemark"
        Me.LblRemark.Size = New System.Drawing.Size(72, 18)
        Me.LblRemark.TabIndex = 591
        Me.LblRemark.Text = "Bemærkning:"
        '
        'DRWPlantId
        '
        Me.DRWPlantId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DRWPlantId.Enabled = False
        Me.DRWPlantId.Location = New System.Drawing.Point(169, 64)
        Me.DRWPlantId.Name = "DRWPlantId"
        Me.DRWPlantId.RootElement.UseDefaultDisabledPaint = True
        Me.DRWPlantId.Size = New System.Drawing.Size(407, 20)
        Me.DRWPlantId.TabIndex = 592
        '
        'bDelete
        '
        Me.bDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bDelete.Location = New System.Drawing.Point(238, 575)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(63, 24)
        Me.bDelete.TabIndex = 593
        Me.bDelete.Text = "Slet"
        '
        'bRefresh
        '
        Me.bRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRefresh.Location = New System.Drawing.Point(328, 575)
        Me.bRefresh.Name = "bRefresh"
        Me.bRefresh.Size = New System.Drawing.Size(63, 24)
        Me.bRefresh.TabIndex = 594
        Me.bRefresh.Text = "Opfrisk"
        '
        'LblDRWFirmChairList
        '
        Me.LblDRWFirmChairList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblDRWFirmChairList.Location = New System.Drawing.Point(9, 411)
        Me.LblDRWFirmChairList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDRWFirmChairList.Name = "LblDRWFirmChairList"
        Me.LblDRWFirmChairList.Size = New System.Drawing.Size(124, 18)
        Me.LblDRWFirmChairList.TabIndex = 596
        Me.LblDRWFirmChairList.Text = "Virksomhed - Formand:"
        '
        'DRWFirmChairList
        '
        Me.DRWFirmChairList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DRWFirmChairList.AutoCompleteDisplayMember = Nothing
        Me.DRWFirmChairList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.DRWFirmChairList.AutoCompleteValueMember = Nothing
        Me.DRWFirmChairList.DropDownAnimationEnabled = True
        Me.DRWFirmChairList.DropDownHeight = 300
        Me.DRWFirmChairList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DRWFirmChairList.Location = New System.Drawing.Point(169, 411)
        Me.DRWFirmChairList.Name = "DRWFirmChairList"
        Me.DRWFirmChairList.RootElement.UseDefaultDisabledPaint = True
        Me.DRWFirmChairList.Size = New System.Drawing.Size(407, 20)
        Me.DRWFirmChairList.TabIndex = 595
        '
        'LblDataOwner
        '
        Me.LblDataOwner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblDataOwner.Location = New System.Drawing.Point(9, 536)
        Me.LblDataOwner.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDataOwner.Name = "LblDataOwner"
        Me.LblDataOwner.Size = New System.Drawing.Size(53, 18)
        Me.LblDataOwner.TabIndex = 598
        Me.LblDataOwner.Text = "Data Ejer:"
        '
        'DataOwnerList
        '
        Me.DataOwnerList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataOwnerList.AutoCompleteDisplayMember = Nothing
        Me.DataOwnerList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.DataOwnerList.AutoCompleteValueMember = Nothing
        Me.DataOwnerList.DropDownAnimationEnabled = True
        Me.DataOwnerList.DropDownHeight = 300
        Me.DataOwnerList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DataOwnerList.Location = New System.Drawing.Point(169, 536)
        Me.DataOwnerList.Name = "DataOwnerList"
        Me.DataOwnerList.RootElement.UseDefaultDisabledPaint = True
        Me.DataOwnerList.Size = New System.Drawing.Size(407, 20)
        Me.DataOwnerList.TabIndex = 597
        '
        'DRWPlantGuid
        '
        Me.DRWPlantGuid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DRWPlantGuid.Enabled = False
        Me.DRWPlantGuid.Location = New System.Drawing.Point(169, 90)
        Me.DRWPlantGuid.Name = "DRWPlantGuid"
        Me.DRWPlantGuid.RootElement.UseDefaultDisabledPaint = True
        Me.DRWPlantGuid.Size = New System.Drawing.Size(407, 20)
        Me.DRWPlantGuid.TabIndex = 600
        '
        'LblDRWPlantGuid
        '
        Me.LblDRWPlantGuid.Location = New System.Drawing.Point(9, 90)
        Me.LblDRWPlantGuid.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDRWPlantGuid.Name = "LblDRWPlantGuid"
        Me.LblDRWPlantGuid.Size = New System.Drawing.Size(76, 18)
        Me.LblDRWPlantGuid.TabIndex = 599
        Me.LblDRWPlantGuid.Text = "Anlæg - Guid:"
        '
        'YUtm32Euref89
        '
        Me.YUtm32Euref89.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.YUtm32Euref89.Location = New System.Drawing.Point(169, 220)
        Me.YUtm32Euref89.Name = "YUtm32Euref89"
        Me.YUtm32Euref89.RootElement.UseDefaultDisabledPaint = True
        Me.YUtm32Euref89.Size = New System.Drawing.Size(407, 20)
        Me.YUtm32Euref89.TabIndex = 604
        '
        'LblYUtm32Euref89
        '
        Me.LblYUtm32Euref89.Location = New System.Drawing.Point(9, 220)
        Me.LblYUtm32Euref89.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblYUtm32Euref89.Name = "LblYUtm32Euref89"
        Me.LblYUtm32Euref89.Size = New System.Drawing.Size(86, 18)
        Me.LblYUtm32Euref89.TabIndex = 603
        Me.LblYUtm32Euref89.Text = "YUtm32Euref89:"
        '
        'XUtm32Euref89
        '
        Me.XUtm32Euref89.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XUtm32Euref89.Location = New System.Drawing.Point(169, 194)
        Me.XUtm32Euref89.Name = "XUtm32Euref89"
        Me.XUtm32Euref89.RootElement.UseDefaultDisabledPaint = True
        Me.XUtm32Euref89.Size = New System.Drawing.Size(407, 20)
        Me.XUtm32Euref89.TabIndex = 602
        '
        'LblXUtm32Euref89
        '
        Me.LblXUtm32Euref89.Location = New System.Drawing.Point(9, 195)
        Me.LblXUtm32Euref89.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblXUtm32Euref89.Name = "LblXUtm32Euref89"
        Me.LblXUtm32Euref89.Size = New System.Drawing.Size(87, 18)
        Me.LblXUtm32Euref89.TabIndex = 601
        Me.LblXUtm32Euref89.Text = "XUtm32Euref89:"
        '
        'FormJupiterAddPlant
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(588, 612)
        Me.Controls.Add(Me.YUtm32Euref89)
        Me.Controls.Add(Me.LblYUtm32Euref89)
        Me.Controls.Add(Me.XUtm32Euref89)
        Me.Controls.Add(Me.LblXUtm32Euref89)
        Me.Controls.Add(Me.DRWPlantGuid)
        Me.Controls.Add(Me.LblDRWPlantGuid)
        Me.Controls.Add(Me.LblDataOwner)
        Me.Controls.Add(Me.DataOwnerList)
        Me.Controls.Add(Me.LblDRWFirmChairList)
        Me.Controls.Add(Me.DRWFirmChairList)
        Me.Controls.Add(Me.bRefresh)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.DRWPlantId)
        Me.Controls.Add(Me.LblRemark)
        Me.Controls.Add(Me.Remark)
        Me.Controls.Add(Me.LblDRWFirmFeeList)
        Me.Controls.Add(Me.DRWFirmFeeList)
        Me.Controls.Add(Me.LblActive)
        Me.Controls.Add(Me.Active)
        Me.Controls.Add(Me.LblDRWFirmReportList)
        Me.Controls.Add(Me.DRWFirmReportList)
        Me.Controls.Add(Me.LblDRWFirmContactList)
        Me.Controls.Add(Me.DRWFirmContactList)
        Me.Controls.Add(Me.LblDRWFirmOwnerList)
        Me.Controls.Add(Me.DRWFirmOwnerList)
        Me.Controls.Add(Me.bNew)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.Plantaddress)
        Me.Controls.Add(Me.LblPlantaddress)
        Me.Controls.Add(Me.Plantname)
        Me.Controls.Add(Me.LblPlantname)
        Me.Controls.Add(Me.LblPostalcodeList)
        Me.Controls.Add(Me.PostalcodeList)
        Me.Controls.Add(Me.LblCompanyType)
        Me.Controls.Add(Me.CompanyTypeList)
        Me.Controls.Add(Me.LblDRWPlantId)
        Me.Controls.Add(Me.LblMunicipality)
        Me.Controls.Add(Me.MunicipalityList)
        Me.Name = "FormJupiterAddPlant"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormJupiterAddPlant"
        CType(Me.LblMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MunicipalityList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblCompanyType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CompanyTypeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDRWPlantId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPostalcodeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PostalcodeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Plantaddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPlantaddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Plantname, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPlantname, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDRWFirmOwnerList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DRWFirmOwnerList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDRWFirmContactList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DRWFirmContactList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDRWFirmReportList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DRWFirmReportList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Active, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDRWFirmFeeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DRWFirmFeeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Remark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblRemark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DRWPlantId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDRWFirmChairList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DRWFirmChairList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDataOwner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataOwnerList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DRWPlantGuid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDRWPlantGuid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YUtm32Euref89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblYUtm32Euref89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XUtm32Euref89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblXUtm32Euref89, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblMunicipality As Telerik.WinControls.UI.RadLabel
    Friend WithEvents MunicipalityList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblCompanyType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CompanyTypeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblDRWPlantId As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblPostalcodeList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PostalcodeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Plantaddress As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblPlantaddress As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Plantname As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblPlantname As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents bNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblDRWFirmOwnerList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DRWFirmOwnerList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblDRWFirmContactList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DRWFirmContactList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblDRWFirmReportList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DRWFirmReportList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblActive As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Active As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblDRWFirmFeeList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DRWFirmFeeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Remark As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblRemark As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DRWPlantId As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents bRefresh As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblDRWFirmChairList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DRWFirmChairList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblDataOwner As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DataOwnerList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DRWPlantGuid As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblDRWPlantGuid As Telerik.WinControls.UI.RadLabel
    Friend WithEvents YUtm32Euref89 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblYUtm32Euref89 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents XUtm32Euref89 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblXUtm32Euref89 As Telerik.WinControls.UI.RadLabel
End Class
