<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAddAnalysis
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
        Dim TableViewDefinition2 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAddAnalysis))
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.lblProjectList = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblPointList = New Telerik.WinControls.UI.RadLabel()
        Me.PointList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bNew = New Telerik.WinControls.UI.RadButton()
        Me.bDelete = New Telerik.WinControls.UI.RadButton()
        Me.lblAnalysisGroupList = New Telerik.WinControls.UI.RadLabel()
        Me.AnalysisGroupList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bAdd = New Telerik.WinControls.UI.RadButton()
        Me.LblAnalysisGroupParameterList = New Telerik.WinControls.UI.RadLabel()
        Me.LblAnalysisMediaList = New Telerik.WinControls.UI.RadLabel()
        Me.AnalysisMediaList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblSampleDate = New Telerik.WinControls.UI.RadLabel()
        Me.SampleDate = New Telerik.WinControls.UI.RadDateTimePicker()
        Me.LblAnalysisSampleList = New Telerik.WinControls.UI.RadLabel()
        Me.AnalysisSampleList = New Telerik.WinControls.UI.RadGridView()
        Me.AnalysisGroupParameterList = New Telerik.WinControls.UI.RadGridView()
        Me.LblIntakeList = New Telerik.WinControls.UI.RadLabel()
        Me.IntakeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bRefresh = New Telerik.WinControls.UI.RadButton()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAnalysisGroupList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnalysisGroupList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAnalysisGroupParameterList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAnalysisMediaList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnalysisMediaList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAnalysisSampleList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnalysisSampleList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnalysisSampleList.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnalysisGroupParameterList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AnalysisGroupParameterList.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblIntakeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntakeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(390, 547)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 490
        Me.bExit.Text = "Exit"
        '
        'lblProjectList
        '
        Me.lblProjectList.Location = New System.Drawing.Point(15, 12)
        Me.lblProjectList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProjectList.Name = "lblProjectList"
        Me.lblProjectList.Size = New System.Drawing.Size(43, 18)
        Me.lblProjectList.TabIndex = 493
        Me.lblProjectList.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ProjectList.Location = New System.Drawing.Point(133, 12)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(326, 20)
        Me.ProjectList.TabIndex = 492
        '
        'lblPointList
        '
        Me.lblPointList.Location = New System.Drawing.Point(15, 38)
        Me.lblPointList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPointList.Name = "lblPointList"
        Me.lblPointList.Size = New System.Drawing.Size(35, 18)
        Me.lblPointList.TabIndex = 495
        Me.lblPointList.Text = "Point:"
        '
        'PointList
        '
        Me.PointList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointList.AutoCompleteDisplayMember = Nothing
        Me.PointList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.PointList.AutoCompleteValueMember = Nothing
        Me.PointList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PointList.Location = New System.Drawing.Point(133, 38)
        Me.PointList.Name = "PointList"
        Me.PointList.RootElement.UseDefaultDisabledPaint = True
        Me.PointList.Size = New System.Drawing.Size(326, 20)
        Me.PointList.TabIndex = 494
        '
        'bNew
        '
        Me.bNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bNew.Location = New System.Drawing.Point(311, 296)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(69, 24)
        Me.bNew.TabIndex = 500
        Me.bNew.Text = "New"
        '
        'bDelete
        '
        Me.bDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDelete.Location = New System.Drawing.Point(388, 296)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(69, 24)
        Me.bDelete.TabIndex = 501
        Me.bDelete.Text = "Delete"
        '
        'lblAnalysisGroupList
        '
        Me.lblAnalysisGroupList.Location = New System.Drawing.Point(15, 327)
        Me.lblAnalysisGroupList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblAnalysisGroupList.Name = "lblAnalysisGroupList"
        Me.lblAnalysisGroupList.Size = New System.Drawing.Size(88, 18)
        Me.lblAnalysisGroupList.TabIndex = 548
        Me.lblAnalysisGroupList.Text = "Analysis Groups:"
        '
        'AnalysisGroupList
        '
        Me.AnalysisGroupList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AnalysisGroupList.AutoCompleteDisplayMember = Nothing
        Me.AnalysisGroupList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.AnalysisGroupList.AutoCompleteValueMember = Nothing
        Me.AnalysisGroupList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.AnalysisGroupList.Location = New System.Drawing.Point(133, 327)
        Me.AnalysisGroupList.Name = "AnalysisGroupList"
        Me.AnalysisGroupList.RootElement.UseDefaultDisabledPaint = True
        Me.AnalysisGroupList.Size = New System.Drawing.Size(326, 20)
        Me.AnalysisGroupList.TabIndex = 547
        '
        'bAdd
        '
        Me.bAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bAdd.Location = New System.Drawing.Point(311, 547)
        Me.bAdd.Name = "bAdd"
        Me.bAdd.Size = New System.Drawing.Size(69, 24)
        Me.bAdd.TabIndex = 550
        Me.bAdd.Text = "Add"
        '
        'LblAnalysisGroupParameterList
        '
        Me.LblAnalysisGroupParameterList.AutoSize = False
        Me.LblAnalysisGroupParameterList.Location = New System.Drawing.Point(15, 353)
        Me.LblAnalysisGroupParameterList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblAnalysisGroupParameterList.Name = "LblAnalysisGroupParameterList"
        Me.LblAnalysisGroupParameterList.Size = New System.Drawing.Size(108, 62)
        Me.LblAnalysisGroupParameterList.TabIndex = 552
        Me.LblAnalysisGroupParameterList.Text = "Analysis Parameters:"
        Me.LblAnalysisGroupParameterList.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        '
        'LblAnalysisMediaList
        '
        Me.LblAnalysisMediaList.Location = New System.Drawing.Point(15, 64)
        Me.LblAnalysisMediaList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblAnalysisMediaList.Name = "LblAnalysisMediaList"
        Me.LblAnalysisMediaList.Size = New System.Drawing.Size(93, 18)
        Me.LblAnalysisMediaList.TabIndex = 576
        Me.LblAnalysisMediaList.Text = "Analysis Medium:"
        '
        'AnalysisMediaList
        '
        Me.AnalysisMediaList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AnalysisMediaList.AutoCompleteDisplayMember = Nothing
        Me.AnalysisMediaList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.AnalysisMediaList.AutoCompleteValueMember = Nothing
        Me.AnalysisMediaList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.AnalysisMediaList.Location = New System.Drawing.Point(133, 64)
        Me.AnalysisMediaList.Name = "AnalysisMediaList"
        Me.AnalysisMediaList.RootElement.UseDefaultDisabledPaint = True
        Me.AnalysisMediaList.Size = New System.Drawing.Size(326, 20)
        Me.AnalysisMediaList.TabIndex = 575
        '
        'LblSampleDate
        '
        Me.LblSampleDate.Location = New System.Drawing.Point(15, 91)
        Me.LblSampleDate.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblSampleDate.Name = "LblSampleDate"
        Me.LblSampleDate.Size = New System.Drawing.Size(72, 18)
        Me.LblSampleDate.TabIndex = 577
        Me.LblSampleDate.Text = "Sample Date:"
        '
        'SampleDate
        '
        Me.SampleDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SampleDate.CustomFormat = "yyyy.MM.dd hh:mm"
        Me.SampleDate.Location = New System.Drawing.Point(133, 90)
        Me.SampleDate.Name = "SampleDate"
        Me.SampleDate.Size = New System.Drawing.Size(326, 20)
        Me.SampleDate.TabIndex = 578
        Me.SampleDate.TabStop = False
        Me.SampleDate.Text = "6. juli 2015"
        Me.SampleDate.Value = New Date(2015, 7, 6, 10, 38, 48, 810)
        '
        'LblAnalysisSampleList
        '
        Me.LblAnalysisSampleList.Location = New System.Drawing.Point(15, 142)
        Me.LblAnalysisSampleList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblAnalysisSampleList.Name = "LblAnalysisSampleList"
        Me.LblAnalysisSampleList.Size = New System.Drawing.Size(93, 18)
        Me.LblAnalysisSampleList.TabIndex = 579
        Me.LblAnalysisSampleList.Text = "Analysis Samples:"
        '
        'AnalysisSampleList
        '
        Me.AnalysisSampleList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AnalysisSampleList.Location = New System.Drawing.Point(133, 142)
        '
        '
        '
        Me.AnalysisSampleList.MasterTemplate.AllowAddNewRow = False
        Me.AnalysisSampleList.MasterTemplate.AllowColumnChooser = False
        Me.AnalysisSampleList.MasterTemplate.AllowDeleteRow = False
        Me.AnalysisSampleList.MasterTemplate.AllowEditRow = False
        Me.AnalysisSampleList.MasterTemplate.EnableGrouping = False
        Me.AnalysisSampleList.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.AnalysisSampleList.Name = "AnalysisSampleList"
        Me.AnalysisSampleList.ShowGroupPanel = False
        Me.AnalysisSampleList.Size = New System.Drawing.Size(326, 148)
        Me.AnalysisSampleList.TabIndex = 583
        Me.AnalysisSampleList.Text = "RadGridView1"
        '
        'AnalysisGroupParameterList
        '
        Me.AnalysisGroupParameterList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AnalysisGroupParameterList.Location = New System.Drawing.Point(133, 354)
        '
        '
        '
        Me.AnalysisGroupParameterList.MasterTemplate.AllowAddNewRow = False
        Me.AnalysisGroupParameterList.MasterTemplate.AllowColumnChooser = False
        Me.AnalysisGroupParameterList.MasterTemplate.AllowDragToGroup = False
        Me.AnalysisGroupParameterList.MasterTemplate.AllowEditRow = False
        Me.AnalysisGroupParameterList.MasterTemplate.EnableGrouping = False
        Me.AnalysisGroupParameterList.MasterTemplate.ViewDefinition = TableViewDefinition2
        Me.AnalysisGroupParameterList.Name = "AnalysisGroupParameterList"
        Me.AnalysisGroupParameterList.ShowGroupPanel = False
        Me.AnalysisGroupParameterList.Size = New System.Drawing.Size(326, 187)
        Me.AnalysisGroupParameterList.TabIndex = 584
        Me.AnalysisGroupParameterList.Text = "RadGridView1"
        '
        'LblIntakeList
        '
        Me.LblIntakeList.Location = New System.Drawing.Point(15, 116)
        Me.LblIntakeList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblIntakeList.Name = "LblIntakeList"
        Me.LblIntakeList.Size = New System.Drawing.Size(60, 18)
        Me.LblIntakeList.TabIndex = 586
        Me.LblIntakeList.Text = "Intake No.:"
        '
        'IntakeList
        '
        Me.IntakeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IntakeList.AutoCompleteDisplayMember = Nothing
        Me.IntakeList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.IntakeList.AutoCompleteValueMember = Nothing
        Me.IntakeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.IntakeList.Location = New System.Drawing.Point(133, 116)
        Me.IntakeList.Name = "IntakeList"
        Me.IntakeList.RootElement.UseDefaultDisabledPaint = True
        Me.IntakeList.Size = New System.Drawing.Size(326, 20)
        Me.IntakeList.TabIndex = 585
        '
        'bRefresh
        '
        Me.bRefresh.Location = New System.Drawing.Point(133, 297)
        Me.bRefresh.Name = "bRefresh"
        Me.bRefresh.Size = New System.Drawing.Size(69, 24)
        Me.bRefresh.TabIndex = 587
        Me.bRefresh.Text = "Refresh"
        '
        'FormAddAnalysis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(469, 583)
        Me.Controls.Add(Me.bRefresh)
        Me.Controls.Add(Me.LblIntakeList)
        Me.Controls.Add(Me.IntakeList)
        Me.Controls.Add(Me.AnalysisGroupParameterList)
        Me.Controls.Add(Me.AnalysisSampleList)
        Me.Controls.Add(Me.LblAnalysisSampleList)
        Me.Controls.Add(Me.SampleDate)
        Me.Controls.Add(Me.LblSampleDate)
        Me.Controls.Add(Me.LblAnalysisMediaList)
        Me.Controls.Add(Me.AnalysisMediaList)
        Me.Controls.Add(Me.LblAnalysisGroupParameterList)
        Me.Controls.Add(Me.bAdd)
        Me.Controls.Add(Me.lblAnalysisGroupList)
        Me.Controls.Add(Me.AnalysisGroupList)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.bNew)
        Me.Controls.Add(Me.lblPointList)
        Me.Controls.Add(Me.PointList)
        Me.Controls.Add(Me.lblProjectList)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.bExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormAddAnalysis"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Add Analysis"
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAnalysisGroupList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnalysisGroupList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAnalysisGroupParameterList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAnalysisMediaList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnalysisMediaList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAnalysisSampleList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnalysisSampleList.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnalysisSampleList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnalysisGroupParameterList.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AnalysisGroupParameterList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblIntakeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntakeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblProjectList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblPointList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PointList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblAnalysisGroupList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AnalysisGroupList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblAnalysisGroupParameterList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bAdd As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblAnalysisMediaList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblAnalysisSampleList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AnalysisMediaList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblSampleDate As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SampleDate As Telerik.WinControls.UI.RadDateTimePicker
    Friend WithEvents AnalysisSampleList As Telerik.WinControls.UI.RadGridView
    Friend WithEvents AnalysisGroupParameterList As Telerik.WinControls.UI.RadGridView
    Friend WithEvents LblIntakeList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents IntakeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bRefresh As Telerik.WinControls.UI.RadButton
End Class
