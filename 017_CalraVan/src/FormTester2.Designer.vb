<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTester2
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
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.bUpdate = New Telerik.WinControls.UI.RadButton()
        Me.LocalityList = New Telerik.WinControls.UI.RadTextBox()
        Me.PlantList = New Telerik.WinControls.UI.RadTextBox()
        Me.BoreholeList = New Telerik.WinControls.UI.RadTextBox()
        Me.SampleSiteList = New Telerik.WinControls.UI.RadTextBox()
        Me.Msg = New Telerik.WinControls.UI.RadTextBox()
        Me.lblLocalityList = New System.Windows.Forms.Label()
        Me.lblPlantList = New System.Windows.Forms.Label()
        Me.lblBoreholeList = New System.Windows.Forms.Label()
        Me.lblSampleSiteList = New System.Windows.Forms.Label()
        Me.lblDB = New System.Windows.Forms.Label()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocalityList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlantList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BoreholeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SampleSiteList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Msg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DBList
        '
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBList.Location = New System.Drawing.Point(175, 12)
        Me.DBList.Name = "DBList"
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(389, 20)
        Me.DBList.TabIndex = 533
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(495, 142)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 535
        Me.bExit.Text = "Exit"
        '
        'bUpdate
        '
        Me.bUpdate.Location = New System.Drawing.Point(175, 142)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(69, 24)
        Me.bUpdate.TabIndex = 573
        Me.bUpdate.Text = "Update"
        '
        'LocalityList
        '
        Me.LocalityList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LocalityList.Location = New System.Drawing.Point(175, 38)
        Me.LocalityList.Name = "LocalityList"
        Me.LocalityList.RootElement.UseDefaultDisabledPaint = True
        Me.LocalityList.Size = New System.Drawing.Size(389, 20)
        Me.LocalityList.TabIndex = 576
        '
        'PlantList
        '
        Me.PlantList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlantList.Location = New System.Drawing.Point(175, 64)
        Me.PlantList.Name = "PlantList"
        Me.PlantList.RootElement.UseDefaultDisabledPaint = True
        Me.PlantList.Size = New System.Drawing.Size(389, 20)
        Me.PlantList.TabIndex = 578
        '
        'BoreholeList
        '
        Me.BoreholeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoreholeList.Location = New System.Drawing.Point(175, 90)
        Me.BoreholeList.Name = "BoreholeList"
        Me.BoreholeList.RootElement.UseDefaultDisabledPaint = True
        Me.BoreholeList.Size = New System.Drawing.Size(389, 20)
        Me.BoreholeList.TabIndex = 580
        '
        'SampleSiteList
        '
        Me.SampleSiteList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SampleSiteList.Location = New System.Drawing.Point(175, 116)
        Me.SampleSiteList.Name = "SampleSiteList"
        Me.SampleSiteList.RootElement.UseDefaultDisabledPaint = True
        Me.SampleSiteList.Size = New System.Drawing.Size(389, 20)
        Me.SampleSiteList.TabIndex = 582
        '
        'Msg
        '
        Me.Msg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Msg.Location = New System.Drawing.Point(175, 172)
        Me.Msg.Name = "Msg"
        Me.Msg.RootElement.UseDefaultDisabledPaint = True
        Me.Msg.Size = New System.Drawing.Size(389, 20)
        Me.Msg.TabIndex = 584
        '
        'lblLocalityList
        '
        Me.lblLocalityList.Location = New System.Drawing.Point(9, 40)
        Me.lblLocalityList.Name = "lblLocalityList"
        Me.lblLocalityList.Size = New System.Drawing.Size(140, 16)
        Me.lblLocalityList.TabIndex = 575
        Me.lblLocalityList.Text = "LocalityList:"
        '
        'lblPlantList
        '
        Me.lblPlantList.Location = New System.Drawing.Point(9, 66)
        Me.lblPlantList.Name = "lblPlantList"
        Me.lblPlantList.Size = New System.Drawing.Size(140, 16)
        Me.lblPlantList.TabIndex = 577
        Me.lblPlantList.Text = "PlantList:"
        '
        'lblBoreholeList
        '
        Me.lblBoreholeList.Location = New System.Drawing.Point(9, 92)
        Me.lblBoreholeList.Name = "lblBoreholeList"
        Me.lblBoreholeList.Size = New System.Drawing.Size(140, 16)
        Me.lblBoreholeList.TabIndex = 579
        Me.lblBoreholeList.Text = "BoreholeList:"
        '
        'lblSampleSiteList
        '
        Me.lblSampleSiteList.Location = New System.Drawing.Point(9, 118)
        Me.lblSampleSiteList.Name = "lblSampleSiteList"
        Me.lblSampleSiteList.Size = New System.Drawing.Size(140, 16)
        Me.lblSampleSiteList.TabIndex = 581
        Me.lblSampleSiteList.Text = "SampleSiteList:"
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(9, 13)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(140, 16)
        Me.lblDB.TabIndex = 583
        Me.lblDB.Text = "Database:"
        '
        'FormTester2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(576, 198)
        Me.Controls.Add(Me.Msg)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.SampleSiteList)
        Me.Controls.Add(Me.lblSampleSiteList)
        Me.Controls.Add(Me.BoreholeList)
        Me.Controls.Add(Me.lblBoreholeList)
        Me.Controls.Add(Me.PlantList)
        Me.Controls.Add(Me.lblPlantList)
        Me.Controls.Add(Me.LocalityList)
        Me.Controls.Add(Me.lblLocalityList)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.DBList)
        Me.Name = "FormTester2"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormTester2"
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocalityList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlantList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BoreholeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SampleSiteList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Msg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents LocalityList As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents PlantList As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents BoreholeList As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents SampleSiteList As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Msg As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblLocalityList As System.Windows.Forms.Label
    Friend WithEvents lblPlantList As System.Windows.Forms.Label
    Friend WithEvents lblBoreholeList As System.Windows.Forms.Label
    Friend WithEvents lblSampleSiteList As System.Windows.Forms.Label
    Friend WithEvents lblDB As System.Windows.Forms.Label
End Class
