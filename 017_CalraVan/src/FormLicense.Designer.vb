<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLicense
    Inherits FormLogin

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
        lResult = New Telerik.WinControls.UI.RadLabel()
        CType(lResult, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        ' 
        ' lResult
        ' 
        lResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        lResult.AutoSize = False
        lResult.Location = New System.Drawing.Point(12, 320)
        lResult.Name = "lResult"
        lResult.Size = New System.Drawing.Size(415, 80)
        lResult.TabIndex = 20
        lResult.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        ' 
        ' FormLicense
        ' 
        Controls.Add(lResult)
        Me.Name = "FormLicense"
        Me.RootElement.ApplyShapeToControl = True
        Text = "License"
        CType(lResult, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents lResult As Telerik.WinControls.UI.RadLabel
End Class
