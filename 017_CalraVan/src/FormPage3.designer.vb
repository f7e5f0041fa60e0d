<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPage3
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
        Me.ToolTabStrip2 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.RadPageViewPage1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadPageViewPage2 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.RadDock = New Telerik.WinControls.UI.Docking.RadDock()
        Me.FolderWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.TreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.SearchBox = New Telerik.WinControls.UI.RadTextBox()
        Me.ToolTabStrip = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.DocumentContainer = New Telerik.WinControls.UI.Docking.DocumentContainer()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadDock.SuspendLayout()
        Me.FolderWindow.SuspendLayout()
        CType(Me.TreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip.SuspendLayout()
        CType(Me.DocumentContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTabStrip2
        '
        Me.ToolTabStrip2.CanUpdateChildIndex = True
        Me.ToolTabStrip2.Location = New System.Drawing.Point(4, 4)
        Me.ToolTabStrip2.Name = "ToolTabStrip2"
        '
        '
        '
        Me.ToolTabStrip2.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.ToolTabStrip2.Size = New System.Drawing.Size(200, 492)
        Me.ToolTabStrip2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1841448!, 0.0!)
        Me.ToolTabStrip2.SizeInfo.SplitterCorrection = New System.Drawing.Size(-148, 0)
        Me.ToolTabStrip2.TabIndex = 9
        Me.ToolTabStrip2.TabStop = False
        '
        'RadPageViewPage1
        '
        Me.RadPageViewPage1.Location = New System.Drawing.Point(10, 37)
        Me.RadPageViewPage1.Name = "RadPageViewPage1"
        Me.RadPageViewPage1.Size = New System.Drawing.Size(719, 272)
        Me.RadPageViewPage1.Text = "RadPageViewPage1"
        '
        'RadPageViewPage2
        '
        Me.RadPageViewPage2.Location = New System.Drawing.Point(10, 37)
        Me.RadPageViewPage2.Name = "RadPageViewPage2"
        Me.RadPageViewPage2.Size = New System.Drawing.Size(719, 272)
        Me.RadPageViewPage2.Text = "RadPageViewPage2"
        '
        'RadDock
        '
        Me.RadDock.ActiveWindow = Me.FolderWindow
        Me.RadDock.AllowShowFocusCues = True
        Me.RadDock.Controls.Add(Me.ToolTabStrip)
        Me.RadDock.Controls.Add(Me.DocumentContainer)
        Me.RadDock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadDock.IsCleanUpTarget = True
        Me.RadDock.Location = New System.Drawing.Point(0, 0)
        Me.RadDock.MainDocumentContainer = Me.DocumentContainer
        Me.RadDock.Name = "RadDock"
        Me.RadDock.RootElement.FitToSizeMode = Telerik.WinControls.RadFitToSizeMode.FitToParentBounds
        '
        '
        '
        Me.RadDock.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadDock.ShowDocumentCloseButton = True
        Me.RadDock.Size = New System.Drawing.Size(612, 447)
        Me.RadDock.TabIndex = 6
        Me.RadDock.TabStop = False
        Me.RadDock.Text = "RadDock"
        '
        'FolderWindow
        '
        Me.FolderWindow.Caption = Nothing
        Me.FolderWindow.Controls.Add(Me.TreeView)
        Me.FolderWindow.Controls.Add(Me.SearchBox)
        Me.FolderWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FolderWindow.Location = New System.Drawing.Point(1, 22)
        Me.FolderWindow.Margin = New System.Windows.Forms.Padding(0)
        Me.FolderWindow.Name = "FolderWindow"
        Me.FolderWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.FolderWindow.Size = New System.Drawing.Size(198, 413)
        Me.FolderWindow.Text = "Folders"
        Me.FolderWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'TreeView
        '
        Me.TreeView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TreeView.Location = New System.Drawing.Point(0, 20)
        Me.TreeView.Name = "TreeView"
        Me.TreeView.Size = New System.Drawing.Size(199, 393)
        Me.TreeView.SpacingBetweenNodes = -1
        Me.TreeView.TabIndex = 2
        Me.TreeView.Text = "RadTreeView1"
        '
        'SearchBox
        '
        Me.SearchBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchBox.Location = New System.Drawing.Point(0, 0)
        Me.SearchBox.Name = "SearchBox"
        Me.SearchBox.NullText = "Type here to filter"
        Me.SearchBox.Size = New System.Drawing.Size(199, 20)
        Me.SearchBox.TabIndex = 1
        Me.SearchBox.TabStop = False
        '
        'ToolTabStrip
        '
        Me.ToolTabStrip.CanUpdateChildIndex = True
        Me.ToolTabStrip.Controls.Add(Me.FolderWindow)
        Me.ToolTabStrip.Location = New System.Drawing.Point(5, 5)
        Me.ToolTabStrip.Name = "ToolTabStrip"
        '
        '
        '
        Me.ToolTabStrip.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip.SelectedIndex = 0
        Me.ToolTabStrip.Size = New System.Drawing.Size(200, 437)
        Me.ToolTabStrip.TabIndex = 7
        Me.ToolTabStrip.TabStop = False
        '
        'DocumentContainer
        '
        Me.DocumentContainer.AllowDrop = True
        Me.DocumentContainer.Name = "DocumentContainer"
        Me.DocumentContainer.Padding = New System.Windows.Forms.Padding(1)
        '
        '
        '
        Me.DocumentContainer.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.DocumentContainer.SizeInfo.AbsoluteSize = New System.Drawing.Size(0, 0)
        Me.DocumentContainer.SizeInfo.SizeMode = Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Fill
        Me.DocumentContainer.TabIndex = 8
        '
        'FormPage3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 447)
        Me.Controls.Add(Me.RadDock)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FormPage3"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormPage"
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadDock.ResumeLayout(False)
        Me.FolderWindow.ResumeLayout(False)
        Me.FolderWindow.PerformLayout()
        CType(Me.TreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip.ResumeLayout(False)
        CType(Me.DocumentContainer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTabStrip2 As Telerik.WinControls.UI.Docking.ToolTabStrip
    Friend WithEvents RadPageViewPage1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents RadPageViewPage2 As Telerik.WinControls.UI.RadPageViewPage
    Private WithEvents RadDock As Telerik.WinControls.UI.Docking.RadDock
    Friend WithEvents DocumentContainer As Telerik.WinControls.UI.Docking.DocumentContainer
    Private WithEvents FolderWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents ToolTabStrip As Telerik.WinControls.UI.Docking.ToolTabStrip
    Private WithEvents SearchBox As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents TreeView As Telerik.WinControls.UI.RadTreeView
End Class
