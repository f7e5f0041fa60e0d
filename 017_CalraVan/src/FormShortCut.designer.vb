<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormShortCut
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
        Me.DBName = New System.Windows.Forms.ComboBox()
        Me.lblDBName = New System.Windows.Forms.Label()
        Me.SQLSelect = New Telerik.WinControls.UI.RadTextBox()
        Me.lblSQLSelect = New System.Windows.Forms.Label()
        Me.Shortcut = New System.Windows.Forms.MaskedTextBox()
        Me.lblShortcut = New System.Windows.Forms.Label()
        Me.lblFormRelationId = New System.Windows.Forms.Label()
        Me.FormRelationId = New System.Windows.Forms.ComboBox()
        Me.bCancel = New Telerik.WinControls.UI.RadButton()
        Me.bOpen = New Telerik.WinControls.UI.RadButton()
        Me.bDelete = New Telerik.WinControls.UI.RadButton()
        Me.bUpdate = New Telerik.WinControls.UI.RadButton()
        Me.bSQLManager = New Telerik.WinControls.UI.RadButton()
        Me.lblStartUp = New Telerik.WinControls.UI.RadLabel()
        Me.StartUp = New Telerik.WinControls.UI.RadCheckBox()
        Me.bSave = New Telerik.WinControls.UI.RadButton()
        Me.bMail = New Telerik.WinControls.UI.RadButton()
        CType(Me.SQLSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSQLManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStartUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StartUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bMail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DBName
        '
        Me.DBName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBName.DropDownWidth = 150
        Me.DBName.FormattingEnabled = True
        Me.DBName.ItemHeight = 13
        Me.DBName.Location = New System.Drawing.Point(117, 6)
        Me.DBName.MaxDropDownItems = 24
        Me.DBName.Name = "DBName"
        Me.DBName.Size = New System.Drawing.Size(575, 21)
        Me.DBName.Sorted = True
        Me.DBName.TabIndex = 3
        '
        'lblDBName
        '
        Me.lblDBName.Location = New System.Drawing.Point(12, 9)
        Me.lblDBName.Name = "lblDBName"
        Me.lblDBName.Size = New System.Drawing.Size(99, 15)
        Me.lblDBName.TabIndex = 56
        Me.lblDBName.Text = "Database Name:"
        '
        'SQLSelect
        '
        Me.SQLSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SQLSelect.AutoSize = False
        Me.SQLSelect.Location = New System.Drawing.Point(117, 86)
        Me.SQLSelect.Multiline = True
        Me.SQLSelect.Name = "SQLSelect"
        Me.SQLSelect.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SQLSelect.Size = New System.Drawing.Size(575, 208)
        Me.SQLSelect.TabIndex = 302
        Me.SQLSelect.TabStop = False
        '
        'lblSQLSelect
        '
        Me.lblSQLSelect.Location = New System.Drawing.Point(12, 88)
        Me.lblSQLSelect.Name = "lblSQLSelect"
        Me.lblSQLSelect.Size = New System.Drawing.Size(91, 23)
        Me.lblSQLSelect.TabIndex = 301
        Me.lblSQLSelect.Text = "SQL Select:"
        '
        'Shortcut
        '
        Me.Shortcut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Shortcut.Location = New System.Drawing.Point(117, 33)
        Me.Shortcut.Name = "Shortcut"
        Me.Shortcut.Size = New System.Drawing.Size(575, 20)
        Me.Shortcut.TabIndex = 305
        '
        'lblShortcut
        '
        Me.lblShortcut.Location = New System.Drawing.Point(12, 33)
        Me.lblShortcut.Name = "lblShortcut"
        Me.lblShortcut.Size = New System.Drawing.Size(99, 20)
        Me.lblShortcut.TabIndex = 304
        Me.lblShortcut.Text = "Shortcut:"
        '
        'lblFormRelationId
        '
        Me.lblFormRelationId.Location = New System.Drawing.Point(12, 62)
        Me.lblFormRelationId.Name = "lblFormRelationId"
        Me.lblFormRelationId.Size = New System.Drawing.Size(96, 18)
        Me.lblFormRelationId.TabIndex = 310
        Me.lblFormRelationId.Text = "Form Relation:"
        '
        'FormRelationId
        '
        Me.FormRelationId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormRelationId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FormRelationId.FormattingEnabled = True
        Me.FormRelationId.ItemHeight = 13
        Me.FormRelationId.Location = New System.Drawing.Point(117, 59)
        Me.FormRelationId.MaxDropDownItems = 24
        Me.FormRelationId.Name = "FormRelationId"
        Me.FormRelationId.Size = New System.Drawing.Size(575, 21)
        Me.FormRelationId.TabIndex = 309
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.Location = New System.Drawing.Point(622, 333)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(70, 24)
        Me.bCancel.TabIndex = 502
        Me.bCancel.Text = "Cancel"
        '
        'bOpen
        '
        Me.bOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bOpen.Location = New System.Drawing.Point(546, 333)
        Me.bOpen.Name = "bOpen"
        Me.bOpen.Size = New System.Drawing.Size(70, 24)
        Me.bOpen.TabIndex = 501
        Me.bOpen.Text = "Open"
        '
        'bDelete
        '
        Me.bDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDelete.Location = New System.Drawing.Point(470, 333)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(70, 24)
        Me.bDelete.TabIndex = 500
        Me.bDelete.Text = "Delete"
        '
        'bUpdate
        '
        Me.bUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdate.Location = New System.Drawing.Point(394, 333)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(70, 24)
        Me.bUpdate.TabIndex = 499
        Me.bUpdate.Text = "Update"
        '
        'bSQLManager
        '
        Me.bSQLManager.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSQLManager.Location = New System.Drawing.Point(698, 86)
        Me.bSQLManager.Name = "bSQLManager"
        Me.bSQLManager.Size = New System.Drawing.Size(20, 20)
        Me.bSQLManager.TabIndex = 503
        Me.bSQLManager.Text = ". ."
        '
        'lblStartUp
        '
        Me.lblStartUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStartUp.Location = New System.Drawing.Point(15, 300)
        Me.lblStartUp.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblStartUp.Name = "lblStartUp"
        Me.lblStartUp.Size = New System.Drawing.Size(87, 18)
        Me.lblStartUp.TabIndex = 543
        Me.lblStartUp.Text = "Display at Start?"
        '
        'StartUp
        '
        Me.StartUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.StartUp.Location = New System.Drawing.Point(117, 300)
        Me.StartUp.Name = "StartUp"
        Me.StartUp.Size = New System.Drawing.Size(15, 15)
        Me.StartUp.TabIndex = 542
        '
        'bSave
        '
        Me.bSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bSave.Location = New System.Drawing.Point(117, 333)
        Me.bSave.Name = "bSave"
        Me.bSave.Size = New System.Drawing.Size(90, 24)
        Me.bSave.TabIndex = 544
        Me.bSave.Text = "Save As File"
        '
        'bMail
        '
        Me.bMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bMail.Location = New System.Drawing.Point(213, 333)
        Me.bMail.Name = "bMail"
        Me.bMail.Size = New System.Drawing.Size(70, 24)
        Me.bMail.TabIndex = 545
        Me.bMail.Text = "Mail"
        '
        'FormShortCut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(737, 369)
        Me.Controls.Add(Me.bMail)
        Me.Controls.Add(Me.bSave)
        Me.Controls.Add(Me.StartUp)
        Me.Controls.Add(Me.lblStartUp)
        Me.Controls.Add(Me.bSQLManager)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bOpen)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.lblFormRelationId)
        Me.Controls.Add(Me.FormRelationId)
        Me.Controls.Add(Me.Shortcut)
        Me.Controls.Add(Me.lblShortcut)
        Me.Controls.Add(Me.SQLSelect)
        Me.Controls.Add(Me.lblSQLSelect)
        Me.Controls.Add(Me.lblDBName)
        Me.Controls.Add(Me.DBName)
        Me.Name = "FormShortCut"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Shortcut"
        CType(Me.SQLSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bOpen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSQLManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStartUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StartUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bMail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DBName As System.Windows.Forms.ComboBox
    Friend WithEvents lblDBName As System.Windows.Forms.Label
    Friend WithEvents SQLSelect As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblSQLSelect As System.Windows.Forms.Label
    Public WithEvents Shortcut As MaskedTextBox
    Friend WithEvents lblShortcut As Label
    Friend WithEvents lblFormRelationId As Label
    Friend WithEvents FormRelationId As ComboBox
    Friend WithEvents bCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents bOpen As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents bSQLManager As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblStartUp As Telerik.WinControls.UI.RadLabel
    Friend WithEvents StartUp As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents bSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents bMail As Telerik.WinControls.UI.RadButton
End Class
