<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSelection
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
        Me.SelectionTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.Count = New Telerik.WinControls.UI.RadTextBox()
        Me.Description = New Telerik.WinControls.UI.RadTextBox()
        Me.Selection = New Telerik.WinControls.UI.RadTextBox()
        Me.SelectionList = New Telerik.WinControls.UI.RadDropDownList()
        Me.OverWrite = New Telerik.WinControls.UI.RadCheckBox()
        Me.NewButton = New Telerik.WinControls.UI.RadButton()
        Me.UpdateButton = New Telerik.WinControls.UI.RadButton()
        Me.DeleteButton = New Telerik.WinControls.UI.RadButton()
        Me.DeleteItemButton = New Telerik.WinControls.UI.RadButton()
        Me.AddSelectedRowsButton = New Telerik.WinControls.UI.RadButton()
        Me.AddAllRowsButton = New Telerik.WinControls.UI.RadButton()
        Me.FilterToSelectionButton = New Telerik.WinControls.UI.RadButton()
        Me.ExitButton = New Telerik.WinControls.UI.RadButton()
        Me.lblProjectList = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDescription = New Telerik.WinControls.UI.RadLabel()
        Me.lblSelection = New Telerik.WinControls.UI.RadLabel()
        Me.lblSelectionList = New Telerik.WinControls.UI.RadLabel()
        Me.lblCount = New Telerik.WinControls.UI.RadLabel()
        Me.lblOverWrite = New Telerik.WinControls.UI.RadLabel()
        Me.CopyButton = New Telerik.WinControls.UI.RadButton()
        Me.AddAreaButton = New Telerik.WinControls.UI.RadButton()
        Me.ToggleViewButton = New Telerik.WinControls.UI.RadToggleButton()
        Me.FilterToItemButton = New Telerik.WinControls.UI.RadButton()
        CType(Me.SelectionTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Count, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Selection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OverWrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpdateButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeleteButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeleteItemButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddSelectedRowsButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddAllRowsButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FilterToSelectionButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExitButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSelectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOverWrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CopyButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddAreaButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToggleViewButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FilterToItemButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SelectionTreeView
        '
        Me.SelectionTreeView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SelectionTreeView.Location = New System.Drawing.Point(13, 13)
        Me.SelectionTreeView.Margin = New System.Windows.Forms.Padding(4)
        Me.SelectionTreeView.MultiSelect = True
        Me.SelectionTreeView.Name = "SelectionTreeView"
        Me.SelectionTreeView.Size = New System.Drawing.Size(292, 605)
        Me.SelectionTreeView.SpacingBetweenNodes = -1
        Me.SelectionTreeView.TabIndex = 69
        '
        'Count
        '
        Me.Count.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Count.Location = New System.Drawing.Point(423, 125)
        Me.Count.Margin = New System.Windows.Forms.Padding(4)
        Me.Count.Name = "Count"
        Me.Count.RootElement.UseDefaultDisabledPaint = True
        Me.Count.Size = New System.Drawing.Size(147, 20)
        Me.Count.TabIndex = 461
        '
        'Description
        '
        Me.Description.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Description.Location = New System.Drawing.Point(423, 97)
        Me.Description.Margin = New System.Windows.Forms.Padding(4)
        Me.Description.Name = "Description"
        Me.Description.RootElement.UseDefaultDisabledPaint = True
        Me.Description.Size = New System.Drawing.Size(147, 20)
        Me.Description.TabIndex = 462
        '
        'Selection
        '
        Me.Selection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Selection.Location = New System.Drawing.Point(423, 69)
        Me.Selection.Margin = New System.Windows.Forms.Padding(4)
        Me.Selection.Name = "Selection"
        Me.Selection.RootElement.UseDefaultDisabledPaint = True
        Me.Selection.Size = New System.Drawing.Size(147, 20)
        Me.Selection.TabIndex = 463
        '
        'SelectionList
        '
        Me.SelectionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectionList.AutoCompleteDisplayMember = Nothing
        Me.SelectionList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.SelectionList.AutoCompleteValueMember = Nothing
        Me.SelectionList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.SelectionList.Location = New System.Drawing.Point(423, 41)
        Me.SelectionList.Margin = New System.Windows.Forms.Padding(4)
        Me.SelectionList.Name = "SelectionList"
        Me.SelectionList.RootElement.UseDefaultDisabledPaint = True
        Me.SelectionList.Size = New System.Drawing.Size(147, 20)
        Me.SelectionList.TabIndex = 464
        '
        'OverWrite
        '
        Me.OverWrite.Location = New System.Drawing.Point(423, 153)
        Me.OverWrite.Margin = New System.Windows.Forms.Padding(4)
        Me.OverWrite.Name = "OverWrite"
        Me.OverWrite.Size = New System.Drawing.Size(15, 15)
        Me.OverWrite.TabIndex = 479
        '
        'NewButton
        '
        Me.NewButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewButton.Location = New System.Drawing.Point(423, 182)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(4)
        Me.NewButton.Name = "NewButton"
        Me.NewButton.Size = New System.Drawing.Size(147, 24)
        Me.NewButton.TabIndex = 489
        Me.NewButton.Text = "New"
        '
        'UpdateButton
        '
        Me.UpdateButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpdateButton.Location = New System.Drawing.Point(423, 214)
        Me.UpdateButton.Margin = New System.Windows.Forms.Padding(4)
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.Size = New System.Drawing.Size(147, 24)
        Me.UpdateButton.TabIndex = 490
        Me.UpdateButton.Text = "Update"
        '
        'DeleteButton
        '
        Me.DeleteButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DeleteButton.Location = New System.Drawing.Point(423, 280)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(4)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(147, 24)
        Me.DeleteButton.TabIndex = 490
        Me.DeleteButton.Text = "Delete"
        '
        'DeleteItemButton
        '
        Me.DeleteItemButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DeleteItemButton.Location = New System.Drawing.Point(423, 434)
        Me.DeleteItemButton.Margin = New System.Windows.Forms.Padding(4)
        Me.DeleteItemButton.Name = "DeleteItemButton"
        Me.DeleteItemButton.Size = New System.Drawing.Size(147, 24)
        Me.DeleteItemButton.TabIndex = 491
        Me.DeleteItemButton.Text = "Delete Item"
        '
        'AddSelectedRowsButton
        '
        Me.AddSelectedRowsButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddSelectedRowsButton.Location = New System.Drawing.Point(423, 370)
        Me.AddSelectedRowsButton.Margin = New System.Windows.Forms.Padding(4)
        Me.AddSelectedRowsButton.Name = "AddSelectedRowsButton"
        Me.AddSelectedRowsButton.Size = New System.Drawing.Size(147, 24)
        Me.AddSelectedRowsButton.TabIndex = 492
        Me.AddSelectedRowsButton.Text = "Add Selected Rows"
        '
        'AddAllRowsButton
        '
        Me.AddAllRowsButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddAllRowsButton.Location = New System.Drawing.Point(423, 402)
        Me.AddAllRowsButton.Margin = New System.Windows.Forms.Padding(4)
        Me.AddAllRowsButton.Name = "AddAllRowsButton"
        Me.AddAllRowsButton.Size = New System.Drawing.Size(147, 24)
        Me.AddAllRowsButton.TabIndex = 493
        Me.AddAllRowsButton.Text = "Add All Rows"
        '
        'FilterToSelectionButton
        '
        Me.FilterToSelectionButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterToSelectionButton.Location = New System.Drawing.Point(423, 481)
        Me.FilterToSelectionButton.Margin = New System.Windows.Forms.Padding(4)
        Me.FilterToSelectionButton.Name = "FilterToSelectionButton"
        Me.FilterToSelectionButton.Size = New System.Drawing.Size(147, 24)
        Me.FilterToSelectionButton.TabIndex = 494
        Me.FilterToSelectionButton.Text = "Filter to Selection"
        '
        'ExitButton
        '
        Me.ExitButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExitButton.Location = New System.Drawing.Point(423, 594)
        Me.ExitButton.Margin = New System.Windows.Forms.Padding(4)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(147, 24)
        Me.ExitButton.TabIndex = 495
        Me.ExitButton.Text = "Exit"
        '
        'lblProjectList
        '
        Me.lblProjectList.Location = New System.Drawing.Point(330, 13)
        Me.lblProjectList.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblProjectList.Name = "lblProjectList"
        Me.lblProjectList.Size = New System.Drawing.Size(43, 18)
        Me.lblProjectList.TabIndex = 497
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
        Me.ProjectList.Location = New System.Drawing.Point(423, 13)
        Me.ProjectList.Margin = New System.Windows.Forms.Padding(4)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(147, 20)
        Me.ProjectList.TabIndex = 496
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(330, 98)
        Me.lblDescription.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(66, 18)
        Me.lblDescription.TabIndex = 498
        Me.lblDescription.Text = "Description:"
        '
        'lblSelection
        '
        Me.lblSelection.Location = New System.Drawing.Point(330, 70)
        Me.lblSelection.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelection.Name = "lblSelection"
        Me.lblSelection.Size = New System.Drawing.Size(54, 18)
        Me.lblSelection.TabIndex = 499
        Me.lblSelection.Text = "Selection:"
        '
        'lblSelectionList
        '
        Me.lblSelectionList.Location = New System.Drawing.Point(330, 41)
        Me.lblSelectionList.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSelectionList.Name = "lblSelectionList"
        Me.lblSelectionList.Size = New System.Drawing.Size(54, 18)
        Me.lblSelectionList.TabIndex = 500
        Me.lblSelectionList.Text = "Selection:"
        '
        'lblCount
        '
        Me.lblCount.Location = New System.Drawing.Point(330, 126)
        Me.lblCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(35, 18)
        Me.lblCount.TabIndex = 501
        Me.lblCount.Text = "Antal:"
        '
        'lblOverWrite
        '
        Me.lblOverWrite.Location = New System.Drawing.Point(330, 150)
        Me.lblOverWrite.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOverWrite.Name = "lblOverWrite"
        Me.lblOverWrite.Size = New System.Drawing.Size(60, 18)
        Me.lblOverWrite.TabIndex = 502
        Me.lblOverWrite.Text = "Overwrite?"
        '
        'CopyButton
        '
        Me.CopyButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyButton.Location = New System.Drawing.Point(423, 246)
        Me.CopyButton.Margin = New System.Windows.Forms.Padding(4)
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Size = New System.Drawing.Size(147, 24)
        Me.CopyButton.TabIndex = 503
        Me.CopyButton.Text = "Copy"
        '
        'AddAreaButton
        '
        Me.AddAreaButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddAreaButton.Location = New System.Drawing.Point(423, 324)
        Me.AddAreaButton.Margin = New System.Windows.Forms.Padding(4)
        Me.AddAreaButton.Name = "AddAreaButton"
        Me.AddAreaButton.Size = New System.Drawing.Size(147, 24)
        Me.AddAreaButton.TabIndex = 504
        Me.AddAreaButton.Text = "Add Area"
        '
        'ToggleViewButton
        '
        Me.ToggleViewButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToggleViewButton.Location = New System.Drawing.Point(423, 549)
        Me.ToggleViewButton.Name = "ToggleViewButton"
        Me.ToggleViewButton.Size = New System.Drawing.Size(147, 24)
        Me.ToggleViewButton.TabIndex = 505
        Me.ToggleViewButton.Text = "Toggle View"
        '
        'FilterToItemButton
        '
        Me.FilterToItemButton.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterToItemButton.Location = New System.Drawing.Point(423, 513)
        Me.FilterToItemButton.Margin = New System.Windows.Forms.Padding(4)
        Me.FilterToItemButton.Name = "FilterToItemButton"
        Me.FilterToItemButton.Size = New System.Drawing.Size(147, 24)
        Me.FilterToItemButton.TabIndex = 506
        Me.FilterToItemButton.Text = "Filter to Item"
        '
        'FormSelection
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(583, 631)
        Me.Controls.Add(Me.FilterToItemButton)
        Me.Controls.Add(Me.ToggleViewButton)
        Me.Controls.Add(Me.AddAreaButton)
        Me.Controls.Add(Me.CopyButton)
        Me.Controls.Add(Me.lblOverWrite)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lblSelectionList)
        Me.Controls.Add(Me.lblSelection)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblProjectList)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.FilterToSelectionButton)
        Me.Controls.Add(Me.AddAllRowsButton)
        Me.Controls.Add(Me.AddSelectedRowsButton)
        Me.Controls.Add(Me.DeleteItemButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.UpdateButton)
        Me.Controls.Add(Me.NewButton)
        Me.Controls.Add(Me.OverWrite)
        Me.Controls.Add(Me.SelectionList)
        Me.Controls.Add(Me.Selection)
        Me.Controls.Add(Me.Description)
        Me.Controls.Add(Me.Count)
        Me.Controls.Add(Me.SelectionTreeView)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FormSelection"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Selections"
        CType(Me.SelectionTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Count, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Selection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OverWrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpdateButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeleteButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeleteItemButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddSelectedRowsButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddAllRowsButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FilterToSelectionButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExitButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSelectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOverWrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CopyButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddAreaButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToggleViewButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FilterToItemButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents SelectionTreeView As Telerik.WinControls.UI.RadTreeView
    Friend WithEvents Count As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Description As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Selection As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SelectionList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents OverWrite As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents NewButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents UpdateButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents DeleteButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents DeleteItemButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents AddSelectedRowsButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents AddAllRowsButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents FilterToSelectionButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents ExitButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblProjectList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDescription As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblSelection As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblSelectionList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblCount As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblOverWrite As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CopyButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents AddAreaButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents ToggleViewButton As Telerik.WinControls.UI.RadToggleButton
    Friend WithEvents FilterToItemButton As Telerik.WinControls.UI.RadButton
End Class
