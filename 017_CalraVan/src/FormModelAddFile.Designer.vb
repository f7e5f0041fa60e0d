<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormModelAddFile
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
        Me.Filename = New Telerik.WinControls.UI.RadTextBox()
        Me.LblModel = New Telerik.WinControls.UI.RadLabel()
        Me.ModelList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bFilename = New Telerik.WinControls.UI.RadButton()
        Me.bAttach = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblDB = New Telerik.WinControls.UI.RadLabel()
        Me.LblFilename = New Telerik.WinControls.UI.RadLabel()
        CType(Me.Filename, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ModelList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bFilename, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bAttach, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFilename, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Filename
        '
        Me.Filename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Filename.Location = New System.Drawing.Point(132, 90)
        Me.Filename.Name = "Filename"
        '
        '
        '
        Me.Filename.RootElement.UseDefaultDisabledPaint = True
        Me.Filename.Size = New System.Drawing.Size(318, 20)
        Me.Filename.TabIndex = 594
        '
        'LblModel
        '
        Me.LblModel.Location = New System.Drawing.Point(12, 64)
        Me.LblModel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblModel.Name = "LblModel"
        Me.LblModel.Size = New System.Drawing.Size(41, 18)
        Me.LblModel.TabIndex = 577
        Me.LblModel.Text = "Model:"
        '
        'ModelList
        '
        Me.ModelList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ModelList.AutoCompleteDisplayMember = Nothing
        Me.ModelList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ModelList.AutoCompleteValueMember = Nothing
        Me.ModelList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ModelList.Location = New System.Drawing.Point(132, 64)
        Me.ModelList.Name = "ModelList"
        '
        '
        '
        Me.ModelList.RootElement.UseDefaultDisabledPaint = True
        Me.ModelList.Size = New System.Drawing.Size(318, 20)
        Me.ModelList.TabIndex = 576
        '
        'LblProject
        '
        Me.LblProject.Location = New System.Drawing.Point(12, 38)
        Me.LblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblProject.Name = "LblProject"
        Me.LblProject.Size = New System.Drawing.Size(43, 18)
        Me.LblProject.TabIndex = 575
        Me.LblProject.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ProjectList.Location = New System.Drawing.Point(132, 38)
        Me.ProjectList.Name = "ProjectList"
        '
        '
        '
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(318, 20)
        Me.ProjectList.TabIndex = 574
        '
        'bFilename
        '
        Me.bFilename.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFilename.Location = New System.Drawing.Point(456, 90)
        Me.bFilename.Name = "bFilename"
        Me.bFilename.Size = New System.Drawing.Size(20, 20)
        Me.bFilename.TabIndex = 595
        Me.bFilename.Text = ". ."
        '
        'bAttach
        '
        Me.bAttach.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bAttach.Location = New System.Drawing.Point(332, 116)
        Me.bAttach.Name = "bAttach"
        Me.bAttach.Size = New System.Drawing.Size(56, 24)
        Me.bAttach.TabIndex = 628
        Me.bAttach.Text = "Attach"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(394, 116)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(56, 24)
        Me.bExit.TabIndex = 629
        Me.bExit.Text = "Exit"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.DBList.Location = New System.Drawing.Point(132, 12)
        Me.DBList.Name = "DBList"
        '
        '
        '
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(318, 20)
        Me.DBList.TabIndex = 662
        '
        'LblDB
        '
        Me.LblDB.Location = New System.Drawing.Point(12, 12)
        Me.LblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDB.Name = "LblDB"
        Me.LblDB.Size = New System.Drawing.Size(55, 18)
        Me.LblDB.TabIndex = 661
        Me.LblDB.Text = "Database:"
        '
        'LblFilename
        '
        Me.LblFilename.Location = New System.Drawing.Point(12, 91)
        Me.LblFilename.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblFilename.Name = "LblFilename"
        Me.LblFilename.Size = New System.Drawing.Size(37, 18)
        Me.LblFilename.TabIndex = 663
        Me.LblFilename.Text = "File(s):"
        '
        'FormModelAddFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 166)
        Me.Controls.Add(Me.LblFilename)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.LblDB)
        Me.Controls.Add(Me.bAttach)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.bFilename)
        Me.Controls.Add(Me.Filename)
        Me.Controls.Add(Me.LblModel)
        Me.Controls.Add(Me.ModelList)
        Me.Controls.Add(Me.LblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Name = "FormModelAddFile"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormModelAddFile"
        CType(Me.Filename, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ModelList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bFilename, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bAttach, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFilename, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Filename As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblModel As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ModelList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblProject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bFilename As Telerik.WinControls.UI.RadButton
    Friend WithEvents bAttach As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblFilename As Telerik.WinControls.UI.RadLabel
End Class
