<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormManager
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
        Me.ParameterWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ToolTabStrip3 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.FormTreeWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.SearchBox = New Telerik.WinControls.UI.RadTextBox()
        Me.FormTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.RadSplitContainer1 = New Telerik.WinControls.UI.RadSplitContainer()
        Me.ToolTabStrip1 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.PageListWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.FormListWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ColumnListWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ConditionListWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ToolListWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ToolTabStrip2 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.CodeWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.CodeTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.MessageWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.MessageTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.DocumentContainer = New Telerik.WinControls.UI.Docking.DocumentContainer()
        Me.PageDescriptionListWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.FormDescriptionListWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadDock.SuspendLayout()
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip3.SuspendLayout()
        Me.FormTreeWindow.SuspendLayout()
        CType(Me.SearchBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FormTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadSplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadSplitContainer1.SuspendLayout()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip1.SuspendLayout()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip2.SuspendLayout()
        Me.CodeWindow.SuspendLayout()
        CType(Me.CodeTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MessageWindow.SuspendLayout()
        CType(Me.MessageTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadDock
        '
        Me.RadDock.ActiveWindow = Me.PageListWindow
        Me.RadDock.Controls.Add(Me.ToolTabStrip3)
        Me.RadDock.Controls.Add(Me.RadSplitContainer1)
        Me.RadDock.Controls.Add(Me.DocumentContainer)
        Me.RadDock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadDock.IsCleanUpTarget = True
        Me.RadDock.Location = New System.Drawing.Point(0, 0)
        Me.RadDock.MainDocumentContainer = Me.DocumentContainer
        Me.RadDock.MainDocumentContainerVisible = False
        Me.RadDock.Name = "RadDock"
        '
        '
        '
        Me.RadDock.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadDock.Size = New System.Drawing.Size(986, 611)
        Me.RadDock.SplitterWidth = 3
        Me.RadDock.TabIndex = 8
        Me.RadDock.TabStop = False
        Me.RadDock.ToolWindowInsertOrder = CType(2, Telerik.WinControls.UI.Docking.DockWindowInsertOrder)
        '
        'ParameterWindow
        '
        Me.ParameterWindow.Caption = Nothing
        Me.ParameterWindow.DocumentButtons = CType(4, Telerik.WinControls.UI.Docking.DocumentStripButtons)
        Me.ParameterWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParameterWindow.Location = New System.Drawing.Point(1, 2)
        Me.ParameterWindow.Name = "ParameterWindow"
        Me.ParameterWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ParameterWindow.Size = New System.Drawing.Size(559, 272)
        Me.ParameterWindow.Text = "Parameters"
        Me.ParameterWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'ToolTabStrip3
        '
        Me.ToolTabStrip3.CanUpdateChildIndex = True
        Me.ToolTabStrip3.Controls.Add(Me.FormTreeWindow)
        Me.ToolTabStrip3.Location = New System.Drawing.Point(5, 5)
        Me.ToolTabStrip3.Name = "ToolTabStrip3"
        '
        '
        '
        Me.ToolTabStrip3.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip3.SelectedIndex = 0
        Me.ToolTabStrip3.Size = New System.Drawing.Size(235, 601)
        Me.ToolTabStrip3.SizeInfo.AbsoluteSize = New System.Drawing.Size(200, 437)
        Me.ToolTabStrip3.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.2584789!, 0.0!)
        Me.ToolTabStrip3.SizeInfo.SplitterCorrection = New System.Drawing.Size(-206, 237)
        Me.ToolTabStrip3.TabIndex = 13
        Me.ToolTabStrip3.TabStop = False
        '
        'FormTreeWindow
        '
        Me.FormTreeWindow.Caption = Nothing
        Me.FormTreeWindow.Controls.Add(Me.SearchBox)
        Me.FormTreeWindow.Controls.Add(Me.FormTreeView)
        Me.FormTreeWindow.DocumentButtons = CType(4, Telerik.WinControls.UI.Docking.DocumentStripButtons)
        Me.FormTreeWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormTreeWindow.Location = New System.Drawing.Point(1, 22)
        Me.FormTreeWindow.Name = "FormTreeWindow"
        Me.FormTreeWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.FormTreeWindow.Size = New System.Drawing.Size(233, 577)
        Me.FormTreeWindow.Text = "Database Tree"
        Me.FormTreeWindow.ToolCaptionButtons = CType(2, Telerik.WinControls.UI.Docking.ToolStripCaptionButtons)
        '
        'SearchBox
        '
        Me.SearchBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchBox.Location = New System.Drawing.Point(0, 0)
        Me.SearchBox.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchBox.Name = "SearchBox"
        Me.SearchBox.NullText = "Type here to filter"
        Me.SearchBox.Size = New System.Drawing.Size(233, 20)
        Me.SearchBox.TabIndex = 2
        Me.SearchBox.TabStop = False
        '
        'FormTreeView
        '
        Me.FormTreeView.AllowDragDrop = True
        Me.FormTreeView.AllowDrop = True
        Me.FormTreeView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormTreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FormTreeView.Location = New System.Drawing.Point(0, 20)
        Me.FormTreeView.Margin = New System.Windows.Forms.Padding(0)
        Me.FormTreeView.Name = "FormTreeView"
        '
        '
        '
        Me.FormTreeView.RootElement.AutoSizeMode = CType(1, Telerik.WinControls.RadAutoSizeMode)
        Me.FormTreeView.ShowRootLines = False
        Me.FormTreeView.Size = New System.Drawing.Size(235, 557)
        Me.FormTreeView.SpacingBetweenNodes = -1
        Me.FormTreeView.TabIndex = 1
        Me.FormTreeView.Text = "radTreeView1"
        '
        'RadSplitContainer1
        '
        Me.RadSplitContainer1.Controls.Add(Me.ToolTabStrip1)
        Me.RadSplitContainer1.Controls.Add(Me.ToolTabStrip2)
        Me.RadSplitContainer1.IsCleanUpTarget = True
        Me.RadSplitContainer1.Location = New System.Drawing.Point(243, 5)
        Me.RadSplitContainer1.Name = "RadSplitContainer1"
        Me.RadSplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RadSplitContainer1.Padding = New System.Windows.Forms.Padding(5)
        '
        '
        '
        Me.RadSplitContainer1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadSplitContainer1.Size = New System.Drawing.Size(738, 601)
        Me.RadSplitContainer1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.2584789!, 0.0!)
        Me.RadSplitContainer1.SizeInfo.SplitterCorrection = New System.Drawing.Size(247, 0)
        Me.RadSplitContainer1.SplitterWidth = 3
        Me.RadSplitContainer1.TabIndex = 12
        Me.RadSplitContainer1.TabStop = False
        '
        'ToolTabStrip1
        '
        Me.ToolTabStrip1.CanUpdateChildIndex = True
        Me.ToolTabStrip1.CaptionVisible = False
        Me.ToolTabStrip1.Controls.Add(Me.PageListWindow)
        Me.ToolTabStrip1.Controls.Add(Me.PageDescriptionListWindow)
        Me.ToolTabStrip1.Controls.Add(Me.FormListWindow)
        Me.ToolTabStrip1.Controls.Add(Me.FormDescriptionListWindow)
        Me.ToolTabStrip1.Controls.Add(Me.ColumnListWindow)
        Me.ToolTabStrip1.Controls.Add(Me.ConditionListWindow)
        Me.ToolTabStrip1.Controls.Add(Me.ToolListWindow)
        Me.ToolTabStrip1.Controls.Add(Me.ParameterWindow)
        Me.ToolTabStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip1.Name = "ToolTabStrip1"
        '
        '
        '
        Me.ToolTabStrip1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip1.RootElement.Opacity = 1.0R
        Me.ToolTabStrip1.SelectedIndex = 0
        Me.ToolTabStrip1.Size = New System.Drawing.Size(738, 331)
        Me.ToolTabStrip1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.139727!, 0.05350554!)
        Me.ToolTabStrip1.SizeInfo.SplitterCorrection = New System.Drawing.Size(130, 32)
        Me.ToolTabStrip1.TabIndex = 13
        Me.ToolTabStrip1.TabStop = False
        '
        'PageListWindow
        '
        Me.PageListWindow.Caption = Nothing
        Me.PageListWindow.DocumentButtons = CType(4, Telerik.WinControls.UI.Docking.DocumentStripButtons)
        Me.PageListWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PageListWindow.Location = New System.Drawing.Point(1, 2)
        Me.PageListWindow.Name = "PageListWindow"
        Me.PageListWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.PageListWindow.Size = New System.Drawing.Size(736, 303)
        Me.PageListWindow.Text = "Pages"
        Me.PageListWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'FormListWindow
        '
        Me.FormListWindow.Caption = Nothing
        Me.FormListWindow.DocumentButtons = CType(4, Telerik.WinControls.UI.Docking.DocumentStripButtons)
        Me.FormListWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormListWindow.Location = New System.Drawing.Point(1, 2)
        Me.FormListWindow.Name = "FormListWindow"
        Me.FormListWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.FormListWindow.Size = New System.Drawing.Size(559, 272)
        Me.FormListWindow.Text = "Forms"
        Me.FormListWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'ColumnListWindow
        '
        Me.ColumnListWindow.Caption = Nothing
        Me.ColumnListWindow.DocumentButtons = CType(4, Telerik.WinControls.UI.Docking.DocumentStripButtons)
        Me.ColumnListWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColumnListWindow.Location = New System.Drawing.Point(1, 2)
        Me.ColumnListWindow.Name = "ColumnListWindow"
        Me.ColumnListWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ColumnListWindow.Size = New System.Drawing.Size(736, 303)
        Me.ColumnListWindow.Text = "Table Columns"
        Me.ColumnListWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'ConditionListWindow
        '
        Me.ConditionListWindow.Caption = Nothing
        Me.ConditionListWindow.DocumentButtons = CType(4, Telerik.WinControls.UI.Docking.DocumentStripButtons)
        Me.ConditionListWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConditionListWindow.Location = New System.Drawing.Point(1, 2)
        Me.ConditionListWindow.Name = "ConditionListWindow"
        Me.ConditionListWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ConditionListWindow.Size = New System.Drawing.Size(559, 272)
        Me.ConditionListWindow.Text = "Conditions"
        Me.ConditionListWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'ToolListWindow
        '
        Me.ToolListWindow.Caption = Nothing
        Me.ToolListWindow.DocumentButtons = CType(4, Telerik.WinControls.UI.Docking.DocumentStripButtons)
        Me.ToolListWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolListWindow.Location = New System.Drawing.Point(1, 2)
        Me.ToolListWindow.Name = "ToolListWindow"
        Me.ToolListWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ToolListWindow.Size = New System.Drawing.Size(559, 272)
        Me.ToolListWindow.Text = "Roles"
        Me.ToolListWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'ToolTabStrip2
        '
        Me.ToolTabStrip2.CanUpdateChildIndex = True
        Me.ToolTabStrip2.Controls.Add(Me.CodeWindow)
        Me.ToolTabStrip2.Controls.Add(Me.MessageWindow)
        Me.ToolTabStrip2.Location = New System.Drawing.Point(0, 334)
        Me.ToolTabStrip2.Name = "ToolTabStrip2"
        '
        '
        '
        Me.ToolTabStrip2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip2.SelectedIndex = 0
        Me.ToolTabStrip2.Size = New System.Drawing.Size(738, 267)
        Me.ToolTabStrip2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.139727!, -0.05350554!)
        Me.ToolTabStrip2.SizeInfo.SplitterCorrection = New System.Drawing.Size(130, -32)
        Me.ToolTabStrip2.TabIndex = 12
        Me.ToolTabStrip2.TabStop = False
        '
        'CodeWindow
        '
        Me.CodeWindow.Caption = Nothing
        Me.CodeWindow.Controls.Add(Me.CodeTextBox)
        Me.CodeWindow.DocumentButtons = CType(4, Telerik.WinControls.UI.Docking.DocumentStripButtons)
        Me.CodeWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CodeWindow.Location = New System.Drawing.Point(1, 22)
        Me.CodeWindow.Name = "CodeWindow"
        Me.CodeWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.CodeWindow.Size = New System.Drawing.Size(736, 219)
        Me.CodeWindow.Text = "VB"
        Me.CodeWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'CodeTextBox
        '
        Me.CodeTextBox.AcceptsReturn = True
        Me.CodeTextBox.AcceptsTab = True
        Me.CodeTextBox.AllowDrop = True
        Me.CodeTextBox.AutoSize = False
        Me.CodeTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CodeTextBox.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CodeTextBox.ForeColor = System.Drawing.Color.Red
        Me.CodeTextBox.Location = New System.Drawing.Point(0, 0)
        Me.CodeTextBox.Multiline = True
        Me.CodeTextBox.Name = "CodeTextBox"
        Me.CodeTextBox.NullText = "Type here..."
        '
        '
        '
        Me.CodeTextBox.RootElement.CanFocus = True
        Me.CodeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.CodeTextBox.Size = New System.Drawing.Size(736, 219)
        Me.CodeTextBox.TabIndex = 3
        Me.CodeTextBox.TabStop = False
        '
        'MessageWindow
        '
        Me.MessageWindow.Caption = Nothing
        Me.MessageWindow.Controls.Add(Me.MessageTextBox)
        Me.MessageWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageWindow.Location = New System.Drawing.Point(1, 22)
        Me.MessageWindow.Name = "MessageWindow"
        Me.MessageWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.MessageWindow.Size = New System.Drawing.Size(559, 199)
        Me.MessageWindow.Text = "Messages"
        Me.MessageWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'MessageTextBox
        '
        Me.MessageTextBox.AutoSize = False
        Me.MessageTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MessageTextBox.ForeColor = System.Drawing.Color.Black
        Me.MessageTextBox.Location = New System.Drawing.Point(0, 0)
        Me.MessageTextBox.Multiline = True
        Me.MessageTextBox.Name = "MessageTextBox"
        Me.MessageTextBox.NullText = "Type here..."
        Me.MessageTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.MessageTextBox.Size = New System.Drawing.Size(559, 199)
        Me.MessageTextBox.TabIndex = 3
        Me.MessageTextBox.TabStop = False
        '
        'DocumentContainer
        '
        Me.DocumentContainer.Collapsed = True
        Me.DocumentContainer.Name = "DocumentContainer"
        '
        '
        '
        Me.DocumentContainer.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.DocumentContainer.SizeInfo.SizeMode = CType(3, Telerik.WinControls.UI.Docking.SplitPanelSizeMode)
        Me.DocumentContainer.SplitterWidth = 3
        Me.DocumentContainer.TabIndex = 14
        '
        'PageDescriptionListWindow
        '
        Me.PageDescriptionListWindow.Caption = Nothing
        Me.PageDescriptionListWindow.DocumentButtons = CType(4, Telerik.WinControls.UI.Docking.DocumentStripButtons)
        Me.PageDescriptionListWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PageDescriptionListWindow.Location = New System.Drawing.Point(1, 2)
        Me.PageDescriptionListWindow.Name = "PageDescriptionListWindow"
        Me.PageDescriptionListWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.PageDescriptionListWindow.Size = New System.Drawing.Size(736, 303)
        Me.PageDescriptionListWindow.Text = "Page Descriptions"
        Me.PageDescriptionListWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'FormDescriptionListWindow
        '
        Me.FormDescriptionListWindow.Caption = Nothing
        Me.FormDescriptionListWindow.DocumentButtons = CType(4, Telerik.WinControls.UI.Docking.DocumentStripButtons)
        Me.FormDescriptionListWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormDescriptionListWindow.Location = New System.Drawing.Point(1, 2)
        Me.FormDescriptionListWindow.Name = "FormDescriptionListWindow"
        Me.FormDescriptionListWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.FormDescriptionListWindow.Size = New System.Drawing.Size(736, 303)
        Me.FormDescriptionListWindow.Text = "Form Descriptions"
        Me.FormDescriptionListWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'FormManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(986, 611)
        Me.Controls.Add(Me.RadDock)
        Me.Name = "FormManager"
        '
        '
        '
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormManager"
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadDock.ResumeLayout(False)
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip3.ResumeLayout(False)
        Me.FormTreeWindow.ResumeLayout(False)
        Me.FormTreeWindow.PerformLayout()
        CType(Me.SearchBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FormTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadSplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadSplitContainer1.ResumeLayout(False)
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip1.ResumeLayout(False)
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip2.ResumeLayout(False)
        Me.CodeWindow.ResumeLayout(False)
        CType(Me.CodeTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MessageWindow.ResumeLayout(False)
        CType(Me.MessageTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentContainer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RadDock As Telerik.WinControls.UI.Docking.RadDock
    Private WithEvents FormListWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ToolTabStrip3 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Private WithEvents FormTreeWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents SearchBox As Telerik.WinControls.UI.RadTextBox
    Private WithEvents FormTreeView As Telerik.WinControls.UI.RadTreeView
    Friend WithEvents RadSplitContainer1 As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents ToolTabStrip1 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Private WithEvents PageListWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents ColumnListWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents ConditionListWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents ToolListWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents ParameterWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ToolTabStrip2 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Private WithEvents CodeWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Public WithEvents CodeTextBox As Telerik.WinControls.UI.RadTextBox
    Private WithEvents MessageWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Public WithEvents MessageTextBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DocumentContainer As Telerik.WinControls.UI.Docking.DocumentContainer
    Private WithEvents PageDescriptionListWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents FormDescriptionListWindow As Telerik.WinControls.UI.Docking.ToolWindow
End Class
