<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLogo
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
        LogoImage = New System.Windows.Forms.PictureBox()
        LogoFile = New System.Windows.Forms.TextBox()
        lblLogoFile = New System.Windows.Forms.Label()
        bLoad = New Telerik.WinControls.UI.RadButton()
        bExit = New Telerik.WinControls.UI.RadButton()
        bGetLogoFile = New Telerik.WinControls.UI.RadButton()
        CType(LogoImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(bGetLogoFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        ' 
        ' LogoImage
        ' 
        LogoImage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        LogoImage.Location = New System.Drawing.Point(12, 43)
        LogoImage.Name = "LogoImage"
        LogoImage.Size = New System.Drawing.Size(420, 279)
        LogoImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        LogoImage.TabIndex = 0
        LogoImage.TabStop = False
        ' 
        ' LogoFile
        ' 
        LogoFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        LogoFile.Location = New System.Drawing.Point(98, 12)
        LogoFile.Name = "LogoFile"
        LogoFile.Size = New System.Drawing.Size(308, 20)
        LogoFile.TabIndex = 208
        ' 
        ' lblLogoFile
        ' 
        lblLogoFile.Location = New System.Drawing.Point(12, 15)
        lblLogoFile.Name = "lblLogoFile"
        lblLogoFile.Size = New System.Drawing.Size(80, 16)
        lblLogoFile.TabIndex = 210
        lblLogoFile.Text = "Logo File:"
        ' 
        ' bLoad
        ' 
        bLoad.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        bLoad.Location = New System.Drawing.Point(275, 328)
        bLoad.Name = "bLoad"
        bLoad.Size = New System.Drawing.Size(82, 24)
        bLoad.TabIndex = 499
        bLoad.Text = "Load"
        ' 
        ' bExit
        ' 
        bExit.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        bExit.Location = New System.Drawing.Point(363, 328)
        bExit.Name = "bExit"
        bExit.Size = New System.Drawing.Size(69, 24)
        bExit.TabIndex = 498
        bExit.Text = "Exit"
        ' 
        ' bGetLogoFile
        ' 
        bGetLogoFile.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        bGetLogoFile.Location = New System.Drawing.Point(412, 13)
        bGetLogoFile.Name = "bGetLogoFile"
        bGetLogoFile.Size = New System.Drawing.Size(20, 20)
        bGetLogoFile.TabIndex = 500
        bGetLogoFile.Text = ". ."
        ' 
        ' FormLogo
        ' 
        AutoScaleDimensions = New System.Drawing.SizeF(6F, 13F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New System.Drawing.Size(446, 364)
        Controls.Add(bGetLogoFile)
        Controls.Add(bLoad)
        Controls.Add(bExit)
        Controls.Add(LogoFile)
        Controls.Add(lblLogoFile)
        Controls.Add(LogoImage)
        Me.Name = "FormLogo"
        Me.RootElement.ApplyShapeToControl = True
        Text = "FormLogo"
        CType(LogoImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bLoad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(bGetLogoFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents LogoImage As PictureBox
    Friend WithEvents LogoFile As TextBox
    Friend WithEvents lblLogoFile As Label
    Friend WithEvents bLoad As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents bGetLogoFile As Telerik.WinControls.UI.RadButton
End Class
