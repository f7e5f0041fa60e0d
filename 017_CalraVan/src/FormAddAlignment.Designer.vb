<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAddAlignment
    Inherits Telerik.WinControls.UI.RadForm

    'Formen overskriver Dispose for at rengøre komponentlisten.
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

    'Krævet af Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Bemærk! Følgende procedure kræves af Windows Form Designer
    'Den kan modificeres vha. Windows Form Designer.  
    'Brug ikke kodeeditoren til at foretage ændringer.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAddAlignment))
        Me.bDigitize = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.lblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.lblAlignment = New Telerik.WinControls.UI.RadLabel()
        Me.AlignmentList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bNew = New Telerik.WinControls.UI.RadButton()
        Me.bDelete = New Telerik.WinControls.UI.RadButton()
        Me.bUpdate = New Telerik.WinControls.UI.RadButton()
        Me.AlignmentName = New Telerik.WinControls.UI.RadTextBox()
        Me.lblAlignmentName = New System.Windows.Forms.Label()
        CType(Me.bDigitize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAlignment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlignmentList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlignmentName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bDigitize
        '
        Me.bDigitize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDigitize.Location = New System.Drawing.Point(266, 125)
        Me.bDigitize.Name = "bDigitize"
        Me.bDigitize.Size = New System.Drawing.Size(69, 24)
        Me.bDigitize.TabIndex = 495
        Me.bDigitize.Text = "Digitize"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(341, 125)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 494
        Me.bExit.Text = "Exit"
        '
        'lblProject
        '
        Me.lblProject.Location = New System.Drawing.Point(12, 38)
        Me.lblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(43, 18)
        Me.lblProject.TabIndex = 517
        Me.lblProject.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ProjectList.Location = New System.Drawing.Point(171, 38)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(239, 20)
        Me.ProjectList.TabIndex = 516
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBList.Location = New System.Drawing.Point(171, 12)
        Me.DBList.Name = "DBList"
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(239, 20)
        Me.DBList.TabIndex = 532
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(12, 12)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 531
        Me.lblDB.Text = "Database:"
        '
        'lblAlignment
        '
        Me.lblAlignment.Location = New System.Drawing.Point(13, 64)
        Me.lblAlignment.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblAlignment.Name = "lblAlignment"
        Me.lblAlignment.Size = New System.Drawing.Size(60, 18)
        Me.lblAlignment.TabIndex = 550
        Me.lblAlignment.Text = "Alignment:"
        '
        'AlignmentList
        '
        Me.AlignmentList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlignmentList.AutoCompleteDisplayMember = Nothing
        Me.AlignmentList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AlignmentList.AutoCompleteValueMember = Nothing
        Me.AlignmentList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.AlignmentList.Location = New System.Drawing.Point(171, 64)
        Me.AlignmentList.Name = "AlignmentList"
        Me.AlignmentList.RootElement.UseDefaultDisabledPaint = True
        Me.AlignmentList.Size = New System.Drawing.Size(239, 20)
        Me.AlignmentList.TabIndex = 549
        '
        'bNew
        '
        Me.bNew.Location = New System.Drawing.Point(13, 125)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(69, 24)
        Me.bNew.TabIndex = 555
        Me.bNew.Text = "New"
        '
        'bDelete
        '
        Me.bDelete.Location = New System.Drawing.Point(88, 125)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(69, 24)
        Me.bDelete.TabIndex = 564
        Me.bDelete.Text = "Delete"
        '
        'bUpdate
        '
        Me.bUpdate.Location = New System.Drawing.Point(171, 125)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(69, 24)
        Me.bUpdate.TabIndex = 572
        Me.bUpdate.Text = "Update"
        '
        'AlignmentName
        '
        Me.AlignmentName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlignmentName.Location = New System.Drawing.Point(171, 90)
        Me.AlignmentName.Name = "AlignmentName"
        Me.AlignmentName.RootElement.UseDefaultDisabledPaint = True
        Me.AlignmentName.Size = New System.Drawing.Size(239, 20)
        Me.AlignmentName.TabIndex = 574
        '
        'lblAlignmentName
        '
        Me.lblAlignmentName.Location = New System.Drawing.Point(13, 92)
        Me.lblAlignmentName.Name = "lblAlignmentName"
        Me.lblAlignmentName.Size = New System.Drawing.Size(140, 16)
        Me.lblAlignmentName.TabIndex = 573
        Me.lblAlignmentName.Text = "AlignmentName:"
        '
        'FormAddAlignment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 161)
        Me.Controls.Add(Me.AlignmentName)
        Me.Controls.Add(Me.lblAlignmentName)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.bNew)
        Me.Controls.Add(Me.lblAlignment)
        Me.Controls.Add(Me.AlignmentList)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.bDigitize)
        Me.Controls.Add(Me.bExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 150)
        Me.Name = "FormAddAlignment"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormAddAlignment"
        CType(Me.bDigitize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAlignment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlignmentList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlignmentName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents bDigitize As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblProject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblAlignment As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AlignmentList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents AlignmentName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblAlignmentName As Label
End Class
