<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTester1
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
        Me.lPointList = New System.Windows.Forms.Label()
        Me.PointList = New System.Windows.Forms.ComboBox()
        Me.lProjectList = New System.Windows.Forms.Label()
        Me.ProjectList = New System.Windows.Forms.ComboBox()
        Me.LoadButton = New System.Windows.Forms.Button()
        Me.FormatButton = New System.Windows.Forms.Button()
        Me.msg = New System.Windows.Forms.TextBox()
        Me.InterpolateGeologyButton = New System.Windows.Forms.Button()
        Me.ExportToJupiterButton = New System.Windows.Forms.Button()
        Me.ClassificationButton = New System.Windows.Forms.Button()
        Me.CPTCalcButton = New System.Windows.Forms.Button()
        Me.CPTInterpretButton = New System.Windows.Forms.Button()
        Me.InterpolateSamplesButton = New System.Windows.Forms.Button()
        Me.SavePointButton = New System.Windows.Forms.Button()
        Me.ImportFromJupiterButton = New System.Windows.Forms.Button()
        Me.UpdateBottomButton = New System.Windows.Forms.Button()
        Me.AssignStrataButton = New System.Windows.Forms.Button()
        Me.CalcVaneTestsButton = New System.Windows.Forms.Button()
        Me.CalcSPTButton = New System.Windows.Forms.Button()
        Me.lSectionList = New System.Windows.Forms.Label()
        Me.SectionList = New System.Windows.Forms.ComboBox()
        Me.FindPointsInSectionButton = New System.Windows.Forms.Button()
        Me.CalcWatLevelButton = New System.Windows.Forms.Button()
        Me.FindPointsInsideAreaButton = New System.Windows.Forms.Button()
        Me.CalcCPTSummaryButton = New System.Windows.Forms.Button()
        Me.CheckCodesButton = New System.Windows.Forms.Button()
        Me.GenerateStrataButton = New System.Windows.Forms.Button()
        Me.ExportToDXF = New System.Windows.Forms.Button()
        Me.ImportStancodes = New System.Windows.Forms.Button()
        Me.CreateLiveAgentCustomer = New System.Windows.Forms.Button()
        Me.LiveAgentGetStatus = New System.Windows.Forms.Button()
        Me.KmsTrans = New System.Windows.Forms.Button()
        Me.bMergeExcel = New System.Windows.Forms.Button()
        Me.DSetImport = New System.Windows.Forms.Button()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lPointList
        '
        Me.lPointList.AutoSize = True
        Me.lPointList.Location = New System.Drawing.Point(10, 44)
        Me.lPointList.Name = "lPointList"
        Me.lPointList.Size = New System.Drawing.Size(37, 13)
        Me.lPointList.TabIndex = 202
        Me.lPointList.Text = "Point:"
        '
        'PointList
        '
        Me.PointList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointList.BackColor = System.Drawing.SystemColors.Window
        Me.PointList.FormattingEnabled = True
        Me.PointList.ItemHeight = 13
        Me.PointList.Location = New System.Drawing.Point(101, 41)
        Me.PointList.MaxDropDownItems = 24
        Me.PointList.Name = "PointList"
        Me.PointList.Size = New System.Drawing.Size(441, 21)
        Me.PointList.TabIndex = 201
        '
        'lProjectList
        '
        Me.lProjectList.AutoSize = True
        Me.lProjectList.Location = New System.Drawing.Point(10, 17)
        Me.lProjectList.Name = "lProjectList"
        Me.lProjectList.Size = New System.Drawing.Size(45, 13)
        Me.lProjectList.TabIndex = 204
        Me.lProjectList.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.BackColor = System.Drawing.SystemColors.Window
        Me.ProjectList.FormattingEnabled = True
        Me.ProjectList.ItemHeight = 13
        Me.ProjectList.Location = New System.Drawing.Point(101, 14)
        Me.ProjectList.MaxDropDownItems = 24
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.Size = New System.Drawing.Size(441, 21)
        Me.ProjectList.TabIndex = 203
        '
        'LoadButton
        '
        Me.LoadButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LoadButton.Location = New System.Drawing.Point(101, 95)
        Me.LoadButton.Name = "LoadButton"
        Me.LoadButton.Size = New System.Drawing.Size(135, 24)
        Me.LoadButton.TabIndex = 207
        Me.LoadButton.Text = "Load Point *"
        '
        'FormatButton
        '
        Me.FormatButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormatButton.Location = New System.Drawing.Point(101, 125)
        Me.FormatButton.Name = "FormatButton"
        Me.FormatButton.Size = New System.Drawing.Size(135, 24)
        Me.FormatButton.TabIndex = 208
        Me.FormatButton.Text = "Format Geology *"
        '
        'msg
        '
        Me.msg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.msg.Location = New System.Drawing.Point(101, 333)
        Me.msg.Multiline = True
        Me.msg.Name = "msg"
        Me.msg.Size = New System.Drawing.Size(352, 154)
        Me.msg.TabIndex = 209
        '
        'InterpolateGeologyButton
        '
        Me.InterpolateGeologyButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InterpolateGeologyButton.Location = New System.Drawing.Point(101, 155)
        Me.InterpolateGeologyButton.Name = "InterpolateGeologyButton"
        Me.InterpolateGeologyButton.Size = New System.Drawing.Size(135, 24)
        Me.InterpolateGeologyButton.TabIndex = 210
        Me.InterpolateGeologyButton.Text = "Interpolate Geology"
        '
        'ExportToJupiterButton
        '
        Me.ExportToJupiterButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExportToJupiterButton.Location = New System.Drawing.Point(242, 125)
        Me.ExportToJupiterButton.Name = "ExportToJupiterButton"
        Me.ExportToJupiterButton.Size = New System.Drawing.Size(140, 24)
        Me.ExportToJupiterButton.TabIndex = 211
        Me.ExportToJupiterButton.Text = "Export to Jupiter"
        '
        'ClassificationButton
        '
        Me.ClassificationButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClassificationButton.Location = New System.Drawing.Point(388, 95)
        Me.ClassificationButton.Name = "ClassificationButton"
        Me.ClassificationButton.Size = New System.Drawing.Size(154, 24)
        Me.ClassificationButton.TabIndex = 212
        Me.ClassificationButton.Text = "Calc. Classification Tests"
        '
        'CPTCalcButton
        '
        Me.CPTCalcButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CPTCalcButton.Location = New System.Drawing.Point(388, 125)
        Me.CPTCalcButton.Name = "CPTCalcButton"
        Me.CPTCalcButton.Size = New System.Drawing.Size(154, 24)
        Me.CPTCalcButton.TabIndex = 213
        Me.CPTCalcButton.Text = "Calc. CPT Values"
        '
        'CPTInterpretButton
        '
        Me.CPTInterpretButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CPTInterpretButton.Location = New System.Drawing.Point(388, 155)
        Me.CPTInterpretButton.Name = "CPTInterpretButton"
        Me.CPTInterpretButton.Size = New System.Drawing.Size(154, 24)
        Me.CPTInterpretButton.TabIndex = 214
        Me.CPTInterpretButton.Text = "Interpret CPT Values"
        '
        'InterpolateSamplesButton
        '
        Me.InterpolateSamplesButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InterpolateSamplesButton.Location = New System.Drawing.Point(101, 185)
        Me.InterpolateSamplesButton.Name = "InterpolateSamplesButton"
        Me.InterpolateSamplesButton.Size = New System.Drawing.Size(135, 24)
        Me.InterpolateSamplesButton.TabIndex = 215
        Me.InterpolateSamplesButton.Text = "Interpolate Samples *"
        '
        'SavePointButton
        '
        Me.SavePointButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SavePointButton.Location = New System.Drawing.Point(388, 275)
        Me.SavePointButton.Name = "SavePointButton"
        Me.SavePointButton.Size = New System.Drawing.Size(154, 24)
        Me.SavePointButton.TabIndex = 216
        Me.SavePointButton.Text = "Save Point *"
        '
        'ImportFromJupiterButton
        '
        Me.ImportFromJupiterButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImportFromJupiterButton.Location = New System.Drawing.Point(242, 95)
        Me.ImportFromJupiterButton.Name = "ImportFromJupiterButton"
        Me.ImportFromJupiterButton.Size = New System.Drawing.Size(140, 24)
        Me.ImportFromJupiterButton.TabIndex = 217
        Me.ImportFromJupiterButton.Text = "Import From Jupiter"
        '
        'UpdateBottomButton
        '
        Me.UpdateBottomButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpdateBottomButton.Location = New System.Drawing.Point(101, 215)
        Me.UpdateBottomButton.Name = "UpdateBottomButton"
        Me.UpdateBottomButton.Size = New System.Drawing.Size(135, 24)
        Me.UpdateBottomButton.TabIndex = 218
        Me.UpdateBottomButton.Text = "Update Bottom *"
        '
        'AssignStrataButton
        '
        Me.AssignStrataButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AssignStrataButton.Location = New System.Drawing.Point(101, 275)
        Me.AssignStrataButton.Name = "AssignStrataButton"
        Me.AssignStrataButton.Size = New System.Drawing.Size(135, 24)
        Me.AssignStrataButton.TabIndex = 219
        Me.AssignStrataButton.Text = "Assign Strata"
        '
        'CalcVaneTestsButton
        '
        Me.CalcVaneTestsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CalcVaneTestsButton.Location = New System.Drawing.Point(388, 245)
        Me.CalcVaneTestsButton.Name = "CalcVaneTestsButton"
        Me.CalcVaneTestsButton.Size = New System.Drawing.Size(154, 24)
        Me.CalcVaneTestsButton.TabIndex = 221
        Me.CalcVaneTestsButton.Text = "Calc. Vane Tests Values"
        '
        'CalcSPTButton
        '
        Me.CalcSPTButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CalcSPTButton.Location = New System.Drawing.Point(388, 215)
        Me.CalcSPTButton.Name = "CalcSPTButton"
        Me.CalcSPTButton.Size = New System.Drawing.Size(154, 24)
        Me.CalcSPTButton.TabIndex = 220
        Me.CalcSPTButton.Text = "Calc. SPT Values"
        '
        'lSectionList
        '
        Me.lSectionList.AutoSize = True
        Me.lSectionList.Location = New System.Drawing.Point(10, 71)
        Me.lSectionList.Name = "lSectionList"
        Me.lSectionList.Size = New System.Drawing.Size(53, 13)
        Me.lSectionList.TabIndex = 223
        Me.lSectionList.Text = "Sections:"
        '
        'SectionList
        '
        Me.SectionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SectionList.BackColor = System.Drawing.SystemColors.Window
        Me.SectionList.FormattingEnabled = True
        Me.SectionList.ItemHeight = 13
        Me.SectionList.Location = New System.Drawing.Point(101, 68)
        Me.SectionList.MaxDropDownItems = 24
        Me.SectionList.Name = "SectionList"
        Me.SectionList.Size = New System.Drawing.Size(441, 21)
        Me.SectionList.TabIndex = 222
        '
        'FindPointsInSectionButton
        '
        Me.FindPointsInSectionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FindPointsInSectionButton.Location = New System.Drawing.Point(242, 275)
        Me.FindPointsInSectionButton.Name = "FindPointsInSectionButton"
        Me.FindPointsInSectionButton.Size = New System.Drawing.Size(140, 24)
        Me.FindPointsInSectionButton.TabIndex = 224
        Me.FindPointsInSectionButton.Text = "Points In Section"
        '
        'CalcWatLevelButton
        '
        Me.CalcWatLevelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CalcWatLevelButton.Location = New System.Drawing.Point(242, 215)
        Me.CalcWatLevelButton.Name = "CalcWatLevelButton"
        Me.CalcWatLevelButton.Size = New System.Drawing.Size(140, 24)
        Me.CalcWatLevelButton.TabIndex = 225
        Me.CalcWatLevelButton.Text = "Calc. WatLevels"
        '
        'FindPointsInsideAreaButton
        '
        Me.FindPointsInsideAreaButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FindPointsInsideAreaButton.Location = New System.Drawing.Point(242, 245)
        Me.FindPointsInsideAreaButton.Name = "FindPointsInsideAreaButton"
        Me.FindPointsInsideAreaButton.Size = New System.Drawing.Size(140, 24)
        Me.FindPointsInsideAreaButton.TabIndex = 226
        Me.FindPointsInsideAreaButton.Text = "Points InSide Area"
        '
        'CalcCPTSummaryButton
        '
        Me.CalcCPTSummaryButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CalcCPTSummaryButton.Location = New System.Drawing.Point(388, 185)
        Me.CalcCPTSummaryButton.Name = "CalcCPTSummaryButton"
        Me.CalcCPTSummaryButton.Size = New System.Drawing.Size(154, 24)
        Me.CalcCPTSummaryButton.TabIndex = 227
        Me.CalcCPTSummaryButton.Text = "Calc. CPT Summaries"
        '
        'CheckCodesButton
        '
        Me.CheckCodesButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckCodesButton.Location = New System.Drawing.Point(242, 155)
        Me.CheckCodesButton.Name = "CheckCodesButton"
        Me.CheckCodesButton.Size = New System.Drawing.Size(140, 24)
        Me.CheckCodesButton.TabIndex = 228
        Me.CheckCodesButton.Text = "Check Codes for Export"
        '
        'GenerateStrataButton
        '
        Me.GenerateStrataButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GenerateStrataButton.Location = New System.Drawing.Point(101, 245)
        Me.GenerateStrataButton.Name = "GenerateStrataButton"
        Me.GenerateStrataButton.Size = New System.Drawing.Size(135, 24)
        Me.GenerateStrataButton.TabIndex = 229
        Me.GenerateStrataButton.Text = "Generate Strata"
        '
        'ExportToDXF
        '
        Me.ExportToDXF.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExportToDXF.Location = New System.Drawing.Point(242, 185)
        Me.ExportToDXF.Name = "ExportToDXF"
        Me.ExportToDXF.Size = New System.Drawing.Size(140, 24)
        Me.ExportToDXF.TabIndex = 230
        Me.ExportToDXF.Text = "Export to DXF"
        '
        'ImportStancodes
        '
        Me.ImportStancodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImportStancodes.Location = New System.Drawing.Point(101, 305)
        Me.ImportStancodes.Name = "ImportStancodes"
        Me.ImportStancodes.Size = New System.Drawing.Size(135, 24)
        Me.ImportStancodes.TabIndex = 231
        Me.ImportStancodes.Text = "Importer Stancodes"
        '
        'CreateLiveAgentCustomer
        '
        Me.CreateLiveAgentCustomer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CreateLiveAgentCustomer.Location = New System.Drawing.Point(388, 303)
        Me.CreateLiveAgentCustomer.Name = "CreateLiveAgentCustomer"
        Me.CreateLiveAgentCustomer.Size = New System.Drawing.Size(154, 24)
        Me.CreateLiveAgentCustomer.TabIndex = 232
        Me.CreateLiveAgentCustomer.Text = "LiveAgent Create Customer"
        '
        'LiveAgentGetStatus
        '
        Me.LiveAgentGetStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LiveAgentGetStatus.Location = New System.Drawing.Point(242, 303)
        Me.LiveAgentGetStatus.Name = "LiveAgentGetStatus"
        Me.LiveAgentGetStatus.Size = New System.Drawing.Size(140, 24)
        Me.LiveAgentGetStatus.TabIndex = 233
        Me.LiveAgentGetStatus.Text = "LiveAgent Get Status"
        '
        'KmsTrans
        '
        Me.KmsTrans.Location = New System.Drawing.Point(101, 503)
        Me.KmsTrans.Name = "KmsTrans"
        Me.KmsTrans.Size = New System.Drawing.Size(149, 23)
        Me.KmsTrans.TabIndex = 234
        Me.KmsTrans.Text = "Koordinattransformation"
        Me.KmsTrans.UseVisualStyleBackColor = True
        Me.KmsTrans.Visible = False
        '
        'bMergeExcel
        '
        Me.bMergeExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bMergeExcel.Location = New System.Drawing.Point(388, 503)
        Me.bMergeExcel.Name = "bMergeExcel"
        Me.bMergeExcel.Size = New System.Drawing.Size(154, 24)
        Me.bMergeExcel.TabIndex = 235
        Me.bMergeExcel.Text = "Merge Excel"
        '
        'DSetImport
        '
        Me.DSetImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DSetImport.Location = New System.Drawing.Point(101, 532)
        Me.DSetImport.Name = "DSetImport"
        Me.DSetImport.Size = New System.Drawing.Size(135, 24)
        Me.DSetImport.TabIndex = 236
        Me.DSetImport.Text = "DSet Import"
        '
        'FormTester1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(554, 586)
        Me.Controls.Add(Me.DSetImport)
        Me.Controls.Add(Me.bMergeExcel)
        Me.Controls.Add(Me.KmsTrans)
        Me.Controls.Add(Me.LiveAgentGetStatus)
        Me.Controls.Add(Me.CreateLiveAgentCustomer)
        Me.Controls.Add(Me.ImportStancodes)
        Me.Controls.Add(Me.ExportToDXF)
        Me.Controls.Add(Me.GenerateStrataButton)
        Me.Controls.Add(Me.CheckCodesButton)
        Me.Controls.Add(Me.CalcCPTSummaryButton)
        Me.Controls.Add(Me.FindPointsInsideAreaButton)
        Me.Controls.Add(Me.CalcWatLevelButton)
        Me.Controls.Add(Me.FindPointsInSectionButton)
        Me.Controls.Add(Me.lSectionList)
        Me.Controls.Add(Me.SectionList)
        Me.Controls.Add(Me.CalcVaneTestsButton)
        Me.Controls.Add(Me.CalcSPTButton)
        Me.Controls.Add(Me.AssignStrataButton)
        Me.Controls.Add(Me.UpdateBottomButton)
        Me.Controls.Add(Me.ImportFromJupiterButton)
        Me.Controls.Add(Me.SavePointButton)
        Me.Controls.Add(Me.InterpolateSamplesButton)
        Me.Controls.Add(Me.CPTInterpretButton)
        Me.Controls.Add(Me.CPTCalcButton)
        Me.Controls.Add(Me.ClassificationButton)
        Me.Controls.Add(Me.ExportToJupiterButton)
        Me.Controls.Add(Me.InterpolateGeologyButton)
        Me.Controls.Add(Me.msg)
        Me.Controls.Add(Me.FormatButton)
        Me.Controls.Add(Me.LoadButton)
        Me.Controls.Add(Me.lProjectList)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.lPointList)
        Me.Controls.Add(Me.PointList)
        Me.Name = "FormTester1"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormTester1"
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lPointList As System.Windows.Forms.Label
    Friend WithEvents PointList As System.Windows.Forms.ComboBox
    Friend WithEvents lProjectList As System.Windows.Forms.Label
    Friend WithEvents ProjectList As System.Windows.Forms.ComboBox
    Friend WithEvents LoadButton As System.Windows.Forms.Button
    Friend WithEvents FormatButton As System.Windows.Forms.Button
    Friend WithEvents msg As System.Windows.Forms.TextBox
    Friend WithEvents InterpolateGeologyButton As System.Windows.Forms.Button
    Friend WithEvents ExportToJupiterButton As System.Windows.Forms.Button
    Friend WithEvents ClassificationButton As System.Windows.Forms.Button
    Friend WithEvents CPTCalcButton As System.Windows.Forms.Button
    Friend WithEvents CPTInterpretButton As System.Windows.Forms.Button
    Friend WithEvents InterpolateSamplesButton As System.Windows.Forms.Button
    Friend WithEvents SavePointButton As System.Windows.Forms.Button
    Friend WithEvents ImportFromJupiterButton As System.Windows.Forms.Button
    Friend WithEvents UpdateBottomButton As System.Windows.Forms.Button
    Friend WithEvents AssignStrataButton As System.Windows.Forms.Button
    Friend WithEvents CalcVaneTestsButton As System.Windows.Forms.Button
    Friend WithEvents CalcSPTButton As System.Windows.Forms.Button
    Friend WithEvents lSectionList As System.Windows.Forms.Label
    Friend WithEvents SectionList As System.Windows.Forms.ComboBox
    Friend WithEvents FindPointsInSectionButton As System.Windows.Forms.Button
    Friend WithEvents CalcWatLevelButton As System.Windows.Forms.Button
    Friend WithEvents FindPointsInsideAreaButton As System.Windows.Forms.Button
    Friend WithEvents CalcCPTSummaryButton As System.Windows.Forms.Button
    Friend WithEvents CheckCodesButton As System.Windows.Forms.Button
    Friend WithEvents GenerateStrataButton As System.Windows.Forms.Button
    Friend WithEvents ExportToDXF As System.Windows.Forms.Button
    Friend WithEvents ImportStancodes As System.Windows.Forms.Button
    Friend WithEvents CreateLiveAgentCustomer As System.Windows.Forms.Button
    Friend WithEvents LiveAgentGetStatus As System.Windows.Forms.Button
    Friend WithEvents KmsTrans As System.Windows.Forms.Button
    Friend WithEvents bMergeExcel As System.Windows.Forms.Button
    Friend WithEvents DSetImport As System.Windows.Forms.Button
End Class
