<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormWSDBList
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
        Me.RadGridDBList = New Telerik.WinControls.UI.RadGridView()
        Me.bSelect = New Telerik.WinControls.UI.RadButton()
        Me.bCancel = New Telerik.WinControls.UI.RadButton()
        CType(Me.RadGridDBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridDBList.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadGridDBList
        '
        Me.RadGridDBList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadGridDBList.Location = New System.Drawing.Point(-4, 0)
        Me.RadGridDBList.Margin = New System.Windows.Forms.Padding(0)
        Me.RadGridDBList.MasterTemplate.AllowColumnReorder = False
        Me.RadGridDBList.MasterTemplate.MultiSelect = True
        Me.RadGridDBList.Name = "RadGridDBList"
        Me.RadGridDBList.Size = New System.Drawing.Size(429, 304)
        Me.RadGridDBList.TabIndex = 3
        Me.RadGridDBList.Text = "RadGridView1"
        '
        'bSelect
        '
        Me.bSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSelect.Location = New System.Drawing.Point(266, 316)
        Me.bSelect.Name = "bSelect"
        Me.bSelect.Size = New System.Drawing.Size(69, 24)
        Me.bSelect.TabIndex = 499
        Me.bSelect.Text = "Select"
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.Location = New System.Drawing.Point(341, 316)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(69, 24)
        Me.bCancel.TabIndex = 498
        Me.bCancel.Text = "Cancel"
        '
        'FormWSDBList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 350)
        Me.Controls.Add(Me.bSelect)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.RadGridDBList)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormWSDBList"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormWSDBList"
        CType(Me.RadGridDBList.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridDBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RadGridDBList As Telerik.WinControls.UI.RadGridView
    Friend WithEvents bSelect As Telerik.WinControls.UI.RadButton
    Friend WithEvents bCancel As Telerik.WinControls.UI.RadButton
End Class
