<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormExpression
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.RadDock = New Telerik.WinControls.UI.Docking.RadDock()
        Me.ExpressionWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ExpressionTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.ToolTabStrip1 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.DataWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadGridData = New Telerik.WinControls.UI.RadGridView()
        Me.OutputWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadGridOutput = New Telerik.WinControls.UI.RadGridView()
        Me.MessageWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.MessageTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.DocumentContainer1 = New Telerik.WinControls.UI.Docking.DocumentContainer()
        Me.bTest = New System.Windows.Forms.Button()
        Me.bExit = New System.Windows.Forms.Button()
        Me.bUpdateForm = New System.Windows.Forms.Button()
        Me.bClear = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.bNew = New System.Windows.Forms.Button()
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadDock.SuspendLayout()
        Me.ExpressionWindow.SuspendLayout()
        CType(Me.ExpressionTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip1.SuspendLayout()
        Me.DataWindow.SuspendLayout()
        CType(Me.RadGridData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OutputWindow.SuspendLayout()
        CType(Me.RadGridOutput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MessageWindow.SuspendLayout()
        CType(Me.MessageTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadDock
        '
        Me.RadDock.ActiveWindow = Me.ExpressionWindow
        Me.RadDock.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RadDock.Controls.Add(Me.ToolTabStrip1)
        Me.RadDock.Controls.Add(Me.DocumentContainer1)
        Me.RadDock.IsCleanUpTarget = True
        Me.RadDock.Location = New System.Drawing.Point(0, 0)
        Me.RadDock.MainDocumentContainer = Me.DocumentContainer1
        Me.RadDock.MainDocumentContainerVisible = False
        Me.RadDock.Name = "RadDock"
        Me.RadDock.Padding = New System.Windows.Forms.Padding(0)
        '
        '
        '
        Me.RadDock.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.RadDock.RootElement.Padding = New System.Windows.Forms.Padding(0)
        Me.RadDock.Size = New System.Drawing.Size(648, 437)
        Me.RadDock.SplitterWidth = 3
        Me.RadDock.TabIndex = 7
        Me.RadDock.TabStop = False
        '
        'ExpressionWindow
        '
        Me.ExpressionWindow.Caption = Nothing
        Me.ExpressionWindow.Controls.Add(Me.ExpressionTextBox)
        Me.ExpressionWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.ExpressionWindow.Location = New System.Drawing.Point(1, 2)
        Me.ExpressionWindow.Name = "ExpressionWindow"
        Me.ExpressionWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ExpressionWindow.Size = New System.Drawing.Size(646, 409)
        Me.ExpressionWindow.Text = "Expression"
        Me.ExpressionWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'ExpressionTextBox
        '
        Me.ExpressionTextBox.AcceptsReturn = True
        Me.ExpressionTextBox.AcceptsTab = True
        Me.ExpressionTextBox.AllowDrop = True
        Me.ExpressionTextBox.AutoSize = False
        Me.ExpressionTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ExpressionTextBox.Font = New System.Drawing.Font("Consolas", 8.25!)
        Me.ExpressionTextBox.ForeColor = System.Drawing.Color.Black
        Me.ExpressionTextBox.Location = New System.Drawing.Point(0, 0)
        Me.ExpressionTextBox.Multiline = True
        Me.ExpressionTextBox.Name = "ExpressionTextBox"
        Me.ExpressionTextBox.NullText = "Type here..."
        '
        '
        '
        Me.ExpressionTextBox.RootElement.CanFocus = True
        Me.ExpressionTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ExpressionTextBox.Size = New System.Drawing.Size(646, 409)
        Me.ExpressionTextBox.TabIndex = 4
        Me.ExpressionTextBox.TabStop = False
        '
        'ToolTabStrip1
        '
        Me.ToolTabStrip1.CanUpdateChildIndex = True
        Me.ToolTabStrip1.CaptionVisible = False
        Me.ToolTabStrip1.Controls.Add(Me.ExpressionWindow)
        Me.ToolTabStrip1.Controls.Add(Me.DataWindow)
        Me.ToolTabStrip1.Controls.Add(Me.OutputWindow)
        Me.ToolTabStrip1.Controls.Add(Me.MessageWindow)
        Me.ToolTabStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip1.Name = "ToolTabStrip1"
        '
        '
        '
        Me.ToolTabStrip1.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.ToolTabStrip1.SelectedIndex = 0
        Me.ToolTabStrip1.Size = New System.Drawing.Size(648, 437)
        Me.ToolTabStrip1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.1893939!, 0.0!)
        Me.ToolTabStrip1.SizeInfo.SplitterCorrection = New System.Drawing.Size(185, 0)
        Me.ToolTabStrip1.TabIndex = 13
        Me.ToolTabStrip1.TabStop = False
        '
        'DataWindow
        '
        Me.DataWindow.Caption = Nothing
        Me.DataWindow.Controls.Add(Me.RadGridData)
        Me.DataWindow.Location = New System.Drawing.Point(1, 24)
        Me.DataWindow.Name = "DataWindow"
        Me.DataWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DataWindow.Size = New System.Drawing.Size(784, 571)
        Me.DataWindow.Text = "Data"
        Me.DataWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'RadGridData
        '
        Me.RadGridData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGridData.Location = New System.Drawing.Point(0, 0)
        Me.RadGridData.Name = "RadGridData"
        Me.RadGridData.Size = New System.Drawing.Size(784, 571)
        Me.RadGridData.TabIndex = 2
        Me.RadGridData.Text = "RadGridView1"
        '
        'OutputWindow
        '
        Me.OutputWindow.Caption = Nothing
        Me.OutputWindow.Controls.Add(Me.RadGridOutput)
        Me.OutputWindow.Location = New System.Drawing.Point(1, 24)
        Me.OutputWindow.Name = "OutputWindow"
        Me.OutputWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.OutputWindow.Size = New System.Drawing.Size(784, 571)
        Me.OutputWindow.Text = "Output"
        Me.OutputWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'RadGridOutput
        '
        Me.RadGridOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGridOutput.Location = New System.Drawing.Point(0, 0)
        Me.RadGridOutput.MasterTemplate.MultiSelect = True
        Me.RadGridOutput.Name = "RadGridOutput"
        Me.RadGridOutput.Size = New System.Drawing.Size(784, 571)
        Me.RadGridOutput.TabIndex = 2
        Me.RadGridOutput.Text = "RadGridView1"
        '
        'MessageWindow
        '
        Me.MessageWindow.Caption = Nothing
        Me.MessageWindow.Controls.Add(Me.MessageTextBox)
        Me.MessageWindow.Location = New System.Drawing.Point(1, 24)
        Me.MessageWindow.Name = "MessageWindow"
        Me.MessageWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.MessageWindow.Size = New System.Drawing.Size(784, 571)
        Me.MessageWindow.Text = "Messages"
        Me.MessageWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'MessageTextBox
        '
        Me.MessageTextBox.AcceptsReturn = True
        Me.MessageTextBox.AcceptsTab = True
        Me.MessageTextBox.AllowDrop = True
        Me.MessageTextBox.AutoSize = False
        Me.MessageTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MessageTextBox.ForeColor = System.Drawing.Color.Red
        Me.MessageTextBox.Location = New System.Drawing.Point(0, 0)
        Me.MessageTextBox.Multiline = True
        Me.MessageTextBox.Name = "MessageTextBox"
        Me.MessageTextBox.NullText = "Type here..."
        '
        '
        '
        Me.MessageTextBox.RootElement.CanFocus = True
        Me.MessageTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.MessageTextBox.Size = New System.Drawing.Size(784, 571)
        Me.MessageTextBox.TabIndex = 4
        Me.MessageTextBox.TabStop = False
        '
        'DocumentContainer1
        '
        Me.DocumentContainer1.Collapsed = True
        Me.DocumentContainer1.Name = "DocumentContainer1"
        '
        '
        '
        Me.DocumentContainer1.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.DocumentContainer1.RootElement.Padding = New System.Windows.Forms.Padding(5)
        Me.DocumentContainer1.SizeInfo.SizeMode = Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Fill
        Me.DocumentContainer1.SplitterWidth = 3
        Me.DocumentContainer1.TabIndex = 14
        '
        'bTest
        '
        Me.bTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bTest.Location = New System.Drawing.Point(407, 444)
        Me.bTest.Name = "bTest"
        Me.bTest.Size = New System.Drawing.Size(56, 24)
        Me.bTest.TabIndex = 54
        Me.bTest.Text = "Test"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(580, 444)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(56, 24)
        Me.bExit.TabIndex = 55
        Me.bExit.Text = "Exit"
        '
        'bUpdateForm
        '
        Me.bUpdateForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateForm.Location = New System.Drawing.Point(469, 444)
        Me.bUpdateForm.Name = "bUpdateForm"
        Me.bUpdateForm.Size = New System.Drawing.Size(105, 24)
        Me.bUpdateForm.TabIndex = 56
        Me.bUpdateForm.Text = "&Update Control"
        '
        'bClear
        '
        Me.bClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bClear.Location = New System.Drawing.Point(12, 444)
        Me.bClear.Name = "bClear"
        Me.bClear.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.bClear.Size = New System.Drawing.Size(56, 24)
        Me.bClear.TabIndex = 57
        Me.bClear.Text = "Clear"
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(74, 444)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(207, 21)
        Me.ComboBox1.TabIndex = 58
        '
        'bNew
        '
        Me.bNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bNew.Location = New System.Drawing.Point(287, 444)
        Me.bNew.Name = "bNew"
        Me.bNew.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.bNew.Size = New System.Drawing.Size(56, 24)
        Me.bNew.TabIndex = 59
        Me.bNew.Text = "New"
        '
        'FormExpression
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 476)
        Me.Controls.Add(Me.bNew)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.bClear)
        Me.Controls.Add(Me.bUpdateForm)
        Me.Controls.Add(Me.bTest)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.RadDock)
        Me.Name = "FormExpression"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormExpression"
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadDock.ResumeLayout(False)
        Me.ExpressionWindow.ResumeLayout(False)
        CType(Me.ExpressionTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip1.ResumeLayout(False)
        Me.DataWindow.ResumeLayout(False)
        CType(Me.RadGridData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OutputWindow.ResumeLayout(False)
        CType(Me.RadGridOutput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MessageWindow.ResumeLayout(False)
        CType(Me.MessageTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RadDock As Telerik.WinControls.UI.Docking.RadDock
    Friend WithEvents DocumentContainer1 As Telerik.WinControls.UI.Docking.DocumentContainer
    Private WithEvents ExpressionWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ToolTabStrip1 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Private WithEvents DataWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents RadGridData As Telerik.WinControls.UI.RadGridView
    Private WithEvents MessageWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents OutputWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents RadGridOutput As Telerik.WinControls.UI.RadGridView
    Friend WithEvents bTest As Button
    Friend WithEvents bExit As Button
    Public WithEvents MessageTextBox As Telerik.WinControls.UI.RadTextBox
    Public WithEvents ExpressionTextBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bUpdateForm As Button
    Private WithEvents bClear As Button
    Friend WithEvents ComboBox1 As ComboBox
    Private WithEvents bNew As Button
End Class
