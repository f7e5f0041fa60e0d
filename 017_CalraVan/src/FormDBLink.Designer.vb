<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDBLink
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
        Me.lblDBIdentityProvider = New System.Windows.Forms.Label()
        Me.lblDBPassword = New System.Windows.Forms.Label()
        Me.lblDBUsername = New System.Windows.Forms.Label()
        Me.lblDBShort = New System.Windows.Forms.Label()
        Me.lblDBFormat = New System.Windows.Forms.Label()
        Me.bFindDB = New System.Windows.Forms.Button()
        Me.lblDB = New System.Windows.Forms.Label()
        Me.lblDBType = New System.Windows.Forms.Label()
        Me.bOpen = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.bUpdate = New Telerik.WinControls.UI.RadButton()
        Me.bDelete = New Telerik.WinControls.UI.RadButton()
        Me.bNew = New Telerik.WinControls.UI.RadButton()
        Me.DBType = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBFormatList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBIdentityProvider = New Telerik.WinControls.UI.RadDropDownList()
        Me.bOpenNative = New Telerik.WinControls.UI.RadButton()
        Me.DBShort = New Telerik.WinControls.UI.RadTextBox()
        Me.DBConnect = New Telerik.WinControls.UI.RadTextBox()
        Me.DBUsername = New Telerik.WinControls.UI.RadTextBox()
        Me.DBPassword = New Telerik.WinControls.UI.RadTextBox()
        Me.DisplayPassword = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblDisplayPassword = New System.Windows.Forms.Label()
        Me.lblDBExclusively = New System.Windows.Forms.Label()
        Me.DBExclusively = New Telerik.WinControls.UI.RadCheckBox()
        Me.bMail = New Telerik.WinControls.UI.RadButton()
        Me.DBPageList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDBPage = New System.Windows.Forms.Label()
        Me.bTestLogin = New Telerik.WinControls.UI.RadButton()
        CType(Me.bOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBFormatList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBIdentityProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bOpenNative, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBShort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBUsername, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DisplayPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBExclusively, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bMail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBPageList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bTestLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDBIdentityProvider
        '
        Me.lblDBIdentityProvider.Location = New System.Drawing.Point(8, 175)
        Me.lblDBIdentityProvider.Name = "lblDBIdentityProvider"
        Me.lblDBIdentityProvider.Size = New System.Drawing.Size(145, 16)
        Me.lblDBIdentityProvider.TabIndex = 45
        Me.lblDBIdentityProvider.Text = "Database IdentityProvider:"
        '
        'lblDBPassword
        '
        Me.lblDBPassword.AutoSize = True
        Me.lblDBPassword.Location = New System.Drawing.Point(8, 228)
        Me.lblDBPassword.Name = "lblDBPassword"
        Me.lblDBPassword.Size = New System.Drawing.Size(110, 13)
        Me.lblDBPassword.TabIndex = 44
        Me.lblDBPassword.Text = "Database Password:"
        '
        'lblDBUsername
        '
        Me.lblDBUsername.AutoSize = True
        Me.lblDBUsername.Location = New System.Drawing.Point(8, 202)
        Me.lblDBUsername.Name = "lblDBUsername"
        Me.lblDBUsername.Size = New System.Drawing.Size(112, 13)
        Me.lblDBUsername.TabIndex = 43
        Me.lblDBUsername.Text = "Database Username:"
        '
        'lblDBShort
        '
        Me.lblDBShort.Location = New System.Drawing.Point(8, 16)
        Me.lblDBShort.Name = "lblDBShort"
        Me.lblDBShort.Size = New System.Drawing.Size(145, 16)
        Me.lblDBShort.TabIndex = 42
        Me.lblDBShort.Text = "Database Name:"
        '
        'lblDBFormat
        '
        Me.lblDBFormat.Location = New System.Drawing.Point(8, 123)
        Me.lblDBFormat.Name = "lblDBFormat"
        Me.lblDBFormat.Size = New System.Drawing.Size(145, 16)
        Me.lblDBFormat.TabIndex = 41
        Me.lblDBFormat.Text = "Database Format:"
        '
        'bFindDB
        '
        Me.bFindDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindDB.Location = New System.Drawing.Point(700, 66)
        Me.bFindDB.Name = "bFindDB"
        Me.bFindDB.Size = New System.Drawing.Size(23, 20)
        Me.bFindDB.TabIndex = 32
        Me.bFindDB.Text = "..."
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(8, 68)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(145, 16)
        Me.lblDB.TabIndex = 35
        Me.lblDB.Text = "Database Connect:"
        '
        'lblDBType
        '
        Me.lblDBType.Location = New System.Drawing.Point(8, 41)
        Me.lblDBType.Name = "lblDBType"
        Me.lblDBType.Size = New System.Drawing.Size(145, 16)
        Me.lblDBType.TabIndex = 34
        Me.lblDBType.Text = "Database Type:"
        '
        'bOpen
        '
        Me.bOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bOpen.Location = New System.Drawing.Point(565, 280)
        Me.bOpen.Name = "bOpen"
        Me.bOpen.Size = New System.Drawing.Size(60, 24)
        Me.bOpen.TabIndex = 497
        Me.bOpen.Text = "Open"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(631, 280)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(60, 24)
        Me.bExit.TabIndex = 496
        Me.bExit.Text = "Exit"
        '
        'bUpdate
        '
        Me.bUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdate.Location = New System.Drawing.Point(235, 280)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(60, 24)
        Me.bUpdate.TabIndex = 499
        Me.bUpdate.Text = "Update"
        '
        'bDelete
        '
        Me.bDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDelete.Location = New System.Drawing.Point(301, 280)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(60, 24)
        Me.bDelete.TabIndex = 498
        Me.bDelete.Text = "Delete"
        '
        'bNew
        '
        Me.bNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bNew.Location = New System.Drawing.Point(169, 280)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(60, 24)
        Me.bNew.TabIndex = 500
        Me.bNew.Text = "New"
        '
        'DBType
        '
        Me.DBType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBType.AutoCompleteDisplayMember = Nothing
        Me.DBType.AutoCompleteValueMember = Nothing
        Me.DBType.DropDownAnimationEnabled = True
        Me.DBType.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBType.Location = New System.Drawing.Point(168, 40)
        Me.DBType.Name = "DBType"
        Me.DBType.RootElement.UseDefaultDisabledPaint = True
        Me.DBType.Size = New System.Drawing.Size(526, 20)
        Me.DBType.TabIndex = 533
        '
        'DBFormatList
        '
        Me.DBFormatList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBFormatList.AutoCompleteDisplayMember = Nothing
        Me.DBFormatList.AutoCompleteValueMember = Nothing
        Me.DBFormatList.DropDownAnimationEnabled = True
        Me.DBFormatList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBFormatList.Location = New System.Drawing.Point(168, 122)
        Me.DBFormatList.Name = "DBFormatList"
        Me.DBFormatList.RootElement.UseDefaultDisabledPaint = True
        Me.DBFormatList.Size = New System.Drawing.Size(526, 20)
        Me.DBFormatList.TabIndex = 534
        '
        'DBIdentityProvider
        '
        Me.DBIdentityProvider.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBIdentityProvider.AutoCompleteDisplayMember = Nothing
        Me.DBIdentityProvider.AutoCompleteValueMember = Nothing
        Me.DBIdentityProvider.DropDownAnimationEnabled = True
        Me.DBIdentityProvider.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBIdentityProvider.Location = New System.Drawing.Point(168, 174)
        Me.DBIdentityProvider.Name = "DBIdentityProvider"
        Me.DBIdentityProvider.RootElement.UseDefaultDisabledPaint = True
        Me.DBIdentityProvider.Size = New System.Drawing.Size(526, 20)
        Me.DBIdentityProvider.TabIndex = 535
        '
        'bOpenNative
        '
        Me.bOpenNative.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bOpenNative.Location = New System.Drawing.Point(499, 280)
        Me.bOpenNative.Name = "bOpenNative"
        Me.bOpenNative.Size = New System.Drawing.Size(60, 24)
        Me.bOpenNative.TabIndex = 536
        Me.bOpenNative.Text = "Native"
        '
        'DBShort
        '
        Me.DBShort.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBShort.Location = New System.Drawing.Point(168, 14)
        Me.DBShort.Name = "DBShort"
        Me.DBShort.RootElement.UseDefaultDisabledPaint = True
        Me.DBShort.Size = New System.Drawing.Size(526, 20)
        Me.DBShort.TabIndex = 537
        '
        'DBConnect
        '
        Me.DBConnect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBConnect.Location = New System.Drawing.Point(168, 66)
        Me.DBConnect.Name = "DBConnect"
        Me.DBConnect.RootElement.UseDefaultDisabledPaint = True
        Me.DBConnect.Size = New System.Drawing.Size(526, 20)
        Me.DBConnect.TabIndex = 538
        '
        'DBUsername
        '
        Me.DBUsername.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBUsername.Location = New System.Drawing.Point(168, 200)
        Me.DBUsername.Name = "DBUsername"
        Me.DBUsername.RootElement.UseDefaultDisabledPaint = True
        Me.DBUsername.Size = New System.Drawing.Size(526, 20)
        Me.DBUsername.TabIndex = 539
        '
        'DBPassword
        '
        Me.DBPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBPassword.Location = New System.Drawing.Point(168, 226)
        Me.DBPassword.Name = "DBPassword"
        Me.DBPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.DBPassword.RootElement.UseDefaultDisabledPaint = True
        Me.DBPassword.Size = New System.Drawing.Size(526, 20)
        Me.DBPassword.TabIndex = 540
        '
        'DisplayPassword
        '
        Me.DisplayPassword.Location = New System.Drawing.Point(168, 252)
        Me.DisplayPassword.Name = "DisplayPassword"
        Me.DisplayPassword.Size = New System.Drawing.Size(15, 15)
        Me.DisplayPassword.TabIndex = 544
        '
        'lblDisplayPassword
        '
        Me.lblDisplayPassword.AutoSize = True
        Me.lblDisplayPassword.Location = New System.Drawing.Point(8, 254)
        Me.lblDisplayPassword.Name = "lblDisplayPassword"
        Me.lblDisplayPassword.Size = New System.Drawing.Size(101, 13)
        Me.lblDisplayPassword.TabIndex = 545
        Me.lblDisplayPassword.Text = "Display Password?"
        '
        'lblDBExclusively
        '
        Me.lblDBExclusively.AutoSize = True
        Me.lblDBExclusively.Location = New System.Drawing.Point(8, 92)
        Me.lblDBExclusively.Name = "lblDBExclusively"
        Me.lblDBExclusively.Size = New System.Drawing.Size(97, 13)
        Me.lblDBExclusively.TabIndex = 547
        Me.lblDBExclusively.Text = "Open Exclusively?"
        '
        'DBExclusively
        '
        Me.DBExclusively.Location = New System.Drawing.Point(168, 92)
        Me.DBExclusively.Name = "DBExclusively"
        Me.DBExclusively.Size = New System.Drawing.Size(15, 15)
        Me.DBExclusively.TabIndex = 546
        '
        'bMail
        '
        Me.bMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bMail.Location = New System.Drawing.Point(433, 280)
        Me.bMail.Name = "bMail"
        Me.bMail.Size = New System.Drawing.Size(60, 24)
        Me.bMail.TabIndex = 548
        Me.bMail.Text = "Mail"
        '
        'DBPageList
        '
        Me.DBPageList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBPageList.AutoCompleteDisplayMember = Nothing
        Me.DBPageList.AutoCompleteValueMember = Nothing
        Me.DBPageList.DropDownAnimationEnabled = True
        Me.DBPageList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBPageList.Location = New System.Drawing.Point(168, 148)
        Me.DBPageList.Name = "DBPageList"
        Me.DBPageList.RootElement.UseDefaultDisabledPaint = True
        Me.DBPageList.Size = New System.Drawing.Size(526, 20)
        Me.DBPageList.TabIndex = 550
        '
        'lblDBPage
        '
        Me.lblDBPage.Location = New System.Drawing.Point(8, 149)
        Me.lblDBPage.Name = "lblDBPage"
        Me.lblDBPage.Size = New System.Drawing.Size(145, 16)
        Me.lblDBPage.TabIndex = 549
        Me.lblDBPage.Text = "Database Page:"
        '
        'bTestLogin
        '
        Me.bTestLogin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bTestLogin.Location = New System.Drawing.Point(367, 280)
        Me.bTestLogin.Name = "bTestLogin"
        Me.bTestLogin.Size = New System.Drawing.Size(60, 24)
        Me.bTestLogin.TabIndex = 551
        Me.bTestLogin.Text = "Test"
        '
        'FormDBLink
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(733, 336)
        Me.Controls.Add(Me.bTestLogin)
        Me.Controls.Add(Me.DBPageList)
        Me.Controls.Add(Me.lblDBPage)
        Me.Controls.Add(Me.bMail)
        Me.Controls.Add(Me.lblDBExclusively)
        Me.Controls.Add(Me.DBExclusively)
        Me.Controls.Add(Me.lblDisplayPassword)
        Me.Controls.Add(Me.DisplayPassword)
        Me.Controls.Add(Me.DBPassword)
        Me.Controls.Add(Me.DBUsername)
        Me.Controls.Add(Me.DBConnect)
        Me.Controls.Add(Me.DBShort)
        Me.Controls.Add(Me.bOpenNative)
        Me.Controls.Add(Me.DBIdentityProvider)
        Me.Controls.Add(Me.DBFormatList)
        Me.Controls.Add(Me.DBType)
        Me.Controls.Add(Me.bNew)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.bOpen)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.lblDBIdentityProvider)
        Me.Controls.Add(Me.lblDBPassword)
        Me.Controls.Add(Me.lblDBUsername)
        Me.Controls.Add(Me.lblDBShort)
        Me.Controls.Add(Me.lblDBFormat)
        Me.Controls.Add(Me.bFindDB)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.lblDBType)
        Me.Name = "FormDBLink"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Database Link Editor"
        CType(Me.bOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBFormatList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBIdentityProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bOpenNative, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBShort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBConnect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBUsername, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DisplayPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBExclusively, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bMail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBPageList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bTestLogin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDBIdentityProvider As System.Windows.Forms.Label
    Friend WithEvents lblDBPassword As System.Windows.Forms.Label
    Friend WithEvents lblDBUsername As System.Windows.Forms.Label
    Friend WithEvents lblDBShort As System.Windows.Forms.Label
    Friend WithEvents lblDBFormat As System.Windows.Forms.Label
    Friend WithEvents bFindDB As System.Windows.Forms.Button
    Friend WithEvents lblDB As System.Windows.Forms.Label
    Friend WithEvents lblDBType As System.Windows.Forms.Label
    Friend WithEvents bOpen As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents bNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents DBType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBFormatList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBIdentityProvider As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bOpenNative As Telerik.WinControls.UI.RadButton
    Friend WithEvents DBShort As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DBConnect As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DBUsername As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DBPassword As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DisplayPassword As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblDisplayPassword As System.Windows.Forms.Label
    Friend WithEvents lblDBExclusively As System.Windows.Forms.Label
    Friend WithEvents DBExclusively As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents bMail As Telerik.WinControls.UI.RadButton
    Friend WithEvents DBPageList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDBPage As System.Windows.Forms.Label
    Friend WithEvents bTestLogin As Telerik.WinControls.UI.RadButton
End Class
