<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMBuilderLoad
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
        Me.bGetFiles = New Telerik.WinControls.UI.RadButton()
        Me.ImportFile = New Telerik.WinControls.UI.RadTextBox()
        Me.FileType = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblImportFile = New System.Windows.Forms.Label()
        Me.lblFileType = New System.Windows.Forms.Label()
        Me.MBlockList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblMBlockList = New System.Windows.Forms.Label()
        Me.MFeatureList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblMFeatureList = New System.Windows.Forms.Label()
        Me.bAdd = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.AddToCategories = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblAddToCategories = New System.Windows.Forms.Label()
        CType(Me.bGetFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MBlockList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MFeatureList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddToCategories, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bGetFiles
        '
        Me.bGetFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bGetFiles.Location = New System.Drawing.Point(423, 12)
        Me.bGetFiles.Name = "bGetFiles"
        Me.bGetFiles.Size = New System.Drawing.Size(20, 20)
        Me.bGetFiles.TabIndex = 497
        Me.bGetFiles.Text = ". ."
        '
        'ImportFile
        '
        Me.ImportFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImportFile.Location = New System.Drawing.Point(170, 12)
        Me.ImportFile.Name = "ImportFile"
        '
        '
        '
        Me.ImportFile.RootElement.UseDefaultDisabledPaint = True
        Me.ImportFile.Size = New System.Drawing.Size(247, 20)
        Me.ImportFile.TabIndex = 496
        '
        'FileType
        '
        Me.FileType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FileType.AutoCompleteDisplayMember = Nothing
        Me.FileType.AutoCompleteValueMember = Nothing
        Me.FileType.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.FileType.Location = New System.Drawing.Point(170, 38)
        Me.FileType.Name = "FileType"
        '
        '
        '
        Me.FileType.RootElement.UseDefaultDisabledPaint = True
        Me.FileType.Size = New System.Drawing.Size(273, 20)
        Me.FileType.TabIndex = 495
        '
        'lblImportFile
        '
        Me.lblImportFile.Location = New System.Drawing.Point(12, 14)
        Me.lblImportFile.Name = "lblImportFile"
        Me.lblImportFile.Size = New System.Drawing.Size(100, 16)
        Me.lblImportFile.TabIndex = 494
        Me.lblImportFile.Text = "Import File(s):"
        '
        'lblFileType
        '
        Me.lblFileType.AutoSize = True
        Me.lblFileType.Location = New System.Drawing.Point(12, 39)
        Me.lblFileType.Name = "lblFileType"
        Me.lblFileType.Size = New System.Drawing.Size(54, 13)
        Me.lblFileType.TabIndex = 493
        Me.lblFileType.Text = "File Type:"
        '
        'MBlockList
        '
        Me.MBlockList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MBlockList.AutoCompleteDisplayMember = Nothing
        Me.MBlockList.AutoCompleteValueMember = Nothing
        Me.MBlockList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.MBlockList.Location = New System.Drawing.Point(170, 64)
        Me.MBlockList.Name = "MBlockList"
        '
        '
        '
        Me.MBlockList.RootElement.UseDefaultDisabledPaint = True
        Me.MBlockList.Size = New System.Drawing.Size(273, 20)
        Me.MBlockList.TabIndex = 509
        '
        'lblMBlockList
        '
        Me.lblMBlockList.AutoSize = True
        Me.lblMBlockList.Location = New System.Drawing.Point(12, 65)
        Me.lblMBlockList.Name = "lblMBlockList"
        Me.lblMBlockList.Size = New System.Drawing.Size(38, 13)
        Me.lblMBlockList.TabIndex = 508
        Me.lblMBlockList.Text = "Block:"
        '
        'MFeatureList
        '
        Me.MFeatureList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MFeatureList.AutoCompleteDisplayMember = Nothing
        Me.MFeatureList.AutoCompleteValueMember = Nothing
        Me.MFeatureList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.MFeatureList.Location = New System.Drawing.Point(170, 90)
        Me.MFeatureList.Name = "MFeatureList"
        '
        '
        '
        Me.MFeatureList.RootElement.UseDefaultDisabledPaint = True
        Me.MFeatureList.Size = New System.Drawing.Size(273, 20)
        Me.MFeatureList.TabIndex = 507
        '
        'lblMFeatureList
        '
        Me.lblMFeatureList.AutoSize = True
        Me.lblMFeatureList.Location = New System.Drawing.Point(12, 91)
        Me.lblMFeatureList.Name = "lblMFeatureList"
        Me.lblMFeatureList.Size = New System.Drawing.Size(49, 13)
        Me.lblMFeatureList.TabIndex = 506
        Me.lblMFeatureList.Text = "Feature:"
        '
        'bAdd
        '
        Me.bAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bAdd.Location = New System.Drawing.Point(305, 149)
        Me.bAdd.Name = "bAdd"
        Me.bAdd.Size = New System.Drawing.Size(63, 24)
        Me.bAdd.TabIndex = 510
        Me.bAdd.Text = "Add"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(374, 149)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 511
        Me.bExit.Text = "Exit"
        '
        'AddToCategories
        '
        Me.AddToCategories.Location = New System.Drawing.Point(170, 116)
        Me.AddToCategories.Name = "AddToCategories"
        Me.AddToCategories.Size = New System.Drawing.Size(15, 15)
        Me.AddToCategories.TabIndex = 513
        '
        'lblAddToCategories
        '
        Me.lblAddToCategories.Location = New System.Drawing.Point(12, 116)
        Me.lblAddToCategories.Name = "lblAddToCategories"
        Me.lblAddToCategories.Size = New System.Drawing.Size(152, 21)
        Me.lblAddToCategories.TabIndex = 512
        Me.lblAddToCategories.Text = "Add to Categories?"
        '
        'FormMBuilderLoad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(455, 188)
        Me.Controls.Add(Me.AddToCategories)
        Me.Controls.Add(Me.lblAddToCategories)
        Me.Controls.Add(Me.bAdd)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.MBlockList)
        Me.Controls.Add(Me.lblMBlockList)
        Me.Controls.Add(Me.MFeatureList)
        Me.Controls.Add(Me.lblMFeatureList)
        Me.Controls.Add(Me.bGetFiles)
        Me.Controls.Add(Me.ImportFile)
        Me.Controls.Add(Me.FileType)
        Me.Controls.Add(Me.lblImportFile)
        Me.Controls.Add(Me.lblFileType)
        Me.Name = "FormMBuilderLoad"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormMBuilderLoad"
        CType(Me.bGetFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MBlockList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MFeatureList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddToCategories, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents bGetFiles As Telerik.WinControls.UI.RadButton
    Friend WithEvents ImportFile As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents FileType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblImportFile As Label
    Friend WithEvents lblFileType As Label
    Friend WithEvents MBlockList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblMBlockList As Label
    Friend WithEvents MFeatureList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblMFeatureList As Label
    Friend WithEvents bAdd As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents AddToCategories As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblAddToCategories As Label
End Class
