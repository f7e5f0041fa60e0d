<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTester4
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
        Me.lblDB = New System.Windows.Forms.Label()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.SampleSiteList = New Telerik.WinControls.UI.RadTextBox()
        Me.lblSampleSiteList = New System.Windows.Forms.Label()
        Me.BoreholeList = New Telerik.WinControls.UI.RadTextBox()
        Me.lblBoreholeList = New System.Windows.Forms.Label()
        Me.PlantList = New Telerik.WinControls.UI.RadTextBox()
        Me.lblPlantList = New System.Windows.Forms.Label()
        Me.LocalityList = New Telerik.WinControls.UI.RadTextBox()
        Me.lblLocalityList = New System.Windows.Forms.Label()
        Me.Msg = New Telerik.WinControls.UI.RadTextBox()
        Me.bUpdate = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.bJupiter3 = New System.Windows.Forms.Button()
        Me.bLoad = New Telerik.WinControls.UI.RadButton()
        Me.Search = New Telerik.WinControls.UI.RadTextBox()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.bJupiter4 = New System.Windows.Forms.Button()
        Me.bJupiter5 = New System.Windows.Forms.Button()
        Me.bJupiter6 = New System.Windows.Forms.Button()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SampleSiteList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BoreholeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlantList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocalityList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Msg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Search, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(6, 13)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(140, 16)
        Me.lblDB.TabIndex = 585
        Me.lblDB.Text = "Database:"
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownAnimationEnabled = True
        Me.DBList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.DBList.Location = New System.Drawing.Point(172, 12)
        Me.DBList.Name = "DBList"
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(472, 20)
        Me.DBList.TabIndex = 584
        '
        'SampleSiteList
        '
        Me.SampleSiteList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SampleSiteList.Location = New System.Drawing.Point(172, 142)
        Me.SampleSiteList.Name = "SampleSiteList"
        Me.SampleSiteList.RootElement.UseDefaultDisabledPaint = True
        Me.SampleSiteList.Size = New System.Drawing.Size(472, 20)
        Me.SampleSiteList.TabIndex = 593
        '
        'lblSampleSiteList
        '
        Me.lblSampleSiteList.Location = New System.Drawing.Point(6, 144)
        Me.lblSampleSiteList.Name = "lblSampleSiteList"
        Me.lblSampleSiteList.Size = New System.Drawing.Size(140, 16)
        Me.lblSampleSiteList.TabIndex = 592
        Me.lblSampleSiteList.Text = "SampleSiteList:"
        '
        'BoreholeList
        '
        Me.BoreholeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoreholeList.Location = New System.Drawing.Point(172, 116)
        Me.BoreholeList.Name = "BoreholeList"
        Me.BoreholeList.RootElement.UseDefaultDisabledPaint = True
        Me.BoreholeList.Size = New System.Drawing.Size(472, 20)
        Me.BoreholeList.TabIndex = 591
        '
        'lblBoreholeList
        '
        Me.lblBoreholeList.Location = New System.Drawing.Point(6, 118)
        Me.lblBoreholeList.Name = "lblBoreholeList"
        Me.lblBoreholeList.Size = New System.Drawing.Size(140, 16)
        Me.lblBoreholeList.TabIndex = 590
        Me.lblBoreholeList.Text = "BoreholeList:"
        '
        'PlantList
        '
        Me.PlantList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlantList.Location = New System.Drawing.Point(172, 90)
        Me.PlantList.Name = "PlantList"
        Me.PlantList.RootElement.UseDefaultDisabledPaint = True
        Me.PlantList.Size = New System.Drawing.Size(472, 20)
        Me.PlantList.TabIndex = 589
        '
        'lblPlantList
        '
        Me.lblPlantList.Location = New System.Drawing.Point(6, 92)
        Me.lblPlantList.Name = "lblPlantList"
        Me.lblPlantList.Size = New System.Drawing.Size(140, 16)
        Me.lblPlantList.TabIndex = 588
        Me.lblPlantList.Text = "PlantList:"
        '
        'LocalityList
        '
        Me.LocalityList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LocalityList.Location = New System.Drawing.Point(172, 64)
        Me.LocalityList.Name = "LocalityList"
        Me.LocalityList.RootElement.UseDefaultDisabledPaint = True
        Me.LocalityList.Size = New System.Drawing.Size(472, 20)
        Me.LocalityList.TabIndex = 587
        '
        'lblLocalityList
        '
        Me.lblLocalityList.Location = New System.Drawing.Point(6, 66)
        Me.lblLocalityList.Name = "lblLocalityList"
        Me.lblLocalityList.Size = New System.Drawing.Size(140, 16)
        Me.lblLocalityList.TabIndex = 586
        Me.lblLocalityList.Text = "LocalityList:"
        '
        'Msg
        '
        Me.Msg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Msg.Location = New System.Drawing.Point(172, 259)
        Me.Msg.Name = "Msg"
        Me.Msg.RootElement.UseDefaultDisabledPaint = True
        Me.Msg.Size = New System.Drawing.Size(472, 20)
        Me.Msg.TabIndex = 596
        '
        'bUpdate
        '
        Me.bUpdate.Location = New System.Drawing.Point(172, 168)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(69, 24)
        Me.bUpdate.TabIndex = 595
        Me.bUpdate.Text = "Update"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(575, 168)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 594
        Me.bExit.Text = "Exit"
        '
        'bJupiter3
        '
        Me.bJupiter3.Location = New System.Drawing.Point(259, 169)
        Me.bJupiter3.Name = "bJupiter3"
        Me.bJupiter3.Size = New System.Drawing.Size(75, 23)
        Me.bJupiter3.TabIndex = 597
        Me.bJupiter3.Text = "Jupiter 3"
        Me.bJupiter3.UseVisualStyleBackColor = True
        '
        'bLoad
        '
        Me.bLoad.Location = New System.Drawing.Point(447, 168)
        Me.bLoad.Name = "bLoad"
        Me.bLoad.Size = New System.Drawing.Size(75, 24)
        Me.bLoad.TabIndex = 598
        Me.bLoad.Text = "Load"
        '
        'Search
        '
        Me.Search.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Search.Location = New System.Drawing.Point(172, 38)
        Me.Search.Name = "Search"
        Me.Search.RootElement.UseDefaultDisabledPaint = True
        Me.Search.Size = New System.Drawing.Size(472, 20)
        Me.Search.TabIndex = 599
        '
        'lblSearch
        '
        Me.lblSearch.Location = New System.Drawing.Point(6, 40)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(140, 16)
        Me.lblSearch.TabIndex = 600
        Me.lblSearch.Text = "Search:"
        '
        'bJupiter4
        '
        Me.bJupiter4.Location = New System.Drawing.Point(351, 169)
        Me.bJupiter4.Name = "bJupiter4"
        Me.bJupiter4.Size = New System.Drawing.Size(75, 23)
        Me.bJupiter4.TabIndex = 601
        Me.bJupiter4.Text = "Jupiter 4"
        Me.bJupiter4.UseVisualStyleBackColor = True
        '
        'bJupiter5
        '
        Me.bJupiter5.Location = New System.Drawing.Point(259, 198)
        Me.bJupiter5.Name = "bJupiter5"
        Me.bJupiter5.Size = New System.Drawing.Size(75, 23)
        Me.bJupiter5.TabIndex = 602
        Me.bJupiter5.Text = "Jupiter 5"
        Me.bJupiter5.UseVisualStyleBackColor = True
        '
        'bJupiter6
        '
        Me.bJupiter6.Location = New System.Drawing.Point(351, 198)
        Me.bJupiter6.Name = "bJupiter6"
        Me.bJupiter6.Size = New System.Drawing.Size(75, 23)
        Me.bJupiter6.TabIndex = 603
        Me.bJupiter6.Text = "Jupiter 6"
        Me.bJupiter6.UseVisualStyleBackColor = True
        '
        'FormTester4
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(656, 283)
        Me.Controls.Add(Me.bJupiter6)
        Me.Controls.Add(Me.bJupiter5)
        Me.Controls.Add(Me.bJupiter4)
        Me.Controls.Add(Me.lblSearch)
        Me.Controls.Add(Me.Search)
        Me.Controls.Add(Me.bLoad)
        Me.Controls.Add(Me.bJupiter3)
        Me.Controls.Add(Me.Msg)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.SampleSiteList)
        Me.Controls.Add(Me.lblSampleSiteList)
        Me.Controls.Add(Me.BoreholeList)
        Me.Controls.Add(Me.lblBoreholeList)
        Me.Controls.Add(Me.PlantList)
        Me.Controls.Add(Me.lblPlantList)
        Me.Controls.Add(Me.LocalityList)
        Me.Controls.Add(Me.lblLocalityList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.DBList)
        Me.Name = "FormTester4"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormTester4"
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SampleSiteList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BoreholeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlantList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocalityList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Msg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bLoad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Search, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDB As Label
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents SampleSiteList As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblSampleSiteList As Label
    Friend WithEvents BoreholeList As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblBoreholeList As Label
    Friend WithEvents PlantList As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblPlantList As Label
    Friend WithEvents LocalityList As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblLocalityList As Label
    Friend WithEvents Msg As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents bJupiter3 As Button
    Friend WithEvents bLoad As Telerik.WinControls.UI.RadButton
    Friend WithEvents Search As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblSearch As Label
    Friend WithEvents bJupiter4 As Button
    Friend WithEvents bJupiter5 As Button
    Friend WithEvents bJupiter6 As Button
End Class
