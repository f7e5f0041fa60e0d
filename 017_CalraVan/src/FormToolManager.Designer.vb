<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormToolManager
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
        Me.ToolTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.SearchBox = New Telerik.WinControls.UI.RadTextBox()
        Me.ExitButton = New Telerik.WinControls.UI.RadButton()
        Me.FilterButton = New Telerik.WinControls.UI.RadButton()
        Me.RadButton1 = New Telerik.WinControls.UI.RadButton()
        CType(Me.ToolTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ExitButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FilterButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTreeView
        '
        Me.ToolTreeView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ToolTreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ToolTreeView.Location = New System.Drawing.Point(13, 32)
        Me.ToolTreeView.Margin = New System.Windows.Forms.Padding(4)
        Me.ToolTreeView.Name = "ToolTreeView"
        Me.ToolTreeView.Size = New System.Drawing.Size(292, 511)
        Me.ToolTreeView.SpacingBetweenNodes = -1
        Me.ToolTreeView.TabIndex = 70
        Me.ToolTreeView.Text = "TreeView"
        '
        'SearchBox
        '
        Me.SearchBox.Location = New System.Drawing.Point(13, 9)
        Me.SearchBox.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchBox.Name = "SearchBox"
        Me.SearchBox.NullText = "Type here to filter"
        Me.SearchBox.Size = New System.Drawing.Size(292, 20)
        Me.SearchBox.TabIndex = 71
        Me.SearchBox.TabStop = False
        '
        'ExitButton
        '
        Me.ExitButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExitButton.Location = New System.Drawing.Point(531, 517)
        Me.ExitButton.Margin = New System.Windows.Forms.Padding(4)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(125, 24)
        Me.ExitButton.TabIndex = 497
        Me.ExitButton.Text = "Exit"
        '
        'FilterButton
        '
        Me.FilterButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterButton.Location = New System.Drawing.Point(531, 485)
        Me.FilterButton.Margin = New System.Windows.Forms.Padding(4)
        Me.FilterButton.Name = "FilterButton"
        Me.FilterButton.Size = New System.Drawing.Size(125, 24)
        Me.FilterButton.TabIndex = 496
        Me.FilterButton.Text = "Filter to Selection"
        '
        'RadButton1
        '
        Me.RadButton1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadButton1.Location = New System.Drawing.Point(434, 179)
        Me.RadButton1.Margin = New System.Windows.Forms.Padding(4)
        Me.RadButton1.Name = "RadButton1"
        Me.RadButton1.Size = New System.Drawing.Size(125, 24)
        Me.RadButton1.TabIndex = 498
        Me.RadButton1.Text = "Filter to Selection"
        '
        'FormToolManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(669, 563)
        Me.Controls.Add(Me.RadButton1)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.FilterButton)
        Me.Controls.Add(Me.SearchBox)
        Me.Controls.Add(Me.ToolTreeView)
        Me.Name = "FormToolManager"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormToolManager"
        CType(Me.ToolTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ExitButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FilterButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadButton1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents ToolTreeView As Telerik.WinControls.UI.RadTreeView
    Private WithEvents SearchBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ExitButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents FilterButton As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadButton1 As Telerik.WinControls.UI.RadButton
End Class
