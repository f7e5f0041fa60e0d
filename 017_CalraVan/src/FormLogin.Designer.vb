<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLogin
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
        Me.Company = New System.Windows.Forms.TextBox()
        Me.Username = New System.Windows.Forms.TextBox()
        Me.Password = New System.Windows.Forms.TextBox()
        Me.lCompany = New System.Windows.Forms.Label()
        Me.lUsername = New System.Windows.Forms.Label()
        Me.lPassword = New System.Windows.Forms.Label()
        Me.lInstallNo = New System.Windows.Forms.Label()
        Me.InstallNo = New System.Windows.Forms.TextBox()
        Me.lUserMail = New System.Windows.Forms.Label()
        Me.UserMail = New System.Windows.Forms.TextBox()
        Me.lLicenseNo = New System.Windows.Forms.Label()
        Me.LicenseNo = New System.Windows.Forms.TextBox()
        Me.lLicenseStart = New System.Windows.Forms.Label()
        Me.LicenseStart = New System.Windows.Forms.TextBox()
        Me.lLicenseEndDate = New System.Windows.Forms.Label()
        Me.LicenseEndDate = New System.Windows.Forms.TextBox()
        Me.License = New System.Windows.Forms.CheckBox()
        Me.lLicense = New System.Windows.Forms.Label()
        Me.bGetLicenseNo = New System.Windows.Forms.Button()
        Me.bLogin = New System.Windows.Forms.Button()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Company
        '
        Me.Company.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Company.Location = New System.Drawing.Point(142, 38)
        Me.Company.Name = "Company"
        Me.Company.Size = New System.Drawing.Size(285, 20)
        Me.Company.TabIndex = 0
        '
        'Username
        '
        Me.Username.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Username.Location = New System.Drawing.Point(142, 64)
        Me.Username.Name = "Username"
        Me.Username.Size = New System.Drawing.Size(285, 20)
        Me.Username.TabIndex = 1
        '
        'Password
        '
        Me.Password.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Password.Location = New System.Drawing.Point(142, 116)
        Me.Password.Name = "Password"
        Me.Password.Size = New System.Drawing.Size(285, 20)
        Me.Password.TabIndex = 2
        '
        'lCompany
        '
        Me.lCompany.AutoSize = True
        Me.lCompany.Location = New System.Drawing.Point(12, 41)
        Me.lCompany.Name = "lCompany"
        Me.lCompany.Size = New System.Drawing.Size(58, 13)
        Me.lCompany.TabIndex = 3
        Me.lCompany.Text = "Company:"
        '
        'lUsername
        '
        Me.lUsername.AutoSize = True
        Me.lUsername.Location = New System.Drawing.Point(12, 67)
        Me.lUsername.Name = "lUsername"
        Me.lUsername.Size = New System.Drawing.Size(61, 13)
        Me.lUsername.TabIndex = 4
        Me.lUsername.Text = "Username:"
        '
        'lPassword
        '
        Me.lPassword.AutoSize = True
        Me.lPassword.Location = New System.Drawing.Point(12, 119)
        Me.lPassword.Name = "lPassword"
        Me.lPassword.Size = New System.Drawing.Size(59, 13)
        Me.lPassword.TabIndex = 5
        Me.lPassword.Text = "Password:"
        '
        'lInstallNo
        '
        Me.lInstallNo.AutoSize = True
        Me.lInstallNo.Location = New System.Drawing.Point(12, 15)
        Me.lInstallNo.Name = "lInstallNo"
        Me.lInstallNo.Size = New System.Drawing.Size(59, 13)
        Me.lInstallNo.TabIndex = 7
        Me.lInstallNo.Text = "Install No:"
        '
        'InstallNo
        '
        Me.InstallNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InstallNo.Location = New System.Drawing.Point(142, 12)
        Me.InstallNo.Name = "InstallNo"
        Me.InstallNo.Size = New System.Drawing.Size(285, 20)
        Me.InstallNo.TabIndex = 6
        '
        'lUserMail
        '
        Me.lUserMail.AutoSize = True
        Me.lUserMail.Location = New System.Drawing.Point(12, 93)
        Me.lUserMail.Name = "lUserMail"
        Me.lUserMail.Size = New System.Drawing.Size(32, 13)
        Me.lUserMail.TabIndex = 9
        Me.lUserMail.Text = "Mail:"
        '
        'UserMail
        '
        Me.UserMail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserMail.Location = New System.Drawing.Point(142, 90)
        Me.UserMail.Name = "UserMail"
        Me.UserMail.Size = New System.Drawing.Size(285, 20)
        Me.UserMail.TabIndex = 8
        '
        'lLicenseNo
        '
        Me.lLicenseNo.AutoSize = True
        Me.lLicenseNo.Location = New System.Drawing.Point(12, 160)
        Me.lLicenseNo.Name = "lLicenseNo"
        Me.lLicenseNo.Size = New System.Drawing.Size(65, 13)
        Me.lLicenseNo.TabIndex = 11
        Me.lLicenseNo.Text = "License No:"
        '
        'LicenseNo
        '
        Me.LicenseNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LicenseNo.Location = New System.Drawing.Point(142, 157)
        Me.LicenseNo.Name = "LicenseNo"
        Me.LicenseNo.Size = New System.Drawing.Size(285, 20)
        Me.LicenseNo.TabIndex = 10
        '
        'lLicenseStart
        '
        Me.lLicenseStart.AutoSize = True
        Me.lLicenseStart.Location = New System.Drawing.Point(12, 186)
        Me.lLicenseStart.Name = "lLicenseStart"
        Me.lLicenseStart.Size = New System.Drawing.Size(101, 13)
        Me.lLicenseStart.TabIndex = 13
        Me.lLicenseStart.Text = "License Start Date:"
        '
        'LicenseStart
        '
        Me.LicenseStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LicenseStart.Location = New System.Drawing.Point(142, 183)
        Me.LicenseStart.Name = "LicenseStart"
        Me.LicenseStart.Size = New System.Drawing.Size(285, 20)
        Me.LicenseStart.TabIndex = 12
        '
        'lLicenseEndDate
        '
        Me.lLicenseEndDate.AutoSize = True
        Me.lLicenseEndDate.Location = New System.Drawing.Point(12, 212)
        Me.lLicenseEndDate.Name = "lLicenseEndDate"
        Me.lLicenseEndDate.Size = New System.Drawing.Size(97, 13)
        Me.lLicenseEndDate.TabIndex = 15
        Me.lLicenseEndDate.Text = "License End Date:"
        '
        'LicenseEndDate
        '
        Me.LicenseEndDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LicenseEndDate.Location = New System.Drawing.Point(142, 209)
        Me.LicenseEndDate.Name = "LicenseEndDate"
        Me.LicenseEndDate.Size = New System.Drawing.Size(285, 20)
        Me.LicenseEndDate.TabIndex = 14
        '
        'License
        '
        Me.License.AutoSize = True
        Me.License.Location = New System.Drawing.Point(142, 236)
        Me.License.Name = "License"
        Me.License.Size = New System.Drawing.Size(15, 14)
        Me.License.TabIndex = 16
        Me.License.UseVisualStyleBackColor = True
        '
        'lLicense
        '
        Me.lLicense.AutoSize = True
        Me.lLicense.Location = New System.Drawing.Point(12, 236)
        Me.lLicense.Name = "lLicense"
        Me.lLicense.Size = New System.Drawing.Size(49, 13)
        Me.lLicense.TabIndex = 17
        Me.lLicense.Text = "License?"
        '
        'bGetLicenseNo
        '
        Me.bGetLicenseNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bGetLicenseNo.Location = New System.Drawing.Point(253, 256)
        Me.bGetLicenseNo.Name = "bGetLicenseNo"
        Me.bGetLicenseNo.Size = New System.Drawing.Size(93, 27)
        Me.bGetLicenseNo.TabIndex = 18
        Me.bGetLicenseNo.Text = "Get License No"
        Me.bGetLicenseNo.UseVisualStyleBackColor = True
        '
        'bLogin
        '
        Me.bLogin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bLogin.Location = New System.Drawing.Point(352, 256)
        Me.bLogin.Name = "bLogin"
        Me.bLogin.Size = New System.Drawing.Size(75, 27)
        Me.bLogin.TabIndex = 19
        Me.bLogin.Text = "Login"
        Me.bLogin.UseVisualStyleBackColor = True
        '
        'FormLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 295)
        Me.Controls.Add(Me.bLogin)
        Me.Controls.Add(Me.bGetLicenseNo)
        Me.Controls.Add(Me.lLicense)
        Me.Controls.Add(Me.License)
        Me.Controls.Add(Me.lLicenseEndDate)
        Me.Controls.Add(Me.LicenseEndDate)
        Me.Controls.Add(Me.lLicenseStart)
        Me.Controls.Add(Me.LicenseStart)
        Me.Controls.Add(Me.lLicenseNo)
        Me.Controls.Add(Me.LicenseNo)
        Me.Controls.Add(Me.lUserMail)
        Me.Controls.Add(Me.UserMail)
        Me.Controls.Add(Me.lInstallNo)
        Me.Controls.Add(Me.InstallNo)
        Me.Controls.Add(Me.lPassword)
        Me.Controls.Add(Me.lUsername)
        Me.Controls.Add(Me.lCompany)
        Me.Controls.Add(Me.Password)
        Me.Controls.Add(Me.Username)
        Me.Controls.Add(Me.Company)
        Me.Name = "FormLogin"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Login"
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Company As System.Windows.Forms.TextBox
    Friend WithEvents Username As System.Windows.Forms.TextBox
    Friend WithEvents Password As System.Windows.Forms.TextBox
    Friend WithEvents lCompany As System.Windows.Forms.Label
    Friend WithEvents lUsername As System.Windows.Forms.Label
    Friend WithEvents lPassword As System.Windows.Forms.Label
    Friend WithEvents lInstallNo As System.Windows.Forms.Label
    Friend WithEvents InstallNo As System.Windows.Forms.TextBox
    Friend WithEvents lUserMail As System.Windows.Forms.Label
    Friend WithEvents UserMail As System.Windows.Forms.TextBox
    Friend WithEvents lLicenseNo As System.Windows.Forms.Label
    Friend WithEvents LicenseNo As System.Windows.Forms.TextBox
    Friend WithEvents lLicenseStart As System.Windows.Forms.Label
    Friend WithEvents LicenseStart As System.Windows.Forms.TextBox
    Friend WithEvents lLicenseEndDate As System.Windows.Forms.Label
    Friend WithEvents LicenseEndDate As System.Windows.Forms.TextBox
    Friend WithEvents License As System.Windows.Forms.CheckBox
    Friend WithEvents lLicense As System.Windows.Forms.Label
    Friend WithEvents bGetLicenseNo As System.Windows.Forms.Button
    Friend WithEvents bLogin As System.Windows.Forms.Button
End Class
