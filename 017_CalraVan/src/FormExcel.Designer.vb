<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormExcel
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
        Me.lblExportVisualSettings = New Telerik.WinControls.UI.RadLabel()
        Me.ExportVisualSettings = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblIncludeHiddenFields = New Telerik.WinControls.UI.RadLabel()
        Me.IncludeHiddenFields = New Telerik.WinControls.UI.RadCheckBox()
        Me.bCreate = New Telerik.WinControls.UI.RadButton()
        Me.bCancel = New Telerik.WinControls.UI.RadButton()
        Me.LblOverwrite = New Telerik.WinControls.UI.RadLabel()
        Me.Overwrite = New Telerik.WinControls.UI.RadCheckBox()
        Me.bGetExcelFile = New Telerik.WinControls.UI.RadButton()
        Me.ExcelFile = New Telerik.WinControls.UI.RadTextBox()
        Me.LblExcelFile = New System.Windows.Forms.Label()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.LblOpenFileAfterExport = New Telerik.WinControls.UI.RadLabel()
        Me.OpenFileAfterExport = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblUseTableFormat = New Telerik.WinControls.UI.RadLabel()
        Me.UseTableFormat = New Telerik.WinControls.UI.RadCheckBox()
        CType(Me.lblExportVisualSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExportVisualSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIncludeHiddenFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IncludeHiddenFields, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCreate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblOverwrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Overwrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bGetExcelFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExcelFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblOpenFileAfterExport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OpenFileAfterExport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblUseTableFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UseTableFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblExportVisualSettings
        '
        Me.lblExportVisualSettings.Location = New System.Drawing.Point(15, 75)
        Me.lblExportVisualSettings.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblExportVisualSettings.Name = "lblExportVisualSettings"
        Me.lblExportVisualSettings.Size = New System.Drawing.Size(127, 18)
        Me.lblExportVisualSettings.TabIndex = 555
        Me.lblExportVisualSettings.Text = "- Export Visual Settings?"
        '
        'ExportVisualSettings
        '
        Me.ExportVisualSettings.Location = New System.Drawing.Point(166, 77)
        Me.ExportVisualSettings.Name = "ExportVisualSettings"
        Me.ExportVisualSettings.Size = New System.Drawing.Size(15, 15)
        Me.ExportVisualSettings.TabIndex = 554
        '
        'lblIncludeHiddenFields
        '
        Me.lblIncludeHiddenFields.Location = New System.Drawing.Point(15, 54)
        Me.lblIncludeHiddenFields.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIncludeHiddenFields.Name = "lblIncludeHiddenFields"
        Me.lblIncludeHiddenFields.Size = New System.Drawing.Size(126, 18)
        Me.lblIncludeHiddenFields.TabIndex = 553
        Me.lblIncludeHiddenFields.Text = "- Include Hidden Fields?"
        '
        'IncludeHiddenFields
        '
        Me.IncludeHiddenFields.Location = New System.Drawing.Point(166, 56)
        Me.IncludeHiddenFields.Name = "IncludeHiddenFields"
        Me.IncludeHiddenFields.Size = New System.Drawing.Size(15, 15)
        Me.IncludeHiddenFields.TabIndex = 552
        '
        'bCreate
        '
        Me.bCreate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCreate.Location = New System.Drawing.Point(308, 110)
        Me.bCreate.Name = "bCreate"
        Me.bCreate.Size = New System.Drawing.Size(69, 24)
        Me.bCreate.TabIndex = 549
        Me.bCreate.Text = "Create"
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.Location = New System.Drawing.Point(383, 110)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(69, 24)
        Me.bCancel.TabIndex = 548
        Me.bCancel.Text = "Cancel"
        '
        'LblOverwrite
        '
        Me.LblOverwrite.Location = New System.Drawing.Point(15, 96)
        Me.LblOverwrite.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblOverwrite.Name = "LblOverwrite"
        Me.LblOverwrite.Size = New System.Drawing.Size(67, 18)
        Me.LblOverwrite.TabIndex = 557
        Me.LblOverwrite.Text = "- Overwrite?"
        '
        'Overwrite
        '
        Me.Overwrite.Location = New System.Drawing.Point(166, 98)
        Me.Overwrite.Name = "Overwrite"
        Me.Overwrite.Size = New System.Drawing.Size(15, 15)
        Me.Overwrite.TabIndex = 556
        '
        'bGetExcelFile
        '
        Me.bGetExcelFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bGetExcelFile.Location = New System.Drawing.Point(460, 9)
        Me.bGetExcelFile.Name = "bGetExcelFile"
        Me.bGetExcelFile.Size = New System.Drawing.Size(20, 20)
        Me.bGetExcelFile.TabIndex = 560
        Me.bGetExcelFile.Text = ". ."
        '
        'ExcelFile
        '
        Me.ExcelFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExcelFile.Location = New System.Drawing.Point(166, 9)
        Me.ExcelFile.Name = "ExcelFile"
        Me.ExcelFile.RootElement.UseDefaultDisabledPaint = True
        Me.ExcelFile.Size = New System.Drawing.Size(288, 20)
        Me.ExcelFile.TabIndex = 559
        '
        'LblExcelFile
        '
        Me.LblExcelFile.Location = New System.Drawing.Point(12, 9)
        Me.LblExcelFile.Name = "LblExcelFile"
        Me.LblExcelFile.Size = New System.Drawing.Size(100, 16)
        Me.LblExcelFile.TabIndex = 558
        Me.LblExcelFile.Text = "Excel File:"
        '
        'LblOpenFileAfterExport
        '
        Me.LblOpenFileAfterExport.Location = New System.Drawing.Point(15, 117)
        Me.LblOpenFileAfterExport.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblOpenFileAfterExport.Name = "LblOpenFileAfterExport"
        Me.LblOpenFileAfterExport.Size = New System.Drawing.Size(129, 18)
        Me.LblOpenFileAfterExport.TabIndex = 562
        Me.LblOpenFileAfterExport.Text = "- Open File After Export?"
        '
        'OpenFileAfterExport
        '
        Me.OpenFileAfterExport.Location = New System.Drawing.Point(166, 119)
        Me.OpenFileAfterExport.Name = "OpenFileAfterExport"
        Me.OpenFileAfterExport.Size = New System.Drawing.Size(15, 15)
        Me.OpenFileAfterExport.TabIndex = 561
        '
        'LblUseTableFormat
        '
        Me.LblUseTableFormat.Location = New System.Drawing.Point(15, 33)
        Me.LblUseTableFormat.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblUseTableFormat.Name = "LblUseTableFormat"
        Me.LblUseTableFormat.Size = New System.Drawing.Size(106, 18)
        Me.LblUseTableFormat.TabIndex = 564
        Me.LblUseTableFormat.Text = "- Use Table Format?"
        '
        'UseTableFormat
        '
        Me.UseTableFormat.Location = New System.Drawing.Point(166, 35)
        Me.UseTableFormat.Name = "UseTableFormat"
        Me.UseTableFormat.Size = New System.Drawing.Size(15, 15)
        Me.UseTableFormat.TabIndex = 563
        '
        'FormExcel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 150)
        Me.Controls.Add(Me.LblUseTableFormat)
        Me.Controls.Add(Me.UseTableFormat)
        Me.Controls.Add(Me.LblOpenFileAfterExport)
        Me.Controls.Add(Me.OpenFileAfterExport)
        Me.Controls.Add(Me.bGetExcelFile)
        Me.Controls.Add(Me.ExcelFile)
        Me.Controls.Add(Me.LblExcelFile)
        Me.Controls.Add(Me.LblOverwrite)
        Me.Controls.Add(Me.Overwrite)
        Me.Controls.Add(Me.lblExportVisualSettings)
        Me.Controls.Add(Me.ExportVisualSettings)
        Me.Controls.Add(Me.lblIncludeHiddenFields)
        Me.Controls.Add(Me.IncludeHiddenFields)
        Me.Controls.Add(Me.bCreate)
        Me.Controls.Add(Me.bCancel)
        Me.Name = "FormExcel"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Excel Export"
        CType(Me.lblExportVisualSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExportVisualSettings, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIncludeHiddenFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IncludeHiddenFields, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCreate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblOverwrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Overwrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bGetExcelFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExcelFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblOpenFileAfterExport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OpenFileAfterExport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblUseTableFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UseTableFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblExportVisualSettings As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ExportVisualSettings As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblIncludeHiddenFields As Telerik.WinControls.UI.RadLabel
    Friend WithEvents IncludeHiddenFields As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents bCreate As Telerik.WinControls.UI.RadButton
    Friend WithEvents bCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblOverwrite As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Overwrite As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents bGetExcelFile As Telerik.WinControls.UI.RadButton
    Friend WithEvents ExcelFile As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblExcelFile As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents LblOpenFileAfterExport As Telerik.WinControls.UI.RadLabel
    Friend WithEvents OpenFileAfterExport As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblUseTableFormat As Telerik.WinControls.UI.RadLabel
    Friend WithEvents UseTableFormat As Telerik.WinControls.UI.RadCheckBox
End Class
