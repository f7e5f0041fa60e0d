<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLicenseManager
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
        PageView = New Telerik.WinControls.UI.RadPageView()
        lStatus = New Telerik.WinControls.UI.RadLabel()
        bSave = New Telerik.WinControls.UI.RadButton()
        bExit = New Telerik.WinControls.UI.RadButton()
        CType(PageView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(lStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        ' 
        ' PageView
        ' 
        PageView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        PageView.Location = New System.Drawing.Point(12, 12)
        PageView.Name = "PageView"
        PageView.Size = New System.Drawing.Size(480, 726)
        PageView.TabIndex = 0
        ' 
        ' lStatus
        ' 
        lStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        lStatus.AutoSize = False
        lStatus.Location = New System.Drawing.Point(12, 748)
        lStatus.Name = "lStatus"
        lStatus.Size = New System.Drawing.Size(324, 24)
        lStatus.TabIndex = 1
        ' 
        ' bSave
        ' 
        bSave.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        bSave.Location = New System.Drawing.Point(342, 748)
        bSave.Name = "bSave"
        bSave.Size = New System.Drawing.Size(75, 24)
        bSave.TabIndex = 2
        bSave.Text = "Save"
        ' 
        ' bExit
        ' 
        bExit.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        bExit.Location = New System.Drawing.Point(423, 748)
        bExit.Name = "bExit"
        bExit.Size = New System.Drawing.Size(69, 24)
        bExit.TabIndex = 3
        bExit.Text = "Exit"
        ' 
        ' FormLicenseManager
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New System.Drawing.Size(504, 784)
        Controls.Add(bExit)
        Controls.Add(bSave)
        Controls.Add(lStatus)
        Controls.Add(PageView)
        Me.Name = "FormLicenseManager"
        Me.RootElement.ApplyShapeToControl = True
        Text = "License Manager"
        CType(PageView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(lStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents PageView As Telerik.WinControls.UI.RadPageView
    Friend WithEvents lStatus As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
End Class
