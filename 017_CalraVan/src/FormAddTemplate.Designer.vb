<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormAddTemplate
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TemplateList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblPointList = New Telerik.WinControls.UI.RadLabel()
        Me.PointList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bAdd = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.LblProjectList = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblDB = New Telerik.WinControls.UI.RadLabel()
        Me.LblTemplateList = New Telerik.WinControls.UI.RadLabel()
        Me.bRefresh = New Telerik.WinControls.UI.RadButton()
        CType(Me.TemplateList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblTemplateList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TemplateList
        '
        Me.TemplateList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TemplateList.AutoCompleteDisplayMember = Nothing
        Me.TemplateList.AutoCompleteValueMember = Nothing
        Me.TemplateList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.TemplateList.Location = New System.Drawing.Point(141, 93)
        Me.TemplateList.Name = "TemplateList"
        Me.TemplateList.RootElement.UseDefaultDisabledPaint = True
        Me.TemplateList.Size = New System.Drawing.Size(300, 20)
        Me.TemplateList.TabIndex = 518
        '
        'LblPointList
        '
        Me.LblPointList.Location = New System.Drawing.Point(9, 67)
        Me.LblPointList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblPointList.Name = "LblPointList"
        Me.LblPointList.Size = New System.Drawing.Size(35, 18)
        Me.LblPointList.TabIndex = 517
        Me.LblPointList.Text = "Point:"
        '
        'PointList
        '
        Me.PointList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointList.AutoCompleteDisplayMember = Nothing
        Me.PointList.AutoCompleteValueMember = Nothing
        Me.PointList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PointList.Location = New System.Drawing.Point(141, 67)
        Me.PointList.Name = "PointList"
        Me.PointList.RootElement.UseDefaultDisabledPaint = True
        Me.PointList.Size = New System.Drawing.Size(300, 20)
        Me.PointList.TabIndex = 512
        '
        'bAdd
        '
        Me.bAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bAdd.Location = New System.Drawing.Point(297, 127)
        Me.bAdd.Name = "bAdd"
        Me.bAdd.Size = New System.Drawing.Size(69, 24)
        Me.bAdd.TabIndex = 513
        Me.bAdd.Text = "Add"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(372, 127)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 514
        Me.bExit.Text = "Exit"
        '
        'LblProjectList
        '
        Me.LblProjectList.Location = New System.Drawing.Point(9, 41)
        Me.LblProjectList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblProjectList.Name = "LblProjectList"
        Me.LblProjectList.Size = New System.Drawing.Size(43, 18)
        Me.LblProjectList.TabIndex = 516
        Me.LblProjectList.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ProjectList.Location = New System.Drawing.Point(141, 41)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(300, 20)
        Me.ProjectList.TabIndex = 511
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBList.Location = New System.Drawing.Point(141, 15)
        Me.DBList.Name = "DBList"
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(300, 20)
        Me.DBList.TabIndex = 510
        '
        'LblDB
        '
        Me.LblDB.Location = New System.Drawing.Point(9, 14)
        Me.LblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDB.Name = "LblDB"
        Me.LblDB.Size = New System.Drawing.Size(55, 18)
        Me.LblDB.TabIndex = 515
        Me.LblDB.Text = "Database:"
        '
        'LblTemplateList
        '
        Me.LblTemplateList.Location = New System.Drawing.Point(9, 93)
        Me.LblTemplateList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblTemplateList.Name = "LblTemplateList"
        Me.LblTemplateList.Size = New System.Drawing.Size(55, 18)
        Me.LblTemplateList.TabIndex = 519
        Me.LblTemplateList.Text = "Template:"
        '
        'bRefresh
        '
        Me.bRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bRefresh.Location = New System.Drawing.Point(141, 127)
        Me.bRefresh.Name = "bRefresh"
        Me.bRefresh.Size = New System.Drawing.Size(69, 24)
        Me.bRefresh.TabIndex = 520
        Me.bRefresh.Text = "Refresh"
        '
        'FormAddTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 165)
        Me.Controls.Add(Me.bRefresh)
        Me.Controls.Add(Me.LblTemplateList)
        Me.Controls.Add(Me.TemplateList)
        Me.Controls.Add(Me.LblPointList)
        Me.Controls.Add(Me.PointList)
        Me.Controls.Add(Me.bAdd)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.LblProjectList)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.LblDB)
        Me.Name = "FormAddTemplate"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormAddTemplate"
        CType(Me.TemplateList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblTemplateList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblPointList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PointList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bAdd As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblProjectList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblTemplateList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bRefresh As Telerik.WinControls.UI.RadButton
    Friend WithEvents TemplateList As Telerik.WinControls.UI.RadDropDownList
End Class
