<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCPTCalc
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
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.lblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bExecute = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.CalculateMovAverage = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblCalculateMovAverage = New System.Windows.Forms.Label()
        Me.FilterCPT = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblFilterCPT = New System.Windows.Forms.Label()
        Me.lblPointList = New Telerik.WinControls.UI.RadLabel()
        Me.PointList = New Telerik.WinControls.UI.RadDropDownList()
        Me.CalculateCPTValues = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblCalculateCPTValues = New System.Windows.Forms.Label()
        Me.CalculateAllPoints = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblCalculateAllPoints = New System.Windows.Forms.Label()
        Me.ClearCPT = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblClearCPT = New System.Windows.Forms.Label()
        Me.SetValuesAsActive = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblSetValuesAsActive = New System.Windows.Forms.Label()
        Me.ShiftDepth = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblShiftDepth = New System.Windows.Forms.Label()
        Me.LblShiftDepthDistance = New System.Windows.Forms.Label()
        Me.ShiftDepthDistance = New Telerik.WinControls.UI.RadTextBox()
        Me.ClearPointSummary = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblClearPointSummary = New System.Windows.Forms.Label()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExecute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CalculateMovAverage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FilterCPT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CalculateCPTValues, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CalculateAllPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClearCPT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SetValuesAsActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShiftDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShiftDepthDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClearPointSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.DBList.Location = New System.Drawing.Point(249, 12)
        Me.DBList.Name = "DBList"
        '
        '
        '
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(337, 20)
        Me.DBList.TabIndex = 1
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(15, 11)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 446
        Me.lblDB.Text = "Database:"
        '
        'lblProject
        '
        Me.lblProject.Location = New System.Drawing.Point(15, 38)
        Me.lblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(43, 18)
        Me.lblProject.TabIndex = 495
        Me.lblProject.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ProjectList.Location = New System.Drawing.Point(249, 38)
        Me.ProjectList.Name = "ProjectList"
        '
        '
        '
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(337, 20)
        Me.ProjectList.TabIndex = 2
        '
        'bExecute
        '
        Me.bExecute.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExecute.Location = New System.Drawing.Point(442, 259)
        Me.bExecute.Name = "bExecute"
        Me.bExecute.Size = New System.Drawing.Size(69, 24)
        Me.bExecute.TabIndex = 10
        Me.bExecute.Text = "Execute"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(517, 259)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 11
        Me.bExit.Text = "Exit"
        '
        'CalculateMovAverage
        '
        Me.CalculateMovAverage.Location = New System.Drawing.Point(249, 215)
        Me.CalculateMovAverage.Name = "CalculateMovAverage"
        Me.CalculateMovAverage.Size = New System.Drawing.Size(15, 15)
        Me.CalculateMovAverage.TabIndex = 8
        '
        'lblCalculateMovAverage
        '
        Me.lblCalculateMovAverage.Location = New System.Drawing.Point(15, 215)
        Me.lblCalculateMovAverage.Name = "lblCalculateMovAverage"
        Me.lblCalculateMovAverage.Size = New System.Drawing.Size(220, 15)
        Me.lblCalculateMovAverage.TabIndex = 504
        Me.lblCalculateMovAverage.Text = "Step 5.   Calculate moving average?"
        '
        'FilterCPT
        '
        Me.FilterCPT.Location = New System.Drawing.Point(249, 195)
        Me.FilterCPT.Name = "FilterCPT"
        Me.FilterCPT.Size = New System.Drawing.Size(15, 15)
        Me.FilterCPT.TabIndex = 7
        '
        'lblFilterCPT
        '
        Me.lblFilterCPT.Location = New System.Drawing.Point(15, 195)
        Me.lblFilterCPT.Name = "lblFilterCPT"
        Me.lblFilterCPT.Size = New System.Drawing.Size(220, 15)
        Me.lblFilterCPT.TabIndex = 506
        Me.lblFilterCPT.Text = "Step 4.   Filter CPT?"
        '
        'lblPointList
        '
        Me.lblPointList.Location = New System.Drawing.Point(15, 85)
        Me.lblPointList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPointList.Name = "lblPointList"
        Me.lblPointList.Size = New System.Drawing.Size(35, 18)
        Me.lblPointList.TabIndex = 509
        Me.lblPointList.Text = "Point:"
        '
        'PointList
        '
        Me.PointList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointList.AutoCompleteDisplayMember = Nothing
        Me.PointList.AutoCompleteValueMember = Nothing
        Me.PointList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointList.Location = New System.Drawing.Point(249, 85)
        Me.PointList.Name = "PointList"
        '
        '
        '
        Me.PointList.RootElement.UseDefaultDisabledPaint = True
        Me.PointList.Size = New System.Drawing.Size(337, 20)
        Me.PointList.TabIndex = 4
        '
        'CalculateCPTValues
        '
        Me.CalculateCPTValues.Location = New System.Drawing.Point(249, 235)
        Me.CalculateCPTValues.Name = "CalculateCPTValues"
        Me.CalculateCPTValues.Size = New System.Drawing.Size(15, 15)
        Me.CalculateCPTValues.TabIndex = 9
        '
        'LblCalculateCPTValues
        '
        Me.LblCalculateCPTValues.Location = New System.Drawing.Point(15, 235)
        Me.LblCalculateCPTValues.Name = "LblCalculateCPTValues"
        Me.LblCalculateCPTValues.Size = New System.Drawing.Size(220, 16)
        Me.LblCalculateCPTValues.TabIndex = 510
        Me.LblCalculateCPTValues.Text = "Step 6.   Calculate CPT values?"
        '
        'CalculateAllPoints
        '
        Me.CalculateAllPoints.Location = New System.Drawing.Point(249, 64)
        Me.CalculateAllPoints.Name = "CalculateAllPoints"
        Me.CalculateAllPoints.Size = New System.Drawing.Size(15, 15)
        Me.CalculateAllPoints.TabIndex = 3
        '
        'LblCalculateAllPoints
        '
        Me.LblCalculateAllPoints.Location = New System.Drawing.Point(15, 65)
        Me.LblCalculateAllPoints.Name = "LblCalculateAllPoints"
        Me.LblCalculateAllPoints.Size = New System.Drawing.Size(200, 14)
        Me.LblCalculateAllPoints.TabIndex = 512
        Me.LblCalculateAllPoints.Text = "Calculate All Points?"
        '
        'ClearCPT
        '
        Me.ClearCPT.Location = New System.Drawing.Point(249, 135)
        Me.ClearCPT.Name = "ClearCPT"
        Me.ClearCPT.Size = New System.Drawing.Size(15, 15)
        Me.ClearCPT.TabIndex = 5
        '
        'LblClearCPT
        '
        Me.LblClearCPT.Location = New System.Drawing.Point(15, 135)
        Me.LblClearCPT.Name = "LblClearCPT"
        Me.LblClearCPT.Size = New System.Drawing.Size(220, 15)
        Me.LblClearCPT.TabIndex = 514
        Me.LblClearCPT.Text = "Step 1.   Clear CPT?"
        '
        'SetValuesAsActive
        '
        Me.SetValuesAsActive.Location = New System.Drawing.Point(249, 175)
        Me.SetValuesAsActive.Name = "SetValuesAsActive"
        Me.SetValuesAsActive.Size = New System.Drawing.Size(15, 15)
        Me.SetValuesAsActive.TabIndex = 6
        '
        'LblSetValuesAsActive
        '
        Me.LblSetValuesAsActive.Location = New System.Drawing.Point(15, 175)
        Me.LblSetValuesAsActive.Name = "LblSetValuesAsActive"
        Me.LblSetValuesAsActive.Size = New System.Drawing.Size(220, 15)
        Me.LblSetValuesAsActive.TabIndex = 516
        Me.LblSetValuesAsActive.Text = "Step 3.   Set values as active?"
        '
        'ShiftDepth
        '
        Me.ShiftDepth.Location = New System.Drawing.Point(249, 115)
        Me.ShiftDepth.Name = "ShiftDepth"
        '
        '
        '
        Me.ShiftDepth.RootElement.UseDefaultDisabledPaint = True
        Me.ShiftDepth.Size = New System.Drawing.Size(15, 15)
        Me.ShiftDepth.TabIndex = 519
        '
        'LblShiftDepth
        '
        Me.LblShiftDepth.Location = New System.Drawing.Point(15, 115)
        Me.LblShiftDepth.Name = "LblShiftDepth"
        Me.LblShiftDepth.Size = New System.Drawing.Size(220, 15)
        Me.LblShiftDepth.TabIndex = 520
        Me.LblShiftDepth.Text = "Step 0.   Shift Depth?"
        '
        'LblShiftDepthDistance
        '
        Me.LblShiftDepthDistance.Location = New System.Drawing.Point(278, 115)
        Me.LblShiftDepthDistance.Name = "LblShiftDepthDistance"
        Me.LblShiftDepthDistance.Size = New System.Drawing.Size(91, 15)
        Me.LblShiftDepthDistance.TabIndex = 522
        Me.LblShiftDepthDistance.Text = "Shift Depth [m]:"
        '
        'ShiftDepthDistance
        '
        Me.ShiftDepthDistance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShiftDepthDistance.Location = New System.Drawing.Point(375, 115)
        Me.ShiftDepthDistance.Name = "ShiftDepthDistance"
        Me.ShiftDepthDistance.Size = New System.Drawing.Size(211, 20)
        Me.ShiftDepthDistance.TabIndex = 521
        Me.ShiftDepthDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ClearPointSummary
        '
        Me.ClearPointSummary.Location = New System.Drawing.Point(249, 155)
        Me.ClearPointSummary.Name = "ClearPointSummary"
        Me.ClearPointSummary.Size = New System.Drawing.Size(15, 15)
        Me.ClearPointSummary.TabIndex = 523
        '
        'LblClearPointSummary
        '
        Me.LblClearPointSummary.Location = New System.Drawing.Point(15, 155)
        Me.LblClearPointSummary.Name = "LblClearPointSummary"
        Me.LblClearPointSummary.Size = New System.Drawing.Size(220, 15)
        Me.LblClearPointSummary.TabIndex = 524
        Me.LblClearPointSummary.Text = "Step 2.   Clear Point Summary?"
        '
        'FormCPTCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(598, 302)
        Me.Controls.Add(Me.ClearPointSummary)
        Me.Controls.Add(Me.LblClearPointSummary)
        Me.Controls.Add(Me.LblShiftDepthDistance)
        Me.Controls.Add(Me.ShiftDepthDistance)
        Me.Controls.Add(Me.ShiftDepth)
        Me.Controls.Add(Me.LblShiftDepth)
        Me.Controls.Add(Me.SetValuesAsActive)
        Me.Controls.Add(Me.LblSetValuesAsActive)
        Me.Controls.Add(Me.ClearCPT)
        Me.Controls.Add(Me.LblClearCPT)
        Me.Controls.Add(Me.CalculateAllPoints)
        Me.Controls.Add(Me.LblCalculateAllPoints)
        Me.Controls.Add(Me.CalculateCPTValues)
        Me.Controls.Add(Me.LblCalculateCPTValues)
        Me.Controls.Add(Me.lblPointList)
        Me.Controls.Add(Me.PointList)
        Me.Controls.Add(Me.FilterCPT)
        Me.Controls.Add(Me.lblFilterCPT)
        Me.Controls.Add(Me.CalculateMovAverage)
        Me.Controls.Add(Me.lblCalculateMovAverage)
        Me.Controls.Add(Me.bExecute)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Name = "FormCPTCalc"
        Me.Text = "FormTransform"
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExecute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CalculateMovAverage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FilterCPT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CalculateCPTValues, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CalculateAllPoints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClearCPT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SetValuesAsActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShiftDepth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShiftDepthDistance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClearPointSummary, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblProject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bExecute As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents CalculateMovAverage As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblCalculateMovAverage As System.Windows.Forms.Label
    Friend WithEvents FilterCPT As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblFilterCPT As System.Windows.Forms.Label
    Friend WithEvents lblPointList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PointList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CalculateCPTValues As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblCalculateCPTValues As System.Windows.Forms.Label
    Friend WithEvents CalculateAllPoints As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblCalculateAllPoints As System.Windows.Forms.Label
    Friend WithEvents ClearCPT As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblClearCPT As System.Windows.Forms.Label
    Friend WithEvents SetValuesAsActive As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblSetValuesAsActive As System.Windows.Forms.Label
    Friend WithEvents ShiftDepth As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblShiftDepth As System.Windows.Forms.Label
    Friend WithEvents LblShiftDepthDistance As System.Windows.Forms.Label
    Friend WithEvents ShiftDepthDistance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ClearPointSummary As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblClearPointSummary As System.Windows.Forms.Label
End Class
