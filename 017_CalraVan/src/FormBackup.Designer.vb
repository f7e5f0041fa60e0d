<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBackup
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
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Me.lblZipFile = New Telerik.WinControls.UI.RadLabel()
        Me.LblFileList = New Telerik.WinControls.UI.RadLabel()
        Me.bAdd = New Telerik.WinControls.UI.RadButton()
        Me.bCancel = New Telerik.WinControls.UI.RadButton()
        Me.FileList = New Telerik.WinControls.UI.RadGridView()
        Me.bRestore = New Telerik.WinControls.UI.RadButton()
        Me.bFindFiles = New System.Windows.Forms.Button()
        Me.ZipFile = New Telerik.WinControls.UI.RadTextBoxControl()
        Me.bFindZipFile = New System.Windows.Forms.Button()
        CType(Me.lblZipFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFileList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileList.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRestore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZipFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblZipFile
        '
        Me.lblZipFile.Location = New System.Drawing.Point(12, 9)
        Me.lblZipFile.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblZipFile.Name = "lblZipFile"
        Me.lblZipFile.Size = New System.Drawing.Size(45, 18)
        Me.lblZipFile.TabIndex = 554
        Me.lblZipFile.Text = "Zip File:"
        '
        'LblFileList
        '
        Me.LblFileList.Location = New System.Drawing.Point(12, 35)
        Me.LblFileList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblFileList.Name = "LblFileList"
        Me.LblFileList.Size = New System.Drawing.Size(30, 18)
        Me.LblFileList.TabIndex = 558
        Me.LblFileList.Text = "Files:"
        '
        'bAdd
        '
        Me.bAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bAdd.Location = New System.Drawing.Point(430, 379)
        Me.bAdd.Name = "bAdd"
        Me.bAdd.Size = New System.Drawing.Size(69, 24)
        Me.bAdd.TabIndex = 561
        Me.bAdd.Text = "Create"
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.Location = New System.Drawing.Point(505, 379)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(69, 24)
        Me.bCancel.TabIndex = 560
        Me.bCancel.Text = "Cancel"
        '
        'FileList
        '
        Me.FileList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FileList.Location = New System.Drawing.Point(107, 35)
        '
        '
        '
        Me.FileList.MasterTemplate.AllowAddNewRow = False
        Me.FileList.MasterTemplate.AllowColumnChooser = False
        Me.FileList.MasterTemplate.AllowDragToGroup = False
        Me.FileList.MasterTemplate.AllowEditRow = False
        GridViewTextBoxColumn1.HeaderText = "File name"
        GridViewTextBoxColumn1.MinWidth = 150
        GridViewTextBoxColumn1.Name = "Filename"
        GridViewTextBoxColumn1.Width = 150
        GridViewTextBoxColumn2.DataType = GetType(Integer)
        GridViewTextBoxColumn2.HeaderText = "Size"
        GridViewTextBoxColumn2.MinWidth = 100
        GridViewTextBoxColumn2.Name = "Size"
        GridViewTextBoxColumn2.Width = 100
        GridViewTextBoxColumn3.DataType = GetType(Integer)
        GridViewTextBoxColumn3.HeaderText = "Compressed Size"
        GridViewTextBoxColumn3.MinWidth = 120
        GridViewTextBoxColumn3.Name = "Compressed Size"
        GridViewTextBoxColumn3.Width = 120
        Me.FileList.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewTextBoxColumn2, GridViewTextBoxColumn3})
        Me.FileList.MasterTemplate.EnableGrouping = False
        Me.FileList.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.FileList.Name = "FileList"
        Me.FileList.ShowGroupPanel = False
        Me.FileList.Size = New System.Drawing.Size(470, 338)
        Me.FileList.TabIndex = 585
        Me.FileList.Text = "RadGridView1"
        '
        'bRestore
        '
        Me.bRestore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bRestore.Location = New System.Drawing.Point(107, 379)
        Me.bRestore.Name = "bRestore"
        Me.bRestore.Size = New System.Drawing.Size(69, 24)
        Me.bRestore.TabIndex = 586
        Me.bRestore.Text = "Create"
        '
        'bFindFiles
        '
        Me.bFindFiles.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindFiles.Location = New System.Drawing.Point(583, 35)
        Me.bFindFiles.Name = "bFindFiles"
        Me.bFindFiles.Size = New System.Drawing.Size(22, 20)
        Me.bFindFiles.TabIndex = 587
        Me.bFindFiles.Text = ".."
        '
        'ZipFile
        '
        Me.ZipFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZipFile.Location = New System.Drawing.Point(107, 7)
        Me.ZipFile.Name = "ZipFile"
        Me.ZipFile.Size = New System.Drawing.Size(470, 20)
        Me.ZipFile.TabIndex = 588
        '
        'bFindZipFile
        '
        Me.bFindZipFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindZipFile.Location = New System.Drawing.Point(583, 7)
        Me.bFindZipFile.Name = "bFindZipFile"
        Me.bFindZipFile.Size = New System.Drawing.Size(22, 20)
        Me.bFindZipFile.TabIndex = 589
        Me.bFindZipFile.Text = ".."
        '
        'FormBackup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(617, 415)
        Me.Controls.Add(Me.bFindZipFile)
        Me.Controls.Add(Me.ZipFile)
        Me.Controls.Add(Me.bFindFiles)
        Me.Controls.Add(Me.bRestore)
        Me.Controls.Add(Me.FileList)
        Me.Controls.Add(Me.bAdd)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.LblFileList)
        Me.Controls.Add(Me.lblZipFile)
        Me.Name = "FormBackup"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormBackup"
        CType(Me.lblZipFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFileList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileList.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRestore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZipFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblZipFile As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblFileList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bAdd As Telerik.WinControls.UI.RadButton
    Friend WithEvents bCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents FileList As Telerik.WinControls.UI.RadGridView
    Friend WithEvents bRestore As Telerik.WinControls.UI.RadButton
    Friend WithEvents bFindFiles As System.Windows.Forms.Button
    Friend WithEvents ZipFile As Telerik.WinControls.UI.RadTextBoxControl
    Friend WithEvents bFindZipFile As System.Windows.Forms.Button
End Class
