<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormJupiterApprove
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormJupiterApprove))
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.LblRemark = New Telerik.WinControls.UI.RadLabel()
        Me.Remark = New Telerik.WinControls.UI.RadTextBox()
        Me.SampleId = New Telerik.WinControls.UI.RadTextBox()
        Me.LblSampleId = New Telerik.WinControls.UI.RadLabel()
        Me.SampleDate = New Telerik.WinControls.UI.RadDateTimePicker()
        Me.LblSampleDate = New Telerik.WinControls.UI.RadLabel()
        Me.Message = New Telerik.WinControls.UI.RadTextBox()
        Me.bApproveSelected = New Telerik.WinControls.UI.RadButton()
        Me.bRejectSelected = New Telerik.WinControls.UI.RadButton()
        Me.LblBoreholeNo = New Telerik.WinControls.UI.RadLabel()
        Me.LblPlantId = New Telerik.WinControls.UI.RadLabel()
        Me.BoreholeNo = New Telerik.WinControls.UI.RadTextBox()
        Me.PlantId = New Telerik.WinControls.UI.RadTextBox()
        Me.LblSampleSiteId = New Telerik.WinControls.UI.RadLabel()
        Me.SampleSiteId = New Telerik.WinControls.UI.RadTextBox()
        Me.bDeleteSelected = New Telerik.WinControls.UI.RadButton()
        Me.LblDataOwnerList = New Telerik.WinControls.UI.RadLabel()
        Me.DataOwnerList = New Telerik.WinControls.UI.RadDropDownList()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblRemark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Remark, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SampleId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSampleId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSampleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Message, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bApproveSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRejectSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblBoreholeNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPlantId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BoreholeNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlantId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSampleSiteId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SampleSiteId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDeleteSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDataOwnerList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataOwnerList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(478, 378)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 494
        Me.bExit.Text = "Exit"
        '
        'LblRemark
        '
        Me.LblRemark.Location = New System.Drawing.Point(12, 169)
        Me.LblRemark.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblRemark.Name = "LblRemark"
        Me.LblRemark.Size = New System.Drawing.Size(46, 18)
        Me.LblRemark.TabIndex = 534
        Me.LblRemark.Text = "Remark:"
        '
        'Remark
        '
        Me.Remark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Remark.AutoSize = False
        Me.Remark.Location = New System.Drawing.Point(116, 169)
        Me.Remark.Multiline = True
        Me.Remark.Name = "Remark"
        Me.Remark.Size = New System.Drawing.Size(431, 142)
        Me.Remark.TabIndex = 535
        '
        'SampleId
        '
        Me.SampleId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SampleId.Location = New System.Drawing.Point(116, 90)
        Me.SampleId.Name = "SampleId"
        Me.SampleId.ReadOnly = True
        Me.SampleId.Size = New System.Drawing.Size(431, 20)
        Me.SampleId.TabIndex = 537
        '
        'LblSampleId
        '
        Me.LblSampleId.Location = New System.Drawing.Point(12, 91)
        Me.LblSampleId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblSampleId.Name = "LblSampleId"
        Me.LblSampleId.Size = New System.Drawing.Size(61, 18)
        Me.LblSampleId.TabIndex = 541
        Me.LblSampleId.Text = "Sample Id.:"
        '
        'SampleDate
        '
        Me.SampleDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SampleDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.SampleDate.Location = New System.Drawing.Point(116, 117)
        Me.SampleDate.Name = "SampleDate"
        Me.SampleDate.ReadOnly = True
        Me.SampleDate.Size = New System.Drawing.Size(431, 20)
        Me.SampleDate.TabIndex = 542
        Me.SampleDate.TabStop = False
        Me.SampleDate.Text = "22-02-2016"
        Me.SampleDate.Value = New Date(2016, 2, 22, 10, 13, 23, 276)
        '
        'LblSampleDate
        '
        Me.LblSampleDate.Location = New System.Drawing.Point(12, 119)
        Me.LblSampleDate.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblSampleDate.Name = "LblSampleDate"
        Me.LblSampleDate.Size = New System.Drawing.Size(72, 18)
        Me.LblSampleDate.TabIndex = 543
        Me.LblSampleDate.Text = "Sample Date:"
        '
        'Message
        '
        Me.Message.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Message.AutoSize = False
        Me.Message.Location = New System.Drawing.Point(116, 318)
        Me.Message.Multiline = True
        Me.Message.Name = "Message"
        Me.Message.ReadOnly = True
        Me.Message.Size = New System.Drawing.Size(431, 52)
        Me.Message.TabIndex = 545
        '
        'bApproveSelected
        '
        Me.bApproveSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bApproveSelected.Location = New System.Drawing.Point(116, 378)
        Me.bApproveSelected.Name = "bApproveSelected"
        Me.bApproveSelected.Size = New System.Drawing.Size(100, 24)
        Me.bApproveSelected.TabIndex = 546
        Me.bApproveSelected.Text = "Approve Selected"
        '
        'bRejectSelected
        '
        Me.bRejectSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRejectSelected.Location = New System.Drawing.Point(222, 378)
        Me.bRejectSelected.Name = "bRejectSelected"
        Me.bRejectSelected.Size = New System.Drawing.Size(100, 24)
        Me.bRejectSelected.TabIndex = 547
        Me.bRejectSelected.Text = "Reject Selected"
        '
        'LblBoreholeNo
        '
        Me.LblBoreholeNo.Location = New System.Drawing.Point(12, 39)
        Me.LblBoreholeNo.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblBoreholeNo.Name = "LblBoreholeNo"
        Me.LblBoreholeNo.Size = New System.Drawing.Size(74, 18)
        Me.LblBoreholeNo.TabIndex = 551
        Me.LblBoreholeNo.Text = "Borehole No.:"
        '
        'LblPlantId
        '
        Me.LblPlantId.Location = New System.Drawing.Point(12, 12)
        Me.LblPlantId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblPlantId.Name = "LblPlantId"
        Me.LblPlantId.Size = New System.Drawing.Size(49, 18)
        Me.LblPlantId.TabIndex = 550
        Me.LblPlantId.Text = "Plant Id.:"
        '
        'BoreholeNo
        '
        Me.BoreholeNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoreholeNo.Location = New System.Drawing.Point(116, 38)
        Me.BoreholeNo.Name = "BoreholeNo"
        Me.BoreholeNo.ReadOnly = True
        Me.BoreholeNo.Size = New System.Drawing.Size(431, 20)
        Me.BoreholeNo.TabIndex = 549
        '
        'PlantId
        '
        Me.PlantId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlantId.Location = New System.Drawing.Point(116, 12)
        Me.PlantId.Name = "PlantId"
        Me.PlantId.ReadOnly = True
        Me.PlantId.Size = New System.Drawing.Size(431, 20)
        Me.PlantId.TabIndex = 548
        '
        'LblSampleSiteId
        '
        Me.LblSampleSiteId.Location = New System.Drawing.Point(12, 65)
        Me.LblSampleSiteId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblSampleSiteId.Name = "LblSampleSiteId"
        Me.LblSampleSiteId.Size = New System.Drawing.Size(82, 18)
        Me.LblSampleSiteId.TabIndex = 553
        Me.LblSampleSiteId.Text = "Sample Site Id.:"
        '
        'SampleSiteId
        '
        Me.SampleSiteId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SampleSiteId.Location = New System.Drawing.Point(116, 64)
        Me.SampleSiteId.Name = "SampleSiteId"
        Me.SampleSiteId.ReadOnly = True
        Me.SampleSiteId.Size = New System.Drawing.Size(431, 20)
        Me.SampleSiteId.TabIndex = 552
        '
        'bDeleteSelected
        '
        Me.bDeleteSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDeleteSelected.Location = New System.Drawing.Point(328, 378)
        Me.bDeleteSelected.Name = "bDeleteSelected"
        Me.bDeleteSelected.Size = New System.Drawing.Size(100, 24)
        Me.bDeleteSelected.TabIndex = 554
        Me.bDeleteSelected.Text = "Delete Selected"
        '
        'LblDataOwnerList
        '
        Me.LblDataOwnerList.Location = New System.Drawing.Point(12, 143)
        Me.LblDataOwnerList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDataOwnerList.Name = "LblDataOwnerList"
        Me.LblDataOwnerList.Size = New System.Drawing.Size(53, 18)
        Me.LblDataOwnerList.TabIndex = 556
        Me.LblDataOwnerList.Text = "Data Ejer:"
        '
        'DataOwnerList
        '
        Me.DataOwnerList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataOwnerList.AutoCompleteDisplayMember = Nothing
        Me.DataOwnerList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.DataOwnerList.AutoCompleteValueMember = Nothing
        Me.DataOwnerList.DropDownHeight = 300
        Me.DataOwnerList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DataOwnerList.Location = New System.Drawing.Point(116, 143)
        Me.DataOwnerList.Name = "DataOwnerList"
        '
        '
        '
        Me.DataOwnerList.RootElement.UseDefaultDisabledPaint = True
        Me.DataOwnerList.Size = New System.Drawing.Size(431, 20)
        Me.DataOwnerList.TabIndex = 555
        '
        'FormJupiterApprove
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(559, 414)
        Me.Controls.Add(Me.LblDataOwnerList)
        Me.Controls.Add(Me.DataOwnerList)
        Me.Controls.Add(Me.bDeleteSelected)
        Me.Controls.Add(Me.LblSampleSiteId)
        Me.Controls.Add(Me.SampleSiteId)
        Me.Controls.Add(Me.LblBoreholeNo)
        Me.Controls.Add(Me.LblPlantId)
        Me.Controls.Add(Me.BoreholeNo)
        Me.Controls.Add(Me.PlantId)
        Me.Controls.Add(Me.bRejectSelected)
        Me.Controls.Add(Me.bApproveSelected)
        Me.Controls.Add(Me.Message)
        Me.Controls.Add(Me.LblSampleDate)
        Me.Controls.Add(Me.SampleDate)
        Me.Controls.Add(Me.LblSampleId)
        Me.Controls.Add(Me.SampleId)
        Me.Controls.Add(Me.Remark)
        Me.Controls.Add(Me.LblRemark)
        Me.Controls.Add(Me.bExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 150)
        Me.Name = "FormJupiterApprove"
        '
        '
        '
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormJupiterApprove"
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblRemark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Remark, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SampleId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSampleId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSampleDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Message, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bApproveSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRejectSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblBoreholeNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPlantId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BoreholeNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlantId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSampleSiteId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SampleSiteId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDeleteSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDataOwnerList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataOwnerList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblRemark As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Remark As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SampleId As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblSampleId As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SampleDate As Telerik.WinControls.UI.RadDateTimePicker
    Friend WithEvents LblSampleDate As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Message As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bApproveSelected As Telerik.WinControls.UI.RadButton
    Friend WithEvents bRejectSelected As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblBoreholeNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblSampleSiteId As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblPlantId As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BoreholeNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SampleSiteId As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PlantId As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bDeleteSelected As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblDataOwnerList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DataOwnerList As Telerik.WinControls.UI.RadDropDownList
End Class
