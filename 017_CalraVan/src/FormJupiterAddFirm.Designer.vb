<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormJupiterAddFirm
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrider Dispose til at rense komponentlisten.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Krævet af Windows Kompentent Designer
    Private components As System.ComponentModel.IContainer

    'BEMÆRK: Følgende procedure er påkrævet af Windows Form Designer
    'Den kan ændres med Windows Form Designer.  
    'Foretag ikke ændringer i den, med code editoren.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.LblMunicipality = New Telerik.WinControls.UI.RadLabel()
        Me.MunicipalityList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblDRWFirm = New Telerik.WinControls.UI.RadLabel()
        Me.FirmList = New Telerik.WinControls.UI.RadDropDownList()
        Me.FirmName = New Telerik.WinControls.UI.RadTextBox()
        Me.LblFirmName = New Telerik.WinControls.UI.RadLabel()
        Me.Address1 = New Telerik.WinControls.UI.RadTextBox()
        Me.LblAddress1 = New Telerik.WinControls.UI.RadLabel()
        Me.Address2 = New Telerik.WinControls.UI.RadTextBox()
        Me.LblAddress2 = New Telerik.WinControls.UI.RadLabel()
        Me.LblPostalNo = New Telerik.WinControls.UI.RadLabel()
        Me.PostalcodeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.Email = New Telerik.WinControls.UI.RadTextBox()
        Me.LblEmail = New Telerik.WinControls.UI.RadLabel()
        Me.Mobile = New Telerik.WinControls.UI.RadTextBox()
        Me.LblMobile = New Telerik.WinControls.UI.RadLabel()
        Me.Phone = New Telerik.WinControls.UI.RadTextBox()
        Me.LblPhone = New Telerik.WinControls.UI.RadLabel()
        Me.SocialSecurityNo = New Telerik.WinControls.UI.RadTextBox()
        Me.LblSocialSecurityNo = New Telerik.WinControls.UI.RadLabel()
        Me.ParticipantvatNo = New Telerik.WinControls.UI.RadTextBox()
        Me.LblParticipantvatNo = New Telerik.WinControls.UI.RadLabel()
        Me.ContactName = New Telerik.WinControls.UI.RadTextBox()
        Me.LblContactName = New Telerik.WinControls.UI.RadLabel()
        Me.FirmId = New Telerik.WinControls.UI.RadTextBox()
        Me.LblFirmId = New Telerik.WinControls.UI.RadLabel()
        Me.Remark = New Telerik.WinControls.UI.RadTextBox()
        Me.LblRemark = New Telerik.WinControls.UI.RadLabel()
        Me.bSearch = New Telerik.WinControls.UI.RadButton()
        Me.bDelete = New Telerik.WinControls.UI.RadButton()
        Me.bNew = New Telerik.WinControls.UI.RadButton()
        Me.bUpdate = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.EANNo = New Telerik.WinControls.UI.RadTextBox()
        Me.LblEANNo = New Telerik.WinControls.UI.RadLabel()
        Me.DebitorNo = New Telerik.WinControls.UI.RadTextBox()
        Me.LblDebitorNo = New Telerik.WinControls.UI.RadLabel()
        Me.LblDRWFirm2 = New Telerik.WinControls.UI.RadLabel()
        Me.FirmGuid = New Telerik.WinControls.UI.RadTextBox()
        Me.LblFirmGuid = New Telerik.WinControls.UI.RadLabel()
        CType(Me.LblMunicipality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MunicipalityList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDRWFirm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FirmList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FirmName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFirmName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Address1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAddress1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Address2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAddress2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPostalNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PostalcodeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Email, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Mobile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblMobile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Phone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPhone, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SocialSecurityNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSocialSecurityNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ParticipantvatNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblParticipantvatNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ContactName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblContactName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FirmId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFirmId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Remark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblRemark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EANNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblEANNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DebitorNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDebitorNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDRWFirm2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FirmGuid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFirmGuid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblMunicipality
        '
        Me.LblMunicipality.Location = New System.Drawing.Point(5, 12)
        Me.LblMunicipality.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblMunicipality.Name = "LblMunicipality"
        Me.LblMunicipality.Size = New System.Drawing.Size(60, 18)
        Me.LblMunicipality.TabIndex = 490
        Me.LblMunicipality.Text = "Kommune:"
        '
        'MunicipalityList
        '
        Me.MunicipalityList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MunicipalityList.AutoCompleteDisplayMember = Nothing
        Me.MunicipalityList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.MunicipalityList.AutoCompleteValueMember = Nothing
        Me.MunicipalityList.DropDownHeight = 300
        Me.MunicipalityList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.MunicipalityList.Location = New System.Drawing.Point(165, 12)
        Me.MunicipalityList.Name = "MunicipalityList"
        Me.MunicipalityList.RootElement.UseDefaultDisabledPaint = True
        Me.MunicipalityList.Size = New System.Drawing.Size(375, 20)
        Me.MunicipalityList.TabIndex = 1
        '
        'LblDRWFirm
        '
        Me.LblDRWFirm.Location = New System.Drawing.Point(5, 38)
        Me.LblDRWFirm.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDRWFirm.Name = "LblDRWFirm"
        Me.LblDRWFirm.Size = New System.Drawing.Size(144, 18)
        Me.LblDRWFirm.TabIndex = 492
        Me.LblDRWFirm.Text = "Eksisterende Virksomheder:"
        '
        'FirmList
        '
        Me.FirmList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FirmList.AutoCompleteDisplayMember = Nothing
        Me.FirmList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.FirmList.AutoCompleteValueMember = Nothing
        Me.FirmList.DropDownHeight = 300
        Me.FirmList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.FirmList.Location = New System.Drawing.Point(165, 38)
        Me.FirmList.Name = "FirmList"
        Me.FirmList.RootElement.UseDefaultDisabledPaint = True
        Me.FirmList.Size = New System.Drawing.Size(375, 20)
        Me.FirmList.TabIndex = 2
        '
        'FirmName
        '
        Me.FirmName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FirmName.Location = New System.Drawing.Point(165, 135)
        Me.FirmName.Name = "FirmName"
        Me.FirmName.RootElement.UseDefaultDisabledPaint = True
        Me.FirmName.Size = New System.Drawing.Size(375, 20)
        Me.FirmName.TabIndex = 5
        '
        'LblFirmName
        '
        Me.LblFirmName.Location = New System.Drawing.Point(5, 135)
        Me.LblFirmName.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblFirmName.Name = "LblFirmName"
        Me.LblFirmName.Size = New System.Drawing.Size(97, 18)
        Me.LblFirmName.TabIndex = 593
        Me.LblFirmName.Text = "Virksomhedsnavn:"
        '
        'Address1
        '
        Me.Address1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Address1.Location = New System.Drawing.Point(165, 161)
        Me.Address1.Name = "Address1"
        Me.Address1.RootElement.UseDefaultDisabledPaint = True
        Me.Address1.Size = New System.Drawing.Size(375, 20)
        Me.Address1.TabIndex = 6
        '
        'LblAddress1
        '
        Me.LblAddress1.Location = New System.Drawing.Point(5, 161)
        Me.LblAddress1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblAddress1.Name = "LblAddress1"
        Me.LblAddress1.Size = New System.Drawing.Size(60, 18)
        Me.LblAddress1.TabIndex = 595
        Me.LblAddress1.Text = "Adresse 1.:"
        '
        'Address2
        '
        Me.Address2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Address2.Location = New System.Drawing.Point(165, 187)
        Me.Address2.Name = "Address2"
        Me.Address2.RootElement.UseDefaultDisabledPaint = True
        Me.Address2.Size = New System.Drawing.Size(375, 20)
        Me.Address2.TabIndex = 7
        '
        'LblAddress2
        '
        Me.LblAddress2.Location = New System.Drawing.Point(5, 187)
        Me.LblAddress2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblAddress2.Name = "LblAddress2"
        Me.LblAddress2.Size = New System.Drawing.Size(60, 18)
        Me.LblAddress2.TabIndex = 597
        Me.LblAddress2.Text = "Adresse 2.:"
        '
        'LblPostalNo
        '
        Me.LblPostalNo.Location = New System.Drawing.Point(5, 213)
        Me.LblPostalNo.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblPostalNo.Name = "LblPostalNo"
        Me.LblPostalNo.Size = New System.Drawing.Size(43, 18)
        Me.LblPostalNo.TabIndex = 600
        Me.LblPostalNo.Text = "Postnr.:"
        '
        'PostalcodeList
        '
        Me.PostalcodeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PostalcodeList.AutoCompleteDisplayMember = Nothing
        Me.PostalcodeList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.PostalcodeList.AutoCompleteValueMember = Nothing
        Me.PostalcodeList.DropDownHeight = 300
        Me.PostalcodeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PostalcodeList.Location = New System.Drawing.Point(165, 213)
        Me.PostalcodeList.Name = "PostalcodeList"
        Me.PostalcodeList.RootElement.UseDefaultDisabledPaint = True
        Me.PostalcodeList.Size = New System.Drawing.Size(375, 20)
        Me.PostalcodeList.TabIndex = 8
        '
        'Email
        '
        Me.Email.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Email.Location = New System.Drawing.Point(165, 291)
        Me.Email.Name = "Email"
        Me.Email.RootElement.UseDefaultDisabledPaint = True
        Me.Email.Size = New System.Drawing.Size(375, 20)
        Me.Email.TabIndex = 11
        '
        'LblEmail
        '
        Me.LblEmail.Location = New System.Drawing.Point(5, 291)
        Me.LblEmail.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblEmail.Name = "LblEmail"
        Me.LblEmail.Size = New System.Drawing.Size(35, 18)
        Me.LblEmail.TabIndex = 605
        Me.LblEmail.Text = "Email:"
        '
        'Mobile
        '
        Me.Mobile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Mobile.Location = New System.Drawing.Point(165, 265)
        Me.Mobile.Name = "Mobile"
        Me.Mobile.RootElement.UseDefaultDisabledPaint = True
        Me.Mobile.Size = New System.Drawing.Size(375, 20)
        Me.Mobile.TabIndex = 10
        '
        'LblMobile
        '
        Me.LblMobile.Location = New System.Drawing.Point(5, 265)
        Me.LblMobile.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblMobile.Name = "LblMobile"
        Me.LblMobile.Size = New System.Drawing.Size(38, 18)
        Me.LblMobile.TabIndex = 603
        Me.LblMobile.Text = "Mobil:"
        '
        'Phone
        '
        Me.Phone.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Phone.Location = New System.Drawing.Point(165, 239)
        Me.Phone.Name = "Phone"
        Me.Phone.RootElement.UseDefaultDisabledPaint = True
        Me.Phone.Size = New System.Drawing.Size(375, 20)
        Me.Phone.TabIndex = 9
        '
        'LblPhone
        '
        Me.LblPhone.Location = New System.Drawing.Point(5, 239)
        Me.LblPhone.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblPhone.Name = "LblPhone"
        Me.LblPhone.Size = New System.Drawing.Size(46, 18)
        Me.LblPhone.TabIndex = 601
        Me.LblPhone.Text = "Telefon:"
        '
        'SocialSecurityNo
        '
        Me.SocialSecurityNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SocialSecurityNo.Location = New System.Drawing.Point(165, 369)
        Me.SocialSecurityNo.Name = "SocialSecurityNo"
        Me.SocialSecurityNo.RootElement.UseDefaultDisabledPaint = True
        Me.SocialSecurityNo.Size = New System.Drawing.Size(375, 20)
        Me.SocialSecurityNo.TabIndex = 15
        '
        'LblSocialSecurityNo
        '
        Me.LblSocialSecurityNo.Location = New System.Drawing.Point(5, 369)
        Me.LblSocialSecurityNo.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblSocialSecurityNo.Name = "LblSocialSecurityNo"
        Me.LblSocialSecurityNo.Size = New System.Drawing.Size(85, 18)
        Me.LblSocialSecurityNo.TabIndex = 611
        Me.LblSocialSecurityNo.Text = "Personnummer:"
        '
        'ParticipantvatNo
        '
        Me.ParticipantvatNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ParticipantvatNo.Location = New System.Drawing.Point(165, 343)
        Me.ParticipantvatNo.Name = "ParticipantvatNo"
        Me.ParticipantvatNo.RootElement.UseDefaultDisabledPaint = True
        Me.ParticipantvatNo.Size = New System.Drawing.Size(375, 20)
        Me.ParticipantvatNo.TabIndex = 14
        '
        'LblParticipantvatNo
        '
        Me.LblParticipantvatNo.Location = New System.Drawing.Point(5, 343)
        Me.LblParticipantvatNo.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblParticipantvatNo.Name = "LblParticipantvatNo"
        Me.LblParticipantvatNo.Size = New System.Drawing.Size(77, 18)
        Me.LblParticipantvatNo.TabIndex = 609
        Me.LblParticipantvatNo.Text = "CVR Nummer:"
        '
        'ContactName
        '
        Me.ContactName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ContactName.Location = New System.Drawing.Point(165, 317)
        Me.ContactName.Name = "ContactName"
        Me.ContactName.RootElement.UseDefaultDisabledPaint = True
        Me.ContactName.Size = New System.Drawing.Size(375, 20)
        Me.ContactName.TabIndex = 12
        '
        'LblContactName
        '
        Me.LblContactName.Location = New System.Drawing.Point(5, 317)
        Me.LblContactName.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblContactName.Name = "LblContactName"
        Me.LblContactName.Size = New System.Drawing.Size(82, 18)
        Me.LblContactName.TabIndex = 607
        Me.LblContactName.Text = "Kontaktperson:"
        '
        'FirmId
        '
        Me.FirmId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FirmId.Location = New System.Drawing.Point(165, 83)
        Me.FirmId.Name = "FirmId"
        Me.FirmId.RootElement.UseDefaultDisabledPaint = True
        Me.FirmId.Size = New System.Drawing.Size(375, 20)
        Me.FirmId.TabIndex = 3
        '
        'LblFirmId
        '
        Me.LblFirmId.Location = New System.Drawing.Point(5, 83)
        Me.LblFirmId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblFirmId.Name = "LblFirmId"
        Me.LblFirmId.Size = New System.Drawing.Size(91, 18)
        Me.LblFirmId.TabIndex = 615
        Me.LblFirmId.Text = "Virksomhed - Id.:"
        '
        'Remark
        '
        Me.Remark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Remark.Location = New System.Drawing.Point(165, 447)
        Me.Remark.Name = "Remark"
        Me.Remark.RootElement.UseDefaultDisabledPaint = True
        Me.Remark.Size = New System.Drawing.Size(375, 20)
        Me.Remark.TabIndex = 18
        '
        'LblRemark
        '
        Me.LblRemark.Location = New System.Drawing.Point(5, 447)
        Me.LblRemark.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblRemark.Name = "LblRemark"
        Me.LblRemark.Size = New System.Drawing.Size(72, 18)
        Me.LblRemark.TabIndex = 613
        Me.LblRemark.Text = "Bemærkning:"
        '
        'bSearch
        '
        Me.bSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSearch.Location = New System.Drawing.Point(318, 484)
        Me.bSearch.Name = "bSearch"
        Me.bSearch.Size = New System.Drawing.Size(63, 24)
        Me.bSearch.TabIndex = 623
        Me.bSearch.Text = "Søg"
        '
        'bDelete
        '
        Me.bDelete.Location = New System.Drawing.Point(234, 484)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(63, 24)
        Me.bDelete.TabIndex = 622
        Me.bDelete.Text = "Slet"
        '
        'bNew
        '
        Me.bNew.Location = New System.Drawing.Point(165, 484)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(63, 24)
        Me.bNew.TabIndex = 621
        Me.bNew.Text = "Ny"
        '
        'bUpdate
        '
        Me.bUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdate.Location = New System.Drawing.Point(402, 484)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(63, 24)
        Me.bUpdate.TabIndex = 620
        Me.bUpdate.Text = "Opdater"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(471, 484)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 619
        Me.bExit.Text = "Exit"
        '
        'EANNo
        '
        Me.EANNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EANNo.Location = New System.Drawing.Point(165, 421)
        Me.EANNo.Name = "EANNo"
        Me.EANNo.RootElement.UseDefaultDisabledPaint = True
        Me.EANNo.Size = New System.Drawing.Size(375, 20)
        Me.EANNo.TabIndex = 17
        '
        'LblEANNo
        '
        Me.LblEANNo.Location = New System.Drawing.Point(5, 421)
        Me.LblEANNo.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblEANNo.Name = "LblEANNo"
        Me.LblEANNo.Size = New System.Drawing.Size(75, 18)
        Me.LblEANNo.TabIndex = 626
        Me.LblEANNo.Text = "EAN nummer:"
        '
        'DebitorNo
        '
        Me.DebitorNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DebitorNo.Location = New System.Drawing.Point(165, 395)
        Me.DebitorNo.Name = "DebitorNo"
        Me.DebitorNo.RootElement.UseDefaultDisabledPaint = True
        Me.DebitorNo.Size = New System.Drawing.Size(375, 20)
        Me.DebitorNo.TabIndex = 16
        '
        'LblDebitorNo
        '
        Me.LblDebitorNo.Location = New System.Drawing.Point(5, 395)
        Me.LblDebitorNo.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDebitorNo.Name = "LblDebitorNo"
        Me.LblDebitorNo.Size = New System.Drawing.Size(94, 18)
        Me.LblDebitorNo.TabIndex = 624
        Me.LblDebitorNo.Text = "Debitor Nummer:"
        '
        'LblDRWFirm2
        '
        Me.LblDRWFirm2.Location = New System.Drawing.Point(5, 59)
        Me.LblDRWFirm2.Name = "LblDRWFirm2"
        Me.LblDRWFirm2.Size = New System.Drawing.Size(175, 18)
        Me.LblDRWFirm2.TabIndex = 629
        Me.LblDRWFirm2.Text = "(Angiv f.eks. *Jensen*. Klik Return)"
        '
        'FirmGuid
        '
        Me.FirmGuid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FirmGuid.Location = New System.Drawing.Point(165, 109)
        Me.FirmGuid.Name = "FirmGuid"
        Me.FirmGuid.RootElement.UseDefaultDisabledPaint = True
        Me.FirmGuid.Size = New System.Drawing.Size(375, 20)
        Me.FirmGuid.TabIndex = 4
        '
        'LblFirmGuid
        '
        Me.LblFirmGuid.Location = New System.Drawing.Point(5, 109)
        Me.LblFirmGuid.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblFirmGuid.Name = "LblFirmGuid"
        Me.LblFirmGuid.Size = New System.Drawing.Size(105, 18)
        Me.LblFirmGuid.TabIndex = 630
        Me.LblFirmGuid.Text = "Virksomhed - Guid.:"
        '
        'FormJupiterAddFirm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(552, 531)
        Me.Controls.Add(Me.FirmGuid)
        Me.Controls.Add(Me.LblFirmGuid)
        Me.Controls.Add(Me.LblDRWFirm2)
        Me.Controls.Add(Me.EANNo)
        Me.Controls.Add(Me.LblEANNo)
        Me.Controls.Add(Me.DebitorNo)
        Me.Controls.Add(Me.LblDebitorNo)
        Me.Controls.Add(Me.bSearch)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.bNew)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.FirmId)
        Me.Controls.Add(Me.LblFirmId)
        Me.Controls.Add(Me.Remark)
        Me.Controls.Add(Me.LblRemark)
        Me.Controls.Add(Me.SocialSecurityNo)
        Me.Controls.Add(Me.LblSocialSecurityNo)
        Me.Controls.Add(Me.ParticipantvatNo)
        Me.Controls.Add(Me.LblParticipantvatNo)
        Me.Controls.Add(Me.ContactName)
        Me.Controls.Add(Me.LblContactName)
        Me.Controls.Add(Me.Email)
        Me.Controls.Add(Me.LblEmail)
        Me.Controls.Add(Me.Mobile)
        Me.Controls.Add(Me.LblMobile)
        Me.Controls.Add(Me.Phone)
        Me.Controls.Add(Me.LblPhone)
        Me.Controls.Add(Me.LblPostalNo)
        Me.Controls.Add(Me.PostalcodeList)
        Me.Controls.Add(Me.Address2)
        Me.Controls.Add(Me.LblAddress2)
        Me.Controls.Add(Me.Address1)
        Me.Controls.Add(Me.LblAddress1)
        Me.Controls.Add(Me.FirmName)
        Me.Controls.Add(Me.LblFirmName)
        Me.Controls.Add(Me.LblDRWFirm)
        Me.Controls.Add(Me.FirmList)
        Me.Controls.Add(Me.LblMunicipality)
        Me.Controls.Add(Me.MunicipalityList)
        Me.Name = "FormJupiterAddFirm"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormJupiterAddFirm"
        CType(Me.LblMunicipality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MunicipalityList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDRWFirm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FirmList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FirmName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFirmName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Address1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAddress1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Address2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAddress2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPostalNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PostalcodeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Email, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Mobile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblMobile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Phone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPhone, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SocialSecurityNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSocialSecurityNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ParticipantvatNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblParticipantvatNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ContactName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblContactName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FirmId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFirmId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Remark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblRemark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EANNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblEANNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DebitorNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDebitorNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDRWFirm2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FirmGuid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFirmGuid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblMunicipality As Telerik.WinControls.UI.RadLabel
    Friend WithEvents MunicipalityList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblDRWFirm As Telerik.WinControls.UI.RadLabel
    Friend WithEvents FirmList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents FirmName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblFirmName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Address1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblAddress1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Address2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblAddress2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblPostalNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PostalcodeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Email As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblEmail As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Mobile As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblMobile As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Phone As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblPhone As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SocialSecurityNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblSocialSecurityNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ParticipantvatNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblParticipantvatNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ContactName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblContactName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents FirmId As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblFirmId As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Remark As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblRemark As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bSearch As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents bNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents EANNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblEANNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DebitorNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblDebitorNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblDRWFirm2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents FirmGuid As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblFirmGuid As Telerik.WinControls.UI.RadLabel
End Class
