<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSelector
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
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Me.bClear = New Telerik.WinControls.UI.RadButton()
        Me.bSelect = New Telerik.WinControls.UI.RadButton()
        Me.bCancel = New Telerik.WinControls.UI.RadButton()
        Me.bGISType = New Telerik.WinControls.UI.RadButtonElement()
        Me.RadButtonElement1 = New Telerik.WinControls.UI.RadButtonElement()
        Me.RadButtonElement2 = New Telerik.WinControls.UI.RadButtonElement()
        Me.lblValue = New Telerik.WinControls.UI.RadLabel()
        Me.RadGrid = New Telerik.WinControls.UI.RadGridView()
        Me.lblFilter = New Telerik.WinControls.UI.RadLabel()
        Me.lblList = New Telerik.WinControls.UI.RadLabel()
        Me.bActiveOnOff = New Telerik.WinControls.UI.RadButton()
        Me.Value = New Telerik.WinControls.UI.RadTextBox()
        Me.Filter = New Telerik.WinControls.UI.RadTextBox()
        CType(Me.bClear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bActiveOnOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Value, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Filter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bClear
        '
        Me.bClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bClear.Location = New System.Drawing.Point(60, 369)
        Me.bClear.Name = "bClear"
        Me.bClear.Size = New System.Drawing.Size(64, 23)
        Me.bClear.TabIndex = 2
        Me.bClear.Text = "Clear"
        '
        'bSelect
        '
        Me.bSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSelect.Location = New System.Drawing.Point(347, 369)
        Me.bSelect.Name = "bSelect"
        Me.bSelect.Size = New System.Drawing.Size(64, 23)
        Me.bSelect.TabIndex = 0
        Me.bSelect.Text = "Select"
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.Location = New System.Drawing.Point(423, 369)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(64, 23)
        Me.bCancel.TabIndex = 1
        Me.bCancel.Text = "Cancel"
        '
        'bGISType
        '
        Me.bGISType.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.bGISType.Name = "bGISType"
        Me.bGISType.Text = "GISType"
        '
        'RadButtonElement1
        '
        Me.RadButtonElement1.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.RadButtonElement1.Name = "RadButtonElement1"
        Me.RadButtonElement1.Text = "GISType"
        '
        'RadButtonElement2
        '
        Me.RadButtonElement2.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.RadButtonElement2.Name = "RadButtonElement2"
        Me.RadButtonElement2.Text = "GISType"
        '
        'lblValue
        '
        Me.lblValue.Location = New System.Drawing.Point(9, 6)
        Me.lblValue.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(37, 18)
        Me.lblValue.TabIndex = 532
        Me.lblValue.Text = "Value:"
        '
        'RadGrid
        '
        Me.RadGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadGrid.Location = New System.Drawing.Point(60, 71)
        TableViewDefinition1.IsPinned = True
        Me.RadGrid.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.RadGrid.Name = "RadGrid"
        Me.RadGrid.Size = New System.Drawing.Size(427, 292)
        Me.RadGrid.TabIndex = 533
        Me.RadGrid.Text = "RadGridView1"
        '
        'lblFilter
        '
        Me.lblFilter.Location = New System.Drawing.Point(9, 46)
        Me.lblFilter.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(33, 18)
        Me.lblFilter.TabIndex = 534
        Me.lblFilter.Text = "Filter:"
        '
        'lblList
        '
        Me.lblList.Location = New System.Drawing.Point(9, 71)
        Me.lblList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblList.Name = "lblList"
        Me.lblList.Size = New System.Drawing.Size(25, 18)
        Me.lblList.TabIndex = 535
        Me.lblList.Text = "List:"
        '
        'bActiveOnOff
        '
        Me.bActiveOnOff.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bActiveOnOff.Location = New System.Drawing.Point(130, 369)
        Me.bActiveOnOff.Name = "bActiveOnOff"
        Me.bActiveOnOff.Size = New System.Drawing.Size(90, 23)
        Me.bActiveOnOff.TabIndex = 536
        Me.bActiveOnOff.Text = "Active On/Off"
        '
        'Value
        '
        Me.Value.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Value.AutoSize = False
        Me.Value.Location = New System.Drawing.Point(60, 5)
        Me.Value.Multiline = True
        Me.Value.Name = "Value"
        Me.Value.RootElement.UseDefaultDisabledPaint = True
        Me.Value.Size = New System.Drawing.Size(427, 34)
        Me.Value.TabIndex = 575
        '
        'Filter
        '
        Me.Filter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Filter.Location = New System.Drawing.Point(60, 45)
        Me.Filter.Name = "Filter"
        Me.Filter.RootElement.UseDefaultDisabledPaint = True
        Me.Filter.Size = New System.Drawing.Size(427, 20)
        Me.Filter.TabIndex = 576
        '
        'FormSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(493, 401)
        Me.Controls.Add(Me.Filter)
        Me.Controls.Add(Me.Value)
        Me.Controls.Add(Me.bActiveOnOff)
        Me.Controls.Add(Me.lblList)
        Me.Controls.Add(Me.lblFilter)
        Me.Controls.Add(Me.RadGrid)
        Me.Controls.Add(Me.bClear)
        Me.Controls.Add(Me.lblValue)
        Me.Controls.Add(Me.bSelect)
        Me.Controls.Add(Me.bCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.Name = "FormSelector"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Selector"
        CType(Me.bClear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bActiveOnOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Value, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Filter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents bGISType As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents bSelect As Telerik.WinControls.UI.RadButton
    Friend WithEvents bCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents RadButtonElement1 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents RadButtonElement2 As Telerik.WinControls.UI.RadButtonElement
    Friend WithEvents bClear As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblValue As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadGrid As Telerik.WinControls.UI.RadGridView
    Friend WithEvents lblFilter As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bActiveOnOff As Telerik.WinControls.UI.RadButton
    Friend WithEvents Value As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Filter As Telerik.WinControls.UI.RadTextBox
End Class
