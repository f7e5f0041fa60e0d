<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEditorSimple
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
        Me.RadTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.bOK = New System.Windows.Forms.Button()
        Me.bCancel = New System.Windows.Forms.Button()
        CType(Me.RadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadTextBox
        '
        Me.RadTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RadTextBox.ForeColor = System.Drawing.Color.Black
        Me.RadTextBox.Location = New System.Drawing.Point(2, 3)
        Me.RadTextBox.Multiline = True
        Me.RadTextBox.Name = "RadTextBox"
        Me.RadTextBox.NullText = "Type here..."
        Me.RadTextBox.RootElement.StretchVertically = True
        Me.RadTextBox.Size = New System.Drawing.Size(419, 393)
        Me.RadTextBox.TabIndex = 1
        Me.RadTextBox.TabStop = False
        '
        'bOK
        '
        Me.bOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bOK.Location = New System.Drawing.Point(290, 410)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(56, 24)
        Me.bOK.TabIndex = 32
        Me.bOK.Text = "OK"
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.Location = New System.Drawing.Point(354, 410)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(56, 24)
        Me.bCancel.TabIndex = 33
        Me.bCancel.Text = "Cancel"
        '
        'FormEditorSimple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 446)
        Me.Controls.Add(Me.bOK)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.RadTextBox)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "FormEditorSimple"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormEditorSimple"
        CType(Me.RadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bOK As Button
    Friend WithEvents bCancel As Button
    Public WithEvents RadTextBox As Telerik.WinControls.UI.RadTextBox
End Class
