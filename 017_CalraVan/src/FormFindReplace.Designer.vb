<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFindReplace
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
        Me.OptionGroup = New System.Windows.Forms.GroupBox()
        Me.chkSearchAllFields = New System.Windows.Forms.CheckBox()
        Me.chkSearchHidden = New System.Windows.Forms.CheckBox()
        Me.chkSearchUp = New System.Windows.Forms.CheckBox()
        Me.chkMatchField = New System.Windows.Forms.CheckBox()
        Me.chkMatchCase = New System.Windows.Forms.CheckBox()
        Me.lblLookIn = New System.Windows.Forms.Label()
        Me.lblReplace = New System.Windows.Forms.Label()
        Me.lblFind = New System.Windows.Forms.Label()
        Me.FindText = New Telerik.WinControls.UI.RadDropDownList()
        Me.ReplaceText = New Telerik.WinControls.UI.RadDropDownList()
        Me.LookIn = New Telerik.WinControls.UI.RadDropDownList()
        Me.bFind = New Telerik.WinControls.UI.RadButton()
        Me.bReplace = New Telerik.WinControls.UI.RadButton()
        Me.bReplaceAll = New Telerik.WinControls.UI.RadButton()
        Me.bFindAll = New Telerik.WinControls.UI.RadButton()
        Me.OptionGroup.SuspendLayout()
        CType(Me.FindText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ReplaceText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bFind, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bReplace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bReplaceAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bFindAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OptionGroup
        '
        Me.OptionGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OptionGroup.Controls.Add(Me.chkSearchAllFields)
        Me.OptionGroup.Controls.Add(Me.chkSearchHidden)
        Me.OptionGroup.Controls.Add(Me.chkSearchUp)
        Me.OptionGroup.Controls.Add(Me.chkMatchField)
        Me.OptionGroup.Controls.Add(Me.chkMatchCase)
        Me.OptionGroup.Location = New System.Drawing.Point(17, 136)
        Me.OptionGroup.Margin = New System.Windows.Forms.Padding(4)
        Me.OptionGroup.Name = "OptionGroup"
        Me.OptionGroup.Padding = New System.Windows.Forms.Padding(4)
        Me.OptionGroup.Size = New System.Drawing.Size(161, 155)
        Me.OptionGroup.TabIndex = 16
        Me.OptionGroup.TabStop = False
        Me.OptionGroup.Text = "Find options"
        '
        'chkSearchAllFields
        '
        Me.chkSearchAllFields.AutoSize = True
        Me.chkSearchAllFields.Location = New System.Drawing.Point(20, 26)
        Me.chkSearchAllFields.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSearchAllFields.Name = "chkSearchAllFields"
        Me.chkSearchAllFields.Size = New System.Drawing.Size(106, 17)
        Me.chkSearchAllFields.TabIndex = 11
        Me.chkSearchAllFields.Text = "Search all fields"
        '
        'chkSearchHidden
        '
        Me.chkSearchHidden.AutoSize = True
        Me.chkSearchHidden.Location = New System.Drawing.Point(20, 126)
        Me.chkSearchHidden.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSearchHidden.Name = "chkSearchHidden"
        Me.chkSearchHidden.Size = New System.Drawing.Size(131, 17)
        Me.chkSearchHidden.TabIndex = 10
        Me.chkSearchHidden.Text = "Search hidden fields"
        '
        'chkSearchUp
        '
        Me.chkSearchUp.AutoSize = True
        Me.chkSearchUp.Location = New System.Drawing.Point(20, 101)
        Me.chkSearchUp.Margin = New System.Windows.Forms.Padding(4)
        Me.chkSearchUp.Name = "chkSearchUp"
        Me.chkSearchUp.Size = New System.Drawing.Size(77, 17)
        Me.chkSearchUp.TabIndex = 9
        Me.chkSearchUp.Text = "Search up"
        '
        'chkMatchField
        '
        Me.chkMatchField.AutoSize = True
        Me.chkMatchField.Location = New System.Drawing.Point(20, 76)
        Me.chkMatchField.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMatchField.Name = "chkMatchField"
        Me.chkMatchField.Size = New System.Drawing.Size(119, 17)
        Me.chkMatchField.TabIndex = 8
        Me.chkMatchField.Text = "Match whole field"
        '
        'chkMatchCase
        '
        Me.chkMatchCase.AutoSize = True
        Me.chkMatchCase.Location = New System.Drawing.Point(20, 51)
        Me.chkMatchCase.Margin = New System.Windows.Forms.Padding(4)
        Me.chkMatchCase.Name = "chkMatchCase"
        Me.chkMatchCase.Size = New System.Drawing.Size(83, 17)
        Me.chkMatchCase.TabIndex = 7
        Me.chkMatchCase.Text = "Match case"
        '
        'lblLookIn
        '
        Me.lblLookIn.AutoSize = True
        Me.lblLookIn.Location = New System.Drawing.Point(13, 91)
        Me.lblLookIn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLookIn.Name = "lblLookIn"
        Me.lblLookIn.Size = New System.Drawing.Size(48, 13)
        Me.lblLookIn.TabIndex = 15
        Me.lblLookIn.Text = "Look in:"
        '
        'lblReplace
        '
        Me.lblReplace.AutoSize = True
        Me.lblReplace.Location = New System.Drawing.Point(13, 50)
        Me.lblReplace.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblReplace.Name = "lblReplace"
        Me.lblReplace.Size = New System.Drawing.Size(76, 13)
        Me.lblReplace.TabIndex = 13
        Me.lblReplace.Text = "Replace with:"
        '
        'lblFind
        '
        Me.lblFind.AutoSize = True
        Me.lblFind.Location = New System.Drawing.Point(13, 9)
        Me.lblFind.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFind.Name = "lblFind"
        Me.lblFind.Size = New System.Drawing.Size(65, 13)
        Me.lblFind.TabIndex = 10
        Me.lblFind.Text = "Find what :"
        '
        'FindText
        '
        Me.FindText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FindText.AutoCompleteDisplayMember = Nothing
        Me.FindText.AutoCompleteValueMember = Nothing
        Me.FindText.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.FindText.Location = New System.Drawing.Point(13, 26)
        Me.FindText.Margin = New System.Windows.Forms.Padding(4)
        Me.FindText.Name = "FindText"
        Me.FindText.RootElement.UseDefaultDisabledPaint = True
        Me.FindText.Size = New System.Drawing.Size(263, 20)
        Me.FindText.TabIndex = 465
        '
        'ReplaceText
        '
        Me.ReplaceText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReplaceText.AutoCompleteDisplayMember = Nothing
        Me.ReplaceText.AutoCompleteValueMember = Nothing
        Me.ReplaceText.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ReplaceText.Location = New System.Drawing.Point(13, 67)
        Me.ReplaceText.Margin = New System.Windows.Forms.Padding(4)
        Me.ReplaceText.Name = "ReplaceText"
        Me.ReplaceText.RootElement.UseDefaultDisabledPaint = True
        Me.ReplaceText.Size = New System.Drawing.Size(263, 20)
        Me.ReplaceText.TabIndex = 466
        '
        'LookIn
        '
        Me.LookIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LookIn.AutoCompleteDisplayMember = Nothing
        Me.LookIn.AutoCompleteValueMember = Nothing
        Me.LookIn.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.LookIn.Location = New System.Drawing.Point(13, 108)
        Me.LookIn.Margin = New System.Windows.Forms.Padding(4)
        Me.LookIn.Name = "LookIn"
        Me.LookIn.RootElement.UseDefaultDisabledPaint = True
        Me.LookIn.Size = New System.Drawing.Size(263, 20)
        Me.LookIn.TabIndex = 467
        '
        'bFind
        '
        Me.bFind.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFind.Location = New System.Drawing.Point(186, 194)
        Me.bFind.Margin = New System.Windows.Forms.Padding(4)
        Me.bFind.Name = "bFind"
        Me.bFind.Size = New System.Drawing.Size(90, 24)
        Me.bFind.TabIndex = 491
        Me.bFind.Text = "Find Next"
        '
        'bReplace
        '
        Me.bReplace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bReplace.Location = New System.Drawing.Point(186, 226)
        Me.bReplace.Margin = New System.Windows.Forms.Padding(4)
        Me.bReplace.Name = "bReplace"
        Me.bReplace.Size = New System.Drawing.Size(90, 24)
        Me.bReplace.TabIndex = 492
        Me.bReplace.Text = "Replace"
        '
        'bReplaceAll
        '
        Me.bReplaceAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bReplaceAll.Location = New System.Drawing.Point(186, 258)
        Me.bReplaceAll.Margin = New System.Windows.Forms.Padding(4)
        Me.bReplaceAll.Name = "bReplaceAll"
        Me.bReplaceAll.Size = New System.Drawing.Size(90, 24)
        Me.bReplaceAll.TabIndex = 493
        Me.bReplaceAll.Text = "Replace All"
        '
        'bFindAll
        '
        Me.bFindAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindAll.Location = New System.Drawing.Point(186, 162)
        Me.bFindAll.Margin = New System.Windows.Forms.Padding(4)
        Me.bFindAll.Name = "bFindAll"
        Me.bFindAll.Size = New System.Drawing.Size(90, 24)
        Me.bFindAll.TabIndex = 490
        Me.bFindAll.Text = "Find All"
        '
        'FormFindReplace
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(289, 303)
        Me.Controls.Add(Me.bReplaceAll)
        Me.Controls.Add(Me.bReplace)
        Me.Controls.Add(Me.bFind)
        Me.Controls.Add(Me.bFindAll)
        Me.Controls.Add(Me.LookIn)
        Me.Controls.Add(Me.ReplaceText)
        Me.Controls.Add(Me.FindText)
        Me.Controls.Add(Me.OptionGroup)
        Me.Controls.Add(Me.lblLookIn)
        Me.Controls.Add(Me.lblReplace)
        Me.Controls.Add(Me.lblFind)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FormFindReplace"
        Me.RootElement.ApplyShapeToControl = True
        Me.ShowIcon = False
        Me.Text = "Find and Replace"
        Me.OptionGroup.ResumeLayout(False)
        Me.OptionGroup.PerformLayout()
        CType(Me.FindText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ReplaceText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bFind, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bReplace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bReplaceAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bFindAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OptionGroup As GroupBox
    Friend WithEvents chkSearchHidden As CheckBox
    Friend WithEvents chkSearchUp As CheckBox
    Friend WithEvents chkMatchField As CheckBox
    Friend WithEvents chkMatchCase As CheckBox
    Friend WithEvents lblLookIn As Label
    Friend WithEvents lblReplace As Label
    Friend WithEvents lblFind As Label
    Friend WithEvents chkSearchAllFields As CheckBox
    Friend WithEvents FindText As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ReplaceText As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LookIn As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bFind As Telerik.WinControls.UI.RadButton
    Friend WithEvents bReplace As Telerik.WinControls.UI.RadButton
    Friend WithEvents bReplaceAll As Telerik.WinControls.UI.RadButton
    Friend WithEvents bFindAll As Telerik.WinControls.UI.RadButton
End Class
