<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMoveAnalysisSamples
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMoveAnalysisSamples))
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.LblProjectList = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblPointList = New Telerik.WinControls.UI.RadLabel()
        Me.bMove = New Telerik.WinControls.UI.RadButton()
        Me.AnalysisSampleList = New Telerik.WinControls.UI.RadGridView()
        Me.LblAnalysisSampleList = New Telerik.WinControls.UI.RadLabel()
        Me.PointList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblAnalysisMediaList = New Telerik.WinControls.UI.RadLabel()
        Me.AnalysisMediaList = New Telerik.WinControls.UI.RadDropDownList()
        Me.ToPointList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblToPointList = New Telerik.WinControls.UI.RadLabel()
        Me.LblToProjectList = New Telerik.WinControls.UI.RadLabel()
        Me.ToProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bRefresh = New Telerik.WinControls.UI.RadButton()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bMove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnalysisSampleList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnalysisSampleList.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAnalysisSampleList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAnalysisMediaList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnalysisMediaList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToPointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblToPointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblToProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(467, 332)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 494
        Me.bExit.Text = "Exit"
        '
        'LblProjectList
        '
        Me.LblProjectList.Location = New System.Drawing.Point(12, 12)
        Me.LblProjectList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblProjectList.Name = "LblProjectList"
        Me.LblProjectList.Size = New System.Drawing.Size(63, 18)
        Me.LblProjectList.TabIndex = 517
        Me.LblProjectList.Text = "Project List:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ProjectList.Location = New System.Drawing.Point(133, 12)
        Me.ProjectList.Name = "ProjectList"
        '
        '
        '
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(403, 20)
        Me.ProjectList.TabIndex = 516
        '
        'LblPointList
        '
        Me.LblPointList.Location = New System.Drawing.Point(12, 38)
        Me.LblPointList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblPointList.Name = "LblPointList"
        Me.LblPointList.Size = New System.Drawing.Size(54, 18)
        Me.LblPointList.TabIndex = 535
        Me.LblPointList.Text = "Point List:"
        '
        'bMove
        '
        Me.bMove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bMove.Location = New System.Drawing.Point(392, 332)
        Me.bMove.Name = "bMove"
        Me.bMove.Size = New System.Drawing.Size(69, 24)
        Me.bMove.TabIndex = 571
        Me.bMove.Text = "Move"
        '
        'AnalysisSampleList
        '
        Me.AnalysisSampleList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AnalysisSampleList.Location = New System.Drawing.Point(133, 90)
        '
        'AnalysisSampleList
        '
        Me.AnalysisSampleList.MasterTemplate.AllowAddNewRow = False
        Me.AnalysisSampleList.MasterTemplate.AllowColumnChooser = False
        Me.AnalysisSampleList.MasterTemplate.AllowDeleteRow = False
        Me.AnalysisSampleList.MasterTemplate.AllowEditRow = False
        Me.AnalysisSampleList.MasterTemplate.EnableGrouping = False
        Me.AnalysisSampleList.MasterTemplate.MultiSelect = True
        Me.AnalysisSampleList.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.AnalysisSampleList.Name = "AnalysisSampleList"
        Me.AnalysisSampleList.ShowGroupPanel = False
        Me.AnalysisSampleList.Size = New System.Drawing.Size(403, 160)
        Me.AnalysisSampleList.TabIndex = 585
        Me.AnalysisSampleList.Text = "RadGridView1"
        '
        'LblAnalysisSampleList
        '
        Me.LblAnalysisSampleList.Location = New System.Drawing.Point(12, 90)
        Me.LblAnalysisSampleList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblAnalysisSampleList.Name = "LblAnalysisSampleList"
        Me.LblAnalysisSampleList.Size = New System.Drawing.Size(93, 18)
        Me.LblAnalysisSampleList.TabIndex = 584
        Me.LblAnalysisSampleList.Text = "Analysis Samples:"
        '
        'PointList
        '
        Me.PointList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointList.AutoCompleteDisplayMember = Nothing
        Me.PointList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.PointList.AutoCompleteValueMember = Nothing
        Me.PointList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PointList.Location = New System.Drawing.Point(133, 38)
        Me.PointList.Name = "PointList"
        '
        '
        '
        Me.PointList.RootElement.UseDefaultDisabledPaint = True
        Me.PointList.Size = New System.Drawing.Size(403, 20)
        Me.PointList.TabIndex = 586
        '
        'LblAnalysisMediaList
        '
        Me.LblAnalysisMediaList.Location = New System.Drawing.Point(12, 64)
        Me.LblAnalysisMediaList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblAnalysisMediaList.Name = "LblAnalysisMediaList"
        Me.LblAnalysisMediaList.Size = New System.Drawing.Size(93, 18)
        Me.LblAnalysisMediaList.TabIndex = 588
        Me.LblAnalysisMediaList.Text = "Analysis Medium:"
        '
        'AnalysisMediaList
        '
        Me.AnalysisMediaList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AnalysisMediaList.AutoCompleteDisplayMember = Nothing
        Me.AnalysisMediaList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AnalysisMediaList.AutoCompleteValueMember = Nothing
        Me.AnalysisMediaList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.AnalysisMediaList.Location = New System.Drawing.Point(133, 64)
        Me.AnalysisMediaList.Name = "AnalysisMediaList"
        '
        '
        '
        Me.AnalysisMediaList.RootElement.UseDefaultDisabledPaint = True
        Me.AnalysisMediaList.Size = New System.Drawing.Size(403, 20)
        Me.AnalysisMediaList.TabIndex = 587
        '
        'ToPointList
        '
        Me.ToPointList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToPointList.AutoCompleteDisplayMember = Nothing
        Me.ToPointList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ToPointList.AutoCompleteValueMember = Nothing
        Me.ToPointList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ToPointList.Location = New System.Drawing.Point(133, 294)
        Me.ToPointList.Name = "ToPointList"
        '
        '
        '
        Me.ToPointList.RootElement.UseDefaultDisabledPaint = True
        Me.ToPointList.Size = New System.Drawing.Size(403, 20)
        Me.ToPointList.TabIndex = 592
        '
        'LblToPointList
        '
        Me.LblToPointList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblToPointList.Location = New System.Drawing.Point(12, 294)
        Me.LblToPointList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblToPointList.Name = "LblToPointList"
        Me.LblToPointList.Size = New System.Drawing.Size(54, 18)
        Me.LblToPointList.TabIndex = 591
        Me.LblToPointList.Text = "Point List:"
        '
        'LblToProjectList
        '
        Me.LblToProjectList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblToProjectList.Location = New System.Drawing.Point(12, 268)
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
        Me.ToProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ToProjectList.Location = New System.Drawing.Point(133, 268)
        Me.ToProjectList.Name = "ToProjectList"
        '
        '
        '
        Me.ToProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ToProjectList.Size = New System.Drawing.Size(403, 20)
        Me.ToProjectList.TabIndex = 589
        '
        'bRefresh
        '
        Me.bRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bRefresh.Location = New System.Drawing.Point(133, 332)
        Me.bRefresh.Name = "bRefresh"
        Me.bRefresh.Size = New System.Drawing.Size(69, 24)
        Me.bRefresh.TabIndex = 593
        Me.bRefresh.Text = "Refresh"
        '
        'FormMoveAnalysisSamples
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(548, 370)
        Me.Controls.Add(Me.bRefresh)
        Me.Controls.Add(Me.ToPointList)
        Me.Controls.Add(Me.LblToPointList)
        Me.Controls.Add(Me.LblToProjectList)
        Me.Controls.Add(Me.ToProjectList)
        Me.Controls.Add(Me.LblAnalysisMediaList)
        Me.Controls.Add(Me.AnalysisMediaList)
        Me.Controls.Add(Me.PointList)
        Me.Controls.Add(Me.AnalysisSampleList)
        Me.Controls.Add(Me.LblAnalysisSampleList)
        Me.Controls.Add(Me.bMove)
        Me.Controls.Add(Me.LblPointList)
        Me.Controls.Add(Me.LblProjectList)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.bExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 270)
        Me.Name = "FormMoveAnalysisSamples"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormAddPoint"
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bMove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnalysisSampleList.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnalysisSampleList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAnalysisSampleList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAnalysisMediaList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnalysisMediaList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToPointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblToPointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblToProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblProjectList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblPointList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bMove As Telerik.WinControls.UI.RadButton
    Friend WithEvents AnalysisSampleList As Telerik.WinControls.UI.RadGridView
    Friend WithEvents LblAnalysisSampleList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PointList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblAnalysisMediaList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AnalysisMediaList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ToPointList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblToPointList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblToProjectList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bRefresh As Telerik.WinControls.UI.RadButton
End Class
