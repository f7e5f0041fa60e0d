<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMetaDB
    Inherits Telerik.WinControls.UI.RadForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblDBFormat = New System.Windows.Forms.Label()
        Me.bFindDB = New System.Windows.Forms.Button()
        Me.LblDBConnect = New System.Windows.Forms.Label()
        Me.LblDBType = New System.Windows.Forms.Label()
        Me.DBConnect = New System.Windows.Forms.MaskedTextBox()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.bExecute = New Telerik.WinControls.UI.RadButton()
        Me.DBType = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBFormatList = New Telerik.WinControls.UI.RadDropDownList()
        Me.TaskList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblTaskList = New System.Windows.Forms.Label()
        Me.Profile = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblProfile = New System.Windows.Forms.Label()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExecute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBFormatList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaskList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Profile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblDBFormat
        '
        Me.LblDBFormat.Location = New System.Drawing.Point(8, 42)
        Me.LblDBFormat.Name = "LblDBFormat"
        Me.LblDBFormat.Size = New System.Drawing.Size(115, 16)
        Me.LblDBFormat.TabIndex = 41
        Me.LblDBFormat.Text = "Database Format:"
        '
        'bFindDB
        '
        Me.bFindDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindDB.Location = New System.Drawing.Point(429, 90)
        Me.bFindDB.Name = "bFindDB"
        Me.bFindDB.Size = New System.Drawing.Size(23, 20)
        Me.bFindDB.TabIndex = 32
        Me.bFindDB.Text = "..."
        '
        'LblDBConnect
        '
        Me.LblDBConnect.Location = New System.Drawing.Point(8, 93)
        Me.LblDBConnect.Name = "LblDBConnect"
        Me.LblDBConnect.Size = New System.Drawing.Size(115, 16)
        Me.LblDBConnect.TabIndex = 35
        Me.LblDBConnect.Text = "Database Connect:"
        '
        'LblDBType
        '
        Me.LblDBType.Location = New System.Drawing.Point(8, 69)
        Me.LblDBType.Name = "LblDBType"
        Me.LblDBType.Size = New System.Drawing.Size(115, 16)
        Me.LblDBType.TabIndex = 34
        Me.LblDBType.Text = "Database Type:"
        '
        'DBConnect
        '
        Me.DBConnect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBConnect.Location = New System.Drawing.Point(129, 90)
        Me.DBConnect.Name = "DBConnect"
        Me.DBConnect.Size = New System.Drawing.Size(294, 20)
        Me.DBConnect.TabIndex = 273
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(354, 147)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 494
        Me.bExit.Text = "Exit"
        '
        'bExecute
        '
        Me.bExecute.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExecute.Location = New System.Drawing.Point(279, 147)
        Me.bExecute.Name = "bExecute"
        Me.bExecute.Size = New System.Drawing.Size(69, 24)
        Me.bExecute.TabIndex = 496
        Me.bExecute.Text = "Execute"
        '
        'DBType
        '
        Me.DBType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBType.AutoCompleteDisplayMember = Nothing
        Me.DBType.AutoCompleteValueMember = Nothing
        Me.DBType.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBType.Location = New System.Drawing.Point(129, 64)
        Me.DBType.Name = "DBType"
        Me.DBType.RootElement.UseDefaultDisabledPaint = True
        Me.DBType.Size = New System.Drawing.Size(294, 20)
        Me.DBType.TabIndex = 501
        '
        'DBFormatList
        '
        Me.DBFormatList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBFormatList.AutoCompleteDisplayMember = Nothing
        Me.DBFormatList.AutoCompleteValueMember = Nothing
        Me.DBFormatList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBFormatList.Location = New System.Drawing.Point(129, 38)
        Me.DBFormatList.Name = "DBFormatList"
        Me.DBFormatList.RootElement.UseDefaultDisabledPaint = True
        Me.DBFormatList.Size = New System.Drawing.Size(294, 20)
        Me.DBFormatList.TabIndex = 500
        '
        'TaskList
        '
        Me.TaskList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TaskList.AutoCompleteDisplayMember = Nothing
        Me.TaskList.AutoCompleteValueMember = Nothing
        Me.TaskList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.TaskList.Location = New System.Drawing.Point(129, 12)
        Me.TaskList.Name = "TaskList"
        Me.TaskList.RootElement.UseDefaultDisabledPaint = True
        Me.TaskList.Size = New System.Drawing.Size(294, 20)
        Me.TaskList.TabIndex = 505
        '
        'LblTaskList
        '
        Me.LblTaskList.Location = New System.Drawing.Point(8, 16)
        Me.LblTaskList.Name = "LblTaskList"
        Me.LblTaskList.Size = New System.Drawing.Size(115, 16)
        Me.LblTaskList.TabIndex = 504
        Me.LblTaskList.Text = "Task:"
        '
        'Profile
        '
        Me.Profile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Profile.AutoCompleteDisplayMember = Nothing
        Me.Profile.AutoCompleteValueMember = Nothing
        Me.Profile.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.Profile.Location = New System.Drawing.Point(129, 117)
        Me.Profile.Name = "Profile"
        Me.Profile.RootElement.UseDefaultDisabledPaint = True
        Me.Profile.Size = New System.Drawing.Size(294, 20)
        Me.Profile.TabIndex = 507
        '
        'LblProfile
        '
        Me.LblProfile.Location = New System.Drawing.Point(8, 121)
        Me.LblProfile.Name = "LblProfile"
        Me.LblProfile.Size = New System.Drawing.Size(115, 16)
        Me.LblProfile.TabIndex = 506
        Me.LblProfile.Text = "Profile:"
        '
        'FormMetaDB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(462, 195)
        Me.Controls.Add(Me.Profile)
        Me.Controls.Add(Me.LblProfile)
        Me.Controls.Add(Me.TaskList)
        Me.Controls.Add(Me.LblTaskList)
        Me.Controls.Add(Me.DBType)
        Me.Controls.Add(Me.DBFormatList)
        Me.Controls.Add(Me.bExecute)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.DBConnect)
        Me.Controls.Add(Me.LblDBFormat)
        Me.Controls.Add(Me.bFindDB)
        Me.Controls.Add(Me.LblDBConnect)
        Me.Controls.Add(Me.LblDBType)
        Me.Name = "FormMetaDB"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Meta Database Manager"
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExecute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBFormatList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaskList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Profile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblDBFormat As Label
    Friend WithEvents bFindDB As Button
    Friend WithEvents LblDBConnect As Label
    Friend WithEvents LblDBType As Label
    Public WithEvents DBConnect As MaskedTextBox
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExecute As Telerik.WinControls.UI.RadButton
    Friend WithEvents DBType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBFormatList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents TaskList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblTaskList As Label
    Friend WithEvents Profile As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblProfile As Label
End Class
