<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMovePoints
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
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMovePoints))
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.lblProjectList = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bMove = New Telerik.WinControls.UI.RadButton()
        Me.PointList = New Telerik.WinControls.UI.RadGridView()
        Me.LblPointList = New Telerik.WinControls.UI.RadLabel()
        Me.LblToProjectList = New Telerik.WinControls.UI.RadLabel()
        Me.ToProjectList = New Telerik.WinControls.UI.RadDropDownList()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bMove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointList.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblToProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(467, 339)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 494
        Me.bExit.Text = "Exit"
        '
        'lblProjectList
        '
        Me.lblProjectList.Location = New System.Drawing.Point(12, 12)
        Me.lblProjectList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProjectList.Name = "lblProjectList"
        Me.lblProjectList.Size = New System.Drawing.Size(63, 18)
        Me.lblProjectList.TabIndex = 517
        Me.lblProjectList.Text = "Project List:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ProjectList.Location = New System.Drawing.Point(133, 12)
        Me.ProjectList.Name = "ProjectList"
        '
        '
        '
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(403, 20)
        Me.ProjectList.TabIndex = 516
        '
        'bMove
        '
        Me.bMove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bMove.Location = New System.Drawing.Point(392, 339)
        Me.bMove.Name = "bMove"
        Me.bMove.Size = New System.Drawing.Size(69, 24)
        Me.bMove.TabIndex = 571
        Me.bMove.Text = "Move"
        '
        'PointList
        '
        Me.PointList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointList.Location = New System.Drawing.Point(133, 38)
        '
        'PointList
        '
        Me.PointList.MasterTemplate.AllowAddNewRow = False
        Me.PointList.MasterTemplate.AllowColumnChooser = False
        Me.PointList.MasterTemplate.AllowDeleteRow = False
        Me.PointList.MasterTemplate.AllowEditRow = False
        Me.PointList.MasterTemplate.EnableGrouping = False
        Me.PointList.MasterTemplate.MultiSelect = True
        Me.PointList.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.PointList.Name = "PointList"
        Me.PointList.ShowGroupPanel = False
        Me.PointList.Size = New System.Drawing.Size(403, 256)
        Me.PointList.TabIndex = 585
        '
        'LblPointList
        '
        Me.LblPointList.Location = New System.Drawing.Point(12, 38)
        Me.LblPointList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblPointList.Name = "LblPointList"
        Me.LblPointList.Size = New System.Drawing.Size(54, 18)
        Me.LblPointList.TabIndex = 584
        Me.LblPointList.Text = "Point List:"
        '
        'LblToProjectList
        '
        Me.LblToProjectList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblToProjectList.Location = New System.Drawing.Point(12, 300)
        Me.LblToProjectList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblToProjectList.Name = "LblToProjectList"
        Me.LblToProjectList.Size = New System.Drawing.Size(63, 18)
        Me.LblToProjectList.TabIndex = 590
        Me.LblToProjectList.Text = "Project List:"
        '
        'ToProjectList
        '
        Me.ToProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToProjectList.AutoCompleteDisplayMember = Nothing
        Me.ToProjectList.AutoCompleteValueMember = Nothing
        Me.ToProjectList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ToProjectList.Location = New System.Drawing.Point(133, 300)
        Me.ToProjectList.Name = "ToProjectList"
        '
        '
        '
        Me.ToProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ToProjectList.Size = New System.Drawing.Size(403, 20)
        Me.ToProjectList.TabIndex = 589
        '
        'FormMovePoints
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(548, 377)
        Me.Controls.Add(Me.LblToProjectList)
        Me.Controls.Add(Me.ToProjectList)
        Me.Controls.Add(Me.PointList)
        Me.Controls.Add(Me.LblPointList)
        Me.Controls.Add(Me.bMove)
        Me.Controls.Add(Me.lblProjectList)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.bExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 270)
        Me.Name = "FormMovePoints"
        '
        '
        '
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormAddPoint"
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bMove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointList.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblToProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblProjectList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bMove As Telerik.WinControls.UI.RadButton
    Friend WithEvents PointList As Telerik.WinControls.UI.RadGridView
    Friend WithEvents LblPointList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblToProjectList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToProjectList As Telerik.WinControls.UI.RadDropDownList
End Class
