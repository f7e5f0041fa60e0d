<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormJupiterLocalities
    Inherits Telerik.WinControls.UI.RadForm

    'Forms overrider Dispose til at rense komponentlisten.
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

    'Påkrævet af Windows Formular-designeren
    Private components As System.ComponentModel.IContainer

    'BEMÆRK: Følgende procedure kræves af Windows Formular-designeren
    'Det kan ændres med Windows Formular-designeren.  
    'Undlad at ændre det ved hjælp af kodeeditoren.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblOverWrite = New Telerik.WinControls.UI.RadLabel()
        Me.lblCount = New Telerik.WinControls.UI.RadLabel()
        Me.lblLocalityList = New Telerik.WinControls.UI.RadLabel()
        Me.lblLocality = New Telerik.WinControls.UI.RadLabel()
        Me.lblTitle = New Telerik.WinControls.UI.RadLabel()
        Me.ExitButton = New Telerik.WinControls.UI.RadButton()
        Me.FilterButton = New Telerik.WinControls.UI.RadButton()
        Me.AddAllRowsButton = New Telerik.WinControls.UI.RadButton()
        Me.AddSelectedRowsButton = New Telerik.WinControls.UI.RadButton()
        Me.DeleteItemButton = New Telerik.WinControls.UI.RadButton()
        Me.DeleteButton = New Telerik.WinControls.UI.RadButton()
        Me.UpdateButton = New Telerik.WinControls.UI.RadButton()
        Me.NewButton = New Telerik.WinControls.UI.RadButton()
        Me.OverWrite = New Telerik.WinControls.UI.RadCheckBox()
        Me.LocalityList = New Telerik.WinControls.UI.RadDropDownList()
        Me.Locality = New Telerik.WinControls.UI.RadTextBox()
        Me.Title = New Telerik.WinControls.UI.RadTextBox()
        Me.Count = New Telerik.WinControls.UI.RadTextBox()
        Me.LocalityTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.lblMunicipalityNo2007List = New Telerik.WinControls.UI.RadLabel()
        Me.MunicipalityNo2007List = New Telerik.WinControls.UI.RadDropDownList()
        Me.NewFormButton = New Telerik.WinControls.UI.RadButton()
        CType(Me.lblOverWrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLocalityList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLocality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExitButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FilterButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddAllRowsButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddSelectedRowsButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeleteItemButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DeleteButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpdateButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OverWrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocalityList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Locality, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Title, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Count, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocalityTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMunicipalityNo2007List, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MunicipalityNo2007List, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NewFormButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblOverWrite
        '
        Me.lblOverWrite.Location = New System.Drawing.Point(320, 150)
        Me.lblOverWrite.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblOverWrite.Name = "lblOverWrite"
        Me.lblOverWrite.Size = New System.Drawing.Size(60, 18)
        Me.lblOverWrite.TabIndex = 523
        Me.lblOverWrite.Text = "Overwrite?"
        '
        'lblCount
        '
        Me.lblCount.Location = New System.Drawing.Point(320, 126)
        Me.lblCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(35, 18)
        Me.lblCount.TabIndex = 522
        Me.lblCount.Text = "Antal:"
        '
        'lblLocalityList
        '
        Me.lblLocalityList.Location = New System.Drawing.Point(320, 41)
        Me.lblLocalityList.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLocalityList.Name = "lblLocalityList"
        Me.lblLocalityList.Size = New System.Drawing.Size(51, 18)
        Me.lblLocalityList.TabIndex = 521
        Me.lblLocalityList.Text = "Lokalitet:"
        '
        'lblLocality
        '
        Me.lblLocality.Location = New System.Drawing.Point(320, 70)
        Me.lblLocality.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLocality.Name = "lblLocality"
        Me.lblLocality.Size = New System.Drawing.Size(46, 18)
        Me.lblLocality.TabIndex = 520
        Me.lblLocality.Text = "Locality:"
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(320, 98)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(30, 18)
        Me.lblTitle.TabIndex = 519
        Me.lblTitle.Text = "Title:"
        '
        'ExitButton
        '
        Me.ExitButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExitButton.Location = New System.Drawing.Point(443, 472)
        Me.ExitButton.Margin = New System.Windows.Forms.Padding(4)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(125, 24)
        Me.ExitButton.TabIndex = 516
        Me.ExitButton.Text = "Exit"
        '
        'FilterButton
        '
        Me.FilterButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterButton.Location = New System.Drawing.Point(443, 440)
        Me.FilterButton.Margin = New System.Windows.Forms.Padding(4)
        Me.FilterButton.Name = "FilterButton"
        Me.FilterButton.Size = New System.Drawing.Size(125, 24)
        Me.FilterButton.TabIndex = 515
        Me.FilterButton.Text = "Filter to Selection"
        '
        'AddAllRowsButton
        '
        Me.AddAllRowsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddAllRowsButton.Location = New System.Drawing.Point(443, 323)
        Me.AddAllRowsButton.Margin = New System.Windows.Forms.Padding(4)
        Me.AddAllRowsButton.Name = "AddAllRowsButton"
        Me.AddAllRowsButton.Size = New System.Drawing.Size(125, 24)
        Me.AddAllRowsButton.TabIndex = 514
        Me.AddAllRowsButton.Text = "Add All Rows"
        '
        'AddSelectedRowsButton
        '
        Me.AddSelectedRowsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AddSelectedRowsButton.Location = New System.Drawing.Point(443, 291)
        Me.AddSelectedRowsButton.Margin = New System.Windows.Forms.Padding(4)
        Me.AddSelectedRowsButton.Name = "AddSelectedRowsButton"
        Me.AddSelectedRowsButton.Size = New System.Drawing.Size(125, 24)
        Me.AddSelectedRowsButton.TabIndex = 513
        Me.AddSelectedRowsButton.Text = "Add Selected Rows"
        '
        'DeleteItemButton
        '
        Me.DeleteItemButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DeleteItemButton.Location = New System.Drawing.Point(443, 355)
        Me.DeleteItemButton.Margin = New System.Windows.Forms.Padding(4)
        Me.DeleteItemButton.Name = "DeleteItemButton"
        Me.DeleteItemButton.Size = New System.Drawing.Size(125, 24)
        Me.DeleteItemButton.TabIndex = 512
        Me.DeleteItemButton.Text = "Delete Item"
        '
        'DeleteButton
        '
        Me.DeleteButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DeleteButton.Location = New System.Drawing.Point(443, 240)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(4)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.Size = New System.Drawing.Size(125, 24)
        Me.DeleteButton.TabIndex = 511
        Me.DeleteButton.Text = "Delete"
        '
        'UpdateButton
        '
        Me.UpdateButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpdateButton.Location = New System.Drawing.Point(443, 208)
        Me.UpdateButton.Margin = New System.Windows.Forms.Padding(4)
        Me.UpdateButton.Name = "UpdateButton"
        Me.UpdateButton.Size = New System.Drawing.Size(125, 24)
        Me.UpdateButton.TabIndex = 510
        Me.UpdateButton.Text = "Update"
        '
        'NewButton
        '
        Me.NewButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewButton.Location = New System.Drawing.Point(443, 176)
        Me.NewButton.Margin = New System.Windows.Forms.Padding(4)
        Me.NewButton.Name = "NewButton"
        Me.NewButton.Size = New System.Drawing.Size(125, 24)
        Me.NewButton.TabIndex = 509
        Me.NewButton.Text = "New"
        '
        'OverWrite
        '
        Me.OverWrite.Location = New System.Drawing.Point(443, 153)
        Me.OverWrite.Margin = New System.Windows.Forms.Padding(4)
        Me.OverWrite.Name = "OverWrite"
        Me.OverWrite.Size = New System.Drawing.Size(15, 15)
        Me.OverWrite.TabIndex = 508
        '
        'LocalityList
        '
        Me.LocalityList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LocalityList.AutoCompleteDisplayMember = Nothing
        Me.LocalityList.AutoCompleteValueMember = Nothing
        Me.LocalityList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.LocalityList.Location = New System.Drawing.Point(443, 41)
        Me.LocalityList.Margin = New System.Windows.Forms.Padding(4)
        Me.LocalityList.Name = "LocalityList"
        Me.LocalityList.RootElement.UseDefaultDisabledPaint = True
        Me.LocalityList.Size = New System.Drawing.Size(125, 20)
        Me.LocalityList.TabIndex = 507
        '
        'Locality
        '
        Me.Locality.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Locality.Location = New System.Drawing.Point(443, 69)
        Me.Locality.Margin = New System.Windows.Forms.Padding(4)
        Me.Locality.Name = "Locality"
        Me.Locality.RootElement.UseDefaultDisabledPaint = True
        Me.Locality.Size = New System.Drawing.Size(125, 20)
        Me.Locality.TabIndex = 506
        '
        'Title
        '
        Me.Title.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Title.Location = New System.Drawing.Point(443, 97)
        Me.Title.Margin = New System.Windows.Forms.Padding(4)
        Me.Title.Name = "Title"
        Me.Title.RootElement.UseDefaultDisabledPaint = True
        Me.Title.Size = New System.Drawing.Size(125, 20)
        Me.Title.TabIndex = 505
        '
        'Count
        '
        Me.Count.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Count.Location = New System.Drawing.Point(443, 125)
        Me.Count.Margin = New System.Windows.Forms.Padding(4)
        Me.Count.Name = "Count"
        Me.Count.RootElement.UseDefaultDisabledPaint = True
        Me.Count.Size = New System.Drawing.Size(125, 20)
        Me.Count.TabIndex = 504
        '
        'LocalityTreeView
        '
        Me.LocalityTreeView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LocalityTreeView.Location = New System.Drawing.Point(13, 13)
        Me.LocalityTreeView.Margin = New System.Windows.Forms.Padding(4)
        Me.LocalityTreeView.Name = "LocalityTreeView"
        Me.LocalityTreeView.Size = New System.Drawing.Size(292, 483)
        Me.LocalityTreeView.SpacingBetweenNodes = -1
        Me.LocalityTreeView.TabIndex = 503
        Me.LocalityTreeView.Text = "TreeView"
        '
        'lblMunicipalityNo2007List
        '
        Me.lblMunicipalityNo2007List.Location = New System.Drawing.Point(320, 13)
        Me.lblMunicipalityNo2007List.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMunicipalityNo2007List.Name = "lblMunicipalityNo2007List"
        Me.lblMunicipalityNo2007List.Size = New System.Drawing.Size(60, 18)
        Me.lblMunicipalityNo2007List.TabIndex = 525
        Me.lblMunicipalityNo2007List.Text = "Kommune:"
        '
        'MunicipalityNo2007List
        '
        Me.MunicipalityNo2007List.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MunicipalityNo2007List.AutoCompleteDisplayMember = Nothing
        Me.MunicipalityNo2007List.AutoCompleteValueMember = Nothing
        Me.MunicipalityNo2007List.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.MunicipalityNo2007List.Location = New System.Drawing.Point(443, 13)
        Me.MunicipalityNo2007List.Margin = New System.Windows.Forms.Padding(4)
        Me.MunicipalityNo2007List.Name = "MunicipalityNo2007List"
        Me.MunicipalityNo2007List.RootElement.UseDefaultDisabledPaint = True
        Me.MunicipalityNo2007List.Size = New System.Drawing.Size(125, 20)
        Me.MunicipalityNo2007List.TabIndex = 524
        '
        'NewFormButton
        '
        Me.NewFormButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewFormButton.Location = New System.Drawing.Point(443, 408)
        Me.NewFormButton.Margin = New System.Windows.Forms.Padding(4)
        Me.NewFormButton.Name = "NewFormButton"
        Me.NewFormButton.Size = New System.Drawing.Size(125, 24)
        Me.NewFormButton.TabIndex = 526
        Me.NewFormButton.Text = "New Form"
        '
        'FormJupiterLocalities
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(581, 509)
        Me.Controls.Add(Me.NewFormButton)
        Me.Controls.Add(Me.lblMunicipalityNo2007List)
        Me.Controls.Add(Me.MunicipalityNo2007List)
        Me.Controls.Add(Me.lblOverWrite)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lblLocalityList)
        Me.Controls.Add(Me.lblLocality)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.FilterButton)
        Me.Controls.Add(Me.AddAllRowsButton)
        Me.Controls.Add(Me.AddSelectedRowsButton)
        Me.Controls.Add(Me.DeleteItemButton)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.UpdateButton)
        Me.Controls.Add(Me.NewButton)
        Me.Controls.Add(Me.OverWrite)
        Me.Controls.Add(Me.LocalityList)
        Me.Controls.Add(Me.Locality)
        Me.Controls.Add(Me.Title)
        Me.Controls.Add(Me.Count)
        Me.Controls.Add(Me.LocalityTreeView)
        Me.Name = "FormJupiterLocalities"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormJupiterLocalities"
        CType(Me.lblOverWrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLocalityList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLocality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExitButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FilterButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddAllRowsButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddSelectedRowsButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeleteItemButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DeleteButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpdateButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OverWrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocalityList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Locality, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Title, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Count, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocalityTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMunicipalityNo2007List, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MunicipalityNo2007List, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NewFormButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblOverWrite As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblCount As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblLocalityList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblLocality As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblTitle As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ExitButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents FilterButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents AddAllRowsButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents AddSelectedRowsButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents DeleteItemButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents DeleteButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents UpdateButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents NewButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents OverWrite As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LocalityList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Locality As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Title As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Count As Telerik.WinControls.UI.RadTextBox
    Private WithEvents LocalityTreeView As Telerik.WinControls.UI.RadTreeView
    Friend WithEvents lblMunicipalityNo2007List As Telerik.WinControls.UI.RadLabel
    Friend WithEvents MunicipalityNo2007List As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents NewFormButton As Telerik.WinControls.UI.RadButton
End Class
