<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPDF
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
        Me.RadPdfViewer = New Telerik.WinControls.UI.RadPdfViewer()
        Me.RadPdfViewerNavigator = New Telerik.WinControls.UI.RadPdfViewerNavigator()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.RadSplitContainer = New Telerik.WinControls.UI.RadSplitContainer()
        Me.SplitPanel1 = New Telerik.WinControls.UI.SplitPanel()
        Me.DocumentTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.SplitPanel2 = New Telerik.WinControls.UI.SplitPanel()
        CType(Me.RadPdfViewer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPdfViewerNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.RadSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadSplitContainer.SuspendLayout()
        CType(Me.SplitPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel1.SuspendLayout()
        CType(Me.DocumentTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel2.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadPdfViewer
        '
        Me.RadPdfViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPdfViewer.EnableKeyMap = True
        Me.RadPdfViewer.Location = New System.Drawing.Point(0, 38)
        Me.RadPdfViewer.Margin = New System.Windows.Forms.Padding(0)
        Me.RadPdfViewer.Name = "RadPdfViewer"
        Me.RadPdfViewer.Size = New System.Drawing.Size(636, 594)
        Me.RadPdfViewer.TabIndex = 0
        Me.RadPdfViewer.Text = "RadPdfViewer1"
        Me.RadPdfViewer.ThumbnailsScaleFactor = 0.15!
        '
        'RadPdfViewerNavigator
        '
        Me.RadPdfViewerNavigator.AssociatedViewer = Me.RadPdfViewer
        Me.RadPdfViewerNavigator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPdfViewerNavigator.Location = New System.Drawing.Point(0, 0)
        Me.RadPdfViewerNavigator.Margin = New System.Windows.Forms.Padding(0)
        Me.RadPdfViewerNavigator.Name = "RadPdfViewerNavigator"
        Me.RadPdfViewerNavigator.Size = New System.Drawing.Size(636, 38)
        Me.RadPdfViewerNavigator.TabIndex = 1
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.RadPdfViewer, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.RadPdfViewerNavigator, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(636, 632)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'RadSplitContainer
        '
        Me.RadSplitContainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RadSplitContainer.Controls.Add(Me.SplitPanel1)
        Me.RadSplitContainer.Controls.Add(Me.SplitPanel2)
        Me.RadSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadSplitContainer.EnableCollapsing = True
        Me.RadSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.RadSplitContainer.Name = "RadSplitContainer"
        '
        '
        '
        Me.RadSplitContainer.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadSplitContainer.Size = New System.Drawing.Size(823, 634)
        Me.RadSplitContainer.SplitterWidth = 5
        Me.RadSplitContainer.TabIndex = 3
        Me.RadSplitContainer.TabStop = False
        Me.RadSplitContainer.Text = "RadSplitContainer1"
        Me.RadSplitContainer.UseSplitterButtons = True
        '
        'SplitPanel1
        '
        Me.SplitPanel1.Controls.Add(Me.DocumentTreeView)
        Me.SplitPanel1.Location = New System.Drawing.Point(0, 0)
        Me.SplitPanel1.Name = "SplitPanel1"
        '
        '
        '
        Me.SplitPanel1.RootElement.MaxSize = New System.Drawing.Size(400, 0)
        Me.SplitPanel1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.SplitPanel1.Size = New System.Drawing.Size(180, 632)
        Me.SplitPanel1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.2789988!, 0.0!)
        Me.SplitPanel1.SizeInfo.MaximumSize = New System.Drawing.Size(300, 0)
        Me.SplitPanel1.SizeInfo.SplitterCorrection = New System.Drawing.Size(-228, 0)
        Me.SplitPanel1.TabIndex = 1
        Me.SplitPanel1.TabStop = False
        Me.SplitPanel1.Text = "SplitPanel2"
        '
        'DocumentTreeView
        '
        Me.DocumentTreeView.AllowDragDrop = True
        Me.DocumentTreeView.AllowDrop = True
        Me.DocumentTreeView.AllowRemove = True
        Me.DocumentTreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DocumentTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DocumentTreeView.Location = New System.Drawing.Point(0, 0)
        Me.DocumentTreeView.Name = "DocumentTreeView"
        Me.DocumentTreeView.Size = New System.Drawing.Size(180, 632)
        Me.DocumentTreeView.SpacingBetweenNodes = -1
        Me.DocumentTreeView.TabIndex = 1
        Me.DocumentTreeView.Text = "radTreeView1"
        '
        'SplitPanel2
        '
        Me.SplitPanel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitPanel2.Location = New System.Drawing.Point(185, 0)
        Me.SplitPanel2.Name = "SplitPanel2"
        '
        '
        '
        Me.SplitPanel2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.SplitPanel2.Size = New System.Drawing.Size(636, 632)
        Me.SplitPanel2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.2789988!, 0.0!)
        Me.SplitPanel2.SizeInfo.SplitterCorrection = New System.Drawing.Size(429, 0)
        Me.SplitPanel2.TabIndex = 2
        Me.SplitPanel2.TabStop = False
        Me.SplitPanel2.Text = "SplitPanel1"
        '
        'FormPDF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(823, 634)
        Me.Controls.Add(Me.RadSplitContainer)
        Me.Name = "FormPDF"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormPdf"
        CType(Me.RadPdfViewer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPdfViewerNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.RadSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadSplitContainer.ResumeLayout(False)
        CType(Me.SplitPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel1.ResumeLayout(False)
        CType(Me.DocumentTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel2.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RadPdfViewer As Telerik.WinControls.UI.RadPdfViewer
    Friend WithEvents RadPdfViewerNavigator As Telerik.WinControls.UI.RadPdfViewerNavigator
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents RadSplitContainer As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents SplitPanel1 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents SplitPanel2 As Telerik.WinControls.UI.SplitPanel
    Private WithEvents DocumentTreeView As Telerik.WinControls.UI.RadTreeView
    Friend WithEvents MailButton As New Telerik.WinControls.UI.CommandBarButton
End Class
